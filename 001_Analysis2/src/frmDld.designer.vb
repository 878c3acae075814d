<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDld
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label_hd_tim_DLD = New System.Windows.Forms.Label()
        Me.Label_DLD_CI = New System.Windows.Forms.Label()
        Me.Label_DLD_DeltaF = New System.Windows.Forms.Label()
        Me.Label_DLD_Ref = New System.Windows.Forms.Label()
        Me.Label_DLD_Div = New System.Windows.Forms.Label()
        Me.Label_DLD_Posi = New System.Windows.Forms.Label()
        Me.Label_DLD_Cent = New System.Windows.Forms.Label()
        Me.Label_DLD_Span = New System.Windows.Forms.Label()
        Me.Label_DLD_Start = New System.Windows.Forms.Label()
        Me.Label_DLD_Stop = New System.Windows.Forms.Label()
        Me.Label_DLD_Point = New System.Windows.Forms.Label()
        Me.Label_DLD_Rbw = New System.Windows.Forms.Label()
        Me.Label_DLD_Settling = New System.Windows.Forms.Label()
        Me.Label_DLD_Type_CI = New System.Windows.Forms.Label()
        Me.Chk_DLD_updwn = New System.Windows.Forms.CheckBox()
        Me.Chk_DLD_uW = New System.Windows.Forms.CheckBox()
        Me.Btn_DLD_Settling = New System.Windows.Forms.Button()
        Me.Btn_DLD_Meas = New System.Windows.Forms.Button()
        Me.Btn_DLD_Save_Data = New System.Windows.Forms.Button()
        Me.Btn_DLD_Auto_CI = New System.Windows.Forms.Button()
        Me.Btn_DLD_Delta_F_Auto = New System.Windows.Forms.Button()
        Me.Text_DLD_Cent = New System.Windows.Forms.TextBox()
        Me.Text_DLD_Span = New System.Windows.Forms.TextBox()
        Me.Text_DLD_Start = New System.Windows.Forms.TextBox()
        Me.Text_DLD_Stop = New System.Windows.Forms.TextBox()
        Me.Text_DLD_Points = New System.Windows.Forms.TextBox()
        Me.Text_DLD_Settling = New System.Windows.Forms.TextBox()
        Me.Text_DLD_TypCI = New System.Windows.Forms.TextBox()
        Me.Text_DLD_CI_Ref = New System.Windows.Forms.TextBox()
        Me.Text_DLD_Delta_F_Ref = New System.Windows.Forms.TextBox()
        Me.Text_DLD_CI_Div = New System.Windows.Forms.TextBox()
        Me.Text_DLD_Delta_F_Div = New System.Windows.Forms.TextBox()
        Me.Text_DLD_CI_Pos = New System.Windows.Forms.TextBox()
        Me.Text_DLD_Delta_F_Pos = New System.Windows.Forms.TextBox()
        Me.List_DLD_ohm = New System.Windows.Forms.ListBox()
        Me.List_DLD_Freq = New System.Windows.Forms.ListBox()
        Me.PictureBox_DLD = New System.Windows.Forms.PictureBox()
        Me.SaveFileDialog_DLD = New System.Windows.Forms.SaveFileDialog()
        Me.DataGridView_DLD = New System.Windows.Forms.DataGridView()
        Me.Column_No = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Level = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_CI = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_DeltaF = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label_Dld_Time = New System.Windows.Forms.Label()
        Me.CmbBox_RbwDld = New System.Windows.Forms.ComboBox()
        Me.RdoBtn_Trans = New System.Windows.Forms.RadioButton()
        Me.RdoBtn_Reflex = New System.Windows.Forms.RadioButton()
        Me.Label_Coupling = New System.Windows.Forms.Label()
        Me.Text_Coupling = New System.Windows.Forms.TextBox()
        Me.Text_DLD_SegNo = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.PictureBox_DLD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView_DLD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label_hd_tim_DLD
        '
        Me.Label_hd_tim_DLD.AutoSize = True
        Me.Label_hd_tim_DLD.Location = New System.Drawing.Point(8, 9)
        Me.Label_hd_tim_DLD.Name = "Label_hd_tim_DLD"
        Me.Label_hd_tim_DLD.Size = New System.Drawing.Size(59, 12)
        Me.Label_hd_tim_DLD.TabIndex = 0
        Me.Label_hd_tim_DLD.Text = "Exec Time"
        '
        'Label_DLD_CI
        '
        Me.Label_DLD_CI.AutoSize = True
        Me.Label_DLD_CI.Location = New System.Drawing.Point(2, 134)
        Me.Label_DLD_CI.Name = "Label_DLD_CI"
        Me.Label_DLD_CI.Size = New System.Drawing.Size(49, 12)
        Me.Label_DLD_CI.TabIndex = 1
        Me.Label_DLD_CI.Text = "CI [ohm]"
        '
        'Label_DLD_DeltaF
        '
        Me.Label_DLD_DeltaF.AutoSize = True
        Me.Label_DLD_DeltaF.Location = New System.Drawing.Point(12, 151)
        Me.Label_DLD_DeltaF.Name = "Label_DLD_DeltaF"
        Me.Label_DLD_DeltaF.Size = New System.Drawing.Size(39, 12)
        Me.Label_DLD_DeltaF.TabIndex = 2
        Me.Label_DLD_DeltaF.Text = "dF[Hz]"
        Me.Label_DLD_DeltaF.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label_DLD_Ref
        '
        Me.Label_DLD_Ref.AutoSize = True
        Me.Label_DLD_Ref.Location = New System.Drawing.Point(58, 115)
        Me.Label_DLD_Ref.Name = "Label_DLD_Ref"
        Me.Label_DLD_Ref.Size = New System.Drawing.Size(27, 12)
        Me.Label_DLD_Ref.TabIndex = 3
        Me.Label_DLD_Ref.Text = "REF"
        '
        'Label_DLD_Div
        '
        Me.Label_DLD_Div.AutoSize = True
        Me.Label_DLD_Div.Location = New System.Drawing.Point(106, 115)
        Me.Label_DLD_Div.Name = "Label_DLD_Div"
        Me.Label_DLD_Div.Size = New System.Drawing.Size(30, 12)
        Me.Label_DLD_Div.TabIndex = 4
        Me.Label_DLD_Div.Text = "/DIV"
        '
        'Label_DLD_Posi
        '
        Me.Label_DLD_Posi.AutoSize = True
        Me.Label_DLD_Posi.Location = New System.Drawing.Point(146, 115)
        Me.Label_DLD_Posi.Name = "Label_DLD_Posi"
        Me.Label_DLD_Posi.Size = New System.Drawing.Size(27, 12)
        Me.Label_DLD_Posi.TabIndex = 5
        Me.Label_DLD_Posi.Text = "POS"
        '
        'Label_DLD_Cent
        '
        Me.Label_DLD_Cent.AutoSize = True
        Me.Label_DLD_Cent.Location = New System.Drawing.Point(211, 13)
        Me.Label_DLD_Cent.Name = "Label_DLD_Cent"
        Me.Label_DLD_Cent.Size = New System.Drawing.Size(63, 12)
        Me.Label_DLD_Cent.TabIndex = 6
        Me.Label_DLD_Cent.Text = "Cent [MHz]"
        '
        'Label_DLD_Span
        '
        Me.Label_DLD_Span.AutoSize = True
        Me.Label_DLD_Span.Location = New System.Drawing.Point(377, 13)
        Me.Label_DLD_Span.Name = "Label_DLD_Span"
        Me.Label_DLD_Span.Size = New System.Drawing.Size(63, 12)
        Me.Label_DLD_Span.TabIndex = 7
        Me.Label_DLD_Span.Text = "Span [ppm]"
        '
        'Label_DLD_Start
        '
        Me.Label_DLD_Start.AutoSize = True
        Me.Label_DLD_Start.Location = New System.Drawing.Point(236, 99)
        Me.Label_DLD_Start.Name = "Label_DLD_Start"
        Me.Label_DLD_Start.Size = New System.Drawing.Size(65, 12)
        Me.Label_DLD_Start.TabIndex = 8
        Me.Label_DLD_Start.Text = "Start [dBm]"
        '
        'Label_DLD_Stop
        '
        Me.Label_DLD_Stop.AutoSize = True
        Me.Label_DLD_Stop.Location = New System.Drawing.Point(238, 117)
        Me.Label_DLD_Stop.Name = "Label_DLD_Stop"
        Me.Label_DLD_Stop.Size = New System.Drawing.Size(63, 12)
        Me.Label_DLD_Stop.TabIndex = 9
        Me.Label_DLD_Stop.Text = "Stop [dBm]"
        '
        'Label_DLD_Point
        '
        Me.Label_DLD_Point.AutoSize = True
        Me.Label_DLD_Point.Location = New System.Drawing.Point(264, 135)
        Me.Label_DLD_Point.Name = "Label_DLD_Point"
        Me.Label_DLD_Point.Size = New System.Drawing.Size(37, 12)
        Me.Label_DLD_Point.TabIndex = 10
        Me.Label_DLD_Point.Text = "Points"
        '
        'Label_DLD_Rbw
        '
        Me.Label_DLD_Rbw.AutoSize = True
        Me.Label_DLD_Rbw.Location = New System.Drawing.Point(271, 155)
        Me.Label_DLD_Rbw.Name = "Label_DLD_Rbw"
        Me.Label_DLD_Rbw.Size = New System.Drawing.Size(30, 12)
        Me.Label_DLD_Rbw.TabIndex = 11
        Me.Label_DLD_Rbw.Text = "RBW"
        '
        'Label_DLD_Settling
        '
        Me.Label_DLD_Settling.AutoSize = True
        Me.Label_DLD_Settling.Location = New System.Drawing.Point(230, 174)
        Me.Label_DLD_Settling.Name = "Label_DLD_Settling"
        Me.Label_DLD_Settling.Size = New System.Drawing.Size(71, 12)
        Me.Label_DLD_Settling.TabIndex = 12
        Me.Label_DLD_Settling.Text = "Settling [ms]"
        '
        'Label_DLD_Type_CI
        '
        Me.Label_DLD_Type_CI.AutoSize = True
        Me.Label_DLD_Type_CI.Location = New System.Drawing.Point(231, 192)
        Me.Label_DLD_Type_CI.Name = "Label_DLD_Type_CI"
        Me.Label_DLD_Type_CI.Size = New System.Drawing.Size(70, 12)
        Me.Label_DLD_Type_CI.TabIndex = 13
        Me.Label_DLD_Type_CI.Text = "Typ.CI [ohm]"
        '
        'Chk_DLD_updwn
        '
        Me.Chk_DLD_updwn.AutoSize = True
        Me.Chk_DLD_updwn.Location = New System.Drawing.Point(395, 98)
        Me.Chk_DLD_updwn.Name = "Chk_DLD_updwn"
        Me.Chk_DLD_updwn.Size = New System.Drawing.Size(74, 16)
        Me.Chk_DLD_updwn.TabIndex = 14
        Me.Chk_DLD_updwn.Text = "Up & Down"
        Me.Chk_DLD_updwn.UseVisualStyleBackColor = True
        '
        'Chk_DLD_uW
        '
        Me.Chk_DLD_uW.AutoSize = True
        Me.Chk_DLD_uW.Location = New System.Drawing.Point(395, 118)
        Me.Chk_DLD_uW.Name = "Chk_DLD_uW"
        Me.Chk_DLD_uW.Size = New System.Drawing.Size(39, 16)
        Me.Chk_DLD_uW.TabIndex = 15
        Me.Chk_DLD_uW.Text = "uW"
        Me.Chk_DLD_uW.UseVisualStyleBackColor = True
        '
        'Btn_DLD_Settling
        '
        Me.Btn_DLD_Settling.Location = New System.Drawing.Point(379, 139)
        Me.Btn_DLD_Settling.Name = "Btn_DLD_Settling"
        Me.Btn_DLD_Settling.Size = New System.Drawing.Size(49, 34)
        Me.Btn_DLD_Settling.TabIndex = 16
        Me.Btn_DLD_Settling.Text = "Setting"
        Me.Btn_DLD_Settling.UseVisualStyleBackColor = True
        '
        'Btn_DLD_Meas
        '
        Me.Btn_DLD_Meas.Location = New System.Drawing.Point(435, 139)
        Me.Btn_DLD_Meas.Name = "Btn_DLD_Meas"
        Me.Btn_DLD_Meas.Size = New System.Drawing.Size(41, 34)
        Me.Btn_DLD_Meas.TabIndex = 17
        Me.Btn_DLD_Meas.Text = "Meas"
        Me.Btn_DLD_Meas.UseVisualStyleBackColor = True
        '
        'Btn_DLD_Save_Data
        '
        Me.Btn_DLD_Save_Data.Location = New System.Drawing.Point(379, 186)
        Me.Btn_DLD_Save_Data.Name = "Btn_DLD_Save_Data"
        Me.Btn_DLD_Save_Data.Size = New System.Drawing.Size(97, 25)
        Me.Btn_DLD_Save_Data.TabIndex = 18
        Me.Btn_DLD_Save_Data.Text = "Save Data"
        Me.Btn_DLD_Save_Data.UseVisualStyleBackColor = True
        '
        'Btn_DLD_Auto_CI
        '
        Me.Btn_DLD_Auto_CI.Location = New System.Drawing.Point(190, 130)
        Me.Btn_DLD_Auto_CI.Name = "Btn_DLD_Auto_CI"
        Me.Btn_DLD_Auto_CI.Size = New System.Drawing.Size(38, 19)
        Me.Btn_DLD_Auto_CI.TabIndex = 19
        Me.Btn_DLD_Auto_CI.Text = "Auto"
        Me.Btn_DLD_Auto_CI.UseVisualStyleBackColor = True
        '
        'Btn_DLD_Delta_F_Auto
        '
        Me.Btn_DLD_Delta_F_Auto.Location = New System.Drawing.Point(190, 148)
        Me.Btn_DLD_Delta_F_Auto.Name = "Btn_DLD_Delta_F_Auto"
        Me.Btn_DLD_Delta_F_Auto.Size = New System.Drawing.Size(38, 19)
        Me.Btn_DLD_Delta_F_Auto.TabIndex = 20
        Me.Btn_DLD_Delta_F_Auto.Text = "Auto"
        Me.Btn_DLD_Delta_F_Auto.UseVisualStyleBackColor = True
        '
        'Text_DLD_Cent
        '
        Me.Text_DLD_Cent.Location = New System.Drawing.Point(280, 10)
        Me.Text_DLD_Cent.Name = "Text_DLD_Cent"
        Me.Text_DLD_Cent.Size = New System.Drawing.Size(89, 19)
        Me.Text_DLD_Cent.TabIndex = 22
        Me.Text_DLD_Cent.Text = "10"
        Me.Text_DLD_Cent.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Text_DLD_Span
        '
        Me.Text_DLD_Span.Location = New System.Drawing.Point(441, 10)
        Me.Text_DLD_Span.Name = "Text_DLD_Span"
        Me.Text_DLD_Span.Size = New System.Drawing.Size(41, 19)
        Me.Text_DLD_Span.TabIndex = 23
        Me.Text_DLD_Span.Text = "3"
        Me.Text_DLD_Span.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Text_DLD_Start
        '
        Me.Text_DLD_Start.Location = New System.Drawing.Point(306, 96)
        Me.Text_DLD_Start.Name = "Text_DLD_Start"
        Me.Text_DLD_Start.Size = New System.Drawing.Size(57, 19)
        Me.Text_DLD_Start.TabIndex = 24
        Me.Text_DLD_Start.Text = "-5"
        Me.Text_DLD_Start.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Text_DLD_Stop
        '
        Me.Text_DLD_Stop.Location = New System.Drawing.Point(306, 114)
        Me.Text_DLD_Stop.Name = "Text_DLD_Stop"
        Me.Text_DLD_Stop.Size = New System.Drawing.Size(57, 19)
        Me.Text_DLD_Stop.TabIndex = 25
        Me.Text_DLD_Stop.Text = "5"
        Me.Text_DLD_Stop.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Text_DLD_Points
        '
        Me.Text_DLD_Points.Location = New System.Drawing.Point(306, 132)
        Me.Text_DLD_Points.Name = "Text_DLD_Points"
        Me.Text_DLD_Points.Size = New System.Drawing.Size(57, 19)
        Me.Text_DLD_Points.TabIndex = 26
        Me.Text_DLD_Points.Text = "11"
        Me.Text_DLD_Points.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Text_DLD_Settling
        '
        Me.Text_DLD_Settling.Location = New System.Drawing.Point(306, 171)
        Me.Text_DLD_Settling.Name = "Text_DLD_Settling"
        Me.Text_DLD_Settling.Size = New System.Drawing.Size(57, 19)
        Me.Text_DLD_Settling.TabIndex = 28
        Me.Text_DLD_Settling.Text = "10"
        Me.Text_DLD_Settling.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Text_DLD_TypCI
        '
        Me.Text_DLD_TypCI.Location = New System.Drawing.Point(306, 189)
        Me.Text_DLD_TypCI.Name = "Text_DLD_TypCI"
        Me.Text_DLD_TypCI.Size = New System.Drawing.Size(57, 19)
        Me.Text_DLD_TypCI.TabIndex = 29
        Me.Text_DLD_TypCI.Text = "10"
        Me.Text_DLD_TypCI.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Text_DLD_CI_Ref
        '
        Me.Text_DLD_CI_Ref.Location = New System.Drawing.Point(53, 130)
        Me.Text_DLD_CI_Ref.Name = "Text_DLD_CI_Ref"
        Me.Text_DLD_CI_Ref.Size = New System.Drawing.Size(49, 19)
        Me.Text_DLD_CI_Ref.TabIndex = 30
        Me.Text_DLD_CI_Ref.Text = "5"
        Me.Text_DLD_CI_Ref.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Text_DLD_Delta_F_Ref
        '
        Me.Text_DLD_Delta_F_Ref.Location = New System.Drawing.Point(53, 148)
        Me.Text_DLD_Delta_F_Ref.Name = "Text_DLD_Delta_F_Ref"
        Me.Text_DLD_Delta_F_Ref.Size = New System.Drawing.Size(49, 19)
        Me.Text_DLD_Delta_F_Ref.TabIndex = 31
        Me.Text_DLD_Delta_F_Ref.Text = "0"
        Me.Text_DLD_Delta_F_Ref.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Text_DLD_CI_Div
        '
        Me.Text_DLD_CI_Div.Location = New System.Drawing.Point(101, 130)
        Me.Text_DLD_CI_Div.Name = "Text_DLD_CI_Div"
        Me.Text_DLD_CI_Div.Size = New System.Drawing.Size(49, 19)
        Me.Text_DLD_CI_Div.TabIndex = 32
        Me.Text_DLD_CI_Div.Text = "1"
        Me.Text_DLD_CI_Div.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Text_DLD_Delta_F_Div
        '
        Me.Text_DLD_Delta_F_Div.Location = New System.Drawing.Point(101, 148)
        Me.Text_DLD_Delta_F_Div.Name = "Text_DLD_Delta_F_Div"
        Me.Text_DLD_Delta_F_Div.Size = New System.Drawing.Size(49, 19)
        Me.Text_DLD_Delta_F_Div.TabIndex = 33
        Me.Text_DLD_Delta_F_Div.Text = "10"
        Me.Text_DLD_Delta_F_Div.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Text_DLD_CI_Pos
        '
        Me.Text_DLD_CI_Pos.Location = New System.Drawing.Point(141, 130)
        Me.Text_DLD_CI_Pos.Name = "Text_DLD_CI_Pos"
        Me.Text_DLD_CI_Pos.Size = New System.Drawing.Size(49, 19)
        Me.Text_DLD_CI_Pos.TabIndex = 34
        Me.Text_DLD_CI_Pos.Text = "50"
        Me.Text_DLD_CI_Pos.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Text_DLD_Delta_F_Pos
        '
        Me.Text_DLD_Delta_F_Pos.Location = New System.Drawing.Point(141, 148)
        Me.Text_DLD_Delta_F_Pos.Name = "Text_DLD_Delta_F_Pos"
        Me.Text_DLD_Delta_F_Pos.Size = New System.Drawing.Size(49, 19)
        Me.Text_DLD_Delta_F_Pos.TabIndex = 35
        Me.Text_DLD_Delta_F_Pos.Text = "50"
        Me.Text_DLD_Delta_F_Pos.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'List_DLD_ohm
        '
        Me.List_DLD_ohm.BackColor = System.Drawing.SystemColors.MenuText
        Me.List_DLD_ohm.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.List_DLD_ohm.ForeColor = System.Drawing.Color.Yellow
        Me.List_DLD_ohm.FormattingEnabled = True
        Me.List_DLD_ohm.ItemHeight = 11
        Me.List_DLD_ohm.Location = New System.Drawing.Point(10, 171)
        Me.List_DLD_ohm.Name = "List_DLD_ohm"
        Me.List_DLD_ohm.Size = New System.Drawing.Size(104, 37)
        Me.List_DLD_ohm.TabIndex = 36
        '
        'List_DLD_Freq
        '
        Me.List_DLD_Freq.BackColor = System.Drawing.SystemColors.MenuText
        Me.List_DLD_Freq.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.List_DLD_Freq.ForeColor = System.Drawing.Color.LawnGreen
        Me.List_DLD_Freq.FormattingEnabled = True
        Me.List_DLD_Freq.ItemHeight = 11
        Me.List_DLD_Freq.Location = New System.Drawing.Point(120, 171)
        Me.List_DLD_Freq.Name = "List_DLD_Freq"
        Me.List_DLD_Freq.Size = New System.Drawing.Size(104, 37)
        Me.List_DLD_Freq.TabIndex = 37
        '
        'PictureBox_DLD
        '
        Me.PictureBox_DLD.Location = New System.Drawing.Point(10, 217)
        Me.PictureBox_DLD.Name = "PictureBox_DLD"
        Me.PictureBox_DLD.Size = New System.Drawing.Size(466, 180)
        Me.PictureBox_DLD.TabIndex = 38
        Me.PictureBox_DLD.TabStop = False
        '
        'DataGridView_DLD
        '
        Me.DataGridView_DLD.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView_DLD.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView_DLD.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_DLD.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column_No, Me.Column_Level, Me.Column_CI, Me.Column_DeltaF})
        Me.DataGridView_DLD.Location = New System.Drawing.Point(10, 403)
        Me.DataGridView_DLD.Name = "DataGridView_DLD"
        Me.DataGridView_DLD.RowHeadersVisible = False
        Me.DataGridView_DLD.RowTemplate.Height = 21
        Me.DataGridView_DLD.Size = New System.Drawing.Size(466, 185)
        Me.DataGridView_DLD.TabIndex = 39
        '
        'Column_No
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        Me.Column_No.DefaultCellStyle = DataGridViewCellStyle2
        Me.Column_No.HeaderText = ""
        Me.Column_No.Name = "Column_No"
        Me.Column_No.Width = 27
        '
        'Column_Level
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Column_Level.DefaultCellStyle = DataGridViewCellStyle3
        Me.Column_Level.HeaderText = "LEVEL"
        Me.Column_Level.Name = "Column_Level"
        Me.Column_Level.Width = 134
        '
        'Column_CI
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.Column_CI.DefaultCellStyle = DataGridViewCellStyle4
        Me.Column_CI.HeaderText = "CI"
        Me.Column_CI.Name = "Column_CI"
        Me.Column_CI.Width = 134
        '
        'Column_DeltaF
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.Column_DeltaF.DefaultCellStyle = DataGridViewCellStyle5
        Me.Column_DeltaF.HeaderText = "delta F"
        Me.Column_DeltaF.Name = "Column_DeltaF"
        Me.Column_DeltaF.Width = 134
        '
        'Label_Dld_Time
        '
        Me.Label_Dld_Time.BackColor = System.Drawing.SystemColors.Info
        Me.Label_Dld_Time.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label_Dld_Time.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label_Dld_Time.Location = New System.Drawing.Point(8, 21)
        Me.Label_Dld_Time.Name = "Label_Dld_Time"
        Me.Label_Dld_Time.Size = New System.Drawing.Size(65, 19)
        Me.Label_Dld_Time.TabIndex = 57
        Me.Label_Dld_Time.Text = "0.0"
        Me.Label_Dld_Time.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CmbBox_RbwDld
        '
        Me.CmbBox_RbwDld.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbBox_RbwDld.FormattingEnabled = True
        Me.CmbBox_RbwDld.Location = New System.Drawing.Point(306, 151)
        Me.CmbBox_RbwDld.Name = "CmbBox_RbwDld"
        Me.CmbBox_RbwDld.Size = New System.Drawing.Size(62, 20)
        Me.CmbBox_RbwDld.TabIndex = 98
        '
        'RdoBtn_Trans
        '
        Me.RdoBtn_Trans.AutoSize = True
        Me.RdoBtn_Trans.Checked = True
        Me.RdoBtn_Trans.Location = New System.Drawing.Point(82, 1)
        Me.RdoBtn_Trans.Name = "RdoBtn_Trans"
        Me.RdoBtn_Trans.Size = New System.Drawing.Size(91, 28)
        Me.RdoBtn_Trans.TabIndex = 99
        Me.RdoBtn_Trans.TabStop = True
        Me.RdoBtn_Trans.Text = "Transmission" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(PI circuit)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.RdoBtn_Trans.UseVisualStyleBackColor = True
        '
        'RdoBtn_Reflex
        '
        Me.RdoBtn_Reflex.AutoSize = True
        Me.RdoBtn_Reflex.Location = New System.Drawing.Point(82, 33)
        Me.RdoBtn_Reflex.Name = "RdoBtn_Reflex"
        Me.RdoBtn_Reflex.Size = New System.Drawing.Size(75, 28)
        Me.RdoBtn_Reflex.TabIndex = 100
        Me.RdoBtn_Reflex.TabStop = True
        Me.RdoBtn_Reflex.Text = "Reflection" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " (1Port)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.RdoBtn_Reflex.UseVisualStyleBackColor = True
        '
        'Label_Coupling
        '
        Me.Label_Coupling.AutoSize = True
        Me.Label_Coupling.Location = New System.Drawing.Point(175, 36)
        Me.Label_Coupling.Name = "Label_Coupling"
        Me.Label_Coupling.Size = New System.Drawing.Size(99, 12)
        Me.Label_Coupling.TabIndex = 101
        Me.Label_Coupling.Text = "Coupling Loss[dB]"
        '
        'Text_Coupling
        '
        Me.Text_Coupling.Location = New System.Drawing.Point(280, 33)
        Me.Text_Coupling.Name = "Text_Coupling"
        Me.Text_Coupling.Size = New System.Drawing.Size(89, 19)
        Me.Text_Coupling.TabIndex = 102
        Me.Text_Coupling.Text = "10"
        Me.Text_Coupling.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Text_DLD_SegNo
        '
        Me.Text_DLD_SegNo.BackColor = System.Drawing.Color.MistyRose
        Me.Text_DLD_SegNo.Location = New System.Drawing.Point(306, 71)
        Me.Text_DLD_SegNo.Name = "Text_DLD_SegNo"
        Me.Text_DLD_SegNo.Size = New System.Drawing.Size(57, 19)
        Me.Text_DLD_SegNo.TabIndex = 104
        Me.Text_DLD_SegNo.Text = "1"
        Me.Text_DLD_SegNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(231, 74)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 12)
        Me.Label1.TabIndex = 103
        Me.Label1.Text = "DLD Seg No."
        '
        'frmDld
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(486, 600)
        Me.Controls.Add(Me.Text_DLD_SegNo)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Text_Coupling)
        Me.Controls.Add(Me.Label_Coupling)
        Me.Controls.Add(Me.RdoBtn_Reflex)
        Me.Controls.Add(Me.RdoBtn_Trans)
        Me.Controls.Add(Me.CmbBox_RbwDld)
        Me.Controls.Add(Me.Label_Dld_Time)
        Me.Controls.Add(Me.DataGridView_DLD)
        Me.Controls.Add(Me.PictureBox_DLD)
        Me.Controls.Add(Me.List_DLD_Freq)
        Me.Controls.Add(Me.List_DLD_ohm)
        Me.Controls.Add(Me.Text_DLD_Delta_F_Pos)
        Me.Controls.Add(Me.Text_DLD_CI_Pos)
        Me.Controls.Add(Me.Text_DLD_Delta_F_Div)
        Me.Controls.Add(Me.Text_DLD_CI_Div)
        Me.Controls.Add(Me.Text_DLD_Delta_F_Ref)
        Me.Controls.Add(Me.Text_DLD_CI_Ref)
        Me.Controls.Add(Me.Text_DLD_TypCI)
        Me.Controls.Add(Me.Text_DLD_Settling)
        Me.Controls.Add(Me.Text_DLD_Points)
        Me.Controls.Add(Me.Text_DLD_Stop)
        Me.Controls.Add(Me.Text_DLD_Start)
        Me.Controls.Add(Me.Text_DLD_Span)
        Me.Controls.Add(Me.Text_DLD_Cent)
        Me.Controls.Add(Me.Btn_DLD_Delta_F_Auto)
        Me.Controls.Add(Me.Btn_DLD_Auto_CI)
        Me.Controls.Add(Me.Btn_DLD_Save_Data)
        Me.Controls.Add(Me.Btn_DLD_Meas)
        Me.Controls.Add(Me.Btn_DLD_Settling)
        Me.Controls.Add(Me.Chk_DLD_uW)
        Me.Controls.Add(Me.Chk_DLD_updwn)
        Me.Controls.Add(Me.Label_DLD_Type_CI)
        Me.Controls.Add(Me.Label_DLD_Settling)
        Me.Controls.Add(Me.Label_DLD_Rbw)
        Me.Controls.Add(Me.Label_DLD_Point)
        Me.Controls.Add(Me.Label_DLD_Stop)
        Me.Controls.Add(Me.Label_DLD_Start)
        Me.Controls.Add(Me.Label_DLD_Span)
        Me.Controls.Add(Me.Label_DLD_Cent)
        Me.Controls.Add(Me.Label_DLD_Posi)
        Me.Controls.Add(Me.Label_DLD_Div)
        Me.Controls.Add(Me.Label_DLD_Ref)
        Me.Controls.Add(Me.Label_DLD_DeltaF)
        Me.Controls.Add(Me.Label_DLD_CI)
        Me.Controls.Add(Me.Label_hd_tim_DLD)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDld"
        Me.Text = "DLD measure"
        CType(Me.PictureBox_DLD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView_DLD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label_hd_tim_DLD As System.Windows.Forms.Label
    Friend WithEvents Label_DLD_CI As System.Windows.Forms.Label
    Friend WithEvents Label_DLD_DeltaF As System.Windows.Forms.Label
    Friend WithEvents Label_DLD_Ref As System.Windows.Forms.Label
    Friend WithEvents Label_DLD_Div As System.Windows.Forms.Label
    Friend WithEvents Label_DLD_Posi As System.Windows.Forms.Label
    Friend WithEvents Label_DLD_Cent As System.Windows.Forms.Label
    Friend WithEvents Label_DLD_Span As System.Windows.Forms.Label
    Friend WithEvents Label_DLD_Start As System.Windows.Forms.Label
    Friend WithEvents Label_DLD_Stop As System.Windows.Forms.Label
    Friend WithEvents Label_DLD_Point As System.Windows.Forms.Label
    Friend WithEvents Label_DLD_Rbw As System.Windows.Forms.Label
    Friend WithEvents Label_DLD_Settling As System.Windows.Forms.Label
    Friend WithEvents Label_DLD_Type_CI As System.Windows.Forms.Label
    Friend WithEvents Chk_DLD_updwn As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_DLD_uW As System.Windows.Forms.CheckBox
    Friend WithEvents Btn_DLD_Settling As System.Windows.Forms.Button
    Friend WithEvents Btn_DLD_Meas As System.Windows.Forms.Button
    Friend WithEvents Btn_DLD_Save_Data As System.Windows.Forms.Button
    Friend WithEvents Btn_DLD_Auto_CI As System.Windows.Forms.Button
    Friend WithEvents Btn_DLD_Delta_F_Auto As System.Windows.Forms.Button
    Friend WithEvents Text_DLD_Cent As System.Windows.Forms.TextBox
    Friend WithEvents Text_DLD_Span As System.Windows.Forms.TextBox
    Friend WithEvents Text_DLD_Start As System.Windows.Forms.TextBox
    Friend WithEvents Text_DLD_Stop As System.Windows.Forms.TextBox
    Friend WithEvents Text_DLD_Points As System.Windows.Forms.TextBox
    Friend WithEvents Text_DLD_Settling As System.Windows.Forms.TextBox
    Friend WithEvents Text_DLD_TypCI As System.Windows.Forms.TextBox
    Friend WithEvents Text_DLD_CI_Ref As System.Windows.Forms.TextBox
    Friend WithEvents Text_DLD_Delta_F_Ref As System.Windows.Forms.TextBox
    Friend WithEvents Text_DLD_CI_Div As System.Windows.Forms.TextBox
    Friend WithEvents Text_DLD_Delta_F_Div As System.Windows.Forms.TextBox
    Friend WithEvents Text_DLD_CI_Pos As System.Windows.Forms.TextBox
    Friend WithEvents Text_DLD_Delta_F_Pos As System.Windows.Forms.TextBox
    Friend WithEvents List_DLD_ohm As System.Windows.Forms.ListBox
    Friend WithEvents List_DLD_Freq As System.Windows.Forms.ListBox
    Friend WithEvents PictureBox_DLD As System.Windows.Forms.PictureBox
    Friend WithEvents SaveFileDialog_DLD As System.Windows.Forms.SaveFileDialog
    Friend WithEvents DataGridView_DLD As System.Windows.Forms.DataGridView
    Friend WithEvents Label_Dld_Time As System.Windows.Forms.Label
    Friend WithEvents CmbBox_RbwDld As System.Windows.Forms.ComboBox
    Friend WithEvents Column_No As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column_Level As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column_CI As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column_DeltaF As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RdoBtn_Trans As System.Windows.Forms.RadioButton
    Friend WithEvents RdoBtn_Reflex As System.Windows.Forms.RadioButton
    Friend WithEvents Label_Coupling As System.Windows.Forms.Label
    Friend WithEvents Text_Coupling As System.Windows.Forms.TextBox
    Friend WithEvents Text_DLD_SegNo As TextBox
    Friend WithEvents Label1 As Label
End Class
