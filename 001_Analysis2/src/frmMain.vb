' Declares the main form's designer-side fields: Friend WithEvents controls for trace selection,
' equivalent-value entry, the calibration group with its channel checkboxes and steps, and
' context-menu marker commands, plus chart objects and a display thread. No field here has an
' initializer, so each stays Nothing until assigned.
Imports System.ComponentModel
Imports System.Threading

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared without a size, so it is Nothing until an array is assigned; indexing it earlier
    ''' throws NullReferenceException.
    ''' </summary>
    Private CalCh() As CheckBox

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents means assigning a new control to one of these fields moves any Handles-clause
    ''' event handlers onto that new control.
    ''' </summary>
    Friend WithEvents Chk_Trc_Real As CheckBox
    Friend WithEvents Btn_Trc_Imag As Button
    Friend WithEvents Chk_Trc_Imag As CheckBox
    Friend WithEvents Chk_Trc_Logmag As CheckBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Chk_Equivalent As CheckBox
    Friend WithEvents Text_Equivalent As TextBox
    Friend WithEvents Label_CalMethod As Label
    Friend WithEvents Btn_Ripple As Button
    Friend WithEvents Btn_Calibration As Button
    Friend WithEvents ApplicationToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Btn_Cal_Open As Button
    Friend WithEvents Btn_Cal_Short As Button
    Friend WithEvents Btn_Cal_Load As Button
    Friend WithEvents Btn_Cal_Done As Button
    Friend WithEvents CmbBox_Cal As ComboBox
    Friend WithEvents Chk_CalCollectively As CheckBox
    Friend WithEvents Chk_CalCH4 As CheckBox
    Friend WithEvents Chk_CalCH3 As CheckBox
    Friend WithEvents Chk_CalCH2 As CheckBox
    Friend WithEvents Chk_CalCH1 As CheckBox
    Friend WithEvents GrpBox_Cal As GroupBox
    Friend WithEvents Btn_Cal_Clear As Button
    Friend WithEvents PIOAdapterToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents MaxToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MinSearchToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ZeroDegSearchToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MkrToCenterToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PhaseToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ImagToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Btn_DLD As Button
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label

    '折れ線グラフに使用するオブジェクト
    Public dsp1 As ClsDsp       'GpCh1
    Public dsp2 As ClsDsp       'GpCh2

    ''' <summary>
    ''' Starts as Nothing like dsp1 and dsp2, but no channel is noted for it.
    ''' </summary>
    Public dspX As ClsDsp

    ''' <summary>
    ''' A Thread can be started only once, and a second Start throws ThreadStateException. WinForms
    ''' controls must not be touched directly from a thread other than the one that created them.
    ''' </summary>
    Public thrDisp As Thread

    'DicFreqUnitTable : 周波数単位と倍率辞書リスト
    'DicFreqFormatTable : 周波数単位と倍率辞書リスト(ファイル保存用)

End Class
