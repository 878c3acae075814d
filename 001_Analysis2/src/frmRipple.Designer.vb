<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRipple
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
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label_hd_tim_Ripple = New System.Windows.Forms.Label()
        Me.Label_Ripple_ThresHold = New System.Windows.Forms.Label()
        Me.Text_Ripple_ThresHold = New System.Windows.Forms.TextBox()
        Me.Btn_Ripple_Search = New System.Windows.Forms.Button()
        Me.DataGridView_Ripple = New System.Windows.Forms.DataGridView()
        Me.Column_No = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_MaxFreq = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_MaxLevel = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_MinFreq = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_MinLevel = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label_Search_Time = New System.Windows.Forms.Label()
        CType(Me.DataGridView_Ripple, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label_hd_tim_Ripple
        '
        Me.Label_hd_tim_Ripple.AutoSize = True
        Me.Label_hd_tim_Ripple.Location = New System.Drawing.Point(8, 8)
        Me.Label_hd_tim_Ripple.Name = "Label_hd_tim_Ripple"
        Me.Label_hd_tim_Ripple.Size = New System.Drawing.Size(59, 12)
        Me.Label_hd_tim_Ripple.TabIndex = 0
        Me.Label_hd_tim_Ripple.Text = "Exec Time"
        '
        'Label_Ripple_ThresHold
        '
        Me.Label_Ripple_ThresHold.AutoSize = True
        Me.Label_Ripple_ThresHold.Location = New System.Drawing.Point(112, 8)
        Me.Label_Ripple_ThresHold.Name = "Label_Ripple_ThresHold"
        Me.Label_Ripple_ThresHold.Size = New System.Drawing.Size(81, 12)
        Me.Label_Ripple_ThresHold.TabIndex = 1
        Me.Label_Ripple_ThresHold.Text = "Threshold [dB]"
        '
        'Text_Ripple_ThresHold
        '
        Me.Text_Ripple_ThresHold.Location = New System.Drawing.Point(112, 20)
        Me.Text_Ripple_ThresHold.Name = "Text_Ripple_ThresHold"
        Me.Text_Ripple_ThresHold.Size = New System.Drawing.Size(81, 19)
        Me.Text_Ripple_ThresHold.TabIndex = 3
        Me.Text_Ripple_ThresHold.Text = "5"
        Me.Text_Ripple_ThresHold.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Btn_Ripple_Search
        '
        Me.Btn_Ripple_Search.Location = New System.Drawing.Point(360, 8)
        Me.Btn_Ripple_Search.Name = "Btn_Ripple_Search"
        Me.Btn_Ripple_Search.Size = New System.Drawing.Size(81, 41)
        Me.Btn_Ripple_Search.TabIndex = 4
        Me.Btn_Ripple_Search.Text = "Ripple Search"
        Me.Btn_Ripple_Search.UseVisualStyleBackColor = True
        '
        'DataGridView_Ripple
        '
        Me.DataGridView_Ripple.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView_Ripple.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.DataGridView_Ripple.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_Ripple.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column_No, Me.Column_MaxFreq, Me.Column_MaxLevel, Me.Column_MinFreq, Me.Column_MinLevel})
        Me.DataGridView_Ripple.Location = New System.Drawing.Point(3, 57)
        Me.DataGridView_Ripple.Name = "DataGridView_Ripple"
        Me.DataGridView_Ripple.ReadOnly = True
        Me.DataGridView_Ripple.RowHeadersVisible = False
        Me.DataGridView_Ripple.RowTemplate.Height = 21
        Me.DataGridView_Ripple.Size = New System.Drawing.Size(461, 197)
        Me.DataGridView_Ripple.TabIndex = 6
        '
        'Column_No
        '
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle12.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Column_No.DefaultCellStyle = DataGridViewCellStyle12
        Me.Column_No.HeaderText = "No."
        Me.Column_No.Name = "Column_No"
        Me.Column_No.ReadOnly = True
        Me.Column_No.Width = 40
        '
        'Column_MaxFreq
        '
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.Column_MaxFreq.DefaultCellStyle = DataGridViewCellStyle13
        Me.Column_MaxFreq.HeaderText = "Max freq.(point)"
        Me.Column_MaxFreq.Name = "Column_MaxFreq"
        Me.Column_MaxFreq.ReadOnly = True
        Me.Column_MaxFreq.Width = 125
        '
        'Column_MaxLevel
        '
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.Column_MaxLevel.DefaultCellStyle = DataGridViewCellStyle14
        Me.Column_MaxLevel.HeaderText = "Max level"
        Me.Column_MaxLevel.Name = "Column_MaxLevel"
        Me.Column_MaxLevel.ReadOnly = True
        Me.Column_MaxLevel.Width = 72
        '
        'Column_MinFreq
        '
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.Column_MinFreq.DefaultCellStyle = DataGridViewCellStyle15
        Me.Column_MinFreq.HeaderText = "Minf freq.(point)"
        Me.Column_MinFreq.Name = "Column_MinFreq"
        Me.Column_MinFreq.ReadOnly = True
        Me.Column_MinFreq.Width = 125
        '
        'Column_MinLevel
        '
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.Column_MinLevel.DefaultCellStyle = DataGridViewCellStyle16
        Me.Column_MinLevel.HeaderText = "Min level"
        Me.Column_MinLevel.Name = "Column_MinLevel"
        Me.Column_MinLevel.ReadOnly = True
        Me.Column_MinLevel.Width = 71
        '
        'Label_Search_Time
        '
        Me.Label_Search_Time.BackColor = System.Drawing.SystemColors.Info
        Me.Label_Search_Time.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label_Search_Time.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label_Search_Time.Location = New System.Drawing.Point(8, 20)
        Me.Label_Search_Time.Name = "Label_Search_Time"
        Me.Label_Search_Time.Size = New System.Drawing.Size(65, 19)
        Me.Label_Search_Time.TabIndex = 56
        Me.Label_Search_Time.Text = "0.0"
        Me.Label_Search_Time.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmRipple
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(473, 258)
        Me.Controls.Add(Me.Label_Search_Time)
        Me.Controls.Add(Me.DataGridView_Ripple)
        Me.Controls.Add(Me.Btn_Ripple_Search)
        Me.Controls.Add(Me.Text_Ripple_ThresHold)
        Me.Controls.Add(Me.Label_Ripple_ThresHold)
        Me.Controls.Add(Me.Label_hd_tim_Ripple)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRipple"
        Me.Text = "Ripple search"
        CType(Me.DataGridView_Ripple, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label_hd_tim_Ripple As System.Windows.Forms.Label
    Friend WithEvents Label_Ripple_ThresHold As System.Windows.Forms.Label
    Friend WithEvents Text_Ripple_ThresHold As System.Windows.Forms.TextBox
    Friend WithEvents Btn_Ripple_Search As System.Windows.Forms.Button
    Friend WithEvents DataGridView_Ripple As System.Windows.Forms.DataGridView
    Friend WithEvents Label_Search_Time As System.Windows.Forms.Label
    Friend WithEvents Column_No As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column_MaxFreq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column_MaxLevel As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column_MinFreq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column_MinLevel As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
