' Runs a battery discharge measurement that starts from one button, in one of two modes chosen by
' RadioButton1: one talks to a controller over SerialPort2 with "M@…~" text frames, the other
' hands a command string to Open_ComPortA36 and stops with "Q" on SerialPort36. The shared flag
' blnMess gates the whole cycle: a start sets it, a failed port open clears it, and the
' data-received handler clears it when a "$" arrives. Incoming data arrives off the UI thread, is
' collected in Echo, and is parsed at fixed character offsets. The results reach the form through
' SetText_… helpers that re-run themselves on the UI thread via Invoke. The running totals
' (sumVolt, intCount, SumWattSec, myAL) are zeroed by Reset_Values before each start and grow with
' each status frame.
Imports System.Drawing.Printing
Imports System.IO.Ports
Imports System.Text
Imports System.Windows.Forms.DataVisualization.Charting


Partial Public Class Form1
    Inherits Form

#Region "MainThread"
    ''' <summary>
    ''' Acts as a toggle. While no measurement runs (blnMess False), it checks the inputs and starts
    ''' one in the selected mode. While one runs, it asks before sending that mode's stop command.
    ''' </summary>
    Private Sub btnStart_Click(sender As Object, e As EventArgs) Handles btnStart.Click
        If RadioButton1.Checked = True Then
            If blnMess = False Then
                ' With an empty capacity field the click does nothing at all, not even a reset.
                If txtNennC.Text <> "" Then
                    'Messung starten
                    'Initialisiere Werte
                    Reset_Values()

                    Dim strBuild As String
                    'User Eingabe checken
                    strBuild = txtCurrent.Text
                    Dim dblBuild As Double = 0

                    If IsNumeric(strBuild) Then
                        ' The implicit String-to-Double assignment relies on the IsNumeric check
                        ' above. A non-numeric current ends the click silently after Reset_Values
                        ' has already cleared the display.
                        dblBuild = strBuild
                        'dann die Prüfung Eingegebenen Strom<->Maximaler Strom für Akkugröße
                        If dblBuild > iMaxDischargeCurrent Then
                            ' The field is rewritten too, so the user sees the current that will
                            ' actually be used.
                            dblBuild = iMaxDischargeCurrent
                            txtCurrent.Text = iMaxDischargeCurrent
                        End If

                        ' Check User Input
                        Dim maxStrom As Double = (Int(txtNennC.Text) / 1000) * 3
                        Dim answer As DialogResult
                        ' Yes keeps the higher current. No puts focus back on the current field
                        ' and leaves before anything is sent to the device.
                        If dblBuild > maxStrom Then
                            'Messagebox - Entladestrom zu groß für den Akkuwert bei Nennkapazität
                            answer =
                                MessageBox.Show(
                                    Replace(string3, "@var#", ""), "Warnung", MessageBoxButtons.YesNo,
                                    MessageBoxIcon.Question)
                            ' Handles the user's response.
                            If answer = DialogResult.Yes Then
                                'nix tun
                            ElseIf answer = DialogResult.No Then
                                txtCurrent.Focus()
                                Exit Sub
                            End If

                        End If

                        strBuild = txtAbschaltU.Text
                        ' A non-numeric cutoff voltage blocks the start the same silent way.
                        If IsNumeric(strBuild) Then
                            ' The trackbar works in milliamps: 1.5 A becomes Value 1500 out of a
                            ' maximum of iMaxDischargeCurrent × 1000. Value must stay within
                            ' Minimum and Maximum, which the clamp above provides.
                            TrackBar1.Maximum = iMaxDischargeCurrent * 1000
                            TrackBar1.Minimum = 0
                            TrackBar1.Value = dblBuild * 1000
                            TrackBar1.TickFrequency = iMaxDischargeCurrent
                            TrackBar1.Refresh()

                            ' Reset_Values zeroed dischargeCurrent, so it takes the milliamp value
                            ' from the trackbar here.
                            dischargeCurrent = TrackBar1.Value
                            Load_Chart()

                            NennC = CInt(txtNennC.Text)
                            ' Nominal energy is voltage times capacity in Ah, for example 3.7 V ×
                            ' 2000/1000 = 7.4 Wh.
                            NennWh = (CDbl(cboNennU.Text) * (NennC / 1000))
                            AbschaltVolt = CDbl(txtAbschaltU.Text)
                            ' blnMess is set before the port opens, because
                            ' SerialPort2_DataReceived ignores all data while it is False.
                            blnMess = True

                            Dim strSend As String = txtNennC.Text
                            ' The capacity is zero-padded to five characters (2000 → "02000",
                            ' giving "M@2500000102000~"). PadLeft never shortens a longer entry.
                            strSend = strSend.PadLeft(5, "0"c)
                            Open_ComPortDischarge("M@25000001" & strSend & "~")
                            ' A port that failed to open has cleared blnMess, so no start follows.
                            Timer3.Enabled = blnMess

                            ' FlatToggle2 decides whether the secondary Y axis is drawn for this
                            ' run.
                            If FlatToggle2.Checked = True Then
                                Chart1.ChartAreas(0).AxisY2.Enabled = AxisEnabled.True
                            Else
                                Chart1.ChartAreas(0).AxisY2.Enabled = AxisEnabled.False
                            End If
                        End If
                    End If
                End If
            Else
                'Messagebox - blnMess=True vorher Mess-Typ?
                Dim answer As DialogResult
                ' Choosing Yes only writes the stop frame. blnMess stays True here and is cleared
                ' in SerialPort2_DataReceived once a "$" arrives.
                answer = MessageBox.Show(string4, "Warnung", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                ' Handles the user's response.
                If answer = DialogResult.Yes Then
                    ' The stop frame is written only if the port is still open.
                    If SerialPort2.IsOpen Then
                        SerialPort2.Write("M@10000000~")
                    End If
                ElseIf answer = DialogResult.No Then
                    Exit Sub
                End If
            End If 'blnMess
        Else
            ' This mode mirrors the one above, with a fixed 9 A ceiling and the text of
            ' cboEntladestromA36 inserted into the warning.
            If blnMess = False Then
                If txtNennC.Text <> "" Then
                    'Initialisiere Werte
                    Reset_Values()

                    Dim strBuild As String
                    'User Eingabe checken
                    strBuild = txtCurrent.Text
                    Dim dblBuild As Double = 0

                    If IsNumeric(strBuild) Then
                        dblBuild = strBuild
                        'dann die Prüfung Eingegebenen Strom<->Maximaler Strom für Akkugröße
                        If dblBuild > 9 Then
                            dblBuild = 9
                            txtCurrent.Text = 9
                        End If

                        ' Check User Input
                        Dim maxStrom As Double = (Int(txtNennC.Text) / 1000) * 3
                        Dim answer As DialogResult
                        If dblBuild > maxStrom Then
                            'Messagebox - Entladestrom zu groß für den Akkuwert bei Nennkapazität
                            answer =
                                MessageBox.Show(
                                    Replace(string3, "@var#", cboEntladestromA36.Text), "Warnung", MessageBoxButtons.YesNo,
                                    MessageBoxIcon.Question)
                            ' Handles the user's response.
                            If answer = DialogResult.Yes Then
                                'nix tun
                            ElseIf answer = DialogResult.No Then
                                txtCurrent.Focus()
                                Exit Sub
                            End If

                        End If
                        strBuild = txtAbschaltU.Text
                        If IsNumeric(strBuild) Then
                            ' Here the button caption, the control lockout and the status text
                            ' switch at once, before the port is opened.
                            Load_Chart()
                            SetButton_Messung(1)
                            Set_ControlsOnOff(False)
                            SetText_lblIcon(string5)

                            Timer2.Enabled = True
                            NennC = CInt(txtNennC.Text)
                            NennWh = (CDbl(cboNennU.Text) * (NennC / 1000))
                            ' messGesKap is zeroed only in this mode. Reset_Values does not touch
                            ' it.
                            messGesKap = 0
                            AbschaltVolt = CDbl(txtAbschaltU.Text)

                            Dim strsend As String
                            ' The command string comes from oA36_Get_SimpleString and is sent when
                            ' Open_ComPortA36 opens its port.
                            strsend = oA36_Get_SimpleString()
                            Open_ComPortA36(strsend)
                            ' StartZeit records the wall-clock start of the run.
                            StartZeit = Now()
                            If FlatToggle2.Checked = True Then
                                Chart1.ChartAreas(0).AxisY2.Enabled = AxisEnabled.True
                            Else
                                Chart1.ChartAreas(0).AxisY2.Enabled = AxisEnabled.False
                            End If
                        End If
                    End If
                End If
            Else
                'Messagebox - blnMess=True vorher Mess-Typ?
                Dim answer As DialogResult
                answer = MessageBox.Show(string4, "Warnung", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                ' Handles the user's response.
                If answer = DialogResult.Yes Then
                    If SerialPort36.IsOpen Then
                        ' In this mode the stop request is the single character "Q" on
                        ' SerialPort36.
                        SerialPort36.Write("Q")
                    End If
                ElseIf answer = DialogResult.No Then
                    Exit Sub
                End If

            End If
        End If ' mess getyped
    End Sub 'btn.Click

    ''' <summary>
    ''' The values a new measurement starts from: sums, counters, the log and the shown values.
    ''' </summary>
    Private Sub Reset_Values()
        sumVolt = 0
        dischargeCurrent = 0
        SumWattSec = 0
        avgVolt = 0
        intSek = 0
        intCount = 0
        curSekunde = 0
        ' Clearing Echo keeps a partial frame left over from the previous run from being joined to
        ' new data.
        Echo = ""
        ' myAL collects one digits-only line per status frame.
        myAL.Clear()

        ' The Tag holds the raw millivolt value, separate from the formatted Text.
        lblVoltageValue.Tag = 0
        lblVoltageValue.Text = "0,00V"
        lblZeitValue.Text = "0"
        lblKapazitätValue.Text = "0"
        lblKapazitätProzent.Text = ""
        FlatProgressBar1.Value = 0
        lblCurrent.Text = lblCurrent.Tag & ": 0 mA"
        lblEnergieProzent.Text = ""
        lblEnergyValue.Text = "0"
        lblavgVoltageValue.Text = "0,00V"
        FlatProgressBar1.Value = 0
        FlatProgressBar1.Maximum = 100
        lblTempAkku.Text = ""
        lblVoltageCaption.Text = lblVoltageCaption.Tag
        lblVoltageCaption.Visible = True
        lblVoltageValue.Visible = True
        ' This removes the result icon that SetText_Result puts into this label, so plain text
        ' shows again.
        lblVoltageValue.ImageList = Nothing
        lblVoltageCaption.Text = lblVoltageCaption.Tag
        lblStartVoltage.Text = ""
        lblRiValue.Text = "0"
        lblResultText.Text = ""
        lblzeitFormat.Text = ""
    End Sub

    ''' <summary>
    ''' Starts a controller run whose frame ends with the cutoff voltage in millivolts. It continues
    ''' only if blnMess was already True, because Open_ComPortDischarge can clear the flag but never
    ''' sets it.
    ''' </summary>
    Private Sub Start_AD60_Messung()
        ' FormatNumber and CDbl both follow the current culture, so "2.75" becomes 2750 and then
        ' "02750", giving "M@00800003000000000002750~".
        Dim value As String = FormatNumber(txtAbschaltU.Text, 2)

        value = CDbl(value) * 1000
        value = value.PadLeft(5, "0"c)

        Dim sb As New StringBuilder
        sb.Append("M@008")
        sb.Append("00003")
        sb.Append("00000")
        sb.Append("00000")
        sb.Append(value)
        sb.Append("~")

        Open_ComPortDischarge(sb.ToString())
        ' This stops here when the port open failed, before any UI or timer state changes.
        If Not blnMess Then Exit Sub
        SetButton_Messung("1")
        Set_ControlsOnOff(False)
        SetText_lblIcon(string5)
        If SerialPort2.IsOpen Then
            ' "!" is written only after the start frame has gone out on the freshly opened port.
            SerialPort2.Write("!")
        End If
        ' Timer2, TimerAlive and TimerStart run until the end of the run. SetTimer2_OnOff later
        ' stops only Timer2 and TimerAlive.
        Timer2.Enabled = True
        TimerAlive.Enabled = True
        TimerStart.Enabled = True
        StartZeit = Now()
    End Sub

    ''' <summary>
    ''' Both ports are closed first, because opening a SerialPort that is already open, or changing
    ''' its PortName while it is open, throws.
    ''' </summary>
    Private Sub Open_ComPortDischarge(Optional strSend As String = "")
        Try
            ' Destroy any used Ports
            If SerialPort1.IsOpen Then
                SerialPort1.Close()
            End If
            If SerialPort2.IsOpen Then
                SerialPort2.Close()
            End If

            SerialPort2.PortName = cboComport.Text
            SerialPort2.BaudRate = 19200
            ' The 500 ms timeouts make a stalled link raise an exception inside the Try instead of
            ' blocking.
            SerialPort2.ReadTimeout = 500
            SerialPort2.WriteTimeout = 500
            SerialPort2.Open()

            ' An empty strSend only opens the port.
            If strSend <> "" Then
                SerialPort2.Write(strSend)
            End If
        Catch ex As Exception
            ' Without the port no measurement runs, so a new start stays possible.
            blnMess = False
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try

    End Sub

    'CONTROL_RESULT :
    '$A50080020000000000000
    'GESAMT: $A500000000000000000000
    Private Sub SerialPort2_DataReceived(sender As Object, e As SerialDataReceivedEventArgs) Handles SerialPort2.DataReceived
        ' This handler runs on a serial worker thread, which is why every UI change below goes
        ' through an Invoke-based helper. While blnMess is False, incoming data is left unread.
        If blnMess Then
            ' Data is appended because one frame can arrive spread over several events.
            Echo &= SerialPort2.ReadExisting()
            ' A "$" anywhere in the buffer ends the measurement, even in the middle of a frame,
            ' and the buffered text is dropped.
            If Echo.IndexOf("$") > -1 Then
                'Messung fertig
                Echo = ""
                SetText_IstStrom(0)
                blnMess = False 'ich sag uns mit message boxen das er aktuell keine Mess hat
                SerialPort2.Close()
                SetButton_Messung("0")
                SetText_lblIcon(string6) '"Messung abgeschlossen"
                SetTimer2_OnOff("0")
                Set_ControlsOnOff(True)
                ' SetText_Result grades the run from the capacity percentage that the last status
                ' frame left in lblKapazitätProzent.Tag.
                SetText_Result(String.Empty)
                Exit Sub
            Else
                ' Only a buffer that starts with "M" and ends with "~" is parsed. Anything else
                ' stays in Echo until more data completes it.
                If Echo.StartsWith("M") And Echo.EndsWith("~") Then
                    Dim frame As String = Echo
                    Echo = String.Empty
                    Dim field As String = ""
                    ' Characters 2–4 hold the frame type, so "M@008…" gives 8 and "M@250…" gives
                    ' 250.
                    Select Case CShort(Trim(frame.Substring(2, 3)))
                        Case 1

                        Case 250
                            ' Type 250 carries Ri at offset 5 and the start voltage in millivolts
                            ' at offset 10, so "03712" shows as 3.712 V.
                            field = Trim(frame.Substring(5, 5))
                            SetText_Ri(field)
                            field = Trim(frame.Substring(10, 5))
                            SetText_StartU(Int(field) / 1000)

                        Case 8
                            'Status: 1 Messwert = M@008U U U U S S S S S I I I I I K K K K K A A A A A D D D D D~
                            '           0 1 2 3 4 5 6 7 8 9 101112131415161718192021222324252627282930313233343536
                            intCount += 1
                            ' Each field is five characters long, with one separator between
                            ' fields, so the offsets step by six: current at 5, voltage at 11,
                            ' seconds at 17, mAh at 23, battery temperature at 29, device
                            ' temperature at 35.
                            Dim voltVal As Integer = Trim(frame.Substring(11, 5)),
                            currVolt As Double = voltVal / 1000
                            Dim ampVal As Integer = Trim(frame.Substring(5, 5)),
                                currMah As Integer = Trim(frame.Substring(23, 5)),
                                currAmper As Double = ampVal / 1000

                            Dim frameSek As Long = Trim(frame.Substring(17, 5))
                            ' The elapsed time comes from the controller, not a local clock.
                            ' SetText_IstSpannung displays curSekunde.
                            curSekunde = frameSek
                            Set_SeriesPoints(currVolt, currAmper, frameSek) ' Zeitverlauf kommt von CONTROLER
                            SetText_IstSpannung(voltVal)
                            SetText_IstStrom(ampVal)
                            SetText_IstKapazität(currMah)

                            ' The log line keeps only the field contents: the prefix, the spaces
                            ' and the "~" are stripped.
                            Dim debStrSave As String = Replace(frame, "M@008", "")
                            debStrSave = Replace(debStrSave, " ", "")
                            debStrSave = Replace(debStrSave, "~", "")

                            myAL.Add(debStrSave)
                            sumVolt = sumVolt + currVolt
                            ' intCount was raised at the top of this case, so the divisor is at
                            ' least 1. avgVolt averages every status frame of the run.
                            avgVolt = sumVolt / (intCount)
                            Dim watts = (currVolt * currAmper)

                            SetText_Power(watts)
                            ' Adding watts once per frame gives watt-seconds only while frames
                            ' come once per second: 3.7 V × 1.0 A over 3600 frames is 13320, which
                            ' SetText_IstWattStunde shows as 3.70 Wh.
                            SumWattSec = SumWattSec + watts
                            SetText_IstWattStunde(SumWattSec)

                            field = Trim(frame.Substring(29, 5))
                            SetText_AkkuTemp(field) 'Akkutemp
                            field = Trim(frame.Substring(35, 5))
                            ' Subtracting 273 turns the Kelvin reading into °C, so 298 shows as
                            ' 25.
                            SetText_DeviceTemp(Int(field) - 273) 'Devicetemp
                    End Select
                End If
            End If

        End If
    End Sub




    ''' <summary>
    ''' X is the controller's second count. Series1b repeats the cutoff voltage at each X, which
    ''' draws it as a flat reference line next to the measured voltage.
    ''' </summary>
    Private Sub Set_SeriesPoints(ByVal volt As Double, ByVal curr As Double, ByVal sek As Int64)
        If Chart1.InvokeRequired Then
            Dim d As New SetChartCallback(AddressOf Set_SeriesPoints)
            Me.Invoke(d, New Object() {volt, curr, sek})
        Else
            Series1.Points.AddXY(sek, volt)
            Series2.Points.AddXY(sek, curr)
            Series1b.Points.AddXY(sek, AbschaltVolt)
        End If
    End Sub

    ''' <summary>
    ''' Locks every setting that the running measurement depends on, or unlocks them all again. Each
    ''' Refresh repaints the control at once, even when this runs inside a busy serial callback.
    ''' </summary>
    Private Sub Set_ControlsOnOff(ByVal bol As Boolean)
        If btnStart.InvokeRequired Then
            Dim d As New SetBooleanCallback(AddressOf Set_ControlsOnOff)
            Me.Invoke(d, New Object() {bol})
        Else
            cboComport.Enabled = bol
            cboComport.Refresh()
            RadioButton1.Enabled = bol
            RadioButton1.Refresh()
            RadioButton2.Enabled = bol
            RadioButton2.Refresh()
            cboEntladestromA36.Enabled = bol
            cboEntladestromA36.Refresh()
            cboNennU.Enabled = bol
            cboNennU.Refresh()
            cboAkkusystem.Enabled = bol
            cboAkkusystem.Refresh()
            txtAbschaltU.Enabled = bol
            txtAbschaltU.Refresh()
            txtNennC.Enabled = bol
            txtNennC.Refresh()
            FlatGroupBox1.Enabled = bol
            FlatGroupBox1.Refresh()
            lblSaveMessung.Enabled = bol
            lblSaveMessung.Refresh()
        End If
    End Sub

#Region "Setting USER Letzte Messwerte"
    ''' <summary>
    ''' text is in millivolts. The average is updated only for a nonzero voltage, a nonzero time and
    ''' a running measurement, so the reset calls with 0 leave the last average on screen.
    ''' </summary>
    Private Sub SetText_IstSpannung(ByVal text As String)
        If lblVoltageValue.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf SetText_IstSpannung)
            Me.Invoke(d, New Object() {text})
        Else
            Dim _value As Double = (Int(text) / 1000)
            lblVoltageValue.Tag = text
            lblVoltageValue.Text = FormatNumber(_value, 2) & "V"
            lblZeitValue.Text = curSekunde
            lblzeitFormat.Text = Show_Zeit(curSekunde)

            If _value > 0 And curSekunde > 0 And blnMess Then
                lblavgVoltageValue.Tag = FormatNumber(avgVolt, 2)
                lblavgVoltageValue.Text = lblavgVoltageValue.Tag & "V"
            End If
        End If
    End Sub

    Private Sub SetText_IstKapazität(ByVal mAh As String)
        If lblKapazitätValue.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf SetText_IstKapazität)
            Me.Invoke(d, New Object() {mAh})
        Else
            Dim Cap As Int64
            Try
                Cap = CLng(mAh)
                lblKapazitätValue.Text = Cap
                ' This is the percentage of nominal capacity: 1500 of 2000 mAh gives 75. Any
                ' conversion failure, such as non-numeric mAh, lands in the Catch and shows zero.
                Dim uPro As Integer = (Cap * 100) / NennC
                lblKapazitätProzent.Text = uPro & " %"
                lblKapazitätProzent.Tag = uPro

                ' The bar maximum is 100 from Reset_Values, so percentages above 100 leave the bar
                ' where it was.
                If uPro <= 100 Then
                    FlatProgressBar1.Value = uPro
                End If
            Catch ex As Exception
                lblKapazitätValue.Text = 0
                lblKapazitätProzent.Text = "0.0%"
            End Try
        End If
    End Sub

    Private Sub SetText_IstStrom(ByVal text As String)
        If lblCurrent.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf SetText_IstStrom)
            Me.Invoke(d, New Object() {text})
        Else
            lblStromValue.Text = FormatNumber((Int(text) / 1000), 2)
            lblCurrent.Text = lblCurrent.Tag & ": " & text & " mA"
        End If
    End Sub
    Private Sub SetText_IstWattStunde(ByVal text As String)
        If lblEnergyValue.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf SetText_IstWattStunde)
            Me.Invoke(d, New Object() {text})
        Else
            'hier muß erstmal gerechnet werden
            Dim wattStunden As Double = CLng(text) / 60 / 60

            lblEnergyValue.Text = FormatNumber(wattStunden, 2)
            ' lblEnergieProzent.Tag must hold the reference energy in Wh: 3.7 Wh against 7.4 gives
            ' "50.0%".
            Dim nettoPro As Double = lblEnergieProzent.Tag,
                pro As Double = (wattStunden * 100) / nettoPro
            lblEnergieProzent.Text = FormatNumber(pro, 1) & "%"
        End If
    End Sub

    ''' <summary>
    ''' Each call swaps the Text and Tag of btnStart, so the caption is right only while start calls
    ''' ("1") and end calls ("0") alternate. Both branches also zero the voltage display.
    ''' </summary>
    Private Sub SetButton_Messung(ByVal text As String)
        If btnStart.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf SetButton_Messung)
            Me.Invoke(d, New Object() {[text]})
        Else
            If [text] = "0" Then
                Dim builder As String = btnStart.Tag

                btnStart.Tag = btnStart.Text
                btnStart.Text = builder
                Set_ControlsOnOff(True)
                SetText_IstSpannung(0)
            Else
                SetText_IstSpannung(0)

                Dim builder As String = btnStart.Tag
                btnStart.Tag = btnStart.Text
                btnStart.Text = builder
                Set_ControlsOnOff(False)

            End If
            btnStart.Refresh()
        End If

    End Sub

    Private Sub SetText_lblIcon(ByVal text As String)
        If lblIcon.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf SetText_lblIcon)
            Me.Invoke(d, New Object() {text})
        Else
            lblIcon.Text = text
        End If
    End Sub

    Private Sub SetTimer2_OnOff(ByVal text As String)
        ' lblIcon serves as the thread check because the timers have no InvokeRequired. A nonzero
        ' value turns on Timer2 only, not TimerAlive.
        If lblIcon.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf SetTimer2_OnOff)
            Me.Invoke(d, New Object() {text})
        Else
            If Int(text) = 0 Then
                Timer2.Enabled = False
                TimerAlive.Enabled = False
            Else
                Timer2.Enabled = True
            End If
        End If
    End Sub

    Private Sub SetText_AkkuTemp(ByVal text As String)
        If lblTempAkku.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf SetText_AkkuTemp)
            Me.Invoke(d, New Object() {text})
        Else
            ' A non-numeric field blanks the label instead of showing a bad value.
            If IsNumeric(text) Then
                lblTempAkku.Text = lblTempAkku.Tag & ": " & text & "°C"
            Else
                lblTempAkku.Text = ""
            End If
        End If
    End Sub

    Private Sub SetText_DeviceTemp(ByVal text As String)
        If lblTempDevice.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf SetText_DeviceTemp)
            Me.Invoke(d, New Object() {text})
        Else
            If IsNumeric(text) Then
                lblTempDevice.Text = lblTempDevice.Tag & ": " & text & "°C"
            Else
                lblTempDevice.Text = ""
            End If
        End If
    End Sub

    Private Sub SetText_Power(ByVal text As String)
        If lblPower.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf SetText_Power)
            Me.Invoke(d, New Object() {text})
        Else
            lblPower.Text = lblPower.Tag & ": " & FormatNumber(CDbl(text), 1) & " Watt"
        End If
    End Sub

    Private Sub SetText_Result(Optional ByVal text As String = "")
        If lblVoltageValue.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf SetText_Result)
            Me.Invoke(d, New Object() {text})
        Else
            ' The capacity percentage picks the grade: 0–50 gives icon 0 and grade 3, 51–75 gives
            ' icon 1 and grade 2, 76 and above gives icon 2 and grade 1, so 80 % earns the "Like"
            ' icon. A negative value matches no case, leaving icon 0 and the texts as they were.
            Dim kapPro As Integer = lblKapazitätProzent.Tag,
                iIconIndex As Short = 0

            Select Case kapPro
                Case 0 To 50
                    iIconIndex = 0
                    PanelBanner.Tag = "Unlike_icon_96__3"
                    lblResultText.Text = result3
                    lblResultText.Tag = 3
                Case 51 To 75
                    iIconIndex = 1
                    PanelBanner.Tag = "Unlike_icon_96__2"
                    lblResultText.Text = result2
                    lblResultText.Tag = 2
                Case 76 To Int32.MaxValue
                    iIconIndex = 2
                    PanelBanner.Tag = "Like_icon__96__1"
                    lblResultText.Text = result1
                    lblResultText.Tag = 1
            End Select


            lblVoltageCaption.Visible = True
            lblVoltageValue.Visible = True
            ' The voltage readout is replaced by the result icon from ImageList2. Reset_Values
            ' removes it again.
            lblVoltageValue.ImageList = ImageList2
            lblVoltageValue.Text = ""
            lblVoltageValue.ImageIndex = iIconIndex
            lblVoltageCaption.Text = string7
        End If
    End Sub

    Private Sub SetText_Ri(ByVal text As String)
        If lblRiValue.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf SetText_Ri)
            Me.Invoke(d, New Object() {text})
        Else
            ' A non-numeric Ri shows as "0".
            If IsNumeric(text) Then
                lblRiValue.Text = text
            Else
                lblRiValue.Text = "0"
            End If
        End If
    End Sub

    Private Sub SetText_StartU(ByVal text As String)
        If lblStartVoltage.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf SetText_StartU)
            Me.Invoke(d, New Object() {text})
        Else
            If IsNumeric(text) Then
                ' The Tag keeps the start voltage without its unit.
                lblStartVoltage.Tag = text
                lblStartVoltage.Text = text & "V"
            Else
                lblStartVoltage.Text = ""
            End If
        End If
    End Sub


#End Region 'setting formContents

    Private Sub lblComPort_Click(sender As Object, e As EventArgs) Handles lblComPort.Click
        ' Ignored while a measurement runs. Otherwise it resets iScanPort, blnComFound and a
        ' 30-step progress bar, then hands the work to Timer1.
        If blnMess = False Then
            Me.Cursor = Cursors.WaitCursor
            iScanPort = 0
            FlatProgressBar1.Maximum = 30
            FlatProgressBar1.Value = 0
            blnComFound = False
            Timer1.Enabled = True
        End If
    End Sub


#End Region

End Class
