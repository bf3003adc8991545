Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Me.PanelTop = New System.Windows.Forms.Panel()
        Me.lblSetup = New AD60_lite.FlatLabel()
        Me.lblSaveMessung = New AD60_lite.FlatLabel()
        Me.lblPrint = New AD60_lite.FlatLabel()
        Me.lblOpenFile = New AD60_lite.FlatLabel()
        Me.FlatComboBoxLang = New AD60_lite.FlatComboBox()
        Me.lblNewMess = New AD60_lite.FlatLabel()
        Me.lblFormClose = New System.Windows.Forms.Label()
        Me.lblFormMaximize = New System.Windows.Forms.Label()
        Me.lblFormMinimize = New System.Windows.Forms.Label()
        Me.PanelBottom = New System.Windows.Forms.Panel()
        Me.lblPower = New System.Windows.Forms.Label()
        Me.lblTempDevice = New System.Windows.Forms.Label()
        Me.lblTempAkku = New System.Windows.Forms.Label()
        Me.lblCurrent = New System.Windows.Forms.Label()
        Me.lblIcon = New System.Windows.Forms.Label()
        Me.PanelLeft = New System.Windows.Forms.Panel()
        Me.FormSkin1 = New AD60_lite.FormSkin()
        Me.FlatGroupBox1 = New AD60_lite.FlatGroupBox()
        Me.FlatButton2 = New AD60_lite.FlatButton()
        Me.rdb1C = New AD60_lite.FlatCheckBox()
        Me.rdbBenutzerdefiniert = New AD60_lite.FlatCheckBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtCurrent = New System.Windows.Forms.TextBox()
        Me.lblAh = New AD60_lite.FlatLabel()
        Me.rdb05C = New AD60_lite.FlatCheckBox()
        Me.rdbMaximum = New AD60_lite.FlatCheckBox()
        Me.rdb2C = New AD60_lite.FlatCheckBox()
        Me.lblName = New AD60_lite.FlatLabel()
        Me.txtName = New AD60_lite.FlatTextBox()
        Me.cboEntladestromA36 = New AD60_lite.FlatComboBox()
        Me.lblEntladestrom = New AD60_lite.FlatLabel()
        Me.RadioButton2 = New AD60_lite.RadioButton()
        Me.RadioButton1 = New AD60_lite.RadioButton()
        Me.btnStart = New AD60_lite.FlatButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtNennC = New System.Windows.Forms.TextBox()
        Me.lblAkkuAbschaltU = New AD60_lite.FlatLabel()
        Me.cboComport = New AD60_lite.FlatComboBox()
        Me.lblIstMah = New AD60_lite.FlatLabel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.lblComPort = New AD60_lite.FlatLabel()
        Me.lblOpenDeviceMangaer = New AD60_lite.FlatLabel()
        Me.lblAkkuSystem = New AD60_lite.FlatLabel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtAbschaltU = New AD60_lite.FlatTextBox()
        Me.cboAkkusystem = New AD60_lite.FlatComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblAkkuNennU = New AD60_lite.FlatLabel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cboNennU = New AD60_lite.FlatComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblAkkuNennC = New AD60_lite.FlatLabel()
        Me.TrackBar1 = New System.Windows.Forms.TrackBar()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.PanelChartOptions = New System.Windows.Forms.Panel()
        Me.FlatButton1 = New AD60_lite.FlatButton()
        Me.chkMarkierung = New AD60_lite.FlatCheckBox()
        Me.chkGridLinesY2 = New AD60_lite.FlatCheckBox()
        Me.lblViewStrom = New AD60_lite.FlatLabel()
        Me.FlatToggle2 = New AD60_lite.FlatToggle()
        Me.lblViewMinU = New AD60_lite.FlatLabel()
        Me.FlatToggle1 = New AD60_lite.FlatToggle()
        Me.PanelBanner = New System.Windows.Forms.Panel()
        Me.FlatProgressBar1 = New AD60_lite.FlatProgressBar()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblStromValue = New System.Windows.Forms.Label()
        Me.lblResultText = New System.Windows.Forms.Label()
        Me.lblStromCaption = New System.Windows.Forms.Label()
        Me.lblKapazitätCaption = New System.Windows.Forms.Label()
        Me.lblKapazitätValue = New System.Windows.Forms.Label()
        Me.lblRiCaption = New System.Windows.Forms.Label()
        Me.lblzeitFormat = New System.Windows.Forms.Label()
        Me.lblEnergyValue = New System.Windows.Forms.Label()
        Me.lblEnergieProzent = New System.Windows.Forms.Label()
        Me.lblEnergieCaption = New System.Windows.Forms.Label()
        Me.lblKapazitätProzent = New System.Windows.Forms.Label()
        Me.lblZeitValue = New System.Windows.Forms.Label()
        Me.lblVoltageValue = New System.Windows.Forms.Label()
        Me.lblZeitCaption = New System.Windows.Forms.Label()
        Me.lblavgVoltageValue = New System.Windows.Forms.Label()
        Me.lblRiValue = New System.Windows.Forms.Label()
        Me.lblVoltageCaption = New System.Windows.Forms.Label()
        Me.lblAVGvoltageCaption = New System.Windows.Forms.Label()
        Me.lblStartVoltage = New System.Windows.Forms.Label()
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SerialPort2 = New System.IO.Ports.SerialPort(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SerialPort36 = New System.IO.Ports.SerialPort(Me.components)
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.TimerStart = New System.Windows.Forms.Timer(Me.components)
        Me.TimerAlive = New System.Windows.Forms.Timer(Me.components)
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.PanelTop.SuspendLayout()
        Me.PanelBottom.SuspendLayout()
        Me.PanelLeft.SuspendLayout()
        Me.FormSkin1.SuspendLayout()
        Me.FlatGroupBox1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelMain.SuspendLayout()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelChartOptions.SuspendLayout()
        Me.PanelBanner.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelTop
        '
        Me.PanelTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.PanelTop.Controls.Add(Me.lblSetup)
        Me.PanelTop.Controls.Add(Me.lblSaveMessung)
        Me.PanelTop.Controls.Add(Me.lblPrint)
        Me.PanelTop.Controls.Add(Me.lblOpenFile)
        Me.PanelTop.Controls.Add(Me.FlatComboBoxLang)
        Me.PanelTop.Controls.Add(Me.lblNewMess)
        Me.PanelTop.Controls.Add(Me.lblFormClose)
        Me.PanelTop.Controls.Add(Me.lblFormMaximize)
        Me.PanelTop.Controls.Add(Me.lblFormMinimize)
        Me.PanelTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTop.Location = New System.Drawing.Point(0, 0)
        Me.PanelTop.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PanelTop.Name = "PanelTop"
        Me.PanelTop.Size = New System.Drawing.Size(1299, 44)
        Me.PanelTop.TabIndex = 3
        '
        'lblSetup
        '
        Me.lblSetup.BackColor = System.Drawing.Color.Transparent
        Me.lblSetup.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblSetup.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSetup.ForeColor = System.Drawing.Color.White
        Me.lblSetup.Image = My.Resources.Resources.setup
        Me.lblSetup.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblSetup.Location = New System.Drawing.Point(642, 5)
        Me.lblSetup.Name = "lblSetup"
        Me.lblSetup.Size = New System.Drawing.Size(194, 29)
        Me.lblSetup.TabIndex = 10
        Me.lblSetup.Text = "           Einstellungen"
        Me.lblSetup.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSaveMessung
        '
        Me.lblSaveMessung.BackColor = System.Drawing.Color.Transparent
        Me.lblSaveMessung.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblSaveMessung.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSaveMessung.ForeColor = System.Drawing.Color.White
        Me.lblSaveMessung.Image = My.Resources.Resources.save
        Me.lblSaveMessung.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblSaveMessung.Location = New System.Drawing.Point(178, 7)
        Me.lblSaveMessung.Name = "lblSaveMessung"
        Me.lblSaveMessung.Size = New System.Drawing.Size(139, 29)
        Me.lblSaveMessung.TabIndex = 9
        Me.lblSaveMessung.Text = "          speichern"
        Me.lblSaveMessung.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPrint
        '
        Me.lblPrint.BackColor = System.Drawing.Color.Transparent
        Me.lblPrint.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblPrint.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrint.ForeColor = System.Drawing.Color.White
        Me.lblPrint.Image = My.Resources.Resources.printer
        Me.lblPrint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblPrint.Location = New System.Drawing.Point(489, 5)
        Me.lblPrint.Name = "lblPrint"
        Me.lblPrint.Size = New System.Drawing.Size(136, 29)
        Me.lblPrint.TabIndex = 8
        Me.lblPrint.Text = "          drucken"
        Me.lblPrint.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOpenFile
        '
        Me.lblOpenFile.BackColor = System.Drawing.Color.Transparent
        Me.lblOpenFile.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblOpenFile.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOpenFile.ForeColor = System.Drawing.Color.White
        Me.lblOpenFile.Image = My.Resources.Resources.open_folder
        Me.lblOpenFile.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblOpenFile.Location = New System.Drawing.Point(323, 5)
        Me.lblOpenFile.Name = "lblOpenFile"
        Me.lblOpenFile.Size = New System.Drawing.Size(160, 29)
        Me.lblOpenFile.TabIndex = 7
        Me.lblOpenFile.Text = "          Messung öffnen"
        Me.lblOpenFile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FlatComboBoxLang
        '
        Me.FlatComboBoxLang.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlatComboBoxLang.BackColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.FlatComboBoxLang.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FlatComboBoxLang.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.FlatComboBoxLang.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FlatComboBoxLang.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FlatComboBoxLang.ForeColor = System.Drawing.Color.White
        Me.FlatComboBoxLang.FormattingEnabled = True
        Me.FlatComboBoxLang.HoverColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.FlatComboBoxLang.ItemHeight = 18
        Me.FlatComboBoxLang.Items.AddRange(New Object() {"DE", "EN"})
        Me.FlatComboBoxLang.Location = New System.Drawing.Point(1103, 10)
        Me.FlatComboBoxLang.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.FlatComboBoxLang.Name = "FlatComboBoxLang"
        Me.FlatComboBoxLang.Size = New System.Drawing.Size(98, 24)
        Me.FlatComboBoxLang.TabIndex = 6
        '
        'lblNewMess
        '
        Me.lblNewMess.BackColor = System.Drawing.Color.Transparent
        Me.lblNewMess.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblNewMess.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNewMess.ForeColor = System.Drawing.Color.White
        Me.lblNewMess.Image = My.Resources.Resources.new_doc
        Me.lblNewMess.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblNewMess.Location = New System.Drawing.Point(8, 7)
        Me.lblNewMess.Name = "lblNewMess"
        Me.lblNewMess.Size = New System.Drawing.Size(164, 29)
        Me.lblNewMess.TabIndex = 4
        Me.lblNewMess.Text = "          neue Messung"
        Me.lblNewMess.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFormClose
        '
        Me.lblFormClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFormClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblFormClose.Image = My.Resources.Resources.red
        Me.lblFormClose.Location = New System.Drawing.Point(1267, 11)
        Me.lblFormClose.Name = "lblFormClose"
        Me.lblFormClose.Size = New System.Drawing.Size(19, 20)
        Me.lblFormClose.TabIndex = 0
        '
        'lblFormMaximize
        '
        Me.lblFormMaximize.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFormMaximize.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblFormMaximize.Image = My.Resources.Resources.green
        Me.lblFormMaximize.Location = New System.Drawing.Point(1242, 11)
        Me.lblFormMaximize.Name = "lblFormMaximize"
        Me.lblFormMaximize.Size = New System.Drawing.Size(19, 20)
        Me.lblFormMaximize.TabIndex = 2
        '
        'lblFormMinimize
        '
        Me.lblFormMinimize.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFormMinimize.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblFormMinimize.Image = My.Resources.Resources.yellow
        Me.lblFormMinimize.Location = New System.Drawing.Point(1217, 11)
        Me.lblFormMinimize.Name = "lblFormMinimize"
        Me.lblFormMinimize.Size = New System.Drawing.Size(19, 20)
        Me.lblFormMinimize.TabIndex = 1
        '
        'PanelBottom
        '
        Me.PanelBottom.Controls.Add(Me.lblPower)
        Me.PanelBottom.Controls.Add(Me.lblTempDevice)
        Me.PanelBottom.Controls.Add(Me.lblTempAkku)
        Me.PanelBottom.Controls.Add(Me.lblCurrent)
        Me.PanelBottom.Controls.Add(Me.lblIcon)
        Me.PanelBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelBottom.Location = New System.Drawing.Point(0, 755)
        Me.PanelBottom.Name = "PanelBottom"
        Me.PanelBottom.Size = New System.Drawing.Size(1299, 26)
        Me.PanelBottom.TabIndex = 4
        '
        'lblPower
        '
        Me.lblPower.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblPower.ForeColor = System.Drawing.Color.Gray
        Me.lblPower.Location = New System.Drawing.Point(988, 0)
        Me.lblPower.Name = "lblPower"
        Me.lblPower.Size = New System.Drawing.Size(227, 26)
        Me.lblPower.TabIndex = 4
        Me.lblPower.Tag = "0"
        Me.lblPower.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTempDevice
        '
        Me.lblTempDevice.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblTempDevice.ForeColor = System.Drawing.Color.Gray
        Me.lblTempDevice.Location = New System.Drawing.Point(761, 0)
        Me.lblTempDevice.Name = "lblTempDevice"
        Me.lblTempDevice.Size = New System.Drawing.Size(227, 26)
        Me.lblTempDevice.TabIndex = 3
        Me.lblTempDevice.Tag = "0"
        Me.lblTempDevice.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTempAkku
        '
        Me.lblTempAkku.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblTempAkku.ForeColor = System.Drawing.Color.Gray
        Me.lblTempAkku.Location = New System.Drawing.Point(551, 0)
        Me.lblTempAkku.Name = "lblTempAkku"
        Me.lblTempAkku.Size = New System.Drawing.Size(210, 26)
        Me.lblTempAkku.TabIndex = 2
        Me.lblTempAkku.Tag = "0"
        Me.lblTempAkku.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTempAkku.Visible = False
        '
        'lblCurrent
        '
        Me.lblCurrent.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblCurrent.ForeColor = System.Drawing.Color.Gray
        Me.lblCurrent.Location = New System.Drawing.Point(258, 0)
        Me.lblCurrent.Name = "lblCurrent"
        Me.lblCurrent.Size = New System.Drawing.Size(293, 26)
        Me.lblCurrent.TabIndex = 1
        Me.lblCurrent.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblIcon
        '
        Me.lblIcon.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblIcon.ForeColor = System.Drawing.Color.GreenYellow
        Me.lblIcon.Location = New System.Drawing.Point(0, 0)
        Me.lblIcon.Name = "lblIcon"
        Me.lblIcon.Size = New System.Drawing.Size(258, 26)
        Me.lblIcon.TabIndex = 0
        Me.lblIcon.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelLeft
        '
        Me.PanelLeft.BackColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(55, Byte), Integer), CType(CType(55, Byte), Integer))
        Me.PanelLeft.Controls.Add(Me.FormSkin1)
        Me.PanelLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelLeft.Location = New System.Drawing.Point(0, 44)
        Me.PanelLeft.Name = "PanelLeft"
        Me.PanelLeft.Size = New System.Drawing.Size(253, 711)
        Me.PanelLeft.TabIndex = 5
        '
        'FormSkin1
        '
        Me.FormSkin1.BackColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(55, Byte), Integer), CType(CType(55, Byte), Integer))
        Me.FormSkin1.BaseColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(55, Byte), Integer), CType(CType(55, Byte), Integer))
        Me.FormSkin1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.FormSkin1.Controls.Add(Me.FlatGroupBox1)
        Me.FormSkin1.Controls.Add(Me.lblName)
        Me.FormSkin1.Controls.Add(Me.txtName)
        Me.FormSkin1.Controls.Add(Me.cboEntladestromA36)
        Me.FormSkin1.Controls.Add(Me.lblEntladestrom)
        Me.FormSkin1.Controls.Add(Me.RadioButton2)
        Me.FormSkin1.Controls.Add(Me.RadioButton1)
        Me.FormSkin1.Controls.Add(Me.btnStart)
        Me.FormSkin1.Controls.Add(Me.Panel1)
        Me.FormSkin1.Controls.Add(Me.lblAkkuAbschaltU)
        Me.FormSkin1.Controls.Add(Me.cboComport)
        Me.FormSkin1.Controls.Add(Me.lblIstMah)
        Me.FormSkin1.Controls.Add(Me.Label4)
        Me.FormSkin1.Controls.Add(Me.lblComPort)
        Me.FormSkin1.Controls.Add(Me.lblOpenDeviceMangaer)
        Me.FormSkin1.Controls.Add(Me.lblAkkuSystem)
        Me.FormSkin1.Controls.Add(Me.Label3)
        Me.FormSkin1.Controls.Add(Me.txtAbschaltU)
        Me.FormSkin1.Controls.Add(Me.cboAkkusystem)
        Me.FormSkin1.Controls.Add(Me.Label5)
        Me.FormSkin1.Controls.Add(Me.lblAkkuNennU)
        Me.FormSkin1.Controls.Add(Me.Label7)
        Me.FormSkin1.Controls.Add(Me.cboNennU)
        Me.FormSkin1.Controls.Add(Me.Label6)
        Me.FormSkin1.Controls.Add(Me.lblAkkuNennC)
        Me.FormSkin1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FormSkin1.FlatColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(71, Byte), Integer))
        Me.FormSkin1.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.FormSkin1.HeaderColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(47, Byte), Integer), CType(CType(49, Byte), Integer))
        Me.FormSkin1.HeaderMaximize = False
        Me.FormSkin1.Location = New System.Drawing.Point(0, 0)
        Me.FormSkin1.Name = "FormSkin1"
        Me.FormSkin1.Size = New System.Drawing.Size(253, 711)
        Me.FormSkin1.TabIndex = 0
        Me.FormSkin1.Text = "Einstellungen"
        '
        'FlatGroupBox1
        '
        Me.FlatGroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlatGroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.FlatGroupBox1.BaseColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(73, Byte), Integer))
        Me.FlatGroupBox1.Controls.Add(Me.FlatButton2)
        Me.FlatGroupBox1.Controls.Add(Me.rdb1C)
        Me.FlatGroupBox1.Controls.Add(Me.rdbBenutzerdefiniert)
        Me.FlatGroupBox1.Controls.Add(Me.Panel2)
        Me.FlatGroupBox1.Controls.Add(Me.lblAh)
        Me.FlatGroupBox1.Controls.Add(Me.rdb05C)
        Me.FlatGroupBox1.Controls.Add(Me.rdbMaximum)
        Me.FlatGroupBox1.Controls.Add(Me.rdb2C)
        Me.FlatGroupBox1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.FlatGroupBox1.Location = New System.Drawing.Point(11, 463)
        Me.FlatGroupBox1.Name = "FlatGroupBox1"
        Me.FlatGroupBox1.ShowText = True
        Me.FlatGroupBox1.Size = New System.Drawing.Size(235, 191)
        Me.FlatGroupBox1.TabIndex = 31
        Me.FlatGroupBox1.Text = "Entladestrom"
        '
        'FlatButton2
        '
        Me.FlatButton2.BackColor = System.Drawing.Color.Transparent
        Me.FlatButton2.BaseColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(71, Byte), Integer))
        Me.FlatButton2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FlatButton2.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FlatButton2.Location = New System.Drawing.Point(171, 135)
        Me.FlatButton2.Name = "FlatButton2"
        Me.FlatButton2.Rounded = False
        Me.FlatButton2.Size = New System.Drawing.Size(41, 31)
        Me.FlatButton2.TabIndex = 30
        Me.FlatButton2.Text = "Prg."
        Me.FlatButton2.TextColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.FlatButton2.Visible = False
        '
        'rdb1C
        '
        Me.rdb1C.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rdb1C.BackColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(73, Byte), Integer))
        Me.rdb1C.BaseColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(47, Byte), Integer), CType(CType(49, Byte), Integer))
        Me.rdb1C.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(71, Byte), Integer))
        Me.rdb1C.Checked = False
        Me.rdb1C.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rdb1C.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.rdb1C.ForeColor = System.Drawing.Color.Silver
        Me.rdb1C.Location = New System.Drawing.Point(94, 45)
        Me.rdb1C.Name = "rdb1C"
        Me.rdb1C.Options = AD60_lite.FlatCheckBox._Options.Style1
        Me.rdb1C.Size = New System.Drawing.Size(70, 22)
        Me.rdb1C.TabIndex = 20
        Me.rdb1C.Text = "1C"
        '
        'rdbBenutzerdefiniert
        '
        Me.rdbBenutzerdefiniert.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rdbBenutzerdefiniert.BackColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(73, Byte), Integer))
        Me.rdbBenutzerdefiniert.BaseColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(47, Byte), Integer), CType(CType(49, Byte), Integer))
        Me.rdbBenutzerdefiniert.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(71, Byte), Integer))
        Me.rdbBenutzerdefiniert.Checked = False
        Me.rdbBenutzerdefiniert.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rdbBenutzerdefiniert.Enabled = False
        Me.rdbBenutzerdefiniert.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.rdbBenutzerdefiniert.ForeColor = System.Drawing.Color.Silver
        Me.rdbBenutzerdefiniert.Location = New System.Drawing.Point(18, 101)
        Me.rdbBenutzerdefiniert.Name = "rdbBenutzerdefiniert"
        Me.rdbBenutzerdefiniert.Options = AD60_lite.FlatCheckBox._Options.Style1
        Me.rdbBenutzerdefiniert.Size = New System.Drawing.Size(193, 22)
        Me.rdbBenutzerdefiniert.TabIndex = 29
        Me.rdbBenutzerdefiniert.Text = "benutzerdefiniert"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(47, Byte), Integer), CType(CType(49, Byte), Integer))
        Me.Panel2.Controls.Add(Me.txtCurrent)
        Me.Panel2.Location = New System.Drawing.Point(16, 137)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(119, 29)
        Me.Panel2.TabIndex = 28
        '
        'txtCurrent
        '
        Me.txtCurrent.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCurrent.BackColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(47, Byte), Integer), CType(CType(49, Byte), Integer))
        Me.txtCurrent.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCurrent.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCurrent.ForeColor = System.Drawing.Color.Silver
        Me.txtCurrent.Location = New System.Drawing.Point(6, 7)
        Me.txtCurrent.Name = "txtCurrent"
        Me.txtCurrent.Size = New System.Drawing.Size(110, 24)
        Me.txtCurrent.TabIndex = 26
        '
        'lblAh
        '
        Me.lblAh.AutoSize = True
        Me.lblAh.BackColor = System.Drawing.Color.Transparent
        Me.lblAh.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAh.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(71, Byte), Integer))
        Me.lblAh.Location = New System.Drawing.Point(141, 144)
        Me.lblAh.Name = "lblAh"
        Me.lblAh.Size = New System.Drawing.Size(25, 23)
        Me.lblAh.TabIndex = 24
        Me.lblAh.Text = "A"
        '
        'rdb05C
        '
        Me.rdb05C.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rdb05C.BackColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(73, Byte), Integer))
        Me.rdb05C.BaseColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(47, Byte), Integer), CType(CType(49, Byte), Integer))
        Me.rdb05C.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(71, Byte), Integer))
        Me.rdb05C.Checked = True
        Me.rdb05C.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rdb05C.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.rdb05C.ForeColor = System.Drawing.Color.Silver
        Me.rdb05C.Location = New System.Drawing.Point(16, 45)
        Me.rdb05C.Name = "rdb05C"
        Me.rdb05C.Options = AD60_lite.FlatCheckBox._Options.Style1
        Me.rdb05C.Size = New System.Drawing.Size(82, 22)
        Me.rdb05C.TabIndex = 19
        Me.rdb05C.Text = "0.5C"
        '
        'rdbMaximum
        '
        Me.rdbMaximum.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rdbMaximum.BackColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(73, Byte), Integer))
        Me.rdbMaximum.BaseColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(47, Byte), Integer), CType(CType(49, Byte), Integer))
        Me.rdbMaximum.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(71, Byte), Integer))
        Me.rdbMaximum.Checked = False
        Me.rdbMaximum.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rdbMaximum.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.rdbMaximum.ForeColor = System.Drawing.Color.Silver
        Me.rdbMaximum.Location = New System.Drawing.Point(94, 73)
        Me.rdbMaximum.Name = "rdbMaximum"
        Me.rdbMaximum.Options = AD60_lite.FlatCheckBox._Options.Style1
        Me.rdbMaximum.Size = New System.Drawing.Size(117, 22)
        Me.rdbMaximum.TabIndex = 22
        Me.rdbMaximum.Text = "Maximum"
        '
        'rdb2C
        '
        Me.rdb2C.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rdb2C.BackColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(73, Byte), Integer))
        Me.rdb2C.BaseColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(47, Byte), Integer), CType(CType(49, Byte), Integer))
        Me.rdb2C.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(71, Byte), Integer))
        Me.rdb2C.Checked = False
        Me.rdb2C.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rdb2C.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.rdb2C.ForeColor = System.Drawing.Color.Silver
        Me.rdb2C.Location = New System.Drawing.Point(18, 73)
        Me.rdb2C.Name = "rdb2C"
        Me.rdb2C.Options = AD60_lite.FlatCheckBox._Options.Style1
        Me.rdb2C.Size = New System.Drawing.Size(70, 22)
        Me.rdb2C.TabIndex = 21
        Me.rdb2C.Text = "2C"
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.BackColor = System.Drawing.Color.Transparent
        Me.lblName.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(71, Byte), Integer))
        Me.lblName.Location = New System.Drawing.Point(26, 573)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(133, 23)
        Me.lblName.TabIndex = 33
        Me.lblName.Text = "Bezeichnung"
        '
        'txtName
        '
        Me.txtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.BackColor = System.Drawing.Color.Transparent
        Me.txtName.Location = New System.Drawing.Point(24, 593)
        Me.txtName.MaxLength = 32767
        Me.txtName.Multiline = False
        Me.txtName.Name = "txtName"
        Me.txtName.ReadOnly = False
        Me.txtName.Size = New System.Drawing.Size(193, 38)
        Me.txtName.TabIndex = 34
        Me.txtName.Tag = "0"
        Me.txtName.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtName.TextColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtName.UseSystemPasswordChar = False
        '
        'cboEntladestromA36
        '
        Me.cboEntladestromA36.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboEntladestromA36.BackColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.cboEntladestromA36.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboEntladestromA36.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboEntladestromA36.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEntladestromA36.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.cboEntladestromA36.ForeColor = System.Drawing.Color.Silver
        Me.cboEntladestromA36.FormattingEnabled = True
        Me.cboEntladestromA36.HoverColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.cboEntladestromA36.ItemHeight = 18
        Me.cboEntladestromA36.Location = New System.Drawing.Point(24, 523)
        Me.cboEntladestromA36.Name = "cboEntladestromA36"
        Me.cboEntladestromA36.Size = New System.Drawing.Size(193, 24)
        Me.cboEntladestromA36.TabIndex = 32
        '
        'lblEntladestrom
        '
        Me.lblEntladestrom.AutoSize = True
        Me.lblEntladestrom.BackColor = System.Drawing.Color.Transparent
        Me.lblEntladestrom.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEntladestrom.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(71, Byte), Integer))
        Me.lblEntladestrom.Location = New System.Drawing.Point(21, 499)
        Me.lblEntladestrom.Name = "lblEntladestrom"
        Me.lblEntladestrom.Size = New System.Drawing.Size(139, 23)
        Me.lblEntladestrom.TabIndex = 16
        Me.lblEntladestrom.Text = "Entladestrom"
        '
        'RadioButton2
        '
        Me.RadioButton2.BackColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(73, Byte), Integer))
        Me.RadioButton2.Checked = False
        Me.RadioButton2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadioButton2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.RadioButton2.Location = New System.Drawing.Point(27, 88)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Options = AD60_lite.RadioButton._Options.Style1
        Me.RadioButton2.Size = New System.Drawing.Size(195, 22)
        Me.RadioButton2.TabIndex = 30
        Me.RadioButton2.Tag = "Akku Power A36"
        Me.RadioButton2.Text = "A36"
        '
        'RadioButton1
        '
        Me.RadioButton1.BackColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(73, Byte), Integer))
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadioButton1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.RadioButton1.Location = New System.Drawing.Point(27, 60)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Options = AD60_lite.RadioButton._Options.Style1
        Me.RadioButton1.Size = New System.Drawing.Size(195, 22)
        Me.RadioButton1.TabIndex = 29
        Me.RadioButton1.Tag = "Akku Power AD-Serie"
        Me.RadioButton1.Text = "AD-Serie"
        '
        'btnStart
        '
        Me.btnStart.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStart.BackColor = System.Drawing.Color.Transparent
        Me.btnStart.BaseColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.btnStart.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnStart.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.btnStart.Location = New System.Drawing.Point(26, 660)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Rounded = False
        Me.btnStart.Size = New System.Drawing.Size(193, 34)
        Me.btnStart.TabIndex = 18
        Me.btnStart.Text = "Start"
        Me.btnStart.TextColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(243, Byte), Integer))
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(47, Byte), Integer), CType(CType(49, Byte), Integer))
        Me.Panel1.Controls.Add(Me.txtNennC)
        Me.Panel1.Location = New System.Drawing.Point(25, 424)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(119, 29)
        Me.Panel1.TabIndex = 27
        '
        'txtNennC
        '
        Me.txtNennC.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNennC.BackColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(47, Byte), Integer), CType(CType(49, Byte), Integer))
        Me.txtNennC.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNennC.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNennC.ForeColor = System.Drawing.Color.Silver
        Me.txtNennC.Location = New System.Drawing.Point(6, 7)
        Me.txtNennC.Name = "txtNennC"
        Me.txtNennC.Size = New System.Drawing.Size(110, 24)
        Me.txtNennC.TabIndex = 26
        '
        'lblAkkuAbschaltU
        '
        Me.lblAkkuAbschaltU.AutoSize = True
        Me.lblAkkuAbschaltU.BackColor = System.Drawing.Color.Transparent
        Me.lblAkkuAbschaltU.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAkkuAbschaltU.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(71, Byte), Integer))
        Me.lblAkkuAbschaltU.Location = New System.Drawing.Point(48, 326)
        Me.lblAkkuAbschaltU.Name = "lblAkkuAbschaltU"
        Me.lblAkkuAbschaltU.Size = New System.Drawing.Size(204, 23)
        Me.lblAkkuAbschaltU.TabIndex = 13
        Me.lblAkkuAbschaltU.Text = "Abschalt-Spannung"
        '
        'cboComport
        '
        Me.cboComport.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboComport.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cboComport.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboComport.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboComport.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboComport.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.cboComport.ForeColor = System.Drawing.Color.Silver
        Me.cboComport.FormattingEnabled = True
        Me.cboComport.HoverColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.cboComport.ItemHeight = 18
        Me.cboComport.Location = New System.Drawing.Point(25, 156)
        Me.cboComport.Name = "cboComport"
        Me.cboComport.Size = New System.Drawing.Size(193, 24)
        Me.cboComport.TabIndex = 2
        '
        'lblIstMah
        '
        Me.lblIstMah.AutoSize = True
        Me.lblIstMah.BackColor = System.Drawing.Color.Transparent
        Me.lblIstMah.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIstMah.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(71, Byte), Integer))
        Me.lblIstMah.Location = New System.Drawing.Point(150, 431)
        Me.lblIstMah.Name = "lblIstMah"
        Me.lblIstMah.Size = New System.Drawing.Size(56, 23)
        Me.lblIstMah.TabIndex = 25
        Me.lblIstMah.Text = "mAh"
        '
        'Label4
        '
        Me.Label4.ImageIndex = 1
        Me.Label4.ImageList = Me.ImageList1
        Me.Label4.Location = New System.Drawing.Point(22, 195)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(20, 20)
        Me.Label4.TabIndex = 3
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "16px_akkuspannung.png")
        Me.ImageList1.Images.SetKeyName(1, "16px_akkusystem.png")
        Me.ImageList1.Images.SetKeyName(2, "16px_comport.png")
        Me.ImageList1.Images.SetKeyName(3, "16px_cutoff.png")
        Me.ImageList1.Images.SetKeyName(4, "16px_kapazitaet.png")
        Me.ImageList1.Images.SetKeyName(5, "16px_strom.png")
        '
        'lblComPort
        '
        Me.lblComPort.AutoSize = True
        Me.lblComPort.BackColor = System.Drawing.Color.Transparent
        Me.lblComPort.Cursor = System.Windows.Forms.Cursors.AppStarting
        Me.lblComPort.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComPort.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(71, Byte), Integer))
        Me.lblComPort.Location = New System.Drawing.Point(48, 134)
        Me.lblComPort.Name = "lblComPort"
        Me.lblComPort.Size = New System.Drawing.Size(104, 23)
        Me.lblComPort.TabIndex = 1
        Me.lblComPort.Text = "COM Port"
        '
        'lblOpenDeviceMangaer
        '
        Me.lblOpenDeviceMangaer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblOpenDeviceMangaer.AutoSize = True
        Me.lblOpenDeviceMangaer.BackColor = System.Drawing.Color.Transparent
        Me.lblOpenDeviceMangaer.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblOpenDeviceMangaer.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOpenDeviceMangaer.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(71, Byte), Integer))
        Me.lblOpenDeviceMangaer.Location = New System.Drawing.Point(195, 134)
        Me.lblOpenDeviceMangaer.Name = "lblOpenDeviceMangaer"
        Me.lblOpenDeviceMangaer.Size = New System.Drawing.Size(21, 23)
        Me.lblOpenDeviceMangaer.TabIndex = 23
        Me.lblOpenDeviceMangaer.Text = "?"
        '
        'lblAkkuSystem
        '
        Me.lblAkkuSystem.AutoSize = True
        Me.lblAkkuSystem.BackColor = System.Drawing.Color.Transparent
        Me.lblAkkuSystem.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAkkuSystem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(71, Byte), Integer))
        Me.lblAkkuSystem.Location = New System.Drawing.Point(48, 198)
        Me.lblAkkuSystem.Name = "lblAkkuSystem"
        Me.lblAkkuSystem.Size = New System.Drawing.Size(132, 23)
        Me.lblAkkuSystem.TabIndex = 4
        Me.lblAkkuSystem.Text = "Akku-System"
        '
        'Label3
        '
        Me.Label3.ImageIndex = 2
        Me.Label3.ImageList = Me.ImageList1
        Me.Label3.Location = New System.Drawing.Point(22, 131)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(20, 20)
        Me.Label3.TabIndex = 0
        '
        'txtAbschaltU
        '
        Me.txtAbschaltU.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAbschaltU.BackColor = System.Drawing.Color.Transparent
        Me.txtAbschaltU.Location = New System.Drawing.Point(25, 354)
        Me.txtAbschaltU.MaxLength = 32767
        Me.txtAbschaltU.Multiline = False
        Me.txtAbschaltU.Name = "txtAbschaltU"
        Me.txtAbschaltU.ReadOnly = False
        Me.txtAbschaltU.Size = New System.Drawing.Size(193, 38)
        Me.txtAbschaltU.TabIndex = 14
        Me.txtAbschaltU.Tag = "0"
        Me.txtAbschaltU.Text = "0,00"
        Me.txtAbschaltU.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtAbschaltU.TextColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtAbschaltU.UseSystemPasswordChar = False
        '
        'cboAkkusystem
        '
        Me.cboAkkusystem.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboAkkusystem.BackColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.cboAkkusystem.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboAkkusystem.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboAkkusystem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAkkusystem.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.cboAkkusystem.ForeColor = System.Drawing.Color.Silver
        Me.cboAkkusystem.FormattingEnabled = True
        Me.cboAkkusystem.HoverColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.cboAkkusystem.ItemHeight = 18
        Me.cboAkkusystem.Location = New System.Drawing.Point(25, 220)
        Me.cboAkkusystem.Name = "cboAkkusystem"
        Me.cboAkkusystem.Size = New System.Drawing.Size(193, 24)
        Me.cboAkkusystem.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.ImageIndex = 0
        Me.Label5.ImageList = Me.ImageList1
        Me.Label5.Location = New System.Drawing.Point(22, 260)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(20, 20)
        Me.Label5.TabIndex = 6
        '
        'lblAkkuNennU
        '
        Me.lblAkkuNennU.AutoSize = True
        Me.lblAkkuNennU.BackColor = System.Drawing.Color.Transparent
        Me.lblAkkuNennU.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAkkuNennU.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(71, Byte), Integer))
        Me.lblAkkuNennU.Location = New System.Drawing.Point(48, 263)
        Me.lblAkkuNennU.Name = "lblAkkuNennU"
        Me.lblAkkuNennU.Size = New System.Drawing.Size(213, 23)
        Me.lblAkkuNennU.TabIndex = 7
        Me.lblAkkuNennU.Text = "Akku-Nennspannung"
        '
        'Label7
        '
        Me.Label7.ImageIndex = 3
        Me.Label7.ImageList = Me.ImageList1
        Me.Label7.Location = New System.Drawing.Point(22, 323)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(20, 20)
        Me.Label7.TabIndex = 12
        '
        'cboNennU
        '
        Me.cboNennU.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboNennU.BackColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.cboNennU.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboNennU.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboNennU.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNennU.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.cboNennU.ForeColor = System.Drawing.Color.Silver
        Me.cboNennU.FormattingEnabled = True
        Me.cboNennU.HoverColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.cboNennU.ItemHeight = 18
        Me.cboNennU.Location = New System.Drawing.Point(25, 286)
        Me.cboNennU.Name = "cboNennU"
        Me.cboNennU.Size = New System.Drawing.Size(193, 24)
        Me.cboNennU.TabIndex = 8
        '
        'Label6
        '
        Me.Label6.ImageIndex = 4
        Me.Label6.ImageList = Me.ImageList1
        Me.Label6.Location = New System.Drawing.Point(21, 399)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(20, 20)
        Me.Label6.TabIndex = 9
        '
        'lblAkkuNennC
        '
        Me.lblAkkuNennC.AutoSize = True
        Me.lblAkkuNennC.BackColor = System.Drawing.Color.Transparent
        Me.lblAkkuNennC.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAkkuNennC.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(71, Byte), Integer))
        Me.lblAkkuNennC.Location = New System.Drawing.Point(47, 402)
        Me.lblAkkuNennC.Name = "lblAkkuNennC"
        Me.lblAkkuNennC.Size = New System.Drawing.Size(208, 23)
        Me.lblAkkuNennC.TabIndex = 10
        Me.lblAkkuNennC.Text = "Akku-Nennkapazität"
        '
        'TrackBar1
        '
        Me.TrackBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TrackBar1.LargeChange = 500
        Me.TrackBar1.Location = New System.Drawing.Point(224, 16)
        Me.TrackBar1.Maximum = 30
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Size = New System.Drawing.Size(791, 69)
        Me.TrackBar1.SmallChange = 100
        Me.TrackBar1.TabIndex = 30
        Me.TrackBar1.TickFrequency = 10
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(253, 44)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(5, 711)
        Me.Splitter1.TabIndex = 6
        Me.Splitter1.TabStop = False
        '
        'PanelMain
        '
        Me.PanelMain.Controls.Add(Me.Chart1)
        Me.PanelMain.Controls.Add(Me.PanelChartOptions)
        Me.PanelMain.Controls.Add(Me.PanelBanner)
        Me.PanelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMain.Location = New System.Drawing.Point(258, 44)
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.Size = New System.Drawing.Size(1041, 711)
        Me.PanelMain.TabIndex = 7
        '
        'Chart1
        '
        Me.Chart1.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        ChartArea1.Name = "Default"
        Me.Chart1.ChartAreas.Add(ChartArea1)
        Me.Chart1.Dock = System.Windows.Forms.DockStyle.Fill
        Legend1.Name = "Legend1"
        Me.Chart1.Legends.Add(Legend1)
        Me.Chart1.Location = New System.Drawing.Point(0, 198)
        Me.Chart1.Name = "Chart1"
        Series1.ChartArea = "Default"
        Series1.Legend = "Legend1"
        Series1.Name = "Series1"
        Me.Chart1.Series.Add(Series1)
        Me.Chart1.Size = New System.Drawing.Size(1041, 408)
        Me.Chart1.TabIndex = 2
        Me.Chart1.Text = "Chart1"
        '
        'PanelChartOptions
        '
        Me.PanelChartOptions.Controls.Add(Me.FlatButton1)
        Me.PanelChartOptions.Controls.Add(Me.chkMarkierung)
        Me.PanelChartOptions.Controls.Add(Me.chkGridLinesY2)
        Me.PanelChartOptions.Controls.Add(Me.lblViewStrom)
        Me.PanelChartOptions.Controls.Add(Me.FlatToggle2)
        Me.PanelChartOptions.Controls.Add(Me.lblViewMinU)
        Me.PanelChartOptions.Controls.Add(Me.FlatToggle1)
        Me.PanelChartOptions.Controls.Add(Me.TrackBar1)
        Me.PanelChartOptions.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelChartOptions.Location = New System.Drawing.Point(0, 606)
        Me.PanelChartOptions.Name = "PanelChartOptions"
        Me.PanelChartOptions.Size = New System.Drawing.Size(1041, 105)
        Me.PanelChartOptions.TabIndex = 1
        Me.PanelChartOptions.Visible = False
        '
        'FlatButton1
        '
        Me.FlatButton1.BackColor = System.Drawing.Color.Transparent
        Me.FlatButton1.BaseColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(71, Byte), Integer))
        Me.FlatButton1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FlatButton1.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.FlatButton1.Location = New System.Drawing.Point(888, 57)
        Me.FlatButton1.Name = "FlatButton1"
        Me.FlatButton1.Rounded = False
        Me.FlatButton1.Size = New System.Drawing.Size(106, 32)
        Me.FlatButton1.TabIndex = 37
        Me.FlatButton1.Text = "Debug"
        Me.FlatButton1.TextColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(243, Byte), Integer))
        '
        'chkMarkierung
        '
        Me.chkMarkierung.BackColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(73, Byte), Integer))
        Me.chkMarkierung.BaseColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(47, Byte), Integer), CType(CType(49, Byte), Integer))
        Me.chkMarkierung.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(71, Byte), Integer))
        Me.chkMarkierung.Checked = False
        Me.chkMarkierung.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkMarkierung.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkMarkierung.Location = New System.Drawing.Point(501, 72)
        Me.chkMarkierung.Name = "chkMarkierung"
        Me.chkMarkierung.Options = AD60_lite.FlatCheckBox._Options.Style1
        Me.chkMarkierung.Size = New System.Drawing.Size(112, 22)
        Me.chkMarkierung.TabIndex = 36
        Me.chkMarkierung.Text = "Markierung"
        '
        'chkGridLinesY2
        '
        Me.chkGridLinesY2.BackColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(73, Byte), Integer))
        Me.chkGridLinesY2.BaseColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(47, Byte), Integer), CType(CType(49, Byte), Integer))
        Me.chkGridLinesY2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(71, Byte), Integer))
        Me.chkGridLinesY2.Checked = False
        Me.chkGridLinesY2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkGridLinesY2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkGridLinesY2.Location = New System.Drawing.Point(321, 72)
        Me.chkGridLinesY2.Name = "chkGridLinesY2"
        Me.chkGridLinesY2.Options = AD60_lite.FlatCheckBox._Options.Style1
        Me.chkGridLinesY2.Size = New System.Drawing.Size(112, 22)
        Me.chkGridLinesY2.TabIndex = 35
        Me.chkGridLinesY2.Text = "Y2 Gridlines"
        '
        'lblViewStrom
        '
        Me.lblViewStrom.AutoSize = True
        Me.lblViewStrom.BackColor = System.Drawing.Color.Transparent
        Me.lblViewStrom.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblViewStrom.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(71, Byte), Integer))
        Me.lblViewStrom.Location = New System.Drawing.Point(103, 72)
        Me.lblViewStrom.Name = "lblViewStrom"
        Me.lblViewStrom.Size = New System.Drawing.Size(65, 23)
        Me.lblViewStrom.TabIndex = 34
        Me.lblViewStrom.Text = "Strom"
        '
        'FlatToggle2
        '
        Me.FlatToggle2.BackColor = System.Drawing.Color.Transparent
        Me.FlatToggle2.Checked = True
        Me.FlatToggle2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FlatToggle2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.FlatToggle2.Location = New System.Drawing.Point(17, 64)
        Me.FlatToggle2.Name = "FlatToggle2"
        Me.FlatToggle2.Options = AD60_lite.FlatToggle._Options.Style1
        Me.FlatToggle2.Size = New System.Drawing.Size(76, 33)
        Me.FlatToggle2.TabIndex = 33
        Me.FlatToggle2.Text = "FlatToggle2"
        '
        'lblViewMinU
        '
        Me.lblViewMinU.AutoSize = True
        Me.lblViewMinU.BackColor = System.Drawing.Color.Transparent
        Me.lblViewMinU.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblViewMinU.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(71, Byte), Integer))
        Me.lblViewMinU.Location = New System.Drawing.Point(103, 23)
        Me.lblViewMinU.Name = "lblViewMinU"
        Me.lblViewMinU.Size = New System.Drawing.Size(66, 23)
        Me.lblViewMinU.TabIndex = 32
        Me.lblViewMinU.Text = "Min. U"
        '
        'FlatToggle1
        '
        Me.FlatToggle1.BackColor = System.Drawing.Color.Transparent
        Me.FlatToggle1.Checked = True
        Me.FlatToggle1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FlatToggle1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.FlatToggle1.Location = New System.Drawing.Point(16, 13)
        Me.FlatToggle1.Name = "FlatToggle1"
        Me.FlatToggle1.Options = AD60_lite.FlatToggle._Options.Style1
        Me.FlatToggle1.Size = New System.Drawing.Size(76, 33)
        Me.FlatToggle1.TabIndex = 31
        Me.FlatToggle1.Text = "FlatToggle1"
        '
        'PanelBanner
        '
        Me.PanelBanner.BackgroundImage = My.Resources.Resources.banner7
        Me.PanelBanner.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PanelBanner.Controls.Add(Me.FlatProgressBar1)
        Me.PanelBanner.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelBanner.Location = New System.Drawing.Point(0, 0)
        Me.PanelBanner.Name = "PanelBanner"
        Me.PanelBanner.Size = New System.Drawing.Size(1041, 198)
        Me.PanelBanner.TabIndex = 0
        '
        'FlatProgressBar1
        '
        Me.FlatProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlatProgressBar1.BackColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(63, Byte), Integer), CType(CType(63, Byte), Integer))
        Me.FlatProgressBar1.DarkerProgress = System.Drawing.Color.FromArgb(CType(CType(23, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.FlatProgressBar1.Location = New System.Drawing.Point(16, 147)
        Me.FlatProgressBar1.Maximum = 100
        Me.FlatProgressBar1.Name = "FlatProgressBar1"
        Me.FlatProgressBar1.ProgressColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.FlatProgressBar1.Size = New System.Drawing.Size(1013, 42)
        Me.FlatProgressBar1.TabIndex = 0
        Me.FlatProgressBar1.Value = 0
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.ColumnCount = 7
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28572!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28572!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28572!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28572!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28572!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28572!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblStromValue, 5, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblResultText, 6, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblStromCaption, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblKapazitätCaption, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblKapazitätValue, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblRiCaption, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblzeitFormat, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblEnergyValue, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblEnergieProzent, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblEnergieCaption, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblKapazitätProzent, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblZeitValue, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblVoltageValue, 6, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblZeitCaption, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblavgVoltageValue, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblRiValue, 4, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblVoltageCaption, 6, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblAVGvoltageCaption, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblStartVoltage, 3, 2)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(258, 57)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 67.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1038, 121)
        Me.TableLayoutPanel1.TabIndex = 17
        '
        'lblStromValue
        '
        Me.lblStromValue.BackColor = System.Drawing.Color.Transparent
        Me.lblStromValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblStromValue.Font = New System.Drawing.Font("Liquid Crystal", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStromValue.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(71, Byte), Integer))
        Me.lblStromValue.Location = New System.Drawing.Point(743, 22)
        Me.lblStromValue.Name = "lblStromValue"
        Me.lblStromValue.Size = New System.Drawing.Size(142, 67)
        Me.lblStromValue.TabIndex = 17
        Me.lblStromValue.Tag = "0"
        Me.lblStromValue.Text = "0"
        Me.lblStromValue.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblResultText
        '
        Me.lblResultText.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblResultText.BackColor = System.Drawing.Color.Transparent
        Me.lblResultText.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResultText.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(71, Byte), Integer))
        Me.lblResultText.Location = New System.Drawing.Point(893, 89)
        Me.lblResultText.Name = "lblResultText"
        Me.lblResultText.Size = New System.Drawing.Size(142, 22)
        Me.lblResultText.TabIndex = 13
        Me.lblResultText.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStromCaption
        '
        Me.lblStromCaption.BackColor = System.Drawing.Color.Transparent
        Me.lblStromCaption.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStromCaption.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(71, Byte), Integer))
        Me.lblStromCaption.Location = New System.Drawing.Point(743, 0)
        Me.lblStromCaption.Name = "lblStromCaption"
        Me.lblStromCaption.Size = New System.Drawing.Size(141, 22)
        Me.lblStromCaption.TabIndex = 16
        Me.lblStromCaption.Text = "Strom (A)"
        Me.lblStromCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKapazitätCaption
        '
        Me.lblKapazitätCaption.BackColor = System.Drawing.Color.Transparent
        Me.lblKapazitätCaption.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblKapazitätCaption.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(71, Byte), Integer))
        Me.lblKapazitätCaption.Location = New System.Drawing.Point(3, 0)
        Me.lblKapazitätCaption.Name = "lblKapazitätCaption"
        Me.lblKapazitätCaption.Size = New System.Drawing.Size(140, 22)
        Me.lblKapazitätCaption.TabIndex = 3
        Me.lblKapazitätCaption.Text = "Kapazität (mAh)"
        Me.lblKapazitätCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKapazitätValue
        '
        Me.lblKapazitätValue.BackColor = System.Drawing.Color.Transparent
        Me.lblKapazitätValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblKapazitätValue.Font = New System.Drawing.Font("Liquid Crystal", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblKapazitätValue.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(71, Byte), Integer))
        Me.lblKapazitätValue.Location = New System.Drawing.Point(3, 22)
        Me.lblKapazitätValue.Name = "lblKapazitätValue"
        Me.lblKapazitätValue.Size = New System.Drawing.Size(142, 67)
        Me.lblKapazitätValue.TabIndex = 2
        Me.lblKapazitätValue.Text = "0"
        Me.lblKapazitätValue.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblRiCaption
        '
        Me.lblRiCaption.BackColor = System.Drawing.Color.Transparent
        Me.lblRiCaption.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRiCaption.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(71, Byte), Integer))
        Me.lblRiCaption.Location = New System.Drawing.Point(595, 0)
        Me.lblRiCaption.Name = "lblRiCaption"
        Me.lblRiCaption.Size = New System.Drawing.Size(141, 22)
        Me.lblRiCaption.TabIndex = 15
        Me.lblRiCaption.Text = "Ri (mOhm)"
        Me.lblRiCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblzeitFormat
        '
        Me.lblzeitFormat.BackColor = System.Drawing.Color.Transparent
        Me.lblzeitFormat.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblzeitFormat.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(71, Byte), Integer))
        Me.lblzeitFormat.Location = New System.Drawing.Point(299, 89)
        Me.lblzeitFormat.Name = "lblzeitFormat"
        Me.lblzeitFormat.Size = New System.Drawing.Size(141, 22)
        Me.lblzeitFormat.TabIndex = 10
        Me.lblzeitFormat.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblEnergyValue
        '
        Me.lblEnergyValue.BackColor = System.Drawing.Color.Transparent
        Me.lblEnergyValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblEnergyValue.Font = New System.Drawing.Font("Liquid Crystal", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnergyValue.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(71, Byte), Integer))
        Me.lblEnergyValue.Location = New System.Drawing.Point(151, 22)
        Me.lblEnergyValue.Name = "lblEnergyValue"
        Me.lblEnergyValue.Size = New System.Drawing.Size(142, 67)
        Me.lblEnergyValue.TabIndex = 4
        Me.lblEnergyValue.Text = "0.00"
        Me.lblEnergyValue.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblEnergieProzent
        '
        Me.lblEnergieProzent.BackColor = System.Drawing.Color.Transparent
        Me.lblEnergieProzent.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnergieProzent.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(71, Byte), Integer))
        Me.lblEnergieProzent.Location = New System.Drawing.Point(151, 89)
        Me.lblEnergieProzent.Name = "lblEnergieProzent"
        Me.lblEnergieProzent.Size = New System.Drawing.Size(136, 22)
        Me.lblEnergieProzent.TabIndex = 7
        Me.lblEnergieProzent.Tag = "0"
        Me.lblEnergieProzent.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblEnergieCaption
        '
        Me.lblEnergieCaption.BackColor = System.Drawing.Color.Transparent
        Me.lblEnergieCaption.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnergieCaption.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(71, Byte), Integer))
        Me.lblEnergieCaption.Location = New System.Drawing.Point(151, 0)
        Me.lblEnergieCaption.Name = "lblEnergieCaption"
        Me.lblEnergieCaption.Size = New System.Drawing.Size(136, 22)
        Me.lblEnergieCaption.TabIndex = 5
        Me.lblEnergieCaption.Text = "Energie (Wh)"
        Me.lblEnergieCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKapazitätProzent
        '
        Me.lblKapazitätProzent.BackColor = System.Drawing.Color.Transparent
        Me.lblKapazitätProzent.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblKapazitätProzent.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(71, Byte), Integer))
        Me.lblKapazitätProzent.Location = New System.Drawing.Point(3, 89)
        Me.lblKapazitätProzent.Name = "lblKapazitätProzent"
        Me.lblKapazitätProzent.Size = New System.Drawing.Size(140, 22)
        Me.lblKapazitätProzent.TabIndex = 6
        Me.lblKapazitätProzent.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblZeitValue
        '
        Me.lblZeitValue.BackColor = System.Drawing.Color.Transparent
        Me.lblZeitValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblZeitValue.Font = New System.Drawing.Font("Liquid Crystal", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZeitValue.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(71, Byte), Integer))
        Me.lblZeitValue.Location = New System.Drawing.Point(299, 22)
        Me.lblZeitValue.Name = "lblZeitValue"
        Me.lblZeitValue.Size = New System.Drawing.Size(142, 67)
        Me.lblZeitValue.TabIndex = 8
        Me.lblZeitValue.Text = "0"
        Me.lblZeitValue.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblVoltageValue
        '
        Me.lblVoltageValue.BackColor = System.Drawing.Color.Transparent
        Me.lblVoltageValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblVoltageValue.Font = New System.Drawing.Font("Liquid Crystal", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVoltageValue.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(71, Byte), Integer))
        Me.lblVoltageValue.ImageIndex = 0
        Me.lblVoltageValue.Location = New System.Drawing.Point(891, 22)
        Me.lblVoltageValue.Name = "lblVoltageValue"
        Me.lblVoltageValue.Size = New System.Drawing.Size(144, 67)
        Me.lblVoltageValue.TabIndex = 0
        Me.lblVoltageValue.Text = "0.00V"
        Me.lblVoltageValue.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblVoltageValue.Visible = False
        '
        'lblZeitCaption
        '
        Me.lblZeitCaption.BackColor = System.Drawing.Color.Transparent
        Me.lblZeitCaption.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZeitCaption.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(71, Byte), Integer))
        Me.lblZeitCaption.Location = New System.Drawing.Point(299, 0)
        Me.lblZeitCaption.Name = "lblZeitCaption"
        Me.lblZeitCaption.Size = New System.Drawing.Size(141, 22)
        Me.lblZeitCaption.TabIndex = 9
        Me.lblZeitCaption.Text = "Zeit (sec)"
        Me.lblZeitCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblavgVoltageValue
        '
        Me.lblavgVoltageValue.BackColor = System.Drawing.Color.Transparent
        Me.lblavgVoltageValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblavgVoltageValue.Font = New System.Drawing.Font("Liquid Crystal", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblavgVoltageValue.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(71, Byte), Integer))
        Me.lblavgVoltageValue.Location = New System.Drawing.Point(447, 22)
        Me.lblavgVoltageValue.Name = "lblavgVoltageValue"
        Me.lblavgVoltageValue.Size = New System.Drawing.Size(142, 67)
        Me.lblavgVoltageValue.TabIndex = 11
        Me.lblavgVoltageValue.Text = "0,00V"
        Me.lblavgVoltageValue.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblRiValue
        '
        Me.lblRiValue.BackColor = System.Drawing.Color.Transparent
        Me.lblRiValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblRiValue.Font = New System.Drawing.Font("Liquid Crystal", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRiValue.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(71, Byte), Integer))
        Me.lblRiValue.Location = New System.Drawing.Point(595, 22)
        Me.lblRiValue.Name = "lblRiValue"
        Me.lblRiValue.Size = New System.Drawing.Size(142, 67)
        Me.lblRiValue.TabIndex = 14
        Me.lblRiValue.Text = "0"
        Me.lblRiValue.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblVoltageCaption
        '
        Me.lblVoltageCaption.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblVoltageCaption.BackColor = System.Drawing.Color.Transparent
        Me.lblVoltageCaption.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVoltageCaption.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(71, Byte), Integer))
        Me.lblVoltageCaption.Location = New System.Drawing.Point(893, 0)
        Me.lblVoltageCaption.Name = "lblVoltageCaption"
        Me.lblVoltageCaption.Size = New System.Drawing.Size(142, 22)
        Me.lblVoltageCaption.TabIndex = 1
        Me.lblVoltageCaption.Text = "Akkuspannung"
        Me.lblVoltageCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblVoltageCaption.Visible = False
        '
        'lblAVGvoltageCaption
        '
        Me.lblAVGvoltageCaption.BackColor = System.Drawing.Color.Transparent
        Me.lblAVGvoltageCaption.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAVGvoltageCaption.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(71, Byte), Integer))
        Me.lblAVGvoltageCaption.Location = New System.Drawing.Point(447, 0)
        Me.lblAVGvoltageCaption.Name = "lblAVGvoltageCaption"
        Me.lblAVGvoltageCaption.Size = New System.Drawing.Size(141, 22)
        Me.lblAVGvoltageCaption.TabIndex = 12
        Me.lblAVGvoltageCaption.Text = "Ø Akkuspannung"
        Me.lblAVGvoltageCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStartVoltage
        '
        Me.lblStartVoltage.BackColor = System.Drawing.Color.Transparent
        Me.lblStartVoltage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblStartVoltage.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStartVoltage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(71, Byte), Integer))
        Me.lblStartVoltage.Location = New System.Drawing.Point(447, 89)
        Me.lblStartVoltage.Name = "lblStartVoltage"
        Me.lblStartVoltage.Size = New System.Drawing.Size(142, 32)
        Me.lblStartVoltage.TabIndex = 18
        Me.lblStartVoltage.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'Timer2
        '
        Me.Timer2.Interval = 1000
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "64px-result-0.png")
        Me.ImageList2.Images.SetKeyName(1, "64px-result-1.png")
        Me.ImageList2.Images.SetKeyName(2, "64px-result-2.png")
        '
        'TimerStart
        '
        Me.TimerStart.Interval = 1000
        '
        'TimerAlive
        '
        Me.TimerAlive.Interval = 3000
        '
        'Timer3
        '
        Me.Timer3.Interval = 8000
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 21.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1299, 781)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.PanelLeft)
        Me.Controls.Add(Me.PanelBottom)
        Me.Controls.Add(Me.PanelTop)
        Me.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "Form1"
        Me.Opacity = 0.99R
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "AD60 lite 1.0"
        Me.TransparencyKey = System.Drawing.Color.Fuchsia
        Me.PanelTop.ResumeLayout(False)
        Me.PanelBottom.ResumeLayout(False)
        Me.PanelLeft.ResumeLayout(False)
        Me.FormSkin1.ResumeLayout(False)
        Me.FormSkin1.PerformLayout()
        Me.FlatGroupBox1.ResumeLayout(False)
        Me.FlatGroupBox1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelMain.ResumeLayout(False)
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelChartOptions.ResumeLayout(False)
        Me.PanelChartOptions.PerformLayout()
        Me.PanelBanner.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
