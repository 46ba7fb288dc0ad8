Partial Public Class NanoCommander
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NanoCommander))
        Me.ComboBoxPort = New System.Windows.Forms.ComboBox()
        Me.PanelConnect = New System.Windows.Forms.Panel()
        Me.InfoBox = New System.Windows.Forms.RichTextBox()
        Me.Button23 = New System.Windows.Forms.Button()
        Me.bReconnect = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBoxAxis = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonInfo = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ComboBoxAddress = New System.Windows.Forms.ComboBox()
        Me.PanelScript = New System.Windows.Forms.Panel()
        Me.ButtonBrowseScript = New System.Windows.Forms.Button()
        Me.ButtonScript = New System.Windows.Forms.Button()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TextBoxLoopCount = New System.Windows.Forms.TextBox()
        Me.TextBoxScriptProgress = New System.Windows.Forms.TextBox()
        Me.TextBoxScript = New System.Windows.Forms.TextBox()
        Me.OpenFileDialogScript = New System.Windows.Forms.OpenFileDialog()
        Me.BackgroundWorkerScript = New System.ComponentModel.BackgroundWorker()
        Me.TextBoxPosition = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.NumericUpDown3 = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown4 = New System.Windows.Forms.NumericUpDown()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.TrackBar1 = New System.Windows.Forms.TrackBar()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.RadioButton6 = New System.Windows.Forms.RadioButton()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.NumericUpDown5 = New System.Windows.Forms.NumericUpDown()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Panel14 = New System.Windows.Forms.Panel()
        Me.Button20 = New System.Windows.Forms.Button()
        Me.Button21 = New System.Windows.Forms.Button()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.Button22 = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.ComboBox5 = New System.Windows.Forms.ComboBox()
        Me.PanelGraduate = New System.Windows.Forms.Panel()
        Me.TextBoxAdc = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.ButtonCalibrate = New System.Windows.Forms.Button()
        Me.ButtonCommand = New System.Windows.Forms.Button()
        Me.ButtonGraduate = New System.Windows.Forms.Button()
        Me.TextBoxCommand = New System.Windows.Forms.TextBox()
        Me.PanelTest = New System.Windows.Forms.Panel()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.TextBoxVelocity = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.ButtonTestMinus = New System.Windows.Forms.Button()
        Me.ButtonTestPlus = New System.Windows.Forms.Button()
        Me.NumericUpDownPwm = New System.Windows.Forms.NumericUpDown()
        Me.PanelLog = New System.Windows.Forms.Panel()
        Me.ButtonLog = New System.Windows.Forms.Button()
        Me.ButtonBrowseLog = New System.Windows.Forms.Button()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.TextBoxSection = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.TextBoxLog = New System.Windows.Forms.TextBox()
        Me.OpenFileDialogLog = New System.Windows.Forms.OpenFileDialog()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ManualToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PanelCriterion = New System.Windows.Forms.Panel()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.NumericCriterionVelocity2 = New System.Windows.Forms.NumericUpDown()
        Me.NumericCriterionVelocity1 = New System.Windows.Forms.NumericUpDown()
        Me.NumericCriterionPwm2 = New System.Windows.Forms.NumericUpDown()
        Me.NumericCriterionPwm1 = New System.Windows.Forms.NumericUpDown()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.PanelEnable = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ButtonDisable = New System.Windows.Forms.RadioButton()
        Me.ButtonEnable = New System.Windows.Forms.RadioButton()
        Me.PanelControl = New System.Windows.Forms.Panel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ButtonCommander = New System.Windows.Forms.RadioButton()
        Me.ButtonInputs = New System.Windows.Forms.RadioButton()
        Me.PanelResolution = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ButtonAB5 = New System.Windows.Forms.RadioButton()
        Me.ButtonAB1 = New System.Windows.Forms.RadioButton()
        Me.PanelOpenFreq = New System.Windows.Forms.Panel()
        Me.ButtonSetFrequency = New System.Windows.Forms.Button()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBoxFrequency = New System.Windows.Forms.TextBox()
        Me.PanelCommand = New System.Windows.Forms.Panel()
        Me.ButtonOpenLoopCommandZero = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TextBoxOpenLoopCommand = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.TextBoxCommandRange = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.TrackBarOpenLoopCommand = New System.Windows.Forms.TrackBar()
        Me.PanelOpenLoop = New System.Windows.Forms.Panel()
        Me.PanelThreePositions = New System.Windows.Forms.Panel()
        Me.ButtonShutterRight = New System.Windows.Forms.Button()
        Me.ButtonShutterMiddle = New System.Windows.Forms.Button()
        Me.ButtonShutterLeft = New System.Windows.Forms.Button()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.PanelShutter = New System.Windows.Forms.Panel()
        Me.ButtonShutterClose = New System.Windows.Forms.Button()
        Me.ButtonShutterOpen = New System.Windows.Forms.Button()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.TextBoxShutterStatus = New System.Windows.Forms.TextBox()
        Me.PanelOpenCalibrate = New System.Windows.Forms.Panel()
        Me.ButtonOpenCalibrate = New System.Windows.Forms.Button()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.TextBoxOpenFrequency = New System.Windows.Forms.TextBox()
        Me.TextBoxCalibrationStatus = New System.Windows.Forms.TextBox()
        Me.PanelOpenIicCommand = New System.Windows.Forms.Panel()
        Me.ButtonReadVar = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBoxReadValue = New System.Windows.Forms.TextBox()
        Me.TextBoxReadVar = New System.Windows.Forms.TextBox()
        Me.ButtonIicCommand = New System.Windows.Forms.Button()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.TextBoxIicParameter = New System.Windows.Forms.TextBox()
        Me.TextBoxIicCode = New System.Windows.Forms.TextBox()
        Me.Button24 = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnFwUpgrade = New System.Windows.Forms.Button()
        Me.PanelConnect.SuspendLayout()
        Me.PanelScript.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel7.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel8.SuspendLayout()
        CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel9.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel11.SuspendLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel12.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.NumericUpDown5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        Me.Panel14.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.PanelGraduate.SuspendLayout()
        Me.PanelTest.SuspendLayout()
        CType(Me.NumericUpDownPwm, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelLog.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.PanelCriterion.SuspendLayout()
        CType(Me.NumericCriterionVelocity2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericCriterionVelocity1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericCriterionPwm2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericCriterionPwm1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelEnable.SuspendLayout()
        Me.PanelControl.SuspendLayout()
        Me.PanelResolution.SuspendLayout()
        Me.PanelOpenFreq.SuspendLayout()
        Me.PanelCommand.SuspendLayout()
        CType(Me.TrackBarOpenLoopCommand, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelOpenLoop.SuspendLayout()
        Me.PanelThreePositions.SuspendLayout()
        Me.PanelShutter.SuspendLayout()
        Me.PanelOpenCalibrate.SuspendLayout()
        Me.PanelOpenIicCommand.SuspendLayout()
        Me.SuspendLayout()
        '
        'ComboBoxPort
        '
        Me.ComboBoxPort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxPort.FormattingEnabled = True
        Me.ComboBoxPort.Location = New System.Drawing.Point(59, 4)
        Me.ComboBoxPort.Margin = New System.Windows.Forms.Padding(2)
        Me.ComboBoxPort.Name = "ComboBoxPort"
        Me.ComboBoxPort.Size = New System.Drawing.Size(70, 21)
        Me.ComboBoxPort.TabIndex = 0
        '
        'PanelConnect
        '
        Me.PanelConnect.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelConnect.Controls.Add(Me.btnFwUpgrade)
        Me.PanelConnect.Controls.Add(Me.InfoBox)
        Me.PanelConnect.Controls.Add(Me.Button23)
        Me.PanelConnect.Controls.Add(Me.bReconnect)
        Me.PanelConnect.Controls.Add(Me.Label1)
        Me.PanelConnect.Controls.Add(Me.ComboBoxAxis)
        Me.PanelConnect.Controls.Add(Me.TableLayoutPanel2)
        Me.PanelConnect.Controls.Add(Me.ButtonInfo)
        Me.PanelConnect.Controls.Add(Me.Label9)
        Me.PanelConnect.Controls.Add(Me.Label8)
        Me.PanelConnect.Controls.Add(Me.ComboBoxAddress)
        Me.PanelConnect.Controls.Add(Me.ComboBoxPort)
        Me.PanelConnect.Location = New System.Drawing.Point(10, 10)
        Me.PanelConnect.Margin = New System.Windows.Forms.Padding(2)
        Me.PanelConnect.Name = "PanelConnect"
        Me.PanelConnect.Size = New System.Drawing.Size(397, 98)
        Me.PanelConnect.TabIndex = 12
        '
        'InfoBox
        '
        Me.InfoBox.Location = New System.Drawing.Point(206, 4)
        Me.InfoBox.Name = "InfoBox"
        Me.InfoBox.Size = New System.Drawing.Size(182, 75)
        Me.InfoBox.TabIndex = 10
        Me.InfoBox.Text = ""
        '
        'Button23
        '
        Me.Button23.Location = New System.Drawing.Point(144, 54)
        Me.Button23.Margin = New System.Windows.Forms.Padding(2)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(56, 23)
        Me.Button23.TabIndex = 18
        Me.Button23.Text = "&Scan"
        Me.Button23.UseVisualStyleBackColor = True
        '
        'bReconnect
        '
        Me.bReconnect.Location = New System.Drawing.Point(144, 29)
        Me.bReconnect.Margin = New System.Windows.Forms.Padding(2)
        Me.bReconnect.Name = "bReconnect"
        Me.bReconnect.Size = New System.Drawing.Size(56, 23)
        Me.bReconnect.TabIndex = 17
        Me.bReconnect.Text = "&Connect"
        Me.bReconnect.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 49)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(26, 13)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "Axis"
        '
        'ComboBoxAxis
        '
        Me.ComboBoxAxis.FormattingEnabled = True
        Me.ComboBoxAxis.Items.AddRange(New Object() {"0", "1"})
        Me.ComboBoxAxis.Location = New System.Drawing.Point(77, 46)
        Me.ComboBoxAxis.Margin = New System.Windows.Forms.Padding(2)
        Me.ComboBoxAxis.Name = "ComboBoxAxis"
        Me.ComboBoxAxis.Size = New System.Drawing.Size(52, 21)
        Me.ComboBoxAxis.TabIndex = 15
        Me.ComboBoxAxis.Text = "0"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(25, 156)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(2)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 5
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 16.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 16.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 16.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 16.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(274, 126)
        Me.TableLayoutPanel2.TabIndex = 14
        '
        'ButtonInfo
        '
        Me.ButtonInfo.Location = New System.Drawing.Point(144, 4)
        Me.ButtonInfo.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonInfo.Name = "ButtonInfo"
        Me.ButtonInfo.Size = New System.Drawing.Size(56, 23)
        Me.ButtonInfo.TabIndex = 13
        Me.ButtonInfo.Text = "&Info"
        Me.ButtonInfo.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(4, 29)
        Me.Label9.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(45, 13)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "Address"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(4, 7)
        Me.Label8.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(26, 13)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "Port"
        '
        'ComboBoxAddress
        '
        Me.ComboBoxAddress.FormattingEnabled = True
        Me.ComboBoxAddress.Items.AddRange(New Object() {"0x70", "0x72", "0xA4", "0xA6"})
        Me.ComboBoxAddress.Location = New System.Drawing.Point(77, 25)
        Me.ComboBoxAddress.Margin = New System.Windows.Forms.Padding(2)
        Me.ComboBoxAddress.Name = "ComboBoxAddress"
        Me.ComboBoxAddress.Size = New System.Drawing.Size(52, 21)
        Me.ComboBoxAddress.TabIndex = 0
        Me.ComboBoxAddress.Text = "0xA4"
        '
        'PanelScript
        '
        Me.PanelScript.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelScript.Controls.Add(Me.ButtonBrowseScript)
        Me.PanelScript.Controls.Add(Me.ButtonScript)
        Me.PanelScript.Controls.Add(Me.Label20)
        Me.PanelScript.Controls.Add(Me.Label12)
        Me.PanelScript.Controls.Add(Me.Label10)
        Me.PanelScript.Controls.Add(Me.TextBoxLoopCount)
        Me.PanelScript.Controls.Add(Me.TextBoxScriptProgress)
        Me.PanelScript.Controls.Add(Me.TextBoxScript)
        Me.PanelScript.Location = New System.Drawing.Point(10, 486)
        Me.PanelScript.Margin = New System.Windows.Forms.Padding(2)
        Me.PanelScript.Name = "PanelScript"
        Me.PanelScript.Size = New System.Drawing.Size(412, 67)
        Me.PanelScript.TabIndex = 14
        '
        'ButtonBrowseScript
        '
        Me.ButtonBrowseScript.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtonBrowseScript.Location = New System.Drawing.Point(318, 3)
        Me.ButtonBrowseScript.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonBrowseScript.Name = "ButtonBrowseScript"
        Me.ButtonBrowseScript.Size = New System.Drawing.Size(87, 23)
        Me.ButtonBrowseScript.TabIndex = 13
        Me.ButtonBrowseScript.Text = "Browse"
        Me.ButtonBrowseScript.UseVisualStyleBackColor = True
        '
        'ButtonScript
        '
        Me.ButtonScript.Location = New System.Drawing.Point(11, 32)
        Me.ButtonScript.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonScript.Name = "ButtonScript"
        Me.ButtonScript.Size = New System.Drawing.Size(105, 23)
        Me.ButtonScript.TabIndex = 13
        Me.ButtonScript.Text = "Execute"
        Me.ButtonScript.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(227, 32)
        Me.Label20.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(72, 23)
        Me.Label20.TabIndex = 12
        Me.Label20.Text = "Loop Count"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(112, 32)
        Me.Label12.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(45, 23)
        Me.Label12.TabIndex = 12
        Me.Label12.Text = "Line"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(15, 8)
        Me.Label10.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(34, 13)
        Me.Label10.TabIndex = 12
        Me.Label10.Text = "Script"
        '
        'TextBoxLoopCount
        '
        Me.TextBoxLoopCount.AcceptsReturn = True
        Me.TextBoxLoopCount.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxLoopCount.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBoxLoopCount.Location = New System.Drawing.Point(301, 34)
        Me.TextBoxLoopCount.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBoxLoopCount.Name = "TextBoxLoopCount"
        Me.TextBoxLoopCount.ReadOnly = True
        Me.TextBoxLoopCount.Size = New System.Drawing.Size(105, 20)
        Me.TextBoxLoopCount.TabIndex = 10
        '
        'TextBoxScriptProgress
        '
        Me.TextBoxScriptProgress.AcceptsReturn = True
        Me.TextBoxScriptProgress.Location = New System.Drawing.Point(159, 34)
        Me.TextBoxScriptProgress.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBoxScriptProgress.Name = "TextBoxScriptProgress"
        Me.TextBoxScriptProgress.ReadOnly = True
        Me.TextBoxScriptProgress.Size = New System.Drawing.Size(65, 20)
        Me.TextBoxScriptProgress.TabIndex = 10
        '
        'TextBoxScript
        '
        Me.TextBoxScript.AcceptsReturn = True
        Me.TextBoxScript.Location = New System.Drawing.Point(69, 5)
        Me.TextBoxScript.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBoxScript.Name = "TextBoxScript"
        Me.TextBoxScript.Size = New System.Drawing.Size(245, 20)
        Me.TextBoxScript.TabIndex = 10
        '
        'OpenFileDialogScript
        '
        Me.OpenFileDialogScript.RestoreDirectory = True
        Me.OpenFileDialogScript.Title = "Open Script File"
        '
        'BackgroundWorkerScript
        '
        Me.BackgroundWorkerScript.WorkerReportsProgress = True
        Me.BackgroundWorkerScript.WorkerSupportsCancellation = True
        '
        'TextBoxPosition
        '
        Me.TextBoxPosition.Location = New System.Drawing.Point(339, 9)
        Me.TextBoxPosition.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBoxPosition.Name = "TextBoxPosition"
        Me.TextBoxPosition.ReadOnly = True
        Me.TextBoxPosition.Size = New System.Drawing.Size(62, 20)
        Me.TextBoxPosition.TabIndex = 0
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(272, 7)
        Me.Label19.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(65, 23)
        Me.Label19.TabIndex = 12
        Me.Label19.Text = "Position"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel5
        '
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel5.Controls.Add(Me.ProgressBar1)
        Me.Panel5.Controls.Add(Me.CheckBox1)
        Me.Panel5.Controls.Add(Me.Button1)
        Me.Panel5.Controls.Add(Me.Button2)
        Me.Panel5.Controls.Add(Me.Label21)
        Me.Panel5.Controls.Add(Me.TextBox1)
        Me.Panel5.Location = New System.Drawing.Point(6, 17)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(456, 108)
        Me.Panel5.TabIndex = 14
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(271, 67)
        Me.ProgressBar1.Maximum = 65023
        Me.ProgressBar1.Minimum = 57344
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(168, 17)
        Me.ProgressBar1.TabIndex = 16
        Me.ProgressBar1.Value = 57344
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(57, 63)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(79, 17)
        Me.CheckBox1.TabIndex = 14
        Me.CheckBox1.Text = "Old version"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(377, 23)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(62, 23)
        Me.Button1.TabIndex = 13
        Me.Button1.Text = "Browse"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(165, 61)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(85, 23)
        Me.Button2.TabIndex = 13
        Me.Button2.Text = "Upgrade"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(5, 27)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(36, 13)
        Me.Label21.TabIndex = 12
        Me.Label21.Text = "Image"
        '
        'TextBox1
        '
        Me.TextBox1.AcceptsReturn = True
        Me.TextBox1.Location = New System.Drawing.Point(57, 24)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(314, 20)
        Me.TextBox1.TabIndex = 10
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.54795!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 59.45205!))
        Me.TableLayoutPanel3.Controls.Add(Me.ComboBox4, 0, 1)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 5
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(200, 100)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'ComboBox4
        '
        Me.ComboBox4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox4.FormattingEnabled = True
        Me.ComboBox4.Location = New System.Drawing.Point(3, 23)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(75, 21)
        Me.ComboBox4.TabIndex = 0
        '
        'TextBox3
        '
        Me.TextBox3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox3.Location = New System.Drawing.Point(151, 23)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.ReadOnly = True
        Me.TextBox3.Size = New System.Drawing.Size(211, 20)
        Me.TextBox3.TabIndex = 0
        '
        'TabControl2
        '
        Me.TabControl2.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TabControl2.Controls.Add(Me.TabPage1)
        Me.TabControl2.Controls.Add(Me.TabPage2)
        Me.TabControl2.Controls.Add(Me.TabPage3)
        Me.TabControl2.Controls.Add(Me.TabPage4)
        Me.TabControl2.Location = New System.Drawing.Point(0, 0)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(200, 100)
        Me.TabControl2.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Transparent
        Me.TabPage1.Controls.Add(Me.Panel6)
        Me.TabPage1.Controls.Add(Me.Panel7)
        Me.TabPage1.Controls.Add(Me.Panel8)
        Me.TabPage1.Controls.Add(Me.Panel9)
        Me.TabPage1.Location = New System.Drawing.Point(4, 4)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage1.Size = New System.Drawing.Size(192, 74)
        Me.TabPage1.TabIndex = 2
        Me.TabPage1.Text = "Move"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Panel6
        '
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel6.Controls.Add(Me.Button3)
        Me.Panel6.Controls.Add(Me.Label14)
        Me.Panel6.Controls.Add(Me.Button4)
        Me.Panel6.Controls.Add(Me.Button5)
        Me.Panel6.Controls.Add(Me.Label16)
        Me.Panel6.Controls.Add(Me.Button6)
        Me.Panel6.Location = New System.Drawing.Point(110, 81)
        Me.Panel6.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(219, 49)
        Me.Panel6.TabIndex = 2
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(115, 24)
        Me.Button3.Margin = New System.Windows.Forms.Padding(2)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(52, 19)
        Me.Button3.TabIndex = 4
        Me.Button3.Text = "Close"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(14, 26)
        Me.Label14.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(20, 13)
        Me.Label14.TabIndex = 3
        Me.Label14.Text = "Iris"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(115, 3)
        Me.Button4.Margin = New System.Windows.Forms.Padding(2)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(52, 19)
        Me.Button4.TabIndex = 4
        Me.Button4.Text = "Close"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(58, 24)
        Me.Button5.Margin = New System.Windows.Forms.Padding(2)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(52, 19)
        Me.Button5.TabIndex = 2
        Me.Button5.Text = "Open"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(14, 6)
        Me.Label16.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(41, 13)
        Me.Label16.TabIndex = 3
        Me.Label16.Text = "Shutter"
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(58, 3)
        Me.Button6.Margin = New System.Windows.Forms.Padding(2)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(52, 19)
        Me.Button6.TabIndex = 2
        Me.Button6.Text = "Open"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Panel7
        '
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel7.Controls.Add(Me.NumericUpDown1)
        Me.Panel7.Controls.Add(Me.NumericUpDown2)
        Me.Panel7.Controls.Add(Me.CheckBox2)
        Me.Panel7.Controls.Add(Me.Button7)
        Me.Panel7.Controls.Add(Me.Button8)
        Me.Panel7.Location = New System.Drawing.Point(110, 131)
        Me.Panel7.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(219, 75)
        Me.Panel7.TabIndex = 1
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(110, 29)
        Me.NumericUpDown1.Margin = New System.Windows.Forms.Padding(2)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {118, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(76, 20)
        Me.NumericUpDown1.TabIndex = 4
        '
        'NumericUpDown2
        '
        Me.NumericUpDown2.Location = New System.Drawing.Point(110, 6)
        Me.NumericUpDown2.Margin = New System.Windows.Forms.Padding(2)
        Me.NumericUpDown2.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.NumericUpDown2.Minimum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.NumericUpDown2.Name = "NumericUpDown2"
        Me.NumericUpDown2.Size = New System.Drawing.Size(76, 20)
        Me.NumericUpDown2.TabIndex = 4
        Me.NumericUpDown2.Value = New Decimal(New Integer() {91, 0, 0, 0})
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(9, 53)
        Me.CheckBox2.Margin = New System.Windows.Forms.Padding(2)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(98, 17)
        Me.CheckBox2.TabIndex = 3
        Me.CheckBox2.Text = "Invert Direction"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(9, 28)
        Me.Button7.Margin = New System.Windows.Forms.Padding(2)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(97, 19)
        Me.Button7.TabIndex = 2
        Me.Button7.Text = "Set Soft Home"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(9, 5)
        Me.Button8.Margin = New System.Windows.Forms.Padding(2)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(97, 19)
        Me.Button8.TabIndex = 2
        Me.Button8.Text = "Set Frequency"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Panel8
        '
        Me.Panel8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel8.Controls.Add(Me.NumericUpDown3)
        Me.Panel8.Controls.Add(Me.NumericUpDown4)
        Me.Panel8.Controls.Add(Me.Label25)
        Me.Panel8.Controls.Add(Me.Label26)
        Me.Panel8.Controls.Add(Me.Label27)
        Me.Panel8.Controls.Add(Me.Button9)
        Me.Panel8.Controls.Add(Me.Button10)
        Me.Panel8.Controls.Add(Me.Button11)
        Me.Panel8.Location = New System.Drawing.Point(110, 5)
        Me.Panel8.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(219, 77)
        Me.Panel8.TabIndex = 1
        '
        'NumericUpDown3
        '
        Me.NumericUpDown3.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.NumericUpDown3.Location = New System.Drawing.Point(91, 46)
        Me.NumericUpDown3.Margin = New System.Windows.Forms.Padding(2)
        Me.NumericUpDown3.Maximum = New Decimal(New Integer() {32000, 0, 0, 0})
        Me.NumericUpDown3.Minimum = New Decimal(New Integer() {32000, 0, 0, -2147483648})
        Me.NumericUpDown3.Name = "NumericUpDown3"
        Me.NumericUpDown3.Size = New System.Drawing.Size(76, 20)
        Me.NumericUpDown3.TabIndex = 4
        '
        'NumericUpDown4
        '
        Me.NumericUpDown4.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.NumericUpDown4.Location = New System.Drawing.Point(91, 15)
        Me.NumericUpDown4.Margin = New System.Windows.Forms.Padding(2)
        Me.NumericUpDown4.Maximum = New Decimal(New Integer() {32000, 0, 0, 0})
        Me.NumericUpDown4.Name = "NumericUpDown4"
        Me.NumericUpDown4.Size = New System.Drawing.Size(76, 20)
        Me.NumericUpDown4.TabIndex = 5
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(171, 47)
        Me.Label25.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(40, 13)
        Me.Label25.TabIndex = 3
        Me.Label25.Text = "Counts"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(170, 16)
        Me.Label26.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(40, 13)
        Me.Label26.TabIndex = 3
        Me.Label26.Text = "Counts"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(171, 16)
        Me.Label27.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(40, 13)
        Me.Label27.TabIndex = 3
        Me.Label27.Text = "Counts"
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(9, 46)
        Me.Button9.Margin = New System.Windows.Forms.Padding(2)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(77, 19)
        Me.Button9.TabIndex = 2
        Me.Button9.Text = "Move &To"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(9, 21)
        Me.Button10.Margin = New System.Windows.Forms.Padding(2)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(77, 19)
        Me.Button10.TabIndex = 2
        Me.Button10.Text = "Move &Down"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(9, 4)
        Me.Button11.Margin = New System.Windows.Forms.Padding(2)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(77, 19)
        Me.Button11.TabIndex = 2
        Me.Button11.Text = "Move &Up"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Panel9
        '
        Me.Panel9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel9.Controls.Add(Me.Button12)
        Me.Panel9.Controls.Add(Me.Button13)
        Me.Panel9.Controls.Add(Me.Button14)
        Me.Panel9.Controls.Add(Me.Button15)
        Me.Panel9.Controls.Add(Me.Button16)
        Me.Panel9.Controls.Add(Me.Button17)
        Me.Panel9.Location = New System.Drawing.Point(5, 5)
        Me.Panel9.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(101, 201)
        Me.Panel9.TabIndex = 1
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(8, 138)
        Me.Button12.Margin = New System.Windows.Forms.Padding(2)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(87, 19)
        Me.Button12.TabIndex = 2
        Me.Button12.Text = "Sleep"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(8, 115)
        Me.Button13.Margin = New System.Windows.Forms.Padding(2)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(87, 19)
        Me.Button13.TabIndex = 2
        Me.Button13.Text = "Get Params"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(8, 91)
        Me.Button14.Margin = New System.Windows.Forms.Padding(2)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(87, 19)
        Me.Button14.TabIndex = 2
        Me.Button14.Text = "Save Params"
        Me.Button14.UseVisualStyleBackColor = True
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(8, 51)
        Me.Button15.Margin = New System.Windows.Forms.Padding(2)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(87, 19)
        Me.Button15.TabIndex = 2
        Me.Button15.Text = "Calibrate"
        Me.Button15.UseVisualStyleBackColor = True
        '
        'Button16
        '
        Me.Button16.Location = New System.Drawing.Point(8, 28)
        Me.Button16.Margin = New System.Windows.Forms.Padding(2)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(87, 19)
        Me.Button16.TabIndex = 2
        Me.Button16.Text = "Soft Home"
        Me.Button16.UseVisualStyleBackColor = True
        '
        'Button17
        '
        Me.Button17.Location = New System.Drawing.Point(8, 4)
        Me.Button17.Margin = New System.Windows.Forms.Padding(2)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(87, 19)
        Me.Button17.TabIndex = 2
        Me.Button17.Text = "&Home"
        Me.Button17.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.Transparent
        Me.TabPage2.Controls.Add(Me.Panel10)
        Me.TabPage2.Controls.Add(Me.Panel11)
        Me.TabPage2.Controls.Add(Me.Panel12)
        Me.TabPage2.Controls.Add(Me.Panel13)
        Me.TabPage2.Location = New System.Drawing.Point(4, 4)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage2.Size = New System.Drawing.Size(192, 74)
        Me.TabPage2.TabIndex = 0
        Me.TabPage2.Text = "Open Loop"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Panel10
        '
        Me.Panel10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel10.Controls.Add(Me.Label28)
        Me.Panel10.Controls.Add(Me.RadioButton1)
        Me.Panel10.Controls.Add(Me.RadioButton2)
        Me.Panel10.Location = New System.Drawing.Point(4, 13)
        Me.Panel10.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(343, 31)
        Me.Panel10.TabIndex = 8
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(4, 5)
        Me.Label28.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(57, 13)
        Me.Label28.TabIndex = 12
        Me.Label28.Text = "Control by:"
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(65, 5)
        Me.RadioButton1.Margin = New System.Windows.Forms.Padding(2)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(81, 17)
        Me.RadioButton1.TabIndex = 3
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Commander"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(146, 5)
        Me.RadioButton2.Margin = New System.Windows.Forms.Padding(2)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(54, 17)
        Me.RadioButton2.TabIndex = 3
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "Inputs"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'Panel11
        '
        Me.Panel11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel11.Controls.Add(Me.Button18)
        Me.Panel11.Controls.Add(Me.Label29)
        Me.Panel11.Controls.Add(Me.Label30)
        Me.Panel11.Controls.Add(Me.TextBox2)
        Me.Panel11.Controls.Add(Me.Label31)
        Me.Panel11.Controls.Add(Me.Label32)
        Me.Panel11.Controls.Add(Me.TrackBar1)
        Me.Panel11.Location = New System.Drawing.Point(4, 106)
        Me.Panel11.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(343, 65)
        Me.Panel11.TabIndex = 11
        '
        'Button18
        '
        Me.Button18.Location = New System.Drawing.Point(64, 5)
        Me.Button18.Margin = New System.Windows.Forms.Padding(2)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(21, 19)
        Me.Button18.TabIndex = 13
        Me.Button18.Text = "0"
        Me.Button18.UseVisualStyleBackColor = True
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(170, 34)
        Me.Label29.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(25, 13)
        Me.Label29.TabIndex = 13
        Me.Label29.Text = "100"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(4, 5)
        Me.Label30.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(57, 13)
        Me.Label30.TabIndex = 12
        Me.Label30.Text = "Command:"
        '
        'TextBox2
        '
        Me.TextBox2.AcceptsReturn = True
        Me.TextBox2.Location = New System.Drawing.Point(5, 30)
        Me.TextBox2.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(72, 20)
        Me.TextBox2.TabIndex = 10
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(138, 34)
        Me.Label31.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(13, 13)
        Me.Label31.TabIndex = 9
        Me.Label31.Text = "0"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(89, 34)
        Me.Label32.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(28, 13)
        Me.Label32.TabIndex = 8
        Me.Label32.Text = "-100"
        '
        'TrackBar1
        '
        Me.TrackBar1.LargeChange = 10
        Me.TrackBar1.Location = New System.Drawing.Point(91, 6)
        Me.TrackBar1.Margin = New System.Windows.Forms.Padding(2)
        Me.TrackBar1.Maximum = 100
        Me.TrackBar1.Minimum = -100
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Size = New System.Drawing.Size(106, 45)
        Me.TrackBar1.TabIndex = 6
        Me.TrackBar1.TickFrequency = 10
        '
        'Panel12
        '
        Me.Panel12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel12.Controls.Add(Me.Label33)
        Me.Panel12.Controls.Add(Me.RadioButton3)
        Me.Panel12.Controls.Add(Me.RadioButton4)
        Me.Panel12.Location = New System.Drawing.Point(4, 75)
        Me.Panel12.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(343, 31)
        Me.Panel12.TabIndex = 8
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(4, 5)
        Me.Label33.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(60, 13)
        Me.Label33.TabIndex = 12
        Me.Label33.Text = "Resolution:"
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(146, 4)
        Me.RadioButton3.Margin = New System.Windows.Forms.Padding(2)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(45, 17)
        Me.RadioButton3.TabIndex = 3
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = "AB5"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Location = New System.Drawing.Point(65, 4)
        Me.RadioButton4.Margin = New System.Windows.Forms.Padding(2)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(45, 17)
        Me.RadioButton4.TabIndex = 3
        Me.RadioButton4.TabStop = True
        Me.RadioButton4.Text = "AB1"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'Panel13
        '
        Me.Panel13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel13.Controls.Add(Me.Label34)
        Me.Panel13.Controls.Add(Me.RadioButton5)
        Me.Panel13.Controls.Add(Me.RadioButton6)
        Me.Panel13.Location = New System.Drawing.Point(4, 44)
        Me.Panel13.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(343, 31)
        Me.Panel13.TabIndex = 10
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(4, 5)
        Me.Label34.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(37, 13)
        Me.Label34.TabIndex = 12
        Me.Label34.Text = "Motor:"
        '
        'RadioButton5
        '
        Me.RadioButton5.AutoSize = True
        Me.RadioButton5.Location = New System.Drawing.Point(146, 4)
        Me.RadioButton5.Margin = New System.Windows.Forms.Padding(2)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(60, 17)
        Me.RadioButton5.TabIndex = 3
        Me.RadioButton5.TabStop = True
        Me.RadioButton5.Text = "Disable"
        Me.RadioButton5.UseVisualStyleBackColor = True
        '
        'RadioButton6
        '
        Me.RadioButton6.AutoSize = True
        Me.RadioButton6.Location = New System.Drawing.Point(65, 4)
        Me.RadioButton6.Margin = New System.Windows.Forms.Padding(2)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(58, 17)
        Me.RadioButton6.TabIndex = 3
        Me.RadioButton6.TabStop = True
        Me.RadioButton6.Text = "Enable"
        Me.RadioButton6.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.NumericUpDown5)
        Me.TabPage3.Controls.Add(Me.Button19)
        Me.TabPage3.Location = New System.Drawing.Point(4, 4)
        Me.TabPage3.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage3.Size = New System.Drawing.Size(192, 74)
        Me.TabPage3.TabIndex = 6
        Me.TabPage3.Text = "Command"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'NumericUpDown5
        '
        Me.NumericUpDown5.Location = New System.Drawing.Point(105, 16)
        Me.NumericUpDown5.Margin = New System.Windows.Forms.Padding(2)
        Me.NumericUpDown5.Maximum = New Decimal(New Integer() {256, 0, 0, 0})
        Me.NumericUpDown5.Name = "NumericUpDown5"
        Me.NumericUpDown5.Size = New System.Drawing.Size(76, 20)
        Me.NumericUpDown5.TabIndex = 6
        '
        'Button19
        '
        Me.Button19.Location = New System.Drawing.Point(23, 16)
        Me.Button19.Margin = New System.Windows.Forms.Padding(2)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(77, 19)
        Me.Button19.TabIndex = 5
        Me.Button19.Text = "Command"
        Me.Button19.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.Color.Transparent
        Me.TabPage4.Controls.Add(Me.Panel14)
        Me.TabPage4.Location = New System.Drawing.Point(4, 4)
        Me.TabPage4.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage4.Size = New System.Drawing.Size(192, 74)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Script"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Panel14
        '
        Me.Panel14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel14.Controls.Add(Me.Button20)
        Me.Panel14.Controls.Add(Me.Button21)
        Me.Panel14.Controls.Add(Me.Label35)
        Me.Panel14.Controls.Add(Me.Label36)
        Me.Panel14.Controls.Add(Me.Label37)
        Me.Panel14.Controls.Add(Me.TextBox4)
        Me.Panel14.Controls.Add(Me.TextBox5)
        Me.Panel14.Controls.Add(Me.TextBox6)
        Me.Panel14.Location = New System.Drawing.Point(4, 15)
        Me.Panel14.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Size = New System.Drawing.Size(343, 123)
        Me.Panel14.TabIndex = 14
        '
        'Button20
        '
        Me.Button20.Location = New System.Drawing.Point(284, 17)
        Me.Button20.Margin = New System.Windows.Forms.Padding(2)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(46, 19)
        Me.Button20.TabIndex = 13
        Me.Button20.Text = "Browse"
        Me.Button20.UseVisualStyleBackColor = True
        '
        'Button21
        '
        Me.Button21.Location = New System.Drawing.Point(58, 48)
        Me.Button21.Margin = New System.Windows.Forms.Padding(2)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(64, 19)
        Me.Button21.TabIndex = 13
        Me.Button21.Text = "Execute"
        Me.Button21.UseVisualStyleBackColor = True
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(133, 81)
        Me.Label35.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(62, 13)
        Me.Label35.TabIndex = 12
        Me.Label35.Text = "Loop Count"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(5, 81)
        Me.Label36.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(27, 13)
        Me.Label36.TabIndex = 12
        Me.Label36.Text = "Line"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(5, 20)
        Me.Label37.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(34, 13)
        Me.Label37.TabIndex = 12
        Me.Label37.Text = "Script"
        '
        'TextBox4
        '
        Me.TextBox4.AcceptsReturn = True
        Me.TextBox4.Location = New System.Drawing.Point(196, 79)
        Me.TextBox4.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.ReadOnly = True
        Me.TextBox4.Size = New System.Drawing.Size(85, 20)
        Me.TextBox4.TabIndex = 10
        '
        'TextBox5
        '
        Me.TextBox5.AcceptsReturn = True
        Me.TextBox5.Location = New System.Drawing.Point(58, 79)
        Me.TextBox5.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.ReadOnly = True
        Me.TextBox5.Size = New System.Drawing.Size(65, 20)
        Me.TextBox5.TabIndex = 10
        '
        'TextBox6
        '
        Me.TextBox6.AcceptsReturn = True
        Me.TextBox6.Location = New System.Drawing.Point(58, 18)
        Me.TextBox6.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(222, 20)
        Me.TextBox6.TabIndex = 10
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.Color.Transparent
        Me.TabPage5.Controls.Add(Me.Button22)
        Me.TabPage5.Location = New System.Drawing.Point(0, 0)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(200, 100)
        Me.TabPage5.TabIndex = 0
        '
        'Button22
        '
        Me.Button22.Location = New System.Drawing.Point(13, 166)
        Me.Button22.Margin = New System.Windows.Forms.Padding(2)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(195, 19)
        Me.Button22.TabIndex = 16
        Me.Button22.Text = "Open Separate Window"
        Me.Button22.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 44.31554!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.70534!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 38.7471!))
        Me.TableLayoutPanel1.Controls.Add(Me.ComboBox3, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBox7, 2, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(200, 100)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'ComboBox3
        '
        Me.ComboBox3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Location = New System.Drawing.Point(2, 22)
        Me.ComboBox3.Margin = New System.Windows.Forms.Padding(2)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(84, 21)
        Me.ComboBox3.TabIndex = 0
        '
        'TextBox7
        '
        Me.TextBox7.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox7.Location = New System.Drawing.Point(123, 22)
        Me.TextBox7.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.ReadOnly = True
        Me.TextBox7.Size = New System.Drawing.Size(75, 20)
        Me.TextBox7.TabIndex = 0
        '
        'ComboBox5
        '
        Me.ComboBox5.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox5.FormattingEnabled = True
        Me.ComboBox5.Location = New System.Drawing.Point(2, 2)
        Me.ComboBox5.Margin = New System.Windows.Forms.Padding(2)
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Size = New System.Drawing.Size(139, 21)
        Me.ComboBox5.TabIndex = 0
        '
        'PanelGraduate
        '
        Me.PanelGraduate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelGraduate.Controls.Add(Me.TextBoxAdc)
        Me.PanelGraduate.Controls.Add(Me.Label42)
        Me.PanelGraduate.Controls.Add(Me.TextBoxPosition)
        Me.PanelGraduate.Controls.Add(Me.Label19)
        Me.PanelGraduate.Controls.Add(Me.ButtonCalibrate)
        Me.PanelGraduate.Controls.Add(Me.ButtonCommand)
        Me.PanelGraduate.Controls.Add(Me.ButtonGraduate)
        Me.PanelGraduate.Controls.Add(Me.TextBoxCommand)
        Me.PanelGraduate.Location = New System.Drawing.Point(10, 643)
        Me.PanelGraduate.Name = "PanelGraduate"
        Me.PanelGraduate.Size = New System.Drawing.Size(412, 62)
        Me.PanelGraduate.TabIndex = 16
        '
        'TextBoxAdc
        '
        Me.TextBoxAdc.Location = New System.Drawing.Point(339, 36)
        Me.TextBoxAdc.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBoxAdc.Name = "TextBoxAdc"
        Me.TextBoxAdc.ReadOnly = True
        Me.TextBoxAdc.Size = New System.Drawing.Size(62, 20)
        Me.TextBoxAdc.TabIndex = 0
        '
        'Label42
        '
        Me.Label42.Location = New System.Drawing.Point(272, 34)
        Me.Label42.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(65, 23)
        Me.Label42.TabIndex = 12
        Me.Label42.Text = "ADC"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ButtonCalibrate
        '
        Me.ButtonCalibrate.Location = New System.Drawing.Point(115, 7)
        Me.ButtonCalibrate.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonCalibrate.Name = "ButtonCalibrate"
        Me.ButtonCalibrate.Size = New System.Drawing.Size(103, 23)
        Me.ButtonCalibrate.TabIndex = 2
        Me.ButtonCalibrate.Text = "Calibrate"
        Me.ButtonCalibrate.UseVisualStyleBackColor = True
        '
        'ButtonCommand
        '
        Me.ButtonCommand.Location = New System.Drawing.Point(9, 34)
        Me.ButtonCommand.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonCommand.Name = "ButtonCommand"
        Me.ButtonCommand.Size = New System.Drawing.Size(103, 23)
        Me.ButtonCommand.TabIndex = 2
        Me.ButtonCommand.Text = "Command"
        Me.ButtonCommand.UseVisualStyleBackColor = True
        '
        'ButtonGraduate
        '
        Me.ButtonGraduate.Location = New System.Drawing.Point(9, 7)
        Me.ButtonGraduate.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonGraduate.Name = "ButtonGraduate"
        Me.ButtonGraduate.Size = New System.Drawing.Size(103, 23)
        Me.ButtonGraduate.TabIndex = 2
        Me.ButtonGraduate.Text = "Graduate"
        Me.ButtonGraduate.UseVisualStyleBackColor = True
        '
        'TextBoxCommand
        '
        Me.TextBoxCommand.AcceptsReturn = True
        Me.TextBoxCommand.Location = New System.Drawing.Point(115, 34)
        Me.TextBoxCommand.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBoxCommand.Name = "TextBoxCommand"
        Me.TextBoxCommand.Size = New System.Drawing.Size(135, 20)
        Me.TextBoxCommand.TabIndex = 10
        '
        'PanelTest
        '
        Me.PanelTest.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelTest.Controls.Add(Me.Label46)
        Me.PanelTest.Controls.Add(Me.TextBoxVelocity)
        Me.PanelTest.Controls.Add(Me.Label15)
        Me.PanelTest.Controls.Add(Me.Label47)
        Me.PanelTest.Controls.Add(Me.ButtonTestMinus)
        Me.PanelTest.Controls.Add(Me.ButtonTestPlus)
        Me.PanelTest.Controls.Add(Me.NumericUpDownPwm)
        Me.PanelTest.Location = New System.Drawing.Point(10, 707)
        Me.PanelTest.Name = "PanelTest"
        Me.PanelTest.Size = New System.Drawing.Size(412, 37)
        Me.PanelTest.TabIndex = 16
        '
        'Label46
        '
        Me.Label46.Location = New System.Drawing.Point(186, 4)
        Me.Label46.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(34, 23)
        Me.Label46.TabIndex = 12
        Me.Label46.Text = "PWM"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxVelocity
        '
        Me.TextBoxVelocity.Location = New System.Drawing.Point(339, 4)
        Me.TextBoxVelocity.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBoxVelocity.Name = "TextBoxVelocity"
        Me.TextBoxVelocity.ReadOnly = True
        Me.TextBoxVelocity.Size = New System.Drawing.Size(62, 20)
        Me.TextBoxVelocity.TabIndex = 0
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(292, 4)
        Me.Label15.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(44, 23)
        Me.Label15.TabIndex = 12
        Me.Label15.Text = "Time"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label47
        '
        Me.Label47.Location = New System.Drawing.Point(278, 4)
        Me.Label47.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(15, 23)
        Me.Label47.TabIndex = 12
        Me.Label47.Text = "%"
        Me.Label47.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ButtonTestMinus
        '
        Me.ButtonTestMinus.Location = New System.Drawing.Point(100, 4)
        Me.ButtonTestMinus.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonTestMinus.Name = "ButtonTestMinus"
        Me.ButtonTestMinus.Size = New System.Drawing.Size(87, 23)
        Me.ButtonTestMinus.TabIndex = 2
        Me.ButtonTestMinus.Tag = "-1"
        Me.ButtonTestMinus.Text = "Test--"
        Me.ButtonTestMinus.UseVisualStyleBackColor = True
        '
        'ButtonTestPlus
        '
        Me.ButtonTestPlus.Location = New System.Drawing.Point(9, 4)
        Me.ButtonTestPlus.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonTestPlus.Name = "ButtonTestPlus"
        Me.ButtonTestPlus.Size = New System.Drawing.Size(87, 23)
        Me.ButtonTestPlus.TabIndex = 2
        Me.ButtonTestPlus.Tag = "1"
        Me.ButtonTestPlus.Text = "Test+"
        Me.ButtonTestPlus.UseVisualStyleBackColor = True
        '
        'NumericUpDownPwm
        '
        Me.NumericUpDownPwm.Location = New System.Drawing.Point(223, 4)
        Me.NumericUpDownPwm.Margin = New System.Windows.Forms.Padding(2)
        Me.NumericUpDownPwm.Name = "NumericUpDownPwm"
        Me.NumericUpDownPwm.Size = New System.Drawing.Size(56, 20)
        Me.NumericUpDownPwm.TabIndex = 6
        Me.NumericUpDownPwm.Value = New Decimal(New Integer() {15, 0, 0, 0})
        '
        'PanelLog
        '
        Me.PanelLog.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelLog.Controls.Add(Me.ButtonLog)
        Me.PanelLog.Controls.Add(Me.ButtonBrowseLog)
        Me.PanelLog.Controls.Add(Me.Label40)
        Me.PanelLog.Controls.Add(Me.TextBoxSection)
        Me.PanelLog.Controls.Add(Me.Label43)
        Me.PanelLog.Controls.Add(Me.TextBoxLog)
        Me.PanelLog.Location = New System.Drawing.Point(10, 556)
        Me.PanelLog.Margin = New System.Windows.Forms.Padding(2)
        Me.PanelLog.Name = "PanelLog"
        Me.PanelLog.Size = New System.Drawing.Size(412, 85)
        Me.PanelLog.TabIndex = 14
        '
        'ButtonLog
        '
        Me.ButtonLog.Location = New System.Drawing.Point(11, 53)
        Me.ButtonLog.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonLog.Name = "ButtonLog"
        Me.ButtonLog.Size = New System.Drawing.Size(193, 23)
        Me.ButtonLog.TabIndex = 13
        Me.ButtonLog.Text = "Start Logging"
        Me.ButtonLog.UseVisualStyleBackColor = True
        '
        'ButtonBrowseLog
        '
        Me.ButtonBrowseLog.Location = New System.Drawing.Point(318, 3)
        Me.ButtonBrowseLog.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonBrowseLog.Name = "ButtonBrowseLog"
        Me.ButtonBrowseLog.Size = New System.Drawing.Size(87, 23)
        Me.ButtonBrowseLog.TabIndex = 13
        Me.ButtonBrowseLog.Text = "Browse"
        Me.ButtonBrowseLog.UseVisualStyleBackColor = True
        '
        'Label40
        '
        Me.Label40.Location = New System.Drawing.Point(13, 27)
        Me.Label40.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(52, 23)
        Me.Label40.TabIndex = 12
        Me.Label40.Text = "Motor SN"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxSection
        '
        Me.TextBoxSection.AcceptsReturn = True
        Me.TextBoxSection.Location = New System.Drawing.Point(69, 29)
        Me.TextBoxSection.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBoxSection.Name = "TextBoxSection"
        Me.TextBoxSection.Size = New System.Drawing.Size(135, 20)
        Me.TextBoxSection.TabIndex = 10
        '
        'Label43
        '
        Me.Label43.Location = New System.Drawing.Point(15, 3)
        Me.Label43.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(50, 23)
        Me.Label43.TabIndex = 12
        Me.Label43.Text = "Log"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxLog
        '
        Me.TextBoxLog.AcceptsReturn = True
        Me.TextBoxLog.Location = New System.Drawing.Point(69, 5)
        Me.TextBoxLog.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBoxLog.Name = "TextBoxLog"
        Me.TextBoxLog.Size = New System.Drawing.Size(245, 20)
        Me.TextBoxLog.TabIndex = 10
        '
        'OpenFileDialogLog
        '
        Me.OpenFileDialogLog.CheckFileExists = False
        Me.OpenFileDialogLog.DefaultExt = "log"
        Me.OpenFileDialogLog.RestoreDirectory = True
        Me.OpenFileDialogLog.Title = "Open Log File"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ManualToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(149, 26)
        '
        'ManualToolStripMenuItem
        '
        Me.ManualToolStripMenuItem.CheckOnClick = True
        Me.ManualToolStripMenuItem.Name = "ManualToolStripMenuItem"
        Me.ManualToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.ManualToolStripMenuItem.Text = "More controls"
        '
        'PanelCriterion
        '
        Me.PanelCriterion.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelCriterion.Controls.Add(Me.Label49)
        Me.PanelCriterion.Controls.Add(Me.Label45)
        Me.PanelCriterion.Controls.Add(Me.NumericCriterionVelocity2)
        Me.PanelCriterion.Controls.Add(Me.NumericCriterionVelocity1)
        Me.PanelCriterion.Controls.Add(Me.NumericCriterionPwm2)
        Me.PanelCriterion.Controls.Add(Me.NumericCriterionPwm1)
        Me.PanelCriterion.Controls.Add(Me.Label48)
        Me.PanelCriterion.Controls.Add(Me.Label44)
        Me.PanelCriterion.Controls.Add(Me.Label41)
        Me.PanelCriterion.Location = New System.Drawing.Point(433, 281)
        Me.PanelCriterion.Name = "PanelCriterion"
        Me.PanelCriterion.Size = New System.Drawing.Size(329, 77)
        Me.PanelCriterion.TabIndex = 19
        '
        'Label49
        '
        Me.Label49.Location = New System.Drawing.Point(122, 44)
        Me.Label49.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(116, 23)
        Me.Label49.TabIndex = 12
        Me.Label49.Text = "Required Velocity"
        Me.Label49.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label45
        '
        Me.Label45.Location = New System.Drawing.Point(122, 20)
        Me.Label45.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(116, 23)
        Me.Label45.TabIndex = 12
        Me.Label45.Text = "Required Velocity"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'NumericCriterionVelocity2
        '
        Me.NumericCriterionVelocity2.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.NumericCriterionVelocity2.Location = New System.Drawing.Point(247, 47)
        Me.NumericCriterionVelocity2.Margin = New System.Windows.Forms.Padding(2)
        Me.NumericCriterionVelocity2.Maximum = New Decimal(New Integer() {32000, 0, 0, 0})
        Me.NumericCriterionVelocity2.Name = "NumericCriterionVelocity2"
        Me.NumericCriterionVelocity2.Size = New System.Drawing.Size(67, 20)
        Me.NumericCriterionVelocity2.TabIndex = 5
        Me.NumericCriterionVelocity2.Value = New Decimal(New Integer() {95, 0, 0, 0})
        '
        'NumericCriterionVelocity1
        '
        Me.NumericCriterionVelocity1.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.NumericCriterionVelocity1.Location = New System.Drawing.Point(247, 23)
        Me.NumericCriterionVelocity1.Margin = New System.Windows.Forms.Padding(2)
        Me.NumericCriterionVelocity1.Maximum = New Decimal(New Integer() {32000, 0, 0, 0})
        Me.NumericCriterionVelocity1.Name = "NumericCriterionVelocity1"
        Me.NumericCriterionVelocity1.Size = New System.Drawing.Size(67, 20)
        Me.NumericCriterionVelocity1.TabIndex = 5
        Me.NumericCriterionVelocity1.Value = New Decimal(New Integer() {35, 0, 0, 0})
        '
        'NumericCriterionPwm2
        '
        Me.NumericCriterionPwm2.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.NumericCriterionPwm2.Location = New System.Drawing.Point(51, 47)
        Me.NumericCriterionPwm2.Margin = New System.Windows.Forms.Padding(2)
        Me.NumericCriterionPwm2.Maximum = New Decimal(New Integer() {32000, 0, 0, 0})
        Me.NumericCriterionPwm2.Name = "NumericCriterionPwm2"
        Me.NumericCriterionPwm2.Size = New System.Drawing.Size(67, 20)
        Me.NumericCriterionPwm2.TabIndex = 5
        Me.NumericCriterionPwm2.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'NumericCriterionPwm1
        '
        Me.NumericCriterionPwm1.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.NumericCriterionPwm1.Location = New System.Drawing.Point(51, 23)
        Me.NumericCriterionPwm1.Margin = New System.Windows.Forms.Padding(2)
        Me.NumericCriterionPwm1.Maximum = New Decimal(New Integer() {32000, 0, 0, 0})
        Me.NumericCriterionPwm1.Name = "NumericCriterionPwm1"
        Me.NumericCriterionPwm1.Size = New System.Drawing.Size(67, 20)
        Me.NumericCriterionPwm1.TabIndex = 5
        Me.NumericCriterionPwm1.Value = New Decimal(New Integer() {40, 0, 0, 0})
        '
        'Label48
        '
        Me.Label48.Location = New System.Drawing.Point(8, 44)
        Me.Label48.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(41, 23)
        Me.Label48.TabIndex = 12
        Me.Label48.Text = "PWM"
        Me.Label48.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label44
        '
        Me.Label44.Location = New System.Drawing.Point(8, 20)
        Me.Label44.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(41, 23)
        Me.Label44.TabIndex = 12
        Me.Label44.Text = "PWM"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label41
        '
        Me.Label41.Location = New System.Drawing.Point(8, 1)
        Me.Label41.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(89, 23)
        Me.Label41.TabIndex = 12
        Me.Label41.Text = "Go/NoGo Criteria"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PanelEnable
        '
        Me.PanelEnable.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelEnable.Controls.Add(Me.Label5)
        Me.PanelEnable.Controls.Add(Me.ButtonDisable)
        Me.PanelEnable.Controls.Add(Me.ButtonEnable)
        Me.PanelEnable.Location = New System.Drawing.Point(7, 61)
        Me.PanelEnable.Margin = New System.Windows.Forms.Padding(2)
        Me.PanelEnable.Name = "PanelEnable"
        Me.PanelEnable.Size = New System.Drawing.Size(287, 31)
        Me.PanelEnable.TabIndex = 22
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(4, 5)
        Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(37, 13)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Motor:"
        '
        'ButtonDisable
        '
        Me.ButtonDisable.AutoSize = True
        Me.ButtonDisable.Location = New System.Drawing.Point(201, 4)
        Me.ButtonDisable.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonDisable.Name = "ButtonDisable"
        Me.ButtonDisable.Size = New System.Drawing.Size(60, 17)
        Me.ButtonDisable.TabIndex = 3
        Me.ButtonDisable.TabStop = True
        Me.ButtonDisable.Text = "Disable"
        Me.ButtonDisable.UseVisualStyleBackColor = True
        '
        'ButtonEnable
        '
        Me.ButtonEnable.AutoSize = True
        Me.ButtonEnable.Location = New System.Drawing.Point(94, 4)
        Me.ButtonEnable.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonEnable.Name = "ButtonEnable"
        Me.ButtonEnable.Size = New System.Drawing.Size(58, 17)
        Me.ButtonEnable.TabIndex = 3
        Me.ButtonEnable.TabStop = True
        Me.ButtonEnable.Text = "Enable"
        Me.ButtonEnable.UseVisualStyleBackColor = True
        '
        'PanelControl
        '
        Me.PanelControl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelControl.Controls.Add(Me.Label11)
        Me.PanelControl.Controls.Add(Me.ButtonCommander)
        Me.PanelControl.Controls.Add(Me.ButtonInputs)
        Me.PanelControl.Location = New System.Drawing.Point(7, -1)
        Me.PanelControl.Margin = New System.Windows.Forms.Padding(2)
        Me.PanelControl.Name = "PanelControl"
        Me.PanelControl.Size = New System.Drawing.Size(287, 31)
        Me.PanelControl.TabIndex = 20
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(4, 5)
        Me.Label11.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(57, 13)
        Me.Label11.TabIndex = 12
        Me.Label11.Text = "Control by:"
        '
        'ButtonCommander
        '
        Me.ButtonCommander.AutoSize = True
        Me.ButtonCommander.Location = New System.Drawing.Point(94, 10)
        Me.ButtonCommander.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonCommander.Name = "ButtonCommander"
        Me.ButtonCommander.Size = New System.Drawing.Size(81, 17)
        Me.ButtonCommander.TabIndex = 3
        Me.ButtonCommander.TabStop = True
        Me.ButtonCommander.Text = "Commander"
        Me.ButtonCommander.UseVisualStyleBackColor = True
        '
        'ButtonInputs
        '
        Me.ButtonInputs.AutoSize = True
        Me.ButtonInputs.Location = New System.Drawing.Point(201, 5)
        Me.ButtonInputs.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonInputs.Name = "ButtonInputs"
        Me.ButtonInputs.Size = New System.Drawing.Size(54, 17)
        Me.ButtonInputs.TabIndex = 3
        Me.ButtonInputs.TabStop = True
        Me.ButtonInputs.Text = "Inputs"
        Me.ButtonInputs.UseVisualStyleBackColor = True
        '
        'PanelResolution
        '
        Me.PanelResolution.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelResolution.Controls.Add(Me.Label6)
        Me.PanelResolution.Controls.Add(Me.ButtonAB5)
        Me.PanelResolution.Controls.Add(Me.ButtonAB1)
        Me.PanelResolution.Location = New System.Drawing.Point(7, 30)
        Me.PanelResolution.Margin = New System.Windows.Forms.Padding(2)
        Me.PanelResolution.Name = "PanelResolution"
        Me.PanelResolution.Size = New System.Drawing.Size(287, 31)
        Me.PanelResolution.TabIndex = 21
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(4, 5)
        Me.Label6.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 13)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Resolution:"
        '
        'ButtonAB5
        '
        Me.ButtonAB5.AutoSize = True
        Me.ButtonAB5.Location = New System.Drawing.Point(201, 4)
        Me.ButtonAB5.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonAB5.Name = "ButtonAB5"
        Me.ButtonAB5.Size = New System.Drawing.Size(45, 17)
        Me.ButtonAB5.TabIndex = 3
        Me.ButtonAB5.TabStop = True
        Me.ButtonAB5.Text = "AB5"
        Me.ButtonAB5.UseVisualStyleBackColor = True
        '
        'ButtonAB1
        '
        Me.ButtonAB1.AutoSize = True
        Me.ButtonAB1.Location = New System.Drawing.Point(94, 4)
        Me.ButtonAB1.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonAB1.Name = "ButtonAB1"
        Me.ButtonAB1.Size = New System.Drawing.Size(45, 17)
        Me.ButtonAB1.TabIndex = 3
        Me.ButtonAB1.TabStop = True
        Me.ButtonAB1.Text = "AB1"
        Me.ButtonAB1.UseVisualStyleBackColor = True
        '
        'PanelOpenFreq
        '
        Me.PanelOpenFreq.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelOpenFreq.Controls.Add(Me.ButtonSetFrequency)
        Me.PanelOpenFreq.Controls.Add(Me.Label23)
        Me.PanelOpenFreq.Controls.Add(Me.Label4)
        Me.PanelOpenFreq.Controls.Add(Me.TextBoxFrequency)
        Me.PanelOpenFreq.Location = New System.Drawing.Point(2, 155)
        Me.PanelOpenFreq.Margin = New System.Windows.Forms.Padding(2)
        Me.PanelOpenFreq.Name = "PanelOpenFreq"
        Me.PanelOpenFreq.Size = New System.Drawing.Size(399, 31)
        Me.PanelOpenFreq.TabIndex = 24
        '
        'ButtonSetFrequency
        '
        Me.ButtonSetFrequency.Location = New System.Drawing.Point(5, 3)
        Me.ButtonSetFrequency.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonSetFrequency.Name = "ButtonSetFrequency"
        Me.ButtonSetFrequency.Size = New System.Drawing.Size(105, 23)
        Me.ButtonSetFrequency.TabIndex = 13
        Me.ButtonSetFrequency.Text = "Set Frequency"
        Me.ButtonSetFrequency.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(114, 3)
        Me.Label23.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(76, 23)
        Me.Label23.TabIndex = 13
        Me.Label23.Text = "( 20000 / "
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(235, 3)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(76, 23)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = ") kHz"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBoxFrequency
        '
        Me.TextBoxFrequency.AcceptsReturn = True
        Me.TextBoxFrequency.Location = New System.Drawing.Point(195, 5)
        Me.TextBoxFrequency.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBoxFrequency.Name = "TextBoxFrequency"
        Me.TextBoxFrequency.Size = New System.Drawing.Size(39, 20)
        Me.TextBoxFrequency.TabIndex = 10
        '
        'PanelCommand
        '
        Me.PanelCommand.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelCommand.Controls.Add(Me.ButtonOpenLoopCommandZero)
        Me.PanelCommand.Controls.Add(Me.Label7)
        Me.PanelCommand.Controls.Add(Me.Label13)
        Me.PanelCommand.Controls.Add(Me.Label17)
        Me.PanelCommand.Controls.Add(Me.TextBoxOpenLoopCommand)
        Me.PanelCommand.Controls.Add(Me.Label18)
        Me.PanelCommand.Controls.Add(Me.TextBoxCommandRange)
        Me.PanelCommand.Controls.Add(Me.Label22)
        Me.PanelCommand.Controls.Add(Me.TrackBarOpenLoopCommand)
        Me.PanelCommand.Location = New System.Drawing.Point(2, 91)
        Me.PanelCommand.Margin = New System.Windows.Forms.Padding(2)
        Me.PanelCommand.Name = "PanelCommand"
        Me.PanelCommand.Size = New System.Drawing.Size(386, 65)
        Me.PanelCommand.TabIndex = 23
        '
        'ButtonOpenLoopCommandZero
        '
        Me.ButtonOpenLoopCommandZero.Location = New System.Drawing.Point(78, 5)
        Me.ButtonOpenLoopCommandZero.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonOpenLoopCommandZero.Name = "ButtonOpenLoopCommandZero"
        Me.ButtonOpenLoopCommandZero.Size = New System.Drawing.Size(31, 23)
        Me.ButtonOpenLoopCommandZero.TabIndex = 13
        Me.ButtonOpenLoopCommandZero.Text = "0"
        Me.ButtonOpenLoopCommandZero.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(196, 34)
        Me.Label7.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(25, 13)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "100"
        '
        'Label13
        '
        Me.Label13.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label13.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label13.Location = New System.Drawing.Point(221, 16)
        Me.Label13.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(64, 23)
        Me.Label13.TabIndex = 13
        Me.Label13.Text = "Range"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(3, 9)
        Me.Label17.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(57, 13)
        Me.Label17.TabIndex = 12
        Me.Label17.Text = "Command:"
        '
        'TextBoxOpenLoopCommand
        '
        Me.TextBoxOpenLoopCommand.AcceptsReturn = True
        Me.TextBoxOpenLoopCommand.Location = New System.Drawing.Point(5, 34)
        Me.TextBoxOpenLoopCommand.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBoxOpenLoopCommand.Name = "TextBoxOpenLoopCommand"
        Me.TextBoxOpenLoopCommand.Size = New System.Drawing.Size(104, 20)
        Me.TextBoxOpenLoopCommand.TabIndex = 10
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(164, 34)
        Me.Label18.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(13, 13)
        Me.Label18.TabIndex = 9
        Me.Label18.Text = "0"
        '
        'TextBoxCommandRange
        '
        Me.TextBoxCommandRange.AcceptsReturn = True
        Me.TextBoxCommandRange.Location = New System.Drawing.Point(292, 18)
        Me.TextBoxCommandRange.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBoxCommandRange.Name = "TextBoxCommandRange"
        Me.TextBoxCommandRange.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxCommandRange.TabIndex = 10
        Me.TextBoxCommandRange.Text = "30000"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(115, 34)
        Me.Label22.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(28, 13)
        Me.Label22.TabIndex = 8
        Me.Label22.Text = "-100"
        '
        'TrackBarOpenLoopCommand
        '
        Me.TrackBarOpenLoopCommand.LargeChange = 10
        Me.TrackBarOpenLoopCommand.Location = New System.Drawing.Point(117, 6)
        Me.TrackBarOpenLoopCommand.Margin = New System.Windows.Forms.Padding(2)
        Me.TrackBarOpenLoopCommand.Maximum = 100
        Me.TrackBarOpenLoopCommand.Minimum = -100
        Me.TrackBarOpenLoopCommand.Name = "TrackBarOpenLoopCommand"
        Me.TrackBarOpenLoopCommand.Size = New System.Drawing.Size(106, 45)
        Me.TrackBarOpenLoopCommand.TabIndex = 6
        Me.TrackBarOpenLoopCommand.TickFrequency = 10
        '
        'PanelOpenLoop
        '
        Me.PanelOpenLoop.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelOpenLoop.Controls.Add(Me.PanelThreePositions)
        Me.PanelOpenLoop.Controls.Add(Me.PanelShutter)
        Me.PanelOpenLoop.Controls.Add(Me.PanelOpenCalibrate)
        Me.PanelOpenLoop.Controls.Add(Me.PanelControl)
        Me.PanelOpenLoop.Controls.Add(Me.PanelResolution)
        Me.PanelOpenLoop.Controls.Add(Me.PanelEnable)
        Me.PanelOpenLoop.Controls.Add(Me.PanelCommand)
        Me.PanelOpenLoop.Controls.Add(Me.PanelOpenIicCommand)
        Me.PanelOpenLoop.Controls.Add(Me.PanelOpenFreq)
        Me.PanelOpenLoop.Location = New System.Drawing.Point(10, 113)
        Me.PanelOpenLoop.Name = "PanelOpenLoop"
        Me.PanelOpenLoop.Size = New System.Drawing.Size(403, 370)
        Me.PanelOpenLoop.TabIndex = 25
        '
        'PanelThreePositions
        '
        Me.PanelThreePositions.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelThreePositions.Controls.Add(Me.ButtonShutterRight)
        Me.PanelThreePositions.Controls.Add(Me.ButtonShutterMiddle)
        Me.PanelThreePositions.Controls.Add(Me.ButtonShutterLeft)
        Me.PanelThreePositions.Controls.Add(Me.Label54)
        Me.PanelThreePositions.Location = New System.Drawing.Point(1, 322)
        Me.PanelThreePositions.Margin = New System.Windows.Forms.Padding(2)
        Me.PanelThreePositions.Name = "PanelThreePositions"
        Me.PanelThreePositions.Size = New System.Drawing.Size(399, 31)
        Me.PanelThreePositions.TabIndex = 26
        '
        'ButtonShutterRight
        '
        Me.ButtonShutterRight.Location = New System.Drawing.Point(279, 3)
        Me.ButtonShutterRight.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonShutterRight.Name = "ButtonShutterRight"
        Me.ButtonShutterRight.Size = New System.Drawing.Size(105, 23)
        Me.ButtonShutterRight.TabIndex = 13
        Me.ButtonShutterRight.Text = "Right"
        Me.ButtonShutterRight.UseVisualStyleBackColor = True
        '
        'ButtonShutterMiddle
        '
        Me.ButtonShutterMiddle.Location = New System.Drawing.Point(170, 3)
        Me.ButtonShutterMiddle.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonShutterMiddle.Name = "ButtonShutterMiddle"
        Me.ButtonShutterMiddle.Size = New System.Drawing.Size(105, 23)
        Me.ButtonShutterMiddle.TabIndex = 13
        Me.ButtonShutterMiddle.Text = "Middle"
        Me.ButtonShutterMiddle.UseVisualStyleBackColor = True
        '
        'ButtonShutterLeft
        '
        Me.ButtonShutterLeft.Location = New System.Drawing.Point(60, 3)
        Me.ButtonShutterLeft.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonShutterLeft.Name = "ButtonShutterLeft"
        Me.ButtonShutterLeft.Size = New System.Drawing.Size(105, 23)
        Me.ButtonShutterLeft.TabIndex = 13
        Me.ButtonShutterLeft.Text = "Left"
        Me.ButtonShutterLeft.UseVisualStyleBackColor = True
        '
        'Label54
        '
        Me.Label54.Location = New System.Drawing.Point(5, 5)
        Me.Label54.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(41, 23)
        Me.Label54.TabIndex = 13
        Me.Label54.Text = "Shutter"
        Me.Label54.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PanelShutter
        '
        Me.PanelShutter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelShutter.Controls.Add(Me.ButtonShutterClose)
        Me.PanelShutter.Controls.Add(Me.ButtonShutterOpen)
        Me.PanelShutter.Controls.Add(Me.Label53)
        Me.PanelShutter.Controls.Add(Me.Label51)
        Me.PanelShutter.Controls.Add(Me.TextBoxShutterStatus)
        Me.PanelShutter.Location = New System.Drawing.Point(2, 219)
        Me.PanelShutter.Margin = New System.Windows.Forms.Padding(2)
        Me.PanelShutter.Name = "PanelShutter"
        Me.PanelShutter.Size = New System.Drawing.Size(399, 31)
        Me.PanelShutter.TabIndex = 25
        '
        'ButtonShutterClose
        '
        Me.ButtonShutterClose.Location = New System.Drawing.Point(170, 3)
        Me.ButtonShutterClose.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonShutterClose.Name = "ButtonShutterClose"
        Me.ButtonShutterClose.Size = New System.Drawing.Size(105, 23)
        Me.ButtonShutterClose.TabIndex = 13
        Me.ButtonShutterClose.Text = "Close"
        Me.ButtonShutterClose.UseVisualStyleBackColor = True
        '
        'ButtonShutterOpen
        '
        Me.ButtonShutterOpen.Location = New System.Drawing.Point(60, 3)
        Me.ButtonShutterOpen.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonShutterOpen.Name = "ButtonShutterOpen"
        Me.ButtonShutterOpen.Size = New System.Drawing.Size(105, 23)
        Me.ButtonShutterOpen.TabIndex = 13
        Me.ButtonShutterOpen.Text = "Open"
        Me.ButtonShutterOpen.UseVisualStyleBackColor = True
        '
        'Label53
        '
        Me.Label53.Location = New System.Drawing.Point(5, 5)
        Me.Label53.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(41, 23)
        Me.Label53.TabIndex = 13
        Me.Label53.Text = "Shutter"
        Me.Label53.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label51
        '
        Me.Label51.Location = New System.Drawing.Point(280, 3)
        Me.Label51.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(38, 23)
        Me.Label51.TabIndex = 13
        Me.Label51.Text = "Status"
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxShutterStatus
        '
        Me.TextBoxShutterStatus.AcceptsReturn = True
        Me.TextBoxShutterStatus.Location = New System.Drawing.Point(319, 5)
        Me.TextBoxShutterStatus.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBoxShutterStatus.Name = "TextBoxShutterStatus"
        Me.TextBoxShutterStatus.ReadOnly = True
        Me.TextBoxShutterStatus.Size = New System.Drawing.Size(39, 20)
        Me.TextBoxShutterStatus.TabIndex = 10
        '
        'PanelOpenCalibrate
        '
        Me.PanelOpenCalibrate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelOpenCalibrate.Controls.Add(Me.ButtonOpenCalibrate)
        Me.PanelOpenCalibrate.Controls.Add(Me.Label39)
        Me.PanelOpenCalibrate.Controls.Add(Me.Label50)
        Me.PanelOpenCalibrate.Controls.Add(Me.Label52)
        Me.PanelOpenCalibrate.Controls.Add(Me.TextBoxOpenFrequency)
        Me.PanelOpenCalibrate.Controls.Add(Me.TextBoxCalibrationStatus)
        Me.PanelOpenCalibrate.Location = New System.Drawing.Point(1, 188)
        Me.PanelOpenCalibrate.Margin = New System.Windows.Forms.Padding(2)
        Me.PanelOpenCalibrate.Name = "PanelOpenCalibrate"
        Me.PanelOpenCalibrate.Size = New System.Drawing.Size(399, 31)
        Me.PanelOpenCalibrate.TabIndex = 25
        '
        'ButtonOpenCalibrate
        '
        Me.ButtonOpenCalibrate.Location = New System.Drawing.Point(5, 3)
        Me.ButtonOpenCalibrate.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonOpenCalibrate.Name = "ButtonOpenCalibrate"
        Me.ButtonOpenCalibrate.Size = New System.Drawing.Size(105, 23)
        Me.ButtonOpenCalibrate.TabIndex = 13
        Me.ButtonOpenCalibrate.Text = "Calibrate"
        Me.ButtonOpenCalibrate.UseVisualStyleBackColor = True
        '
        'Label39
        '
        Me.Label39.Location = New System.Drawing.Point(114, 3)
        Me.Label39.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(76, 23)
        Me.Label39.TabIndex = 13
        Me.Label39.Text = "Frequency"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label50
        '
        Me.Label50.Location = New System.Drawing.Point(236, 3)
        Me.Label50.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(38, 23)
        Me.Label50.TabIndex = 13
        Me.Label50.Text = "kHz"
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label52
        '
        Me.Label52.Location = New System.Drawing.Point(280, 3)
        Me.Label52.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(38, 23)
        Me.Label52.TabIndex = 13
        Me.Label52.Text = "Status"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxOpenFrequency
        '
        Me.TextBoxOpenFrequency.AcceptsReturn = True
        Me.TextBoxOpenFrequency.Location = New System.Drawing.Point(195, 5)
        Me.TextBoxOpenFrequency.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBoxOpenFrequency.Name = "TextBoxOpenFrequency"
        Me.TextBoxOpenFrequency.ReadOnly = True
        Me.TextBoxOpenFrequency.Size = New System.Drawing.Size(39, 20)
        Me.TextBoxOpenFrequency.TabIndex = 10
        '
        'TextBoxCalibrationStatus
        '
        Me.TextBoxCalibrationStatus.AcceptsReturn = True
        Me.TextBoxCalibrationStatus.Location = New System.Drawing.Point(320, 5)
        Me.TextBoxCalibrationStatus.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBoxCalibrationStatus.Name = "TextBoxCalibrationStatus"
        Me.TextBoxCalibrationStatus.ReadOnly = True
        Me.TextBoxCalibrationStatus.Size = New System.Drawing.Size(39, 20)
        Me.TextBoxCalibrationStatus.TabIndex = 10
        '
        'PanelOpenIicCommand
        '
        Me.PanelOpenIicCommand.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelOpenIicCommand.Controls.Add(Me.ButtonReadVar)
        Me.PanelOpenIicCommand.Controls.Add(Me.Label2)
        Me.PanelOpenIicCommand.Controls.Add(Me.Label3)
        Me.PanelOpenIicCommand.Controls.Add(Me.TextBoxReadValue)
        Me.PanelOpenIicCommand.Controls.Add(Me.TextBoxReadVar)
        Me.PanelOpenIicCommand.Controls.Add(Me.ButtonIicCommand)
        Me.PanelOpenIicCommand.Controls.Add(Me.Label24)
        Me.PanelOpenIicCommand.Controls.Add(Me.Label38)
        Me.PanelOpenIicCommand.Controls.Add(Me.TextBoxIicParameter)
        Me.PanelOpenIicCommand.Controls.Add(Me.TextBoxIicCode)
        Me.PanelOpenIicCommand.Location = New System.Drawing.Point(1, 250)
        Me.PanelOpenIicCommand.Margin = New System.Windows.Forms.Padding(2)
        Me.PanelOpenIicCommand.Name = "PanelOpenIicCommand"
        Me.PanelOpenIicCommand.Size = New System.Drawing.Size(400, 68)
        Me.PanelOpenIicCommand.TabIndex = 24
        '
        'ButtonReadVar
        '
        Me.ButtonReadVar.Location = New System.Drawing.Point(4, 31)
        Me.ButtonReadVar.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonReadVar.Name = "ButtonReadVar"
        Me.ButtonReadVar.Size = New System.Drawing.Size(105, 23)
        Me.ButtonReadVar.TabIndex = 16
        Me.ButtonReadVar.Text = "Read"
        Me.ButtonReadVar.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(241, 31)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 23)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "Value"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(113, 31)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(76, 23)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "Variable"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxReadValue
        '
        Me.TextBoxReadValue.AcceptsReturn = True
        Me.TextBoxReadValue.Location = New System.Drawing.Point(319, 32)
        Me.TextBoxReadValue.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBoxReadValue.Name = "TextBoxReadValue"
        Me.TextBoxReadValue.ReadOnly = True
        Me.TextBoxReadValue.Size = New System.Drawing.Size(72, 20)
        Me.TextBoxReadValue.TabIndex = 14
        '
        'TextBoxReadVar
        '
        Me.TextBoxReadVar.AcceptsReturn = True
        Me.TextBoxReadVar.Location = New System.Drawing.Point(194, 32)
        Me.TextBoxReadVar.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBoxReadVar.Name = "TextBoxReadVar"
        Me.TextBoxReadVar.Size = New System.Drawing.Size(39, 20)
        Me.TextBoxReadVar.TabIndex = 15
        '
        'ButtonIicCommand
        '
        Me.ButtonIicCommand.Location = New System.Drawing.Point(5, 4)
        Me.ButtonIicCommand.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonIicCommand.Name = "ButtonIicCommand"
        Me.ButtonIicCommand.Size = New System.Drawing.Size(105, 23)
        Me.ButtonIicCommand.TabIndex = 13
        Me.ButtonIicCommand.Text = "IIC Command"
        Me.ButtonIicCommand.UseVisualStyleBackColor = True
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(242, 4)
        Me.Label24.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(76, 23)
        Me.Label24.TabIndex = 13
        Me.Label24.Text = "Parameter"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(114, 4)
        Me.Label38.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(76, 23)
        Me.Label38.TabIndex = 13
        Me.Label38.Text = "Code"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxIicParameter
        '
        Me.TextBoxIicParameter.AcceptsReturn = True
        Me.TextBoxIicParameter.Location = New System.Drawing.Point(320, 5)
        Me.TextBoxIicParameter.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBoxIicParameter.MaxLength = 0
        Me.TextBoxIicParameter.Name = "TextBoxIicParameter"
        Me.TextBoxIicParameter.Size = New System.Drawing.Size(72, 20)
        Me.TextBoxIicParameter.TabIndex = 10
        '
        'TextBoxIicCode
        '
        Me.TextBoxIicCode.AcceptsReturn = True
        Me.TextBoxIicCode.Location = New System.Drawing.Point(195, 5)
        Me.TextBoxIicCode.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBoxIicCode.Name = "TextBoxIicCode"
        Me.TextBoxIicCode.Size = New System.Drawing.Size(39, 20)
        Me.TextBoxIicCode.TabIndex = 10
        '
        'Button24
        '
        Me.Button24.Location = New System.Drawing.Point(433, 95)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(75, 23)
        Me.Button24.TabIndex = 26
        Me.Button24.Text = "Button24"
        Me.Button24.UseVisualStyleBackColor = True
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 50
        Me.ToolTip1.AutoPopDelay = 15000
        Me.ToolTip1.InitialDelay = 50
        Me.ToolTip1.ReshowDelay = 10
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        '
        'btnFwUpgrade
        '
        Me.btnFwUpgrade.Enabled = False
        Me.btnFwUpgrade.Location = New System.Drawing.Point(25, 71)
        Me.btnFwUpgrade.Margin = New System.Windows.Forms.Padding(2)
        Me.btnFwUpgrade.Name = "btnFwUpgrade"
        Me.btnFwUpgrade.Size = New System.Drawing.Size(104, 23)
        Me.btnFwUpgrade.TabIndex = 19
        Me.btnFwUpgrade.Text = "&FW Upgrade"
        Me.btnFwUpgrade.UseVisualStyleBackColor = True
        Me.btnFwUpgrade.Visible = False
        '
        'NanoCommander
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(829, 753)
        Me.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Controls.Add(Me.Button24)
        Me.Controls.Add(Me.PanelOpenLoop)
        Me.Controls.Add(Me.PanelConnect)
        Me.Controls.Add(Me.PanelGraduate)
        Me.Controls.Add(Me.PanelLog)
        Me.Controls.Add(Me.PanelCriterion)
        Me.Controls.Add(Me.PanelScript)
        Me.Controls.Add(Me.PanelTest)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "NanoCommander"
        Me.Text = "RS08 Commander V3.18"
        Me.PanelConnect.ResumeLayout(False)
        Me.PanelConnect.PerformLayout()
        Me.PanelScript.ResumeLayout(False)
        Me.PanelScript.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel9.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel12.ResumeLayout(False)
        Me.Panel12.PerformLayout()
        Me.Panel13.ResumeLayout(False)
        Me.Panel13.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        CType(Me.NumericUpDown5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.Panel14.ResumeLayout(False)
        Me.Panel14.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.PanelGraduate.ResumeLayout(False)
        Me.PanelGraduate.PerformLayout()
        Me.PanelTest.ResumeLayout(False)
        Me.PanelTest.PerformLayout()
        CType(Me.NumericUpDownPwm, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelLog.ResumeLayout(False)
        Me.PanelLog.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.PanelCriterion.ResumeLayout(False)
        CType(Me.NumericCriterionVelocity2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericCriterionVelocity1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericCriterionPwm2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericCriterionPwm1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelEnable.ResumeLayout(False)
        Me.PanelEnable.PerformLayout()
        Me.PanelControl.ResumeLayout(False)
        Me.PanelControl.PerformLayout()
        Me.PanelResolution.ResumeLayout(False)
        Me.PanelResolution.PerformLayout()
        Me.PanelOpenFreq.ResumeLayout(False)
        Me.PanelOpenFreq.PerformLayout()
        Me.PanelCommand.ResumeLayout(False)
        Me.PanelCommand.PerformLayout()
        CType(Me.TrackBarOpenLoopCommand, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelOpenLoop.ResumeLayout(False)
        Me.PanelThreePositions.ResumeLayout(False)
        Me.PanelShutter.ResumeLayout(False)
        Me.PanelShutter.PerformLayout()
        Me.PanelOpenCalibrate.ResumeLayout(False)
        Me.PanelOpenCalibrate.PerformLayout()
        Me.PanelOpenIicCommand.ResumeLayout(False)
        Me.PanelOpenIicCommand.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
