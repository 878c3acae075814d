<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdapter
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAdapter))
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Chk_Bit7 = New System.Windows.Forms.CheckBox()
        Me.Chk_Bit6 = New System.Windows.Forms.CheckBox()
        Me.Chk_Bit5 = New System.Windows.Forms.CheckBox()
        Me.Chk_Bit4 = New System.Windows.Forms.CheckBox()
        Me.Chk_Bit3 = New System.Windows.Forms.CheckBox()
        Me.Chk_Bit2 = New System.Windows.Forms.CheckBox()
        Me.Chk_Bit1 = New System.Windows.Forms.CheckBox()
        Me.Chk_Bit0 = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.GroupBox4.SuspendLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.PictureBox7)
        Me.GroupBox4.Controls.Add(Me.PictureBox8)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 109)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(142, 81)
        Me.GroupBox4.TabIndex = 102
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "A170010"
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
        Me.PictureBox7.Location = New System.Drawing.Point(13, 19)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(54, 54)
        Me.PictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox7.TabIndex = 98
        Me.PictureBox7.TabStop = False
        '
        'PictureBox8
        '
        Me.PictureBox8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox8.Image = CType(resources.GetObject("PictureBox8.Image"), System.Drawing.Image)
        Me.PictureBox8.Location = New System.Drawing.Point(77, 18)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(54, 54)
        Me.PictureBox8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox8.TabIndex = 97
        Me.PictureBox8.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.Chk_Bit7)
        Me.GroupBox3.Controls.Add(Me.Chk_Bit6)
        Me.GroupBox3.Controls.Add(Me.Chk_Bit5)
        Me.GroupBox3.Controls.Add(Me.Chk_Bit4)
        Me.GroupBox3.Controls.Add(Me.Chk_Bit3)
        Me.GroupBox3.Controls.Add(Me.Chk_Bit2)
        Me.GroupBox3.Controls.Add(Me.Chk_Bit1)
        Me.GroupBox3.Controls.Add(Me.Chk_Bit0)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 208)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(185, 55)
        Me.GroupBox3.TabIndex = 103
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "PIO"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 91
        Me.Label2.Text = "MSB"
        '
        'Chk_Bit7
        '
        Me.Chk_Bit7.AutoSize = True
        Me.Chk_Bit7.Location = New System.Drawing.Point(13, 36)
        Me.Chk_Bit7.Name = "Chk_Bit7"
        Me.Chk_Bit7.Size = New System.Drawing.Size(15, 14)
        Me.Chk_Bit7.TabIndex = 8
        Me.Chk_Bit7.UseVisualStyleBackColor = True
        '
        'Chk_Bit6
        '
        Me.Chk_Bit6.AutoSize = True
        Me.Chk_Bit6.Location = New System.Drawing.Point(34, 36)
        Me.Chk_Bit6.Name = "Chk_Bit6"
        Me.Chk_Bit6.Size = New System.Drawing.Size(15, 14)
        Me.Chk_Bit6.TabIndex = 7
        Me.Chk_Bit6.UseVisualStyleBackColor = True
        '
        'Chk_Bit5
        '
        Me.Chk_Bit5.AutoSize = True
        Me.Chk_Bit5.Location = New System.Drawing.Point(55, 36)
        Me.Chk_Bit5.Name = "Chk_Bit5"
        Me.Chk_Bit5.Size = New System.Drawing.Size(15, 14)
        Me.Chk_Bit5.TabIndex = 6
        Me.Chk_Bit5.UseVisualStyleBackColor = True
        '
        'Chk_Bit4
        '
        Me.Chk_Bit4.AutoSize = True
        Me.Chk_Bit4.Location = New System.Drawing.Point(76, 36)
        Me.Chk_Bit4.Name = "Chk_Bit4"
        Me.Chk_Bit4.Size = New System.Drawing.Size(15, 14)
        Me.Chk_Bit4.TabIndex = 5
        Me.Chk_Bit4.UseVisualStyleBackColor = True
        '
        'Chk_Bit3
        '
        Me.Chk_Bit3.AutoSize = True
        Me.Chk_Bit3.Location = New System.Drawing.Point(97, 36)
        Me.Chk_Bit3.Name = "Chk_Bit3"
        Me.Chk_Bit3.Size = New System.Drawing.Size(15, 14)
        Me.Chk_Bit3.TabIndex = 4
        Me.Chk_Bit3.UseVisualStyleBackColor = True
        '
        'Chk_Bit2
        '
        Me.Chk_Bit2.AutoSize = True
        Me.Chk_Bit2.Location = New System.Drawing.Point(118, 36)
        Me.Chk_Bit2.Name = "Chk_Bit2"
        Me.Chk_Bit2.Size = New System.Drawing.Size(15, 14)
        Me.Chk_Bit2.TabIndex = 3
        Me.Chk_Bit2.UseVisualStyleBackColor = True
        '
        'Chk_Bit1
        '
        Me.Chk_Bit1.AutoSize = True
        Me.Chk_Bit1.Location = New System.Drawing.Point(139, 36)
        Me.Chk_Bit1.Name = "Chk_Bit1"
        Me.Chk_Bit1.Size = New System.Drawing.Size(15, 14)
        Me.Chk_Bit1.TabIndex = 2
        Me.Chk_Bit1.UseVisualStyleBackColor = True
        '
        'Chk_Bit0
        '
        Me.Chk_Bit0.AutoSize = True
        Me.Chk_Bit0.Location = New System.Drawing.Point(160, 36)
        Me.Chk_Bit0.Name = "Chk_Bit0"
        Me.Chk_Bit0.Size = New System.Drawing.Size(15, 14)
        Me.Chk_Bit0.TabIndex = 1
        Me.Chk_Bit0.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(154, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(26, 12)
        Me.Label1.TabIndex = 89
        Me.Label1.Text = "LSB"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(170, 151)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(129, 12)
        Me.Label3.TabIndex = 90
        Me.Label3.Text = "Click the icon to switch."
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.PictureBox6)
        Me.GroupBox2.Controls.Add(Me.PictureBox5)
        Me.GroupBox2.Controls.Add(Me.PictureBox4)
        Me.GroupBox2.Controls.Add(Me.PictureBox3)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(269, 80)
        Me.GroupBox2.TabIndex = 104
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "A170009"
        '
        'PictureBox6
        '
        Me.PictureBox6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(13, 18)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(54, 54)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox6.TabIndex = 104
        Me.PictureBox6.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(77, 18)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(54, 54)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox5.TabIndex = 103
        Me.PictureBox5.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(139, 18)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(54, 54)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox4.TabIndex = 102
        Me.PictureBox4.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(199, 18)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(54, 54)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox3.TabIndex = 101
        Me.PictureBox3.TabStop = False
        '
        'frmAdapter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(307, 280)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.Label3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmAdapter"
        Me.ShowIcon = False
        Me.Text = "frmAdapter"
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents PictureBox7 As PictureBox
    Friend WithEvents PictureBox8 As PictureBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents Chk_Bit7 As CheckBox
    Friend WithEvents Chk_Bit6 As CheckBox
    Friend WithEvents Chk_Bit5 As CheckBox
    Friend WithEvents Chk_Bit4 As CheckBox
    Friend WithEvents Chk_Bit3 As CheckBox
    Friend WithEvents Chk_Bit2 As CheckBox
    Friend WithEvents Chk_Bit1 As CheckBox
    Friend WithEvents Chk_Bit0 As CheckBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents PictureBox6 As PictureBox
    Friend WithEvents PictureBox5 As PictureBox
    Friend WithEvents PictureBox4 As PictureBox
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents Label2 As Label
End Class
