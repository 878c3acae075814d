<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form2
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
        Me.Button_Setup = New System.Windows.Forms.Button()
        Me.Button_Shutdown = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.comboRefBox0 = New System.Windows.Forms.ComboBox()
        Me.comboRefBox1 = New System.Windows.Forms.ComboBox()
        Me.comboRefBox2 = New System.Windows.Forms.ComboBox()
        Me.comboRefBox3 = New System.Windows.Forms.ComboBox()
        Me.comboRefBox4 = New System.Windows.Forms.ComboBox()
        Me.comboRefBox5 = New System.Windows.Forms.ComboBox()
        Me.comboRefBox6 = New System.Windows.Forms.ComboBox()
        Me.comboRefBox7 = New System.Windows.Forms.ComboBox()
        Me.comboPIBox0 = New System.Windows.Forms.ComboBox()
        Me.comboPIBox1 = New System.Windows.Forms.ComboBox()
        Me.comboPIBox2 = New System.Windows.Forms.ComboBox()
        Me.comboPIBox3 = New System.Windows.Forms.ComboBox()
        Me.comboPIBox4 = New System.Windows.Forms.ComboBox()
        Me.comboPIBox5 = New System.Windows.Forms.ComboBox()
        Me.comboPIBox6 = New System.Windows.Forms.ComboBox()
        Me.comboPIBox7 = New System.Windows.Forms.ComboBox()
        Me.labelBoard0 = New System.Windows.Forms.Label()
        Me.labelBoard1 = New System.Windows.Forms.Label()
        Me.labelBoard2 = New System.Windows.Forms.Label()
        Me.labelBoard3 = New System.Windows.Forms.Label()
        Me.labelBoard4 = New System.Windows.Forms.Label()
        Me.labelBoard5 = New System.Windows.Forms.Label()
        Me.labelBoard6 = New System.Windows.Forms.Label()
        Me.labelBoard7 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Button_Setup
        '
        Me.Button_Setup.Location = New System.Drawing.Point(19, 27)
        Me.Button_Setup.Name = "Button_Setup"
        Me.Button_Setup.Size = New System.Drawing.Size(75, 23)
        Me.Button_Setup.TabIndex = 0
        Me.Button_Setup.Text = "Start Up"
        Me.Button_Setup.UseVisualStyleBackColor = True
        '
        'Button_Shutdown
        '
        Me.Button_Shutdown.Location = New System.Drawing.Point(19, 84)
        Me.Button_Shutdown.Name = "Button_Shutdown"
        Me.Button_Shutdown.Size = New System.Drawing.Size(75, 23)
        Me.Button_Shutdown.TabIndex = 1
        Me.Button_Shutdown.Text = "Shutdown"
        Me.Button_Shutdown.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(131, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 12)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "10MHz Ref"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(139, 73)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "PI Circuit"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(131, 128)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 12)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "10MHz Ref"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(139, 154)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 12)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "PI Circuit"
        '
        'comboRefBox0
        '
        Me.comboRefBox0.FormattingEnabled = True
        Me.comboRefBox0.Location = New System.Drawing.Point(202, 39)
        Me.comboRefBox0.Name = "comboRefBox0"
        Me.comboRefBox0.Size = New System.Drawing.Size(59, 20)
        Me.comboRefBox0.TabIndex = 6
        '
        'comboRefBox1
        '
        Me.comboRefBox1.FormattingEnabled = True
        Me.comboRefBox1.Location = New System.Drawing.Point(267, 39)
        Me.comboRefBox1.Name = "comboRefBox1"
        Me.comboRefBox1.Size = New System.Drawing.Size(59, 20)
        Me.comboRefBox1.TabIndex = 7
        '
        'comboRefBox2
        '
        Me.comboRefBox2.FormattingEnabled = True
        Me.comboRefBox2.Location = New System.Drawing.Point(333, 39)
        Me.comboRefBox2.Name = "comboRefBox2"
        Me.comboRefBox2.Size = New System.Drawing.Size(59, 20)
        Me.comboRefBox2.TabIndex = 8
        '
        'comboRefBox3
        '
        Me.comboRefBox3.FormattingEnabled = True
        Me.comboRefBox3.Location = New System.Drawing.Point(398, 39)
        Me.comboRefBox3.Name = "comboRefBox3"
        Me.comboRefBox3.Size = New System.Drawing.Size(59, 20)
        Me.comboRefBox3.TabIndex = 9
        '
        'comboRefBox4
        '
        Me.comboRefBox4.FormattingEnabled = True
        Me.comboRefBox4.Location = New System.Drawing.Point(202, 120)
        Me.comboRefBox4.Name = "comboRefBox4"
        Me.comboRefBox4.Size = New System.Drawing.Size(59, 20)
        Me.comboRefBox4.TabIndex = 10
        '
        'comboRefBox5
        '
        Me.comboRefBox5.FormattingEnabled = True
        Me.comboRefBox5.Location = New System.Drawing.Point(267, 120)
        Me.comboRefBox5.Name = "comboRefBox5"
        Me.comboRefBox5.Size = New System.Drawing.Size(59, 20)
        Me.comboRefBox5.TabIndex = 11
        '
        'comboRefBox6
        '
        Me.comboRefBox6.FormattingEnabled = True
        Me.comboRefBox6.Location = New System.Drawing.Point(333, 120)
        Me.comboRefBox6.Name = "comboRefBox6"
        Me.comboRefBox6.Size = New System.Drawing.Size(59, 20)
        Me.comboRefBox6.TabIndex = 12
        '
        'comboRefBox7
        '
        Me.comboRefBox7.FormattingEnabled = True
        Me.comboRefBox7.Location = New System.Drawing.Point(398, 120)
        Me.comboRefBox7.Name = "comboRefBox7"
        Me.comboRefBox7.Size = New System.Drawing.Size(59, 20)
        Me.comboRefBox7.TabIndex = 13
        '
        'comboPIBox0
        '
        Me.comboPIBox0.FormattingEnabled = True
        Me.comboPIBox0.Location = New System.Drawing.Point(202, 65)
        Me.comboPIBox0.Name = "comboPIBox0"
        Me.comboPIBox0.Size = New System.Drawing.Size(59, 20)
        Me.comboPIBox0.TabIndex = 14
        '
        'comboPIBox1
        '
        Me.comboPIBox1.FormattingEnabled = True
        Me.comboPIBox1.Location = New System.Drawing.Point(268, 65)
        Me.comboPIBox1.Name = "comboPIBox1"
        Me.comboPIBox1.Size = New System.Drawing.Size(59, 20)
        Me.comboPIBox1.TabIndex = 15
        '
        'comboPIBox2
        '
        Me.comboPIBox2.FormattingEnabled = True
        Me.comboPIBox2.Location = New System.Drawing.Point(333, 65)
        Me.comboPIBox2.Name = "comboPIBox2"
        Me.comboPIBox2.Size = New System.Drawing.Size(59, 20)
        Me.comboPIBox2.TabIndex = 16
        '
        'comboPIBox3
        '
        Me.comboPIBox3.FormattingEnabled = True
        Me.comboPIBox3.Location = New System.Drawing.Point(398, 65)
        Me.comboPIBox3.Name = "comboPIBox3"
        Me.comboPIBox3.Size = New System.Drawing.Size(59, 20)
        Me.comboPIBox3.TabIndex = 17
        '
        'comboPIBox4
        '
        Me.comboPIBox4.FormattingEnabled = True
        Me.comboPIBox4.Location = New System.Drawing.Point(202, 146)
        Me.comboPIBox4.Name = "comboPIBox4"
        Me.comboPIBox4.Size = New System.Drawing.Size(59, 20)
        Me.comboPIBox4.TabIndex = 18
        '
        'comboPIBox5
        '
        Me.comboPIBox5.FormattingEnabled = True
        Me.comboPIBox5.Location = New System.Drawing.Point(268, 146)
        Me.comboPIBox5.Name = "comboPIBox5"
        Me.comboPIBox5.Size = New System.Drawing.Size(59, 20)
        Me.comboPIBox5.TabIndex = 19
        '
        'comboPIBox6
        '
        Me.comboPIBox6.FormattingEnabled = True
        Me.comboPIBox6.Location = New System.Drawing.Point(333, 146)
        Me.comboPIBox6.Name = "comboPIBox6"
        Me.comboPIBox6.Size = New System.Drawing.Size(59, 20)
        Me.comboPIBox6.TabIndex = 20
        '
        'comboPIBox7
        '
        Me.comboPIBox7.FormattingEnabled = True
        Me.comboPIBox7.Location = New System.Drawing.Point(398, 146)
        Me.comboPIBox7.Name = "comboPIBox7"
        Me.comboPIBox7.Size = New System.Drawing.Size(59, 20)
        Me.comboPIBox7.TabIndex = 21
        '
        'labelBoard0
        '
        Me.labelBoard0.AutoSize = True
        Me.labelBoard0.Location = New System.Drawing.Point(210, 24)
        Me.labelBoard0.Name = "labelBoard0"
        Me.labelBoard0.Size = New System.Drawing.Size(38, 12)
        Me.labelBoard0.TabIndex = 22
        Me.labelBoard0.Text = "Label5"
        '
        'labelBoard1
        '
        Me.labelBoard1.AutoSize = True
        Me.labelBoard1.Location = New System.Drawing.Point(279, 24)
        Me.labelBoard1.Name = "labelBoard1"
        Me.labelBoard1.Size = New System.Drawing.Size(38, 12)
        Me.labelBoard1.TabIndex = 23
        Me.labelBoard1.Text = "Label6"
        '
        'labelBoard2
        '
        Me.labelBoard2.AutoSize = True
        Me.labelBoard2.Location = New System.Drawing.Point(345, 24)
        Me.labelBoard2.Name = "labelBoard2"
        Me.labelBoard2.Size = New System.Drawing.Size(38, 12)
        Me.labelBoard2.TabIndex = 24
        Me.labelBoard2.Text = "Label7"
        '
        'labelBoard3
        '
        Me.labelBoard3.AutoSize = True
        Me.labelBoard3.Location = New System.Drawing.Point(406, 24)
        Me.labelBoard3.Name = "labelBoard3"
        Me.labelBoard3.Size = New System.Drawing.Size(38, 12)
        Me.labelBoard3.TabIndex = 25
        Me.labelBoard3.Text = "Label8"
        '
        'labelBoard4
        '
        Me.labelBoard4.AutoSize = True
        Me.labelBoard4.Location = New System.Drawing.Point(210, 105)
        Me.labelBoard4.Name = "labelBoard4"
        Me.labelBoard4.Size = New System.Drawing.Size(38, 12)
        Me.labelBoard4.TabIndex = 26
        Me.labelBoard4.Text = "Label9"
        '
        'labelBoard5
        '
        Me.labelBoard5.AutoSize = True
        Me.labelBoard5.Location = New System.Drawing.Point(279, 105)
        Me.labelBoard5.Name = "labelBoard5"
        Me.labelBoard5.Size = New System.Drawing.Size(44, 12)
        Me.labelBoard5.TabIndex = 27
        Me.labelBoard5.Text = "Label10"
        '
        'labelBoard6
        '
        Me.labelBoard6.AutoSize = True
        Me.labelBoard6.Location = New System.Drawing.Point(345, 105)
        Me.labelBoard6.Name = "labelBoard6"
        Me.labelBoard6.Size = New System.Drawing.Size(44, 12)
        Me.labelBoard6.TabIndex = 28
        Me.labelBoard6.Text = "Label11"
        '
        'labelBoard7
        '
        Me.labelBoard7.AutoSize = True
        Me.labelBoard7.Location = New System.Drawing.Point(406, 105)
        Me.labelBoard7.Name = "labelBoard7"
        Me.labelBoard7.Size = New System.Drawing.Size(44, 12)
        Me.labelBoard7.TabIndex = 29
        Me.labelBoard7.Text = "Label12"
        '
        'Form2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(484, 191)
        Me.Controls.Add(Me.labelBoard7)
        Me.Controls.Add(Me.labelBoard6)
        Me.Controls.Add(Me.labelBoard5)
        Me.Controls.Add(Me.labelBoard4)
        Me.Controls.Add(Me.labelBoard3)
        Me.Controls.Add(Me.labelBoard2)
        Me.Controls.Add(Me.labelBoard1)
        Me.Controls.Add(Me.labelBoard0)
        Me.Controls.Add(Me.comboPIBox7)
        Me.Controls.Add(Me.comboPIBox6)
        Me.Controls.Add(Me.comboPIBox5)
        Me.Controls.Add(Me.comboPIBox4)
        Me.Controls.Add(Me.comboPIBox3)
        Me.Controls.Add(Me.comboPIBox2)
        Me.Controls.Add(Me.comboPIBox1)
        Me.Controls.Add(Me.comboPIBox0)
        Me.Controls.Add(Me.comboRefBox7)
        Me.Controls.Add(Me.comboRefBox6)
        Me.Controls.Add(Me.comboRefBox5)
        Me.Controls.Add(Me.comboRefBox4)
        Me.Controls.Add(Me.comboRefBox3)
        Me.Controls.Add(Me.comboRefBox2)
        Me.Controls.Add(Me.comboRefBox1)
        Me.Controls.Add(Me.comboRefBox0)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button_Shutdown)
        Me.Controls.Add(Me.Button_Setup)
        Me.Name = "Form2"
        Me.Text = "Sample (VB)"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button_Setup As System.Windows.Forms.Button
    Friend WithEvents Button_Shutdown As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents comboRefBox0 As System.Windows.Forms.ComboBox
    Friend WithEvents comboRefBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents comboRefBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents comboRefBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents comboRefBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents comboRefBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents comboRefBox6 As System.Windows.Forms.ComboBox
    Friend WithEvents comboRefBox7 As System.Windows.Forms.ComboBox
    Friend WithEvents comboPIBox0 As System.Windows.Forms.ComboBox
    Friend WithEvents comboPIBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents comboPIBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents comboPIBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents comboPIBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents comboPIBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents comboPIBox6 As System.Windows.Forms.ComboBox
    Friend WithEvents comboPIBox7 As System.Windows.Forms.ComboBox
    Friend WithEvents labelBoard0 As System.Windows.Forms.Label
    Friend WithEvents labelBoard1 As System.Windows.Forms.Label
    Friend WithEvents labelBoard2 As System.Windows.Forms.Label
    Friend WithEvents labelBoard3 As System.Windows.Forms.Label
    Friend WithEvents labelBoard4 As System.Windows.Forms.Label
    Friend WithEvents labelBoard5 As System.Windows.Forms.Label
    Friend WithEvents labelBoard6 As System.Windows.Forms.Label
    Friend WithEvents labelBoard7 As System.Windows.Forms.Label

End Class
