Partial Class Project
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Project))
        Me.FormUpdateTimer = New System.Windows.Forms.Timer(Me.components)
        Me.ReadWriteThread = New System.ComponentModel.BackgroundWorker()
        Me.USBUpdateTimer = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBoxUSBCommunication = New System.Windows.Forms.GroupBox()
        Me.USBContinousCommunicationButton = New System.Windows.Forms.RadioButton()
        Me.DataUpdateButton = New System.Windows.Forms.Button()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.USBTimedCommunicationButton = New System.Windows.Forms.RadioButton()
        Me.USBManualCommunicationButton = New System.Windows.Forms.RadioButton()
        Me.USBCommunicationDisableButton = New System.Windows.Forms.RadioButton()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.DACSettings = New System.Windows.Forms.GroupBox()
        Me.DACResolution = New System.Windows.Forms.Label()
        Me.DACVoltage = New System.Windows.Forms.Label()
        Me.DACSet = New System.Windows.Forms.TrackBar()
        Me.DACDisabled = New System.Windows.Forms.RadioButton()
        Me.DACEnabled = New System.Windows.Forms.RadioButton()
        Me.RC7Settings = New System.Windows.Forms.GroupBox()
        Me.RC7Digital = New System.Windows.Forms.Button()
        Me.RC7Analog = New System.Windows.Forms.ProgressBar()
        Me.RC7An = New System.Windows.Forms.RadioButton()
        Me.RC7In = New System.Windows.Forms.RadioButton()
        Me.RC7Out = New System.Windows.Forms.RadioButton()
        Me.RC6Settings = New System.Windows.Forms.GroupBox()
        Me.RC6Digital = New System.Windows.Forms.Button()
        Me.RC6Analog = New System.Windows.Forms.ProgressBar()
        Me.RC6An = New System.Windows.Forms.RadioButton()
        Me.RC6In = New System.Windows.Forms.RadioButton()
        Me.RC6Out = New System.Windows.Forms.RadioButton()
        Me.RC5Settings = New System.Windows.Forms.GroupBox()
        Me.RC5Digital = New System.Windows.Forms.Button()
        Me.RC5In = New System.Windows.Forms.RadioButton()
        Me.RC5Out = New System.Windows.Forms.RadioButton()
        Me.RC4Settings = New System.Windows.Forms.GroupBox()
        Me.RC4Digital = New System.Windows.Forms.Button()
        Me.RC4In = New System.Windows.Forms.RadioButton()
        Me.RC4Out = New System.Windows.Forms.RadioButton()
        Me.RC3Settings = New System.Windows.Forms.GroupBox()
        Me.RC3Digital = New System.Windows.Forms.Button()
        Me.RC3Analog = New System.Windows.Forms.ProgressBar()
        Me.RC3An = New System.Windows.Forms.RadioButton()
        Me.RC3In = New System.Windows.Forms.RadioButton()
        Me.RC3Out = New System.Windows.Forms.RadioButton()
        Me.RC2Settings = New System.Windows.Forms.GroupBox()
        Me.RC2Digital = New System.Windows.Forms.Button()
        Me.RC2Analog = New System.Windows.Forms.ProgressBar()
        Me.RC2An = New System.Windows.Forms.RadioButton()
        Me.RC2In = New System.Windows.Forms.RadioButton()
        Me.RC2Out = New System.Windows.Forms.RadioButton()
        Me.RC1Settings = New System.Windows.Forms.GroupBox()
        Me.RC1Digital = New System.Windows.Forms.Button()
        Me.RC1Analog = New System.Windows.Forms.ProgressBar()
        Me.RC1An = New System.Windows.Forms.RadioButton()
        Me.RC1In = New System.Windows.Forms.RadioButton()
        Me.RC1Out = New System.Windows.Forms.RadioButton()
        Me.RC0Settings = New System.Windows.Forms.GroupBox()
        Me.RC0Digital = New System.Windows.Forms.Button()
        Me.RC0Analog = New System.Windows.Forms.ProgressBar()
        Me.RC0An = New System.Windows.Forms.RadioButton()
        Me.RC0In = New System.Windows.Forms.RadioButton()
        Me.RC0Out = New System.Windows.Forms.RadioButton()
        Me.RB7Settings = New System.Windows.Forms.GroupBox()
        Me.RB7Digital = New System.Windows.Forms.Button()
        Me.RB7WPU = New System.Windows.Forms.CheckBox()
        Me.RB7In = New System.Windows.Forms.RadioButton()
        Me.RB7Out = New System.Windows.Forms.RadioButton()
        Me.RB6Settings = New System.Windows.Forms.GroupBox()
        Me.RB6Digital = New System.Windows.Forms.Button()
        Me.RB6WPU = New System.Windows.Forms.CheckBox()
        Me.RB6In = New System.Windows.Forms.RadioButton()
        Me.RB6Out = New System.Windows.Forms.RadioButton()
        Me.RB5Settings = New System.Windows.Forms.GroupBox()
        Me.RB5Digital = New System.Windows.Forms.Button()
        Me.RB5Analog = New System.Windows.Forms.ProgressBar()
        Me.RB5WPU = New System.Windows.Forms.CheckBox()
        Me.RB5An = New System.Windows.Forms.RadioButton()
        Me.RB5In = New System.Windows.Forms.RadioButton()
        Me.RB5Out = New System.Windows.Forms.RadioButton()
        Me.RB4Settings = New System.Windows.Forms.GroupBox()
        Me.RB4Digital = New System.Windows.Forms.Button()
        Me.RB4Analog = New System.Windows.Forms.ProgressBar()
        Me.RB4WPU = New System.Windows.Forms.CheckBox()
        Me.RB4An = New System.Windows.Forms.RadioButton()
        Me.RB4In = New System.Windows.Forms.RadioButton()
        Me.RB4Out = New System.Windows.Forms.RadioButton()
        Me.GroupBoxDeviceInformation = New System.Windows.Forms.GroupBox()
        Me.MicrocontrollerRevision = New System.Windows.Forms.Label()
        Me.Microcontroller = New System.Windows.Forms.Label()
        Me.BootloaderButton = New System.Windows.Forms.Button()
        Me.ADCResolution = New System.Windows.Forms.Label()
        Me.VddLabel = New System.Windows.Forms.Label()
        Me.LabelSerial = New System.Windows.Forms.Label()
        Me.LabelProduct = New System.Windows.Forms.Label()
        Me.LabelManufacturer = New System.Windows.Forms.Label()
        Me.LabelVersion = New System.Windows.Forms.Label()
        Me.LabelOutputDataLength = New System.Windows.Forms.Label()
        Me.LabelInputDataLength = New System.Windows.Forms.Label()
        Me.LabelStatus = New System.Windows.Forms.Label()
        Me.HelpInfoButton = New System.Windows.Forms.Button()
        Me.AboutButton = New System.Windows.Forms.Button()
        Me.PWMSettings = New System.Windows.Forms.GroupBox()
        Me.P1BP1DActiveLow = New System.Windows.Forms.CheckBox()
        Me.P1AP1CActiveLow = New System.Windows.Forms.CheckBox()
        Me.DeadBandSelect = New System.Windows.Forms.TrackBar()
        Me.PWMDeadBandLabel = New System.Windows.Forms.Label()
        Me.P1D = New System.Windows.Forms.CheckBox()
        Me.P1C = New System.Windows.Forms.CheckBox()
        Me.P1B = New System.Windows.Forms.CheckBox()
        Me.FullBridgeReverse = New System.Windows.Forms.RadioButton()
        Me.FullBridgeForward = New System.Windows.Forms.RadioButton()
        Me.HalfBridge = New System.Windows.Forms.RadioButton()
        Me.P1A = New System.Windows.Forms.CheckBox()
        Me.PWMDutyResolution = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PWMFrequency = New System.Windows.Forms.NumericUpDown()
        Me.PWMDutyLabel = New System.Windows.Forms.Label()
        Me.PWMDutySelect = New System.Windows.Forms.TrackBar()
        Me.PWMDisabled = New System.Windows.Forms.RadioButton()
        Me.PWMSingleEnable = New System.Windows.Forms.RadioButton()
        Me.RestoreSettings = New System.Windows.Forms.Button()
        Me.SaveSettingsButton = New System.Windows.Forms.Button()
        Me.WebLink = New System.Windows.Forms.RichTextBox()
        Me.GroupBoxUSBCommunication.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DACSettings.SuspendLayout()
        CType(Me.DACSet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RC7Settings.SuspendLayout()
        Me.RC6Settings.SuspendLayout()
        Me.RC5Settings.SuspendLayout()
        Me.RC4Settings.SuspendLayout()
        Me.RC3Settings.SuspendLayout()
        Me.RC2Settings.SuspendLayout()
        Me.RC1Settings.SuspendLayout()
        Me.RC0Settings.SuspendLayout()
        Me.RB7Settings.SuspendLayout()
        Me.RB6Settings.SuspendLayout()
        Me.RB5Settings.SuspendLayout()
        Me.RB4Settings.SuspendLayout()
        Me.GroupBoxDeviceInformation.SuspendLayout()
        Me.PWMSettings.SuspendLayout()
        CType(Me.DeadBandSelect, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PWMFrequency, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PWMDutySelect, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FormUpdateTimer
        '
        Me.FormUpdateTimer.Interval = 10
        '
        'GroupBoxUSBCommunication
        '
        Me.GroupBoxUSBCommunication.Controls.Add(Me.USBContinousCommunicationButton)
        Me.GroupBoxUSBCommunication.Controls.Add(Me.DataUpdateButton)
        Me.GroupBoxUSBCommunication.Controls.Add(Me.NumericUpDown1)
        Me.GroupBoxUSBCommunication.Controls.Add(Me.Label6)
        Me.GroupBoxUSBCommunication.Controls.Add(Me.USBTimedCommunicationButton)
        Me.GroupBoxUSBCommunication.Controls.Add(Me.USBManualCommunicationButton)
        Me.GroupBoxUSBCommunication.Controls.Add(Me.USBCommunicationDisableButton)
        Me.GroupBoxUSBCommunication.Location = New System.Drawing.Point(12, 128)
        Me.GroupBoxUSBCommunication.Name = "GroupBoxUSBCommunication"
        Me.GroupBoxUSBCommunication.Size = New System.Drawing.Size(390, 112)
        Me.GroupBoxUSBCommunication.TabIndex = 36
        Me.GroupBoxUSBCommunication.TabStop = False
        Me.GroupBoxUSBCommunication.Text = "USB Communication Method"
        '
        'USBContinousCommunicationButton
        '
        Me.USBContinousCommunicationButton.AutoSize = True
        Me.USBContinousCommunicationButton.Checked = True
        Me.USBContinousCommunicationButton.Location = New System.Drawing.Point(6, 42)
        Me.USBContinousCommunicationButton.Name = "USBContinousCommunicationButton"
        Me.USBContinousCommunicationButton.Size = New System.Drawing.Size(78, 17)
        Me.USBContinousCommunicationButton.TabIndex = 36
        Me.USBContinousCommunicationButton.TabStop = True
        Me.USBContinousCommunicationButton.Text = "Continuous"
        Me.USBContinousCommunicationButton.UseVisualStyleBackColor = True
        '
        'DataUpdateButton
        '
        Me.DataUpdateButton.Location = New System.Drawing.Point(259, 60)
        Me.DataUpdateButton.Name = "DataUpdateButton"
        Me.DataUpdateButton.Size = New System.Drawing.Size(125, 23)
        Me.DataUpdateButton.TabIndex = 35
        Me.DataUpdateButton.Text = "Send Data\Update"
        Me.DataUpdateButton.UseVisualStyleBackColor = True
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(334, 86)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {88888, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(50, 20)
        Me.NumericUpDown1.TabIndex = 34
        Me.NumericUpDown1.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(228, 88)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(100, 13)
        Me.Label6.TabIndex = 33
        Me.Label6.Text = "USB Poll Time (ms):"
        '
        'USBTimedCommunicationButton
        '
        Me.USBTimedCommunicationButton.AutoSize = True
        Me.USBTimedCommunicationButton.Location = New System.Drawing.Point(6, 86)
        Me.USBTimedCommunicationButton.Name = "USBTimedCommunicationButton"
        Me.USBTimedCommunicationButton.Size = New System.Drawing.Size(60, 17)
        Me.USBTimedCommunicationButton.TabIndex = 2
        Me.USBTimedCommunicationButton.Text = "Interval"
        Me.USBTimedCommunicationButton.UseVisualStyleBackColor = True
        '
        'USBManualCommunicationButton
        '
        Me.USBManualCommunicationButton.AutoSize = True
        Me.USBManualCommunicationButton.Location = New System.Drawing.Point(6, 63)
        Me.USBManualCommunicationButton.Name = "USBManualCommunicationButton"
        Me.USBManualCommunicationButton.Size = New System.Drawing.Size(60, 17)
        Me.USBManualCommunicationButton.TabIndex = 1
        Me.USBManualCommunicationButton.Text = "Manual"
        Me.USBManualCommunicationButton.UseVisualStyleBackColor = True
        '
        'USBCommunicationDisableButton
        '
        Me.USBCommunicationDisableButton.AutoSize = True
        Me.USBCommunicationDisableButton.Location = New System.Drawing.Point(6, 19)
        Me.USBCommunicationDisableButton.Name = "USBCommunicationDisableButton"
        Me.USBCommunicationDisableButton.Size = New System.Drawing.Size(66, 17)
        Me.USBCommunicationDisableButton.TabIndex = 0
        Me.USBCommunicationDisableButton.Text = "Disabled"
        Me.USBCommunicationDisableButton.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.InitialImage = CType(resources.GetObject("PictureBox1.InitialImage"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(408, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(545, 228)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 48
        Me.PictureBox1.TabStop = False
        '
        'DACSettings
        '
        Me.DACSettings.Controls.Add(Me.DACResolution)
        Me.DACSettings.Controls.Add(Me.DACVoltage)
        Me.DACSettings.Controls.Add(Me.DACSet)
        Me.DACSettings.Controls.Add(Me.DACDisabled)
        Me.DACSettings.Controls.Add(Me.DACEnabled)
        Me.DACSettings.Location = New System.Drawing.Point(640, 246)
        Me.DACSettings.Name = "DACSettings"
        Me.DACSettings.Size = New System.Drawing.Size(148, 119)
        Me.DACSettings.TabIndex = 75
        Me.DACSettings.TabStop = False
        Me.DACSettings.Text = "Analog Output (RC2)"
        '
        'DACResolution
        '
        Me.DACResolution.AutoSize = True
        Me.DACResolution.Location = New System.Drawing.Point(6, 39)
        Me.DACResolution.Name = "DACResolution"
        Me.DACResolution.Size = New System.Drawing.Size(130, 13)
        Me.DACResolution.TabIndex = 4
        Me.DACResolution.Text = "Resolution: 5 bits; 888 mV"
        '
        'DACVoltage
        '
        Me.DACVoltage.AutoSize = True
        Me.DACVoltage.Location = New System.Drawing.Point(6, 52)
        Me.DACVoltage.Name = "DACVoltage"
        Me.DACVoltage.Size = New System.Drawing.Size(69, 13)
        Me.DACVoltage.TabIndex = 3
        Me.DACVoltage.Text = "Voltage: N/A"
        '
        'DACSet
        '
        Me.DACSet.LargeChange = 4
        Me.DACSet.Location = New System.Drawing.Point(6, 68)
        Me.DACSet.Maximum = 31
        Me.DACSet.Name = "DACSet"
        Me.DACSet.Size = New System.Drawing.Size(136, 45)
        Me.DACSet.TabIndex = 2
        '
        'DACDisabled
        '
        Me.DACDisabled.AutoSize = True
        Me.DACDisabled.Checked = True
        Me.DACDisabled.Location = New System.Drawing.Point(76, 19)
        Me.DACDisabled.Name = "DACDisabled"
        Me.DACDisabled.Size = New System.Drawing.Size(66, 17)
        Me.DACDisabled.TabIndex = 1
        Me.DACDisabled.TabStop = True
        Me.DACDisabled.Text = "Disabled"
        Me.DACDisabled.UseVisualStyleBackColor = True
        '
        'DACEnabled
        '
        Me.DACEnabled.AutoSize = True
        Me.DACEnabled.Location = New System.Drawing.Point(6, 19)
        Me.DACEnabled.Name = "DACEnabled"
        Me.DACEnabled.Size = New System.Drawing.Size(64, 17)
        Me.DACEnabled.TabIndex = 0
        Me.DACEnabled.Text = "Enabled"
        Me.DACEnabled.UseVisualStyleBackColor = True
        '
        'RC7Settings
        '
        Me.RC7Settings.Controls.Add(Me.RC7Digital)
        Me.RC7Settings.Controls.Add(Me.RC7Analog)
        Me.RC7Settings.Controls.Add(Me.RC7An)
        Me.RC7Settings.Controls.Add(Me.RC7In)
        Me.RC7Settings.Controls.Add(Me.RC7Out)
        Me.RC7Settings.Location = New System.Drawing.Point(483, 369)
        Me.RC7Settings.Name = "RC7Settings"
        Me.RC7Settings.Size = New System.Drawing.Size(151, 117)
        Me.RC7Settings.TabIndex = 74
        Me.RC7Settings.TabStop = False
        Me.RC7Settings.Text = "RC7: Pin 5"
        '
        'RC7Digital
        '
        Me.RC7Digital.BackColor = System.Drawing.Color.DarkBlue
        Me.RC7Digital.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.RC7Digital.FlatAppearance.BorderSize = 2
        Me.RC7Digital.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RC7Digital.Font = New System.Drawing.Font("Calibri", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RC7Digital.ForeColor = System.Drawing.Color.White
        Me.RC7Digital.Location = New System.Drawing.Point(6, 19)
        Me.RC7Digital.Name = "RC7Digital"
        Me.RC7Digital.Size = New System.Drawing.Size(40, 40)
        Me.RC7Digital.TabIndex = 50
        Me.RC7Digital.Text = "0"
        Me.RC7Digital.UseVisualStyleBackColor = True
        '
        'RC7Analog
        '
        Me.RC7Analog.BackColor = System.Drawing.Color.White
        Me.RC7Analog.ForeColor = System.Drawing.Color.Red
        Me.RC7Analog.Location = New System.Drawing.Point(6, 88)
        Me.RC7Analog.MarqueeAnimationSpeed = 1
        Me.RC7Analog.Maximum = 1023
        Me.RC7Analog.Name = "RC7Analog"
        Me.RC7Analog.Size = New System.Drawing.Size(139, 23)
        Me.RC7Analog.Step = 1
        Me.RC7Analog.TabIndex = 21
        '
        'RC7An
        '
        Me.RC7An.AutoSize = True
        Me.RC7An.Location = New System.Drawing.Point(6, 65)
        Me.RC7An.Name = "RC7An"
        Me.RC7An.Size = New System.Drawing.Size(133, 17)
        Me.RC7An.TabIndex = 2
        Me.RC7An.Text = "Analog Input: 8888 mV"
        Me.RC7An.UseVisualStyleBackColor = True
        '
        'RC7In
        '
        Me.RC7In.AutoSize = True
        Me.RC7In.Checked = True
        Me.RC7In.Location = New System.Drawing.Point(52, 42)
        Me.RC7In.Name = "RC7In"
        Me.RC7In.Size = New System.Drawing.Size(81, 17)
        Me.RC7In.TabIndex = 1
        Me.RC7In.TabStop = True
        Me.RC7In.Text = "Digital Input"
        Me.RC7In.UseVisualStyleBackColor = True
        '
        'RC7Out
        '
        Me.RC7Out.AutoSize = True
        Me.RC7Out.Location = New System.Drawing.Point(52, 19)
        Me.RC7Out.Name = "RC7Out"
        Me.RC7Out.Size = New System.Drawing.Size(89, 17)
        Me.RC7Out.TabIndex = 0
        Me.RC7Out.Text = "Digital Output"
        Me.RC7Out.UseVisualStyleBackColor = True
        '
        'RC6Settings
        '
        Me.RC6Settings.Controls.Add(Me.RC6Digital)
        Me.RC6Settings.Controls.Add(Me.RC6Analog)
        Me.RC6Settings.Controls.Add(Me.RC6An)
        Me.RC6Settings.Controls.Add(Me.RC6In)
        Me.RC6Settings.Controls.Add(Me.RC6Out)
        Me.RC6Settings.Location = New System.Drawing.Point(326, 369)
        Me.RC6Settings.Name = "RC6Settings"
        Me.RC6Settings.Size = New System.Drawing.Size(151, 117)
        Me.RC6Settings.TabIndex = 73
        Me.RC6Settings.TabStop = False
        Me.RC6Settings.Text = "RC6: Pin 4"
        '
        'RC6Digital
        '
        Me.RC6Digital.BackColor = System.Drawing.Color.DarkBlue
        Me.RC6Digital.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.RC6Digital.FlatAppearance.BorderSize = 2
        Me.RC6Digital.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RC6Digital.Font = New System.Drawing.Font("Calibri", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RC6Digital.ForeColor = System.Drawing.Color.White
        Me.RC6Digital.Location = New System.Drawing.Point(6, 19)
        Me.RC6Digital.Name = "RC6Digital"
        Me.RC6Digital.Size = New System.Drawing.Size(40, 40)
        Me.RC6Digital.TabIndex = 50
        Me.RC6Digital.Text = "0"
        Me.RC6Digital.UseVisualStyleBackColor = True
        '
        'RC6Analog
        '
        Me.RC6Analog.BackColor = System.Drawing.Color.White
        Me.RC6Analog.ForeColor = System.Drawing.Color.Red
        Me.RC6Analog.Location = New System.Drawing.Point(6, 88)
        Me.RC6Analog.MarqueeAnimationSpeed = 1
        Me.RC6Analog.Maximum = 1023
        Me.RC6Analog.Name = "RC6Analog"
        Me.RC6Analog.Size = New System.Drawing.Size(139, 23)
        Me.RC6Analog.Step = 1
        Me.RC6Analog.TabIndex = 21
        '
        'RC6An
        '
        Me.RC6An.AutoSize = True
        Me.RC6An.Location = New System.Drawing.Point(6, 65)
        Me.RC6An.Name = "RC6An"
        Me.RC6An.Size = New System.Drawing.Size(133, 17)
        Me.RC6An.TabIndex = 2
        Me.RC6An.Text = "Analog Input: 8888 mV"
        Me.RC6An.UseVisualStyleBackColor = True
        '
        'RC6In
        '
        Me.RC6In.AutoSize = True
        Me.RC6In.Checked = True
        Me.RC6In.Location = New System.Drawing.Point(52, 42)
        Me.RC6In.Name = "RC6In"
        Me.RC6In.Size = New System.Drawing.Size(81, 17)
        Me.RC6In.TabIndex = 1
        Me.RC6In.TabStop = True
        Me.RC6In.Text = "Digital Input"
        Me.RC6In.UseVisualStyleBackColor = True
        '
        'RC6Out
        '
        Me.RC6Out.AutoSize = True
        Me.RC6Out.Location = New System.Drawing.Point(52, 19)
        Me.RC6Out.Name = "RC6Out"
        Me.RC6Out.Size = New System.Drawing.Size(89, 17)
        Me.RC6Out.TabIndex = 0
        Me.RC6Out.Text = "Digital Output"
        Me.RC6Out.UseVisualStyleBackColor = True
        '
        'RC5Settings
        '
        Me.RC5Settings.Controls.Add(Me.RC5Digital)
        Me.RC5Settings.Controls.Add(Me.RC5In)
        Me.RC5Settings.Controls.Add(Me.RC5Out)
        Me.RC5Settings.Location = New System.Drawing.Point(169, 371)
        Me.RC5Settings.Name = "RC5Settings"
        Me.RC5Settings.Size = New System.Drawing.Size(151, 117)
        Me.RC5Settings.TabIndex = 72
        Me.RC5Settings.TabStop = False
        Me.RC5Settings.Text = "RC5: Pin 1"
        '
        'RC5Digital
        '
        Me.RC5Digital.BackColor = System.Drawing.Color.DarkBlue
        Me.RC5Digital.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.RC5Digital.FlatAppearance.BorderSize = 2
        Me.RC5Digital.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RC5Digital.Font = New System.Drawing.Font("Calibri", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RC5Digital.ForeColor = System.Drawing.Color.White
        Me.RC5Digital.Location = New System.Drawing.Point(6, 19)
        Me.RC5Digital.Name = "RC5Digital"
        Me.RC5Digital.Size = New System.Drawing.Size(40, 40)
        Me.RC5Digital.TabIndex = 50
        Me.RC5Digital.Text = "0"
        Me.RC5Digital.UseVisualStyleBackColor = True
        '
        'RC5In
        '
        Me.RC5In.AutoSize = True
        Me.RC5In.Checked = True
        Me.RC5In.Location = New System.Drawing.Point(52, 42)
        Me.RC5In.Name = "RC5In"
        Me.RC5In.Size = New System.Drawing.Size(81, 17)
        Me.RC5In.TabIndex = 1
        Me.RC5In.TabStop = True
        Me.RC5In.Text = "Digital Input"
        Me.RC5In.UseVisualStyleBackColor = True
        '
        'RC5Out
        '
        Me.RC5Out.AutoSize = True
        Me.RC5Out.Location = New System.Drawing.Point(52, 19)
        Me.RC5Out.Name = "RC5Out"
        Me.RC5Out.Size = New System.Drawing.Size(89, 17)
        Me.RC5Out.TabIndex = 0
        Me.RC5Out.Text = "Digital Output"
        Me.RC5Out.UseVisualStyleBackColor = True
        '
        'RC4Settings
        '
        Me.RC4Settings.Controls.Add(Me.RC4Digital)
        Me.RC4Settings.Controls.Add(Me.RC4In)
        Me.RC4Settings.Controls.Add(Me.RC4Out)
        Me.RC4Settings.Location = New System.Drawing.Point(12, 369)
        Me.RC4Settings.Name = "RC4Settings"
        Me.RC4Settings.Size = New System.Drawing.Size(151, 117)
        Me.RC4Settings.TabIndex = 71
        Me.RC4Settings.TabStop = False
        Me.RC4Settings.Text = "RC4: Pin 2"
        '
        'RC4Digital
        '
        Me.RC4Digital.BackColor = System.Drawing.Color.DarkBlue
        Me.RC4Digital.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.RC4Digital.FlatAppearance.BorderSize = 2
        Me.RC4Digital.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RC4Digital.Font = New System.Drawing.Font("Calibri", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RC4Digital.ForeColor = System.Drawing.Color.White
        Me.RC4Digital.Location = New System.Drawing.Point(6, 19)
        Me.RC4Digital.Name = "RC4Digital"
        Me.RC4Digital.Size = New System.Drawing.Size(40, 40)
        Me.RC4Digital.TabIndex = 50
        Me.RC4Digital.Text = "0"
        Me.RC4Digital.UseVisualStyleBackColor = True
        '
        'RC4In
        '
        Me.RC4In.AutoSize = True
        Me.RC4In.Checked = True
        Me.RC4In.Location = New System.Drawing.Point(52, 42)
        Me.RC4In.Name = "RC4In"
        Me.RC4In.Size = New System.Drawing.Size(81, 17)
        Me.RC4In.TabIndex = 1
        Me.RC4In.TabStop = True
        Me.RC4In.Text = "Digital Input"
        Me.RC4In.UseVisualStyleBackColor = True
        '
        'RC4Out
        '
        Me.RC4Out.AutoSize = True
        Me.RC4Out.Location = New System.Drawing.Point(52, 19)
        Me.RC4Out.Name = "RC4Out"
        Me.RC4Out.Size = New System.Drawing.Size(89, 17)
        Me.RC4Out.TabIndex = 0
        Me.RC4Out.Text = "Digital Output"
        Me.RC4Out.UseVisualStyleBackColor = True
        '
        'RC3Settings
        '
        Me.RC3Settings.Controls.Add(Me.RC3Digital)
        Me.RC3Settings.Controls.Add(Me.RC3Analog)
        Me.RC3Settings.Controls.Add(Me.RC3An)
        Me.RC3Settings.Controls.Add(Me.RC3In)
        Me.RC3Settings.Controls.Add(Me.RC3Out)
        Me.RC3Settings.Location = New System.Drawing.Point(483, 246)
        Me.RC3Settings.Name = "RC3Settings"
        Me.RC3Settings.Size = New System.Drawing.Size(151, 117)
        Me.RC3Settings.TabIndex = 70
        Me.RC3Settings.TabStop = False
        Me.RC3Settings.Text = "RC3: Pin 3"
        '
        'RC3Digital
        '
        Me.RC3Digital.BackColor = System.Drawing.Color.DarkBlue
        Me.RC3Digital.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.RC3Digital.FlatAppearance.BorderSize = 2
        Me.RC3Digital.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RC3Digital.Font = New System.Drawing.Font("Calibri", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RC3Digital.ForeColor = System.Drawing.Color.White
        Me.RC3Digital.Location = New System.Drawing.Point(6, 19)
        Me.RC3Digital.Name = "RC3Digital"
        Me.RC3Digital.Size = New System.Drawing.Size(40, 40)
        Me.RC3Digital.TabIndex = 50
        Me.RC3Digital.Text = "0"
        Me.RC3Digital.UseVisualStyleBackColor = True
        '
        'RC3Analog
        '
        Me.RC3Analog.BackColor = System.Drawing.Color.White
        Me.RC3Analog.ForeColor = System.Drawing.Color.Red
        Me.RC3Analog.Location = New System.Drawing.Point(6, 88)
        Me.RC3Analog.MarqueeAnimationSpeed = 1
        Me.RC3Analog.Maximum = 1023
        Me.RC3Analog.Name = "RC3Analog"
        Me.RC3Analog.Size = New System.Drawing.Size(139, 23)
        Me.RC3Analog.Step = 1
        Me.RC3Analog.TabIndex = 21
        '
        'RC3An
        '
        Me.RC3An.AutoSize = True
        Me.RC3An.Location = New System.Drawing.Point(6, 65)
        Me.RC3An.Name = "RC3An"
        Me.RC3An.Size = New System.Drawing.Size(133, 17)
        Me.RC3An.TabIndex = 2
        Me.RC3An.Text = "Analog Input: 8888 mV"
        Me.RC3An.UseVisualStyleBackColor = True
        '
        'RC3In
        '
        Me.RC3In.AutoSize = True
        Me.RC3In.Checked = True
        Me.RC3In.Location = New System.Drawing.Point(52, 42)
        Me.RC3In.Name = "RC3In"
        Me.RC3In.Size = New System.Drawing.Size(81, 17)
        Me.RC3In.TabIndex = 1
        Me.RC3In.TabStop = True
        Me.RC3In.Text = "Digital Input"
        Me.RC3In.UseVisualStyleBackColor = True
        '
        'RC3Out
        '
        Me.RC3Out.AutoSize = True
        Me.RC3Out.Location = New System.Drawing.Point(52, 19)
        Me.RC3Out.Name = "RC3Out"
        Me.RC3Out.Size = New System.Drawing.Size(89, 17)
        Me.RC3Out.TabIndex = 0
        Me.RC3Out.Text = "Digital Output"
        Me.RC3Out.UseVisualStyleBackColor = True
        '
        'RC2Settings
        '
        Me.RC2Settings.Controls.Add(Me.RC2Digital)
        Me.RC2Settings.Controls.Add(Me.RC2Analog)
        Me.RC2Settings.Controls.Add(Me.RC2An)
        Me.RC2Settings.Controls.Add(Me.RC2In)
        Me.RC2Settings.Controls.Add(Me.RC2Out)
        Me.RC2Settings.Location = New System.Drawing.Point(326, 246)
        Me.RC2Settings.Name = "RC2Settings"
        Me.RC2Settings.Size = New System.Drawing.Size(151, 117)
        Me.RC2Settings.TabIndex = 69
        Me.RC2Settings.TabStop = False
        Me.RC2Settings.Text = "RC2: Pin 12"
        '
        'RC2Digital
        '
        Me.RC2Digital.BackColor = System.Drawing.Color.DarkBlue
        Me.RC2Digital.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.RC2Digital.FlatAppearance.BorderSize = 2
        Me.RC2Digital.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RC2Digital.Font = New System.Drawing.Font("Calibri", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RC2Digital.ForeColor = System.Drawing.Color.White
        Me.RC2Digital.Location = New System.Drawing.Point(6, 19)
        Me.RC2Digital.Name = "RC2Digital"
        Me.RC2Digital.Size = New System.Drawing.Size(40, 40)
        Me.RC2Digital.TabIndex = 50
        Me.RC2Digital.Text = "0"
        Me.RC2Digital.UseVisualStyleBackColor = True
        '
        'RC2Analog
        '
        Me.RC2Analog.BackColor = System.Drawing.Color.White
        Me.RC2Analog.ForeColor = System.Drawing.Color.Red
        Me.RC2Analog.Location = New System.Drawing.Point(6, 88)
        Me.RC2Analog.MarqueeAnimationSpeed = 1
        Me.RC2Analog.Maximum = 1023
        Me.RC2Analog.Name = "RC2Analog"
        Me.RC2Analog.Size = New System.Drawing.Size(139, 23)
        Me.RC2Analog.Step = 1
        Me.RC2Analog.TabIndex = 21
        '
        'RC2An
        '
        Me.RC2An.AutoSize = True
        Me.RC2An.Location = New System.Drawing.Point(6, 65)
        Me.RC2An.Name = "RC2An"
        Me.RC2An.Size = New System.Drawing.Size(133, 17)
        Me.RC2An.TabIndex = 2
        Me.RC2An.Text = "Analog Input: 8888 mV"
        Me.RC2An.UseVisualStyleBackColor = True
        '
        'RC2In
        '
        Me.RC2In.AutoSize = True
        Me.RC2In.Checked = True
        Me.RC2In.Location = New System.Drawing.Point(52, 42)
        Me.RC2In.Name = "RC2In"
        Me.RC2In.Size = New System.Drawing.Size(81, 17)
        Me.RC2In.TabIndex = 1
        Me.RC2In.TabStop = True
        Me.RC2In.Text = "Digital Input"
        Me.RC2In.UseVisualStyleBackColor = True
        '
        'RC2Out
        '
        Me.RC2Out.AutoSize = True
        Me.RC2Out.Location = New System.Drawing.Point(52, 19)
        Me.RC2Out.Name = "RC2Out"
        Me.RC2Out.Size = New System.Drawing.Size(89, 17)
        Me.RC2Out.TabIndex = 0
        Me.RC2Out.Text = "Digital Output"
        Me.RC2Out.UseVisualStyleBackColor = True
        '
        'RC1Settings
        '
        Me.RC1Settings.Controls.Add(Me.RC1Digital)
        Me.RC1Settings.Controls.Add(Me.RC1Analog)
        Me.RC1Settings.Controls.Add(Me.RC1An)
        Me.RC1Settings.Controls.Add(Me.RC1In)
        Me.RC1Settings.Controls.Add(Me.RC1Out)
        Me.RC1Settings.Location = New System.Drawing.Point(169, 248)
        Me.RC1Settings.Name = "RC1Settings"
        Me.RC1Settings.Size = New System.Drawing.Size(151, 117)
        Me.RC1Settings.TabIndex = 68
        Me.RC1Settings.TabStop = False
        Me.RC1Settings.Text = "RC1: Pin 13"
        '
        'RC1Digital
        '
        Me.RC1Digital.BackColor = System.Drawing.Color.DarkBlue
        Me.RC1Digital.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.RC1Digital.FlatAppearance.BorderSize = 2
        Me.RC1Digital.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RC1Digital.Font = New System.Drawing.Font("Calibri", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RC1Digital.ForeColor = System.Drawing.Color.White
        Me.RC1Digital.Location = New System.Drawing.Point(6, 19)
        Me.RC1Digital.Name = "RC1Digital"
        Me.RC1Digital.Size = New System.Drawing.Size(40, 40)
        Me.RC1Digital.TabIndex = 50
        Me.RC1Digital.Text = "0"
        Me.RC1Digital.UseVisualStyleBackColor = True
        '
        'RC1Analog
        '
        Me.RC1Analog.BackColor = System.Drawing.Color.White
        Me.RC1Analog.ForeColor = System.Drawing.Color.Red
        Me.RC1Analog.Location = New System.Drawing.Point(6, 88)
        Me.RC1Analog.MarqueeAnimationSpeed = 1
        Me.RC1Analog.Maximum = 1023
        Me.RC1Analog.Name = "RC1Analog"
        Me.RC1Analog.Size = New System.Drawing.Size(139, 23)
        Me.RC1Analog.Step = 1
        Me.RC1Analog.TabIndex = 21
        '
        'RC1An
        '
        Me.RC1An.AutoSize = True
        Me.RC1An.Location = New System.Drawing.Point(6, 65)
        Me.RC1An.Name = "RC1An"
        Me.RC1An.Size = New System.Drawing.Size(133, 17)
        Me.RC1An.TabIndex = 2
        Me.RC1An.Text = "Analog Input: 8888 mV"
        Me.RC1An.UseVisualStyleBackColor = True
        '
        'RC1In
        '
        Me.RC1In.AutoSize = True
        Me.RC1In.Checked = True
        Me.RC1In.Location = New System.Drawing.Point(52, 42)
        Me.RC1In.Name = "RC1In"
        Me.RC1In.Size = New System.Drawing.Size(81, 17)
        Me.RC1In.TabIndex = 1
        Me.RC1In.TabStop = True
        Me.RC1In.Text = "Digital Input"
        Me.RC1In.UseVisualStyleBackColor = True
        '
        'RC1Out
        '
        Me.RC1Out.AutoSize = True
        Me.RC1Out.Location = New System.Drawing.Point(52, 19)
        Me.RC1Out.Name = "RC1Out"
        Me.RC1Out.Size = New System.Drawing.Size(89, 17)
        Me.RC1Out.TabIndex = 0
        Me.RC1Out.Text = "Digital Output"
        Me.RC1Out.UseVisualStyleBackColor = True
        '
        'RC0Settings
        '
        Me.RC0Settings.Controls.Add(Me.RC0Digital)
        Me.RC0Settings.Controls.Add(Me.RC0Analog)
        Me.RC0Settings.Controls.Add(Me.RC0An)
        Me.RC0Settings.Controls.Add(Me.RC0In)
        Me.RC0Settings.Controls.Add(Me.RC0Out)
        Me.RC0Settings.Location = New System.Drawing.Point(12, 246)
        Me.RC0Settings.Name = "RC0Settings"
        Me.RC0Settings.Size = New System.Drawing.Size(151, 117)
        Me.RC0Settings.TabIndex = 67
        Me.RC0Settings.TabStop = False
        Me.RC0Settings.Text = "RC0: Pin 14"
        '
        'RC0Digital
        '
        Me.RC0Digital.BackColor = System.Drawing.Color.DarkBlue
        Me.RC0Digital.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.RC0Digital.FlatAppearance.BorderSize = 2
        Me.RC0Digital.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RC0Digital.Font = New System.Drawing.Font("Calibri", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RC0Digital.ForeColor = System.Drawing.Color.White
        Me.RC0Digital.Location = New System.Drawing.Point(6, 19)
        Me.RC0Digital.Name = "RC0Digital"
        Me.RC0Digital.Size = New System.Drawing.Size(40, 40)
        Me.RC0Digital.TabIndex = 50
        Me.RC0Digital.Text = "0"
        Me.RC0Digital.UseVisualStyleBackColor = True
        '
        'RC0Analog
        '
        Me.RC0Analog.BackColor = System.Drawing.Color.White
        Me.RC0Analog.ForeColor = System.Drawing.Color.Red
        Me.RC0Analog.Location = New System.Drawing.Point(6, 88)
        Me.RC0Analog.MarqueeAnimationSpeed = 1
        Me.RC0Analog.Maximum = 1023
        Me.RC0Analog.Name = "RC0Analog"
        Me.RC0Analog.Size = New System.Drawing.Size(139, 23)
        Me.RC0Analog.Step = 1
        Me.RC0Analog.TabIndex = 21
        '
        'RC0An
        '
        Me.RC0An.AutoSize = True
        Me.RC0An.Location = New System.Drawing.Point(6, 65)
        Me.RC0An.Name = "RC0An"
        Me.RC0An.Size = New System.Drawing.Size(133, 17)
        Me.RC0An.TabIndex = 2
        Me.RC0An.Text = "Analog Input: 8888 mV"
        Me.RC0An.UseVisualStyleBackColor = True
        '
        'RC0In
        '
        Me.RC0In.AutoSize = True
        Me.RC0In.Checked = True
        Me.RC0In.Location = New System.Drawing.Point(52, 42)
        Me.RC0In.Name = "RC0In"
        Me.RC0In.Size = New System.Drawing.Size(81, 17)
        Me.RC0In.TabIndex = 1
        Me.RC0In.TabStop = True
        Me.RC0In.Text = "Digital Input"
        Me.RC0In.UseVisualStyleBackColor = True
        '
        'RC0Out
        '
        Me.RC0Out.AutoSize = True
        Me.RC0Out.Location = New System.Drawing.Point(52, 19)
        Me.RC0Out.Name = "RC0Out"
        Me.RC0Out.Size = New System.Drawing.Size(89, 17)
        Me.RC0Out.TabIndex = 0
        Me.RC0Out.Text = "Digital Output"
        Me.RC0Out.UseVisualStyleBackColor = True
        '
        'RB7Settings
        '
        Me.RB7Settings.Controls.Add(Me.RB7Digital)
        Me.RB7Settings.Controls.Add(Me.RB7WPU)
        Me.RB7Settings.Controls.Add(Me.RB7In)
        Me.RB7Settings.Controls.Add(Me.RB7Out)
        Me.RB7Settings.Location = New System.Drawing.Point(483, 492)
        Me.RB7Settings.Name = "RB7Settings"
        Me.RB7Settings.Size = New System.Drawing.Size(151, 140)
        Me.RB7Settings.TabIndex = 66
        Me.RB7Settings.TabStop = False
        Me.RB7Settings.Text = "RB7: Pin 6"
        '
        'RB7Digital
        '
        Me.RB7Digital.BackColor = System.Drawing.Color.DarkBlue
        Me.RB7Digital.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.RB7Digital.FlatAppearance.BorderSize = 2
        Me.RB7Digital.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RB7Digital.Font = New System.Drawing.Font("Calibri", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB7Digital.ForeColor = System.Drawing.Color.White
        Me.RB7Digital.Location = New System.Drawing.Point(6, 19)
        Me.RB7Digital.Name = "RB7Digital"
        Me.RB7Digital.Size = New System.Drawing.Size(40, 40)
        Me.RB7Digital.TabIndex = 50
        Me.RB7Digital.Text = "0"
        Me.RB7Digital.UseVisualStyleBackColor = True
        '
        'RB7WPU
        '
        Me.RB7WPU.AutoSize = True
        Me.RB7WPU.Checked = True
        Me.RB7WPU.CheckState = System.Windows.Forms.CheckState.Checked
        Me.RB7WPU.Location = New System.Drawing.Point(6, 65)
        Me.RB7WPU.Name = "RB7WPU"
        Me.RB7WPU.Size = New System.Drawing.Size(130, 17)
        Me.RB7WPU.TabIndex = 3
        Me.RB7WPU.Text = "Internal Weak Pull-Up"
        Me.RB7WPU.UseVisualStyleBackColor = True
        '
        'RB7In
        '
        Me.RB7In.AutoSize = True
        Me.RB7In.Checked = True
        Me.RB7In.Location = New System.Drawing.Point(52, 42)
        Me.RB7In.Name = "RB7In"
        Me.RB7In.Size = New System.Drawing.Size(81, 17)
        Me.RB7In.TabIndex = 1
        Me.RB7In.TabStop = True
        Me.RB7In.Text = "Digital Input"
        Me.RB7In.UseVisualStyleBackColor = True
        '
        'RB7Out
        '
        Me.RB7Out.AutoSize = True
        Me.RB7Out.Location = New System.Drawing.Point(52, 19)
        Me.RB7Out.Name = "RB7Out"
        Me.RB7Out.Size = New System.Drawing.Size(89, 17)
        Me.RB7Out.TabIndex = 0
        Me.RB7Out.Text = "Digital Output"
        Me.RB7Out.UseVisualStyleBackColor = True
        '
        'RB6Settings
        '
        Me.RB6Settings.Controls.Add(Me.RB6Digital)
        Me.RB6Settings.Controls.Add(Me.RB6WPU)
        Me.RB6Settings.Controls.Add(Me.RB6In)
        Me.RB6Settings.Controls.Add(Me.RB6Out)
        Me.RB6Settings.Location = New System.Drawing.Point(326, 492)
        Me.RB6Settings.Name = "RB6Settings"
        Me.RB6Settings.Size = New System.Drawing.Size(151, 140)
        Me.RB6Settings.TabIndex = 65
        Me.RB6Settings.TabStop = False
        Me.RB6Settings.Text = "RB6: Pin 9"
        '
        'RB6Digital
        '
        Me.RB6Digital.BackColor = System.Drawing.Color.DarkBlue
        Me.RB6Digital.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.RB6Digital.FlatAppearance.BorderSize = 2
        Me.RB6Digital.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RB6Digital.Font = New System.Drawing.Font("Calibri", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB6Digital.ForeColor = System.Drawing.Color.White
        Me.RB6Digital.Location = New System.Drawing.Point(6, 19)
        Me.RB6Digital.Name = "RB6Digital"
        Me.RB6Digital.Size = New System.Drawing.Size(40, 40)
        Me.RB6Digital.TabIndex = 50
        Me.RB6Digital.Text = "0"
        Me.RB6Digital.UseVisualStyleBackColor = True
        '
        'RB6WPU
        '
        Me.RB6WPU.AutoSize = True
        Me.RB6WPU.Checked = True
        Me.RB6WPU.CheckState = System.Windows.Forms.CheckState.Checked
        Me.RB6WPU.Location = New System.Drawing.Point(6, 65)
        Me.RB6WPU.Name = "RB6WPU"
        Me.RB6WPU.Size = New System.Drawing.Size(130, 17)
        Me.RB6WPU.TabIndex = 3
        Me.RB6WPU.Text = "Internal Weak Pull-Up"
        Me.RB6WPU.UseVisualStyleBackColor = True
        '
        'RB6In
        '
        Me.RB6In.AutoSize = True
        Me.RB6In.Checked = True
        Me.RB6In.Location = New System.Drawing.Point(52, 42)
        Me.RB6In.Name = "RB6In"
        Me.RB6In.Size = New System.Drawing.Size(81, 17)
        Me.RB6In.TabIndex = 1
        Me.RB6In.TabStop = True
        Me.RB6In.Text = "Digital Input"
        Me.RB6In.UseVisualStyleBackColor = True
        '
        'RB6Out
        '
        Me.RB6Out.AutoSize = True
        Me.RB6Out.Location = New System.Drawing.Point(52, 19)
        Me.RB6Out.Name = "RB6Out"
        Me.RB6Out.Size = New System.Drawing.Size(89, 17)
        Me.RB6Out.TabIndex = 0
        Me.RB6Out.Text = "Digital Output"
        Me.RB6Out.UseVisualStyleBackColor = True
        '
        'RB5Settings
        '
        Me.RB5Settings.Controls.Add(Me.RB5Digital)
        Me.RB5Settings.Controls.Add(Me.RB5Analog)
        Me.RB5Settings.Controls.Add(Me.RB5WPU)
        Me.RB5Settings.Controls.Add(Me.RB5An)
        Me.RB5Settings.Controls.Add(Me.RB5In)
        Me.RB5Settings.Controls.Add(Me.RB5Out)
        Me.RB5Settings.Location = New System.Drawing.Point(169, 492)
        Me.RB5Settings.Name = "RB5Settings"
        Me.RB5Settings.Size = New System.Drawing.Size(151, 140)
        Me.RB5Settings.TabIndex = 64
        Me.RB5Settings.TabStop = False
        Me.RB5Settings.Text = "RB5: Pin 10"
        '
        'RB5Digital
        '
        Me.RB5Digital.BackColor = System.Drawing.Color.DarkBlue
        Me.RB5Digital.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.RB5Digital.FlatAppearance.BorderSize = 2
        Me.RB5Digital.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RB5Digital.Font = New System.Drawing.Font("Calibri", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB5Digital.ForeColor = System.Drawing.Color.White
        Me.RB5Digital.Location = New System.Drawing.Point(6, 19)
        Me.RB5Digital.Name = "RB5Digital"
        Me.RB5Digital.Size = New System.Drawing.Size(40, 40)
        Me.RB5Digital.TabIndex = 50
        Me.RB5Digital.Text = "0"
        Me.RB5Digital.UseVisualStyleBackColor = True
        '
        'RB5Analog
        '
        Me.RB5Analog.BackColor = System.Drawing.Color.White
        Me.RB5Analog.ForeColor = System.Drawing.Color.Red
        Me.RB5Analog.Location = New System.Drawing.Point(6, 111)
        Me.RB5Analog.MarqueeAnimationSpeed = 1
        Me.RB5Analog.Maximum = 1023
        Me.RB5Analog.Name = "RB5Analog"
        Me.RB5Analog.Size = New System.Drawing.Size(130, 23)
        Me.RB5Analog.Step = 1
        Me.RB5Analog.TabIndex = 21
        '
        'RB5WPU
        '
        Me.RB5WPU.AutoSize = True
        Me.RB5WPU.Checked = True
        Me.RB5WPU.CheckState = System.Windows.Forms.CheckState.Checked
        Me.RB5WPU.Location = New System.Drawing.Point(6, 65)
        Me.RB5WPU.Name = "RB5WPU"
        Me.RB5WPU.Size = New System.Drawing.Size(130, 17)
        Me.RB5WPU.TabIndex = 3
        Me.RB5WPU.Text = "Internal Weak Pull-Up"
        Me.RB5WPU.UseVisualStyleBackColor = True
        '
        'RB5An
        '
        Me.RB5An.AutoSize = True
        Me.RB5An.Location = New System.Drawing.Point(6, 88)
        Me.RB5An.Name = "RB5An"
        Me.RB5An.Size = New System.Drawing.Size(133, 17)
        Me.RB5An.TabIndex = 2
        Me.RB5An.Text = "Analog Input: 8888 mV"
        Me.RB5An.UseVisualStyleBackColor = True
        '
        'RB5In
        '
        Me.RB5In.AutoSize = True
        Me.RB5In.Checked = True
        Me.RB5In.Location = New System.Drawing.Point(52, 42)
        Me.RB5In.Name = "RB5In"
        Me.RB5In.Size = New System.Drawing.Size(81, 17)
        Me.RB5In.TabIndex = 1
        Me.RB5In.TabStop = True
        Me.RB5In.Text = "Digital Input"
        Me.RB5In.UseVisualStyleBackColor = True
        '
        'RB5Out
        '
        Me.RB5Out.AutoSize = True
        Me.RB5Out.Location = New System.Drawing.Point(52, 19)
        Me.RB5Out.Name = "RB5Out"
        Me.RB5Out.Size = New System.Drawing.Size(89, 17)
        Me.RB5Out.TabIndex = 0
        Me.RB5Out.Text = "Digital Output"
        Me.RB5Out.UseVisualStyleBackColor = True
        '
        'RB4Settings
        '
        Me.RB4Settings.Controls.Add(Me.RB4Digital)
        Me.RB4Settings.Controls.Add(Me.RB4Analog)
        Me.RB4Settings.Controls.Add(Me.RB4WPU)
        Me.RB4Settings.Controls.Add(Me.RB4An)
        Me.RB4Settings.Controls.Add(Me.RB4In)
        Me.RB4Settings.Controls.Add(Me.RB4Out)
        Me.RB4Settings.Location = New System.Drawing.Point(12, 492)
        Me.RB4Settings.Name = "RB4Settings"
        Me.RB4Settings.Size = New System.Drawing.Size(151, 140)
        Me.RB4Settings.TabIndex = 63
        Me.RB4Settings.TabStop = False
        Me.RB4Settings.Text = "RB4: Pin 11"
        '
        'RB4Digital
        '
        Me.RB4Digital.BackColor = System.Drawing.Color.DarkBlue
        Me.RB4Digital.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.RB4Digital.FlatAppearance.BorderSize = 2
        Me.RB4Digital.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RB4Digital.Font = New System.Drawing.Font("Calibri", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB4Digital.ForeColor = System.Drawing.Color.White
        Me.RB4Digital.Location = New System.Drawing.Point(6, 19)
        Me.RB4Digital.Name = "RB4Digital"
        Me.RB4Digital.Size = New System.Drawing.Size(40, 40)
        Me.RB4Digital.TabIndex = 50
        Me.RB4Digital.Text = "0"
        Me.RB4Digital.UseVisualStyleBackColor = True
        '
        'RB4Analog
        '
        Me.RB4Analog.BackColor = System.Drawing.Color.White
        Me.RB4Analog.ForeColor = System.Drawing.Color.Red
        Me.RB4Analog.Location = New System.Drawing.Point(6, 111)
        Me.RB4Analog.MarqueeAnimationSpeed = 1
        Me.RB4Analog.Maximum = 1023
        Me.RB4Analog.Name = "RB4Analog"
        Me.RB4Analog.Size = New System.Drawing.Size(139, 23)
        Me.RB4Analog.Step = 1
        Me.RB4Analog.TabIndex = 21
        '
        'RB4WPU
        '
        Me.RB4WPU.AutoSize = True
        Me.RB4WPU.Checked = True
        Me.RB4WPU.CheckState = System.Windows.Forms.CheckState.Checked
        Me.RB4WPU.Location = New System.Drawing.Point(6, 65)
        Me.RB4WPU.Name = "RB4WPU"
        Me.RB4WPU.Size = New System.Drawing.Size(139, 17)
        Me.RB4WPU.TabIndex = 3
        Me.RB4WPU.Text = "Internal Pull-Up Resistor"
        Me.RB4WPU.UseVisualStyleBackColor = True
        '
        'RB4An
        '
        Me.RB4An.AutoSize = True
        Me.RB4An.Location = New System.Drawing.Point(6, 88)
        Me.RB4An.Name = "RB4An"
        Me.RB4An.Size = New System.Drawing.Size(133, 17)
        Me.RB4An.TabIndex = 2
        Me.RB4An.Text = "Analog Input: 8888 mV"
        Me.RB4An.UseVisualStyleBackColor = True
        '
        'RB4In
        '
        Me.RB4In.AutoSize = True
        Me.RB4In.Checked = True
        Me.RB4In.Location = New System.Drawing.Point(52, 42)
        Me.RB4In.Name = "RB4In"
        Me.RB4In.Size = New System.Drawing.Size(81, 17)
        Me.RB4In.TabIndex = 1
        Me.RB4In.TabStop = True
        Me.RB4In.Text = "Digital Input"
        Me.RB4In.UseVisualStyleBackColor = True
        '
        'RB4Out
        '
        Me.RB4Out.AutoSize = True
        Me.RB4Out.Location = New System.Drawing.Point(52, 19)
        Me.RB4Out.Name = "RB4Out"
        Me.RB4Out.Size = New System.Drawing.Size(89, 17)
        Me.RB4Out.TabIndex = 0
        Me.RB4Out.Text = "Digital Output"
        Me.RB4Out.UseVisualStyleBackColor = True
        '
        'GroupBoxDeviceInformation
        '
        Me.GroupBoxDeviceInformation.BackColor = System.Drawing.Color.DarkRed
        Me.GroupBoxDeviceInformation.Controls.Add(Me.MicrocontrollerRevision)
        Me.GroupBoxDeviceInformation.Controls.Add(Me.Microcontroller)
        Me.GroupBoxDeviceInformation.Controls.Add(Me.BootloaderButton)
        Me.GroupBoxDeviceInformation.Controls.Add(Me.ADCResolution)
        Me.GroupBoxDeviceInformation.Controls.Add(Me.VddLabel)
        Me.GroupBoxDeviceInformation.Controls.Add(Me.LabelSerial)
        Me.GroupBoxDeviceInformation.Controls.Add(Me.LabelProduct)
        Me.GroupBoxDeviceInformation.Controls.Add(Me.LabelManufacturer)
        Me.GroupBoxDeviceInformation.Controls.Add(Me.LabelVersion)
        Me.GroupBoxDeviceInformation.Controls.Add(Me.LabelOutputDataLength)
        Me.GroupBoxDeviceInformation.Controls.Add(Me.LabelInputDataLength)
        Me.GroupBoxDeviceInformation.Controls.Add(Me.LabelStatus)
        Me.GroupBoxDeviceInformation.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.GroupBoxDeviceInformation.Location = New System.Drawing.Point(12, 12)
        Me.GroupBoxDeviceInformation.Name = "GroupBoxDeviceInformation"
        Me.GroupBoxDeviceInformation.Size = New System.Drawing.Size(390, 110)
        Me.GroupBoxDeviceInformation.TabIndex = 36
        Me.GroupBoxDeviceInformation.TabStop = False
        Me.GroupBoxDeviceInformation.Text = "Device Information"
        '
        'MicrocontrollerRevision
        '
        Me.MicrocontrollerRevision.AutoSize = True
        Me.MicrocontrollerRevision.BackColor = System.Drawing.Color.Transparent
        Me.MicrocontrollerRevision.Location = New System.Drawing.Point(228, 55)
        Me.MicrocontrollerRevision.Name = "MicrocontrollerRevision"
        Me.MicrocontrollerRevision.Size = New System.Drawing.Size(146, 13)
        Me.MicrocontrollerRevision.TabIndex = 51
        Me.MicrocontrollerRevision.Text = "Microcontroller Revision: N/A"
        '
        'Microcontroller
        '
        Me.Microcontroller.AutoSize = True
        Me.Microcontroller.BackColor = System.Drawing.Color.Transparent
        Me.Microcontroller.Location = New System.Drawing.Point(228, 42)
        Me.Microcontroller.Name = "Microcontroller"
        Me.Microcontroller.Size = New System.Drawing.Size(102, 13)
        Me.Microcontroller.TabIndex = 50
        Me.Microcontroller.Text = "Microcontroller: N/A"
        '
        'BootloaderButton
        '
        Me.BootloaderButton.BackColor = System.Drawing.SystemColors.Control
        Me.BootloaderButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BootloaderButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BootloaderButton.Location = New System.Drawing.Point(284, 79)
        Me.BootloaderButton.Name = "BootloaderButton"
        Me.BootloaderButton.Size = New System.Drawing.Size(100, 25)
        Me.BootloaderButton.TabIndex = 49
        Me.BootloaderButton.Text = "Enter Bootloader"
        Me.BootloaderButton.UseVisualStyleBackColor = False
        '
        'ADCResolution
        '
        Me.ADCResolution.AutoSize = True
        Me.ADCResolution.Location = New System.Drawing.Point(228, 16)
        Me.ADCResolution.Name = "ADCResolution"
        Me.ADCResolution.Size = New System.Drawing.Size(119, 13)
        Me.ADCResolution.TabIndex = 47
        Me.ADCResolution.Text = "ADC Resolution: 10 bits"
        '
        'VddLabel
        '
        Me.VddLabel.AutoSize = True
        Me.VddLabel.Location = New System.Drawing.Point(228, 29)
        Me.VddLabel.Name = "VddLabel"
        Me.VddLabel.Size = New System.Drawing.Size(74, 13)
        Me.VddLabel.TabIndex = 28
        Me.VddLabel.Text = "Vdd: 8888 mV"
        '
        'LabelSerial
        '
        Me.LabelSerial.AutoSize = True
        Me.LabelSerial.Location = New System.Drawing.Point(6, 94)
        Me.LabelSerial.Name = "LabelSerial"
        Me.LabelSerial.Size = New System.Drawing.Size(59, 13)
        Me.LabelSerial.TabIndex = 6
        Me.LabelSerial.Text = "Serial: N/A"
        '
        'LabelProduct
        '
        Me.LabelProduct.AutoSize = True
        Me.LabelProduct.Location = New System.Drawing.Point(6, 81)
        Me.LabelProduct.Name = "LabelProduct"
        Me.LabelProduct.Size = New System.Drawing.Size(70, 13)
        Me.LabelProduct.TabIndex = 5
        Me.LabelProduct.Text = "Product: N/A"
        '
        'LabelManufacturer
        '
        Me.LabelManufacturer.AutoSize = True
        Me.LabelManufacturer.Location = New System.Drawing.Point(6, 68)
        Me.LabelManufacturer.Name = "LabelManufacturer"
        Me.LabelManufacturer.Size = New System.Drawing.Size(96, 13)
        Me.LabelManufacturer.TabIndex = 4
        Me.LabelManufacturer.Text = "Manufacturer: N/A"
        '
        'LabelVersion
        '
        Me.LabelVersion.AutoSize = True
        Me.LabelVersion.Location = New System.Drawing.Point(6, 55)
        Me.LabelVersion.Name = "LabelVersion"
        Me.LabelVersion.Size = New System.Drawing.Size(68, 13)
        Me.LabelVersion.TabIndex = 3
        Me.LabelVersion.Text = "Version: N/A"
        '
        'LabelOutputDataLength
        '
        Me.LabelOutputDataLength.AutoSize = True
        Me.LabelOutputDataLength.Location = New System.Drawing.Point(6, 42)
        Me.LabelOutputDataLength.Name = "LabelOutputDataLength"
        Me.LabelOutputDataLength.Size = New System.Drawing.Size(127, 13)
        Me.LabelOutputDataLength.TabIndex = 2
        Me.LabelOutputDataLength.Text = "Output Data Length: N/A"
        '
        'LabelInputDataLength
        '
        Me.LabelInputDataLength.AutoSize = True
        Me.LabelInputDataLength.Location = New System.Drawing.Point(6, 29)
        Me.LabelInputDataLength.Name = "LabelInputDataLength"
        Me.LabelInputDataLength.Size = New System.Drawing.Size(119, 13)
        Me.LabelInputDataLength.TabIndex = 1
        Me.LabelInputDataLength.Text = "Input Data Length: N/A"
        '
        'LabelStatus
        '
        Me.LabelStatus.AutoSize = True
        Me.LabelStatus.Location = New System.Drawing.Point(6, 16)
        Me.LabelStatus.Name = "LabelStatus"
        Me.LabelStatus.Size = New System.Drawing.Size(109, 13)
        Me.LabelStatus.TabIndex = 0
        Me.LabelStatus.Text = "Status: Disconnected"
        '
        'HelpInfoButton
        '
        Me.HelpInfoButton.Location = New System.Drawing.Point(857, 275)
        Me.HelpInfoButton.Name = "HelpInfoButton"
        Me.HelpInfoButton.Size = New System.Drawing.Size(96, 23)
        Me.HelpInfoButton.TabIndex = 81
        Me.HelpInfoButton.Text = "Help"
        Me.HelpInfoButton.UseVisualStyleBackColor = True
        '
        'AboutButton
        '
        Me.AboutButton.Location = New System.Drawing.Point(857, 246)
        Me.AboutButton.Name = "AboutButton"
        Me.AboutButton.Size = New System.Drawing.Size(96, 23)
        Me.AboutButton.TabIndex = 80
        Me.AboutButton.Text = "About"
        Me.AboutButton.UseVisualStyleBackColor = True
        '
        'PWMSettings
        '
        Me.PWMSettings.Controls.Add(Me.P1BP1DActiveLow)
        Me.PWMSettings.Controls.Add(Me.P1AP1CActiveLow)
        Me.PWMSettings.Controls.Add(Me.DeadBandSelect)
        Me.PWMSettings.Controls.Add(Me.PWMDeadBandLabel)
        Me.PWMSettings.Controls.Add(Me.P1D)
        Me.PWMSettings.Controls.Add(Me.P1C)
        Me.PWMSettings.Controls.Add(Me.P1B)
        Me.PWMSettings.Controls.Add(Me.FullBridgeReverse)
        Me.PWMSettings.Controls.Add(Me.FullBridgeForward)
        Me.PWMSettings.Controls.Add(Me.HalfBridge)
        Me.PWMSettings.Controls.Add(Me.P1A)
        Me.PWMSettings.Controls.Add(Me.PWMDutyResolution)
        Me.PWMSettings.Controls.Add(Me.Label3)
        Me.PWMSettings.Controls.Add(Me.PWMFrequency)
        Me.PWMSettings.Controls.Add(Me.PWMDutyLabel)
        Me.PWMSettings.Controls.Add(Me.PWMDutySelect)
        Me.PWMSettings.Controls.Add(Me.PWMDisabled)
        Me.PWMSettings.Controls.Add(Me.PWMSingleEnable)
        Me.PWMSettings.Location = New System.Drawing.Point(640, 371)
        Me.PWMSettings.Name = "PWMSettings"
        Me.PWMSettings.Size = New System.Drawing.Size(313, 261)
        Me.PWMSettings.TabIndex = 82
        Me.PWMSettings.TabStop = False
        Me.PWMSettings.Text = "Pulse Width Modulation (PWM)"
        '
        'P1BP1DActiveLow
        '
        Me.P1BP1DActiveLow.AutoSize = True
        Me.P1BP1DActiveLow.Enabled = False
        Me.P1BP1DActiveLow.Location = New System.Drawing.Point(36, 201)
        Me.P1BP1DActiveLow.Name = "P1BP1DActiveLow"
        Me.P1BP1DActiveLow.Size = New System.Drawing.Size(129, 17)
        Me.P1BP1DActiveLow.TabIndex = 19
        Me.P1BP1DActiveLow.Text = "P1B, P1D Active Low"
        Me.P1BP1DActiveLow.UseVisualStyleBackColor = True
        '
        'P1AP1CActiveLow
        '
        Me.P1AP1CActiveLow.AutoSize = True
        Me.P1AP1CActiveLow.Enabled = False
        Me.P1AP1CActiveLow.Location = New System.Drawing.Point(36, 178)
        Me.P1AP1CActiveLow.Name = "P1AP1CActiveLow"
        Me.P1AP1CActiveLow.Size = New System.Drawing.Size(128, 17)
        Me.P1AP1CActiveLow.TabIndex = 18
        Me.P1AP1CActiveLow.Text = "P1A, P1C Active Low"
        Me.P1AP1CActiveLow.UseVisualStyleBackColor = True
        '
        'DeadBandSelect
        '
        Me.DeadBandSelect.BackColor = System.Drawing.SystemColors.Control
        Me.DeadBandSelect.Enabled = False
        Me.DeadBandSelect.Location = New System.Drawing.Point(166, 71)
        Me.DeadBandSelect.Maximum = 127
        Me.DeadBandSelect.Name = "DeadBandSelect"
        Me.DeadBandSelect.Size = New System.Drawing.Size(136, 45)
        Me.DeadBandSelect.TabIndex = 17
        '
        'PWMDeadBandLabel
        '
        Me.PWMDeadBandLabel.AutoSize = True
        Me.PWMDeadBandLabel.Location = New System.Drawing.Point(166, 55)
        Me.PWMDeadBandLabel.Name = "PWMDeadBandLabel"
        Me.PWMDeadBandLabel.Size = New System.Drawing.Size(141, 13)
        Me.PWMDeadBandLabel.TabIndex = 16
        Me.PWMDeadBandLabel.Text = "Dead Band Delay (ns): 8888"
        '
        'P1D
        '
        Me.P1D.AutoSize = True
        Me.P1D.Enabled = False
        Me.P1D.Location = New System.Drawing.Point(88, 155)
        Me.P1D.Name = "P1D"
        Me.P1D.Size = New System.Drawing.Size(77, 17)
        Me.P1D.TabIndex = 14
        Me.P1D.Text = "P1D (RC2)"
        Me.P1D.UseVisualStyleBackColor = True
        '
        'P1C
        '
        Me.P1C.AutoSize = True
        Me.P1C.Enabled = False
        Me.P1C.Location = New System.Drawing.Point(6, 155)
        Me.P1C.Name = "P1C"
        Me.P1C.Size = New System.Drawing.Size(76, 17)
        Me.P1C.TabIndex = 13
        Me.P1C.Text = "P1C (RC3)"
        Me.P1C.UseVisualStyleBackColor = True
        '
        'P1B
        '
        Me.P1B.AutoSize = True
        Me.P1B.Enabled = False
        Me.P1B.Location = New System.Drawing.Point(88, 132)
        Me.P1B.Name = "P1B"
        Me.P1B.Size = New System.Drawing.Size(76, 17)
        Me.P1B.TabIndex = 12
        Me.P1B.Text = "P1B (RC4)"
        Me.P1B.UseVisualStyleBackColor = True
        '
        'FullBridgeReverse
        '
        Me.FullBridgeReverse.AutoSize = True
        Me.FullBridgeReverse.Location = New System.Drawing.Point(6, 109)
        Me.FullBridgeReverse.Name = "FullBridgeReverse"
        Me.FullBridgeReverse.Size = New System.Drawing.Size(120, 17)
        Me.FullBridgeReverse.TabIndex = 11
        Me.FullBridgeReverse.Text = "Full-Bridge: Reverse"
        Me.FullBridgeReverse.UseVisualStyleBackColor = True
        '
        'FullBridgeForward
        '
        Me.FullBridgeForward.AutoSize = True
        Me.FullBridgeForward.Location = New System.Drawing.Point(6, 86)
        Me.FullBridgeForward.Name = "FullBridgeForward"
        Me.FullBridgeForward.Size = New System.Drawing.Size(118, 17)
        Me.FullBridgeForward.TabIndex = 10
        Me.FullBridgeForward.Text = "Full-Bridge: Forward"
        Me.FullBridgeForward.UseVisualStyleBackColor = True
        '
        'HalfBridge
        '
        Me.HalfBridge.AutoSize = True
        Me.HalfBridge.Location = New System.Drawing.Point(6, 63)
        Me.HalfBridge.Name = "HalfBridge"
        Me.HalfBridge.Size = New System.Drawing.Size(77, 17)
        Me.HalfBridge.TabIndex = 9
        Me.HalfBridge.Text = "Half-Bridge"
        Me.HalfBridge.UseVisualStyleBackColor = True
        '
        'P1A
        '
        Me.P1A.AutoSize = True
        Me.P1A.Enabled = False
        Me.P1A.Location = New System.Drawing.Point(6, 132)
        Me.P1A.Name = "P1A"
        Me.P1A.Size = New System.Drawing.Size(76, 17)
        Me.P1A.TabIndex = 8
        Me.P1A.Text = "P1A (RC5)"
        Me.P1A.UseVisualStyleBackColor = True
        '
        'PWMDutyResolution
        '
        Me.PWMDutyResolution.AutoSize = True
        Me.PWMDutyResolution.Location = New System.Drawing.Point(166, 119)
        Me.PWMDutyResolution.Name = "PWMDutyResolution"
        Me.PWMDutyResolution.Size = New System.Drawing.Size(129, 13)
        Me.PWMDutyResolution.TabIndex = 7
        Me.PWMDutyResolution.Text = "Duty Resolution: 888.88%"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(166, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(82, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Frequency (Hz):"
        '
        'PWMFrequency
        '
        Me.PWMFrequency.Location = New System.Drawing.Point(169, 32)
        Me.PWMFrequency.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.PWMFrequency.Minimum = New Decimal(New Integer() {2933, 0, 0, 0})
        Me.PWMFrequency.Name = "PWMFrequency"
        Me.PWMFrequency.Size = New System.Drawing.Size(82, 20)
        Me.PWMFrequency.TabIndex = 5
        Me.PWMFrequency.Value = New Decimal(New Integer() {20000, 0, 0, 0})
        '
        'PWMDutyLabel
        '
        Me.PWMDutyLabel.AutoSize = True
        Me.PWMDutyLabel.Location = New System.Drawing.Point(166, 132)
        Me.PWMDutyLabel.Name = "PWMDutyLabel"
        Me.PWMDutyLabel.Size = New System.Drawing.Size(55, 13)
        Me.PWMDutyLabel.TabIndex = 3
        Me.PWMDutyLabel.Text = "Duty: N/A"
        '
        'PWMDutySelect
        '
        Me.PWMDutySelect.Location = New System.Drawing.Point(171, 148)
        Me.PWMDutySelect.Maximum = 1023
        Me.PWMDutySelect.Name = "PWMDutySelect"
        Me.PWMDutySelect.Size = New System.Drawing.Size(136, 45)
        Me.PWMDutySelect.TabIndex = 2
        '
        'PWMDisabled
        '
        Me.PWMDisabled.AutoSize = True
        Me.PWMDisabled.Checked = True
        Me.PWMDisabled.Location = New System.Drawing.Point(6, 17)
        Me.PWMDisabled.Name = "PWMDisabled"
        Me.PWMDisabled.Size = New System.Drawing.Size(66, 17)
        Me.PWMDisabled.TabIndex = 1
        Me.PWMDisabled.TabStop = True
        Me.PWMDisabled.Text = "Disabled"
        Me.PWMDisabled.UseVisualStyleBackColor = True
        '
        'PWMSingleEnable
        '
        Me.PWMSingleEnable.AutoSize = True
        Me.PWMSingleEnable.Location = New System.Drawing.Point(6, 40)
        Me.PWMSingleEnable.Name = "PWMSingleEnable"
        Me.PWMSingleEnable.Size = New System.Drawing.Size(54, 17)
        Me.PWMSingleEnable.TabIndex = 0
        Me.PWMSingleEnable.Text = "Single"
        Me.PWMSingleEnable.UseVisualStyleBackColor = True
        '
        'RestoreSettings
        '
        Me.RestoreSettings.Location = New System.Drawing.Point(857, 304)
        Me.RestoreSettings.Name = "RestoreSettings"
        Me.RestoreSettings.Size = New System.Drawing.Size(96, 23)
        Me.RestoreSettings.TabIndex = 84
        Me.RestoreSettings.Text = "Restore Settings"
        Me.RestoreSettings.UseVisualStyleBackColor = True
        '
        'SaveSettingsButton
        '
        Me.SaveSettingsButton.Location = New System.Drawing.Point(857, 333)
        Me.SaveSettingsButton.Name = "SaveSettingsButton"
        Me.SaveSettingsButton.Size = New System.Drawing.Size(96, 23)
        Me.SaveSettingsButton.TabIndex = 83
        Me.SaveSettingsButton.Text = "Save Settings"
        Me.SaveSettingsButton.UseVisualStyleBackColor = True
        '
        'WebLink
        '
        Me.WebLink.BackColor = System.Drawing.SystemColors.Window
        Me.WebLink.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.WebLink.Cursor = System.Windows.Forms.Cursors.Hand
        Me.WebLink.Font = New System.Drawing.Font("Calibri", 30.0!, System.Drawing.FontStyle.Underline)
        Me.WebLink.ForeColor = System.Drawing.Color.Blue
        Me.WebLink.Location = New System.Drawing.Point(743, 22)
        Me.WebLink.Multiline = False
        Me.WebLink.Name = "WebLink"
        Me.WebLink.ReadOnly = True
        Me.WebLink.Size = New System.Drawing.Size(210, 58)
        Me.WebLink.TabIndex = 87
        Me.WebLink.Text = "tool.example"
        '
        'Project
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(965, 644)
        Me.Controls.Add(Me.WebLink)
        Me.Controls.Add(Me.RestoreSettings)
        Me.Controls.Add(Me.SaveSettingsButton)
        Me.Controls.Add(Me.PWMSettings)
        Me.Controls.Add(Me.HelpInfoButton)
        Me.Controls.Add(Me.AboutButton)
        Me.Controls.Add(Me.GroupBoxDeviceInformation)
        Me.Controls.Add(Me.DACSettings)
        Me.Controls.Add(Me.RC7Settings)
        Me.Controls.Add(Me.RC6Settings)
        Me.Controls.Add(Me.RC5Settings)
        Me.Controls.Add(Me.RC4Settings)
        Me.Controls.Add(Me.RC3Settings)
        Me.Controls.Add(Me.RC2Settings)
        Me.Controls.Add(Me.RC1Settings)
        Me.Controls.Add(Me.RC0Settings)
        Me.Controls.Add(Me.RB7Settings)
        Me.Controls.Add(Me.RB6Settings)
        Me.Controls.Add(Me.RB5Settings)
        Me.Controls.Add(Me.RB4Settings)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.GroupBoxUSBCommunication)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Name = "Project"
        Me.Text = "USB Logic Tool"
        Me.GroupBoxUSBCommunication.ResumeLayout(False)
        Me.GroupBoxUSBCommunication.PerformLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DACSettings.ResumeLayout(False)
        Me.DACSettings.PerformLayout()
        CType(Me.DACSet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RC7Settings.ResumeLayout(False)
        Me.RC7Settings.PerformLayout()
        Me.RC6Settings.ResumeLayout(False)
        Me.RC6Settings.PerformLayout()
        Me.RC5Settings.ResumeLayout(False)
        Me.RC5Settings.PerformLayout()
        Me.RC4Settings.ResumeLayout(False)
        Me.RC4Settings.PerformLayout()
        Me.RC3Settings.ResumeLayout(False)
        Me.RC3Settings.PerformLayout()
        Me.RC2Settings.ResumeLayout(False)
        Me.RC2Settings.PerformLayout()
        Me.RC1Settings.ResumeLayout(False)
        Me.RC1Settings.PerformLayout()
        Me.RC0Settings.ResumeLayout(False)
        Me.RC0Settings.PerformLayout()
        Me.RB7Settings.ResumeLayout(False)
        Me.RB7Settings.PerformLayout()
        Me.RB6Settings.ResumeLayout(False)
        Me.RB6Settings.PerformLayout()
        Me.RB5Settings.ResumeLayout(False)
        Me.RB5Settings.PerformLayout()
        Me.RB4Settings.ResumeLayout(False)
        Me.RB4Settings.PerformLayout()
        Me.GroupBoxDeviceInformation.ResumeLayout(False)
        Me.GroupBoxDeviceInformation.PerformLayout()
        Me.PWMSettings.ResumeLayout(False)
        Me.PWMSettings.PerformLayout()
        CType(Me.DeadBandSelect, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PWMFrequency, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PWMDutySelect, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
