' Turns the battery chemistry and cell count the user picks into a nominal-voltage list, a cut-off
' voltage, a suggested discharge current and a list of device current steps, and loads localized
' UI texts from lang_*.xml files beside the executable. Choosing a chemistry fills cboNennU and
' stores per-cell values in control Tags. Choosing a voltage then derives the cut-off and the
' current limits. The capacity box, the C-rate radio buttons and txtCurrent keep the current
' suggestion in step. The results are packed into a semicolon-separated command string for the
' device.
Imports System.Drawing.Printing
Imports System.IO
Imports System.Xml
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class Form1
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Every argument is an HTML colour string passed through ColorTranslator.FromHtml. Labels share
  ''' LabelColor and input boxes share bgTextBox. The banner image is fixed whatever colours are
  ''' given.
  ''' </summary>
  Private Sub Load_Skin(ByVal LabelColor As String, ByVal TextColor As String, ByVal bgTextBox As String, ByVal btnColor As String, ByVal bgLeft As String, ByVal bgBottom As String, ByVal bgMain As String, ByVal bgTop As String, ByVal bgForm As String)
    Me.BackColor = ColorTranslator.FromHtml(bgForm)
    PanelLeft.BackColor = ColorTranslator.FromHtml(bgLeft)
    PanelMain.BackColor = ColorTranslator.FromHtml(bgMain)
    PanelTop.BackColor = ColorTranslator.FromHtml(bgTop)

    btnStart.BackColor = ColorTranslator.FromHtml(btnColor)
    lblPrint.ForeColor = ColorTranslator.FromHtml(LabelColor)
    lblNewMess.ForeColor = ColorTranslator.FromHtml(LabelColor)
    lblOpenFile.ForeColor = ColorTranslator.FromHtml(LabelColor)
    lblEnergyValue.ForeColor = ColorTranslator.FromHtml(LabelColor)
    lblEnergieProzent.ForeColor = ColorTranslator.FromHtml(LabelColor)
    lblEnergieCaption.ForeColor = ColorTranslator.FromHtml(LabelColor)
    lblOpenDeviceMangaer.ForeColor = ColorTranslator.FromHtml(LabelColor)

    cboAkkusystem.BackColor = ColorTranslator.FromHtml(bgTextBox)
    cboComport.BackColor = ColorTranslator.FromHtml(bgTextBox)
    cboNennU.BackColor = ColorTranslator.FromHtml(bgTextBox)
    txtAbschaltU.BackColor = ColorTranslator.FromHtml(bgTextBox)
    txtCurrent.BackColor = ColorTranslator.FromHtml(bgTextBox)
    txtNennC.BackColor = ColorTranslator.FromHtml(bgTextBox)

    PanelBanner.BackgroundImage = My.Resources.banner7

  End Sub

  '#########################################################
  Private Sub Load_Spannungen()
    Dim iCounter As Short
    Dim iCells As Short
    Dim NennU As Double
    Dim AbschaltU As Double

    ' Each chemistry sets a per-cell nominal voltage, a per-cell cut-off and a maximum series
    ' count. RadioButton1 picks the larger count. Index 0 leaves the count at 0, so the list holds
    ' only the placeholder.
    Select Case cboAkkusystem.SelectedIndex
      Case 0
        iCells = 0
        NennU = 0
        AbschaltU = 0
      Case 1  'Li-Ion
        If RadioButton1.Checked Then iCells = 16 Else iCells = 10
        NennU = 3.6
        AbschaltU = 2.5
      Case 2  'Li-Po
        If RadioButton1.Checked Then iCells = 16 Else iCells = 10
        NennU = 3.7
        AbschaltU = 2.6
      Case 3  'LiFePo4
        If RadioButton1.Checked Then iCells = 18 Else iCells = 10
        NennU = 3.3
        AbschaltU = 2.5
      Case 4  'NiMH
        If RadioButton1.Checked Then iCells = 50 Else iCells = 30
        NennU = 1.2
        AbschaltU = 0.9
      Case 5  'NiCD
        If RadioButton1.Checked Then iCells = 50 Else iCells = 30
        NennU = 1.2
        AbschaltU = 0.8
      Case 6  'Bleiakku
        If RadioButton1.Checked Then iCells = 24 Else iCells = 18
        NennU = 2.0
        AbschaltU = 1.8
    End Select

    cboNennU.Items.Clear()
    cboNennU.Items.Add("< ? >")
    ' Entry n is n times the per-cell voltage, shown with one decimal. For example Li-Po gives
    ' "3.7", "7.4", "11.1", and so on up to 16 × 3.7 = "59.2" when RadioButton1 is checked.
    For iCounter = 1 To iCells
      cboNennU.Items.Add(FormatNumber(NennU * iCounter, 1))
    Next
    ' Selecting index 0 runs the placeholder branch of cboNennU_SelectedIndexChanged, which reads
    ' neither Tag. So storing the per-cell values only afterwards still leaves them ready for the
    ' next real selection.
    cboNennU.SelectedIndex = 0
    cboNennU.Tag = NennU
    txtAbschaltU.Tag = AbschaltU


  End Sub

  Private Sub cboAkkusystem_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAkkusystem.SelectedIndexChanged
    Load_Spannungen()
  End Sub

  Private Sub cboNennU_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboNennU.SelectedIndexChanged
    If cboNennU.SelectedIndex = 0 Then
      ' The placeholder resets the form to 0.5C and clears the cut-off. It then restores the
      ' current ceiling to 30, which the other branch can only lower.
      txtAbschaltU.Text = "" : rdbMaximum.Tag = 0 : rdb05C.Checked = True : calculate_DischargeCurrent() : iMaxDischargeCurrent = 30
      txtNennC.Enabled = False : txtCurrent.Enabled = False : rdb05C.Enabled = False : rdb1C.Enabled = False : rdb2C.Enabled = False : rdbMaximum.Enabled = False : rdbBenutzerdefiniert.Enabled = False
      cboEntladestromA36.Items.Clear() : cboEntladestromA36.Enabled = False

    Else
      Dim dAbschaltU As Double
      Dim iEntladeStrom As Integer
      txtNennC.Enabled = True : txtCurrent.Enabled = True : rdb05C.Enabled = True : rdb1C.Enabled = True : rdb2C.Enabled = True : rdbMaximum.Enabled = True
      ' The cut-off scales the per-cell value by the cell count. The count comes from the selected
      ' voltage divided by the per-cell nominal in cboNennU.Tag. Example: Li-Po 11.1 V / 3.7 = 3
      ' cells, times 2.6 V gives "7.80".
      dAbschaltU = (CDbl(cboNennU.Text) / CDbl(cboNennU.Tag)) * CDbl(txtAbschaltU.Tag)
      txtAbschaltU.Text = FormatNumber(dAbschaltU, 2)
      ' The ceiling drops to whole amps of iMaxEnergy divided by the pack voltage. For example,
      ' with iMaxEnergy 300 at 11.1 V, Int(27.03) gives 27, which replaces 30. A lower voltage
      ' picked later does not raise it again until the placeholder is chosen.
      iEntladeStrom = Int(iMaxEnergy / (cboNennU.Text))
      If iEntladeStrom < iMaxDischargeCurrent Then iMaxDischargeCurrent = iEntladeStrom

      cboEntladestromA36.Enabled = True
      Calculate_A36DischargeCurrent()
    End If

    ' Focus is moved to txtCurrent after any recalculation, so its TextChanged handler treats only
    ' later typing as a custom value.
    txtCurrent.Focus()

  End Sub

  Private Sub lblOpenDeviceMangaer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblOpenDeviceMangaer.Click
    Try
      ' Opens the Windows Device Manager snap-in. Any failure to launch is shown in a message box
      ' instead of being thrown.
      Process.Start("c:\windows\system32\devmgmt.msc")

    Catch ex As Exception
      MsgBox("Error" & vbNewLine & ex.Message, vbExclamation)

    End Try

  End Sub

  Private Sub FlatComboBoxLang_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FlatComboBoxLang.SelectedIndexChanged
    ' Show_Lang also sets the wait cursor but restores it only when the language file exists.
    ' Resetting it here covers the missing-file case.
    Me.Cursor = Cursors.WaitCursor
    Show_Lang(FlatComboBoxLang.Text)
    Me.Cursor = Cursors.Default

  End Sub

  Private Sub calculate_DischargeCurrent()
    Try
      Dim cNennC As String
      cNennC = txtNennC.Text
      If cNennC Is Nothing Then cNennC = ""
      ' An empty capacity counts as 0. Only values above 100 produce a suggested current; smaller
      ' ones leave txtCurrent unchanged.
      If cNennC = "" Then cNennC = 0

      If IsNumeric(cNennC) Then
        Dim iNennC As Integer
        iNennC = CInt(cNennC)
        If iNennC > 100 Then
          If rdb05C.Checked = True Then
            ' The capacity is read in thousandths of the displayed current unit. For example, 2200
            ' gives 1.1 at 0.5C, 2.2 at 1C and 4.4 at 2C.
            txtCurrent.Text = FormatNumber(iNennC / 1000 / 2, 1)

          ElseIf rdb1C.Checked = True Then
            txtCurrent.Text = FormatNumber(iNennC / 1000, 1)

          ElseIf rdb2C.Checked = True Then
            txtCurrent.Text = FormatNumber(iNennC / 1000 * 2, 1)

          Else  'rdbMaximum
            ' With no C-rate checked, the suggestion is the ceiling kept in iMaxDischargeCurrent.
            txtCurrent.Text = FormatNumber(iMaxDischargeCurrent, 1)

          End If
        End If

        Dim dNennWh As Double
        ' The nominal energy is voltage times capacity/1000, for example 11.1 × 2.2 = 24.42. It is
        ' kept in lblEnergieProzent.Tag. While the placeholder "< ? >" is selected, CDbl throws
        ' and the Catch below runs.
        dNennWh = CDbl(cboNennU.Text) * (Int(txtNennC.Text) / 1000)
        lblEnergieProzent.Tag = dNennWh

      Else
        rdb05C.Checked = True
        txtCurrent.Text = ""

      End If

    Catch ex As Exception
      ' Any conversion error falls back to 0.5C with an empty current.
      rdb05C.Checked = True : txtCurrent.Text = ""

    End Try

  End Sub

  Private Sub txtNennC_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNennC.KeyPress
    Select Case Asc(e.KeyChar)
      Case 48 To 57, 8  'Nur Zahlen und Backspace
      Case Else
        e.Handled = True
    End Select

  End Sub

  Private Sub txtCurrent_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCurrent.KeyPress
    Select Case Asc(e.KeyChar)
      Case 48 To 57, 8, 44  'Nur Zahlen und Backspace und Komma
      Case Else
        e.Handled = True
    End Select

  End Sub

  Private Function Show_Zeit(ByVal Sekunden As Long) As String
    Dim rTimeSpan As TimeSpan
    Dim sHours As String
    Dim sMinutes As String
    Dim sSeconds As String

    ' TimeSpan counts ticks of 100 ns, so seconds are multiplied by 10,000,000. For example, 3725
    ' s gives "01:02:05". Hours is the 0–23 component, so 90000 s shows "01:00:00".
    rTimeSpan = New TimeSpan(Sekunden * 10000000)

    sHours = rTimeSpan.Hours
    sMinutes = rTimeSpan.Minutes
    sSeconds = rTimeSpan.Seconds

    Return sHours.PadLeft(2, "0"c) & ":" & sMinutes.PadLeft(2, "0"c) & ":" & sSeconds.PadLeft(2, "0"c)

  End Function

  Private Sub Calculate_A36DischargeCurrent()
    cboEntladestromA36.Items.Clear()

    Dim iStepSize As Integer = 100
    Dim iOffset As Integer
    ' Assigning to an Integer rounds 70 divided by the pack voltage. For example, 11.1 V gives
    ' 6.31 → 6, while 3.7 V gives 18.9 → 19, which the cap below cuts to 9.
    iOffset = 70 / CDbl(cboNennU.Text)

    Dim iMaxCurrent As Short = 9

    If iOffset > iMaxCurrent Then iOffset = iMaxCurrent

    Dim iEntladestrom As Integer = 0
    Dim iMaxValue As Integer = iOffset * 1000

    Dim iCounter As Short = 0
    ' Fills 0.1 A steps up to the limit. With a limit of 6 that is 60 entries, from "0.1 A" to "6
    ' A". The last and largest entry is then preselected.
    For iEntladestrom = iStepSize To iMaxValue Step iStepSize
      iCounter += 1
      cboEntladestromA36.Items.Add((iEntladestrom / 1000) & " A")
    Next
    cboEntladestromA36.SelectedIndex = iCounter - 1

  End Sub

  Private Function oA36_Get_SimpleString() As String
    Dim sEntladeStrom As String = "0"
    Dim cFiller As Char = "0"
    ' Strips the " A" suffix and converts amps back to thousandths. For example, "6 A" becomes
    ' 6000, padded below to "06000".
    Dim sDischargeCurrent As String = CDbl(Replace(cboEntladestromA36.Text, " A", "")) * 1000
    Dim sAbschaltU As String
    sAbschaltU = txtAbschaltU.Text
    ' The cut-off text is padded to five characters, so "7.80" becomes "07.80". The first field is
    ' always "00000".
    sAbschaltU = sAbschaltU.PadLeft(5, "0"c)

    ' The record is fixed-order, semicolon-terminated fields, mostly five-digit constants. Only
    ' the second and eighth fields come from the form.
    Dim sSimpleString As String = "G@;" & _
    sEntladeStrom.PadLeft(5, cFiller) & ";" & _
    sAbschaltU & ";" & _
    "00001;" & _
    "00000;" & _
    "00002;" & _
    "00002;" & _
    sDischargeCurrent.PadLeft(5, cFiller) & ";" & _
    "99999;" & _
    "00003;" & _
    "00000;" & _
    "00000;" & _
    "00004;" & _
    "00000;" & _
    "00000;" & _
    "00005;" & _
    "00000;" & _
    "00000;" & _
    "00006;" & _
    "00000;" & _
    "00000;" & _
    "00007;" & _
    "00000;" & _
    "00000;" & _
    "00008;" & _
    "00000;" & _
    "00000;" & _
    "00009;" & _
    "00000;" & _
    "00000;" & _
    "00010;" & _
    "00000;" & _
    "00000;" & _
    "Y;Y;"

    Return sSimpleString

  End Function

  Private Function Get_StartVoltage() As Double
    ' Returns the Y value of the first chart point. Enumerable.First throws if Series1 has no
    ' points, so this needs a recorded measurement.
    Return Series1.Points.First.YValues(0)

  End Function

  Private Sub Show_Lang(ByVal Lang As String)
    Me.Cursor = Cursors.WaitCursor

    ' The language code is embedded in the file name, so "EN" maps to lang_EN.xml.
    Dim XMLFilename As String = Path.Combine(Application.StartupPath, "lang_" & Lang & ".xml")
    Dim contents As String
    ' The file lies next to the executable, where Read_XML_Lang lists the languages. If it is
    ' missing, all texts stay as they were.
    If File.Exists(XMLFilename) Then
      Using sr As New StreamReader(XMLFilename)
        contents = sr.ReadToEnd()
      End Using

      Dim xDoc As New XmlDocument
      ' Clearing XmlResolver stops the XmlDocument from fetching external DTDs or entities while
      ' parsing.
      xDoc.XmlResolver = Nothing
      xDoc.LoadXml(contents)

      ' SelectSingleNode returns Nothing for a missing element, so every node read here must exist
      ' under lang/Form1. Otherwise reading InnerText throws.
      FormSkin1.Text = xDoc.SelectSingleNode("//lang/Form1/FormSkin1").InnerText
      lblEnergieCaption.Text = xDoc.SelectSingleNode("//lang/Form1/lblEnergieCaption").InnerText
      lblKapazitätCaption.Text = xDoc.SelectSingleNode("//lang/Form1/lblKapazitätCaption").InnerText
      lblVoltageCaption.Text = xDoc.SelectSingleNode("//lang/Form1/lblVoltageCaption").InnerText
      ' The Tag keeps the real caption, because the Text may be swapped for string7 further down
      ' when no voltage is shown.
      lblVoltageCaption.Tag = lblVoltageCaption.Text
      lblStromCaption.Text = xDoc.SelectSingleNode("//lang/Form1/lblStromCaption").InnerText

      lblAVGvoltageCaption.Text = "Ø " & lblVoltageCaption.Text
      lblZeitCaption.Text = xDoc.SelectSingleNode("//lang/Form1/lblZeitCaption").InnerText

      ' The leading spaces are part of the caption and come before the translated text.
      lblPrint.Text = "          " & xDoc.SelectSingleNode("//lang/Form1/lblPrint").InnerText
      lblOpenFile.Text = "           " & xDoc.SelectSingleNode("//lang/Form1/lblOpenFile").InnerText
      lblOpenFile.Tag = xDoc.SelectSingleNode("//lang/Form1/lblOpenFileTag").InnerText
      lblNewMess.Text = "          " & xDoc.SelectSingleNode("//lang/Form1/lblNewMess").InnerText
      lblSaveMessung.Text = "          " & xDoc.SelectSingleNode("//lang/Form1/lblSaveMessung").InnerText
      lblSetup.Text = "          " & xDoc.SelectSingleNode("//lang/Form1/lblSetup").InnerText
      lblComPort.Text = xDoc.SelectSingleNode("//lang/Form1/lblComPort").InnerText
      lblAkkuSystem.Text = xDoc.SelectSingleNode("//lang/Form1/lblAkkuSystem").InnerText
      lblAkkuNennU.Text = xDoc.SelectSingleNode("//lang/Form1/lblAkkuNennU").InnerText
      lblAkkuNennC.Text = xDoc.SelectSingleNode("//lang/Form1/lblAkkuNennC").InnerText
      lblAkkuAbschaltU.Text = xDoc.SelectSingleNode("//lang/Form1/lblAkkuAbschaltU").InnerText
      lblViewMinU.Text = lblAkkuAbschaltU.Text
      lblEntladestrom.Text = xDoc.SelectSingleNode("//lang/Form1/lblEntladestrom").InnerText
      FlatGroupBox1.Text = lblEntladestrom.Text
      lblViewStrom.Text = lblEntladestrom.Text
      ' These Tags hold only translated prefixes, leaving the label Text for other code to fill.
      lblTempAkku.Tag = xDoc.SelectSingleNode("//lang/Form1/lblTempAkku").InnerText
      lblTempDevice.Tag = xDoc.SelectSingleNode("//lang/Form1/lblTempDevice").InnerText
      lblPower.Tag = xDoc.SelectSingleNode("//lang/Form1/lblPower").InnerText
      lblName.Text = xDoc.SelectSingleNode("//lang/Form1/lblName").InnerText
      rdbMaximum.Text = xDoc.SelectSingleNode("//lang/Form1/rdbMaximum").InnerText
      rdbBenutzerdefiniert.Text = xDoc.SelectSingleNode("//lang/Form1/rdbBenutzerdefiniert").InnerText
      chkMarkierung.Text = xDoc.SelectSingleNode("//lang/Form1/chkMarkierung").InnerText

      ' Tag holds the caption for the opposite state. While a measurement runs (blnMess), the
      ' button shows the btnStart2 text and keeps the btnStart text in reserve.
      If Not blnMess Then
        btnStart.Tag = xDoc.SelectSingleNode("//lang/Form1/btnStart2").InnerText
        btnStart.Text = xDoc.SelectSingleNode("//lang/Form1/btnStart").InnerText
      Else
        btnStart.Tag = xDoc.SelectSingleNode("//lang/Form1/btnStart").InnerText
        btnStart.Text = xDoc.SelectSingleNode("//lang/Form1/btnStart2").InnerText
      End If
      lblCurrent.Tag = xDoc.SelectSingleNode("//lang/Form1/lblCurrent").InnerText


      Chart1.ChartAreas(0).AxisY.Title = xDoc.SelectSingleNode("//lang/Form1/chartYtitle").InnerText
      Chart1.ChartAreas(0).AxisY2.Title = xDoc.SelectSingleNode("//lang/Form1/chartY2title").InnerText
      Chart1.ChartAreas(0).AxisX.Title = xDoc.SelectSingleNode("//lang/Form1/chartXtitle").InnerText

      result1 = xDoc.SelectSingleNode("//lang/Form1/result1").InnerText
      result2 = xDoc.SelectSingleNode("//lang/Form1/result2").InnerText
      result3 = xDoc.SelectSingleNode("//lang/Form1/result3").InnerText

      string1 = xDoc.SelectSingleNode("//lang/Form1/string1").InnerText
      string2 = xDoc.SelectSingleNode("//lang/Form1/string2").InnerText
      string3 = xDoc.SelectSingleNode("//lang/Form1/string3").InnerText
      string4 = xDoc.SelectSingleNode("//lang/Form1/string4").InnerText
      string5 = xDoc.SelectSingleNode("//lang/Form1/string5").InnerText
      string6 = xDoc.SelectSingleNode("//lang/Form1/string6").InnerText
      string7 = xDoc.SelectSingleNode("//lang/Form1/string7").InnerText
      string8 = xDoc.SelectSingleNode("//lang/Form1/string8").InnerText
      string9 = xDoc.SelectSingleNode("//lang/Form1/string9").InnerText
      string10 = xDoc.SelectSingleNode("//lang/Form1/string10").InnerText
      string11 = xDoc.SelectSingleNode("//lang/Form1/string11").InnerText
      string12 = xDoc.SelectSingleNode("//lang/Form1/string12").InnerText
      string13 = xDoc.SelectSingleNode("//lang/Form1/string13").InnerText
      string14 = xDoc.SelectSingleNode("//lang/Form1/string14").InnerText

      ' With no voltage reading yet, the caption shows string7 instead.
      If Me.lblVoltageValue.Text = "" Then lblVoltageCaption.Text = string7

      ' An existing result shown while idle is rebuilt so it picks up the new result texts.
      If (Not blnMess) And (Me.lblCurrent.Text <> "") Then SetText_Result(String.Empty)

      FormSkin1.Refresh()

      'Fix to be responsive to user's action
      Me.Cursor = Cursors.Default
    End If

  End Sub

  Private Sub Read_XML_Lang()
    Dim iAnzahl As Short = 0
    FlatComboBoxLang.Items.Clear()

    ' Each match becomes a combo entry by stripping "lang_" and ".xml", so lang_EN.xml lists as
    ' "EN".
    Dim fileEntries() As String = System.IO.Directory.GetFiles(Application.StartupPath, "lang_*.xml")
    For Each fileName As String In fileEntries
      If System.IO.File.Exists(fileName) Then
        ' iAnzahl only flags that at least one file was found; it does not count them.
        iAnzahl = 1
        Dim cLang As String
        cLang = Path.GetFileName(fileName)
        cLang = Replace(cLang, "lang_", "")
        cLang = Replace(cLang, ".xml", "")
        FlatComboBoxLang.Items.Add(cLang)
      End If
    Next

    If iAnzahl > 0 Then
      ' Restores the saved language from the registry under SETUP/LANG, defaulting to "DE". The
      ' combo is hidden when no language files exist.
      FlatComboBoxLang.Text = GetSetting(Application.ProductName, "SETUP", "LANG", "DE")
      FlatComboBoxLang.Visible = True
    Else
      FlatComboBoxLang.Visible = False
    End If


  End Sub

#Region " - RadioButtons "


  Private Sub rdb05C_CheckedChanged(ByVal sender As Object) Handles rdb05C.CheckedChanged
    ' Each C-rate handler checks itself and unchecks the other options. It disables the custom
    ' option, which only typing into txtCurrent enables again, and recomputes the suggestion.
    ' Focusing the radio button first keeps txtCurrent unfocused while the new value is written
    ' into it.
    rdb05C.Focus()
    rdb05C.Checked = True

    rdb1C.Checked = False : rdb2C.Checked = False : rdb1C.Checked = False : rdbBenutzerdefiniert.Checked = False : rdbBenutzerdefiniert.Enabled = False : rdbMaximum.Checked = False
    calculate_DischargeCurrent()
  End Sub

  Private Sub rdbMaximum_CheckedChanged(ByVal sender As Object) Handles rdbMaximum.CheckedChanged
    rdbMaximum.Focus()
    rdbMaximum.Checked = True

    rdb1C.Checked = False : rdb2C.Checked = False : rdb1C.Checked = False : rdb05C.Checked = False : rdbBenutzerdefiniert.Checked = False : rdbBenutzerdefiniert.Enabled = False
    calculate_DischargeCurrent()
  End Sub

#End Region

#Region " - Textboxen "

  Private Sub txtNennC_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNennC.TextChanged
    ' Every edit of the capacity recomputes the suggested current and the nominal energy.
    calculate_DischargeCurrent()
  End Sub

  Private Sub rdb1C_CheckedChanged(ByVal sender As Object) Handles rdb1C.CheckedChanged
    rdb1C.Focus()
    rdb1C.Checked = True

    rdb2C.Checked = False : rdbBenutzerdefiniert.Checked = False : rdbBenutzerdefiniert.Enabled = False : rdb05C.Checked = False : rdbMaximum.Checked = False
    calculate_DischargeCurrent()
  End Sub

  Private Sub rdb2C_CheckedChanged(ByVal sender As Object) Handles rdb2C.CheckedChanged
    rdb2C.Focus()
    rdb2C.Checked = True

    rdb1C.Checked = False : rdbBenutzerdefiniert.Checked = False : rdbBenutzerdefiniert.Enabled = False : rdb1C.Checked = False : rdb05C.Checked = False : rdbMaximum.Checked = False
    calculate_DischargeCurrent()
  End Sub

  Private Sub rdbBenutzerdefiniert_CheckedChanged(ByVal sender As Object) Handles rdbBenutzerdefiniert.CheckedChanged
    ' The custom option stays checked whenever its state changes. It is switched on only by
    ' txtCurrent_TextChanged.
    rdbBenutzerdefiniert.Checked = True
  End Sub

  Private Sub txtCurrent_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCurrent.TextChanged
    ' Only text changes while txtCurrent has focus count as user input. Values written by
    ' calculate_DischargeCurrent arrive while another control is focused and so leave the preset
    ' selection alone.
    If txtCurrent.Focused Then
      rdbBenutzerdefiniert.Enabled = True : rdb05C.Checked = False : rdb1C.Checked = False : rdb2C.Checked = False : rdbMaximum.Checked = False : rdbBenutzerdefiniert.Checked = True
    End If

  End Sub

#End Region


End Class
