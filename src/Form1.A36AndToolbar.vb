' Drives a measurement over SerialPort36, turning its fixed-width text frames into chart points
' and running totals; it also holds the chart options, the timers that write to SerialPort2, and
' the toolbar actions for new, saved and loaded logs. Open_ComPortA36 opens the port and, when
' given a command, sets blnMess so that SerialPort36_DataReceived parses the text collected in
' Echo. Each accepted frame updates the display and appends one line to myAL, which
' lblSaveMessung_Click writes out and lblOpenFile_Click fills again. A run ends on an "F", an "E"
' or a voltage below AbschaltVolt, and all three stops reset the same controls.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.

#Region "RadioButton"

    ''' <summary>
    ''' Runs on both check and uncheck, so PanelLeft.Tag always takes the Tag of whichever of the
    ''' two buttons is now selected.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As Object) Handles RadioButton1.CheckedChanged
        Load_Spannungen()
        Me.FlatGroupBox1.Visible = RadioButton1.Checked

        If RadioButton1.Checked Then
            Me.PanelLeft.Tag = RadioButton1.Tag
        Else
            Me.PanelLeft.Tag = RadioButton2.Tag
        End If
    End Sub
#End Region

#Region "Chart"

    Private Sub chkGridLinesY2_CheckedChanged(ByVal sender As Object) Handles chkGridLinesY2.CheckedChanged
        Me.Chart1.ChartAreas(0).AxisY2.MajorGrid.Enabled = chkGridLinesY2.Checked
        ' Each chart option is stored under the product name, section "SETUP", with the control's
        ' name as the key, so the option can be restored by that key.
        SaveSetting(Application.ProductName, "SETUP", "chkGridLinesY2", chkGridLinesY2.Checked)
    End Sub

    Private Sub FlatToggle1_CheckedChanged(ByVal sender As Object) Handles FlatToggle1.CheckedChanged
        Series1b.Enabled = FlatToggle1.Checked
        SaveSetting(Application.ProductName, "SETUP", "FlatToggle1", FlatToggle1.Checked)
    End Sub

    Private Sub FlatToggle2_CheckedChanged(ByVal sender As Object) Handles FlatToggle2.CheckedChanged
        If FlatToggle2.Checked = True Then
            Chart1.ChartAreas(0).AxisY2.Enabled = DataVisualization.Charting.AxisEnabled.True
        Else
            Chart1.ChartAreas(0).AxisY2.Enabled = DataVisualization.Charting.AxisEnabled.False
        End If
        SaveSetting(Application.ProductName, "SETUP", "FlatToggle2", FlatToggle2.Checked)
    End Sub

    Private Sub chkMarkierung_CheckedChanged(ByVal sender As Object) Handles chkMarkierung.CheckedChanged
        Me.Chart1.ChartAreas(0).AxisY.MajorTickMark.Enabled = chkMarkierung.Checked
        Me.Chart1.ChartAreas(0).AxisY.MinorTickMark.Enabled = chkMarkierung.Checked
        Me.Chart1.ChartAreas(0).AxisX.MajorTickMark.Enabled = chkMarkierung.Checked
        Me.Chart1.ChartAreas(0).AxisX.MinorTickMark.Enabled = chkMarkierung.Checked
        Me.Chart1.ChartAreas(0).AxisY2.MajorTickMark.Enabled = chkMarkierung.Checked
        Me.Chart1.ChartAreas(0).AxisY2.MinorTickMark.Enabled = chkMarkierung.Checked
        SaveSetting(Application.ProductName, "SETUP", "chkMarkierung", chkMarkierung.Checked)
    End Sub

#End Region

    ''' <summary>
    ''' An already open port gets "Q" and is closed first, so the port can be reopened with a new
    ''' name. blnMess is set before the command is sent so that the first replies are already
    ''' parsed. Any failure is only shown in a message box.
    ''' </summary>
    Private Sub Open_ComPortA36(Optional ByVal strSend As String = "")

        Try

            If SerialPort36.IsOpen Then
                SerialPort36.Write("Q")
                SerialPort36.Close()
            End If

            SerialPort36.PortName = Me.cboComport.Text
            SerialPort36.BaudRate = 9600
            SerialPort36.ReadTimeout = 500
            SerialPort36.WriteTimeout = 500
            SerialPort36.Open()

            If strSend <> "" Then
                blnMess = True
                SerialPort36.Write(strSend)
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try


    End Sub

    Private Sub SerialPort36_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles SerialPort36.DataReceived
        ' Any error in a statement is skipped and the next statement runs, so a malformed frame
        ' cannot stop the handler.
        On Error Resume Next


        Dim chunk As String
        chunk = SerialPort36.ReadExisting()
        ' Echo keeps text across events, because a frame can arrive split over several reads.
        Echo += chunk

        'Abbruch
        If chunk.IndexOf("F") > -1 Then
            blnMess = False
            SetText_IstStrom(0)
            SerialPort36.Close()
            SetButton_Messung(0)
            SetText_lblIcon(string6)
            SetTimer2_OnOff(0)
            SetText_Result()
            Exit Sub
        End If

        If blnMess Then

            Dim i As Integer = Echo.IndexOf("A")

            If i >= 0 Then
                ' A frame needs 34 characters from its "A". The five 5-character fields start at
                ' offsets 4, 10, 16, 22 and 28, holding voltage, current, second, sr and sc.
                If (Echo.Length - i) >= 34 Then

                    Dim sp = Trim(Echo.Substring(i + 4, 5))
                    Dim st = Trim(Echo.Substring(i + 10, 5))
                    Dim se = Trim(Echo.Substring(i + 16, 5))
                    Dim sr = Echo.Substring(i + 22, 5)
                    Dim sc = Trim(Echo.Substring(i + 28, 5))

                    ' Drops the frame and anything before its "A". This happens before validation,
                    ' so a frame with a non-numeric field is discarded rather than retried.
                    Echo = Echo.Substring(i + 34)

                    If IsNumeric(se) Then
                        If IsNumeric(sp) Then
                            If IsNumeric(st) Then
                                intCount += 1
                                curSekunde = CLng(se)

                                Dim fSp As Double = Int(CDbl(sp)) / 1000
                                SetText_StartU(fSp)
                                SetText_IstSpannung(Int(CDbl(sp)))  'spannung
                                SetText_Ri(sr)
                                SetText_IstStrom(st)

                                ' Capacity adds current/3600 per frame. For example, st = 2000
                                ' adds about 0.556, and 3600 such frames add 2000.
                                messGesKap = messGesKap + CDbl(st) / 3600
                                SetText_IstKapazität(messGesKap)

                                Set_SeriesPoints(fSp, Int(CDbl(st)) / 1000, curSekunde)

                                ' With sp = 12345 and st = 2000, fSp = 12.345 and the current is
                                ' 2.0, giving 24.69. SumWattSec adds this once per frame.
                                Dim watts As Double = fSp * (Int(CDbl(st)) / 1000)
                                SetText_Power(watts)

                                SumWattSec = SumWattSec + watts

                                SetText_IstWattStunde(SumWattSec)

                                SetText_DeviceTemp(sc)

                                ' The fifth field is always "-", so every log line has six fields.
                                Dim s As String = st & ";" & sp & ";" & curSekunde & ";" & messGesKap & ";-;" & sc

                                myAL.Add(s)

                                ' Cut-off: "Q" is written before the port is closed, then the
                                ' display is reset in the same way as on "F".
                                If fSp < AbschaltVolt Then
                                    SerialPort36.Write("Q")
                                    blnMess = False
                                    SetText_IstStrom(0)
                                    SerialPort36.Close()
                                    SetButton_Messung(0)
                                    SetText_lblIcon(string6)
                                    SetTimer2_OnOff(0)
                                    SetText_Result()

                                End If
                            End If
                        End If
                    End If

                    ' After a complete frame the handler returns, so "E" is only looked for when
                    ' Echo holds no complete frame.
                    Exit Sub

                End If
            End If


            If Echo.IndexOf("E") > -1 Then
                blnMess = False
                SetText_IstStrom(0)
                SerialPort36.Close()
                SetButton_Messung(0)
                SetText_lblIcon(string6)
                SetTimer2_OnOff(0)
                SetText_Result()

            End If
        End If

    End Sub

    Private Sub lblEnergieProzent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblEnergieProzent.Click

        SetText_Result()

    End Sub

    Private Sub TimerStart_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerStart.Tick

        ' Polls until the seconds counter reaches exactly 3. The timer is then disabled, so the
        ' current is sent once.
        If intSek = 3 Then
            TimerStart.Enabled = False

            ' Rounds the trackbar down to a multiple of 100. For example, 1234 becomes 1200, which
            ' is padded to "01200", shown as 1.2 and sent as "M@0700000101200~".
            Me.TrackBar1.Value = (Me.TrackBar1.Value \ 100) * 100
            Dim sTrackbar As String = CStr(Me.TrackBar1.Value)
            sTrackbar = sTrackbar.PadLeft(5, "0"c)
            Me.txtCurrent.Text = Int(sTrackbar) / 1000

            If SerialPort2.IsOpen Then
                SerialPort2.Write("M@07000001" & sTrackbar & "~")
            End If
        End If

    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        ' Counts the seconds of the measurement; TimerStart waits for the third.
        intSek += 1
    End Sub

    Private Sub TimerAlive_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerAlive.Tick
        If SerialPort2.IsOpen Then
            ' Writes "!" on every tick while SerialPort2 is open.
            SerialPort2.Write("!")
        End If
    End Sub

    Private Sub Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer3.Tick
        ' Disabled first, so Start_AD60_Messung runs once each time Timer3 is enabled.
        Timer3.Enabled = False
        Start_AD60_Messung()
    End Sub


    Private Sub PanelChartOptions_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelChartOptions.MouseDoubleClick
        ' Double-clicking the options panel shows or hides the button that opens the debug window.
        If Me.FlatButton1.Visible Then
            Me.FlatButton1.Visible = False
        Else
            Me.FlatButton1.Visible = True
        End If
    End Sub

    Private Sub FlatButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FlatButton2.Click

        Dim obj As frmSteps = New frmSteps
        obj.lblMaxCurrent.Text = CStr(iMaxDischargeCurrent) & "A"
        ' The label text carries the unit, while Tag keeps the bare value for frmSteps to read.
        obj.lblMaxCurrent.Tag = iMaxDischargeCurrent

        obj.lblAbschaltU.Tag = txtAbschaltU.Text
        obj.lblAbschaltU.Text = txtAbschaltU.Text & "V"

        obj.ShowDialog()
        ' A form shown with ShowDialog is not disposed on close, so it is disposed here.
        obj.Dispose()
    End Sub

    Private Sub FlatButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FlatButton1.Click

        ' Only one debug window is allowed; a second request just reports that one is already
        ' open.
        If Application.OpenForms.OfType(Of frmDebug).Any Then
            MessageBox.Show("Opened")
        Else
            fDebug.Show()
        End If

    End Sub


#Region "Toolbar"

    Private Sub lblNewMess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblNewMess.Click
        ' Ignored while a measurement is running, so the live log and chart are not cleared.
        If blnMess Then Exit Sub
        Reset_Values()
        Load_Chart()
    End Sub

    ''' <summary>
    ''' Writes the log as it is, one line per frame: current;voltage;second;capacity;battery
    ''' temperature;device temperature.
    ''' </summary>
    Private Sub lblSaveMessung_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSaveMessung.Click
        Using dlg As New SaveFileDialog
            dlg.Filter = "CSV|*.csv|*.*|*.*"
            If dlg.ShowDialog() = DialogResult.OK Then
                ' Every element of myAL must be a String for the cast, and each line is written
                ' exactly as it was added.
                System.IO.File.WriteAllLines(dlg.FileName, myAL.Cast(Of String)())
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Reads a saved log back into myAL, redraws the curves and shows the last line's values.
    ''' </summary>
    Private Sub lblOpenFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblOpenFile.Click
        OpenFileDialog1.Title = lblOpenFile.Tag
        OpenFileDialog1.Filter = "CSV|*.csv|*.*|*.*"
        OpenFileDialog1.FileName = ""
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub

        ' Clears the current values and chart before reading, so the loaded log replaces the
        ' current one.
        Reset_Values()
        Load_Chart()
        If IsNumeric(txtNennC.Text) Then NennC = CInt(txtNennC.Text)
        Dim f() As String
        For Each line As String In System.IO.File.ReadAllLines(OpenFileDialog1.FileName)
            f = line.Split(";"c)
            ' The raw line is kept unchanged, so saving again writes the same text. Each line
            ' needs numeric fields 0 to 2 in the live layout: current, voltage, second.
            myAL.Add(line)
            Set_SeriesPoints(CDbl(f(1)) / 1000, CDbl(f(0)) / 1000, CLng(f(2)))
        Next
        ' An empty file leaves the chart reset and the displayed values untouched.
        If myAL.Count = 0 Then Exit Sub
        ' The last line restores the elapsed second, voltage, current and capacity.
        f = myAL(myAL.Count - 1).Split(";"c)
        curSekunde = CLng(f(2))
        SetText_IstSpannung(CInt(f(1)))
        SetText_IstStrom(CInt(f(0)))
        SetText_IstKapazität(f(3))
    End Sub

    Private Sub lblSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSetup.Click
        PanelChartOptions.Visible = Not PanelChartOptions.Visible
    End Sub

#End Region

#Region " DISPOSE "

    'Form1 überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                ' disposing is True only for an explicit Dispose call. MyBase.Dispose runs in
                ' Finally, so it still runs if disposing the components fails.
                If (components IsNot Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

#End Region

End Class
