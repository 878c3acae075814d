<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmElecLength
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
        Me.Chk_ElecLength = New System.Windows.Forms.CheckBox()
        Me.Chk_PortExt = New System.Windows.Forms.CheckBox()
        Me.Text_ElecLength = New System.Windows.Forms.TextBox()
        Me.Text_PortExt = New System.Windows.Forms.TextBox()
        Me.Label_ElecUnit = New System.Windows.Forms.Label()
        Me.Label_PortExtUnit = New System.Windows.Forms.Label()
        Me.Label_PortExt1 = New System.Windows.Forms.Label()
        Me.Label_VelocityFactor = New System.Windows.Forms.Label()
        Me.Text_VFactor = New System.Windows.Forms.TextBox()
        Me.Text_ElecDist = New System.Windows.Forms.TextBox()
        Me.Label_ElecDistUnit = New System.Windows.Forms.Label()
        Me.Radio_Dist = New System.Windows.Forms.RadioButton()
        Me.Radio_Time = New System.Windows.Forms.RadioButton()
        Me.SuspendLayout()
        '
        'Chk_ElecLength
        '
        Me.Chk_ElecLength.AutoSize = True
        Me.Chk_ElecLength.Location = New System.Drawing.Point(11, 12)
        Me.Chk_ElecLength.Name = "Chk_ElecLength"
        Me.Chk_ElecLength.Size = New System.Drawing.Size(162, 16)
        Me.Chk_ElecLength.TabIndex = 0
        Me.Chk_ElecLength.Text = "Electrical length correction"
        Me.Chk_ElecLength.UseVisualStyleBackColor = True
        '
        'Chk_PortExt
        '
        Me.Chk_PortExt.AutoSize = True
        Me.Chk_PortExt.Location = New System.Drawing.Point(11, 134)
        Me.Chk_PortExt.Name = "Chk_PortExt"
        Me.Chk_PortExt.Size = New System.Drawing.Size(98, 16)
        Me.Chk_PortExt.TabIndex = 1
        Me.Chk_PortExt.Text = "Port extension"
        Me.Chk_PortExt.UseVisualStyleBackColor = True
        '
        'Text_ElecLength
        '
        Me.Text_ElecLength.Location = New System.Drawing.Point(44, 45)
        Me.Text_ElecLength.Name = "Text_ElecLength"
        Me.Text_ElecLength.Size = New System.Drawing.Size(100, 19)
        Me.Text_ElecLength.TabIndex = 2
        Me.Text_ElecLength.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Text_PortExt
        '
        Me.Text_PortExt.Location = New System.Drawing.Point(44, 168)
        Me.Text_PortExt.Name = "Text_PortExt"
        Me.Text_PortExt.Size = New System.Drawing.Size(100, 19)
        Me.Text_PortExt.TabIndex = 3
        Me.Text_PortExt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label_ElecUnit
        '
        Me.Label_ElecUnit.AutoSize = True
        Me.Label_ElecUnit.Location = New System.Drawing.Point(150, 48)
        Me.Label_ElecUnit.Name = "Label_ElecUnit"
        Me.Label_ElecUnit.Size = New System.Drawing.Size(29, 12)
        Me.Label_ElecUnit.TabIndex = 4
        Me.Label_ElecUnit.Text = "psec"
        '
        'Label_PortExtUnit
        '
        Me.Label_PortExtUnit.AutoSize = True
        Me.Label_PortExtUnit.Location = New System.Drawing.Point(150, 175)
        Me.Label_PortExtUnit.Name = "Label_PortExtUnit"
        Me.Label_PortExtUnit.Size = New System.Drawing.Size(29, 12)
        Me.Label_PortExtUnit.TabIndex = 5
        Me.Label_PortExtUnit.Text = "psec"
        '
        'Label_PortExt1
        '
        Me.Label_PortExt1.AutoSize = True
        Me.Label_PortExt1.Location = New System.Drawing.Point(22, 153)
        Me.Label_PortExt1.Name = "Label_PortExt1"
        Me.Label_PortExt1.Size = New System.Drawing.Size(32, 12)
        Me.Label_PortExt1.TabIndex = 6
        Me.Label_PortExt1.Text = "Port1"
        '
        'Label_VelocityFactor
        '
        Me.Label_VelocityFactor.AutoSize = True
        Me.Label_VelocityFactor.Location = New System.Drawing.Point(22, 82)
        Me.Label_VelocityFactor.Name = "Label_VelocityFactor"
        Me.Label_VelocityFactor.Size = New System.Drawing.Size(84, 12)
        Me.Label_VelocityFactor.TabIndex = 7
        Me.Label_VelocityFactor.Text = "Velocity Factor"
        '
        'Text_VFactor
        '
        Me.Text_VFactor.Location = New System.Drawing.Point(44, 97)
        Me.Text_VFactor.Name = "Text_VFactor"
        Me.Text_VFactor.Size = New System.Drawing.Size(100, 19)
        Me.Text_VFactor.TabIndex = 8
        Me.Text_VFactor.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Text_ElecDist
        '
        Me.Text_ElecDist.Location = New System.Drawing.Point(44, 45)
        Me.Text_ElecDist.Name = "Text_ElecDist"
        Me.Text_ElecDist.Size = New System.Drawing.Size(100, 19)
        Me.Text_ElecDist.TabIndex = 9
        Me.Text_ElecDist.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label_ElecDistUnit
        '
        Me.Label_ElecDistUnit.AutoSize = True
        Me.Label_ElecDistUnit.Location = New System.Drawing.Point(150, 48)
        Me.Label_ElecDistUnit.Name = "Label_ElecDistUnit"
        Me.Label_ElecDistUnit.Size = New System.Drawing.Size(27, 12)
        Me.Label_ElecDistUnit.TabIndex = 10
        Me.Label_ElecDistUnit.Text = " mm"
        '
        'Radio_Dist
        '
        Me.Radio_Dist.AutoSize = True
        Me.Radio_Dist.Checked = True
        Me.Radio_Dist.Location = New System.Drawing.Point(197, 34)
        Me.Radio_Dist.Name = "Radio_Dist"
        Me.Radio_Dist.Size = New System.Drawing.Size(68, 16)
        Me.Radio_Dist.TabIndex = 11
        Me.Radio_Dist.TabStop = True
        Me.Radio_Dist.Text = "Distance"
        Me.Radio_Dist.UseVisualStyleBackColor = True
        '
        'Radio_Time
        '
        Me.Radio_Time.AutoSize = True
        Me.Radio_Time.Location = New System.Drawing.Point(197, 54)
        Me.Radio_Time.Name = "Radio_Time"
        Me.Radio_Time.Size = New System.Drawing.Size(48, 16)
        Me.Radio_Time.TabIndex = 12
        Me.Radio_Time.Text = "Time"
        Me.Radio_Time.UseVisualStyleBackColor = True
        '
        'frmElecLength
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 207)
        Me.Controls.Add(Me.Radio_Time)
        Me.Controls.Add(Me.Radio_Dist)
        Me.Controls.Add(Me.Label_ElecDistUnit)
        Me.Controls.Add(Me.Text_VFactor)
        Me.Controls.Add(Me.Label_VelocityFactor)
        Me.Controls.Add(Me.Label_PortExt1)
        Me.Controls.Add(Me.Label_PortExtUnit)
        Me.Controls.Add(Me.Label_ElecUnit)
        Me.Controls.Add(Me.Text_PortExt)
        Me.Controls.Add(Me.Chk_PortExt)
        Me.Controls.Add(Me.Chk_ElecLength)
        Me.Controls.Add(Me.Text_ElecDist)
        Me.Controls.Add(Me.Text_ElecLength)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmElecLength"
        Me.Text = "frmElecLength"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Chk_ElecLength As CheckBox
    Friend WithEvents Chk_PortExt As CheckBox
    Friend WithEvents Text_ElecLength As TextBox
    Friend WithEvents Text_PortExt As TextBox
    Friend WithEvents Label_ElecUnit As Label
    Friend WithEvents Label_PortExtUnit As Label
    Friend WithEvents Label_PortExt1 As Label
    Friend WithEvents Label_VelocityFactor As Label
    Friend WithEvents Text_VFactor As TextBox
    Friend WithEvents Text_ElecDist As TextBox
    Friend WithEvents Label_ElecDistUnit As Label
    Friend WithEvents Radio_Dist As RadioButton
    Friend WithEvents Radio_Time As RadioButton
End Class
