''' <summary>
''' Port scan, measurements, abort and rating (Form1.Measurement.vb, Form1.ScanChartPrint.vb,
''' Form1.A36AndToolbar.vb), against the device stand-in on a socat cable named COM3 in the
''' program's folder.
''' </summary>
Public Class SerialTests

    Private Shared Function Running(ByVal f As Form1) As Boolean
        ' blnMess is the form's private running flag, read by reflection through Ui.Field.
        Return CBool(Field(f, "blnMess"))
    End Function

    Private Shared Function Finished(ByVal f As Form1) As Boolean
        ' A measurement counts as finished only when all three hold: the flag is down, the icon
        ' label shows the finish text in the current language, and a rating image list is set on
        ' the voltage label.
        Return Not Running(f) AndAlso f.lblIcon.Text = CStr(Field(f, "string6")) AndAlso f.lblVoltageValue.ImageList IsNot Nothing
    End Function

    Private Shared Function Log(ByVal f As Form1) As List(Of String())
        ' myAL holds one text line per frame. Split on semicolons, its fields are current in mA,
        ' voltage in mV, time and capacity, as ToolbarTests reads them back after opening a file.
        Return CType(Field(f, "myAL"), ArrayList).Cast(Of String).Select(Function(l) l.Split(";"c)).ToList()
    End Function

    Private Shared Function Points(ByVal f As Form1) As Integer
        ' Each frame adds one point to the Volt series. At the end of a run this count must equal
        ' the number of log lines.
        Return f.Chart1.Series("Volt").Points.Count
    End Function

    <Fact>
    Public Sub PortScan_ReportsThePortThatAnswersOrThatNoneDoes()
        Dim f = Ui.Start()
        ' No cable exists yet, so nothing can answer; the scan is given up to 45 seconds to report
        ' that.
        Click(f.lblComPort)
        Assert.True(WaitFor(Function() Messages.Count > 0, 45))
        Assert.Equal("Keinen COM-Port gefunden!", Messages(0))
        ' The Cable links COM3 in the program folder to Device.exe. That device answers the scan
        ' and has COM3 put into the port list.
        Using New Cable("COM3")
            Messages.Clear()
            Click(f.lblComPort)
            Assert.True(WaitFor(Function() Messages.Count > 0, 15))
            Assert.Equal("Gerät gefunden an: COM3", Messages(0))
            Assert.Equal("COM3", f.cboComport.Text)
        End Using
        f.Close()
    End Sub

    <Fact>
    Public Sub AD60Measurement_ShowsEachFrameAndRatesAtTheCutOff()
        Dim f = Ui.Start()
        ' --capacity 300 and --fps 40 give a short, fast run. 300 mAh of 2000 mAh is 15 %, which
        ' bounds the progress bar and leads to the "schlecht" rating at the end.
        Using New Cable("COM3", "--capacity", "300", "--fps", "40")
            Choose(f.cboComport, "COM3")
            SetUpBattery(f, "Li-Po", "11.1", "2000")
            Click(f.rdb1C)
            Click(f.btnStart)
            ' Starting at 1C asks nothing, so no message box may appear.
            Assert.Empty(Messages)
            Assert.True(WaitFor(Function() f.lblStartVoltage.Text <> "", 5))
            Assert.Equal("12.6V", f.lblStartVoltage.Text)
            Assert.Equal(40, CInt(f.lblRiValue.Text))

            ' Beyond 100 points the live readings are checked: 2000 mA at 1C, power starting with
            ' 2 (2 A at 11 to 12.6 V is 22 to 25 W), capacity up to 300 mAh and the bar up to 15
            ' %.
            Assert.True(WaitFor(Function() Points(f) > 100, 30))
            Assert.Equal("Stop", f.btnStart.Text)
            Assert.Equal("Messung läuft...", f.lblIcon.Text)
            Assert.Equal("Strom: 2000 mA", f.lblCurrent.Text)
            Assert.Equal("2.00", f.lblStromValue.Text)
            Assert.Matches("^1[12]\.\d\dV$", f.lblVoltageValue.Text)
            Assert.InRange(CInt(f.lblKapazitätValue.Text), 1, 300)
            Assert.EndsWith(" %", f.lblKapazitätProzent.Text)
            Assert.InRange(f.FlatProgressBar1.Value, 0, 15)
            Assert.EndsWith("%", f.lblEnergieProzent.Text)
            Assert.InRange(CDbl(f.lblEnergyValue.Text), 0.01, 4)
            Assert.Matches("^1[12]\.\d\dV$", f.lblavgVoltageValue.Text)
            Assert.Matches("^00:0\d:\d\d$", f.lblzeitFormat.Text)
            Assert.StartsWith("Leistung: 2", f.lblPower.Text)
            Assert.Matches("^Akku: \d+°C$", f.lblTempAkku.Text)
            Assert.Matches("^Gerät: [23]\d°C$", f.lblTempDevice.Text)

            ' The run ends at the 7.80 V cut-off, so the last logged voltage lies within 7800 to
            ' 8300 mV. Chart and log hold the same number of entries, and the last Volt point's X
            ' is the logged time.
            Assert.True(WaitFor(Function() Finished(f), 60))
            Dim lines = Log(f)
            Assert.Equal(lines.Count, Points(f))
            Assert.Equal(lines.Count, f.Chart1.Series("Strom").Points.Count)
            ' The Strom series is in amperes, so 2000 mA appears as 2.0.
            Assert.Equal(2.0, f.Chart1.Series("Strom").Points.Last().YValues(0))
            Assert.Equal(CDbl(lines.Last()(2)), f.Chart1.Series("Volt").Points.Last().XValue)
            Assert.InRange(CInt(lines.Last()(1)), 7800, 8300)
            Assert.Equal("schlecht", f.lblResultText.Text)
            Assert.Same(f.ImageList2, f.lblVoltageValue.ImageList)
            Assert.Equal(0, f.lblVoltageValue.ImageIndex)
            Assert.Equal("Start", f.btnStart.Text)
            Assert.True(f.cboAkkusystem.Enabled)
        End Using
        f.Close()
    End Sub

    <Fact>
    Public Sub AD60Start_WithoutThePort_ShowsTheErrorAndCanStartAgain()
        Dim f = Ui.Start()
        Choose(f.cboComport, "COM3")
        SetUpBattery(f, "Li-Po", "11.1", "2000")
        Click(f.btnStart)
        ' Without a cable the port cannot be opened, so the single message is the error. Neither
        ' the running flag nor Timer3 may stay on.
        Assert.True(WaitFor(Function() Messages.Count = 1, 5))
        Assert.False(Running(f))
        Assert.False(f.Timer3.Enabled)
        Using New Cable("COM3", "--fps", "40")
            ' Start is clicked again on the same form once the port exists, which shows the failed
            ' try left nothing that blocks it.
            Click(f.btnStart)
            Assert.True(WaitFor(Function() Points(f) > 5, 30))
            Assert.Equal("Stop", f.btnStart.Text)
            ' A second click while running stops the measurement. Reply is Yes after Restart, so
            ' the abort question is confirmed.
            Click(f.btnStart)
            Assert.True(WaitFor(Function() Finished(f), 10))
        End Using
        f.Close()
    End Sub

    <Fact>
    Public Sub A36Measurement_StopsTheDeviceItselfBelowTheCutOff()
        Dim f = Ui.Start()
        ' With --ignore-cutoff the end is left to the program. The last logged voltage is below
        ' 7800 mV, and the one before it is not.
        Using New Cable("COM3", "--capacity", "300", "--fps", "40", "--ignore-cutoff")
            Choose(f.cboComport, "COM3")
            Click(f.RadioButton2)
            SetUpBattery(f, "Li-Po", "11.1", "2000")
            Choose(f.cboEntladestromA36, "2 A")
            Click(f.btnStart)
            Assert.True(WaitFor(Function() Points(f) > 20, 10))
            Assert.Equal("Messung läuft...", f.lblIcon.Text)
            ' The A36 shows the current with five digits, 02000 mA, where the AD60 test reads 2000
            ' mA.
            Assert.Equal("Strom: 02000 mA", f.lblCurrent.Text)
            Assert.Equal(40, CInt(f.lblRiValue.Text))
            Assert.True(WaitFor(Function() Finished(f), 60))
            Dim lines = Log(f)
            Assert.Equal(lines.Count, Points(f))
            Assert.True(CInt(lines.Last()(1)) < 7800)
            Assert.True(CInt(lines(lines.Count - 2)(1)) >= 7800)
            Assert.Equal("schlecht", f.lblResultText.Text)
            Assert.Equal("Start", f.btnStart.Text)
        End Using
        f.Close()
    End Sub

    <Fact>
    Public Sub A36Measurement_EndsWhenTheDeviceSendsE()
        Dim f = Ui.Start()
        ' 1500 mAh of the 2000 mAh pack is 75 %, the top of the "ok" band. The run ends on the
        ' device's E while the voltage is still at or above 7800 mV.
        Using New Cable("COM3", "--capacity", "1500", "--fps", "20")
            Choose(f.cboComport, "COM3")
            Click(f.RadioButton2)
            SetUpBattery(f, "Li-Po", "11.1", "2000")
            Choose(f.cboEntladestromA36, "6 A")
            Click(f.btnStart)
            Assert.True(WaitFor(Function() Finished(f), 120))
            Assert.True(CInt(Log(f).Last()(1)) >= 7800)
            Assert.Equal("ok", f.lblResultText.Text)
        End Using
        f.Close()
    End Sub

    <Fact>
    Public Sub Abort_AsksAndStopsOnYesOnly_ForBothDevices()
        Dim f = Ui.Start()
        Using New Cable("COM3", "--capacity", "2000", "--fps", "20")
            Choose(f.cboComport, "COM3")
            SetUpBattery(f, "Li-Po", "11.1", "500")
            Click(f.rdbMaximum)
            ' 30 A is above 3C of 500 mAh: No keeps the measurement from starting, Yes starts it.
            Reply = DialogResult.No
            ' With No the start is refused before the port opens, so SerialPort2 stays closed and
            ' no frames arrive.
            Click(f.btnStart)
            Assert.True(WaitFor(Function() Messages.Count = 1, 5))
            Assert.StartsWith("Möchten Sie wirklich mit einem hohen Entladestrom", Messages(0))
            Assert.False(Running(f))
            Assert.False(f.SerialPort2.IsOpen)
            Reply = DialogResult.Yes
            Click(f.btnStart)
            Assert.True(WaitFor(Function() Points(f) > 5, 30))

            ' During a run, No to the abort question keeps it going. New measurement is then
            ' clicked too, yet points must keep coming with the flag still set.
            Reply = DialogResult.No
            Click(f.btnStart)
            Assert.Equal("Wollen Sie die laufende Messung wirklich abbrechen?", Messages.Last())
            Dim count As Integer = Points(f)
            Click(f.lblNewMess)
            Assert.True(WaitFor(Function() Points(f) > count + 5, 10))
            Assert.True(Running(f))
            Reply = DialogResult.Yes
            Click(f.btnStart)
            Assert.True(WaitFor(Function() Finished(f), 10))

            ' The same No and Yes pair is checked on the A36 path. After Yes, one more second with
            ' the Cable still running must add no points.
            Click(f.RadioButton2)
            SetUpBattery(f, "Li-Po", "11.1", "2000")
            Click(f.btnStart)
            Assert.True(WaitFor(Function() Points(f) > 5, 10))
            Reply = DialogResult.No
            Click(f.btnStart)
            count = Points(f)
            Assert.True(WaitFor(Function() Points(f) > count + 5, 10))
            Reply = DialogResult.Yes
            Click(f.btnStart)
            Assert.True(WaitFor(Function() Finished(f), 10))
            count = Points(f)
            Pump(1000)
            Assert.Equal(count, Points(f))
        End Using
        f.Close()
    End Sub

    <Fact>
    Public Sub Rating_OnDemandFollowsTheCapacityPercent()
        Dim f = Ui.Start()
        ' Tag holds the capacity percent the rating reads. The pairs 50/51 and 75/76 sit on each
        ' side of the two limits, and the image index follows the text: 0 schlecht, 1 ok, 2 gut.
        For Each c In {(50, "schlecht", 0), (51, "ok", 1), (75, "ok", 1), (76, "gut", 2)}
            f.lblKapazitätProzent.Tag = c.Item1
            ' Clicking the energy percent label rates on demand and turns the voltage caption into
            ' "Ergebnis".
            Click(f.lblEnergieProzent)
            Assert.Equal(c.Item2, f.lblResultText.Text)
            Assert.Equal(c.Item3, f.lblVoltageValue.ImageIndex)
            Assert.Equal("Ergebnis", f.lblVoltageCaption.Text)
        Next
        f.Close()
    End Sub
End Class
