<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCalibrations
    Inherits System.Windows.Forms.Form

    'Form は Dispose をオーバーライドしてコンポーネント一覧をクリーンアップします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.GrpBox_Cal = New System.Windows.Forms.GroupBox()
        Me.Chk_CalCollectively = New System.Windows.Forms.CheckBox()
        Me.Chk_CalCH4 = New System.Windows.Forms.CheckBox()
        Me.Chk_CalCH3 = New System.Windows.Forms.CheckBox()
        Me.Chk_CalCH2 = New System.Windows.Forms.CheckBox()
        Me.Chk_CalCH1 = New System.Windows.Forms.CheckBox()
        Me.CmbBox_Cal = New System.Windows.Forms.ComboBox()
        Me.Btn_Cal_Clear = New System.Windows.Forms.Button()
        Me.Btn_Cal_Done = New System.Windows.Forms.Button()
        Me.Btn_Cal_Load = New System.Windows.Forms.Button()
        Me.Btn_Cal_Short = New System.Windows.Forms.Button()
        Me.Btn_Cal_Open = New System.Windows.Forms.Button()
        Me.Chk_Cal = New System.Windows.Forms.CheckBox()
        Me.GrpBox_Trans = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Text_LoCp = New System.Windows.Forms.TextBox()
        Me.Text_LoLs = New System.Windows.Forms.TextBox()
        Me.Text_LoRs = New System.Windows.Forms.TextBox()
        Me.Text_ShCp = New System.Windows.Forms.TextBox()
        Me.Text_ShLs = New System.Windows.Forms.TextBox()
        Me.Text_ShRs = New System.Windows.Forms.TextBox()
        Me.Text_OpCp = New System.Windows.Forms.TextBox()
        Me.Text_OpLs = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Text_OpRs = New System.Windows.Forms.TextBox()
        Me.GrpBox_F1P = New System.Windows.Forms.GroupBox()
        Me.RdoBtn_Male = New System.Windows.Forms.RadioButton()
        Me.RdoBtn_Female = New System.Windows.Forms.RadioButton()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.CmbBox_CalKitType = New System.Windows.Forms.ComboBox()
        Me.GrpBox_Load = New System.Windows.Forms.GroupBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Text_LoLoss = New System.Windows.Forms.TextBox()
        Me.Text_LoResi = New System.Windows.Forms.TextBox()
        Me.Text_LoDelay = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Text_LoZ0 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GrpBox_Short = New System.Windows.Forms.GroupBox()
        Me.Text_ShL3 = New System.Windows.Forms.TextBox()
        Me.Text_ShL2 = New System.Windows.Forms.TextBox()
        Me.Text_ShL1 = New System.Windows.Forms.TextBox()
        Me.Text_ShL0 = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Text_ShLoss = New System.Windows.Forms.TextBox()
        Me.Text_ShDelay = New System.Windows.Forms.TextBox()
        Me.Text_ShZ0 = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.GrpBox_Open = New System.Windows.Forms.GroupBox()
        Me.Text_OpC3 = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Text_OpC2 = New System.Windows.Forms.TextBox()
        Me.Text_OpC1 = New System.Windows.Forms.TextBox()
        Me.Text_OpC0 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Text_OpLoss = New System.Windows.Forms.TextBox()
        Me.Text_OpDelay = New System.Windows.Forms.TextBox()
        Me.Text_OpZ0 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Chk_CalKit = New System.Windows.Forms.CheckBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Lbl_CalProgress = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.GrpBox_Cal.SuspendLayout()
        Me.GrpBox_Trans.SuspendLayout()
        Me.GrpBox_F1P.SuspendLayout()
        Me.GrpBox_Load.SuspendLayout()
        Me.GrpBox_Short.SuspendLayout()
        Me.GrpBox_Open.SuspendLayout()
        Me.SuspendLayout()
        '
        'GrpBox_Cal
        '
        Me.GrpBox_Cal.Controls.Add(Me.Chk_CalCollectively)
        Me.GrpBox_Cal.Controls.Add(Me.Chk_CalCH4)
        Me.GrpBox_Cal.Controls.Add(Me.Chk_CalCH3)
        Me.GrpBox_Cal.Controls.Add(Me.Chk_CalCH2)
        Me.GrpBox_Cal.Controls.Add(Me.Chk_CalCH1)
        Me.GrpBox_Cal.Location = New System.Drawing.Point(484, 12)
        Me.GrpBox_Cal.Name = "GrpBox_Cal"
        Me.GrpBox_Cal.Size = New System.Drawing.Size(98, 155)
        Me.GrpBox_Cal.TabIndex = 13
        Me.GrpBox_Cal.TabStop = False
        '
        'Chk_CalCollectively
        '
        Me.Chk_CalCollectively.AutoSize = True
        Me.Chk_CalCollectively.Location = New System.Drawing.Point(8, 23)
        Me.Chk_CalCollectively.Name = "Chk_CalCollectively"
        Me.Chk_CalCollectively.Size = New System.Drawing.Size(84, 16)
        Me.Chk_CalCollectively.TabIndex = 88
        Me.Chk_CalCollectively.Text = "Collectively"
        Me.Chk_CalCollectively.UseVisualStyleBackColor = True
        '
        'Chk_CalCH4
        '
        Me.Chk_CalCH4.AutoSize = True
        Me.Chk_CalCH4.Enabled = False
        Me.Chk_CalCH4.Location = New System.Drawing.Point(27, 124)
        Me.Chk_CalCH4.Name = "Chk_CalCH4"
        Me.Chk_CalCH4.Size = New System.Drawing.Size(46, 16)
        Me.Chk_CalCH4.TabIndex = 92
        Me.Chk_CalCH4.Text = "CH4"
        Me.Chk_CalCH4.UseVisualStyleBackColor = True
        '
        'Chk_CalCH3
        '
        Me.Chk_CalCH3.AutoSize = True
        Me.Chk_CalCH3.Enabled = False
        Me.Chk_CalCH3.Location = New System.Drawing.Point(27, 102)
        Me.Chk_CalCH3.Name = "Chk_CalCH3"
        Me.Chk_CalCH3.Size = New System.Drawing.Size(46, 16)
        Me.Chk_CalCH3.TabIndex = 91
        Me.Chk_CalCH3.Text = "CH3"
        Me.Chk_CalCH3.UseVisualStyleBackColor = True
        '
        'Chk_CalCH2
        '
        Me.Chk_CalCH2.AutoSize = True
        Me.Chk_CalCH2.Enabled = False
        Me.Chk_CalCH2.Location = New System.Drawing.Point(27, 80)
        Me.Chk_CalCH2.Name = "Chk_CalCH2"
        Me.Chk_CalCH2.Size = New System.Drawing.Size(46, 16)
        Me.Chk_CalCH2.TabIndex = 90
        Me.Chk_CalCH2.Text = "CH2"
        Me.Chk_CalCH2.UseVisualStyleBackColor = True
        '
        'Chk_CalCH1
        '
        Me.Chk_CalCH1.AutoSize = True
        Me.Chk_CalCH1.Enabled = False
        Me.Chk_CalCH1.Location = New System.Drawing.Point(27, 58)
        Me.Chk_CalCH1.Name = "Chk_CalCH1"
        Me.Chk_CalCH1.Size = New System.Drawing.Size(46, 16)
        Me.Chk_CalCH1.TabIndex = 89
        Me.Chk_CalCH1.Text = "CH1"
        Me.Chk_CalCH1.UseVisualStyleBackColor = True
        '
        'CmbBox_Cal
        '
        Me.CmbBox_Cal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbBox_Cal.FormattingEnabled = True
        Me.CmbBox_Cal.Location = New System.Drawing.Point(162, 18)
        Me.CmbBox_Cal.Name = "CmbBox_Cal"
        Me.CmbBox_Cal.Size = New System.Drawing.Size(57, 20)
        Me.CmbBox_Cal.TabIndex = 6
        '
        'Btn_Cal_Clear
        '
        Me.Btn_Cal_Clear.Location = New System.Drawing.Point(324, 18)
        Me.Btn_Cal_Clear.Name = "Btn_Cal_Clear"
        Me.Btn_Cal_Clear.Size = New System.Drawing.Size(83, 38)
        Me.Btn_Cal_Clear.TabIndex = 5
        Me.Btn_Cal_Clear.Text = "Clear"
        Me.Btn_Cal_Clear.UseVisualStyleBackColor = True
        '
        'Btn_Cal_Done
        '
        Me.Btn_Cal_Done.Location = New System.Drawing.Point(324, 80)
        Me.Btn_Cal_Done.Name = "Btn_Cal_Done"
        Me.Btn_Cal_Done.Size = New System.Drawing.Size(83, 38)
        Me.Btn_Cal_Done.TabIndex = 4
        Me.Btn_Cal_Done.Text = "Done"
        Me.Btn_Cal_Done.UseVisualStyleBackColor = True
        '
        'Btn_Cal_Load
        '
        Me.Btn_Cal_Load.Location = New System.Drawing.Point(226, 80)
        Me.Btn_Cal_Load.Name = "Btn_Cal_Load"
        Me.Btn_Cal_Load.Size = New System.Drawing.Size(83, 38)
        Me.Btn_Cal_Load.TabIndex = 3
        Me.Btn_Cal_Load.Text = "Load"
        Me.Btn_Cal_Load.UseVisualStyleBackColor = True
        '
        'Btn_Cal_Short
        '
        Me.Btn_Cal_Short.Location = New System.Drawing.Point(137, 80)
        Me.Btn_Cal_Short.Name = "Btn_Cal_Short"
        Me.Btn_Cal_Short.Size = New System.Drawing.Size(83, 38)
        Me.Btn_Cal_Short.TabIndex = 2
        Me.Btn_Cal_Short.Text = "Short"
        Me.Btn_Cal_Short.UseVisualStyleBackColor = True
        '
        'Btn_Cal_Open
        '
        Me.Btn_Cal_Open.Location = New System.Drawing.Point(48, 80)
        Me.Btn_Cal_Open.Name = "Btn_Cal_Open"
        Me.Btn_Cal_Open.Size = New System.Drawing.Size(83, 38)
        Me.Btn_Cal_Open.TabIndex = 1
        Me.Btn_Cal_Open.Text = "Open"
        Me.Btn_Cal_Open.UseVisualStyleBackColor = True
        '
        'Chk_Cal
        '
        Me.Chk_Cal.AutoSize = True
        Me.Chk_Cal.Location = New System.Drawing.Point(35, 22)
        Me.Chk_Cal.Name = "Chk_Cal"
        Me.Chk_Cal.Size = New System.Drawing.Size(46, 16)
        Me.Chk_Cal.TabIndex = 0
        Me.Chk_Cal.Text = "CAL"
        Me.Chk_Cal.UseVisualStyleBackColor = True
        '
        'GrpBox_Trans
        '
        Me.GrpBox_Trans.Controls.Add(Me.Label6)
        Me.GrpBox_Trans.Controls.Add(Me.Label5)
        Me.GrpBox_Trans.Controls.Add(Me.Label4)
        Me.GrpBox_Trans.Controls.Add(Me.Label3)
        Me.GrpBox_Trans.Controls.Add(Me.Label2)
        Me.GrpBox_Trans.Controls.Add(Me.Text_LoCp)
        Me.GrpBox_Trans.Controls.Add(Me.Text_LoLs)
        Me.GrpBox_Trans.Controls.Add(Me.Text_LoRs)
        Me.GrpBox_Trans.Controls.Add(Me.Text_ShCp)
        Me.GrpBox_Trans.Controls.Add(Me.Text_ShLs)
        Me.GrpBox_Trans.Controls.Add(Me.Text_ShRs)
        Me.GrpBox_Trans.Controls.Add(Me.Text_OpCp)
        Me.GrpBox_Trans.Controls.Add(Me.Text_OpLs)
        Me.GrpBox_Trans.Controls.Add(Me.Label1)
        Me.GrpBox_Trans.Controls.Add(Me.Text_OpRs)
        Me.GrpBox_Trans.Location = New System.Drawing.Point(97, 627)
        Me.GrpBox_Trans.Name = "GrpBox_Trans"
        Me.GrpBox_Trans.Size = New System.Drawing.Size(407, 157)
        Me.GrpBox_Trans.TabIndex = 14
        Me.GrpBox_Trans.TabStop = False
        Me.GrpBox_Trans.Text = "Trans"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Location = New System.Drawing.Point(20, 102)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(35, 12)
        Me.Label6.TabIndex = 85
        Me.Label6.Text = "LOAD"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Location = New System.Drawing.Point(12, 74)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(43, 12)
        Me.Label5.TabIndex = 84
        Me.Label5.Text = "SHORT"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Location = New System.Drawing.Point(20, 49)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(35, 12)
        Me.Label4.TabIndex = 83
        Me.Label4.Text = "OPEN"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Location = New System.Drawing.Point(284, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(119, 19)
        Me.Label3.TabIndex = 82
        Me.Label3.Text = "Cap CP [e-15F]"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Location = New System.Drawing.Point(173, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(108, 19)
        Me.Label2.TabIndex = 81
        Me.Label2.Text = "Imp Ls [e-12H]"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Text_LoCp
        '
        Me.Text_LoCp.Location = New System.Drawing.Point(289, 99)
        Me.Text_LoCp.Name = "Text_LoCp"
        Me.Text_LoCp.Size = New System.Drawing.Size(100, 19)
        Me.Text_LoCp.TabIndex = 80
        Me.Text_LoCp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Text_LoLs
        '
        Me.Text_LoLs.Location = New System.Drawing.Point(175, 99)
        Me.Text_LoLs.Name = "Text_LoLs"
        Me.Text_LoLs.Size = New System.Drawing.Size(100, 19)
        Me.Text_LoLs.TabIndex = 79
        Me.Text_LoLs.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Text_LoRs
        '
        Me.Text_LoRs.Location = New System.Drawing.Point(61, 99)
        Me.Text_LoRs.Name = "Text_LoRs"
        Me.Text_LoRs.Size = New System.Drawing.Size(100, 19)
        Me.Text_LoRs.TabIndex = 78
        Me.Text_LoRs.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Text_ShCp
        '
        Me.Text_ShCp.Location = New System.Drawing.Point(289, 71)
        Me.Text_ShCp.Name = "Text_ShCp"
        Me.Text_ShCp.Size = New System.Drawing.Size(100, 19)
        Me.Text_ShCp.TabIndex = 77
        Me.Text_ShCp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Text_ShLs
        '
        Me.Text_ShLs.Location = New System.Drawing.Point(175, 71)
        Me.Text_ShLs.Name = "Text_ShLs"
        Me.Text_ShLs.Size = New System.Drawing.Size(100, 19)
        Me.Text_ShLs.TabIndex = 76
        Me.Text_ShLs.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Text_ShRs
        '
        Me.Text_ShRs.Location = New System.Drawing.Point(61, 71)
        Me.Text_ShRs.Name = "Text_ShRs"
        Me.Text_ShRs.Size = New System.Drawing.Size(100, 19)
        Me.Text_ShRs.TabIndex = 75
        Me.Text_ShRs.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Text_OpCp
        '
        Me.Text_OpCp.Location = New System.Drawing.Point(289, 46)
        Me.Text_OpCp.Name = "Text_OpCp"
        Me.Text_OpCp.Size = New System.Drawing.Size(100, 19)
        Me.Text_OpCp.TabIndex = 74
        Me.Text_OpCp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Text_OpLs
        '
        Me.Text_OpLs.Location = New System.Drawing.Point(175, 46)
        Me.Text_OpLs.Name = "Text_OpLs"
        Me.Text_OpLs.Size = New System.Drawing.Size(100, 19)
        Me.Text_OpLs.TabIndex = 73
        Me.Text_OpLs.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Location = New System.Drawing.Point(59, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 19)
        Me.Label1.TabIndex = 72
        Me.Label1.Text = "Imp Rs [ohm]"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Text_OpRs
        '
        Me.Text_OpRs.Location = New System.Drawing.Point(61, 46)
        Me.Text_OpRs.Name = "Text_OpRs"
        Me.Text_OpRs.Size = New System.Drawing.Size(100, 19)
        Me.Text_OpRs.TabIndex = 71
        Me.Text_OpRs.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GrpBox_F1P
        '
        Me.GrpBox_F1P.Controls.Add(Me.RdoBtn_Male)
        Me.GrpBox_F1P.Controls.Add(Me.RdoBtn_Female)
        Me.GrpBox_F1P.Controls.Add(Me.Label8)
        Me.GrpBox_F1P.Controls.Add(Me.CmbBox_CalKitType)
        Me.GrpBox_F1P.Controls.Add(Me.GrpBox_Load)
        Me.GrpBox_F1P.Controls.Add(Me.GrpBox_Short)
        Me.GrpBox_F1P.Controls.Add(Me.GrpBox_Open)
        Me.GrpBox_F1P.Location = New System.Drawing.Point(21, 201)
        Me.GrpBox_F1P.Name = "GrpBox_F1P"
        Me.GrpBox_F1P.Size = New System.Drawing.Size(575, 420)
        Me.GrpBox_F1P.TabIndex = 86
        Me.GrpBox_F1P.TabStop = False
        Me.GrpBox_F1P.Text = "F1P"
        '
        'RdoBtn_Male
        '
        Me.RdoBtn_Male.AutoSize = True
        Me.RdoBtn_Male.Location = New System.Drawing.Point(388, 20)
        Me.RdoBtn_Male.Name = "RdoBtn_Male"
        Me.RdoBtn_Male.Size = New System.Drawing.Size(47, 16)
        Me.RdoBtn_Male.TabIndex = 115
        Me.RdoBtn_Male.Text = "Male"
        Me.RdoBtn_Male.UseVisualStyleBackColor = True
        '
        'RdoBtn_Female
        '
        Me.RdoBtn_Female.AutoSize = True
        Me.RdoBtn_Female.Location = New System.Drawing.Point(313, 20)
        Me.RdoBtn_Female.Name = "RdoBtn_Female"
        Me.RdoBtn_Female.Size = New System.Drawing.Size(60, 16)
        Me.RdoBtn_Female.TabIndex = 114
        Me.RdoBtn_Female.Text = "Female"
        Me.RdoBtn_Female.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Location = New System.Drawing.Point(40, 18)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(95, 19)
        Me.Label8.TabIndex = 113
        Me.Label8.Text = "Cal Kit Type"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CmbBox_CalKitType
        '
        Me.CmbBox_CalKitType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbBox_CalKitType.FormattingEnabled = True
        Me.CmbBox_CalKitType.Location = New System.Drawing.Point(141, 17)
        Me.CmbBox_CalKitType.Name = "CmbBox_CalKitType"
        Me.CmbBox_CalKitType.Size = New System.Drawing.Size(96, 20)
        Me.CmbBox_CalKitType.TabIndex = 89
        '
        'GrpBox_Load
        '
        Me.GrpBox_Load.Controls.Add(Me.Label24)
        Me.GrpBox_Load.Controls.Add(Me.Label29)
        Me.GrpBox_Load.Controls.Add(Me.Label30)
        Me.GrpBox_Load.Controls.Add(Me.Text_LoLoss)
        Me.GrpBox_Load.Controls.Add(Me.Text_LoResi)
        Me.GrpBox_Load.Controls.Add(Me.Text_LoDelay)
        Me.GrpBox_Load.Controls.Add(Me.Label31)
        Me.GrpBox_Load.Controls.Add(Me.Text_LoZ0)
        Me.GrpBox_Load.Controls.Add(Me.Label7)
        Me.GrpBox_Load.Location = New System.Drawing.Point(27, 330)
        Me.GrpBox_Load.Name = "GrpBox_Load"
        Me.GrpBox_Load.Size = New System.Drawing.Size(526, 84)
        Me.GrpBox_Load.TabIndex = 112
        Me.GrpBox_Load.TabStop = False
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.SystemColors.Control
        Me.Label24.Location = New System.Drawing.Point(401, 26)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(95, 12)
        Me.Label24.TabIndex = 109
        Me.Label24.Text = "Resistance [ohm]"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.SystemColors.Control
        Me.Label29.Location = New System.Drawing.Point(284, 26)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(75, 12)
        Me.Label29.TabIndex = 99
        Me.Label29.Text = "Loss [ohm/S]"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.SystemColors.Control
        Me.Label30.Location = New System.Drawing.Point(59, 26)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(70, 12)
        Me.Label30.TabIndex = 98
        Me.Label30.Text = "Delay [psec]"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Text_LoLoss
        '
        Me.Text_LoLoss.Location = New System.Drawing.Point(289, 41)
        Me.Text_LoLoss.Name = "Text_LoLoss"
        Me.Text_LoLoss.Size = New System.Drawing.Size(100, 19)
        Me.Text_LoLoss.TabIndex = 97
        Me.Text_LoLoss.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Text_LoResi
        '
        Me.Text_LoResi.Location = New System.Drawing.Point(403, 41)
        Me.Text_LoResi.Name = "Text_LoResi"
        Me.Text_LoResi.Size = New System.Drawing.Size(100, 19)
        Me.Text_LoResi.TabIndex = 102
        Me.Text_LoResi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Text_LoDelay
        '
        Me.Text_LoDelay.Location = New System.Drawing.Point(61, 41)
        Me.Text_LoDelay.Name = "Text_LoDelay"
        Me.Text_LoDelay.Size = New System.Drawing.Size(100, 19)
        Me.Text_LoDelay.TabIndex = 96
        Me.Text_LoDelay.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.BackColor = System.Drawing.SystemColors.Control
        Me.Label31.Location = New System.Drawing.Point(173, 26)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(51, 12)
        Me.Label31.TabIndex = 95
        Me.Label31.Text = "Z0 [ohm]"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Text_LoZ0
        '
        Me.Text_LoZ0.Location = New System.Drawing.Point(175, 41)
        Me.Text_LoZ0.Name = "Text_LoZ0"
        Me.Text_LoZ0.Size = New System.Drawing.Size(100, 19)
        Me.Text_LoZ0.TabIndex = 94
        Me.Text_LoZ0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Location = New System.Drawing.Point(13, 44)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(35, 12)
        Me.Label7.TabIndex = 85
        Me.Label7.Text = "LOAD"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GrpBox_Short
        '
        Me.GrpBox_Short.Controls.Add(Me.Text_ShL3)
        Me.GrpBox_Short.Controls.Add(Me.Text_ShL2)
        Me.GrpBox_Short.Controls.Add(Me.Text_ShL1)
        Me.GrpBox_Short.Controls.Add(Me.Text_ShL0)
        Me.GrpBox_Short.Controls.Add(Me.Label32)
        Me.GrpBox_Short.Controls.Add(Me.Text_ShLoss)
        Me.GrpBox_Short.Controls.Add(Me.Text_ShDelay)
        Me.GrpBox_Short.Controls.Add(Me.Text_ShZ0)
        Me.GrpBox_Short.Controls.Add(Me.Label20)
        Me.GrpBox_Short.Controls.Add(Me.Label17)
        Me.GrpBox_Short.Controls.Add(Me.Label19)
        Me.GrpBox_Short.Controls.Add(Me.Label18)
        Me.GrpBox_Short.Controls.Add(Me.Label33)
        Me.GrpBox_Short.Controls.Add(Me.Label34)
        Me.GrpBox_Short.Controls.Add(Me.Label35)
        Me.GrpBox_Short.Location = New System.Drawing.Point(27, 188)
        Me.GrpBox_Short.Name = "GrpBox_Short"
        Me.GrpBox_Short.Size = New System.Drawing.Size(526, 128)
        Me.GrpBox_Short.TabIndex = 111
        Me.GrpBox_Short.TabStop = False
        '
        'Text_ShL3
        '
        Me.Text_ShL3.Location = New System.Drawing.Point(403, 93)
        Me.Text_ShL3.Name = "Text_ShL3"
        Me.Text_ShL3.Size = New System.Drawing.Size(100, 19)
        Me.Text_ShL3.TabIndex = 104
        Me.Text_ShL3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Text_ShL2
        '
        Me.Text_ShL2.Location = New System.Drawing.Point(289, 93)
        Me.Text_ShL2.Name = "Text_ShL2"
        Me.Text_ShL2.Size = New System.Drawing.Size(100, 19)
        Me.Text_ShL2.TabIndex = 103
        Me.Text_ShL2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Text_ShL1
        '
        Me.Text_ShL1.Location = New System.Drawing.Point(175, 93)
        Me.Text_ShL1.Name = "Text_ShL1"
        Me.Text_ShL1.Size = New System.Drawing.Size(100, 19)
        Me.Text_ShL1.TabIndex = 102
        Me.Text_ShL1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Text_ShL0
        '
        Me.Text_ShL0.Location = New System.Drawing.Point(61, 92)
        Me.Text_ShL0.Name = "Text_ShL0"
        Me.Text_ShL0.Size = New System.Drawing.Size(100, 19)
        Me.Text_ShL0.TabIndex = 101
        Me.Text_ShL0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.SystemColors.Control
        Me.Label32.Location = New System.Drawing.Point(5, 57)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(43, 12)
        Me.Label32.TabIndex = 100
        Me.Label32.Text = "SHORT"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Text_ShLoss
        '
        Me.Text_ShLoss.Location = New System.Drawing.Point(289, 37)
        Me.Text_ShLoss.Name = "Text_ShLoss"
        Me.Text_ShLoss.Size = New System.Drawing.Size(100, 19)
        Me.Text_ShLoss.TabIndex = 97
        Me.Text_ShLoss.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Text_ShDelay
        '
        Me.Text_ShDelay.Location = New System.Drawing.Point(61, 37)
        Me.Text_ShDelay.Name = "Text_ShDelay"
        Me.Text_ShDelay.Size = New System.Drawing.Size(100, 19)
        Me.Text_ShDelay.TabIndex = 96
        Me.Text_ShDelay.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Text_ShZ0
        '
        Me.Text_ShZ0.Location = New System.Drawing.Point(175, 37)
        Me.Text_ShZ0.Name = "Text_ShZ0"
        Me.Text_ShZ0.Size = New System.Drawing.Size(100, 19)
        Me.Text_ShZ0.TabIndex = 94
        Me.Text_ShZ0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.SystemColors.Control
        Me.Label20.Location = New System.Drawing.Point(59, 78)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(80, 12)
        Me.Label20.TabIndex = 97
        Me.Label20.Text = "Ind L0 [e-12H]"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.SystemColors.Control
        Me.Label17.Location = New System.Drawing.Point(401, 78)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(105, 12)
        Me.Label17.TabIndex = 100
        Me.Label17.Text = "Ind L3 [e-42H/Hz3]"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.SystemColors.Control
        Me.Label19.Location = New System.Drawing.Point(173, 78)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(99, 12)
        Me.Label19.TabIndex = 98
        Me.Label19.Text = "Ind L1 [e-24H/Hz]"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.SystemColors.Control
        Me.Label18.Location = New System.Drawing.Point(284, 78)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(105, 12)
        Me.Label18.TabIndex = 99
        Me.Label18.Text = "Ind L2 [e-33H/Hz2]"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.SystemColors.Control
        Me.Label33.Location = New System.Drawing.Point(284, 20)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(97, 19)
        Me.Label33.TabIndex = 99
        Me.Label33.Text = "Loss [ohm/S]"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.SystemColors.Control
        Me.Label34.Location = New System.Drawing.Point(59, 20)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(95, 19)
        Me.Label34.TabIndex = 98
        Me.Label34.Text = "Delay [psec]"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label35
        '
        Me.Label35.BackColor = System.Drawing.SystemColors.Control
        Me.Label35.Location = New System.Drawing.Point(173, 20)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(93, 19)
        Me.Label35.TabIndex = 95
        Me.Label35.Text = "Z0 [ohm]"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GrpBox_Open
        '
        Me.GrpBox_Open.Controls.Add(Me.Text_OpC3)
        Me.GrpBox_Open.Controls.Add(Me.Label16)
        Me.GrpBox_Open.Controls.Add(Me.Label13)
        Me.GrpBox_Open.Controls.Add(Me.Label14)
        Me.GrpBox_Open.Controls.Add(Me.Label15)
        Me.GrpBox_Open.Controls.Add(Me.Text_OpC2)
        Me.GrpBox_Open.Controls.Add(Me.Text_OpC1)
        Me.GrpBox_Open.Controls.Add(Me.Text_OpC0)
        Me.GrpBox_Open.Controls.Add(Me.Label9)
        Me.GrpBox_Open.Controls.Add(Me.Text_OpLoss)
        Me.GrpBox_Open.Controls.Add(Me.Text_OpDelay)
        Me.GrpBox_Open.Controls.Add(Me.Text_OpZ0)
        Me.GrpBox_Open.Controls.Add(Me.Label11)
        Me.GrpBox_Open.Controls.Add(Me.Label10)
        Me.GrpBox_Open.Controls.Add(Me.Label12)
        Me.GrpBox_Open.Location = New System.Drawing.Point(27, 46)
        Me.GrpBox_Open.Name = "GrpBox_Open"
        Me.GrpBox_Open.Size = New System.Drawing.Size(526, 128)
        Me.GrpBox_Open.TabIndex = 110
        Me.GrpBox_Open.TabStop = False
        '
        'Text_OpC3
        '
        Me.Text_OpC3.Location = New System.Drawing.Point(403, 93)
        Me.Text_OpC3.Name = "Text_OpC3"
        Me.Text_OpC3.Size = New System.Drawing.Size(100, 19)
        Me.Text_OpC3.TabIndex = 104
        Me.Text_OpC3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.SystemColors.Control
        Me.Label16.Location = New System.Drawing.Point(401, 78)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(111, 12)
        Me.Label16.TabIndex = 108
        Me.Label16.Text = "Cap C3 [e-45F/Hz3]"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.SystemColors.Control
        Me.Label13.Location = New System.Drawing.Point(284, 78)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(111, 12)
        Me.Label13.TabIndex = 107
        Me.Label13.Text = "Cap C2 [e-36F/Hz2]"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.SystemColors.Control
        Me.Label14.Location = New System.Drawing.Point(173, 78)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(105, 12)
        Me.Label14.TabIndex = 106
        Me.Label14.Text = "Cap C1 [e-27F/Hz]"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.SystemColors.Control
        Me.Label15.Location = New System.Drawing.Point(59, 78)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(86, 12)
        Me.Label15.TabIndex = 105
        Me.Label15.Text = "Cap C0 [e-15F]"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Text_OpC2
        '
        Me.Text_OpC2.Location = New System.Drawing.Point(289, 93)
        Me.Text_OpC2.Name = "Text_OpC2"
        Me.Text_OpC2.Size = New System.Drawing.Size(100, 19)
        Me.Text_OpC2.TabIndex = 103
        Me.Text_OpC2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Text_OpC1
        '
        Me.Text_OpC1.Location = New System.Drawing.Point(175, 93)
        Me.Text_OpC1.Name = "Text_OpC1"
        Me.Text_OpC1.Size = New System.Drawing.Size(100, 19)
        Me.Text_OpC1.TabIndex = 102
        Me.Text_OpC1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Text_OpC0
        '
        Me.Text_OpC0.Location = New System.Drawing.Point(61, 92)
        Me.Text_OpC0.Name = "Text_OpC0"
        Me.Text_OpC0.Size = New System.Drawing.Size(100, 19)
        Me.Text_OpC0.TabIndex = 101
        Me.Text_OpC0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Location = New System.Drawing.Point(13, 57)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(35, 12)
        Me.Label9.TabIndex = 100
        Me.Label9.Text = "OPEN"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Text_OpLoss
        '
        Me.Text_OpLoss.Location = New System.Drawing.Point(289, 37)
        Me.Text_OpLoss.Name = "Text_OpLoss"
        Me.Text_OpLoss.Size = New System.Drawing.Size(100, 19)
        Me.Text_OpLoss.TabIndex = 97
        Me.Text_OpLoss.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Text_OpDelay
        '
        Me.Text_OpDelay.Location = New System.Drawing.Point(61, 37)
        Me.Text_OpDelay.Name = "Text_OpDelay"
        Me.Text_OpDelay.Size = New System.Drawing.Size(100, 19)
        Me.Text_OpDelay.TabIndex = 96
        Me.Text_OpDelay.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Text_OpZ0
        '
        Me.Text_OpZ0.Location = New System.Drawing.Point(175, 37)
        Me.Text_OpZ0.Name = "Text_OpZ0"
        Me.Text_OpZ0.Size = New System.Drawing.Size(100, 19)
        Me.Text_OpZ0.TabIndex = 94
        Me.Text_OpZ0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Location = New System.Drawing.Point(59, 21)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(95, 19)
        Me.Label11.TabIndex = 98
        Me.Label11.Text = "Delay [psec]"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Location = New System.Drawing.Point(287, 21)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(97, 19)
        Me.Label10.TabIndex = 99
        Me.Label10.Text = "Loss [ohm/S]"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Location = New System.Drawing.Point(173, 21)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(93, 19)
        Me.Label12.TabIndex = 95
        Me.Label12.Text = "Z0 [ohm]"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox1.Location = New System.Drawing.Point(12, 183)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(584, 1)
        Me.GroupBox1.TabIndex = 87
        Me.GroupBox1.TabStop = False
        '
        'Chk_CalKit
        '
        Me.Chk_CalKit.AutoSize = True
        Me.Chk_CalKit.Location = New System.Drawing.Point(35, 179)
        Me.Chk_CalKit.Name = "Chk_CalKit"
        Me.Chk_CalKit.Size = New System.Drawing.Size(70, 16)
        Me.Chk_CalKit.TabIndex = 88
        Me.Chk_CalKit.Text = "CAL Kits"
        Me.Chk_CalKit.UseVisualStyleBackColor = True
        '
        'Lbl_CalProgress
        '
        Me.Lbl_CalProgress.AutoSize = True
        Me.Lbl_CalProgress.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_CalProgress.ForeColor = System.Drawing.Color.DarkOrange
        Me.Lbl_CalProgress.Location = New System.Drawing.Point(47, 140)
        Me.Lbl_CalProgress.Name = "Lbl_CalProgress"
        Me.Lbl_CalProgress.Size = New System.Drawing.Size(211, 16)
        Me.Lbl_CalProgress.TabIndex = 89
        Me.Lbl_CalProgress.Text = "Calibration is in progress..."
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.SystemColors.Control
        Me.Label21.Location = New System.Drawing.Point(109, 20)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(47, 19)
        Me.Label21.TabIndex = 114
        Me.Label21.Text = "Method"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmCalibrations
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(630, 758)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Lbl_CalProgress)
        Me.Controls.Add(Me.Chk_CalKit)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GrpBox_Trans)
        Me.Controls.Add(Me.GrpBox_Cal)
        Me.Controls.Add(Me.CmbBox_Cal)
        Me.Controls.Add(Me.Btn_Cal_Open)
        Me.Controls.Add(Me.Btn_Cal_Short)
        Me.Controls.Add(Me.Btn_Cal_Load)
        Me.Controls.Add(Me.Btn_Cal_Clear)
        Me.Controls.Add(Me.Chk_Cal)
        Me.Controls.Add(Me.Btn_Cal_Done)
        Me.Controls.Add(Me.GrpBox_F1P)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCalibrations"
        Me.Text = "frmCalibrations"
        Me.GrpBox_Cal.ResumeLayout(False)
        Me.GrpBox_Cal.PerformLayout()
        Me.GrpBox_Trans.ResumeLayout(False)
        Me.GrpBox_Trans.PerformLayout()
        Me.GrpBox_F1P.ResumeLayout(False)
        Me.GrpBox_F1P.PerformLayout()
        Me.GrpBox_Load.ResumeLayout(False)
        Me.GrpBox_Load.PerformLayout()
        Me.GrpBox_Short.ResumeLayout(False)
        Me.GrpBox_Short.PerformLayout()
        Me.GrpBox_Open.ResumeLayout(False)
        Me.GrpBox_Open.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GrpBox_Cal As System.Windows.Forms.GroupBox
    Friend WithEvents CmbBox_Cal As System.Windows.Forms.ComboBox
    Friend WithEvents Btn_Cal_Clear As System.Windows.Forms.Button
    Friend WithEvents Btn_Cal_Done As System.Windows.Forms.Button
    Friend WithEvents Btn_Cal_Load As System.Windows.Forms.Button
    Friend WithEvents Btn_Cal_Short As System.Windows.Forms.Button
    Friend WithEvents Btn_Cal_Open As System.Windows.Forms.Button
    Friend WithEvents Chk_Cal As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_CalCollectively As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_CalCH4 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_CalCH3 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_CalCH2 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_CalCH1 As System.Windows.Forms.CheckBox
    Friend WithEvents GrpBox_Trans As System.Windows.Forms.GroupBox
    Friend WithEvents Text_LoCp As System.Windows.Forms.TextBox
    Friend WithEvents Text_LoLs As System.Windows.Forms.TextBox
    Friend WithEvents Text_LoRs As System.Windows.Forms.TextBox
    Friend WithEvents Text_ShCp As System.Windows.Forms.TextBox
    Friend WithEvents Text_ShLs As System.Windows.Forms.TextBox
    Friend WithEvents Text_ShRs As System.Windows.Forms.TextBox
    Friend WithEvents Text_OpCp As System.Windows.Forms.TextBox
    Friend WithEvents Text_OpLs As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Text_OpRs As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GrpBox_F1P As System.Windows.Forms.GroupBox
    Friend WithEvents GrpBox_Load As System.Windows.Forms.GroupBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Text_LoLoss As System.Windows.Forms.TextBox
    Friend WithEvents Text_LoResi As System.Windows.Forms.TextBox
    Friend WithEvents Text_LoDelay As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Text_LoZ0 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GrpBox_Short As System.Windows.Forms.GroupBox
    Friend WithEvents Text_ShL3 As System.Windows.Forms.TextBox
    Friend WithEvents Text_ShL2 As System.Windows.Forms.TextBox
    Friend WithEvents Text_ShL1 As System.Windows.Forms.TextBox
    Friend WithEvents Text_ShL0 As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Text_ShLoss As System.Windows.Forms.TextBox
    Friend WithEvents Text_ShDelay As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Text_ShZ0 As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents GrpBox_Open As System.Windows.Forms.GroupBox
    Friend WithEvents Text_OpC3 As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Text_OpC2 As System.Windows.Forms.TextBox
    Friend WithEvents Text_OpC1 As System.Windows.Forms.TextBox
    Friend WithEvents Text_OpC0 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Text_OpLoss As System.Windows.Forms.TextBox
    Friend WithEvents Text_OpDelay As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Text_OpZ0 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_CalKit As System.Windows.Forms.CheckBox
    Friend WithEvents RdoBtn_Male As System.Windows.Forms.RadioButton
    Friend WithEvents RdoBtn_Female As System.Windows.Forms.RadioButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents CmbBox_CalKitType As System.Windows.Forms.ComboBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Lbl_CalProgress As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
End Class
