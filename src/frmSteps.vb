''' <summary>
''' Edits a table of discharge steps (seconds, current in mA, derived mAh, cut-off voltage) in a
''' grid bound to gTable, and shows the total time and capacity in two labels. Load defines the six
''' columns, whose indices 0 to 5 the other methods address directly, and binds the grid. A
''' per-column key filter limits what can be typed. CellEndEdit checks each finished row against the
''' current limits, writes its mAh, then Berechne_GesamtWerte recomputes the totals over all rows.
''' Save writes gTable as XML with its schema, and Open replaces gTable with the file's first table,
''' rebinds the grid and recomputes the totals.
''' </summary>
Public Class frmSteps
    Dim gTable As New DataTable
    Dim rowChange As Boolean = False

    ''' <summary>
    ''' Running total that Addiere_Kapazität adds to once per second of a step, both from
    ''' CellEndEdit and on every recomputation of the totals.
    ''' </summary>
    Dim messGesKap As Integer = 0
    Dim iMaxEnergy As Int16 = 500
    ''' <summary>
    ''' Limits in amperes, compared against the mA entry divided by 1000.
    ''' </summary>
    Dim iMaxDischargeCurrent As Int16 = 30
    Dim iMaxPeak As Int16 = 50
    ''' <summary>
    ''' Runs each time a cell editor appears; removing before adding keeps exactly one KeyPress
    ''' handler on an editor that is shown again.
    ''' </summary>
    Private Sub Dgv_EditingControlShowing(ByVal sender As Object, _
 ByVal e As DataGridViewEditingControlShowingEventArgs)

        With CType(e.Control, TextBox)
            RemoveHandler .KeyPress, AddressOf Tb_KeyPress
            AddHandler .KeyPress, AddressOf Tb_KeyPress
        End With

    End Sub

    ''' <summary>
    ''' Backspace always passes. Seconds and current accept only digits, and cut-off accepts digits
    ''' and a comma. Any other column is unrestricted. A refused key is swallowed by setting
    ''' Handled.
    ''' </summary>
    Private Sub Tb_KeyPress(ByVal sender As Object, _
             ByVal e As KeyPressEventArgs)

        If e.KeyChar = ChrW(Keys.Back) Then Return
        Select Case DataGridView1.CurrentCell.ColumnIndex
            Case 2, 3
                If Char.IsDigit(e.KeyChar) Then Return
            Case 5
                If Char.IsDigit(e.KeyChar) = True _
                 Or e.KeyChar = "," Then Return
            Case Else : Return
        End Select

        e.Handled = True

    End Sub
    Private Sub DataGridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles DataGridView1.KeyUp
        Dim currentRowIx As Integer = DataGridView1.CurrentCellAddress.Y
        Dim idnr As Integer
        Dim iSekunden As Short
        ' The first row is never handled here.
        If currentRowIx = 0 Then Exit Sub


        ' Acts only when the grid holds more than one row; it reads the row's idnr and seconds
        ' under a wait cursor.
        If e.KeyCode = Keys.Delete And (DataGridView1.Rows.Count > 1) Then
            Me.Cursor = Cursors.WaitCursor
            e.Handled = True
            idnr = DataGridView1.Rows(currentRowIx).Cells(0).Value
            iSekunden = DataGridView1.Rows(currentRowIx).Cells(1).Value

            Me.Cursor = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' Walks every grid row up to RowCount - 1 and skips any whose seconds, current or mAh is not
    ''' numeric. Example: rows of 60 s with 16.67 mAh and 120 s with 16.67 mAh give "00:03:00" and
    ''' "33 mAh", with 33.34 kept in the Tag.
    ''' </summary>
    Private Sub Berechne_GesamtWerte()
        Dim iSekunden As Int32 = 0
        Dim imAh As Double = 0
        Dim AnzRow As Int16 = 0
        Dim iRowCount As Int16 = DataGridView1.RowCount - 1
        Dim sSekunden As String
        Dim sStrom As String
        Dim smAh As String
        For AnzRow = 0 To iRowCount

            ' Prefixing "" turns a DBNull or empty cell into an empty string, which IsNumeric
            ' rejects, so blank rows drop out.
            sSekunden = "" & DataGridView1.Rows(AnzRow).Cells(2).Value
            sStrom = "" & DataGridView1.Rows(AnzRow).Cells(3).Value
            smAh = "" & DataGridView1.Rows(AnzRow).Cells(4).Value
            If IsNumeric(sSekunden) And IsNumeric(sStrom) And IsNumeric(smAh) Then
                iSekunden = iSekunden + Int(sSekunden)
                imAh = imAh + CDbl(smAh)
                ' Each recomputation adds this row's capacity to messGesKap again.
                Addiere_Kapazität(sSekunden, sStrom)
            End If
        Next
        lblCalculateTime.Tag = iSekunden
        lblCalculateTime.Text = Show_Zeit(iSekunden)
        lblCalculateKapazität.Text = CLng(imAh) & " mAh"
        lblCalculateKapazität.Tag = imAh
    End Sub
    ''' <summary>
    ''' The string arguments convert implicitly to Integer. With zero or fewer seconds the loop does
    ''' not run.
    ''' </summary>
    Private Sub Addiere_Kapazität(ByVal sekunden As Integer, ByVal mA As Integer)
        For i = 1 To sekunden
            messGesKap = messGesKap + (mA / 3600)
        Next
    End Sub
    Private Sub DataGridView1_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        Dim currentRowIx As Integer = DataGridView1.CurrentCellAddress.Y
        Dim sSekunden As Object = "" & DataGridView1.Rows(currentRowIx).Cells(2).Value
        Dim sStrom As Object = "" & DataGridView1.Rows(currentRowIx).Cells(3).Value
        Dim sCutOff As Object = "" & DataGridView1.Rows(currentRowIx).Cells(5).Value
        ' The Stufe column gets the zero-based row index, so the first step is numbered 0.
        DataGridView1.Rows(currentRowIx).Cells(1).Value = e.RowIndex
        ' A missing cut-off defaults to lblAbschaltU.Tag, formatted to one decimal.
        If IsNumeric(sCutOff) = False Then
            sCutOff = FormatNumber(lblAbschaltU.Tag, 1)
            DataGridView1.Rows(currentRowIx).Cells(5).Value = sCutOff
        End If
        If IsNumeric(sSekunden) And IsNumeric(sStrom) Then
            ' A step longer than one second above iMaxDischargeCurrent, e.g. 40000 mA = 40 A, is set
            ' to one second and its current cleared; up to iMaxPeak is allowed for one second.
            If (Int(sStrom) / 1000 > iMaxDischargeCurrent) And (Int(sSekunden) > 1) Then
                MsgBox("Sie können den Peakstrom in Höhe von " & iMaxPeak & "A für maximal eine Sekunde angeben!", MsgBoxStyle.Exclamation)
                DataGridView1.Rows(currentRowIx).Cells(3).Value = DBNull.Value
                DataGridView1.Rows(currentRowIx).Cells(2).Value = "1"
            ElseIf (Int(sStrom) / 1000 > iMaxPeak) Then
                MsgBox("Sie keinen höheren Entladestrom als " & iMaxPeak & "A eingeben!", MsgBoxStyle.Exclamation)
                DataGridView1.Rows(currentRowIx).Cells(3).Value = DBNull.Value
            Else
                ' An overlong step clears its seconds and leaves before the mAh and totals are
                ' updated.
                If Int(sSekunden) > 99999 Then
                    MsgBox("Die maximale Stufenlänge beträgt 99999 Sekunden!", MsgBoxStyle.Exclamation)
                    DataGridView1.Rows(currentRowIx).Cells(2).Value = DBNull.Value
                    Exit Sub
                End If
                ' Capacity is mA × seconds / 3600. For example, 2000 mA for 90 s gives 50. The
                ' result goes into the String mAh column.
                DataGridView1.Rows(currentRowIx).Cells(4).Value = (sStrom / 3600) * sSekunden
                Addiere_Kapazität(sSekunden, sStrom)
                Berechne_GesamtWerte()
            End If
        End If
    End Sub
    Private Sub frmSteps_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The column order fixes the indices used throughout the form, and idnr numbers new rows
        ' by itself.
        gTable.Columns.Add("idnr", Type.GetType("System.Int64")).AutoIncrement = True
        gTable.Columns.Add("Stufe", Type.GetType("System.Int32"))
        gTable.Columns.Add("Sekunden", Type.GetType("System.Int64"))
        gTable.Columns.Add("Strom (mA)", Type.GetType("System.Int64"))
        gTable.Columns.Add("mAh", Type.GetType("System.String"))
        gTable.Columns.Add("CutOff V", Type.GetType("System.Double"))
        With Me.DataGridView1
            .RowsDefaultCellStyle.BackColor = Color.LightGoldenrodYellow
            .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige
            .RowHeadersVisible = True
            .RowHeadersWidth = 15
            .AllowUserToDeleteRows = False
            .AllowUserToOrderColumns = False

        End With
        DataGridView1.DataSource = gTable
        DataGridView1.Columns(0).Visible = False 'idnr
        DataGridView1.Columns(1).Width = 50 'stufe
        DataGridView1.Columns(1).ReadOnly = True
        DataGridView1.Columns(2).Width = 60 ' sekunden
        DataGridView1.Columns(3).Width = 60 ' strom
        DataGridView1.Columns(4).Width = 60 ' mAh
        DataGridView1.Columns(5).Width = 60 ' CutOff V
        DataGridView1.Columns(4).ReadOnly = True

        AddHandler DataGridView1.EditingControlShowing, AddressOf Dgv_EditingControlShowing
    End Sub
    Private Function Show_Zeit(ByVal Sekunden As Long) As String
        ' One second is 10^7 ticks. Only Hours, Minutes and Seconds are shown, so whole days drop
        ' out: 90061 s displays as "01:01:01".
        Dim myTS As New TimeSpan(Sekunden * 10000000)
        Dim sStunde, sMinute, sSekunde As String

        sStunde = myTS.Hours
        sMinute = myTS.Minutes
        sSekunde = myTS.Seconds

        Show_Zeit = sStunde.PadLeft(2, "0") & ":" & sMinute.PadLeft(2, "0") & ":" & sSekunde.PadLeft(2, "0")


    End Function

    Private Sub FlatButton1_Click(sender As Object, e As EventArgs) Handles FlatButton1.Click
        Dim SaveFileDialog1 As New SaveFileDialog

        SaveFileDialog1.Filter = "XML|*.xml|schema|*.sc"
        SaveFileDialog1.ShowDialog()

        ' Cancelling the dialog leaves FileName empty, so nothing is written. Either filter entry
        ' is written as XML.
        If SaveFileDialog1.FileName <> "" Then
            ' DataTable.WriteXml needs a table name. The schema goes with the rows, so that loading
            ' keeps every column, the empty idnr too, in its place.
            gTable.TableName = "MeasuringTemplate"
            gTable.WriteXml(SaveFileDialog1.FileName, XmlWriteMode.WriteSchema)
        End If
        SaveFileDialog1.Dispose()

    End Sub

    Private Sub FlatButton2_Click(sender As Object, e As EventArgs) Handles FlatButton2.Click
        OpenFileDialog1.Filter = "XML|*.xml|schema|*.sc"
        OpenFileDialog1.FileName = ""

        If OpenFileDialog1.ShowDialog = DialogResult.OK Then
            Dim DataSet1 As New DataSet
            Dim bSource As New BindingSource

            Try
                DataSet1.ReadXml(OpenFileDialog1.FileName)
                ' The file's first table becomes gTable, so edits to it are what Save writes.
                gTable = DataSet1.Tables(0)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                Exit Sub
            End Try
            bSource.DataSource = gTable
            DataGridView1.DataSource = bSource

            ' Totals are recomputed for the loaded rows, which also adds their capacity to
            ' messGesKap.
            Call Berechne_GesamtWerte()
        End If

    End Sub
End Class
