''' <summary>
''' Start, window, language, battery setup and device type (Form1.vb, Form1.BatteryAndLanguage.vb,
''' Form1.A36AndToolbar.vb).
''' </summary>
Public Class MainWindowTests

    ''' <summary>
    ''' A fresh Ui.Start deletes the saved settings first. The values checked next are therefore the
    ''' ones the form falls back to when nothing is stored.
    ''' </summary>
    <Fact>
    Public Sub Start_OpensTheWindowAndRestoresSavedSettings()
        Dim f = Ui.Start()
        Assert.True(f.Visible AndAlso f.PanelLeft.Visible AndAlso f.PanelTop.Visible AndAlso f.Chart1.Visible AndAlso f.PanelBottom.Visible)
        Assert.Equal("COM1", f.cboComport.Text)
        Assert.Equal(7, f.cboAkkusystem.Items.Count)
        ' Each pick goes through SelectedIndex as a user's would. RadioButton2 selects the A36
        ' device, and the restart must bring that choice back too.
        Choose(f.cboComport, "COM3") : Choose(f.cboAkkusystem, "Li-Po") : Choose(f.FlatComboBoxLang, "EN") : Click(f.RadioButton2)
        f.Close()

        ' Restart keeps the settings the closed form left behind, so each value below must have
        ' been written on close and read at start.
        f = Ui.Restart()
        Assert.Equal("COM3", f.cboComport.Text)
        Assert.Equal("Li-Po", f.cboAkkusystem.Text)
        Assert.Equal("EN", f.FlatComboBoxLang.Text)
        ' The English caption shows that the saved language is applied while the form starts, not
        ' only when the language list changes.
        Assert.Equal("Settings", f.FormSkin1.Text)
        Assert.True(f.RadioButton2.Checked)
        Assert.False(f.RadioButton1.Checked)
        ' The current group hides with the A36 choice, as
        ' DeviceType_ShowsTheCurrentGroupForAD60Only also shows.
        Assert.False(f.FlatGroupBox1.Visible)
        f.Close()
    End Sub

    <Fact>
    Public Sub Window_DragsMinimisesMaximisesAndCloses()
        Dim f = Ui.Start()
        Dim left As Integer = f.Left, top As Integer = f.Top
        ' The cursor and the event point both move by 40 and 20 pixels. The window is expected at
        ' its old place plus exactly that offset.
        Cursor.Position = New Point(f.Left + 100, f.Top + 10)
        Raise(f.PanelTop, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 100, 10, 0))
        Cursor.Position = New Point(f.Left + 140, f.Top + 30)
        Raise(f.PanelTop, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 140, 30, 0))
        Raise(f.PanelTop, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 140, 30, 0))
        Assert.Equal(left + 40, f.Left)
        Assert.Equal(top + 20, f.Top)
        Cursor.Position = New Point(f.Left + 300, f.Top + 300)
        ' This move comes after the mouse-up and has no button pressed, so the window must stay
        ' where the drag put it.
        Raise(f.PanelTop, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 300, 300, 0))
        Assert.Equal(left + 40, f.Left)

        ' Maximised, the window covers the screen. (Mono reads a borderless window's state back as
        ' Normal, so the restore branch is not reached here.)
        Click(f.lblFormMaximize) : Pump(500)
        Assert.Equal(Screen.PrimaryScreen.WorkingArea.Width, f.Width)
        Click(f.lblFormMinimize)
        Assert.Equal(FormWindowState.Minimized, f.WindowState)

        Choose(f.cboAkkusystem, "NiMH")
        Click(f.lblFormClose)
        Assert.True(f.IsDisposed)
        ' Closing with the close label stores the chemistry under SETUP/CHEMIE, where NiMH is
        ' saved as "4".
        Assert.Equal("4", GetSetting(Product, "SETUP", "CHEMIE", ""))
    End Sub

    <Fact>
    Public Sub Language_ListsTheFilesAndSwitchesCaptionsAndMessages()
        Dim f = Ui.Start()
        ' The list is sorted before comparing, so the order in which the language files are found
        ' does not matter.
        Assert.Equal({"DE", "EN"}, f.FlatComboBoxLang.Items.Cast(Of String).OrderBy(Function(x) x).ToArray())
        ' Started from another folder, the files beside the program are still read.
        Environment.CurrentDirectory = IO.Path.GetTempPath()
        Choose(f.FlatComboBoxLang, "EN")
        Assert.Equal("Settings", f.FormSkin1.Text)
        Assert.Equal("Cut-off voltage", f.lblAkkuAbschaltU.Text)
        Assert.Equal("Voltage (V)", f.Chart1.ChartAreas(0).AxisY.Title)
        ' string6 is the private text shown when a measurement ends. SerialTests.Finished compares
        ' the icon label with it, so it must follow the language too.
        Assert.Equal("Measurement finished", Field(f, "string6"))
        Choose(f.FlatComboBoxLang, "DE")
        Assert.Equal("Einstellungen", f.FormSkin1.Text)
        Assert.Equal("Abschalt-Spannung", f.lblAkkuAbschaltU.Text)
        Assert.Equal("Messung beendet", Field(f, "string6"))
        f.Close()
    End Sub

    <Fact>
    Public Sub BatterySetup_FillsVoltagesCutOffAndCurrents()
        Dim f = Ui.Start()
        Choose(f.cboAkkusystem, "Li-Ion")
        ' Li-Ion offers 17 entries, the first being the "< ? >" placeholder. With no voltage
        ' chosen, the capacity box stays disabled.
        Assert.Equal(17, f.cboNennU.Items.Count)
        Assert.Equal("< ? >", f.cboNennU.Items(0))
        Assert.False(f.txtNennC.Enabled)

        SetUpBattery(f, "Li-Po", "11.1", "2000")
        ' With 2000 mAh, the rate buttons give 0.5C = 1.0 A at first, 1C = 2.0 A and 2C = 4.0 A.
        ' The maximum at 11.1 V is 30.0 A.
        Assert.Equal("7.80", f.txtAbschaltU.Text)
        Assert.Equal("1.0", f.txtCurrent.Text)
        Click(f.rdb1C)
        Assert.Equal("2.0", f.txtCurrent.Text)
        Click(f.rdb2C)
        Assert.Equal("4.0", f.txtCurrent.Text)
        Assert.False(f.rdb1C.Checked)
        Click(f.rdbMaximum)
        Assert.Equal("30.0", f.txtCurrent.Text)

        ' The current box gets focus first, as a user's typing would give it. The typed value then
        ' selects the custom rate and clears the maximum.
        f.Activate() : f.txtCurrent.Focus() : Pump(100)
        f.txtCurrent.Text = "1,5"
        Assert.True(f.rdbBenutzerdefiniert.Checked)
        Assert.False(f.rdbMaximum.Checked)

        ' Clearing the capacity while it has focus empties the current and falls back to the 0.5C
        ' button.
        f.txtNennC.Focus() : Pump(100)
        f.txtNennC.Text = ""
        Assert.Equal("", f.txtCurrent.Text)
        Assert.True(f.rdb05C.Checked)
        f.Close()
    End Sub

    <Fact>
    Public Sub BatterySetup_RulesOfTheCurrentCapAndTheA36List()
        Dim f = Ui.Start()
        ' 500 W over 22.2 V caps the current at 22 A; the cap stays until "< ? >" is chosen again.
        SetUpBattery(f, "Li-Po", "22.2", "2000")
        Click(f.rdbMaximum)
        Assert.Equal("22.0", f.txtCurrent.Text)
        Choose(f.cboNennU, "11.1")
        Click(f.rdbMaximum)
        Assert.Equal("22.0", f.txtCurrent.Text)
        Choose(f.cboNennU, "< ? >")
        Choose(f.cboNennU, "11.1")
        Click(f.rdbMaximum)
        Assert.Equal("30.0", f.txtCurrent.Text)
        ' Up to 100 mAh no rate applies.
        Click(f.rdb05C)
        ' At 100 mAh, 0.5C would be 0.05 A, yet the current reads 1.0 A.
        f.txtNennC.Text = "100"
        Assert.Equal("1.0", f.txtCurrent.Text)

        Click(f.RadioButton2)
        ' The A36 device offers 11 voltages and a 60-entry current list. Its default follows the
        ' voltage: 6 A at 11.1 V and 9 A at 3.7 V.
        Assert.Equal(11, f.cboNennU.Items.Count)
        Choose(f.cboNennU, "11.1")
        Assert.Equal(60, f.cboEntladestromA36.Items.Count)
        Assert.Equal("6 A", f.cboEntladestromA36.Text)
        Choose(f.cboNennU, "3.7")
        Assert.Equal("9 A", f.cboEntladestromA36.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub DeviceType_ShowsTheCurrentGroupForAD60Only()
        Dim f = Ui.Start()
        ' The AD60 is the device chosen at a fresh start, so the group starts visible.
        Assert.True(f.FlatGroupBox1.Visible)
        Click(f.RadioButton2)
        Assert.False(f.FlatGroupBox1.Visible)
        ' The left panel's Tag carries the chosen device's name.
        Assert.Equal("Akku Power A36", f.PanelLeft.Tag)
        Click(f.RadioButton1)
        Assert.True(f.FlatGroupBox1.Visible)
        Assert.False(f.RadioButton2.Checked)
        f.Close()
    End Sub
End Class
