''' <summary>
''' New, save, open, print, the options panel and the debug window (Form1.ScanChartPrint.vb,
''' Form1.A36AndToolbar.vb).
''' </summary>
Public Class ToolbarTests

    ''' <summary>A short A36 measurement from the device stand-in, run to its end and rated.</summary>
    Private Shared Function Measured() As Form1
        ' 200 mAh at 6 A on the A36 gives a short run. The wait ends once the running flag drops
        ' and a rating image list is set.
        Dim f = Ui.Start()
        Using New Cable("COM3", "--capacity", "200", "--fps", "20")
            Choose(f.cboComport, "COM3")
            Click(f.RadioButton2)
            SetUpBattery(f, "Li-Po", "11.1", "2000")
            Choose(f.cboEntladestromA36, "6 A")
            Click(f.btnStart)
            Assert.True(WaitFor(Function() Not CBool(Field(f, "blnMess")) AndAlso f.lblVoltageValue.ImageList IsNot Nothing, 60))
        End Using
        Return f
    End Function

    Private Shared Function Ys(ByVal f As Form1, ByVal series As String) As Double()
        ' Returns the first Y value of each point in the named series, in order.
        Return f.Chart1.Series(series).Points.Select(Function(p) p.YValues(0)).ToArray()
    End Function

    <Fact>
    Public Sub NewMeasurement_ClearsValuesAndCurvesOfAFinishedOne()
        Dim f = Measured()
        ' Volt min. U draws the cut-off as a flat line, one 7.8 point for each Volt point.
        Assert.Equal(Ys(f, "Volt").Length, Ys(f, "Volt min. U").Length)
        Assert.All(Ys(f, "Volt min. U"), Sub(y) Assert.Equal(7.8, y))
        ' New measurement on a finished run empties the log, both curves, the time and capacity
        ' labels and the rating.
        Click(f.lblNewMess)
        Assert.Empty(CType(Field(f, "myAL"), ArrayList))
        Assert.Empty(Ys(f, "Volt"))
        Assert.Empty(Ys(f, "Strom"))
        Assert.Equal("0", f.lblZeitValue.Text)
        Assert.Equal("0", f.lblKapazitätValue.Text)
        Assert.Equal("", f.lblResultText.Text)
        Assert.Null(f.lblVoltageValue.ImageList)
        f.Close()
    End Sub

    <Fact>
    Public Sub SaveAndOpen_BringBackTheCurvesAndLastValues()
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "mess-" & Guid.NewGuid().ToString("N") & ".csv")
        Dim f = Measured()
        ' The log is copied before saving so the file can be compared line by line with what the
        ' form logged.
        Dim log = CType(Field(f, "myAL"), ArrayList).Cast(Of String).ToArray()
        Dim volts = Ys(f, "Volt"), amps = Ys(f, "Strom")
        ' A cancelled save dialog must write nothing.
        FileName = Nothing
        Click(f.lblSaveMessung)
        Assert.False(IO.File.Exists(file))
        FileName = file
        Click(f.lblSaveMessung)
        Assert.Equal(log, IO.File.ReadAllLines(file))
        f.Close()

        ' Opening happens in a fresh form with the same battery set up, so the curves and labels
        ' can only come from the file.
        f = Ui.Start()
        SetUpBattery(f, "Li-Po", "11.1", "2000")
        FileName = Nothing
        ' Cancelling the open dialog leaves the chart empty.
        Click(f.lblOpenFile)
        Assert.Empty(Ys(f, "Volt"))
        FileName = file
        Click(f.lblOpenFile)
        Assert.Equal(volts, Ys(f, "Volt"))
        Assert.Equal(amps, Ys(f, "Strom"))
        Dim last = log.Last().Split(";"c)
        ' The labels show the file's last line. Time and capacity appear as whole numbers and the
        ' current in mA. The voltage is mV / 1000 with two decimals, e.g. 8123 becomes 8.12V.
        Assert.Equal(CLng(last(2)).ToString(), f.lblZeitValue.Text)
        Assert.Equal(FormatNumber(CInt(last(1)) / 1000, 2) & "V", f.lblVoltageValue.Text)
        Assert.Equal("Strom: " & CInt(last(0)) & " mA", f.lblCurrent.Text)
        Assert.Equal(CLng(last(3)).ToString(), f.lblKapazitätValue.Text)
        f.Close()
        IO.File.Delete(file)
    End Sub

    <Fact>
    Public Sub Print_PreviewsTheChartAndTheResultPage_OnlyWithAMeasurement()
        Dim f = Ui.Start()
        ' With no measurement, the print label shows no preview, and PrintedPage, reset on start,
        ' is still Nothing after a second.
        Click(f.lblPrint)
        Pump(1000)
        Assert.Null(PrintedPage)
        f.Close()

        f = Measured()
        f.txtName.Text = "Pack 7"
        Click(f.lblPrint)
        ' The Watch timer renders the preview's first page into PrintedPage and closes the dialog.
        Assert.True(WaitFor(Function() PrintedPage IsNot Nothing, 20))
        ' The chart fills the top of the page; the result lines stand below it.
        Dim inked = Function(top As Double, bottom As Double) As Integer
                        Dim n As Integer = 0
                        For y As Integer = CInt(PrintedPage.Height * top) To CInt(PrintedPage.Height * bottom) - 1 Step 2
                            For x As Integer = 0 To PrintedPage.Width - 1 Step 2
                                If PrintedPage.GetPixel(x, y).GetBrightness() < 0.5 Then n += 1
                            Next
                        Next
                        Return n
                    End Function
        Assert.True(inked(0.15, 0.45) > 100)
        Assert.True(inked(0.6, 0.9) > 100)
        ' After printing, the chart area still has its dark screen colour.
        Assert.Equal("#1c1c1c", ColorTranslator.ToHtml(f.Chart1.ChartAreas(0).BackColor).ToLower())
        f.Close()
    End Sub

    <Fact>
    Public Sub OptionsPanel_ShowsHidesAndKeepsEachChoice()
        Dim f = Ui.Start()
        ' The panel is hidden at start. Its first three options are on by default, and the Y2 grid
        ' is off.
        Assert.False(f.PanelChartOptions.Visible)
        Click(f.lblSetup)
        Assert.True(f.PanelChartOptions.Visible)
        Assert.True(f.FlatToggle1.Checked AndAlso f.FlatToggle2.Checked AndAlso f.chkMarkierung.Checked)
        Assert.False(f.chkGridLinesY2.Checked)
        Click(f.FlatToggle1)
        Assert.False(f.Chart1.Series("Volt min. U").Enabled)
        Click(f.FlatToggle2)
        Assert.Equal(DataVisualization.Charting.AxisEnabled.False, f.Chart1.ChartAreas(0).AxisY2.Enabled)
        Click(f.chkGridLinesY2)
        Assert.True(f.Chart1.ChartAreas(0).AxisY2.MajorGrid.Enabled)
        Click(f.chkMarkierung)
        Assert.False(f.Chart1.ChartAreas(0).AxisX.MajorTickMark.Enabled)
        Click(f.lblSetup)
        Assert.False(f.PanelChartOptions.Visible)
        f.Close()

        ' Restart keeps the saved settings, so each changed option and its chart effect must come
        ' back as they were left.
        f = Ui.Restart()
        Assert.False(f.FlatToggle1.Checked)
        Assert.False(f.Chart1.Series("Volt min. U").Enabled)
        Assert.False(f.FlatToggle2.Checked)
        Assert.True(f.chkGridLinesY2.Checked)
        Assert.True(f.Chart1.ChartAreas(0).AxisY2.MajorGrid.Enabled)
        Assert.False(f.chkMarkierung.Checked)
        ' With markings off after the restart, the Y axis minor ticks are off too, not only the X
        ' major ticks checked before.
        Assert.False(f.Chart1.ChartAreas(0).AxisY.MinorTickMark.Enabled)
        f.Close()
    End Sub

    <Fact>
    Public Sub DebugWindow_OpensOnceFromTheHiddenButton()
        Dim f = Ui.Start()
        Click(f.lblSetup)
        ' Double-clicking the options panel toggles the debug button: the first double-click hides
        ' it, the second shows it again.
        Assert.True(f.FlatButton1.Visible)
        Dim doubleClick As New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0)
        Raise(f.PanelChartOptions, "OnMouseDoubleClick", doubleClick)
        Assert.False(f.FlatButton1.Visible)
        Raise(f.PanelChartOptions, "OnMouseDoubleClick", doubleClick)
        Assert.True(f.FlatButton1.Visible)
        ' The first click opens exactly one frmDebug. A second click brings the message "Opened"
        ' instead.
        Click(f.FlatButton1)
        Assert.True(Application.OpenForms.OfType(Of frmDebug).Single().Visible)
        Click(f.FlatButton1)
        Assert.True(WaitFor(Function() Messages.Contains("Opened"), 5))
        f.Close()
    End Sub
End Class
