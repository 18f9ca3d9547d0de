Partial Class FrmHaupt
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmHaupt))
        Me.PanLayout = New System.Windows.Forms.Panel()
        Me.PanPCDLRN = New System.Windows.Forms.Panel()
        Me.TbxFeatureName = New System.Windows.Forms.TextBox()
        Me.LblSensor = New System.Windows.Forms.Label()
        Me.CbxSensor = New System.Windows.Forms.ComboBox()
        Me.LblFeatureName = New System.Windows.Forms.Label()
        Me.LblUpperTolerance = New System.Windows.Forms.Label()
        Me.LblLowerTolerance = New System.Windows.Forms.Label()
        Me.TbxUpperTolerance = New System.Windows.Forms.TextBox()
        Me.TbxLowerTolerance = New System.Windows.Forms.TextBox()
        Me.CbxAxis = New System.Windows.Forms.ComboBox()
        Me.LblAxis = New System.Windows.Forms.Label()
        Me.LblNominal = New System.Windows.Forms.Label()
        Me.TbxNominal = New System.Windows.Forms.TextBox()
        Me.LblCommandProperties = New System.Windows.Forms.Label()
        Me.CbxFeatureType = New System.Windows.Forms.ComboBox()
        Me.CbxDataReadingType = New System.Windows.Forms.ComboBox()
        Me.LblFeatureType = New System.Windows.Forms.Label()
        Me.PicWriteCommand = New System.Windows.Forms.PictureBox()
        Me.PanTitelPCDLRN = New System.Windows.Forms.Panel()
        Me.LblPCDLRN = New System.Windows.Forms.Label()
        Me.PanInfoAbout = New System.Windows.Forms.Panel()
        Me.ValueLicenseScope = New System.Windows.Forms.Label()
        Me.LblInfoAbout = New System.Windows.Forms.Label()
        Me.LabelLicenseType = New System.Windows.Forms.Label()
        Me.ValueDongleOrEID = New System.Windows.Forms.TextBox()
        Me.LabelLicenseScope = New System.Windows.Forms.Label()
        Me.LabelLicenseFor = New System.Windows.Forms.Label()
        Me.ValueLicenseVersion = New System.Windows.Forms.Label()
        Me.LabelPlant = New System.Windows.Forms.Label()
        Me.LabelLicenseVersion = New System.Windows.Forms.Label()
        Me.LabelLicenseExpireDate = New System.Windows.Forms.Label()
        Me.ValueOrderNumber = New System.Windows.Forms.Label()
        Me.ValueCustomer = New System.Windows.Forms.Label()
        Me.LabelOrderNumber = New System.Windows.Forms.Label()
        Me.ValuePlant = New System.Windows.Forms.Label()
        Me.ValueLicenseType = New System.Windows.Forms.Label()
        Me.LabelDongleOrEID = New System.Windows.Forms.Label()
        Me.ValueELicenseExpireDate = New System.Windows.Forms.Label()
        Me.LabelCompanyName = New System.Windows.Forms.Label()
        Me.LabelProductName = New System.Windows.Forms.Label()
        Me.LabelCopyright = New System.Windows.Forms.Label()
        Me.LabelInfosAbout = New System.Windows.Forms.Label()
        Me.LabelVersion = New System.Windows.Forms.Label()
        Me.PanTitelInfoAbout = New System.Windows.Forms.Panel()
        Me.PicNewLicenseRequest = New System.Windows.Forms.PictureBox()
        Me.PanSettings = New System.Windows.Forms.Panel()
        Me.ChkWithMechanicalButton = New System.Windows.Forms.CheckBox()
        Me.DGVPortsSettings = New System.Windows.Forms.DataGridView()
        Me.Port = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Index = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.ValueType = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.LblSensoren = New System.Windows.Forms.Label()
        Me.LblSensorenCounter = New System.Windows.Forms.Label()
        Me.CbxSensorsCounter = New System.Windows.Forms.ComboBox()
        Me.PanLanguage = New System.Windows.Forms.Panel()
        Me.LblLanguage = New System.Windows.Forms.Label()
        Me.CbxLanguage = New System.Windows.Forms.ComboBox()
        Me.PanTitelSettings = New System.Windows.Forms.Panel()
        Me.LblSettings = New System.Windows.Forms.Label()
        Me.PanCOMSettings = New System.Windows.Forms.Panel()
        Me.LblCOMParameter = New System.Windows.Forms.Label()
        Me.TbxDataBits = New System.Windows.Forms.TextBox()
        Me.TbxBaudRate = New System.Windows.Forms.TextBox()
        Me.LblStopBits = New System.Windows.Forms.Label()
        Me.lblDataBits = New System.Windows.Forms.Label()
        Me.LblParity = New System.Windows.Forms.Label()
        Me.LblBaudRate = New System.Windows.Forms.Label()
        Me.CbxHandshakes = New System.Windows.Forms.ComboBox()
        Me.lblHandshakes = New System.Windows.Forms.Label()
        Me.CbxStopBits = New System.Windows.Forms.ComboBox()
        Me.CbxParity = New System.Windows.Forms.ComboBox()
        Me.PanHome = New System.Windows.Forms.Panel()
        Me.PanMeasurementValues = New System.Windows.Forms.Panel()
        Me.DGVMeasurementData = New System.Windows.Forms.DataGridView()
        Me.Value = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Checked = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.LblMeasurementData = New System.Windows.Forms.Label()
        Me.PanReading = New System.Windows.Forms.Panel()
        Me.PicWaitForMeasurementData = New System.Windows.Forms.PictureBox()
        Me.PicReadForMeasurementData = New System.Windows.Forms.PictureBox()
        Me.PanTitelHome = New System.Windows.Forms.Panel()
        Me.LblHome = New System.Windows.Forms.Label()
        Me.PanMenue = New System.Windows.Forms.Panel()
        Me.PanPicInfoAbout = New System.Windows.Forms.Panel()
        Me.PicInfoAbout = New System.Windows.Forms.PictureBox()
        Me.PanPicPCDMIS = New System.Windows.Forms.Panel()
        Me.PicPCDLRN = New System.Windows.Forms.PictureBox()
        Me.PanPicSettings = New System.Windows.Forms.Panel()
        Me.PicSettings = New System.Windows.Forms.PictureBox()
        Me.PanPicHome = New System.Windows.Forms.Panel()
        Me.PicHome = New System.Windows.Forms.PictureBox()
        Me.SaveFile = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFile = New System.Windows.Forms.OpenFileDialog()
        Me.taskmenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.myToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanLayout.SuspendLayout()
        Me.PanPCDLRN.SuspendLayout()
        CType(Me.PicWriteCommand, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanTitelPCDLRN.SuspendLayout()
        Me.PanInfoAbout.SuspendLayout()
        Me.PanTitelInfoAbout.SuspendLayout()
        CType(Me.PicNewLicenseRequest, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanSettings.SuspendLayout()
        CType(Me.DGVPortsSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanLanguage.SuspendLayout()
        Me.PanTitelSettings.SuspendLayout()
        Me.PanCOMSettings.SuspendLayout()
        Me.PanHome.SuspendLayout()
        Me.PanMeasurementValues.SuspendLayout()
        CType(Me.DGVMeasurementData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanReading.SuspendLayout()
        CType(Me.PicWaitForMeasurementData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicReadForMeasurementData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanTitelHome.SuspendLayout()
        Me.PanMenue.SuspendLayout()
        Me.PanPicInfoAbout.SuspendLayout()
        CType(Me.PicInfoAbout, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanPicPCDMIS.SuspendLayout()
        CType(Me.PicPCDLRN, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanPicSettings.SuspendLayout()
        CType(Me.PicSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanPicHome.SuspendLayout()
        CType(Me.PicHome, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanLayout
        '
        Me.PanLayout.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.PanLayout.Controls.Add(Me.PanPCDLRN)
        Me.PanLayout.Controls.Add(Me.PanInfoAbout)
        Me.PanLayout.Controls.Add(Me.PanSettings)
        Me.PanLayout.Controls.Add(Me.PanHome)
        Me.PanLayout.Controls.Add(Me.PanMenue)
        Me.PanLayout.Location = New System.Drawing.Point(0, 0)
        Me.PanLayout.Name = "PanLayout"
        Me.PanLayout.Size = New System.Drawing.Size(1481, 461)
        Me.PanLayout.TabIndex = 1
        '
        'PanPCDLRN
        '
        Me.PanPCDLRN.Controls.Add(Me.TbxFeatureName)
        Me.PanPCDLRN.Controls.Add(Me.LblSensor)
        Me.PanPCDLRN.Controls.Add(Me.CbxSensor)
        Me.PanPCDLRN.Controls.Add(Me.LblFeatureName)
        Me.PanPCDLRN.Controls.Add(Me.LblUpperTolerance)
        Me.PanPCDLRN.Controls.Add(Me.LblLowerTolerance)
        Me.PanPCDLRN.Controls.Add(Me.TbxUpperTolerance)
        Me.PanPCDLRN.Controls.Add(Me.TbxLowerTolerance)
        Me.PanPCDLRN.Controls.Add(Me.CbxAxis)
        Me.PanPCDLRN.Controls.Add(Me.LblAxis)
        Me.PanPCDLRN.Controls.Add(Me.LblNominal)
        Me.PanPCDLRN.Controls.Add(Me.TbxNominal)
        Me.PanPCDLRN.Controls.Add(Me.LblCommandProperties)
        Me.PanPCDLRN.Controls.Add(Me.CbxFeatureType)
        Me.PanPCDLRN.Controls.Add(Me.CbxDataReadingType)
        Me.PanPCDLRN.Controls.Add(Me.LblFeatureType)
        Me.PanPCDLRN.Controls.Add(Me.PicWriteCommand)
        Me.PanPCDLRN.Controls.Add(Me.PanTitelPCDLRN)
        Me.PanPCDLRN.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanPCDLRN.Location = New System.Drawing.Point(1100, 0)
        Me.PanPCDLRN.Name = "PanPCDLRN"
        Me.PanPCDLRN.Size = New System.Drawing.Size(350, 461)
        Me.PanPCDLRN.TabIndex = 3
        Me.PanPCDLRN.Visible = False
        '
        'TbxFeatureName
        '
        Me.TbxFeatureName.BackColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.TbxFeatureName.ForeColor = System.Drawing.Color.White
        Me.TbxFeatureName.Location = New System.Drawing.Point(235, 277)
        Me.TbxFeatureName.Name = "TbxFeatureName"
        Me.TbxFeatureName.Size = New System.Drawing.Size(110, 25)
        Me.TbxFeatureName.TabIndex = 113
        Me.TbxFeatureName.Text = "E"
        '
        'LblSensor
        '
        Me.LblSensor.Location = New System.Drawing.Point(7, 94)
        Me.LblSensor.Name = "LblSensor"
        Me.LblSensor.Size = New System.Drawing.Size(222, 18)
        Me.LblSensor.TabIndex = 111
        Me.LblSensor.Text = "Vom Sensor_"
        '
        'CbxSensor
        '
        Me.CbxSensor.BackColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.CbxSensor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbxSensor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CbxSensor.ForeColor = System.Drawing.Color.White
        Me.CbxSensor.FormattingEnabled = True
        Me.CbxSensor.Location = New System.Drawing.Point(235, 91)
        Me.CbxSensor.Name = "CbxSensor"
        Me.CbxSensor.Size = New System.Drawing.Size(110, 26)
        Me.CbxSensor.TabIndex = 110
        '
        'LblFeatureName
        '
        Me.LblFeatureName.Location = New System.Drawing.Point(7, 283)
        Me.LblFeatureName.Name = "LblFeatureName"
        Me.LblFeatureName.Size = New System.Drawing.Size(222, 18)
        Me.LblFeatureName.TabIndex = 112
        Me.LblFeatureName.Text = "Feature name_"
        '
        'LblUpperTolerance
        '
        Me.LblUpperTolerance.Location = New System.Drawing.Point(7, 249)
        Me.LblUpperTolerance.Name = "LblUpperTolerance"
        Me.LblUpperTolerance.Size = New System.Drawing.Size(222, 18)
        Me.LblUpperTolerance.TabIndex = 109
        Me.LblUpperTolerance.Text = "Upper tolerance_"
        '
        'LblLowerTolerance
        '
        Me.LblLowerTolerance.Location = New System.Drawing.Point(7, 219)
        Me.LblLowerTolerance.Name = "LblLowerTolerance"
        Me.LblLowerTolerance.Size = New System.Drawing.Size(222, 18)
        Me.LblLowerTolerance.TabIndex = 108
        Me.LblLowerTolerance.Text = "Lower tolerance_"
        '
        'TbxUpperTolerance
        '
        Me.TbxUpperTolerance.BackColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.TbxUpperTolerance.ForeColor = System.Drawing.Color.White
        Me.TbxUpperTolerance.Location = New System.Drawing.Point(235, 246)
        Me.TbxUpperTolerance.Name = "TbxUpperTolerance"
        Me.TbxUpperTolerance.Size = New System.Drawing.Size(110, 25)
        Me.TbxUpperTolerance.TabIndex = 107
        Me.TbxUpperTolerance.Text = "0"
        '
        'TbxLowerTolerance
        '
        Me.TbxLowerTolerance.BackColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.TbxLowerTolerance.ForeColor = System.Drawing.Color.White
        Me.TbxLowerTolerance.Location = New System.Drawing.Point(235, 216)
        Me.TbxLowerTolerance.Name = "TbxLowerTolerance"
        Me.TbxLowerTolerance.Size = New System.Drawing.Size(110, 25)
        Me.TbxLowerTolerance.TabIndex = 106
        Me.TbxLowerTolerance.Text = "0"
        '
        'CbxAxis
        '
        Me.CbxAxis.BackColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.CbxAxis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbxAxis.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CbxAxis.ForeColor = System.Drawing.Color.White
        Me.CbxAxis.FormattingEnabled = True
        Me.CbxAxis.Location = New System.Drawing.Point(235, 154)
        Me.CbxAxis.Name = "CbxAxis"
        Me.CbxAxis.Size = New System.Drawing.Size(110, 26)
        Me.CbxAxis.TabIndex = 105
        '
        'LblAxis
        '
        Me.LblAxis.Location = New System.Drawing.Point(7, 157)
        Me.LblAxis.Name = "LblAxis"
        Me.LblAxis.Size = New System.Drawing.Size(222, 18)
        Me.LblAxis.TabIndex = 104
        Me.LblAxis.Text = "Axis_"
        '
        'LblNominal
        '
        Me.LblNominal.Location = New System.Drawing.Point(7, 189)
        Me.LblNominal.Name = "LblNominal"
        Me.LblNominal.Size = New System.Drawing.Size(222, 18)
        Me.LblNominal.TabIndex = 103
        Me.LblNominal.Text = "Nominal_"
        '
        'TbxNominal
        '
        Me.TbxNominal.BackColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.TbxNominal.ForeColor = System.Drawing.Color.White
        Me.TbxNominal.Location = New System.Drawing.Point(235, 186)
        Me.TbxNominal.Name = "TbxNominal"
        Me.TbxNominal.Size = New System.Drawing.Size(110, 25)
        Me.TbxNominal.TabIndex = 95
        Me.TbxNominal.Text = "0"
        '
        'LblCommandProperties
        '
        Me.LblCommandProperties.AutoSize = True
        Me.LblCommandProperties.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCommandProperties.Location = New System.Drawing.Point(6, 39)
        Me.LblCommandProperties.Name = "LblCommandProperties"
        Me.LblCommandProperties.Size = New System.Drawing.Size(151, 18)
        Me.LblCommandProperties.TabIndex = 102
        Me.LblCommandProperties.Text = "Command Properties_"
        '
        'CbxFeatureType
        '
        Me.CbxFeatureType.BackColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.CbxFeatureType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbxFeatureType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CbxFeatureType.ForeColor = System.Drawing.Color.White
        Me.CbxFeatureType.FormattingEnabled = True
        Me.CbxFeatureType.Location = New System.Drawing.Point(235, 122)
        Me.CbxFeatureType.Name = "CbxFeatureType"
        Me.CbxFeatureType.Size = New System.Drawing.Size(110, 26)
        Me.CbxFeatureType.TabIndex = 101
        '
        'CbxDataReadingType
        '
        Me.CbxDataReadingType.BackColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.CbxDataReadingType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbxDataReadingType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CbxDataReadingType.ForeColor = System.Drawing.Color.White
        Me.CbxDataReadingType.FormattingEnabled = True
        Me.CbxDataReadingType.Location = New System.Drawing.Point(6, 60)
        Me.CbxDataReadingType.Name = "CbxDataReadingType"
        Me.CbxDataReadingType.Size = New System.Drawing.Size(339, 26)
        Me.CbxDataReadingType.TabIndex = 101
        '
        'LblFeatureType
        '
        Me.LblFeatureType.Location = New System.Drawing.Point(7, 125)
        Me.LblFeatureType.Name = "LblFeatureType"
        Me.LblFeatureType.Size = New System.Drawing.Size(222, 18)
        Me.LblFeatureType.TabIndex = 90
        Me.LblFeatureType.Text = "Feature type_"
        '
        'PicWriteCommand
        '
        Me.PicWriteCommand.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicWriteCommand.Image = My.Resources.Resources.Schreiben
        Me.PicWriteCommand.InitialImage = Nothing
        Me.PicWriteCommand.Location = New System.Drawing.Point(93, 325)
        Me.PicWriteCommand.Margin = New System.Windows.Forms.Padding(5)
        Me.PicWriteCommand.Name = "PicWriteCommand"
        Me.PicWriteCommand.Padding = New System.Windows.Forms.Padding(8)
        Me.PicWriteCommand.Size = New System.Drawing.Size(165, 129)
        Me.PicWriteCommand.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicWriteCommand.TabIndex = 100
        Me.PicWriteCommand.TabStop = False
        '
        'PanTitelPCDLRN
        '
        Me.PanTitelPCDLRN.BackColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.PanTitelPCDLRN.Controls.Add(Me.LblPCDLRN)
        Me.PanTitelPCDLRN.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanTitelPCDLRN.Location = New System.Drawing.Point(0, 0)
        Me.PanTitelPCDLRN.Name = "PanTitelPCDLRN"
        Me.PanTitelPCDLRN.Size = New System.Drawing.Size(350, 30)
        Me.PanTitelPCDLRN.TabIndex = 97
        '
        'LblPCDLRN
        '
        Me.LblPCDLRN.BackColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.LblPCDLRN.Font = New System.Drawing.Font("Open Sans", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPCDLRN.Location = New System.Drawing.Point(2, 2)
        Me.LblPCDLRN.Margin = New System.Windows.Forms.Padding(0)
        Me.LblPCDLRN.Name = "LblPCDLRN"
        Me.LblPCDLRN.Size = New System.Drawing.Size(346, 26)
        Me.LblPCDLRN.TabIndex = 1
        Me.LblPCDLRN.Text = "PCDMIS_"
        Me.LblPCDLRN.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanInfoAbout
        '
        Me.PanInfoAbout.Controls.Add(Me.ValueLicenseScope)
        Me.PanInfoAbout.Controls.Add(Me.LblInfoAbout)
        Me.PanInfoAbout.Controls.Add(Me.LabelLicenseType)
        Me.PanInfoAbout.Controls.Add(Me.ValueDongleOrEID)
        Me.PanInfoAbout.Controls.Add(Me.LabelLicenseScope)
        Me.PanInfoAbout.Controls.Add(Me.LabelLicenseFor)
        Me.PanInfoAbout.Controls.Add(Me.ValueLicenseVersion)
        Me.PanInfoAbout.Controls.Add(Me.LabelPlant)
        Me.PanInfoAbout.Controls.Add(Me.LabelLicenseVersion)
        Me.PanInfoAbout.Controls.Add(Me.LabelLicenseExpireDate)
        Me.PanInfoAbout.Controls.Add(Me.ValueOrderNumber)
        Me.PanInfoAbout.Controls.Add(Me.ValueCustomer)
        Me.PanInfoAbout.Controls.Add(Me.LabelOrderNumber)
        Me.PanInfoAbout.Controls.Add(Me.ValuePlant)
        Me.PanInfoAbout.Controls.Add(Me.ValueLicenseType)
        Me.PanInfoAbout.Controls.Add(Me.LabelDongleOrEID)
        Me.PanInfoAbout.Controls.Add(Me.ValueELicenseExpireDate)
        Me.PanInfoAbout.Controls.Add(Me.LabelCompanyName)
        Me.PanInfoAbout.Controls.Add(Me.LabelProductName)
        Me.PanInfoAbout.Controls.Add(Me.LabelCopyright)
        Me.PanInfoAbout.Controls.Add(Me.LabelInfosAbout)
        Me.PanInfoAbout.Controls.Add(Me.LabelVersion)
        Me.PanInfoAbout.Controls.Add(Me.PanTitelInfoAbout)
        Me.PanInfoAbout.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanInfoAbout.Location = New System.Drawing.Point(750, 0)
        Me.PanInfoAbout.Name = "PanInfoAbout"
        Me.PanInfoAbout.Size = New System.Drawing.Size(350, 461)
        Me.PanInfoAbout.TabIndex = 4
        Me.PanInfoAbout.Visible = False
        '
        'ValueLicenseScope
        '
        Me.ValueLicenseScope.Font = New System.Drawing.Font("Open Sans", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ValueLicenseScope.ForeColor = System.Drawing.Color.White
        Me.ValueLicenseScope.Location = New System.Drawing.Point(176, 439)
        Me.ValueLicenseScope.Name = "ValueLicenseScope"
        Me.ValueLicenseScope.Size = New System.Drawing.Size(168, 15)
        Me.ValueLicenseScope.TabIndex = 118
        Me.ValueLicenseScope.Text = "Ablaufdatum_"
        '
        'LblInfoAbout
        '
        Me.LblInfoAbout.BackColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.LblInfoAbout.Font = New System.Drawing.Font("Open Sans", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblInfoAbout.Location = New System.Drawing.Point(2, 2)
        Me.LblInfoAbout.Margin = New System.Windows.Forms.Padding(0)
        Me.LblInfoAbout.Name = "LblInfoAbout"
        Me.LblInfoAbout.Size = New System.Drawing.Size(314, 26)
        Me.LblInfoAbout.TabIndex = 2
        Me.LblInfoAbout.Text = "Info About_"
        Me.LblInfoAbout.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelLicenseType
        '
        Me.LabelLicenseType.AutoSize = True
        Me.LabelLicenseType.Font = New System.Drawing.Font("Open Sans", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLicenseType.ForeColor = System.Drawing.Color.White
        Me.LabelLicenseType.Location = New System.Drawing.Point(6, 358)
        Me.LabelLicenseType.Name = "LabelLicenseType"
        Me.LabelLicenseType.Size = New System.Drawing.Size(49, 13)
        Me.LabelLicenseType.TabIndex = 105
        Me.LabelLicenseType.Text = "Lizenzart_"
        '
        'ValueDongleOrEID
        '
        Me.ValueDongleOrEID.BackColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.ValueDongleOrEID.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ValueDongleOrEID.Font = New System.Drawing.Font("Open Sans", 6.75!)
        Me.ValueDongleOrEID.ForeColor = System.Drawing.Color.White
        Me.ValueDongleOrEID.Location = New System.Drawing.Point(179, 390)
        Me.ValueDongleOrEID.Name = "ValueDongleOrEID"
        Me.ValueDongleOrEID.Size = New System.Drawing.Size(168, 13)
        Me.ValueDongleOrEID.TabIndex = 96
        Me.ValueDongleOrEID.Text = "Dongle Or EID_"
        '
        'LabelLicenseScope
        '
        Me.LabelLicenseScope.AutoSize = True
        Me.LabelLicenseScope.Font = New System.Drawing.Font("Open Sans", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLicenseScope.ForeColor = System.Drawing.Color.White
        Me.LabelLicenseScope.Location = New System.Drawing.Point(6, 439)
        Me.LabelLicenseScope.Name = "LabelLicenseScope"
        Me.LabelLicenseScope.Size = New System.Drawing.Size(70, 13)
        Me.LabelLicenseScope.TabIndex = 117
        Me.LabelLicenseScope.Text = "Lizenzumfang_"
        '
        'LabelLicenseFor
        '
        Me.LabelLicenseFor.AutoSize = True
        Me.LabelLicenseFor.Font = New System.Drawing.Font("Open Sans", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLicenseFor.ForeColor = System.Drawing.Color.White
        Me.LabelLicenseFor.Location = New System.Drawing.Point(6, 325)
        Me.LabelLicenseFor.Name = "LabelLicenseFor"
        Me.LabelLicenseFor.Size = New System.Drawing.Size(52, 13)
        Me.LabelLicenseFor.TabIndex = 103
        Me.LabelLicenseFor.Text = "Lizenz für_"
        '
        'ValueLicenseVersion
        '
        Me.ValueLicenseVersion.Font = New System.Drawing.Font("Open Sans", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ValueLicenseVersion.ForeColor = System.Drawing.Color.White
        Me.ValueLicenseVersion.Location = New System.Drawing.Point(176, 422)
        Me.ValueLicenseVersion.Name = "ValueLicenseVersion"
        Me.ValueLicenseVersion.Size = New System.Drawing.Size(168, 15)
        Me.ValueLicenseVersion.TabIndex = 116
        Me.ValueLicenseVersion.Text = "Ablaufdatum_"
        '
        'LabelPlant
        '
        Me.LabelPlant.AutoSize = True
        Me.LabelPlant.Font = New System.Drawing.Font("Open Sans", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelPlant.ForeColor = System.Drawing.Color.White
        Me.LabelPlant.Location = New System.Drawing.Point(6, 342)
        Me.LabelPlant.Name = "LabelPlant"
        Me.LabelPlant.Size = New System.Drawing.Size(33, 13)
        Me.LabelPlant.TabIndex = 104
        Me.LabelPlant.Text = "Werk_"
        '
        'LabelLicenseVersion
        '
        Me.LabelLicenseVersion.AutoSize = True
        Me.LabelLicenseVersion.Font = New System.Drawing.Font("Open Sans", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLicenseVersion.ForeColor = System.Drawing.Color.White
        Me.LabelLicenseVersion.Location = New System.Drawing.Point(7, 422)
        Me.LabelLicenseVersion.Name = "LabelLicenseVersion"
        Me.LabelLicenseVersion.Size = New System.Drawing.Size(68, 13)
        Me.LabelLicenseVersion.TabIndex = 115
        Me.LabelLicenseVersion.Text = "Lizenzversion_"
        '
        'LabelLicenseExpireDate
        '
        Me.LabelLicenseExpireDate.AutoSize = True
        Me.LabelLicenseExpireDate.Font = New System.Drawing.Font("Open Sans", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLicenseExpireDate.ForeColor = System.Drawing.Color.White
        Me.LabelLicenseExpireDate.Location = New System.Drawing.Point(6, 374)
        Me.LabelLicenseExpireDate.Name = "LabelLicenseExpireDate"
        Me.LabelLicenseExpireDate.Size = New System.Drawing.Size(67, 13)
        Me.LabelLicenseExpireDate.TabIndex = 106
        Me.LabelLicenseExpireDate.Text = "Ablaufdatum_"
        '
        'ValueOrderNumber
        '
        Me.ValueOrderNumber.Font = New System.Drawing.Font("Open Sans", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ValueOrderNumber.ForeColor = System.Drawing.Color.White
        Me.ValueOrderNumber.Location = New System.Drawing.Point(176, 406)
        Me.ValueOrderNumber.Name = "ValueOrderNumber"
        Me.ValueOrderNumber.Size = New System.Drawing.Size(168, 15)
        Me.ValueOrderNumber.TabIndex = 114
        Me.ValueOrderNumber.Text = "Ablaufdatum_"
        '
        'ValueCustomer
        '
        Me.ValueCustomer.Font = New System.Drawing.Font("Open Sans", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ValueCustomer.ForeColor = System.Drawing.Color.White
        Me.ValueCustomer.Location = New System.Drawing.Point(176, 325)
        Me.ValueCustomer.Name = "ValueCustomer"
        Me.ValueCustomer.Size = New System.Drawing.Size(168, 15)
        Me.ValueCustomer.TabIndex = 107
        Me.ValueCustomer.Text = "Lizenz für_"
        '
        'LabelOrderNumber
        '
        Me.LabelOrderNumber.AutoSize = True
        Me.LabelOrderNumber.Font = New System.Drawing.Font("Open Sans", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelOrderNumber.ForeColor = System.Drawing.Color.White
        Me.LabelOrderNumber.Location = New System.Drawing.Point(6, 406)
        Me.LabelOrderNumber.Name = "LabelOrderNumber"
        Me.LabelOrderNumber.Size = New System.Drawing.Size(84, 13)
        Me.LabelOrderNumber.TabIndex = 113
        Me.LabelOrderNumber.Text = "Auftragsnummer_"
        '
        'ValuePlant
        '
        Me.ValuePlant.Font = New System.Drawing.Font("Open Sans", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ValuePlant.ForeColor = System.Drawing.Color.White
        Me.ValuePlant.Location = New System.Drawing.Point(176, 342)
        Me.ValuePlant.Name = "ValuePlant"
        Me.ValuePlant.Size = New System.Drawing.Size(168, 15)
        Me.ValuePlant.TabIndex = 108
        Me.ValuePlant.Text = "Werkname_"
        '
        'ValueLicenseType
        '
        Me.ValueLicenseType.Font = New System.Drawing.Font("Open Sans", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ValueLicenseType.ForeColor = System.Drawing.Color.White
        Me.ValueLicenseType.Location = New System.Drawing.Point(176, 358)
        Me.ValueLicenseType.Name = "ValueLicenseType"
        Me.ValueLicenseType.Size = New System.Drawing.Size(168, 15)
        Me.ValueLicenseType.TabIndex = 109
        Me.ValueLicenseType.Text = "Lizenzart_"
        '
        'LabelDongleOrEID
        '
        Me.LabelDongleOrEID.AutoSize = True
        Me.LabelDongleOrEID.Font = New System.Drawing.Font("Open Sans", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelDongleOrEID.ForeColor = System.Drawing.Color.White
        Me.LabelDongleOrEID.Location = New System.Drawing.Point(6, 390)
        Me.LabelDongleOrEID.Name = "LabelDongleOrEID"
        Me.LabelDongleOrEID.Size = New System.Drawing.Size(53, 13)
        Me.LabelDongleOrEID.TabIndex = 111
        Me.LabelDongleOrEID.Text = "Dongle ID_"
        '
        'ValueELicenseExpireDate
        '
        Me.ValueELicenseExpireDate.Font = New System.Drawing.Font("Open Sans", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ValueELicenseExpireDate.ForeColor = System.Drawing.Color.White
        Me.ValueELicenseExpireDate.Location = New System.Drawing.Point(176, 374)
        Me.ValueELicenseExpireDate.Name = "ValueELicenseExpireDate"
        Me.ValueELicenseExpireDate.Size = New System.Drawing.Size(168, 15)
        Me.ValueELicenseExpireDate.TabIndex = 110
        Me.ValueELicenseExpireDate.Text = "Ablaufdatum_"
        '
        'LabelCompanyName
        '
        Me.LabelCompanyName.Font = New System.Drawing.Font("Open Sans", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCompanyName.ForeColor = System.Drawing.Color.White
        Me.LabelCompanyName.Location = New System.Drawing.Point(6, 108)
        Me.LabelCompanyName.Name = "LabelCompanyName"
        Me.LabelCompanyName.Size = New System.Drawing.Size(338, 20)
        Me.LabelCompanyName.TabIndex = 102
        Me.LabelCompanyName.Text = "Firmenname_"
        '
        'LabelProductName
        '
        Me.LabelProductName.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelProductName.ForeColor = System.Drawing.Color.White
        Me.LabelProductName.Location = New System.Drawing.Point(6, 39)
        Me.LabelProductName.Name = "LabelProductName"
        Me.LabelProductName.Size = New System.Drawing.Size(338, 20)
        Me.LabelProductName.TabIndex = 99
        Me.LabelProductName.Text = "DallavelTwin_"
        '
        'LabelCopyright
        '
        Me.LabelCopyright.Font = New System.Drawing.Font("Open Sans", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCopyright.ForeColor = System.Drawing.Color.White
        Me.LabelCopyright.Location = New System.Drawing.Point(6, 84)
        Me.LabelCopyright.Name = "LabelCopyright"
        Me.LabelCopyright.Size = New System.Drawing.Size(338, 20)
        Me.LabelCopyright.TabIndex = 101
        Me.LabelCopyright.Text = "Copyr..."
        '
        'LabelInfosAbout
        '
        Me.LabelInfosAbout.Font = New System.Drawing.Font("Open Sans", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelInfosAbout.ForeColor = System.Drawing.Color.White
        Me.LabelInfosAbout.Location = New System.Drawing.Point(6, 131)
        Me.LabelInfosAbout.Name = "LabelInfosAbout"
        Me.LabelInfosAbout.Size = New System.Drawing.Size(338, 183)
        Me.LabelInfosAbout.TabIndex = 98
        Me.LabelInfosAbout.Text = "xxxxxXXX_"
        '
        'LabelVersion
        '
        Me.LabelVersion.Font = New System.Drawing.Font("Open Sans", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelVersion.ForeColor = System.Drawing.Color.White
        Me.LabelVersion.Location = New System.Drawing.Point(7, 62)
        Me.LabelVersion.Name = "LabelVersion"
        Me.LabelVersion.Size = New System.Drawing.Size(338, 20)
        Me.LabelVersion.TabIndex = 100
        Me.LabelVersion.Text = "Version_"
        '
        'PanTitelInfoAbout
        '
        Me.PanTitelInfoAbout.BackColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.PanTitelInfoAbout.Controls.Add(Me.PicNewLicenseRequest)
        Me.PanTitelInfoAbout.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanTitelInfoAbout.Location = New System.Drawing.Point(0, 0)
        Me.PanTitelInfoAbout.Name = "PanTitelInfoAbout"
        Me.PanTitelInfoAbout.Size = New System.Drawing.Size(350, 30)
        Me.PanTitelInfoAbout.TabIndex = 97
        '
        'PicNewLicenseRequest
        '
        Me.PicNewLicenseRequest.BackColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.PicNewLicenseRequest.Image = My.Resources.Resources.Schreiben
        Me.PicNewLicenseRequest.InitialImage = Nothing
        Me.PicNewLicenseRequest.Location = New System.Drawing.Point(321, 2)
        Me.PicNewLicenseRequest.Margin = New System.Windows.Forms.Padding(5)
        Me.PicNewLicenseRequest.Name = "PicNewLicenseRequest"
        Me.PicNewLicenseRequest.Padding = New System.Windows.Forms.Padding(8)
        Me.PicNewLicenseRequest.Size = New System.Drawing.Size(26, 26)
        Me.PicNewLicenseRequest.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicNewLicenseRequest.TabIndex = 114
        Me.PicNewLicenseRequest.TabStop = False
        '
        'PanSettings
        '
        Me.PanSettings.Controls.Add(Me.ChkWithMechanicalButton)
        Me.PanSettings.Controls.Add(Me.DGVPortsSettings)
        Me.PanSettings.Controls.Add(Me.LblSensoren)
        Me.PanSettings.Controls.Add(Me.LblSensorenCounter)
        Me.PanSettings.Controls.Add(Me.CbxSensorsCounter)
        Me.PanSettings.Controls.Add(Me.PanLanguage)
        Me.PanSettings.Controls.Add(Me.PanTitelSettings)
        Me.PanSettings.Controls.Add(Me.PanCOMSettings)
        Me.PanSettings.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanSettings.Location = New System.Drawing.Point(400, 0)
        Me.PanSettings.Name = "PanSettings"
        Me.PanSettings.Size = New System.Drawing.Size(350, 461)
        Me.PanSettings.TabIndex = 2
        Me.PanSettings.Visible = False
        '
        'ChkWithMechanicalButton
        '
        Me.ChkWithMechanicalButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ChkWithMechanicalButton.Location = New System.Drawing.Point(10, 288)
        Me.ChkWithMechanicalButton.Name = "ChkWithMechanicalButton"
        Me.ChkWithMechanicalButton.Size = New System.Drawing.Size(270, 26)
        Me.ChkWithMechanicalButton.TabIndex = 103
        Me.ChkWithMechanicalButton.Text = "With mechanical button_"
        Me.ChkWithMechanicalButton.UseVisualStyleBackColor = True
        '
        'DGVPortsSettings
        '
        Me.DGVPortsSettings.AllowUserToAddRows = False
        Me.DGVPortsSettings.AllowUserToDeleteRows = False
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle18.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle18.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVPortsSettings.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle18
        Me.DGVPortsSettings.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVPortsSettings.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Port, Me.Index, Me.ValueType})
        Me.DGVPortsSettings.Location = New System.Drawing.Point(6, 342)
        Me.DGVPortsSettings.Name = "DGVPortsSettings"
        Me.DGVPortsSettings.Size = New System.Drawing.Size(336, 112)
        Me.DGVPortsSettings.TabIndex = 102
        '
        'Port
        '
        Me.Port.FillWeight = 250.0!
        Me.Port.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Port.HeaderText = "Port_"
        Me.Port.Name = "Port"
        '
        'Index
        '
        Me.Index.FillWeight = 50.0!
        Me.Index.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Index.HeaderText = "Index_"
        Me.Index.Name = "Index"
        '
        'ValueType
        '
        Me.ValueType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ValueType.HeaderText = "ValueType_"
        Me.ValueType.Name = "ValueType"
        '
        'LblSensoren
        '
        Me.LblSensoren.AutoSize = True
        Me.LblSensoren.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblSensoren.Location = New System.Drawing.Point(7, 267)
        Me.LblSensoren.Name = "LblSensoren"
        Me.LblSensoren.Size = New System.Drawing.Size(74, 18)
        Me.LblSensoren.TabIndex = 101
        Me.LblSensoren.Text = "Sensoren_"
        '
        'LblSensorenCounter
        '
        Me.LblSensorenCounter.Location = New System.Drawing.Point(7, 317)
        Me.LblSensorenCounter.Name = "LblSensorenCounter"
        Me.LblSensorenCounter.Size = New System.Drawing.Size(222, 18)
        Me.LblSensorenCounter.TabIndex = 100
        Me.LblSensorenCounter.Text = "Sensoren Anzahl_"
        '
        'CbxSensorsCounter
        '
        Me.CbxSensorsCounter.BackColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.CbxSensorsCounter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbxSensorsCounter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CbxSensorsCounter.ForeColor = System.Drawing.Color.White
        Me.CbxSensorsCounter.FormattingEnabled = True
        Me.CbxSensorsCounter.Location = New System.Drawing.Point(235, 314)
        Me.CbxSensorsCounter.Name = "CbxSensorsCounter"
        Me.CbxSensorsCounter.Size = New System.Drawing.Size(104, 26)
        Me.CbxSensorsCounter.TabIndex = 99
        '
        'PanLanguage
        '
        Me.PanLanguage.Controls.Add(Me.LblLanguage)
        Me.PanLanguage.Controls.Add(Me.CbxLanguage)
        Me.PanLanguage.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanLanguage.Location = New System.Drawing.Point(0, 30)
        Me.PanLanguage.Name = "PanLanguage"
        Me.PanLanguage.Size = New System.Drawing.Size(350, 44)
        Me.PanLanguage.TabIndex = 98
        '
        'LblLanguage
        '
        Me.LblLanguage.AutoSize = True
        Me.LblLanguage.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblLanguage.Location = New System.Drawing.Point(6, 9)
        Me.LblLanguage.Name = "LblLanguage"
        Me.LblLanguage.Size = New System.Drawing.Size(76, 18)
        Me.LblLanguage.TabIndex = 95
        Me.LblLanguage.Text = "Language_"
        '
        'CbxLanguage
        '
        Me.CbxLanguage.BackColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.CbxLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbxLanguage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CbxLanguage.ForeColor = System.Drawing.Color.White
        Me.CbxLanguage.FormattingEnabled = True
        Me.CbxLanguage.Location = New System.Drawing.Point(107, 6)
        Me.CbxLanguage.Name = "CbxLanguage"
        Me.CbxLanguage.Size = New System.Drawing.Size(237, 26)
        Me.CbxLanguage.TabIndex = 90
        '
        'PanTitelSettings
        '
        Me.PanTitelSettings.BackColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.PanTitelSettings.Controls.Add(Me.LblSettings)
        Me.PanTitelSettings.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanTitelSettings.Location = New System.Drawing.Point(0, 0)
        Me.PanTitelSettings.Name = "PanTitelSettings"
        Me.PanTitelSettings.Size = New System.Drawing.Size(350, 30)
        Me.PanTitelSettings.TabIndex = 97
        '
        'LblSettings
        '
        Me.LblSettings.BackColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.LblSettings.Font = New System.Drawing.Font("Open Sans", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblSettings.Location = New System.Drawing.Point(2, 2)
        Me.LblSettings.Margin = New System.Windows.Forms.Padding(0)
        Me.LblSettings.Name = "LblSettings"
        Me.LblSettings.Size = New System.Drawing.Size(346, 26)
        Me.LblSettings.TabIndex = 1
        Me.LblSettings.Text = "Settings_"
        Me.LblSettings.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanCOMSettings
        '
        Me.PanCOMSettings.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanCOMSettings.Controls.Add(Me.LblCOMParameter)
        Me.PanCOMSettings.Controls.Add(Me.TbxDataBits)
        Me.PanCOMSettings.Controls.Add(Me.TbxBaudRate)
        Me.PanCOMSettings.Controls.Add(Me.LblStopBits)
        Me.PanCOMSettings.Controls.Add(Me.lblDataBits)
        Me.PanCOMSettings.Controls.Add(Me.LblParity)
        Me.PanCOMSettings.Controls.Add(Me.LblBaudRate)
        Me.PanCOMSettings.Controls.Add(Me.CbxHandshakes)
        Me.PanCOMSettings.Controls.Add(Me.lblHandshakes)
        Me.PanCOMSettings.Controls.Add(Me.CbxStopBits)
        Me.PanCOMSettings.Controls.Add(Me.CbxParity)
        Me.PanCOMSettings.Location = New System.Drawing.Point(0, 74)
        Me.PanCOMSettings.Name = "PanCOMSettings"
        Me.PanCOMSettings.Size = New System.Drawing.Size(350, 187)
        Me.PanCOMSettings.TabIndex = 4
        '
        'LblCOMParameter
        '
        Me.LblCOMParameter.AutoSize = True
        Me.LblCOMParameter.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCOMParameter.Location = New System.Drawing.Point(6, 10)
        Me.LblCOMParameter.Name = "LblCOMParameter"
        Me.LblCOMParameter.Size = New System.Drawing.Size(117, 18)
        Me.LblCOMParameter.TabIndex = 97
        Me.LblCOMParameter.Text = "COM Parameter_"
        '
        'TbxDataBits
        '
        Me.TbxDataBits.BackColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.TbxDataBits.ForeColor = System.Drawing.Color.White
        Me.TbxDataBits.Location = New System.Drawing.Point(234, 92)
        Me.TbxDataBits.Name = "TbxDataBits"
        Me.TbxDataBits.Size = New System.Drawing.Size(104, 25)
        Me.TbxDataBits.TabIndex = 95
        Me.TbxDataBits.Text = "7"
        '
        'TbxBaudRate
        '
        Me.TbxBaudRate.BackColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.TbxBaudRate.ForeColor = System.Drawing.Color.White
        Me.TbxBaudRate.Location = New System.Drawing.Point(234, 30)
        Me.TbxBaudRate.Name = "TbxBaudRate"
        Me.TbxBaudRate.Size = New System.Drawing.Size(104, 25)
        Me.TbxBaudRate.TabIndex = 96
        Me.TbxBaudRate.Text = "4800"
        '
        'LblStopBits
        '
        Me.LblStopBits.Location = New System.Drawing.Point(5, 125)
        Me.LblStopBits.Name = "LblStopBits"
        Me.LblStopBits.Size = New System.Drawing.Size(227, 18)
        Me.LblStopBits.TabIndex = 90
        Me.LblStopBits.Text = "Stop bits_"
        '
        'lblDataBits
        '
        Me.lblDataBits.Location = New System.Drawing.Point(5, 95)
        Me.lblDataBits.Name = "lblDataBits"
        Me.lblDataBits.Size = New System.Drawing.Size(227, 18)
        Me.lblDataBits.TabIndex = 91
        Me.lblDataBits.Text = "Data bits_"
        '
        'LblParity
        '
        Me.LblParity.Location = New System.Drawing.Point(4, 63)
        Me.LblParity.Name = "LblParity"
        Me.LblParity.Size = New System.Drawing.Size(227, 18)
        Me.LblParity.TabIndex = 92
        Me.LblParity.Text = "Parity_"
        '
        'LblBaudRate
        '
        Me.LblBaudRate.Location = New System.Drawing.Point(5, 33)
        Me.LblBaudRate.Name = "LblBaudRate"
        Me.LblBaudRate.Size = New System.Drawing.Size(227, 18)
        Me.LblBaudRate.TabIndex = 93
        Me.LblBaudRate.Text = "Bound rate_"
        '
        'CbxHandshakes
        '
        Me.CbxHandshakes.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.CbxHandshakes.BackColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.CbxHandshakes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbxHandshakes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CbxHandshakes.ForeColor = System.Drawing.Color.White
        Me.CbxHandshakes.FormattingEnabled = True
        Me.CbxHandshakes.Location = New System.Drawing.Point(182, 154)
        Me.CbxHandshakes.Name = "CbxHandshakes"
        Me.CbxHandshakes.Size = New System.Drawing.Size(156, 26)
        Me.CbxHandshakes.TabIndex = 89
        '
        'lblHandshakes
        '
        Me.lblHandshakes.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lblHandshakes.Location = New System.Drawing.Point(6, 157)
        Me.lblHandshakes.Name = "lblHandshakes"
        Me.lblHandshakes.Size = New System.Drawing.Size(170, 18)
        Me.lblHandshakes.TabIndex = 94
        Me.lblHandshakes.Text = "Handshakes_"
        '
        'CbxStopBits
        '
        Me.CbxStopBits.BackColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.CbxStopBits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbxStopBits.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CbxStopBits.ForeColor = System.Drawing.Color.White
        Me.CbxStopBits.FormattingEnabled = True
        Me.CbxStopBits.Location = New System.Drawing.Point(234, 122)
        Me.CbxStopBits.Name = "CbxStopBits"
        Me.CbxStopBits.Size = New System.Drawing.Size(104, 26)
        Me.CbxStopBits.TabIndex = 87
        '
        'CbxParity
        '
        Me.CbxParity.BackColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.CbxParity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbxParity.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CbxParity.ForeColor = System.Drawing.Color.White
        Me.CbxParity.FormattingEnabled = True
        Me.CbxParity.Location = New System.Drawing.Point(234, 60)
        Me.CbxParity.Name = "CbxParity"
        Me.CbxParity.Size = New System.Drawing.Size(104, 26)
        Me.CbxParity.TabIndex = 88
        '
        'PanHome
        '
        Me.PanHome.Controls.Add(Me.PanMeasurementValues)
        Me.PanHome.Controls.Add(Me.PanReading)
        Me.PanHome.Controls.Add(Me.PanTitelHome)
        Me.PanHome.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanHome.Location = New System.Drawing.Point(50, 0)
        Me.PanHome.Name = "PanHome"
        Me.PanHome.Size = New System.Drawing.Size(350, 461)
        Me.PanHome.TabIndex = 1
        Me.PanHome.Visible = False
        '
        'PanMeasurementValues
        '
        Me.PanMeasurementValues.Controls.Add(Me.DGVMeasurementData)
        Me.PanMeasurementValues.Controls.Add(Me.LblMeasurementData)
        Me.PanMeasurementValues.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanMeasurementValues.Location = New System.Drawing.Point(0, 193)
        Me.PanMeasurementValues.Name = "PanMeasurementValues"
        Me.PanMeasurementValues.Size = New System.Drawing.Size(350, 268)
        Me.PanMeasurementValues.TabIndex = 101
        '
        'DGVMeasurementData
        '
        Me.DGVMeasurementData.AllowUserToAddRows = False
        Me.DGVMeasurementData.AllowUserToDeleteRows = False
        Me.DGVMeasurementData.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Sunken
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle19.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle19.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle19.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle19.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVMeasurementData.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle19
        Me.DGVMeasurementData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVMeasurementData.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Value, Me.Checked})
        Me.DGVMeasurementData.Location = New System.Drawing.Point(6, 30)
        Me.DGVMeasurementData.Name = "DGVMeasurementData"
        Me.DGVMeasurementData.Size = New System.Drawing.Size(336, 231)
        Me.DGVMeasurementData.TabIndex = 96
        '
        'Value
        '
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle20.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Value.DefaultCellStyle = DataGridViewCellStyle20
        Me.Value.HeaderText = "Wert_"
        Me.Value.Name = "Value"
        Me.Value.ReadOnly = True
        Me.Value.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Checked
        '
        Me.Checked.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Checked.HeaderText = ""
        Me.Checked.Name = "Checked"
        '
        'LblMeasurementData
        '
        Me.LblMeasurementData.Location = New System.Drawing.Point(3, 4)
        Me.LblMeasurementData.Name = "LblMeasurementData"
        Me.LblMeasurementData.Size = New System.Drawing.Size(167, 18)
        Me.LblMeasurementData.TabIndex = 97
        Me.LblMeasurementData.Text = "Measurement Data_"
        '
        'PanReading
        '
        Me.PanReading.Controls.Add(Me.PicWaitForMeasurementData)
        Me.PanReading.Controls.Add(Me.PicReadForMeasurementData)
        Me.PanReading.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanReading.Location = New System.Drawing.Point(0, 30)
        Me.PanReading.Name = "PanReading"
        Me.PanReading.Size = New System.Drawing.Size(350, 160)
        Me.PanReading.TabIndex = 100
        '
        'PicWaitForMeasurementData
        '
        Me.PicWaitForMeasurementData.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicWaitForMeasurementData.Image = My.Resources.Resources.Wait
        Me.PicWaitForMeasurementData.InitialImage = Nothing
        Me.PicWaitForMeasurementData.Location = New System.Drawing.Point(8, 3)
        Me.PicWaitForMeasurementData.Margin = New System.Windows.Forms.Padding(5)
        Me.PicWaitForMeasurementData.Name = "PicWaitForMeasurementData"
        Me.PicWaitForMeasurementData.Padding = New System.Windows.Forms.Padding(8)
        Me.PicWaitForMeasurementData.Size = New System.Drawing.Size(150, 150)
        Me.PicWaitForMeasurementData.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicWaitForMeasurementData.TabIndex = 100
        Me.PicWaitForMeasurementData.TabStop = False
        '
        'PicReadForMeasurementData
        '
        Me.PicReadForMeasurementData.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicReadForMeasurementData.Image = My.Resources.Resources.Read
        Me.PicReadForMeasurementData.InitialImage = Nothing
        Me.PicReadForMeasurementData.Location = New System.Drawing.Point(192, 3)
        Me.PicReadForMeasurementData.Margin = New System.Windows.Forms.Padding(5)
        Me.PicReadForMeasurementData.Name = "PicReadForMeasurementData"
        Me.PicReadForMeasurementData.Padding = New System.Windows.Forms.Padding(8)
        Me.PicReadForMeasurementData.Size = New System.Drawing.Size(150, 150)
        Me.PicReadForMeasurementData.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicReadForMeasurementData.TabIndex = 99
        Me.PicReadForMeasurementData.TabStop = False
        '
        'PanTitelHome
        '
        Me.PanTitelHome.BackColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.PanTitelHome.Controls.Add(Me.LblHome)
        Me.PanTitelHome.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanTitelHome.Location = New System.Drawing.Point(0, 0)
        Me.PanTitelHome.Name = "PanTitelHome"
        Me.PanTitelHome.Size = New System.Drawing.Size(350, 30)
        Me.PanTitelHome.TabIndex = 95
        '
        'LblHome
        '
        Me.LblHome.BackColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.LblHome.Font = New System.Drawing.Font("Open Sans", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblHome.Location = New System.Drawing.Point(2, 2)
        Me.LblHome.Margin = New System.Windows.Forms.Padding(0)
        Me.LblHome.Name = "LblHome"
        Me.LblHome.Size = New System.Drawing.Size(346, 26)
        Me.LblHome.TabIndex = 0
        Me.LblHome.Text = "Home_"
        Me.LblHome.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanMenue
        '
        Me.PanMenue.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(151, Byte), Integer), CType(CType(186, Byte), Integer))
        Me.PanMenue.Controls.Add(Me.PanPicInfoAbout)
        Me.PanMenue.Controls.Add(Me.PanPicPCDMIS)
        Me.PanMenue.Controls.Add(Me.PanPicSettings)
        Me.PanMenue.Controls.Add(Me.PanPicHome)
        Me.PanMenue.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanMenue.Location = New System.Drawing.Point(0, 0)
        Me.PanMenue.Name = "PanMenue"
        Me.PanMenue.Size = New System.Drawing.Size(50, 461)
        Me.PanMenue.TabIndex = 0
        '
        'PanPicInfoAbout
        '
        Me.PanPicInfoAbout.Controls.Add(Me.PicInfoAbout)
        Me.PanPicInfoAbout.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanPicInfoAbout.Location = New System.Drawing.Point(0, 411)
        Me.PanPicInfoAbout.Name = "PanPicInfoAbout"
        Me.PanPicInfoAbout.Size = New System.Drawing.Size(50, 50)
        Me.PanPicInfoAbout.TabIndex = 100
        '
        'PicInfoAbout
        '
        Me.PicInfoAbout.Image = CType(resources.GetObject("PicInfoAbout.Image"), System.Drawing.Image)
        Me.PicInfoAbout.InitialImage = Nothing
        Me.PicInfoAbout.Location = New System.Drawing.Point(3, 3)
        Me.PicInfoAbout.Margin = New System.Windows.Forms.Padding(5)
        Me.PicInfoAbout.Name = "PicInfoAbout"
        Me.PicInfoAbout.Padding = New System.Windows.Forms.Padding(8)
        Me.PicInfoAbout.Size = New System.Drawing.Size(44, 44)
        Me.PicInfoAbout.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicInfoAbout.TabIndex = 97
        Me.PicInfoAbout.TabStop = False
        '
        'PanPicPCDMIS
        '
        Me.PanPicPCDMIS.Controls.Add(Me.PicPCDLRN)
        Me.PanPicPCDMIS.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanPicPCDMIS.Location = New System.Drawing.Point(0, 50)
        Me.PanPicPCDMIS.Name = "PanPicPCDMIS"
        Me.PanPicPCDMIS.Size = New System.Drawing.Size(50, 50)
        Me.PanPicPCDMIS.TabIndex = 99
        '
        'PicPCDLRN
        '
        Me.PicPCDLRN.Image = CType(resources.GetObject("PicPCDLRN.Image"), System.Drawing.Image)
        Me.PicPCDLRN.InitialImage = Nothing
        Me.PicPCDLRN.Location = New System.Drawing.Point(3, 3)
        Me.PicPCDLRN.Margin = New System.Windows.Forms.Padding(5)
        Me.PicPCDLRN.Name = "PicPCDLRN"
        Me.PicPCDLRN.Padding = New System.Windows.Forms.Padding(8)
        Me.PicPCDLRN.Size = New System.Drawing.Size(44, 44)
        Me.PicPCDLRN.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicPCDLRN.TabIndex = 3
        Me.PicPCDLRN.TabStop = False
        '
        'PanPicSettings
        '
        Me.PanPicSettings.Controls.Add(Me.PicSettings)
        Me.PanPicSettings.Location = New System.Drawing.Point(0, 360)
        Me.PanPicSettings.Name = "PanPicSettings"
        Me.PanPicSettings.Size = New System.Drawing.Size(50, 50)
        Me.PanPicSettings.TabIndex = 98
        '
        'PicSettings
        '
        Me.PicSettings.Image = CType(resources.GetObject("PicSettings.Image"), System.Drawing.Image)
        Me.PicSettings.InitialImage = Nothing
        Me.PicSettings.Location = New System.Drawing.Point(3, 3)
        Me.PicSettings.Margin = New System.Windows.Forms.Padding(5)
        Me.PicSettings.Name = "PicSettings"
        Me.PicSettings.Padding = New System.Windows.Forms.Padding(8)
        Me.PicSettings.Size = New System.Drawing.Size(44, 44)
        Me.PicSettings.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicSettings.TabIndex = 3
        Me.PicSettings.TabStop = False
        '
        'PanPicHome
        '
        Me.PanPicHome.Controls.Add(Me.PicHome)
        Me.PanPicHome.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanPicHome.Location = New System.Drawing.Point(0, 0)
        Me.PanPicHome.Name = "PanPicHome"
        Me.PanPicHome.Size = New System.Drawing.Size(50, 50)
        Me.PanPicHome.TabIndex = 0
        '
        'PicHome
        '
        Me.PicHome.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicHome.Image = CType(resources.GetObject("PicHome.Image"), System.Drawing.Image)
        Me.PicHome.InitialImage = Nothing
        Me.PicHome.Location = New System.Drawing.Point(3, 3)
        Me.PicHome.Margin = New System.Windows.Forms.Padding(5)
        Me.PicHome.Name = "PicHome"
        Me.PicHome.Padding = New System.Windows.Forms.Padding(8)
        Me.PicHome.Size = New System.Drawing.Size(44, 44)
        Me.PicHome.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicHome.TabIndex = 1
        Me.PicHome.TabStop = False
        '
        'taskmenu
        '
        Me.taskmenu.Name = "taskmenu"
        Me.taskmenu.Size = New System.Drawing.Size(61, 4)
        '
        'myToolTip
        '
        Me.myToolTip.AutoPopDelay = 1000
        Me.myToolTip.BackColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.myToolTip.ForeColor = System.Drawing.Color.White
        Me.myToolTip.InitialDelay = 500
        Me.myToolTip.ReshowDelay = 100
        '
        'FrmHaupt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1477, 461)
        Me.Controls.Add(Me.PanLayout)
        Me.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(350, 316)
        Me.Name = "FrmHaupt"
        Me.Text = "Haupt_"
        Me.TopMost = True
        Me.PanLayout.ResumeLayout(False)
        Me.PanPCDLRN.ResumeLayout(False)
        Me.PanPCDLRN.PerformLayout()
        CType(Me.PicWriteCommand, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanTitelPCDLRN.ResumeLayout(False)
        Me.PanInfoAbout.ResumeLayout(False)
        Me.PanInfoAbout.PerformLayout()
        Me.PanTitelInfoAbout.ResumeLayout(False)
        CType(Me.PicNewLicenseRequest, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanSettings.ResumeLayout(False)
        Me.PanSettings.PerformLayout()
        CType(Me.DGVPortsSettings, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanLanguage.ResumeLayout(False)
        Me.PanLanguage.PerformLayout()
        Me.PanTitelSettings.ResumeLayout(False)
        Me.PanCOMSettings.ResumeLayout(False)
        Me.PanCOMSettings.PerformLayout()
        Me.PanHome.ResumeLayout(False)
        Me.PanMeasurementValues.ResumeLayout(False)
        CType(Me.DGVMeasurementData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanReading.ResumeLayout(False)
        CType(Me.PicWaitForMeasurementData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicReadForMeasurementData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanTitelHome.ResumeLayout(False)
        Me.PanMenue.ResumeLayout(False)
        Me.PanPicInfoAbout.ResumeLayout(False)
        CType(Me.PicInfoAbout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanPicPCDMIS.ResumeLayout(False)
        CType(Me.PicPCDLRN, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanPicSettings.ResumeLayout(False)
        CType(Me.PicSettings, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanPicHome.ResumeLayout(False)
        CType(Me.PicHome, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PicSettings As System.Windows.Forms.PictureBox
    Friend WithEvents PicHome As System.Windows.Forms.PictureBox
    Friend WithEvents PicInfoAbout As System.Windows.Forms.PictureBox
    Friend WithEvents PanLayout As System.Windows.Forms.Panel
    Friend WithEvents PanInfoAbout As System.Windows.Forms.Panel
    Friend WithEvents PanSettings As System.Windows.Forms.Panel
    Friend WithEvents PanHome As System.Windows.Forms.Panel
    Friend WithEvents PanMenue As System.Windows.Forms.Panel
    Friend WithEvents PanPCDLRN As System.Windows.Forms.Panel
    Friend WithEvents PicPCDLRN As System.Windows.Forms.PictureBox
    Friend WithEvents PanCOMSettings As System.Windows.Forms.Panel
    Friend WithEvents TbxDataBits As System.Windows.Forms.TextBox
    Friend WithEvents TbxBaudRate As System.Windows.Forms.TextBox
    Friend WithEvents LblStopBits As System.Windows.Forms.Label
    Friend WithEvents lblDataBits As System.Windows.Forms.Label
    Friend WithEvents LblParity As System.Windows.Forms.Label
    Friend WithEvents LblBaudRate As System.Windows.Forms.Label
    Friend WithEvents lblHandshakes As System.Windows.Forms.Label
    Friend WithEvents CbxStopBits As System.Windows.Forms.ComboBox
    Friend WithEvents CbxParity As System.Windows.Forms.ComboBox
    Friend WithEvents CbxHandshakes As System.Windows.Forms.ComboBox
    Friend WithEvents PanTitelPCDLRN As System.Windows.Forms.Panel
    Friend WithEvents PanTitelInfoAbout As System.Windows.Forms.Panel
    Friend WithEvents PanTitelSettings As System.Windows.Forms.Panel
    Friend WithEvents PanTitelHome As System.Windows.Forms.Panel
    Friend WithEvents LblInfoAbout As System.Windows.Forms.Label
    Friend WithEvents LblPCDLRN As System.Windows.Forms.Label
    Friend WithEvents LblSettings As System.Windows.Forms.Label
    Friend WithEvents LblHome As System.Windows.Forms.Label
    Friend WithEvents PanLanguage As System.Windows.Forms.Panel
    Friend WithEvents LblLanguage As System.Windows.Forms.Label
    Friend WithEvents CbxLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents LblCOMParameter As System.Windows.Forms.Label
    Friend WithEvents DGVMeasurementData As System.Windows.Forms.DataGridView
    Friend WithEvents LblSensoren As System.Windows.Forms.Label
    Friend WithEvents LblSensorenCounter As System.Windows.Forms.Label
    Friend WithEvents CbxSensorsCounter As System.Windows.Forms.ComboBox
    Friend WithEvents LblMeasurementData As System.Windows.Forms.Label
    Friend WithEvents PicReadForMeasurementData As System.Windows.Forms.PictureBox
    Friend WithEvents PanMeasurementValues As System.Windows.Forms.Panel
    Friend WithEvents PicWriteCommand As System.Windows.Forms.PictureBox
    Friend WithEvents CbxDataReadingType As System.Windows.Forms.ComboBox
    Friend WithEvents LblCommandProperties As System.Windows.Forms.Label
    Friend WithEvents CbxFeatureType As System.Windows.Forms.ComboBox
    Friend WithEvents LblFeatureType As System.Windows.Forms.Label
    Friend WithEvents LblNominal As System.Windows.Forms.Label
    Friend WithEvents TbxNominal As System.Windows.Forms.TextBox
    Friend WithEvents CbxAxis As System.Windows.Forms.ComboBox
    Friend WithEvents LblAxis As System.Windows.Forms.Label
    Friend WithEvents TbxUpperTolerance As System.Windows.Forms.TextBox
    Friend WithEvents TbxLowerTolerance As System.Windows.Forms.TextBox
    Friend WithEvents LblUpperTolerance As System.Windows.Forms.Label
    Friend WithEvents LblLowerTolerance As System.Windows.Forms.Label
    Friend WithEvents LblSensor As System.Windows.Forms.Label
    Friend WithEvents CbxSensor As System.Windows.Forms.ComboBox
    Friend WithEvents LblFeatureName As System.Windows.Forms.Label
    Friend WithEvents TbxFeatureName As System.Windows.Forms.TextBox
    Friend WithEvents PanReading As System.Windows.Forms.Panel
    Friend WithEvents ValueLicenseScope As System.Windows.Forms.Label
    Friend WithEvents LabelLicenseType As Label
    Friend WithEvents LabelLicenseScope As Label
    Friend WithEvents LabelLicenseFor As Label
    Friend WithEvents ValueLicenseVersion As Label
    Friend WithEvents LabelPlant As Label
    Friend WithEvents LabelLicenseVersion As Label
    Friend WithEvents LabelLicenseExpireDate As Label
    Friend WithEvents ValueOrderNumber As Label
    Friend WithEvents ValueCustomer As Label
    Friend WithEvents LabelOrderNumber As Label
    Friend WithEvents ValuePlant As Label
    Friend WithEvents ValueLicenseType As Label
    Friend WithEvents LabelDongleOrEID As Label
    Friend WithEvents ValueELicenseExpireDate As Label
    Friend WithEvents LabelCompanyName As Label
    Friend WithEvents LabelProductName As Label
    Friend WithEvents LabelCopyright As Label
    Friend WithEvents LabelInfosAbout As Label
    Friend WithEvents LabelVersion As Label
    Friend WithEvents PicNewLicenseRequest As PictureBox
    Friend WithEvents PanPicInfoAbout As Panel
    Friend WithEvents PanPicPCDMIS As Panel
    Friend WithEvents PanPicSettings As Panel
    Friend WithEvents PanPicHome As Panel
    Friend WithEvents ValueDongleOrEID As TextBox
    Friend WithEvents DGVPortsSettings As DataGridView
    Friend WithEvents SaveFile As SaveFileDialog
    Friend WithEvents OpenFile As OpenFileDialog
    Friend WithEvents taskmenu As ContextMenuStrip
    Friend WithEvents Value As DataGridViewTextBoxColumn
    Friend WithEvents Checked As DataGridViewCheckBoxColumn
    Friend WithEvents ChkWithMechanicalButton As CheckBox
    Friend WithEvents PicWaitForMeasurementData As PictureBox
    Friend WithEvents Port As DataGridViewComboBoxColumn
    Friend WithEvents Index As DataGridViewComboBoxColumn
    Friend WithEvents ValueType As DataGridViewComboBoxColumn
    Friend WithEvents myToolTip As ToolTip
End Class
