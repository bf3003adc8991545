' Provides the main window of a measuring tool that talks to a device over a serial port, with a
' borderless layout that is dragged by its top panel and closed, minimized or maximized through
' labels. On load it fills the port and battery-chemistry lists and restores the chosen port,
' chemistry, mode and chart options from per-user settings under the product name. It then builds
' the chart. On close it writes the selections back to the same SETUP keys. The load and close
' handlers must use the same key names and list orders for a restored index to mean the same item.
Option Explicit On
Imports System.ComponentModel
Imports System.IO
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports System.Threading


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()


        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
    End Sub

    ''' <summary>
    ''' Set only between MouseDown and MouseUp; while it is true, MouseMove moves the window.
    ''' </summary>
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer

    Dim iMaxEnergy As Int16 = 500
    Dim iMaxDischargeCurrent As Int16 = 30
    Dim blnMess As Boolean = False
    Dim Echo As String = ""
    Dim NennC As Integer = 0
    Dim NennWh As Double = 0
    Dim SumWattSec As Long = 0
    Dim avgVolt As Double = 0.0
    Dim sumVolt As Double = 0.0
    Dim intSek As Long = 0
    Dim intCount As Long = 0
    ''' <summary>
    ''' Holds the time at which the form was constructed until something reassigns it.
    ''' </summary>
    Dim StartZeit As DateTime = Now
    Dim AbschaltVolt As Double = 0.0
    Dim curSekunde As Long = 0
    Dim myAL As New ArrayList()
    Dim dischargeCurrent As Integer = 0

    ''' <summary>
    ''' Default German interface texts, kept in mutable fields rather than constants so they can be
    ''' replaced at run time.
    ''' </summary>
    Dim string1 As String = "Gerät gefunden an"
    Dim string2 As String = "Keinen COM-Port gefunden!"
    Dim string3 As String = "Möchten Sie wirklich mit einem hohen Entladestrom von @var# A entladen?"
    Dim string4 As String = "Wollen Sie die laufende Messung wirklich abbrechen?"
    Dim string5 As String = "Messung läuft..."
    Dim string6 As String = "Messung beendet"
    Dim string7 As String = "Ergebnis"
    Dim string8 As String = "Nennwerte"
    Dim string9 As String = "Messwertes"
    Dim string10 As String = "Energie"
    Dim string11 As String = "Entladezeit"
    Dim string12 As String = "Ø Spannung"
    Dim string13 As String = "Start Spannung"
    Dim string14 As String = "Messgerät"
    Dim result1 As String = "gut"
    Dim result2 As String = "ok"
    Dim result3 As String = "schlecht"


    Dim isDebugMode As Boolean = False
    ''' <summary>
    ''' Created together with the form, so a debug window object exists even before it is shown.
    ''' </summary>
    Dim fDebug As New frmDebug
    Dim iScanPort As Int16 = 0
    Dim blnComFound As Boolean = False

    Dim Series1 As New Series
    Dim Series2 As New Series
    Dim Series1b As New Series

    Dim messGesKap As Double = 0

    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblZeitValue As System.Windows.Forms.Label
    Friend WithEvents lblzeitFormat As System.Windows.Forms.Label
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents lblCurrent As System.Windows.Forms.Label
    Friend WithEvents lblIcon As System.Windows.Forms.Label
    Friend WithEvents lblAVGvoltageCaption As System.Windows.Forms.Label
    Friend WithEvents lblavgVoltageValue As System.Windows.Forms.Label
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents lblTempAkku As System.Windows.Forms.Label
    Friend WithEvents lblTempDevice As System.Windows.Forms.Label
    Friend WithEvents lblSaveMessung As AD60_lite.FlatLabel
    Friend WithEvents lblSetup As AD60_lite.FlatLabel
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lblPower As System.Windows.Forms.Label
    Friend WithEvents FlatToggle1 As AD60_lite.FlatToggle
    Friend WithEvents RadioButton2 As AD60_lite.RadioButton
    Friend WithEvents RadioButton1 As AD60_lite.RadioButton
    Friend WithEvents FlatGroupBox1 As AD60_lite.FlatGroupBox
    Friend WithEvents cboEntladestromA36 As AD60_lite.FlatComboBox
    Friend WithEvents rdbBenutzerdefiniert As AD60_lite.FlatCheckBox
    Friend WithEvents SerialPort36 As System.IO.Ports.SerialPort
    Friend WithEvents lblViewMinU As AD60_lite.FlatLabel
    Friend WithEvents lblViewStrom As AD60_lite.FlatLabel
    Friend WithEvents FlatToggle2 As AD60_lite.FlatToggle
    Friend WithEvents chkGridLinesY2 As AD60_lite.FlatCheckBox
    Friend WithEvents chkMarkierung As AD60_lite.FlatCheckBox
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents lblName As AD60_lite.FlatLabel
    Friend WithEvents txtName As AD60_lite.FlatTextBox
    Friend WithEvents lblResultText As System.Windows.Forms.Label
    Friend WithEvents TimerStart As System.Windows.Forms.Timer
    Friend WithEvents TimerAlive As System.Windows.Forms.Timer
    Friend WithEvents lblRiCaption As System.Windows.Forms.Label
    Friend WithEvents lblRiValue As System.Windows.Forms.Label
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblStromValue As System.Windows.Forms.Label
    Friend WithEvents lblStromCaption As System.Windows.Forms.Label
    Friend WithEvents lblStartVoltage As System.Windows.Forms.Label
    Friend WithEvents FlatButton1 As AD60_lite.FlatButton
    Friend WithEvents FlatButton2 As AD60_lite.FlatButton

    Private Sub Form1_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed

        ' VB SaveSetting stores strings under the current user's VB and VBA program settings, so
        ' the index becomes text such as "3" or "-1". It is converted back when Form1_Load assigns
        ' it to SelectedIndex.
        SaveSetting(Application.ProductName, "SETUP", "PORT", CStr(cboComport.SelectedIndex))
        SaveSetting(Application.ProductName, "SETUP", "CHEMIE", CStr(cboAkkusystem.SelectedIndex))
        SaveSetting(Application.ProductName, "SETUP", "LANG", FlatComboBoxLang.Text)
        ' The Boolean is stored as the text "True" or "False".
        SaveSetting(Application.ProductName, "SETUP", "PanelChartOptions", PanelChartOptions.Visible)
        ' Stores the mode as 1 or 0, which is the form Form1_Load compares against. Its default of
        ' 1 there means a first run selects RadioButton1.
        If RadioButton1.Checked = True Then
            SaveSetting(Application.ProductName, "SETUP", "AD", 1)
        Else
            SaveSetting(Application.ProductName, "SETUP", "AD", 0)
        End If
    End Sub

    Private Sub Form1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove, PanelTop.MouseMove
        If drag = True Then
            ' Applies the offset captured in MouseDown so the grab point stays under the cursor.
            ' For example, with Left 100 and a cursor at X 130, mousex is 30, and a cursor at 200
            ' then gives Left 170.
            Me.Top = Form1.MousePosition.Y - mousey
            Me.Left = Form1.MousePosition.X - mousex
        End If
    End Sub

    Private Sub Form1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown, PanelTop.MouseDown

        drag = True
        ' MousePosition is in screen coordinates, so subtracting the form's screen position gives
        ' the grab offset inside the window.
        mousex = Form1.MousePosition.X - Me.Left
        mousey = Form1.MousePosition.Y - Me.Top
    End Sub

    Private Sub Form1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp, PanelTop.MouseUp
        drag = False
    End Sub
    '----------------------------------------------------------------------------------------------------

    Private Sub lblFormClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblFormClose.Click
        Me.Close()
    End Sub

    Private Sub lblFormMinimize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblFormMinimize.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub
    Private Sub lblFormMaximize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblFormMaximize.Click
        ' Toggles between maximized and normal, so one label serves both actions.
        If Me.WindowState = FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Normal
        Else
            Me.WindowState = FormWindowState.Maximized
        End If
    End Sub

    '----------------------------------------------------------------------------------------------------


    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        Dim iCount As Int16
        ' Restored only at the end of the method, so an exception in between leaves the wait
        ' cursor showing.
        Me.Cursor = Cursors.WaitCursor

        PanelChartOptions.Visible = GetSetting(Application.ProductName, "SETUP", "PanelChartOptions", 0)

        ' The device-manager link is offered only when this snap-in file exists at that fixed
        ' system path.
        If (System.IO.File.Exists("c:\windows\system32\devmgmt.msc") = False) Then
            lblOpenDeviceMangaer.Visible = False
        End If
        Read_XML_Lang()

        'COM NR in Combobox----------------------------------------------------------------
        For iCount = 1 To 30
            ' Index 0 is COM1, so a saved index n selects COM(n+1); for example, a stored "3"
            ' selects COM4.
            cboComport.Items.Add("COM" & CStr(iCount))
        Next

        ' A stored index outside 0 to 29 makes the SelectedIndex assignment throw.
        cboComport.SelectedIndex = GetSetting(Application.ProductName, "SETUP", "PORT", 0)
        '----------------------------------------------------------------------------------

        'Akkusystem in ComboBox-------------------------------------------------------

        cboAkkusystem.Items.Add("< ? >")
        ' The saved CHEMIE value is a position in this list, so reordering or inserting entries
        ' changes which chemistry an existing setting restores. Index 0, the default, is the
        ' placeholder entry.
        cboAkkusystem.Items.Add("Li-Ion")
        cboAkkusystem.Items.Add("Li-Po")
        cboAkkusystem.Items.Add("LiFePo4")
        cboAkkusystem.Items.Add("NiMH")
        cboAkkusystem.Items.Add("NiCD")
        cboAkkusystem.Items.Add("Pb")
        cboAkkusystem.SelectedIndex = GetSetting(Application.ProductName, "SETUP", "CHEMIE", 0)
        '-----------------------------------------------------------------------------------------

        lblVoltageValue.Tag = 0
        ' FormatNumber follows the current culture, so the text reads "0.00V" or "0,00V".
        lblVoltageValue.Text = FormatNumber(0, 2) & "V"

        ' GetSetting returns a string, and the comparison converts "1" or "0" to a number. A
        ' missing key yields the default 1.
        If GetSetting(Application.ProductName, "SETUP", "AD", 1) = 1 Then
            RadioButton1.Checked = True
        Else
            RadioButton2.Checked = True
        End If


        ' These options default to on, on, off and on when no setting exists yet.
        FlatToggle1.Checked = GetSetting(Application.ProductName, "SETUP", "FlatToggle1", 1)
        FlatToggle2.Checked = GetSetting(Application.ProductName, "SETUP", "FlatToggle2", 1)
        chkGridLinesY2.Checked = GetSetting(Application.ProductName, "SETUP", "chkGridLinesY2", 0)
        chkMarkierung.Checked = GetSetting(Application.ProductName, "SETUP", "chkMarkierung", 1)
        '-------------------------------------------------------------------------

        Load_Chart()

        ' The panel ends up hidden after every load, whatever value was restored at the start of
        ' this method.
        PanelChartOptions.Visible = False

        Me.Cursor = Cursors.Default

    End Sub
End Class
