' Declares four delegate types on the form, taking a boolean, a color, a string, or two doubles
' plus a long.
Imports System.Drawing.Drawing2D
Imports System.Threading


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Public Delegate Sub SetBooleanCallback(ByVal [bol] As Boolean)
    Public Delegate Sub SetChartCallback(ByVal [volt] As Double, ByVal [curr] As Double, ByVal [sek] As Long)
    Public Delegate Sub SetColorCallback(ByVal [col] As System.Drawing.Color)
    Public Delegate Sub SetTextCallback(ByVal [text] As String)
End Class
