Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label_hd_tim = New System.Windows.Forms.Label()
        Me.Label_hd_0 = New System.Windows.Forms.Label()
        Me.Label_hd_1 = New System.Windows.Forms.Label()
        Me.Label_hd_2 = New System.Windows.Forms.Label()
        Me.Label_hd_3 = New System.Windows.Forms.Label()
        Me.Label_hd_4 = New System.Windows.Forms.Label()
        Me.Btn_Preset = New System.Windows.Forms.Button()
        Me.GrpBox_Connection = New System.Windows.Forms.GroupBox()
        Me.Btn_Connection_Connect = New System.Windows.Forms.Button()
        Me.Text_Connection_IP_Address = New System.Windows.Forms.TextBox()
        Me.CmbBox_Connection_Board_No = New System.Windows.Forms.ComboBox()
        Me.Label_Connection_IP_Address = New System.Windows.Forms.Label()
        Me.Label_Connection_Board_No = New System.Windows.Forms.Label()
        Me.GrpBox_Trigger = New System.Windows.Forms.GroupBox()
        Me.Text_Trigger_1 = New System.Windows.Forms.TextBox()
        Me.Text_Trigger_0 = New System.Windows.Forms.TextBox()
        Me.Chk_Part = New System.Windows.Forms.CheckBox()
        Me.Btn_Trigger_Single = New System.Windows.Forms.Button()
        Me.Btn_Trigger_Hold_Abort = New System.Windows.Forms.Button()
        Me.Btn_Trigger_Cont = New System.Windows.Forms.Button()
        Me.GrpBox_Logmag = New System.Windows.Forms.GroupBox()
        Me.Label_MkrTergetTraceScale = New System.Windows.Forms.Label()
        Me.CmbBox_Trc1 = New System.Windows.Forms.ComboBox()
        Me.CmbBox_Scale1_Div_Unit = New System.Windows.Forms.ComboBox()
        Me.CmbBox_Scale1_Ref_Unit = New System.Windows.Forms.ComboBox()
        Me.Text_Scale1_Posi = New System.Windows.Forms.TextBox()
        Me.Text_Scale1_Div = New System.Windows.Forms.TextBox()
        Me.Text_Scale1_Ref = New System.Windows.Forms.TextBox()
        Me.Btn_Scale1_Auto = New System.Windows.Forms.Button()
        Me.Label_Scale_Logmag_Posi = New System.Windows.Forms.Label()
        Me.Label_Scale_Logmag_Div = New System.Windows.Forms.Label()
        Me.Label_Scale_Logmag_Ref = New System.Windows.Forms.Label()
        Me.Chk_Cal = New System.Windows.Forms.CheckBox()
        Me.GrpBox_Meas = New System.Windows.Forms.GroupBox()
        Me.RdoBtn_Meas_S11 = New System.Windows.Forms.RadioButton()
        Me.RdoBtn_Meas_S21 = New System.Windows.Forms.RadioButton()
        Me.RdoBtn_Meas_R = New System.Windows.Forms.RadioButton()
        Me.RdoBtn_Meas_AR = New System.Windows.Forms.RadioButton()
        Me.RdoBtn_Meas_A = New System.Windows.Forms.RadioButton()
        Me.GrpBox_Marker = New System.Windows.Forms.GroupBox()
        Me.CmbBox_Mkr_Unit = New System.Windows.Forms.ComboBox()
        Me.Text_MkrFreq = New System.Windows.Forms.TextBox()
        Me.BtnMkrPosiStepH = New System.Windows.Forms.Button()
        Me.BtnMkrPosiH = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Chk_MkrLists = New System.Windows.Forms.CheckBox()
        Me.Chk_Mkr6 = New System.Windows.Forms.CheckBox()
        Me.Chk_Mkr1 = New System.Windows.Forms.CheckBox()
        Me.Btn_Mkr6 = New System.Windows.Forms.Button()
        Me.Chk_Mkr5 = New System.Windows.Forms.CheckBox()
        Me.Btn_Mkr1 = New System.Windows.Forms.Button()
        Me.Chk_Mkr4 = New System.Windows.Forms.CheckBox()
        Me.Btn_Mkr5 = New System.Windows.Forms.Button()
        Me.Chk_Mkr2 = New System.Windows.Forms.CheckBox()
        Me.Chk_Mkr3 = New System.Windows.Forms.CheckBox()
        Me.Btn_Mkr2 = New System.Windows.Forms.Button()
        Me.Btn_Mkr4 = New System.Windows.Forms.Button()
        Me.Btn_Mkr3 = New System.Windows.Forms.Button()
        Me.Btn_Marker_to_Center = New System.Windows.Forms.Button()
        Me.BtnMkrPosiL = New System.Windows.Forms.Button()
        Me.BtnMkrPosiStepL = New System.Windows.Forms.Button()
        Me.Chk_ZeroSearch = New System.Windows.Forms.CheckBox()
        Me.Chk_MinSearch = New System.Windows.Forms.CheckBox()
        Me.Chk_MaxSearch = New System.Windows.Forms.CheckBox()
        Me.Chk_Compensate = New System.Windows.Forms.CheckBox()
        Me.Btn_Marker_Zero_Deg = New System.Windows.Forms.Button()
        Me.Btn_Marker_Min = New System.Windows.Forms.Button()
        Me.Btn_Marker_Max = New System.Windows.Forms.Button()
        Me.Label_MkrTergetTrace = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Text_CurrectCalStatus = New System.Windows.Forms.TextBox()
        Me.Text_CurrectFreq = New System.Windows.Forms.TextBox()
        Me.Text_CurrectLogmag = New System.Windows.Forms.TextBox()
        Me.Text_CurrectPhase = New System.Windows.Forms.TextBox()
        Me.Text_CurrectLinmag = New System.Windows.Forms.TextBox()
        Me.Label_Z0 = New System.Windows.Forms.Label()
        Me.Label_Z0_Unit = New System.Windows.Forms.Label()
        Me.Label_Conv = New System.Windows.Forms.Label()
        Me.Label_Sweep_Time = New System.Windows.Forms.Label()
        Me.Label_Sweep_Time_Unit = New System.Windows.Forms.Label()
        Me.CmbBox_Ch = New System.Windows.Forms.ComboBox()
        Me.Text_Sweep_Time = New System.Windows.Forms.TextBox()
        Me.Text_Z0 = New System.Windows.Forms.TextBox()
        Me.CmbBox_Conv = New System.Windows.Forms.ComboBox()
        Me.SaveFileDialog_DLD = New System.Windows.Forms.SaveFileDialog()
        Me.PictBox_Polar = New System.Windows.Forms.PictureBox()
        Me.PictBox_Rectangular = New System.Windows.Forms.PictureBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReadSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ElectricalLengthCorrectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ApplicationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PIOAdapterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Text_CurrectImpedance = New System.Windows.Forms.TextBox()
        Me.Label_hd_5 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Btn_DLD = New System.Windows.Forms.Button()
        Me.Label_Time = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.CmbBox_Stimulus_Unit = New System.Windows.Forms.ComboBox()
        Me.Label_Stimulus_Start = New System.Windows.Forms.Label()
        Me.Label_Stimulus_Stop = New System.Windows.Forms.Label()
        Me.Label_Stimulus_Center = New System.Windows.Forms.Label()
        Me.Label_Stimulus_Span = New System.Windows.Forms.Label()
        Me.Label_Stimulus_Point = New System.Windows.Forms.Label()
        Me.Label_Stimulus_Power1 = New System.Windows.Forms.Label()
        Me.Label_Stimulus_Power2 = New System.Windows.Forms.Label()
        Me.Label_Stimulus_Settling = New System.Windows.Forms.Label()
        Me.Label_Stimulus_RBW = New System.Windows.Forms.Label()
        Me.Label_Stimulus_Power1_Unit = New System.Windows.Forms.Label()
        Me.Label_Stimulus_Power2_Unit = New System.Windows.Forms.Label()
        Me.LabLabel_Stimulus_Settling_Unit = New System.Windows.Forms.Label()
        Me.Text_Stimulus_Start = New System.Windows.Forms.TextBox()
        Me.Text_Stimulus_Stop = New System.Windows.Forms.TextBox()
        Me.Text_Stimulus_Center = New System.Windows.Forms.TextBox()
        Me.Text_Stimulus_Span = New System.Windows.Forms.TextBox()
        Me.Text_Stimulus_Point = New System.Windows.Forms.TextBox()
        Me.Text_Stimulus_Power1 = New System.Windows.Forms.TextBox()
        Me.Text_Stimulus_Power2 = New System.Windows.Forms.TextBox()
        Me.Text_Stimulus_Settling = New System.Windows.Forms.TextBox()
        Me.CmbBox_Rbw = New System.Windows.Forms.ComboBox()
        Me.CmbBox_Stimulus_Span_Unit = New System.Windows.Forms.ComboBox()
        Me.Label_Stimulus_Aperture = New System.Windows.Forms.Label()
        Me.Chk_Pow2 = New System.Windows.Forms.CheckBox()
        Me.Text_Stimulus_No = New System.Windows.Forms.TextBox()
        Me.Text_Stimulus_Aperture = New System.Windows.Forms.TextBox()
        Me.GrpBox_Stimulus = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label_Stimulus_Start_Unit = New System.Windows.Forms.Label()
        Me.Label_Stimulus_Center_Unit = New System.Windows.Forms.Label()
        Me.Label_Stimulus_Stop_Unit = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.RdoBtn_Polar = New System.Windows.Forms.RadioButton()
        Me.RdoBtn_Smith = New System.Windows.Forms.RadioButton()
        Me.Btn_Trc_GrpDelay = New System.Windows.Forms.Button()
        Me.Chk_Trc_Delay = New System.Windows.Forms.CheckBox()
        Me.Btn_Trc_Phase = New System.Windows.Forms.Button()
        Me.Chk_Trc_Phase = New System.Windows.Forms.CheckBox()
        Me.Btn_Trc_Linmag = New System.Windows.Forms.Button()
        Me.Chk_Trc_Linmag = New System.Windows.Forms.CheckBox()
        Me.Btn_Trc_Logmag = New System.Windows.Forms.Button()
        Me.Btn_Trc_SWR = New System.Windows.Forms.Button()
        Me.Chk_Trc_SWR = New System.Windows.Forms.CheckBox()
        Me.Btn_Trc_Real = New System.Windows.Forms.Button()
        Me.Chk_Trc_Real = New System.Windows.Forms.CheckBox()
        Me.Btn_Trc_Imag = New System.Windows.Forms.Button()
        Me.Chk_Trc_Imag = New System.Windows.Forms.CheckBox()
        Me.Chk_Trc_Logmag = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Chk_Equivalent = New System.Windows.Forms.CheckBox()
        Me.Text_Equivalent = New System.Windows.Forms.TextBox()
        Me.Label_CalMethod = New System.Windows.Forms.Label()
        Me.Btn_Ripple = New System.Windows.Forms.Button()
        Me.Btn_Calibration = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Btn_Cal_Open = New System.Windows.Forms.Button()
        Me.Btn_Cal_Short = New System.Windows.Forms.Button()
        Me.Btn_Cal_Load = New System.Windows.Forms.Button()
        Me.Btn_Cal_Done = New System.Windows.Forms.Button()
        Me.CmbBox_Cal = New System.Windows.Forms.ComboBox()
        Me.Chk_CalCollectively = New System.Windows.Forms.CheckBox()
        Me.Chk_CalCH4 = New System.Windows.Forms.CheckBox()
        Me.Chk_CalCH3 = New System.Windows.Forms.CheckBox()
        Me.Chk_CalCH2 = New System.Windows.Forms.CheckBox()
        Me.Chk_CalCH1 = New System.Windows.Forms.CheckBox()
        Me.GrpBox_Cal = New System.Windows.Forms.GroupBox()
        Me.Btn_Cal_Clear = New System.Windows.Forms.Button()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MaxToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MinSearchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZeroDegSearchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PhaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImagToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MkrToCenterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GrpBox_Connection.SuspendLayout()
        Me.GrpBox_Trigger.SuspendLayout()
        Me.GrpBox_Logmag.SuspendLayout()
        Me.GrpBox_Meas.SuspendLayout()
        Me.GrpBox_Marker.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PictBox_Polar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictBox_Rectangular, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.GrpBox_Stimulus.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GrpBox_Cal.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label_hd_tim
        '
        Me.Label_hd_tim.AutoSize = True
        Me.Label_hd_tim.Location = New System.Drawing.Point(12, 32)
        Me.Label_hd_tim.Name = "Label_hd_tim"
        Me.Label_hd_tim.Size = New System.Drawing.Size(59, 12)
        Me.Label_hd_tim.TabIndex = 0
        Me.Label_hd_tim.Text = "Exec Time"
        '
        'Label_hd_0
        '
        Me.Label_hd_0.AutoSize = True
        Me.Label_hd_0.Location = New System.Drawing.Point(86, 32)
        Me.Label_hd_0.Name = "Label_hd_0"
        Me.Label_hd_0.Size = New System.Drawing.Size(22, 12)
        Me.Label_hd_0.TabIndex = 1
        Me.Label_hd_0.Text = "Cal"
        '
        'Label_hd_1
        '
        Me.Label_hd_1.AutoSize = True
        Me.Label_hd_1.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_hd_1.Location = New System.Drawing.Point(112, 33)
        Me.Label_hd_1.Name = "Label_hd_1"
        Me.Label_hd_1.Size = New System.Drawing.Size(65, 11)
        Me.Label_hd_1.TabIndex = 2
        Me.Label_hd_1.Text = "FREQUENCY"
        '
        'Label_hd_2
        '
        Me.Label_hd_2.AutoSize = True
        Me.Label_hd_2.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_hd_2.Location = New System.Drawing.Point(261, 33)
        Me.Label_hd_2.Name = "Label_hd_2"
        Me.Label_hd_2.Size = New System.Drawing.Size(48, 11)
        Me.Label_hd_2.TabIndex = 3
        Me.Label_hd_2.Text = "LOGMAG"
        '
        'Label_hd_3
        '
        Me.Label_hd_3.AutoSize = True
        Me.Label_hd_3.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_hd_3.Location = New System.Drawing.Point(343, 33)
        Me.Label_hd_3.Name = "Label_hd_3"
        Me.Label_hd_3.Size = New System.Drawing.Size(39, 11)
        Me.Label_hd_3.TabIndex = 4
        Me.Label_hd_3.Text = "PHASE"
        '
        'Label_hd_4
        '
        Me.Label_hd_4.AutoSize = True
        Me.Label_hd_4.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_hd_4.Location = New System.Drawing.Point(426, 33)
        Me.Label_hd_4.Name = "Label_hd_4"
        Me.Label_hd_4.Size = New System.Drawing.Size(43, 11)
        Me.Label_hd_4.TabIndex = 5
        Me.Label_hd_4.Text = "LINMAG"
        '
        'Btn_Preset
        '
        Me.Btn_Preset.Location = New System.Drawing.Point(599, 46)
        Me.Btn_Preset.Name = "Btn_Preset"
        Me.Btn_Preset.Size = New System.Drawing.Size(58, 25)
        Me.Btn_Preset.TabIndex = 6
        Me.Btn_Preset.Text = "Preset"
        Me.Btn_Preset.UseVisualStyleBackColor = True
        '
        'GrpBox_Connection
        '
        Me.GrpBox_Connection.Controls.Add(Me.Btn_Connection_Connect)
        Me.GrpBox_Connection.Controls.Add(Me.Text_Connection_IP_Address)
        Me.GrpBox_Connection.Controls.Add(Me.CmbBox_Connection_Board_No)
        Me.GrpBox_Connection.Controls.Add(Me.Label_Connection_IP_Address)
        Me.GrpBox_Connection.Controls.Add(Me.Label_Connection_Board_No)
        Me.GrpBox_Connection.Location = New System.Drawing.Point(663, 35)
        Me.GrpBox_Connection.Name = "GrpBox_Connection"
        Me.GrpBox_Connection.Size = New System.Drawing.Size(169, 64)
        Me.GrpBox_Connection.TabIndex = 7
        Me.GrpBox_Connection.TabStop = False
        Me.GrpBox_Connection.Text = "Connection Box"
        '
        'Btn_Connection_Connect
        '
        Me.Btn_Connection_Connect.Location = New System.Drawing.Point(107, 11)
        Me.Btn_Connection_Connect.Name = "Btn_Connection_Connect"
        Me.Btn_Connection_Connect.Size = New System.Drawing.Size(58, 47)
        Me.Btn_Connection_Connect.TabIndex = 4
        Me.Btn_Connection_Connect.Text = "Connect"
        Me.ToolTip1.SetToolTip(Me.Btn_Connection_Connect, "Right-click to save the image to the clipboard.")
        Me.Btn_Connection_Connect.UseVisualStyleBackColor = True
        '
        'Text_Connection_IP_Address
        '
        Me.Text_Connection_IP_Address.Location = New System.Drawing.Point(24, 41)
        Me.Text_Connection_IP_Address.Name = "Text_Connection_IP_Address"
        Me.Text_Connection_IP_Address.Size = New System.Drawing.Size(73, 19)
        Me.Text_Connection_IP_Address.TabIndex = 3
        Me.Text_Connection_IP_Address.Text = "127.0.0.1"
        '
        'CmbBox_Connection_Board_No
        '
        Me.CmbBox_Connection_Board_No.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbBox_Connection_Board_No.FormattingEnabled = True
        Me.CmbBox_Connection_Board_No.Location = New System.Drawing.Point(25, 17)
        Me.CmbBox_Connection_Board_No.Name = "CmbBox_Connection_Board_No"
        Me.CmbBox_Connection_Board_No.Size = New System.Drawing.Size(41, 20)
        Me.CmbBox_Connection_Board_No.TabIndex = 2
        '
        'Label_Connection_IP_Address
        '
        Me.Label_Connection_IP_Address.AutoSize = True
        Me.Label_Connection_IP_Address.Location = New System.Drawing.Point(6, 44)
        Me.Label_Connection_IP_Address.Name = "Label_Connection_IP_Address"
        Me.Label_Connection_IP_Address.Size = New System.Drawing.Size(15, 12)
        Me.Label_Connection_IP_Address.TabIndex = 1
        Me.Label_Connection_IP_Address.Text = "IP"
        '
        'Label_Connection_Board_No
        '
        Me.Label_Connection_Board_No.AutoSize = True
        Me.Label_Connection_Board_No.Location = New System.Drawing.Point(5, 22)
        Me.Label_Connection_Board_No.Name = "Label_Connection_Board_No"
        Me.Label_Connection_Board_No.Size = New System.Drawing.Size(21, 12)
        Me.Label_Connection_Board_No.TabIndex = 0
        Me.Label_Connection_Board_No.Text = "BD"
        '
        'GrpBox_Trigger
        '
        Me.GrpBox_Trigger.Controls.Add(Me.Text_Trigger_1)
        Me.GrpBox_Trigger.Controls.Add(Me.Text_Trigger_0)
        Me.GrpBox_Trigger.Controls.Add(Me.Chk_Part)
        Me.GrpBox_Trigger.Controls.Add(Me.Btn_Trigger_Single)
        Me.GrpBox_Trigger.Controls.Add(Me.Btn_Trigger_Hold_Abort)
        Me.GrpBox_Trigger.Controls.Add(Me.Btn_Trigger_Cont)
        Me.GrpBox_Trigger.Location = New System.Drawing.Point(599, 100)
        Me.GrpBox_Trigger.Name = "GrpBox_Trigger"
        Me.GrpBox_Trigger.Size = New System.Drawing.Size(233, 65)
        Me.GrpBox_Trigger.TabIndex = 8
        Me.GrpBox_Trigger.TabStop = False
        Me.GrpBox_Trigger.Text = "Trigger"
        '
        'Text_Trigger_1
        '
        Me.Text_Trigger_1.Location = New System.Drawing.Point(180, 43)
        Me.Text_Trigger_1.Name = "Text_Trigger_1"
        Me.Text_Trigger_1.Size = New System.Drawing.Size(45, 19)
        Me.Text_Trigger_1.TabIndex = 5
        Me.Text_Trigger_1.Text = "200"
        '
        'Text_Trigger_0
        '
        Me.Text_Trigger_0.Location = New System.Drawing.Point(180, 25)
        Me.Text_Trigger_0.Name = "Text_Trigger_0"
        Me.Text_Trigger_0.Size = New System.Drawing.Size(45, 19)
        Me.Text_Trigger_0.TabIndex = 4
        Me.Text_Trigger_0.Text = "0"
        '
        'Chk_Part
        '
        Me.Chk_Part.AutoSize = True
        Me.Chk_Part.Location = New System.Drawing.Point(181, 10)
        Me.Chk_Part.Name = "Chk_Part"
        Me.Chk_Part.Size = New System.Drawing.Size(45, 16)
        Me.Chk_Part.TabIndex = 3
        Me.Chk_Part.Text = "Part"
        Me.Chk_Part.UseVisualStyleBackColor = True
        '
        'Btn_Trigger_Single
        '
        Me.Btn_Trigger_Single.Location = New System.Drawing.Point(126, 17)
        Me.Btn_Trigger_Single.Name = "Btn_Trigger_Single"
        Me.Btn_Trigger_Single.Size = New System.Drawing.Size(47, 42)
        Me.Btn_Trigger_Single.TabIndex = 2
        Me.Btn_Trigger_Single.Text = "Single"
        Me.Btn_Trigger_Single.UseVisualStyleBackColor = True
        '
        'Btn_Trigger_Hold_Abort
        '
        Me.Btn_Trigger_Hold_Abort.Location = New System.Drawing.Point(62, 17)
        Me.Btn_Trigger_Hold_Abort.Name = "Btn_Trigger_Hold_Abort"
        Me.Btn_Trigger_Hold_Abort.Size = New System.Drawing.Size(47, 42)
        Me.Btn_Trigger_Hold_Abort.TabIndex = 1
        Me.Btn_Trigger_Hold_Abort.Text = "Hold/Abort"
        Me.Btn_Trigger_Hold_Abort.UseVisualStyleBackColor = True
        '
        'Btn_Trigger_Cont
        '
        Me.Btn_Trigger_Cont.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Btn_Trigger_Cont.Location = New System.Drawing.Point(6, 17)
        Me.Btn_Trigger_Cont.Name = "Btn_Trigger_Cont"
        Me.Btn_Trigger_Cont.Size = New System.Drawing.Size(47, 42)
        Me.Btn_Trigger_Cont.TabIndex = 0
        Me.Btn_Trigger_Cont.Text = "Cont"
        Me.Btn_Trigger_Cont.UseVisualStyleBackColor = False
        '
        'GrpBox_Logmag
        '
        Me.GrpBox_Logmag.Controls.Add(Me.Label_MkrTergetTraceScale)
        Me.GrpBox_Logmag.Controls.Add(Me.CmbBox_Trc1)
        Me.GrpBox_Logmag.Controls.Add(Me.CmbBox_Scale1_Div_Unit)
        Me.GrpBox_Logmag.Controls.Add(Me.CmbBox_Scale1_Ref_Unit)
        Me.GrpBox_Logmag.Controls.Add(Me.Text_Scale1_Posi)
        Me.GrpBox_Logmag.Controls.Add(Me.Text_Scale1_Div)
        Me.GrpBox_Logmag.Controls.Add(Me.Text_Scale1_Ref)
        Me.GrpBox_Logmag.Controls.Add(Me.Btn_Scale1_Auto)
        Me.GrpBox_Logmag.Controls.Add(Me.Label_Scale_Logmag_Posi)
        Me.GrpBox_Logmag.Controls.Add(Me.Label_Scale_Logmag_Div)
        Me.GrpBox_Logmag.Controls.Add(Me.Label_Scale_Logmag_Ref)
        Me.GrpBox_Logmag.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GrpBox_Logmag.Location = New System.Drawing.Point(599, 171)
        Me.GrpBox_Logmag.Name = "GrpBox_Logmag"
        Me.GrpBox_Logmag.Size = New System.Drawing.Size(130, 104)
        Me.GrpBox_Logmag.TabIndex = 9
        Me.GrpBox_Logmag.TabStop = False
        Me.GrpBox_Logmag.Text = "Scale (Active Trace)"
        '
        'Label_MkrTergetTraceScale
        '
        Me.Label_MkrTergetTraceScale.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_MkrTergetTraceScale.Location = New System.Drawing.Point(5, 18)
        Me.Label_MkrTergetTraceScale.Name = "Label_MkrTergetTraceScale"
        Me.Label_MkrTergetTraceScale.Size = New System.Drawing.Size(73, 16)
        Me.Label_MkrTergetTraceScale.TabIndex = 55
        Me.Label_MkrTergetTraceScale.Text = "Logmag"
        '
        'CmbBox_Trc1
        '
        Me.CmbBox_Trc1.BackColor = System.Drawing.SystemColors.Window
        Me.CmbBox_Trc1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbBox_Trc1.FormattingEnabled = True
        Me.CmbBox_Trc1.Location = New System.Drawing.Point(6, 15)
        Me.CmbBox_Trc1.Name = "CmbBox_Trc1"
        Me.CmbBox_Trc1.Size = New System.Drawing.Size(66, 20)
        Me.CmbBox_Trc1.TabIndex = 18
        Me.CmbBox_Trc1.Visible = False
        '
        'CmbBox_Scale1_Div_Unit
        '
        Me.CmbBox_Scale1_Div_Unit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbBox_Scale1_Div_Unit.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbBox_Scale1_Div_Unit.FormattingEnabled = True
        Me.CmbBox_Scale1_Div_Unit.Location = New System.Drawing.Point(89, 59)
        Me.CmbBox_Scale1_Div_Unit.Name = "CmbBox_Scale1_Div_Unit"
        Me.CmbBox_Scale1_Div_Unit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmbBox_Scale1_Div_Unit.Size = New System.Drawing.Size(36, 20)
        Me.CmbBox_Scale1_Div_Unit.TabIndex = 7
        Me.CmbBox_Scale1_Div_Unit.Visible = False
        '
        'CmbBox_Scale1_Ref_Unit
        '
        Me.CmbBox_Scale1_Ref_Unit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbBox_Scale1_Ref_Unit.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbBox_Scale1_Ref_Unit.FormattingEnabled = True
        Me.CmbBox_Scale1_Ref_Unit.Location = New System.Drawing.Point(89, 41)
        Me.CmbBox_Scale1_Ref_Unit.Name = "CmbBox_Scale1_Ref_Unit"
        Me.CmbBox_Scale1_Ref_Unit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmbBox_Scale1_Ref_Unit.Size = New System.Drawing.Size(36, 20)
        Me.CmbBox_Scale1_Ref_Unit.TabIndex = 8
        Me.CmbBox_Scale1_Ref_Unit.Visible = False
        '
        'Text_Scale1_Posi
        '
        Me.Text_Scale1_Posi.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Text_Scale1_Posi.Location = New System.Drawing.Point(43, 78)
        Me.Text_Scale1_Posi.Name = "Text_Scale1_Posi"
        Me.Text_Scale1_Posi.Size = New System.Drawing.Size(47, 20)
        Me.Text_Scale1_Posi.TabIndex = 6
        Me.Text_Scale1_Posi.Text = "100"
        Me.Text_Scale1_Posi.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Text_Scale1_Div
        '
        Me.Text_Scale1_Div.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Text_Scale1_Div.Location = New System.Drawing.Point(43, 60)
        Me.Text_Scale1_Div.Name = "Text_Scale1_Div"
        Me.Text_Scale1_Div.Size = New System.Drawing.Size(47, 20)
        Me.Text_Scale1_Div.TabIndex = 5
        Me.Text_Scale1_Div.Text = "10"
        Me.Text_Scale1_Div.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Text_Scale1_Ref
        '
        Me.Text_Scale1_Ref.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Text_Scale1_Ref.Location = New System.Drawing.Point(43, 41)
        Me.Text_Scale1_Ref.Name = "Text_Scale1_Ref"
        Me.Text_Scale1_Ref.Size = New System.Drawing.Size(47, 20)
        Me.Text_Scale1_Ref.TabIndex = 4
        Me.Text_Scale1_Ref.Text = "0"
        Me.Text_Scale1_Ref.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Btn_Scale1_Auto
        '
        Me.Btn_Scale1_Auto.Location = New System.Drawing.Point(78, 14)
        Me.Btn_Scale1_Auto.Name = "Btn_Scale1_Auto"
        Me.Btn_Scale1_Auto.Size = New System.Drawing.Size(40, 20)
        Me.Btn_Scale1_Auto.TabIndex = 3
        Me.Btn_Scale1_Auto.Text = "Auto"
        Me.Btn_Scale1_Auto.UseVisualStyleBackColor = True
        '
        'Label_Scale_Logmag_Posi
        '
        Me.Label_Scale_Logmag_Posi.AutoSize = True
        Me.Label_Scale_Logmag_Posi.Location = New System.Drawing.Point(12, 82)
        Me.Label_Scale_Logmag_Posi.Name = "Label_Scale_Logmag_Posi"
        Me.Label_Scale_Logmag_Posi.Size = New System.Drawing.Size(27, 12)
        Me.Label_Scale_Logmag_Posi.TabIndex = 2
        Me.Label_Scale_Logmag_Posi.Text = "POS"
        '
        'Label_Scale_Logmag_Div
        '
        Me.Label_Scale_Logmag_Div.AutoSize = True
        Me.Label_Scale_Logmag_Div.Location = New System.Drawing.Point(9, 64)
        Me.Label_Scale_Logmag_Div.Name = "Label_Scale_Logmag_Div"
        Me.Label_Scale_Logmag_Div.Size = New System.Drawing.Size(30, 12)
        Me.Label_Scale_Logmag_Div.TabIndex = 1
        Me.Label_Scale_Logmag_Div.Text = "/DIV"
        '
        'Label_Scale_Logmag_Ref
        '
        Me.Label_Scale_Logmag_Ref.AutoSize = True
        Me.Label_Scale_Logmag_Ref.Location = New System.Drawing.Point(12, 45)
        Me.Label_Scale_Logmag_Ref.Name = "Label_Scale_Logmag_Ref"
        Me.Label_Scale_Logmag_Ref.Size = New System.Drawing.Size(27, 12)
        Me.Label_Scale_Logmag_Ref.TabIndex = 0
        Me.Label_Scale_Logmag_Ref.Text = "REF"
        '
        'Chk_Cal
        '
        Me.Chk_Cal.AutoSize = True
        Me.Chk_Cal.Location = New System.Drawing.Point(786, 287)
        Me.Chk_Cal.Name = "Chk_Cal"
        Me.Chk_Cal.Size = New System.Drawing.Size(46, 16)
        Me.Chk_Cal.TabIndex = 0
        Me.Chk_Cal.Text = "CAL"
        Me.Chk_Cal.UseVisualStyleBackColor = True
        '
        'GrpBox_Meas
        '
        Me.GrpBox_Meas.Controls.Add(Me.RdoBtn_Meas_S11)
        Me.GrpBox_Meas.Controls.Add(Me.RdoBtn_Meas_S21)
        Me.GrpBox_Meas.Controls.Add(Me.RdoBtn_Meas_R)
        Me.GrpBox_Meas.Controls.Add(Me.RdoBtn_Meas_AR)
        Me.GrpBox_Meas.Controls.Add(Me.RdoBtn_Meas_A)
        Me.GrpBox_Meas.Location = New System.Drawing.Point(753, 171)
        Me.GrpBox_Meas.Name = "GrpBox_Meas"
        Me.GrpBox_Meas.Size = New System.Drawing.Size(79, 104)
        Me.GrpBox_Meas.TabIndex = 13
        Me.GrpBox_Meas.TabStop = False
        Me.GrpBox_Meas.Text = "Meas"
        '
        'RdoBtn_Meas_S11
        '
        Me.RdoBtn_Meas_S11.AutoSize = True
        Me.RdoBtn_Meas_S11.Location = New System.Drawing.Point(17, 20)
        Me.RdoBtn_Meas_S11.Name = "RdoBtn_Meas_S11"
        Me.RdoBtn_Meas_S11.Size = New System.Drawing.Size(42, 16)
        Me.RdoBtn_Meas_S11.TabIndex = 1
        Me.RdoBtn_Meas_S11.Text = "S11"
        Me.RdoBtn_Meas_S11.UseVisualStyleBackColor = True
        '
        'RdoBtn_Meas_S21
        '
        Me.RdoBtn_Meas_S21.AutoSize = True
        Me.RdoBtn_Meas_S21.Checked = True
        Me.RdoBtn_Meas_S21.Location = New System.Drawing.Point(17, 44)
        Me.RdoBtn_Meas_S21.Name = "RdoBtn_Meas_S21"
        Me.RdoBtn_Meas_S21.Size = New System.Drawing.Size(42, 16)
        Me.RdoBtn_Meas_S21.TabIndex = 0
        Me.RdoBtn_Meas_S21.TabStop = True
        Me.RdoBtn_Meas_S21.Text = "S21"
        Me.RdoBtn_Meas_S21.UseVisualStyleBackColor = True
        '
        'RdoBtn_Meas_R
        '
        Me.RdoBtn_Meas_R.AutoSize = True
        Me.RdoBtn_Meas_R.Location = New System.Drawing.Point(17, 68)
        Me.RdoBtn_Meas_R.Name = "RdoBtn_Meas_R"
        Me.RdoBtn_Meas_R.Size = New System.Drawing.Size(31, 16)
        Me.RdoBtn_Meas_R.TabIndex = 2
        Me.RdoBtn_Meas_R.Text = "R"
        Me.RdoBtn_Meas_R.UseVisualStyleBackColor = True
        '
        'RdoBtn_Meas_AR
        '
        Me.RdoBtn_Meas_AR.AutoSize = True
        Me.RdoBtn_Meas_AR.Location = New System.Drawing.Point(17, 20)
        Me.RdoBtn_Meas_AR.Name = "RdoBtn_Meas_AR"
        Me.RdoBtn_Meas_AR.Size = New System.Drawing.Size(45, 16)
        Me.RdoBtn_Meas_AR.TabIndex = 4
        Me.RdoBtn_Meas_AR.TabStop = True
        Me.RdoBtn_Meas_AR.Text = "A/R"
        Me.RdoBtn_Meas_AR.UseVisualStyleBackColor = True
        Me.RdoBtn_Meas_AR.Visible = False
        '
        'RdoBtn_Meas_A
        '
        Me.RdoBtn_Meas_A.AutoSize = True
        Me.RdoBtn_Meas_A.Location = New System.Drawing.Point(17, 44)
        Me.RdoBtn_Meas_A.Name = "RdoBtn_Meas_A"
        Me.RdoBtn_Meas_A.Size = New System.Drawing.Size(39, 16)
        Me.RdoBtn_Meas_A.TabIndex = 3
        Me.RdoBtn_Meas_A.TabStop = True
        Me.RdoBtn_Meas_A.Text = "A  "
        Me.RdoBtn_Meas_A.UseVisualStyleBackColor = True
        Me.RdoBtn_Meas_A.Visible = False
        '
        'GrpBox_Marker
        '
        Me.GrpBox_Marker.Controls.Add(Me.CmbBox_Mkr_Unit)
        Me.GrpBox_Marker.Controls.Add(Me.Text_MkrFreq)
        Me.GrpBox_Marker.Controls.Add(Me.BtnMkrPosiStepH)
        Me.GrpBox_Marker.Controls.Add(Me.BtnMkrPosiH)
        Me.GrpBox_Marker.Controls.Add(Me.GroupBox2)
        Me.GrpBox_Marker.Controls.Add(Me.Btn_Marker_to_Center)
        Me.GrpBox_Marker.Controls.Add(Me.BtnMkrPosiL)
        Me.GrpBox_Marker.Controls.Add(Me.BtnMkrPosiStepL)
        Me.GrpBox_Marker.Controls.Add(Me.Chk_ZeroSearch)
        Me.GrpBox_Marker.Controls.Add(Me.Chk_MinSearch)
        Me.GrpBox_Marker.Controls.Add(Me.Chk_MaxSearch)
        Me.GrpBox_Marker.Controls.Add(Me.Chk_Compensate)
        Me.GrpBox_Marker.Controls.Add(Me.Btn_Marker_Zero_Deg)
        Me.GrpBox_Marker.Controls.Add(Me.Btn_Marker_Min)
        Me.GrpBox_Marker.Controls.Add(Me.Btn_Marker_Max)
        Me.GrpBox_Marker.Controls.Add(Me.Label_MkrTergetTrace)
        Me.GrpBox_Marker.Controls.Add(Me.Label2)
        Me.GrpBox_Marker.Location = New System.Drawing.Point(14, 484)
        Me.GrpBox_Marker.Name = "GrpBox_Marker"
        Me.GrpBox_Marker.Size = New System.Drawing.Size(290, 146)
        Me.GrpBox_Marker.TabIndex = 14
        Me.GrpBox_Marker.TabStop = False
        Me.GrpBox_Marker.Text = "Markers"
        '
        'CmbBox_Mkr_Unit
        '
        Me.CmbBox_Mkr_Unit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbBox_Mkr_Unit.FormattingEnabled = True
        Me.CmbBox_Mkr_Unit.Location = New System.Drawing.Point(229, 17)
        Me.CmbBox_Mkr_Unit.Name = "CmbBox_Mkr_Unit"
        Me.CmbBox_Mkr_Unit.Size = New System.Drawing.Size(49, 20)
        Me.CmbBox_Mkr_Unit.TabIndex = 26
        '
        'Text_MkrFreq
        '
        Me.Text_MkrFreq.Location = New System.Drawing.Point(101, 17)
        Me.Text_MkrFreq.Name = "Text_MkrFreq"
        Me.Text_MkrFreq.Size = New System.Drawing.Size(125, 19)
        Me.Text_MkrFreq.TabIndex = 16
        Me.Text_MkrFreq.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BtnMkrPosiStepH
        '
        Me.BtnMkrPosiStepH.Location = New System.Drawing.Point(191, 37)
        Me.BtnMkrPosiStepH.Name = "BtnMkrPosiStepH"
        Me.BtnMkrPosiStepH.Size = New System.Drawing.Size(35, 20)
        Me.BtnMkrPosiStepH.TabIndex = 15
        Me.BtnMkrPosiStepH.Text = ">>"
        Me.BtnMkrPosiStepH.UseVisualStyleBackColor = True
        '
        'BtnMkrPosiH
        '
        Me.BtnMkrPosiH.Location = New System.Drawing.Point(166, 37)
        Me.BtnMkrPosiH.Name = "BtnMkrPosiH"
        Me.BtnMkrPosiH.Size = New System.Drawing.Size(20, 20)
        Me.BtnMkrPosiH.TabIndex = 14
        Me.BtnMkrPosiH.Text = ">"
        Me.BtnMkrPosiH.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Chk_MkrLists)
        Me.GroupBox2.Controls.Add(Me.Chk_Mkr6)
        Me.GroupBox2.Controls.Add(Me.Chk_Mkr1)
        Me.GroupBox2.Controls.Add(Me.Btn_Mkr6)
        Me.GroupBox2.Controls.Add(Me.Chk_Mkr5)
        Me.GroupBox2.Controls.Add(Me.Btn_Mkr1)
        Me.GroupBox2.Controls.Add(Me.Chk_Mkr4)
        Me.GroupBox2.Controls.Add(Me.Btn_Mkr5)
        Me.GroupBox2.Controls.Add(Me.Chk_Mkr2)
        Me.GroupBox2.Controls.Add(Me.Chk_Mkr3)
        Me.GroupBox2.Controls.Add(Me.Btn_Mkr2)
        Me.GroupBox2.Controls.Add(Me.Btn_Mkr4)
        Me.GroupBox2.Controls.Add(Me.Btn_Mkr3)
        Me.GroupBox2.Location = New System.Drawing.Point(91, 63)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(193, 76)
        Me.GroupBox2.TabIndex = 55
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Markers"
        '
        'Chk_MkrLists
        '
        Me.Chk_MkrLists.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Chk_MkrLists.Location = New System.Drawing.Point(57, -1)
        Me.Chk_MkrLists.Name = "Chk_MkrLists"
        Me.Chk_MkrLists.Size = New System.Drawing.Size(67, 17)
        Me.Chk_MkrLists.TabIndex = 56
        Me.Chk_MkrLists.Text = "Mkr List"
        Me.Chk_MkrLists.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.Chk_MkrLists.UseVisualStyleBackColor = True
        '
        'Chk_Mkr6
        '
        Me.Chk_Mkr6.AutoSize = True
        Me.Chk_Mkr6.Location = New System.Drawing.Point(134, 52)
        Me.Chk_Mkr6.Name = "Chk_Mkr6"
        Me.Chk_Mkr6.Size = New System.Drawing.Size(15, 14)
        Me.Chk_Mkr6.TabIndex = 79
        Me.Chk_Mkr6.UseVisualStyleBackColor = True
        '
        'Chk_Mkr1
        '
        Me.Chk_Mkr1.AutoSize = True
        Me.Chk_Mkr1.Location = New System.Drawing.Point(11, 26)
        Me.Chk_Mkr1.Name = "Chk_Mkr1"
        Me.Chk_Mkr1.Size = New System.Drawing.Size(15, 14)
        Me.Chk_Mkr1.TabIndex = 70
        Me.Chk_Mkr1.UseVisualStyleBackColor = True
        '
        'Btn_Mkr6
        '
        Me.Btn_Mkr6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_Mkr6.Location = New System.Drawing.Point(129, 48)
        Me.Btn_Mkr6.Name = "Btn_Mkr6"
        Me.Btn_Mkr6.Size = New System.Drawing.Size(56, 22)
        Me.Btn_Mkr6.TabIndex = 76
        Me.Btn_Mkr6.Text = "Mk6"
        Me.Btn_Mkr6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Btn_Mkr6.UseVisualStyleBackColor = True
        '
        'Chk_Mkr5
        '
        Me.Chk_Mkr5.AutoSize = True
        Me.Chk_Mkr5.Location = New System.Drawing.Point(73, 52)
        Me.Chk_Mkr5.Name = "Chk_Mkr5"
        Me.Chk_Mkr5.Size = New System.Drawing.Size(15, 14)
        Me.Chk_Mkr5.TabIndex = 78
        Me.Chk_Mkr5.UseVisualStyleBackColor = True
        '
        'Btn_Mkr1
        '
        Me.Btn_Mkr1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_Mkr1.Location = New System.Drawing.Point(6, 22)
        Me.Btn_Mkr1.Name = "Btn_Mkr1"
        Me.Btn_Mkr1.Size = New System.Drawing.Size(56, 22)
        Me.Btn_Mkr1.TabIndex = 69
        Me.Btn_Mkr1.Text = "Mk1"
        Me.Btn_Mkr1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Btn_Mkr1.UseVisualStyleBackColor = True
        '
        'Chk_Mkr4
        '
        Me.Chk_Mkr4.AutoSize = True
        Me.Chk_Mkr4.Location = New System.Drawing.Point(11, 52)
        Me.Chk_Mkr4.Name = "Chk_Mkr4"
        Me.Chk_Mkr4.Size = New System.Drawing.Size(15, 14)
        Me.Chk_Mkr4.TabIndex = 77
        Me.Chk_Mkr4.UseVisualStyleBackColor = True
        '
        'Btn_Mkr5
        '
        Me.Btn_Mkr5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_Mkr5.Location = New System.Drawing.Point(68, 48)
        Me.Btn_Mkr5.Name = "Btn_Mkr5"
        Me.Btn_Mkr5.Size = New System.Drawing.Size(56, 22)
        Me.Btn_Mkr5.TabIndex = 74
        Me.Btn_Mkr5.Text = "Mk5"
        Me.Btn_Mkr5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Btn_Mkr5.UseVisualStyleBackColor = True
        '
        'Chk_Mkr2
        '
        Me.Chk_Mkr2.AutoSize = True
        Me.Chk_Mkr2.Location = New System.Drawing.Point(73, 26)
        Me.Chk_Mkr2.Name = "Chk_Mkr2"
        Me.Chk_Mkr2.Size = New System.Drawing.Size(15, 14)
        Me.Chk_Mkr2.TabIndex = 65
        Me.Chk_Mkr2.UseVisualStyleBackColor = True
        '
        'Chk_Mkr3
        '
        Me.Chk_Mkr3.AutoSize = True
        Me.Chk_Mkr3.Location = New System.Drawing.Point(134, 26)
        Me.Chk_Mkr3.Name = "Chk_Mkr3"
        Me.Chk_Mkr3.Size = New System.Drawing.Size(15, 14)
        Me.Chk_Mkr3.TabIndex = 71
        Me.Chk_Mkr3.UseVisualStyleBackColor = True
        '
        'Btn_Mkr2
        '
        Me.Btn_Mkr2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_Mkr2.Location = New System.Drawing.Point(68, 22)
        Me.Btn_Mkr2.Name = "Btn_Mkr2"
        Me.Btn_Mkr2.Size = New System.Drawing.Size(56, 22)
        Me.Btn_Mkr2.TabIndex = 68
        Me.Btn_Mkr2.Text = "Mk2"
        Me.Btn_Mkr2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Btn_Mkr2.UseVisualStyleBackColor = True
        '
        'Btn_Mkr4
        '
        Me.Btn_Mkr4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_Mkr4.Location = New System.Drawing.Point(6, 48)
        Me.Btn_Mkr4.Name = "Btn_Mkr4"
        Me.Btn_Mkr4.Size = New System.Drawing.Size(56, 22)
        Me.Btn_Mkr4.TabIndex = 73
        Me.Btn_Mkr4.Text = "Mk4"
        Me.Btn_Mkr4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Btn_Mkr4.UseVisualStyleBackColor = True
        '
        'Btn_Mkr3
        '
        Me.Btn_Mkr3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_Mkr3.Location = New System.Drawing.Point(129, 22)
        Me.Btn_Mkr3.Name = "Btn_Mkr3"
        Me.Btn_Mkr3.Size = New System.Drawing.Size(56, 22)
        Me.Btn_Mkr3.TabIndex = 72
        Me.Btn_Mkr3.Text = "Mk3"
        Me.Btn_Mkr3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Btn_Mkr3.UseVisualStyleBackColor = True
        '
        'Btn_Marker_to_Center
        '
        Me.Btn_Marker_to_Center.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_Marker_to_Center.Location = New System.Drawing.Point(6, 120)
        Me.Btn_Marker_to_Center.Name = "Btn_Marker_to_Center"
        Me.Btn_Marker_to_Center.Size = New System.Drawing.Size(77, 19)
        Me.Btn_Marker_to_Center.TabIndex = 3
        Me.Btn_Marker_to_Center.Text = "To Cent F."
        Me.Btn_Marker_to_Center.UseVisualStyleBackColor = True
        '
        'BtnMkrPosiL
        '
        Me.BtnMkrPosiL.Location = New System.Drawing.Point(141, 37)
        Me.BtnMkrPosiL.Name = "BtnMkrPosiL"
        Me.BtnMkrPosiL.Size = New System.Drawing.Size(20, 20)
        Me.BtnMkrPosiL.TabIndex = 13
        Me.BtnMkrPosiL.Text = "<"
        Me.BtnMkrPosiL.UseVisualStyleBackColor = True
        '
        'BtnMkrPosiStepL
        '
        Me.BtnMkrPosiStepL.Location = New System.Drawing.Point(101, 37)
        Me.BtnMkrPosiStepL.Name = "BtnMkrPosiStepL"
        Me.BtnMkrPosiStepL.Size = New System.Drawing.Size(35, 20)
        Me.BtnMkrPosiStepL.TabIndex = 12
        Me.BtnMkrPosiStepL.Text = "<<"
        Me.BtnMkrPosiStepL.UseVisualStyleBackColor = True
        '
        'Chk_ZeroSearch
        '
        Me.Chk_ZeroSearch.AutoSize = True
        Me.Chk_ZeroSearch.Location = New System.Drawing.Point(20, 96)
        Me.Chk_ZeroSearch.Name = "Chk_ZeroSearch"
        Me.Chk_ZeroSearch.Size = New System.Drawing.Size(15, 14)
        Me.Chk_ZeroSearch.TabIndex = 11
        Me.Chk_ZeroSearch.UseVisualStyleBackColor = True
        '
        'Chk_MinSearch
        '
        Me.Chk_MinSearch.AutoSize = True
        Me.Chk_MinSearch.Location = New System.Drawing.Point(48, 38)
        Me.Chk_MinSearch.Name = "Chk_MinSearch"
        Me.Chk_MinSearch.Size = New System.Drawing.Size(15, 14)
        Me.Chk_MinSearch.TabIndex = 10
        Me.Chk_MinSearch.UseVisualStyleBackColor = True
        '
        'Chk_MaxSearch
        '
        Me.Chk_MaxSearch.AutoSize = True
        Me.Chk_MaxSearch.Location = New System.Drawing.Point(12, 38)
        Me.Chk_MaxSearch.Name = "Chk_MaxSearch"
        Me.Chk_MaxSearch.Size = New System.Drawing.Size(15, 14)
        Me.Chk_MaxSearch.TabIndex = 9
        Me.Chk_MaxSearch.UseVisualStyleBackColor = True
        '
        'Chk_Compensate
        '
        Me.Chk_Compensate.Checked = True
        Me.Chk_Compensate.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_Compensate.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Chk_Compensate.Location = New System.Drawing.Point(229, 44)
        Me.Chk_Compensate.Name = "Chk_Compensate"
        Me.Chk_Compensate.Size = New System.Drawing.Size(50, 16)
        Me.Chk_Compensate.TabIndex = 8
        Me.Chk_Compensate.Text = "Comp"
        Me.Chk_Compensate.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.Chk_Compensate.UseVisualStyleBackColor = True
        '
        'Btn_Marker_Zero_Deg
        '
        Me.Btn_Marker_Zero_Deg.Location = New System.Drawing.Point(38, 92)
        Me.Btn_Marker_Zero_Deg.Name = "Btn_Marker_Zero_Deg"
        Me.Btn_Marker_Zero_Deg.Size = New System.Drawing.Size(41, 20)
        Me.Btn_Marker_Zero_Deg.TabIndex = 2
        Me.Btn_Marker_Zero_Deg.Text = "0 deg"
        Me.Btn_Marker_Zero_Deg.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.Btn_Marker_Zero_Deg, "If multiple segments are set, search within the range of displayed segment numbers" &
                ".")
        Me.Btn_Marker_Zero_Deg.UseVisualStyleBackColor = True
        '
        'Btn_Marker_Min
        '
        Me.Btn_Marker_Min.Location = New System.Drawing.Point(38, 52)
        Me.Btn_Marker_Min.Name = "Btn_Marker_Min"
        Me.Btn_Marker_Min.Size = New System.Drawing.Size(35, 20)
        Me.Btn_Marker_Min.TabIndex = 1
        Me.Btn_Marker_Min.Text = "Min"
        Me.Btn_Marker_Min.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Btn_Marker_Min.UseVisualStyleBackColor = True
        '
        'Btn_Marker_Max
        '
        Me.Btn_Marker_Max.Location = New System.Drawing.Point(2, 52)
        Me.Btn_Marker_Max.Name = "Btn_Marker_Max"
        Me.Btn_Marker_Max.Size = New System.Drawing.Size(35, 20)
        Me.Btn_Marker_Max.TabIndex = 0
        Me.Btn_Marker_Max.Text = "Max"
        Me.Btn_Marker_Max.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Btn_Marker_Max.UseVisualStyleBackColor = True
        '
        'Label_MkrTergetTrace
        '
        Me.Label_MkrTergetTrace.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_MkrTergetTrace.Location = New System.Drawing.Point(6, 21)
        Me.Label_MkrTergetTrace.Name = "Label_MkrTergetTrace"
        Me.Label_MkrTergetTrace.Size = New System.Drawing.Size(73, 20)
        Me.Label_MkrTergetTrace.TabIndex = 23
        Me.Label_MkrTergetTrace.Text = "Logmag"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 80)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(61, 20)
        Me.Label2.TabIndex = 27
        Me.Label2.Text = "Phase"
        '
        'Text_CurrectCalStatus
        '
        Me.Text_CurrectCalStatus.BackColor = System.Drawing.SystemColors.MenuText
        Me.Text_CurrectCalStatus.ForeColor = System.Drawing.Color.Yellow
        Me.Text_CurrectCalStatus.Location = New System.Drawing.Point(85, 46)
        Me.Text_CurrectCalStatus.Name = "Text_CurrectCalStatus"
        Me.Text_CurrectCalStatus.ReadOnly = True
        Me.Text_CurrectCalStatus.Size = New System.Drawing.Size(27, 19)
        Me.Text_CurrectCalStatus.TabIndex = 17
        Me.Text_CurrectCalStatus.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.Text_CurrectCalStatus, "Cor : Normal calibration state" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "C?  : Interpolation stat" &
                "e (In-range)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "C!  : Interpolation state (Out-range)")
        '
        'Text_CurrectFreq
        '
        Me.Text_CurrectFreq.BackColor = System.Drawing.SystemColors.MenuText
        Me.Text_CurrectFreq.ForeColor = System.Drawing.Color.White
        Me.Text_CurrectFreq.Location = New System.Drawing.Point(112, 46)
        Me.Text_CurrectFreq.Name = "Text_CurrectFreq"
        Me.Text_CurrectFreq.ReadOnly = True
        Me.Text_CurrectFreq.Size = New System.Drawing.Size(150, 19)
        Me.Text_CurrectFreq.TabIndex = 18
        Me.Text_CurrectFreq.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Text_CurrectLogmag
        '
        Me.Text_CurrectLogmag.BackColor = System.Drawing.SystemColors.MenuText
        Me.Text_CurrectLogmag.ForeColor = System.Drawing.Color.Yellow
        Me.Text_CurrectLogmag.Location = New System.Drawing.Point(261, 46)
        Me.Text_CurrectLogmag.Name = "Text_CurrectLogmag"
        Me.Text_CurrectLogmag.ReadOnly = True
        Me.Text_CurrectLogmag.Size = New System.Drawing.Size(83, 19)
        Me.Text_CurrectLogmag.TabIndex = 19
        Me.Text_CurrectLogmag.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Text_CurrectPhase
        '
        Me.Text_CurrectPhase.BackColor = System.Drawing.SystemColors.MenuText
        Me.Text_CurrectPhase.ForeColor = System.Drawing.Color.Yellow
        Me.Text_CurrectPhase.Location = New System.Drawing.Point(343, 46)
        Me.Text_CurrectPhase.Name = "Text_CurrectPhase"
        Me.Text_CurrectPhase.ReadOnly = True
        Me.Text_CurrectPhase.Size = New System.Drawing.Size(83, 19)
        Me.Text_CurrectPhase.TabIndex = 20
        Me.Text_CurrectPhase.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Text_CurrectLinmag
        '
        Me.Text_CurrectLinmag.BackColor = System.Drawing.SystemColors.MenuText
        Me.Text_CurrectLinmag.ForeColor = System.Drawing.Color.Yellow
        Me.Text_CurrectLinmag.Location = New System.Drawing.Point(425, 46)
        Me.Text_CurrectLinmag.Name = "Text_CurrectLinmag"
        Me.Text_CurrectLinmag.ReadOnly = True
        Me.Text_CurrectLinmag.Size = New System.Drawing.Size(83, 19)
        Me.Text_CurrectLinmag.TabIndex = 21
        Me.Text_CurrectLinmag.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label_Z0
        '
        Me.Label_Z0.AutoSize = True
        Me.Label_Z0.Location = New System.Drawing.Point(493, 541)
        Me.Label_Z0.Name = "Label_Z0"
        Me.Label_Z0.Size = New System.Drawing.Size(18, 12)
        Me.Label_Z0.TabIndex = 25
        Me.Label_Z0.Text = "Z0"
        '
        'Label_Z0_Unit
        '
        Me.Label_Z0_Unit.AutoSize = True
        Me.Label_Z0_Unit.Location = New System.Drawing.Point(553, 558)
        Me.Label_Z0_Unit.Name = "Label_Z0_Unit"
        Me.Label_Z0_Unit.Size = New System.Drawing.Size(26, 12)
        Me.Label_Z0_Unit.TabIndex = 26
        Me.Label_Z0_Unit.Text = "ohm"
        '
        'Label_Conv
        '
        Me.Label_Conv.AutoSize = True
        Me.Label_Conv.Location = New System.Drawing.Point(493, 493)
        Me.Label_Conv.Name = "Label_Conv"
        Me.Label_Conv.Size = New System.Drawing.Size(31, 12)
        Me.Label_Conv.TabIndex = 27
        Me.Label_Conv.Text = "Conv"
        '
        'Label_Sweep_Time
        '
        Me.Label_Sweep_Time.AutoSize = True
        Me.Label_Sweep_Time.Location = New System.Drawing.Point(493, 589)
        Me.Label_Sweep_Time.Name = "Label_Sweep_Time"
        Me.Label_Sweep_Time.Size = New System.Drawing.Size(67, 12)
        Me.Label_Sweep_Time.TabIndex = 28
        Me.Label_Sweep_Time.Text = "Sweep Time"
        '
        'Label_Sweep_Time_Unit
        '
        Me.Label_Sweep_Time_Unit.AutoSize = True
        Me.Label_Sweep_Time_Unit.Location = New System.Drawing.Point(553, 605)
        Me.Label_Sweep_Time_Unit.Name = "Label_Sweep_Time_Unit"
        Me.Label_Sweep_Time_Unit.Size = New System.Drawing.Size(32, 12)
        Me.Label_Sweep_Time_Unit.TabIndex = 29
        Me.Label_Sweep_Time_Unit.Text = "msec"
        '
        'CmbBox_Ch
        '
        Me.CmbBox_Ch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbBox_Ch.FormattingEnabled = True
        Me.CmbBox_Ch.Location = New System.Drawing.Point(600, 75)
        Me.CmbBox_Ch.Name = "CmbBox_Ch"
        Me.CmbBox_Ch.Size = New System.Drawing.Size(57, 20)
        Me.CmbBox_Ch.TabIndex = 30
        '
        'Text_Sweep_Time
        '
        Me.Text_Sweep_Time.Location = New System.Drawing.Point(495, 601)
        Me.Text_Sweep_Time.Name = "Text_Sweep_Time"
        Me.Text_Sweep_Time.Size = New System.Drawing.Size(57, 19)
        Me.Text_Sweep_Time.TabIndex = 31
        Me.Text_Sweep_Time.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Text_Z0
        '
        Me.Text_Z0.Location = New System.Drawing.Point(495, 554)
        Me.Text_Z0.Name = "Text_Z0"
        Me.Text_Z0.Size = New System.Drawing.Size(57, 19)
        Me.Text_Z0.TabIndex = 33
        Me.Text_Z0.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CmbBox_Conv
        '
        Me.CmbBox_Conv.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbBox_Conv.FormattingEnabled = True
        Me.CmbBox_Conv.Location = New System.Drawing.Point(495, 509)
        Me.CmbBox_Conv.Name = "CmbBox_Conv"
        Me.CmbBox_Conv.Size = New System.Drawing.Size(77, 20)
        Me.CmbBox_Conv.TabIndex = 34
        '
        'PictBox_Polar
        '
        Me.PictBox_Polar.BackColor = System.Drawing.Color.Black
        Me.PictBox_Polar.Location = New System.Drawing.Point(15, 372)
        Me.PictBox_Polar.Name = "PictBox_Polar"
        Me.PictBox_Polar.Size = New System.Drawing.Size(176, 103)
        Me.PictBox_Polar.TabIndex = 43
        Me.PictBox_Polar.TabStop = False
        '
        'PictBox_Rectangular
        '
        Me.PictBox_Rectangular.BackColor = System.Drawing.Color.Black
        Me.PictBox_Rectangular.Location = New System.Drawing.Point(15, 70)
        Me.PictBox_Rectangular.Name = "PictBox_Rectangular"
        Me.PictBox_Rectangular.Size = New System.Drawing.Size(578, 408)
        Me.PictBox_Rectangular.TabIndex = 42
        Me.PictBox_Rectangular.TabStop = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.SetupToolStripMenuItem, Me.ApplicationToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(844, 24)
        Me.MenuStrip1.TabIndex = 51
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ReadSettingsToolStripMenuItem, Me.SaveSettingsToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'ReadSettingsToolStripMenuItem
        '
        Me.ReadSettingsToolStripMenuItem.Name = "ReadSettingsToolStripMenuItem"
        Me.ReadSettingsToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.ReadSettingsToolStripMenuItem.Text = "Load settings"
        '
        'SaveSettingsToolStripMenuItem
        '
        Me.SaveSettingsToolStripMenuItem.Name = "SaveSettingsToolStripMenuItem"
        Me.SaveSettingsToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.SaveSettingsToolStripMenuItem.Text = "Save settings"
        '
        'SetupToolStripMenuItem
        '
        Me.SetupToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ElectricalLengthCorrectionToolStripMenuItem})
        Me.SetupToolStripMenuItem.Name = "SetupToolStripMenuItem"
        Me.SetupToolStripMenuItem.Size = New System.Drawing.Size(49, 20)
        Me.SetupToolStripMenuItem.Text = "Setup"
        '
        'ElectricalLengthCorrectionToolStripMenuItem
        '
        Me.ElectricalLengthCorrectionToolStripMenuItem.Name = "ElectricalLengthCorrectionToolStripMenuItem"
        Me.ElectricalLengthCorrectionToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.ElectricalLengthCorrectionToolStripMenuItem.Text = "Electrical correction"
        '
        'ApplicationToolStripMenuItem
        '
        Me.ApplicationToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PIOAdapterToolStripMenuItem})
        Me.ApplicationToolStripMenuItem.Name = "ApplicationToolStripMenuItem"
        Me.ApplicationToolStripMenuItem.Size = New System.Drawing.Size(49, 20)
        Me.ApplicationToolStripMenuItem.Text = "Other"
        '
        'PIOAdapterToolStripMenuItem
        '
        Me.PIOAdapterToolStripMenuItem.Name = "PIOAdapterToolStripMenuItem"
        Me.PIOAdapterToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.PIOAdapterToolStripMenuItem.Text = "Adapter (PIO)"
        '
        'Text_CurrectImpedance
        '
        Me.Text_CurrectImpedance.BackColor = System.Drawing.SystemColors.MenuText
        Me.Text_CurrectImpedance.ForeColor = System.Drawing.Color.Yellow
        Me.Text_CurrectImpedance.Location = New System.Drawing.Point(507, 46)
        Me.Text_CurrectImpedance.Name = "Text_CurrectImpedance"
        Me.Text_CurrectImpedance.ReadOnly = True
        Me.Text_CurrectImpedance.Size = New System.Drawing.Size(83, 19)
        Me.Text_CurrectImpedance.TabIndex = 52
        Me.Text_CurrectImpedance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label_hd_5
        '
        Me.Label_hd_5.AutoSize = True
        Me.Label_hd_5.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_hd_5.Location = New System.Drawing.Point(510, 33)
        Me.Label_hd_5.Name = "Label_hd_5"
        Me.Label_hd_5.Size = New System.Drawing.Size(55, 11)
        Me.Label_hd_5.TabIndex = 53
        Me.Label_hd_5.Text = "Impedance"
        '
        'Btn_DLD
        '
        Me.Btn_DLD.Location = New System.Drawing.Point(694, 589)
        Me.Btn_DLD.Name = "Btn_DLD"
        Me.Btn_DLD.Size = New System.Drawing.Size(59, 24)
        Me.Btn_DLD.TabIndex = 85
        Me.Btn_DLD.Text = "DLD"
        Me.ToolTip1.SetToolTip(Me.Btn_DLD, "Drive Level Dependence" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "If multiple segments are set, DL" &
                "D measurement is performed within the range of displayed segment numbers." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.Btn_DLD.UseVisualStyleBackColor = True
        '
        'Label_Time
        '
        Me.Label_Time.BackColor = System.Drawing.SystemColors.Info
        Me.Label_Time.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label_Time.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label_Time.Location = New System.Drawing.Point(14, 46)
        Me.Label_Time.Name = "Label_Time"
        Me.Label_Time.Size = New System.Drawing.Size(65, 19)
        Me.Label_Time.TabIndex = 55
        Me.Label_Time.Text = "0.0"
        Me.Label_Time.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CmbBox_Stimulus_Unit
        '
        Me.CmbBox_Stimulus_Unit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbBox_Stimulus_Unit.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmbBox_Stimulus_Unit.FormattingEnabled = True
        Me.CmbBox_Stimulus_Unit.Location = New System.Drawing.Point(118, 2)
        Me.CmbBox_Stimulus_Unit.Name = "CmbBox_Stimulus_Unit"
        Me.CmbBox_Stimulus_Unit.Size = New System.Drawing.Size(49, 20)
        Me.CmbBox_Stimulus_Unit.TabIndex = 43
        '
        'Label_Stimulus_Start
        '
        Me.Label_Stimulus_Start.AutoSize = True
        Me.Label_Stimulus_Start.Location = New System.Drawing.Point(6, 31)
        Me.Label_Stimulus_Start.Name = "Label_Stimulus_Start"
        Me.Label_Stimulus_Start.Size = New System.Drawing.Size(30, 12)
        Me.Label_Stimulus_Start.TabIndex = 0
        Me.Label_Stimulus_Start.Text = "Start"
        '
        'Label_Stimulus_Stop
        '
        Me.Label_Stimulus_Stop.AutoSize = True
        Me.Label_Stimulus_Stop.Location = New System.Drawing.Point(6, 50)
        Me.Label_Stimulus_Stop.Name = "Label_Stimulus_Stop"
        Me.Label_Stimulus_Stop.Size = New System.Drawing.Size(28, 12)
        Me.Label_Stimulus_Stop.TabIndex = 1
        Me.Label_Stimulus_Stop.Text = "Stop"
        '
        'Label_Stimulus_Center
        '
        Me.Label_Stimulus_Center.AutoSize = True
        Me.Label_Stimulus_Center.Location = New System.Drawing.Point(6, 69)
        Me.Label_Stimulus_Center.Name = "Label_Stimulus_Center"
        Me.Label_Stimulus_Center.Size = New System.Drawing.Size(39, 12)
        Me.Label_Stimulus_Center.TabIndex = 2
        Me.Label_Stimulus_Center.Text = "Center"
        '
        'Label_Stimulus_Span
        '
        Me.Label_Stimulus_Span.AutoSize = True
        Me.Label_Stimulus_Span.Location = New System.Drawing.Point(6, 88)
        Me.Label_Stimulus_Span.Name = "Label_Stimulus_Span"
        Me.Label_Stimulus_Span.Size = New System.Drawing.Size(30, 12)
        Me.Label_Stimulus_Span.TabIndex = 3
        Me.Label_Stimulus_Span.Text = "Span"
        '
        'Label_Stimulus_Point
        '
        Me.Label_Stimulus_Point.AutoSize = True
        Me.Label_Stimulus_Point.Location = New System.Drawing.Point(6, 107)
        Me.Label_Stimulus_Point.Name = "Label_Stimulus_Point"
        Me.Label_Stimulus_Point.Size = New System.Drawing.Size(31, 12)
        Me.Label_Stimulus_Point.TabIndex = 4
        Me.Label_Stimulus_Point.Text = "Point"
        '
        'Label_Stimulus_Power1
        '
        Me.Label_Stimulus_Power1.AutoSize = True
        Me.Label_Stimulus_Power1.Location = New System.Drawing.Point(6, 126)
        Me.Label_Stimulus_Power1.Name = "Label_Stimulus_Power1"
        Me.Label_Stimulus_Power1.Size = New System.Drawing.Size(32, 12)
        Me.Label_Stimulus_Power1.TabIndex = 5
        Me.Label_Stimulus_Power1.Text = "Pow1"
        '
        'Label_Stimulus_Power2
        '
        Me.Label_Stimulus_Power2.AutoSize = True
        Me.Label_Stimulus_Power2.Location = New System.Drawing.Point(6, 145)
        Me.Label_Stimulus_Power2.Name = "Label_Stimulus_Power2"
        Me.Label_Stimulus_Power2.Size = New System.Drawing.Size(32, 12)
        Me.Label_Stimulus_Power2.TabIndex = 6
        Me.Label_Stimulus_Power2.Text = "Pow2"
        '
        'Label_Stimulus_Settling
        '
        Me.Label_Stimulus_Settling.AutoSize = True
        Me.Label_Stimulus_Settling.Location = New System.Drawing.Point(6, 164)
        Me.Label_Stimulus_Settling.Name = "Label_Stimulus_Settling"
        Me.Label_Stimulus_Settling.Size = New System.Drawing.Size(44, 12)
        Me.Label_Stimulus_Settling.TabIndex = 7
        Me.Label_Stimulus_Settling.Text = "Settling"
        '
        'Label_Stimulus_RBW
        '
        Me.Label_Stimulus_RBW.AutoSize = True
        Me.Label_Stimulus_RBW.Location = New System.Drawing.Point(6, 184)
        Me.Label_Stimulus_RBW.Name = "Label_Stimulus_RBW"
        Me.Label_Stimulus_RBW.Size = New System.Drawing.Size(30, 12)
        Me.Label_Stimulus_RBW.TabIndex = 8
        Me.Label_Stimulus_RBW.Text = "RBW"
        '
        'Label_Stimulus_Power1_Unit
        '
        Me.Label_Stimulus_Power1_Unit.AutoSize = True
        Me.Label_Stimulus_Power1_Unit.Location = New System.Drawing.Point(112, 126)
        Me.Label_Stimulus_Power1_Unit.Name = "Label_Stimulus_Power1_Unit"
        Me.Label_Stimulus_Power1_Unit.Size = New System.Drawing.Size(28, 12)
        Me.Label_Stimulus_Power1_Unit.TabIndex = 12
        Me.Label_Stimulus_Power1_Unit.Text = "dBm"
        '
        'Label_Stimulus_Power2_Unit
        '
        Me.Label_Stimulus_Power2_Unit.AutoSize = True
        Me.Label_Stimulus_Power2_Unit.Location = New System.Drawing.Point(112, 145)
        Me.Label_Stimulus_Power2_Unit.Name = "Label_Stimulus_Power2_Unit"
        Me.Label_Stimulus_Power2_Unit.Size = New System.Drawing.Size(28, 12)
        Me.Label_Stimulus_Power2_Unit.TabIndex = 13
        Me.Label_Stimulus_Power2_Unit.Text = "dBm"
        '
        'LabLabel_Stimulus_Settling_Unit
        '
        Me.LabLabel_Stimulus_Settling_Unit.AutoSize = True
        Me.LabLabel_Stimulus_Settling_Unit.Location = New System.Drawing.Point(112, 164)
        Me.LabLabel_Stimulus_Settling_Unit.Name = "LabLabel_Stimulus_Settling_Unit"
        Me.LabLabel_Stimulus_Settling_Unit.Size = New System.Drawing.Size(20, 12)
        Me.LabLabel_Stimulus_Settling_Unit.TabIndex = 14
        Me.LabLabel_Stimulus_Settling_Unit.Text = "ms"
        '
        'Text_Stimulus_Start
        '
        Me.Text_Stimulus_Start.Location = New System.Drawing.Point(47, 28)
        Me.Text_Stimulus_Start.Name = "Text_Stimulus_Start"
        Me.Text_Stimulus_Start.Size = New System.Drawing.Size(70, 19)
        Me.Text_Stimulus_Start.TabIndex = 16
        Me.Text_Stimulus_Start.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Text_Stimulus_Stop
        '
        Me.Text_Stimulus_Stop.Location = New System.Drawing.Point(47, 47)
        Me.Text_Stimulus_Stop.Name = "Text_Stimulus_Stop"
        Me.Text_Stimulus_Stop.Size = New System.Drawing.Size(70, 19)
        Me.Text_Stimulus_Stop.TabIndex = 17
        Me.Text_Stimulus_Stop.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Text_Stimulus_Center
        '
        Me.Text_Stimulus_Center.Location = New System.Drawing.Point(47, 66)
        Me.Text_Stimulus_Center.Name = "Text_Stimulus_Center"
        Me.Text_Stimulus_Center.Size = New System.Drawing.Size(70, 19)
        Me.Text_Stimulus_Center.TabIndex = 18
        Me.Text_Stimulus_Center.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Text_Stimulus_Span
        '
        Me.Text_Stimulus_Span.Location = New System.Drawing.Point(47, 85)
        Me.Text_Stimulus_Span.Name = "Text_Stimulus_Span"
        Me.Text_Stimulus_Span.Size = New System.Drawing.Size(70, 19)
        Me.Text_Stimulus_Span.TabIndex = 19
        Me.Text_Stimulus_Span.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Text_Stimulus_Point
        '
        Me.Text_Stimulus_Point.Location = New System.Drawing.Point(54, 104)
        Me.Text_Stimulus_Point.Name = "Text_Stimulus_Point"
        Me.Text_Stimulus_Point.Size = New System.Drawing.Size(57, 19)
        Me.Text_Stimulus_Point.TabIndex = 20
        Me.Text_Stimulus_Point.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Text_Stimulus_Power1
        '
        Me.Text_Stimulus_Power1.Location = New System.Drawing.Point(54, 123)
        Me.Text_Stimulus_Power1.Name = "Text_Stimulus_Power1"
        Me.Text_Stimulus_Power1.Size = New System.Drawing.Size(57, 19)
        Me.Text_Stimulus_Power1.TabIndex = 21
        Me.Text_Stimulus_Power1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Text_Stimulus_Power2
        '
        Me.Text_Stimulus_Power2.Location = New System.Drawing.Point(54, 142)
        Me.Text_Stimulus_Power2.Name = "Text_Stimulus_Power2"
        Me.Text_Stimulus_Power2.Size = New System.Drawing.Size(57, 19)
        Me.Text_Stimulus_Power2.TabIndex = 22
        Me.Text_Stimulus_Power2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Text_Stimulus_Settling
        '
        Me.Text_Stimulus_Settling.Location = New System.Drawing.Point(54, 161)
        Me.Text_Stimulus_Settling.Name = "Text_Stimulus_Settling"
        Me.Text_Stimulus_Settling.Size = New System.Drawing.Size(57, 19)
        Me.Text_Stimulus_Settling.TabIndex = 23
        Me.Text_Stimulus_Settling.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CmbBox_Rbw
        '
        Me.CmbBox_Rbw.BackColor = System.Drawing.SystemColors.Window
        Me.CmbBox_Rbw.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbBox_Rbw.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CmbBox_Rbw.FormattingEnabled = True
        Me.CmbBox_Rbw.Location = New System.Drawing.Point(44, 180)
        Me.CmbBox_Rbw.Name = "CmbBox_Rbw"
        Me.CmbBox_Rbw.Size = New System.Drawing.Size(67, 20)
        Me.CmbBox_Rbw.TabIndex = 24
        '
        'CmbBox_Stimulus_Span_Unit
        '
        Me.CmbBox_Stimulus_Span_Unit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbBox_Stimulus_Span_Unit.FormattingEnabled = True
        Me.CmbBox_Stimulus_Span_Unit.Location = New System.Drawing.Point(118, 84)
        Me.CmbBox_Stimulus_Span_Unit.Name = "CmbBox_Stimulus_Span_Unit"
        Me.CmbBox_Stimulus_Span_Unit.Size = New System.Drawing.Size(49, 20)
        Me.CmbBox_Stimulus_Span_Unit.TabIndex = 25
        '
        'Label_Stimulus_Aperture
        '
        Me.Label_Stimulus_Aperture.AutoSize = True
        Me.Label_Stimulus_Aperture.Location = New System.Drawing.Point(6, 203)
        Me.Label_Stimulus_Aperture.Name = "Label_Stimulus_Aperture"
        Me.Label_Stimulus_Aperture.Size = New System.Drawing.Size(49, 12)
        Me.Label_Stimulus_Aperture.TabIndex = 40
        Me.Label_Stimulus_Aperture.Text = "Aperture"
        '
        'Chk_Pow2
        '
        Me.Chk_Pow2.AutoSize = True
        Me.Chk_Pow2.Location = New System.Drawing.Point(39, 144)
        Me.Chk_Pow2.Name = "Chk_Pow2"
        Me.Chk_Pow2.Size = New System.Drawing.Size(15, 14)
        Me.Chk_Pow2.TabIndex = 26
        Me.Chk_Pow2.UseVisualStyleBackColor = True
        '
        'Text_Stimulus_No
        '
        Me.Text_Stimulus_No.Location = New System.Drawing.Point(67, 0)
        Me.Text_Stimulus_No.Name = "Text_Stimulus_No"
        Me.Text_Stimulus_No.Size = New System.Drawing.Size(25, 19)
        Me.Text_Stimulus_No.TabIndex = 15
        Me.Text_Stimulus_No.Text = "0"
        Me.Text_Stimulus_No.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Text_Stimulus_Aperture
        '
        Me.Text_Stimulus_Aperture.Location = New System.Drawing.Point(54, 200)
        Me.Text_Stimulus_Aperture.Name = "Text_Stimulus_Aperture"
        Me.Text_Stimulus_Aperture.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Text_Stimulus_Aperture.Size = New System.Drawing.Size(57, 19)
        Me.Text_Stimulus_Aperture.TabIndex = 41
        Me.Text_Stimulus_Aperture.Text = "1"
        '
        'GrpBox_Stimulus
        '
        Me.GrpBox_Stimulus.Controls.Add(Me.Label4)
        Me.GrpBox_Stimulus.Controls.Add(Me.Label_Stimulus_Start_Unit)
        Me.GrpBox_Stimulus.Controls.Add(Me.CmbBox_Stimulus_Unit)
        Me.GrpBox_Stimulus.Controls.Add(Me.Text_Stimulus_Aperture)
        Me.GrpBox_Stimulus.Controls.Add(Me.Text_Stimulus_No)
        Me.GrpBox_Stimulus.Controls.Add(Me.Chk_Pow2)
        Me.GrpBox_Stimulus.Controls.Add(Me.Label_Stimulus_Aperture)
        Me.GrpBox_Stimulus.Controls.Add(Me.CmbBox_Stimulus_Span_Unit)
        Me.GrpBox_Stimulus.Controls.Add(Me.CmbBox_Rbw)
        Me.GrpBox_Stimulus.Controls.Add(Me.Text_Stimulus_Settling)
        Me.GrpBox_Stimulus.Controls.Add(Me.Text_Stimulus_Power2)
        Me.GrpBox_Stimulus.Controls.Add(Me.Text_Stimulus_Power1)
        Me.GrpBox_Stimulus.Controls.Add(Me.Text_Stimulus_Point)
        Me.GrpBox_Stimulus.Controls.Add(Me.Text_Stimulus_Span)
        Me.GrpBox_Stimulus.Controls.Add(Me.Text_Stimulus_Center)
        Me.GrpBox_Stimulus.Controls.Add(Me.Text_Stimulus_Stop)
        Me.GrpBox_Stimulus.Controls.Add(Me.Text_Stimulus_Start)
        Me.GrpBox_Stimulus.Controls.Add(Me.LabLabel_Stimulus_Settling_Unit)
        Me.GrpBox_Stimulus.Controls.Add(Me.Label_Stimulus_Power2_Unit)
        Me.GrpBox_Stimulus.Controls.Add(Me.Label_Stimulus_Power1_Unit)
        Me.GrpBox_Stimulus.Controls.Add(Me.Label_Stimulus_Center_Unit)
        Me.GrpBox_Stimulus.Controls.Add(Me.Label_Stimulus_Stop_Unit)
        Me.GrpBox_Stimulus.Controls.Add(Me.Label_Stimulus_RBW)
        Me.GrpBox_Stimulus.Controls.Add(Me.Label_Stimulus_Settling)
        Me.GrpBox_Stimulus.Controls.Add(Me.Label_Stimulus_Power2)
        Me.GrpBox_Stimulus.Controls.Add(Me.Label_Stimulus_Power1)
        Me.GrpBox_Stimulus.Controls.Add(Me.Label_Stimulus_Point)
        Me.GrpBox_Stimulus.Controls.Add(Me.Label_Stimulus_Span)
        Me.GrpBox_Stimulus.Controls.Add(Me.Label_Stimulus_Center)
        Me.GrpBox_Stimulus.Controls.Add(Me.Label_Stimulus_Stop)
        Me.GrpBox_Stimulus.Controls.Add(Me.Label_Stimulus_Start)
        Me.GrpBox_Stimulus.Location = New System.Drawing.Point(600, 281)
        Me.GrpBox_Stimulus.Name = "GrpBox_Stimulus"
        Me.GrpBox_Stimulus.Size = New System.Drawing.Size(172, 224)
        Me.GrpBox_Stimulus.TabIndex = 11
        Me.GrpBox_Stimulus.TabStop = False
        Me.GrpBox_Stimulus.Text = "Stimulus"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(112, 203)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(11, 12)
        Me.Label4.TabIndex = 45
        Me.Label4.Text = "%"
        '
        'Label_Stimulus_Start_Unit
        '
        Me.Label_Stimulus_Start_Unit.AutoSize = True
        Me.Label_Stimulus_Start_Unit.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_Stimulus_Start_Unit.Location = New System.Drawing.Point(123, 31)
        Me.Label_Stimulus_Start_Unit.Name = "Label_Stimulus_Start_Unit"
        Me.Label_Stimulus_Start_Unit.Size = New System.Drawing.Size(30, 12)
        Me.Label_Stimulus_Start_Unit.TabIndex = 44
        Me.Label_Stimulus_Start_Unit.Text = "MHz"
        '
        'Label_Stimulus_Center_Unit
        '
        Me.Label_Stimulus_Center_Unit.AutoSize = True
        Me.Label_Stimulus_Center_Unit.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_Stimulus_Center_Unit.Location = New System.Drawing.Point(123, 69)
        Me.Label_Stimulus_Center_Unit.Name = "Label_Stimulus_Center_Unit"
        Me.Label_Stimulus_Center_Unit.Size = New System.Drawing.Size(30, 12)
        Me.Label_Stimulus_Center_Unit.TabIndex = 11
        Me.Label_Stimulus_Center_Unit.Text = "MHz"
        '
        'Label_Stimulus_Stop_Unit
        '
        Me.Label_Stimulus_Stop_Unit.AutoSize = True
        Me.Label_Stimulus_Stop_Unit.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_Stimulus_Stop_Unit.Location = New System.Drawing.Point(123, 50)
        Me.Label_Stimulus_Stop_Unit.Name = "Label_Stimulus_Stop_Unit"
        Me.Label_Stimulus_Stop_Unit.Size = New System.Drawing.Size(30, 12)
        Me.Label_Stimulus_Stop_Unit.TabIndex = 10
        Me.Label_Stimulus_Stop_Unit.Text = "MHz"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.RdoBtn_Polar)
        Me.Panel1.Controls.Add(Me.RdoBtn_Smith)
        Me.Panel1.Location = New System.Drawing.Point(100, 80)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(59, 55)
        Me.Panel1.TabIndex = 52
        '
        'RdoBtn_Polar
        '
        Me.RdoBtn_Polar.Location = New System.Drawing.Point(3, 32)
        Me.RdoBtn_Polar.Name = "RdoBtn_Polar"
        Me.RdoBtn_Polar.Size = New System.Drawing.Size(49, 16)
        Me.RdoBtn_Polar.TabIndex = 1
        Me.RdoBtn_Polar.Text = "Polar"
        Me.RdoBtn_Polar.UseVisualStyleBackColor = True
        '
        'RdoBtn_Smith
        '
        Me.RdoBtn_Smith.Checked = True
        Me.RdoBtn_Smith.Location = New System.Drawing.Point(3, 3)
        Me.RdoBtn_Smith.Name = "RdoBtn_Smith"
        Me.RdoBtn_Smith.Size = New System.Drawing.Size(53, 24)
        Me.RdoBtn_Smith.TabIndex = 0
        Me.RdoBtn_Smith.TabStop = True
        Me.RdoBtn_Smith.Text = "Smith"
        Me.RdoBtn_Smith.UseVisualStyleBackColor = True
        '
        'Btn_Trc_GrpDelay
        '
        Me.Btn_Trc_GrpDelay.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_Trc_GrpDelay.Location = New System.Drawing.Point(6, 93)
        Me.Btn_Trc_GrpDelay.Name = "Btn_Trc_GrpDelay"
        Me.Btn_Trc_GrpDelay.Size = New System.Drawing.Size(80, 20)
        Me.Btn_Trc_GrpDelay.TabIndex = 70
        Me.Btn_Trc_GrpDelay.Text = "    Grp Delay"
        Me.Btn_Trc_GrpDelay.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Btn_Trc_GrpDelay.UseVisualStyleBackColor = True
        '
        'Chk_Trc_Delay
        '
        Me.Chk_Trc_Delay.AutoSize = True
        Me.Chk_Trc_Delay.Location = New System.Drawing.Point(11, 96)
        Me.Chk_Trc_Delay.Name = "Chk_Trc_Delay"
        Me.Chk_Trc_Delay.Size = New System.Drawing.Size(15, 14)
        Me.Chk_Trc_Delay.TabIndex = 80
        Me.Chk_Trc_Delay.UseVisualStyleBackColor = True
        '
        'Btn_Trc_Phase
        '
        Me.Btn_Trc_Phase.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_Trc_Phase.Location = New System.Drawing.Point(6, 69)
        Me.Btn_Trc_Phase.Name = "Btn_Trc_Phase"
        Me.Btn_Trc_Phase.Size = New System.Drawing.Size(68, 20)
        Me.Btn_Trc_Phase.TabIndex = 81
        Me.Btn_Trc_Phase.Text = "    Phase"
        Me.Btn_Trc_Phase.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Btn_Trc_Phase.UseVisualStyleBackColor = True
        '
        'Chk_Trc_Phase
        '
        Me.Chk_Trc_Phase.AutoSize = True
        Me.Chk_Trc_Phase.Location = New System.Drawing.Point(11, 72)
        Me.Chk_Trc_Phase.Name = "Chk_Trc_Phase"
        Me.Chk_Trc_Phase.Size = New System.Drawing.Size(15, 14)
        Me.Chk_Trc_Phase.TabIndex = 82
        Me.Chk_Trc_Phase.UseVisualStyleBackColor = True
        '
        'Btn_Trc_Linmag
        '
        Me.Btn_Trc_Linmag.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_Trc_Linmag.Location = New System.Drawing.Point(6, 45)
        Me.Btn_Trc_Linmag.Name = "Btn_Trc_Linmag"
        Me.Btn_Trc_Linmag.Size = New System.Drawing.Size(68, 20)
        Me.Btn_Trc_Linmag.TabIndex = 83
        Me.Btn_Trc_Linmag.Text = "    Linmag"
        Me.Btn_Trc_Linmag.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Btn_Trc_Linmag.UseVisualStyleBackColor = True
        '
        'Chk_Trc_Linmag
        '
        Me.Chk_Trc_Linmag.AutoSize = True
        Me.Chk_Trc_Linmag.Location = New System.Drawing.Point(11, 48)
        Me.Chk_Trc_Linmag.Name = "Chk_Trc_Linmag"
        Me.Chk_Trc_Linmag.Size = New System.Drawing.Size(15, 14)
        Me.Chk_Trc_Linmag.TabIndex = 84
        Me.Chk_Trc_Linmag.UseVisualStyleBackColor = True
        '
        'Btn_Trc_Logmag
        '
        Me.Btn_Trc_Logmag.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_Trc_Logmag.Location = New System.Drawing.Point(6, 21)
        Me.Btn_Trc_Logmag.Name = "Btn_Trc_Logmag"
        Me.Btn_Trc_Logmag.Size = New System.Drawing.Size(68, 20)
        Me.Btn_Trc_Logmag.TabIndex = 85
        Me.Btn_Trc_Logmag.Text = "    Logmag"
        Me.Btn_Trc_Logmag.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Btn_Trc_Logmag.UseVisualStyleBackColor = True
        '
        'Btn_Trc_SWR
        '
        Me.Btn_Trc_SWR.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_Trc_SWR.Location = New System.Drawing.Point(6, 117)
        Me.Btn_Trc_SWR.Name = "Btn_Trc_SWR"
        Me.Btn_Trc_SWR.Size = New System.Drawing.Size(68, 20)
        Me.Btn_Trc_SWR.TabIndex = 87
        Me.Btn_Trc_SWR.Text = "    SWR"
        Me.Btn_Trc_SWR.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Btn_Trc_SWR.UseVisualStyleBackColor = True
        '
        'Chk_Trc_SWR
        '
        Me.Chk_Trc_SWR.AutoSize = True
        Me.Chk_Trc_SWR.Location = New System.Drawing.Point(11, 120)
        Me.Chk_Trc_SWR.Name = "Chk_Trc_SWR"
        Me.Chk_Trc_SWR.Size = New System.Drawing.Size(15, 14)
        Me.Chk_Trc_SWR.TabIndex = 88
        Me.Chk_Trc_SWR.UseVisualStyleBackColor = True
        '
        'Btn_Trc_Real
        '
        Me.Btn_Trc_Real.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_Trc_Real.Location = New System.Drawing.Point(91, 21)
        Me.Btn_Trc_Real.Name = "Btn_Trc_Real"
        Me.Btn_Trc_Real.Size = New System.Drawing.Size(68, 20)
        Me.Btn_Trc_Real.TabIndex = 89
        Me.Btn_Trc_Real.Text = "    REAL"
        Me.Btn_Trc_Real.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Btn_Trc_Real.UseVisualStyleBackColor = True
        '
        'Chk_Trc_Real
        '
        Me.Chk_Trc_Real.AutoSize = True
        Me.Chk_Trc_Real.Location = New System.Drawing.Point(96, 24)
        Me.Chk_Trc_Real.Name = "Chk_Trc_Real"
        Me.Chk_Trc_Real.Size = New System.Drawing.Size(15, 14)
        Me.Chk_Trc_Real.TabIndex = 90
        Me.Chk_Trc_Real.UseVisualStyleBackColor = True
        '
        'Btn_Trc_Imag
        '
        Me.Btn_Trc_Imag.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_Trc_Imag.Location = New System.Drawing.Point(91, 45)
        Me.Btn_Trc_Imag.Name = "Btn_Trc_Imag"
        Me.Btn_Trc_Imag.Size = New System.Drawing.Size(68, 20)
        Me.Btn_Trc_Imag.TabIndex = 91
        Me.Btn_Trc_Imag.Text = "    IMAG"
        Me.Btn_Trc_Imag.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Btn_Trc_Imag.UseVisualStyleBackColor = True
        '
        'Chk_Trc_Imag
        '
        Me.Chk_Trc_Imag.AutoSize = True
        Me.Chk_Trc_Imag.Location = New System.Drawing.Point(96, 48)
        Me.Chk_Trc_Imag.Name = "Chk_Trc_Imag"
        Me.Chk_Trc_Imag.Size = New System.Drawing.Size(15, 14)
        Me.Chk_Trc_Imag.TabIndex = 92
        Me.Chk_Trc_Imag.UseVisualStyleBackColor = True
        '
        'Chk_Trc_Logmag
        '
        Me.Chk_Trc_Logmag.AutoSize = True
        Me.Chk_Trc_Logmag.Location = New System.Drawing.Point(11, 24)
        Me.Chk_Trc_Logmag.Name = "Chk_Trc_Logmag"
        Me.Chk_Trc_Logmag.Size = New System.Drawing.Size(15, 14)
        Me.Chk_Trc_Logmag.TabIndex = 85
        Me.Chk_Trc_Logmag.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Chk_Trc_Logmag)
        Me.GroupBox1.Controls.Add(Me.Chk_Trc_Imag)
        Me.GroupBox1.Controls.Add(Me.Btn_Trc_Imag)
        Me.GroupBox1.Controls.Add(Me.Chk_Trc_Real)
        Me.GroupBox1.Controls.Add(Me.Btn_Trc_Real)
        Me.GroupBox1.Controls.Add(Me.Chk_Trc_SWR)
        Me.GroupBox1.Controls.Add(Me.Btn_Trc_SWR)
        Me.GroupBox1.Controls.Add(Me.Btn_Trc_Logmag)
        Me.GroupBox1.Controls.Add(Me.Chk_Trc_Linmag)
        Me.GroupBox1.Controls.Add(Me.Btn_Trc_Linmag)
        Me.GroupBox1.Controls.Add(Me.Chk_Trc_Phase)
        Me.GroupBox1.Controls.Add(Me.Btn_Trc_Phase)
        Me.GroupBox1.Controls.Add(Me.Chk_Trc_Delay)
        Me.GroupBox1.Controls.Add(Me.Btn_Trc_GrpDelay)
        Me.GroupBox1.Controls.Add(Me.Panel1)
        Me.GroupBox1.Location = New System.Drawing.Point(310, 484)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(167, 146)
        Me.GroupBox1.TabIndex = 50
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Trace"
        '
        'Chk_Equivalent
        '
        Me.Chk_Equivalent.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Chk_Equivalent.Location = New System.Drawing.Point(8, 1)
        Me.Chk_Equivalent.Name = "Chk_Equivalent"
        Me.Chk_Equivalent.Size = New System.Drawing.Size(81, 15)
        Me.Chk_Equivalent.TabIndex = 80
        Me.Chk_Equivalent.Text = "Equivalent" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(C0 freq.)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Chk_Equivalent.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.Chk_Equivalent.UseVisualStyleBackColor = True
        '
        'Text_Equivalent
        '
        Me.Text_Equivalent.Location = New System.Drawing.Point(54, 22)
        Me.Text_Equivalent.Name = "Text_Equivalent"
        Me.Text_Equivalent.Size = New System.Drawing.Size(86, 19)
        Me.Text_Equivalent.TabIndex = 81
        Me.Text_Equivalent.Text = "1.000"
        Me.Text_Equivalent.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label_CalMethod
        '
        Me.Label_CalMethod.BackColor = System.Drawing.SystemColors.Info
        Me.Label_CalMethod.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label_CalMethod.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label_CalMethod.Location = New System.Drawing.Point(786, 305)
        Me.Label_CalMethod.Name = "Label_CalMethod"
        Me.Label_CalMethod.Size = New System.Drawing.Size(42, 19)
        Me.Label_CalMethod.TabIndex = 83
        Me.Label_CalMethod.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Btn_Ripple
        '
        Me.Btn_Ripple.Location = New System.Drawing.Point(618, 589)
        Me.Btn_Ripple.Name = "Btn_Ripple"
        Me.Btn_Ripple.Size = New System.Drawing.Size(59, 24)
        Me.Btn_Ripple.TabIndex = 86
        Me.Btn_Ripple.Text = "Ripple"
        Me.Btn_Ripple.UseVisualStyleBackColor = True
        '
        'Btn_Calibration
        '
        Me.Btn_Calibration.Location = New System.Drawing.Point(778, 338)
        Me.Btn_Calibration.Name = "Btn_Calibration"
        Me.Btn_Calibration.Size = New System.Drawing.Size(56, 24)
        Me.Btn_Calibration.TabIndex = 87
        Me.Btn_Calibration.Text = "CAL"
        Me.Btn_Calibration.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.Text_Equivalent)
        Me.GroupBox3.Controls.Add(Me.Chk_Equivalent)
        Me.GroupBox3.Location = New System.Drawing.Point(599, 520)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(177, 50)
        Me.GroupBox3.TabIndex = 88
        Me.GroupBox3.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(144, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(27, 12)
        Me.Label3.TabIndex = 91
        Me.Label3.Text = "MHz"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 12)
        Me.Label1.TabIndex = 89
        Me.Label1.Text = "C0 freq."
        '
        'Btn_Cal_Open
        '
        Me.Btn_Cal_Open.Location = New System.Drawing.Point(12, 22)
        Me.Btn_Cal_Open.Name = "Btn_Cal_Open"
        Me.Btn_Cal_Open.Size = New System.Drawing.Size(57, 25)
        Me.Btn_Cal_Open.TabIndex = 1
        Me.Btn_Cal_Open.Text = "Open"
        Me.Btn_Cal_Open.UseVisualStyleBackColor = True
        '
        'Btn_Cal_Short
        '
        Me.Btn_Cal_Short.Location = New System.Drawing.Point(12, 46)
        Me.Btn_Cal_Short.Name = "Btn_Cal_Short"
        Me.Btn_Cal_Short.Size = New System.Drawing.Size(57, 25)
        Me.Btn_Cal_Short.TabIndex = 2
        Me.Btn_Cal_Short.Text = "Short"
        Me.Btn_Cal_Short.UseVisualStyleBackColor = True
        '
        'Btn_Cal_Load
        '
        Me.Btn_Cal_Load.Location = New System.Drawing.Point(12, 70)
        Me.Btn_Cal_Load.Name = "Btn_Cal_Load"
        Me.Btn_Cal_Load.Size = New System.Drawing.Size(57, 25)
        Me.Btn_Cal_Load.TabIndex = 3
        Me.Btn_Cal_Load.Text = "Load"
        Me.Btn_Cal_Load.UseVisualStyleBackColor = True
        '
        'Btn_Cal_Done
        '
        Me.Btn_Cal_Done.Location = New System.Drawing.Point(12, 94)
        Me.Btn_Cal_Done.Name = "Btn_Cal_Done"
        Me.Btn_Cal_Done.Size = New System.Drawing.Size(57, 25)
        Me.Btn_Cal_Done.TabIndex = 4
        Me.Btn_Cal_Done.Text = "Done"
        Me.Btn_Cal_Done.UseVisualStyleBackColor = True
        '
        'CmbBox_Cal
        '
        Me.CmbBox_Cal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbBox_Cal.Enabled = False
        Me.CmbBox_Cal.FormattingEnabled = True
        Me.CmbBox_Cal.Location = New System.Drawing.Point(12, -1)
        Me.CmbBox_Cal.Name = "CmbBox_Cal"
        Me.CmbBox_Cal.Size = New System.Drawing.Size(57, 20)
        Me.CmbBox_Cal.TabIndex = 6
        '
        'Chk_CalCollectively
        '
        Me.Chk_CalCollectively.AutoSize = True
        Me.Chk_CalCollectively.Location = New System.Drawing.Point(6, 180)
        Me.Chk_CalCollectively.Name = "Chk_CalCollectively"
        Me.Chk_CalCollectively.Size = New System.Drawing.Size(84, 16)
        Me.Chk_CalCollectively.TabIndex = 83
        Me.Chk_CalCollectively.Text = "Collectively"
        Me.Chk_CalCollectively.UseVisualStyleBackColor = True
        '
        'Chk_CalCH4
        '
        Me.Chk_CalCH4.AutoSize = True
        Me.Chk_CalCH4.Enabled = False
        Me.Chk_CalCH4.Location = New System.Drawing.Point(23, 261)
        Me.Chk_CalCH4.Name = "Chk_CalCH4"
        Me.Chk_CalCH4.Size = New System.Drawing.Size(46, 16)
        Me.Chk_CalCH4.TabIndex = 87
        Me.Chk_CalCH4.Text = "CH4"
        Me.Chk_CalCH4.UseVisualStyleBackColor = True
        '
        'Chk_CalCH3
        '
        Me.Chk_CalCH3.AutoSize = True
        Me.Chk_CalCH3.Enabled = False
        Me.Chk_CalCH3.Location = New System.Drawing.Point(23, 241)
        Me.Chk_CalCH3.Name = "Chk_CalCH3"
        Me.Chk_CalCH3.Size = New System.Drawing.Size(46, 16)
        Me.Chk_CalCH3.TabIndex = 86
        Me.Chk_CalCH3.Text = "CH3"
        Me.Chk_CalCH3.UseVisualStyleBackColor = True
        '
        'Chk_CalCH2
        '
        Me.Chk_CalCH2.AutoSize = True
        Me.Chk_CalCH2.Enabled = False
        Me.Chk_CalCH2.Location = New System.Drawing.Point(23, 221)
        Me.Chk_CalCH2.Name = "Chk_CalCH2"
        Me.Chk_CalCH2.Size = New System.Drawing.Size(46, 16)
        Me.Chk_CalCH2.TabIndex = 85
        Me.Chk_CalCH2.Text = "CH2"
        Me.Chk_CalCH2.UseVisualStyleBackColor = True
        '
        'Chk_CalCH1
        '
        Me.Chk_CalCH1.AutoSize = True
        Me.Chk_CalCH1.Enabled = False
        Me.Chk_CalCH1.Location = New System.Drawing.Point(23, 201)
        Me.Chk_CalCH1.Name = "Chk_CalCH1"
        Me.Chk_CalCH1.Size = New System.Drawing.Size(46, 16)
        Me.Chk_CalCH1.TabIndex = 84
        Me.Chk_CalCH1.Text = "CH1"
        Me.Chk_CalCH1.UseVisualStyleBackColor = True
        '
        'GrpBox_Cal
        '
        Me.GrpBox_Cal.Controls.Add(Me.Chk_CalCH1)
        Me.GrpBox_Cal.Controls.Add(Me.Chk_CalCH2)
        Me.GrpBox_Cal.Controls.Add(Me.Chk_CalCH3)
        Me.GrpBox_Cal.Controls.Add(Me.Chk_CalCH4)
        Me.GrpBox_Cal.Controls.Add(Me.Chk_CalCollectively)
        Me.GrpBox_Cal.Controls.Add(Me.CmbBox_Cal)
        Me.GrpBox_Cal.Controls.Add(Me.Btn_Cal_Clear)
        Me.GrpBox_Cal.Controls.Add(Me.Btn_Cal_Done)
        Me.GrpBox_Cal.Controls.Add(Me.Btn_Cal_Load)
        Me.GrpBox_Cal.Controls.Add(Me.Btn_Cal_Short)
        Me.GrpBox_Cal.Controls.Add(Me.Btn_Cal_Open)
        Me.GrpBox_Cal.Location = New System.Drawing.Point(916, 153)
        Me.GrpBox_Cal.Name = "GrpBox_Cal"
        Me.GrpBox_Cal.Size = New System.Drawing.Size(98, 285)
        Me.GrpBox_Cal.TabIndex = 12
        Me.GrpBox_Cal.TabStop = False
        '
        'Btn_Cal_Clear
        '
        Me.Btn_Cal_Clear.Location = New System.Drawing.Point(12, 124)
        Me.Btn_Cal_Clear.Name = "Btn_Cal_Clear"
        Me.Btn_Cal_Clear.Size = New System.Drawing.Size(57, 25)
        Me.Btn_Cal_Clear.TabIndex = 5
        Me.Btn_Cal_Clear.Text = "Clear"
        Me.Btn_Cal_Clear.UseVisualStyleBackColor = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MaxToolStripMenuItem, Me.MinSearchToolStripMenuItem, Me.ZeroDegSearchToolStripMenuItem, Me.MkrToCenterToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(147, 92)
        '
        'MaxToolStripMenuItem
        '
        Me.MaxToolStripMenuItem.Name = "MaxToolStripMenuItem"
        Me.MaxToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.MaxToolStripMenuItem.Text = "Max Search"
        '
        'MinSearchToolStripMenuItem
        '
        Me.MinSearchToolStripMenuItem.Name = "MinSearchToolStripMenuItem"
        Me.MinSearchToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.MinSearchToolStripMenuItem.Text = "Min Search"
        '
        'ZeroDegSearchToolStripMenuItem
        '
        Me.ZeroDegSearchToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PhaseToolStripMenuItem, Me.ImagToolStripMenuItem})
        Me.ZeroDegSearchToolStripMenuItem.Name = "ZeroDegSearchToolStripMenuItem"
        Me.ZeroDegSearchToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.ZeroDegSearchToolStripMenuItem.Text = "Zero Search"
        '
        'PhaseToolStripMenuItem
        '
        Me.PhaseToolStripMenuItem.Name = "PhaseToolStripMenuItem"
        Me.PhaseToolStripMenuItem.Size = New System.Drawing.Size(105, 22)
        Me.PhaseToolStripMenuItem.Text = "Phase"
        '
        'ImagToolStripMenuItem
        '
        Me.ImagToolStripMenuItem.Name = "ImagToolStripMenuItem"
        Me.ImagToolStripMenuItem.Size = New System.Drawing.Size(105, 22)
        Me.ImagToolStripMenuItem.Text = "Imag"
        '
        'MkrToCenterToolStripMenuItem
        '
        Me.MkrToCenterToolStripMenuItem.Name = "MkrToCenterToolStripMenuItem"
        Me.MkrToCenterToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.MkrToCenterToolStripMenuItem.Text = "Mkr to Center"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label5.Location = New System.Drawing.Point(763, 618)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(81, 12)
        Me.Label5.TabIndex = 91
        Me.Label5.Text = "©MIRODEX"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(844, 634)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Btn_DLD)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.Btn_Calibration)
        Me.Controls.Add(Me.Btn_Ripple)
        Me.Controls.Add(Me.Label_Time)
        Me.Controls.Add(Me.Label_hd_5)
        Me.Controls.Add(Me.Text_CurrectImpedance)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PictBox_Polar)
        Me.Controls.Add(Me.Text_Sweep_Time)
        Me.Controls.Add(Me.Text_CurrectLinmag)
        Me.Controls.Add(Me.Text_CurrectPhase)
        Me.Controls.Add(Me.Chk_Cal)
        Me.Controls.Add(Me.Label_hd_tim)
        Me.Controls.Add(Me.Text_CurrectLogmag)
        Me.Controls.Add(Me.GrpBox_Meas)
        Me.Controls.Add(Me.Text_CurrectFreq)
        Me.Controls.Add(Me.GrpBox_Cal)
        Me.Controls.Add(Me.Text_CurrectCalStatus)
        Me.Controls.Add(Me.Label_Z0)
        Me.Controls.Add(Me.GrpBox_Stimulus)
        Me.Controls.Add(Me.Label_Z0_Unit)
        Me.Controls.Add(Me.Label_hd_0)
        Me.Controls.Add(Me.Label_hd_1)
        Me.Controls.Add(Me.Label_Conv)
        Me.Controls.Add(Me.CmbBox_Conv)
        Me.Controls.Add(Me.GrpBox_Logmag)
        Me.Controls.Add(Me.Label_hd_2)
        Me.Controls.Add(Me.Label_Sweep_Time)
        Me.Controls.Add(Me.Text_Z0)
        Me.Controls.Add(Me.GrpBox_Trigger)
        Me.Controls.Add(Me.Label_hd_3)
        Me.Controls.Add(Me.Label_Sweep_Time_Unit)
        Me.Controls.Add(Me.Label_hd_4)
        Me.Controls.Add(Me.GrpBox_Connection)
        Me.Controls.Add(Me.CmbBox_Ch)
        Me.Controls.Add(Me.Btn_Preset)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.PictBox_Rectangular)
        Me.Controls.Add(Me.GrpBox_Marker)
        Me.Controls.Add(Me.Label_CalMethod)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMain"
        Me.Text = "Analysis "
        Me.GrpBox_Connection.ResumeLayout(False)
        Me.GrpBox_Connection.PerformLayout()
        Me.GrpBox_Trigger.ResumeLayout(False)
        Me.GrpBox_Trigger.PerformLayout()
        Me.GrpBox_Logmag.ResumeLayout(False)
        Me.GrpBox_Logmag.PerformLayout()
        Me.GrpBox_Meas.ResumeLayout(False)
        Me.GrpBox_Meas.PerformLayout()
        Me.GrpBox_Marker.ResumeLayout(False)
        Me.GrpBox_Marker.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.PictBox_Polar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictBox_Rectangular, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.GrpBox_Stimulus.ResumeLayout(False)
        Me.GrpBox_Stimulus.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GrpBox_Cal.ResumeLayout(False)
        Me.GrpBox_Cal.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
