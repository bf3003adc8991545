' Scans the serial ports COM1 to COM30 for a device that answers a probe, sets up and colours the
' measurement chart, and prints it with a text result page. The scan runs on Timer1: each tick
' either reports a port that answered or calls CheckComPort on the next one.
' SerialPort1_DataReceived sets the shared flag blnComFound when the reply is exactly "?", and the
' following tick reads that flag. Load_Chart creates the three series fields that
' Load_ChartColorPrinter styles, so it must run first. Printing switches the chart to the paper
' palette, shows a preview whose page handler writes the results below the chart, then restores
' the screen palette.
Imports System.IO.Ports
Imports System.Threading
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.DataVisualization.Charting
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Closes any earlier port, opens the given one at 19200 baud with 500 ms timeouts and writes
    ''' the probe. A missing or busy port makes Open throw, which is caught and returned as False.
    ''' Timer1_Tick ignores the result, so such a port is simply passed over on the next tick.
    ''' </summary>
    Private Function CheckComPort(Port As String) As Boolean
        Try
            ' SerialPort does not allow PortName to change while the port is open, so the previous
            ' port is closed first.
            If SerialPort1.IsOpen Then SerialPort1.Close()
            SerialPort1.PortName = Port
            SerialPort1.BaudRate = 19200
            SerialPort1.ReadTimeout = 500
            SerialPort1.WriteTimeout = 500
            SerialPort1.Open()
            'Send the message to the serialport
            SerialPort1.Write("M@99900000~")
            ' True only means the port opened and the probe was written. Whether a device is
            ' present is decided by the reply in SerialPort1_DataReceived.
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Each tick checks the reply to the probe sent on the previous tick before moving on. If COM5
    ''' is probed and answers "?", the next tick sees blnComFound still set with iScanPort at 5, and
    ''' reports COM5.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick


        ' The port that answered is the current iScanPort, because the counter is only incremented
        ' in the Else branch.
        If blnComFound = True Then
            Timer1.Enabled = False
            Me.Cursor = System.Windows.Forms.Cursors.Default
            If SerialPort1.IsOpen Then SerialPort1.Close()
            cboComport.Text = "COM" & iScanPort
            MsgBox(string1 & ": " & "COM" & iScanPort, MsgBoxStyle.Information)
            FlatProgressBar1.Value = 0
        Else
            ' The counter rises before the probe, so the first port tried is one above the
            ' counter's starting value.
            iScanPort = iScanPort + 1
            ' Reaching 31 ends the scan, so COM30 is the last port probed. Its reply is still
            ' checked, because the flag is tested before this increment.
            If iScanPort = 31 Then
                Timer1.Enabled = False
                If SerialPort1.IsOpen Then SerialPort1.Close()
                Me.Cursor = System.Windows.Forms.Cursors.Default
                MsgBox(string2, MsgBoxStyle.Exclamation)
                Exit Sub
            Else
                FlatProgressBar1.Value = iScanPort
                cboComport.Text = "COM" & iScanPort

                ' The port stays open after this call so that DataReceived can fire for its reply
                ' before the next tick.
                CheckComPort("COM" & iScanPort)
            End If
        End If
    End Sub
    ''' <summary>
    ''' DataReceived runs on a thread-pool thread, so it only sets the flag and leaves all UI
    ''' changes to the timer.
    ''' </summary>
    Private Sub SerialPort1_DataReceived(ByVal sender As Object, ByVal e As SerialDataReceivedEventArgs) Handles SerialPort1.DataReceived

        Try
            ' ReadExisting takes everything in the buffer. Only a reply that arrives as the single
            ' character "?" counts. Any other data, such as the reply split across two events,
            ' clears the flag.
            If SerialPort1.ReadExisting = "?" Then
                ' The timer also closes the port if it is still open, so closing it twice here is
                ' harmless.
                SerialPort1.Close()
                blnComFound = True
            Else
                blnComFound = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the series from scratch and stores them in Series1, Series1b and Series2. It then
    ''' applies the screen palette, which dereferences those fields.
    ''' </summary>
    Private Sub Load_Chart()

        'Hide the legends; in any case they are wrongly positioned
        Chart1.Legends.Item("Legend1").Enabled = False

        'Clear and add series
        Chart1.Series.Clear()
        Series1 = Chart1.Series.Add("Volt")
        Series1b = Chart1.Series.Add("Volt min. U")
        Series2 = Chart1.Series.Add("Strom")

        'Set colour scheme
        Load_ChartColorPrinter(False)

        'Disable cursor
        Chart1.ChartAreas(0).CursorX.IsUserEnabled = False
        Chart1.ChartAreas(0).CursorX.IsUserSelectionEnabled = False

        'Turn the margin on. Otherwise the cursor does not work.
        Chart1.ChartAreas(0).AxisX.IsMarginVisible = True

        'Turn the cursor back on
        Chart1.ChartAreas(0).CursorX.IsUserEnabled = True
        Chart1.ChartAreas(0).CursorX.IsUserSelectionEnabled = True

    End Sub

    ''' <summary>
    ''' Starts from the paper palette and overwrites it with dark screen colours unless
    ''' isForPrinting is True. It then applies the palette to the series and to the axes of
    ''' ChartAreas(0). It also reads FlatToggle1, chkMarkierung and chkGridLinesY2, so calling it
    ''' again applies the current state of those options as well as the colours.
    ''' </summary>
    Private Sub Load_ChartColorPrinter(Optional isForPrinting As Boolean = False)

        '----------------------------------------------------------------------------------------
        'Colour Scheme: Screen (Paper) 
        '----------------------------------------------------------------------------------------

        'Vars
        Dim background1 As String = "#ffffff"
        ' Colours are HTML hex strings, turned into Color values by ColorTranslator.FromHtml
        ' further down.
        Dim background2 As String = "#f5f5f5"
        Dim line_color As String = "#3c4649"
        Dim volt_color As String = "#0066cc"
        Dim amp_color As String = "#cc3300"
        Dim voltmin_color As String = "#ffcc00"
        Dim y1_lbl_color As String = volt_color
        Dim y2_lbl_color As String = amp_color
        Dim x_lbl_color As String = line_color
        Dim text_color As String = "#757373"
        Dim maj_grid_x_color As String = "#c0c0c0"
        Dim maj_grid_y_color As String = "#c0c0c0"
        Dim maj_grid_y2_color As String = "#c0c0c0"
        Dim min_grid_x_color As String = "#cccccc"
        Dim min_grid_y_color As String = "#cccccc"
        Dim min_grid_y2_color As String = "#cccccc"

        'if handed over "isForPrinting = true" colors change accordingly
        If Not isForPrinting Then

            'Screen colors
            background1 = "#1c1c1c"
            background2 = "#1c1c1c"
            line_color = "#3c4649"
            volt_color = "#00ff84"
            amp_color = "#c006b4"
            voltmin_color = "#eaca27" 'yellow
            ' Strings are copied by value, so the label colours must be assigned again after
            ' volt_color and amp_color change. Without this, the axis titles would keep the paper
            ' colours on screen.
            y1_lbl_color = volt_color
            y2_lbl_color = amp_color
            x_lbl_color = line_color
            text_color = "#a6a5a5"
            maj_grid_x_color = "#3b3b3b"
            maj_grid_y_color = "#3b3b3b"
            maj_grid_y2_color = "#3b3b3b"
            min_grid_x_color = "#373737"
            min_grid_y_color = "#373737"
            min_grid_y2_color = "#373737"

        End If

        '----------------------------------------------------------------------------------------
        'Series Styling
        '----------------------------------------------------------------------------------------

        'Volt
        Series1.ChartType = DataVisualization.Charting.SeriesChartType.FastLine
        Series1.Color = System.Drawing.ColorTranslator.FromHtml(volt_color)
        Series1.BorderWidth = 1
        ' The series are placed by name, so the chart must have an area called "Default". The axis
        ' styling below targets ChartAreas(0) by index instead.
        Series1.ChartArea = "Default"

        'Volt min
        Series1b.ChartType = DataVisualization.Charting.SeriesChartType.FastLine
        Series1b.Color = System.Drawing.ColorTranslator.FromHtml(voltmin_color)
        Series1b.BorderWidth = 1
        Series1b.ChartArea = "Default"
        ' The minimum-voltage line is shown or hidden to match FlatToggle1 every time a palette is
        ' applied.
        Series1b.Enabled = FlatToggle1.Checked

        'Amp
        Series2.ChartType = DataVisualization.Charting.SeriesChartType.FastLine
        Series2.Color = System.Drawing.ColorTranslator.FromHtml(amp_color)
        Series2.BorderWidth = 1
        Series2.ChartArea = "Default"
        ' Current goes on the secondary Y axis so that its scale is independent of voltage. The
        ' AxisY2 block below styles that axis.
        Series2.YAxisType = DataVisualization.Charting.AxisType.Secondary

        '----------------------------------------------------------------------------------------
        'Chart Styling
        '----------------------------------------------------------------------------------------

        'Backgrounds
        Chart1.ChartAreas(0).BackColor = System.Drawing.ColorTranslator.FromHtml(background1)
        Chart1.BackColor = System.Drawing.ColorTranslator.FromHtml(background2)

        'Axis Y (Volt, Volt min)
        Chart1.ChartAreas(0).AxisY.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
        Chart1.ChartAreas(0).AxisY.LineColor = System.Drawing.ColorTranslator.FromHtml(line_color)
        Chart1.ChartAreas(0).AxisY.LineWidth = 2
        Chart1.ChartAreas(0).AxisY.LabelStyle.ForeColor = System.Drawing.ColorTranslator.FromHtml(text_color)
        Chart1.ChartAreas(0).AxisY.TitleForeColor = System.Drawing.ColorTranslator.FromHtml(y1_lbl_color)

        'Axis Y - Gridlines (Volt, Volt min)
        Chart1.ChartAreas(0).AxisY.MajorGrid.Enabled = True
        Chart1.ChartAreas(0).AxisY.MajorGrid.Interval = AutoSize
        Chart1.ChartAreas(0).AxisY.MajorGrid.LineColor = System.Drawing.ColorTranslator.FromHtml(maj_grid_y_color)
        Chart1.ChartAreas(0).AxisY.MajorGrid.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Dot
        Chart1.ChartAreas(0).AxisY.MajorGrid.LineWidth = 0

        'Axis Y - Tickmarks (Volt, Volt min)
        Chart1.ChartAreas(0).AxisY.MajorTickMark.Enabled = chkMarkierung.Checked
        Chart1.ChartAreas(0).AxisY.MajorTickMark.LineColor = System.Drawing.ColorTranslator.FromHtml(maj_grid_y_color)
        Chart1.ChartAreas(0).AxisY.MajorTickMark.Interval = AutoSize
        Chart1.ChartAreas(0).AxisY.MajorTickMark.LineWidth = 1
        Chart1.ChartAreas(0).AxisY.MajorTickMark.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Dot

        'Minor-Gridlines (Volt, Volt min)
        Chart1.ChartAreas(0).AxisY.MinorGrid.Enabled = True
        Chart1.ChartAreas(0).AxisY.MinorGrid.Interval = AutoSize
        Chart1.ChartAreas(0).AxisY.MinorGrid.LineColor = System.Drawing.ColorTranslator.FromHtml(min_grid_y_color)
        Chart1.ChartAreas(0).AxisY.MinorGrid.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Dot
        Chart1.ChartAreas(0).AxisY.MinorGrid.LineWidth = 1

        'Axis Y - Minor-tickmarks (Volt, Volt min)
        Chart1.ChartAreas(0).AxisY.MinorTickMark.Enabled = chkMarkierung.Checked
        Chart1.ChartAreas(0).AxisY.MinorTickMark.LineColor = System.Drawing.ColorTranslator.FromHtml(min_grid_y_color)
        Chart1.ChartAreas(0).AxisY.MinorTickMark.Interval = AutoSize
        Chart1.ChartAreas(0).AxisY.MinorTickMark.LineWidth = 1
        Chart1.ChartAreas(0).AxisY.MinorTickMark.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Dot

        'Axis X (Time) 
        Chart1.ChartAreas(0).AxisX.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
        Chart1.ChartAreas(0).AxisX.LineColor = System.Drawing.ColorTranslator.FromHtml(line_color)
        Chart1.ChartAreas(0).AxisX.LineWidth = 2
        Chart1.ChartAreas(0).AxisX.LabelStyle.ForeColor = System.Drawing.ColorTranslator.FromHtml(text_color)
        Chart1.ChartAreas(0).AxisX.TitleForeColor = System.Drawing.ColorTranslator.FromHtml(x_lbl_color)
        ' In the charting library an interval of 0 means the X label interval is chosen
        ' automatically.
        Chart1.ChartAreas(0).AxisX.Interval = 0

        'Axis X - Gridlines (Time)
        Chart1.ChartAreas(0).AxisX.MajorGrid.Enabled = True
        Chart1.ChartAreas(0).AxisX.MajorGrid.LineColor = System.Drawing.ColorTranslator.FromHtml(maj_grid_x_color)
        Chart1.ChartAreas(0).AxisX.MajorGrid.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
        Chart1.ChartAreas(0).AxisX.MajorGrid.Interval = AutoSize
        Chart1.ChartAreas(0).AxisX.MajorGrid.LineWidth = 1

        Chart1.ChartAreas(0).AxisX.MinorGrid.Enabled = True
        Chart1.ChartAreas(0).AxisX.MinorGrid.LineColor = System.Drawing.ColorTranslator.FromHtml(min_grid_x_color)
        Chart1.ChartAreas(0).AxisX.MinorGrid.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
        Chart1.ChartAreas(0).AxisX.MinorGrid.Interval = AutoSize
        Chart1.ChartAreas(0).AxisX.MinorGrid.LineWidth = 1

        'Axis X - Tickmarks (Time)
        Chart1.ChartAreas(0).AxisX.MajorTickMark.Enabled = chkMarkierung.Checked
        Chart1.ChartAreas(0).AxisX.MajorTickMark.LineColor = System.Drawing.ColorTranslator.FromHtml(maj_grid_x_color)
        Chart1.ChartAreas(0).AxisX.MajorTickMark.Interval = AutoSize
        Chart1.ChartAreas(0).AxisX.MajorTickMark.LineWidth = 1
        Chart1.ChartAreas(0).AxisX.MajorTickMark.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Solid

        Chart1.ChartAreas(0).AxisX.MinorTickMark.Enabled = chkMarkierung.Checked
        Chart1.ChartAreas(0).AxisX.MinorTickMark.LineColor = System.Drawing.ColorTranslator.FromHtml(min_grid_x_color)
        Chart1.ChartAreas(0).AxisX.MinorTickMark.Interval = AutoSize
        Chart1.ChartAreas(0).AxisX.MinorTickMark.LineWidth = 1
        Chart1.ChartAreas(0).AxisX.MinorTickMark.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Solid

        'Axis Y2 (Ampere)
        Chart1.ChartAreas(0).AxisY2.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
        Chart1.ChartAreas(0).AxisY2.LineColor = System.Drawing.ColorTranslator.FromHtml(line_color)
        Chart1.ChartAreas(0).AxisY2.LineWidth = 2
        Chart1.ChartAreas(0).AxisY2.LabelStyle.ForeColor = System.Drawing.ColorTranslator.FromHtml(text_color)
        Chart1.ChartAreas(0).AxisY2.TitleForeColor = System.Drawing.ColorTranslator.FromHtml(y2_lbl_color)

        'Axis Y2 - Gridlines (Ampere)
        Chart1.ChartAreas(0).AxisY2.MajorGrid.Enabled = chkGridLinesY2.Checked
        Chart1.ChartAreas(0).AxisY2.MajorGrid.Interval = AutoSize
        Chart1.ChartAreas(0).AxisY2.MajorGrid.LineColor = System.Drawing.ColorTranslator.FromHtml(maj_grid_y2_color)
        Chart1.ChartAreas(0).AxisY2.MajorGrid.LineDashStyle = DataVisualization.Charting.ChartDashStyle.DashDot
        Chart1.ChartAreas(0).AxisY2.MajorGrid.LineWidth = 1

        'Axis Y2 - Tickmarks (Ampere)
        Chart1.ChartAreas(0).AxisY2.MajorTickMark.Enabled = chkMarkierung.Checked
        ' This colour stays fixed at Silver and does not follow the palette.
        Chart1.ChartAreas(0).AxisY2.MajorTickMark.LineColor = Color.Silver
        Chart1.ChartAreas(0).AxisY2.MajorTickMark.Interval = AutoSize
        Chart1.ChartAreas(0).AxisY2.MajorTickMark.LineWidth = 1
        Chart1.ChartAreas(0).AxisY2.MajorTickMark.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Dot

        Chart1.ChartAreas(0).AxisY2.MinorTickMark.Enabled = chkMarkierung.Checked
        Chart1.ChartAreas(0).AxisY2.MinorTickMark.LineColor = System.Drawing.ColorTranslator.FromHtml(min_grid_y2_color)
        Chart1.ChartAreas(0).AxisY2.MinorTickMark.Interval = AutoSize
        Chart1.ChartAreas(0).AxisY2.MinorTickMark.LineWidth = 1
        Chart1.ChartAreas(0).AxisY2.MinorTickMark.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Dot

    End Sub
    ''' <summary>
    ''' Adds a shaded band on the voltage axis at the cut-off voltage, labelled with
    ''' lblAkkuAbschaltU's text. Each call adds one more strip, and nothing here removes earlier
    ''' ones.
    ''' </summary>
    Private Sub AddThresholdStripLine()
        Dim strpl As New StripLine
        Dim Schwelle As String

        ' With an interval of 0 the strip is drawn once at IntervalOffset instead of repeating
        ' along the axis.
        strpl.Interval = 0 ' Hides Shading
        ' Val accepts only a point as the decimal sign, whatever the culture. Text that is not a
        ' number makes Val return 0, which puts the band at 0 V.
        Schwelle = (Replace(txtAbschaltU.Text, ",", "."))
        strpl.IntervalOffsetType = DateTimeIntervalType.NotSet
        ' Val reads Schwelle, the cut-off text with a point as decimal sign, so 10,8 V places the
        ' strip at 10.8 V. With StripWidth 0.5 the band then covers 10.8 to 11.3 V.
        strpl.IntervalOffset = Val(Schwelle)
        strpl.BackColor = Color.DarkOrange
        strpl.StripWidth = 0.5
        strpl.Text = lblAkkuAbschaltU.Text
        strpl.ForeColor = System.Drawing.Color.Black
        Chart1.ChartAreas(0).AxisY.StripLines.Add(strpl)
    End Sub

    ''' <summary>
    ''' Does nothing while the elapsed-time label reads 0. Text that Int cannot convert throws and
    ''' ends in the Catch, as does any printing error.
    ''' </summary>
    Private Sub lblPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPrint.Click
        Try
            If Int(lblZeitValue.Text) = 0 Then
                Exit Sub
            End If
            'Set colour scheme for printing
            Load_ChartColorPrinter(True)

            ' A new PrintDocument is created on each click, so the PrintPage handler added below
            ' is attached only once to each document.
            Chart1.Printing.PrintDocument = New System.Drawing.Printing.PrintDocument
            Chart1.Printing.PrintDocument.DefaultPageSettings.Landscape = True

            AddHandler Chart1.Printing.PrintDocument.PrintPage, AddressOf pd_PrintPage
            ' The screen palette is restored only after this call returns, so the preview is drawn
            ' in paper colours.
            Chart1.Printing.PrintPreview()

            'Set colour scheme back for screen
            Load_ChartColorPrinter(False)
        Catch exc As Exception
            ' Restores the screen colours on failure as well, so the on-screen chart is not left
            ' in the paper palette.
            Load_ChartColorPrinter(False)
            MsgBox(exc.Message, MsgBoxStyle.Critical)
        End Try

    End Sub

    ''' <summary>
    ''' The result page of the measurement on show, under the chart that Chart1.Printing draws at
    ''' the top of the page: the name as title, the rated and measured values and the rating.
    ''' </summary>
    Private Sub pd_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim m As Rectangle = e.MarginBounds
        ' Text starts 20 units below the chart. This assumes the chart fills the margin width at
        ' its on-screen aspect ratio. A margin width of 1000 with an 800×400 chart gives a chart
        ' height of 500, so y = m.Top + 520.
        Dim y As Single = m.Top + m.Width * Chart1.Height / Chart1.Width + 20
        Dim lines() As String = {
            string8 & ": " & cboNennU.Text & "V / " & txtNennC.Text & " mAh",
            string9 & ": " & lblKapazitätValue.Text & " mAh (" & lblKapazitätProzent.Text & ")",
            string10 & ": " & lblEnergyValue.Text & " Wh (" & lblEnergieProzent.Text & ")",
            string11 & ": " & lblzeitFormat.Text,
            string12 & ": " & lblavgVoltageValue.Text,
            string13 & ": " & FormatNumber(Get_StartVoltage(), 2) & "V",
            string14 & ": " & If(RadioButton1.Checked, RadioButton1.Text, RadioButton2.Text),
            string7 & ": " & lblResultText.Text}
        ' Using disposes both fonts once the page is drawn.
        Using titleFont As New Font("Segoe UI", 14, FontStyle.Bold), textFont As New Font("Segoe UI", 10)
            e.Graphics.DrawString(txtName.Text, titleFont, Brushes.Black, m.Left, y)
            For Each line As String In lines
                ' Lines are 22 units apart, and every text line is drawn a further 10 lower. With
                ' the title at 520, the first line lands at 552 and the second at 574.
                y += 22
                e.Graphics.DrawString(line, textFont, Brushes.Black, m.Left, y + 10)
            Next
        End Using
    End Sub
End Class
