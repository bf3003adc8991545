''' <summary>The steps dialog (frmSteps.vb) as Form1's button opens it.</summary>
Public Class StepsTests

    ''' <summary>Opens frmSteps from Form1 with Li-Po 11.1 V and runs todo on it.</summary>
    Private Shared Sub WithSteps(ByVal todo As Action(Of frmSteps))
        ' Each call starts a fresh Form1, so the steps dialog always opens with Li-Po 11.1 V and
        ' 2000 mAh set up.
        Dim f = Ui.Start()
        SetUpBattery(f, "Li-Po", "11.1", "2000")
        Dim failure As Exception = Nothing
        OnSteps = Sub(s)
                      Try
                          todo(s)
                      Catch ex As Exception
                          failure = ex
                      End Try
                  End Sub
        Click(f.FlatButton2)
        f.Close()
        If failure IsNot Nothing Then Throw New Exception("in frmSteps", failure)
    End Sub

    ''' <summary>Types text into a cell as a user does and ends the edit.</summary>
    Private Shared Sub Enter(ByVal s As frmSteps, ByVal row As Integer, ByVal column As Integer, ByVal text As String)
        GoTo_(s, row, column)
        ' BeginEdit(True) selects the cell's whole text, so setting the editing control replaces
        ' it. EndEdit then commits it, which runs the grid's cell events and the totals.
        s.DataGridView1.BeginEdit(True)
        s.DataGridView1.EditingControl.Text = text
        s.DataGridView1.EndEdit()
        Pump(50)
    End Sub

    ''' <summary>Makes a cell current; Mono's grid first adds a row when the new row is entered.</summary>
    Private Shared Sub GoTo_(ByVal s As frmSteps, ByVal row As Integer, ByVal column As Integer)
        ' There are up to three tries because entering the new row can add a row and move the
        ' current cell. CurrentCellAddress is (column, row), so X is the column.
        For i As Integer = 1 To 3
            If s.DataGridView1.CurrentCellAddress = New Point(column, row) Then Exit For
            s.DataGridView1.CurrentCell = s.DataGridView1(column, row)
        Next
    End Sub

    <Fact>
    Public Sub Open_ShowsTheLimitsAndTheColumns()
        WithSteps(Sub(s)
                      ' 30A is the maximum current shown for 11.1 V, and 7.80V is the form's
                      ' cut-off carried over.
                      Assert.Equal("30A", s.lblMaxCurrent.Text)
                      Assert.Equal("7.80V", s.lblAbschaltU.Text)
                      Assert.Equal({"idnr", "Stufe", "Sekunden", "Strom (mA)", "mAh", "CutOff V"}, s.DataGridView1.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText).ToArray())
                      Assert.False(s.DataGridView1.Columns(0).Visible)
                  End Sub)
    End Sub

    <Fact>
    Public Sub EnterAStep_FiltersKeysAndFillsTheRowAndTotals()
        WithSteps(Sub(s)
                      ' The Sekunden column (column 2) takes digits only: a letter and a comma are
                      ' swallowed, while a digit passes.
                      GoTo_(s, 0, 2)
                      s.DataGridView1.BeginEdit(True)
                      For Each c In {("a"c, True), ("5"c, False), (","c, True)}
                          Dim e As New KeyPressEventArgs(c.Item1)
                          Raise(s.DataGridView1.EditingControl, "OnKeyPress", e)
                          Assert.Equal(c.Item2, e.Handled)
                      Next
                      s.DataGridView1.EndEdit()
                      ' 1800 s at 2000 mA is 2000 × 1800 / 3600 = 1000 mAh, written to column 4.
                      ' Stufe is numbered from 0, and CutOff V takes the form's 7.8.
                      Enter(s, 0, 2, "1800")
                      Enter(s, 0, 3, "2000")
                      Assert.Equal("1000", CStr(s.DataGridView1(4, 0).Value))
                      Assert.Equal(0, CInt(s.DataGridView1(1, 0).Value))
                      Assert.Equal(7.8, CDbl(s.DataGridView1(5, 0).Value))
                      Assert.Equal("00:30:00", s.lblCalculateTime.Text)
                      Assert.Equal("1000 mAh", s.lblCalculateKapazität.Text)
                      ' The CutOff V column lets a comma through, unlike the seconds column.
                      GoTo_(s, 0, 5)
                      s.DataGridView1.BeginEdit(True)
                      Dim comma As New KeyPressEventArgs(","c)
                      Raise(s.DataGridView1.EditingControl, "OnKeyPress", comma)
                      Assert.False(comma.Handled)
                      s.DataGridView1.EndEdit()
                      ' The second row adds 600 s at 3000 mA = 500 mAh. The totals become 2400 s,
                      ' shown as 00:40:00, and 1500 mAh.
                      Enter(s, 1, 2, "600")
                      Enter(s, 1, 3, "3000")
                      Assert.Equal(1, CInt(s.DataGridView1(1, 1).Value))
                      Assert.Equal("00:40:00", s.lblCalculateTime.Text)
                      Assert.Equal("1500 mAh", s.lblCalculateKapazität.Text)
                      ' Delete on a filled row other than the first reads its idnr.
                      GoTo_(s, 1, 2)
                      ' Nothing is asserted after the key, but an exception in the handler would
                      ' reach failure and fail the test.
                      Raise(s.DataGridView1, "OnKeyUp", New KeyEventArgs(Keys.Delete))
                  End Sub)
    End Sub

    <Fact>
    Public Sub Checks_PeakMaximumAndLengthClearTheValue()
        WithSteps(Sub(s)
                      ' 10 s at 60000 mA is over the peak. The message appears, the current is
                      ' cleared and the seconds drop to 1.
                      Enter(s, 0, 2, "10")
                      Enter(s, 0, 3, "60000")
                      Assert.StartsWith("Sie können den Peakstrom", Messages.Last())
                      Assert.Equal("", CStr(s.DataGridView1(3, 0).FormattedValue))
                      Assert.Equal(1, CInt(s.DataGridView1(2, 0).Value))
                      ' Even at 1 s, 55000 mA is above the 50 A limit and is cleared too.
                      Enter(s, 0, 3, "55000")
                      Assert.StartsWith("Sie keinen höheren Entladestrom als 50A", Messages.Last())
                      Assert.Equal("", CStr(s.DataGridView1(3, 0).FormattedValue))
                      ' Above 30 A and up to the 50 A peak, one second is allowed.
                      Enter(s, 0, 3, "36000")
                      ' 36000 mA for 1 s passes without a third message and gives 36000 × 1 / 3600
                      ' = 10.0 mAh.
                      Assert.Equal(2, Messages.Count)
                      Assert.Equal(10.0, CDbl(s.DataGridView1(4, 0).Value))
                      Enter(s, 0, 3, "1000")
                      ' 100000 s is over the longest allowed step. The seconds are cleared, with
                      ' exactly one new message.
                      Enter(s, 0, 2, "100000")
                      Assert.StartsWith("Die maximale Stufenlänge", Messages.Last())
                      Assert.Equal("", CStr(s.DataGridView1(2, 0).FormattedValue))
                      Assert.Equal(3, Messages.Count)
                  End Sub)
    End Sub

    <Fact>
    Public Sub SaveAndLoad_WriteTheTableAndReadItBackWithTotals()
        ' A GUID in the name keeps each run's file apart, and the edited copy sits beside it.
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "steps-" & Guid.NewGuid().ToString("N") & ".xml")
        Dim edited As String = file.Replace(".xml", "-edited.xml")
        WithSteps(Sub(s)
                      Enter(s, 0, 2, "1800")
                      Enter(s, 0, 3, "2000")
                      Enter(s, 1, 2, "600")
                      Enter(s, 1, 3, "3000")
                      ' A cancelled save dialog must write nothing; the named save is then awaited
                      ' for up to 5 seconds.
                      FileName = Nothing
                      Click(s.FlatButton1)
                      Assert.False(IO.File.Exists(file))
                      FileName = file
                      Click(s.FlatButton1)
                      Assert.True(WaitFor(Function() IO.File.Exists(file), 5))
                  End Sub)
        WithSteps(Sub(s)
                      FileName = Nothing
                      ' Cancelling the load leaves an empty table. The time label may show zero as
                      ' "0 Sec", which is mapped to 00:00:00 before comparing.
                      Click(s.FlatButton2)
                      Assert.Equal("00:00:00", s.lblCalculateTime.Text.Replace("0 Sec", "00:00:00"))
                      FileName = file
                      Click(s.FlatButton2)
                      Assert.Equal("3000", CStr(s.DataGridView1(3, 1).Value))
                      Assert.Equal("00:40:00", s.lblCalculateTime.Text)
                      Assert.Equal("1500 mAh", s.lblCalculateKapazität.Text)
                      ' A loaded table takes edits and is what Save writes; the mAh are not cut per row.
                      Enter(s, 1, 2, "601")
                      ' 601 s × 3000 mA / 3600 = 500.83 mAh, so the total of 1500.83 is shown as
                      ' 1501 mAh.
                      Assert.Equal("1501 mAh", s.lblCalculateKapazität.Text)
                      FileName = edited
                      Click(s.FlatButton1)
                  End Sub)
        WithSteps(Sub(s)
                      FileName = edited
                      Click(s.FlatButton2)
                      ' The edited 601 s came back from the file: 1800 + 601 = 2401 s, shown as
                      ' 00:40:01.
                      Assert.Equal("00:40:01", s.lblCalculateTime.Text)
                      ' Rows whose mAh is blank are left out of the totals.
                      IO.File.WriteAllText(edited, Text.RegularExpressions.Regex.Replace(IO.File.ReadAllText(edited), "<mAh>[^<]*</mAh>", ""))
                      Click(s.FlatButton2)
                      Assert.Equal("0 mAh", s.lblCalculateKapazität.Text)
                  End Sub)
        ' The files are deleted only when all three dialogs passed, so a failure leaves them in
        ' the temp folder.
        IO.File.Delete(file) : IO.File.Delete(edited)
    End Sub
End Class
