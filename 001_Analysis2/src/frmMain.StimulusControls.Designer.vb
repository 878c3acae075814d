Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents CmbBox_Stimulus_Unit As System.Windows.Forms.ComboBox
    Friend WithEvents Label_Stimulus_Start As System.Windows.Forms.Label
    Friend WithEvents Label_Stimulus_Stop As System.Windows.Forms.Label
    Friend WithEvents Label_Stimulus_Center As System.Windows.Forms.Label
    Friend WithEvents Label_Stimulus_Span As System.Windows.Forms.Label
    Friend WithEvents Label_Stimulus_Point As System.Windows.Forms.Label
    Friend WithEvents Label_Stimulus_Power1 As System.Windows.Forms.Label
    Friend WithEvents Label_Stimulus_Power2 As System.Windows.Forms.Label
    Friend WithEvents Label_Stimulus_Settling As System.Windows.Forms.Label
    Friend WithEvents Label_Stimulus_RBW As System.Windows.Forms.Label
    Friend WithEvents Label_Stimulus_Power1_Unit As System.Windows.Forms.Label
    Friend WithEvents Label_Stimulus_Power2_Unit As System.Windows.Forms.Label
    Friend WithEvents LabLabel_Stimulus_Settling_Unit As System.Windows.Forms.Label
    Friend WithEvents Text_Stimulus_Start As System.Windows.Forms.TextBox
    Friend WithEvents Text_Stimulus_Stop As System.Windows.Forms.TextBox
    Friend WithEvents Text_Stimulus_Center As System.Windows.Forms.TextBox
    Friend WithEvents Text_Stimulus_Span As System.Windows.Forms.TextBox
    Friend WithEvents Text_Stimulus_Point As System.Windows.Forms.TextBox
    Friend WithEvents Text_Stimulus_Power1 As System.Windows.Forms.TextBox
    Friend WithEvents Text_Stimulus_Power2 As System.Windows.Forms.TextBox
    Friend WithEvents Text_Stimulus_Settling As System.Windows.Forms.TextBox
    Friend WithEvents CmbBox_Rbw As System.Windows.Forms.ComboBox
    Friend WithEvents CmbBox_Stimulus_Span_Unit As System.Windows.Forms.ComboBox
    Friend WithEvents Label_Stimulus_Aperture As System.Windows.Forms.Label
    Friend WithEvents Chk_Pow2 As System.Windows.Forms.CheckBox
    Friend WithEvents Text_Stimulus_No As System.Windows.Forms.TextBox
    Friend WithEvents Text_Stimulus_Aperture As System.Windows.Forms.TextBox
    Friend WithEvents GrpBox_Stimulus As System.Windows.Forms.GroupBox
    Friend WithEvents Label_Stimulus_Start_Unit As System.Windows.Forms.Label
    Friend WithEvents Label_Stimulus_Center_Unit As System.Windows.Forms.Label
    Friend WithEvents Label_Stimulus_Stop_Unit As System.Windows.Forms.Label
    Friend WithEvents Chk_Cal As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents RdoBtn_Polar As System.Windows.Forms.RadioButton
    Friend WithEvents RdoBtn_Smith As System.Windows.Forms.RadioButton
    Friend WithEvents Btn_Trc_GrpDelay As System.Windows.Forms.Button
    Friend WithEvents Chk_Trc_Delay As System.Windows.Forms.CheckBox
    Friend WithEvents Btn_Trc_Phase As System.Windows.Forms.Button
    Friend WithEvents Chk_Trc_Phase As System.Windows.Forms.CheckBox
    Friend WithEvents Btn_Trc_Linmag As System.Windows.Forms.Button
    Friend WithEvents Chk_Trc_Linmag As System.Windows.Forms.CheckBox
    Friend WithEvents Btn_Trc_Logmag As System.Windows.Forms.Button
    Friend WithEvents Btn_Trc_SWR As System.Windows.Forms.Button
    Friend WithEvents Chk_Trc_SWR As System.Windows.Forms.CheckBox
    Friend WithEvents Btn_Trc_Real As System.Windows.Forms.Button

End Class
