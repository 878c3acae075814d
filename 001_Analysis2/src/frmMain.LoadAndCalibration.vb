' Wires the calibration and trace controls of the main form to the analyzer object Bna(BdId) and
' sets the form up when it loads. The calibration handlers share one pattern: act on the current
' channel, then, when Chk_CalCollectively is checked, switch Bna(BdId).Ch to each ticked channel
' box in CalCh, repeat the action, and restore the original channel. Every calibration handler
' ends with Get_stim(). On load, the form reads an INI file beside the executable, fills the combo
' boxes, and restores the trace check boxes. Each trace check box then writes its state back to
' the same INI file whenever it changes.
Imports System.Text
Imports System.Threading
Imports System.IO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private thisLock As New Object()
    ''' <summary>
    ''' Replaced in frmMain_Load by the designer's PictBox_Rectangular, so the PictureBox created
    ''' here is not the one drawn on.
    ''' </summary>
    Dim pict1 As New PictureBox
    Dim pict2 As New PictureBox
    Private thrDispFlg As Boolean = False


    ''' <summary>
    ''' The key-to-text pairs match the texts that frmMain_Load puts in the span-unit combo box,
    ''' which include ppm as well as the three frequency units.
    ''' </summary>
    Public DicFreqUnitTable = New Dictionary(Of ENumFreqUnitIndex, String) From {
        {ENumFreqUnitIndex.GHz, "GHz"},
        {ENumFreqUnitIndex.MHz, "MHz"},
        {ENumFreqUnitIndex.KHz, "kHz"},
        {ENumFreqUnitIndex.ppm, "ppm"}
    }
    ''' <summary>
    ''' Each unit gets enough optional decimals to show 0.1 Hz: 10 decimals of GHz, 7 of MHz and 4
    ''' of kHz are each 1e-10 GHz. For example, 1234.5 MHz formats as "1234.5". There is no ppm
    ''' entry, so only the three frequency units can be looked up.
    ''' </summary>
    Public DicFreqFormatTable = New Dictionary(Of ENumFreqUnitIndex, String) From {
        {ENumFreqUnitIndex.GHz, "#0.0#########"},
        {ENumFreqUnitIndex.MHz, "#0.0######"},
        {ENumFreqUnitIndex.KHz, "#0.0###"}
    }
    Public frm As New frmCalibrations

#Region "Main Form"

    ''' <summary>
    ''' CalCh is filled right after InitializeComponent because the check boxes exist only from then
    ''' on. Its order is CH1 to CH4, and every collective loop walks it in that order.
    ''' </summary>
    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        CalCh = {Chk_CalCH1, Chk_CalCH2, Chk_CalCH3, Chk_CalCH4}
    End Sub

    ''' <summary>
    ''' Stores the chosen index on the current channel first. With collective mode on, it then
    ''' copies the same index to each ticked channel.
    ''' </summary>
    Private Sub CmbBox_Cal_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbBox_Cal.SelectedIndexChanged
        If Bna(BdId) Is Nothing Then Exit Sub

        Dim method As Integer = CmbBox_Cal.SelectedIndex
        Bna(BdId).Cal.Method = method

        If Chk_CalCollectively.Checked Then
            Dim chBuf As Integer
            Dim orgch As Integer
            orgch = Bna(BdId).Ch
            ' A box is skipped only when its number equals the channel the device is on at that
            ' moment, which changes as the loop advances. For example, starting on CH2 with CH1
            ' and CH3 ticked, the device goes to 1, then to 3, and is finally restored to 2.
            For Each chk As CheckBox In CalCh
                Dim regexObj As New System.Text.RegularExpressions.Regex("[^0-9]")
                If chk.Checked Then
                    ' The channel number comes from the box text with every non-digit removed, so
                    ' "CH3" gives 3. A text with no digit leaves "", and Integer.Parse then throws
                    ' a FormatException.
                    chBuf = Integer.Parse(regexObj.Replace(chk.Text, ""))
                    If Bna(BdId).Ch <> chBuf Then
                        Bna(BdId).Ch = chBuf
                        Bna(BdId).Cal.Method = method
                    End If
                End If
            Next
            If Bna(BdId).Ch <> orgch Then
                Bna(BdId).Ch = orgch
            End If
        End If
        Get_stim()
    End Sub

    ''' <summary>
    ''' The channel boxes are only editable while collective mode is checked. Turning collective
    ''' mode on asks for confirmation before it touches any calibration.
    ''' </summary>
    Private Sub Chk_CalCollectively_Click(sender As Object, e As EventArgs) Handles Chk_CalCollectively.Click
        If Bna(BdId) Is Nothing Then Exit Sub
        For Each chk As CheckBox In CalCh
            chk.Enabled = Chk_CalCollectively.Checked
        Next
        If Chk_CalCollectively.Checked AndAlso MessageBox.Show("All channels are current calibration method will be." & vbCrLf & "And Clear calibration.", "Calibration", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
            Dim chBuf As Integer
            Dim orgch As Integer
            orgch = Bna(BdId).Ch
            Dim method As Integer = Bna(BdId).Cal.Method
            For Each chk As CheckBox In CalCh
                ' Every box is ticked here, so the loop goes through all four channels. The
                ' current channel is skipped only while it equals the last channel switched to;
                ' for example, starting on CH1, only CH2 to CH4 are cleared and given the method.
                chk.Checked = True
                Dim regexObj As New System.Text.RegularExpressions.Regex("[^0-9]")
                If chk.Checked Then
                    chBuf = Integer.Parse(regexObj.Replace(chk.Text, ""))
                    If Bna(BdId).Ch <> chBuf Then
                        Bna(BdId).Ch = chBuf
                        Bna(BdId).Cal.Delete()
                        Bna(BdId).Cal.Method = method
                        Bna(BdId).Cal.Delete()
                    End If
                End If
            Next
            If Bna(BdId).Ch <> orgch Then
                Bna(BdId).Ch = orgch
            End If
        End If
        ' Get_stim() runs even if the user answers No or collective mode was just turned off.
        Get_stim()
    End Sub

    ''' <summary>
    ''' Setting Checked from code does not raise Chk_Cal_Click, so Cal.OnOff is not changed by this
    ''' line. Delete() is then applied to the current channel, and to every ticked channel when
    ''' collective mode is on.
    ''' </summary>
    Private Sub Btn_Cal_Clear_Click(sender As Object, e As EventArgs) Handles Btn_Cal_Clear.Click
        If Bna(BdId) Is Nothing Then Exit Sub

        Chk_Cal.Checked = False
        Bna(BdId).Cal.Delete()
        If Chk_CalCollectively.Checked Then
            Dim chBuf As Integer
            Dim orgch As Integer
            orgch = Bna(BdId).Ch
            For Each chk As CheckBox In CalCh
                Dim regexObj As New System.Text.RegularExpressions.Regex("[^0-9]")
                If chk.Checked Then
                    chBuf = Integer.Parse(regexObj.Replace(chk.Text, ""))
                    If Bna(BdId).Ch <> chBuf Then
                        Bna(BdId).Ch = chBuf
                        Bna(BdId).Cal.Delete()
                    End If
                End If
            Next
            If Bna(BdId).Ch <> orgch Then
                Bna(BdId).Ch = orgch
            End If
        End If
        Get_stim()
    End Sub

    Private Sub Chk_Cal_Click(sender As Object, e As EventArgs) Handles Chk_Cal.Click
        If Bna(BdId) Is Nothing Then Exit Sub

        ' The check state maps to the integer 1 for on and 0 for off.
        Bna(BdId).Cal.OnOff = If(Chk_Cal.Checked, 1, 0)
        Get_stim()
    End Sub

    ''' <summary>
    ''' Index 0 of CmbBox_Cal is "Norm", so in that mode the Open button records a normalization
    ''' instead of an open standard. The same choice is then repeated for each ticked channel.
    ''' </summary>
    Private Sub Btn_Cal_Open_Click(sender As Object, e As EventArgs) Handles Btn_Cal_Open.Click
        If Bna(BdId) Is Nothing Then Exit Sub

        If CmbBox_Cal.SelectedIndex = 0 Then
            Bna(BdId).Cal.ExeNormalize()
        Else
            Bna(BdId).Cal.ExeOpen()
        End If
        If Chk_CalCollectively.Checked Then
            Dim chBuf As Integer
            Dim orgch As Integer
            orgch = Bna(BdId).Ch
            For Each chk As CheckBox In CalCh
                Dim regexObj As New System.Text.RegularExpressions.Regex("[^0-9]")
                If chk.Checked Then
                    chBuf = Integer.Parse(regexObj.Replace(chk.Text, ""))
                    ' Unlike the earlier handlers, this compares against orgch, which never
                    ' changes in the loop. The starting channel, already handled above, is
                    ' therefore skipped in every case.
                    If orgch <> chBuf Then
                        Bna(BdId).Ch = chBuf
                        If CmbBox_Cal.SelectedIndex = 0 Then
                            Bna(BdId).Cal.ExeNormalize()
                        Else
                            Bna(BdId).Cal.ExeOpen()
                        End If
                    End If
                End If
            Next
            If Bna(BdId).Ch <> orgch Then
                Bna(BdId).Ch = orgch
            End If
        End If
        Get_stim()
    End Sub

    Private Sub Btn_Cal_Short_Click(sender As Object, e As EventArgs) Handles Btn_Cal_Short.Click
        If Bna(BdId) Is Nothing Then Exit Sub
        ' Short, Load and Done have no meaning in "Norm" mode (index 0), so they return without
        ' touching the device.
        If CmbBox_Cal.SelectedIndex = 0 Then Exit Sub

        Bna(BdId).Cal.ExeShort()
        If Chk_CalCollectively.Checked Then
            Dim chBuf As Integer
            Dim orgch As Integer
            orgch = Bna(BdId).Ch
            For Each chk As CheckBox In CalCh
                Dim regexObj As New System.Text.RegularExpressions.Regex("[^0-9]")
                If chk.Checked Then
                    chBuf = Integer.Parse(regexObj.Replace(chk.Text, ""))
                    If orgch <> chBuf Then
                        Bna(BdId).Ch = chBuf
                        Bna(BdId).Cal.ExeShort()
                    End If
                End If
            Next
            If Bna(BdId).Ch <> orgch Then
                Bna(BdId).Ch = orgch
            End If
        End If
        Get_stim()
    End Sub

    Private Sub Btn_Cal_Load_Click(sender As Object, e As EventArgs) Handles Btn_Cal_Load.Click
        If Bna(BdId) Is Nothing Then Exit Sub
        If CmbBox_Cal.SelectedIndex = 0 Then Exit Sub

        Bna(BdId).Cal.ExeLoad()
        If Chk_CalCollectively.Checked Then
            Dim chBuf As Integer
            Dim orgch As Integer
            orgch = Bna(BdId).Ch
            For Each chk As CheckBox In CalCh
                Dim regexObj As New System.Text.RegularExpressions.Regex("[^0-9]")
                If chk.Checked Then
                    chBuf = Integer.Parse(regexObj.Replace(chk.Text, ""))
                    If orgch <> chBuf Then
                        Bna(BdId).Ch = chBuf
                        Bna(BdId).Cal.ExeLoad()
                    End If
                End If
            Next
            If Bna(BdId).Ch <> orgch Then
                Bna(BdId).Ch = orgch
            End If
        End If
        Get_stim()
    End Sub

    ''' <summary>
    ''' The guard reads the acquire state of the current channel only. If that state is not
    ''' BIS_CAL_ACQ_ALL, the handler returns early and nothing is finished or refreshed.
    ''' </summary>
    Private Sub Btn_Cal_Done_Click(sender As Object, e As EventArgs) Handles Btn_Cal_Done.Click
        If Bna(BdId) Is Nothing Then Exit Sub
        If CmbBox_Cal.SelectedIndex = 0 Then Exit Sub
        If Bna(BdId).Cal.Acqure <> ClsBNA.mcrCalAcquire.BIS_CAL_ACQ_ALL Then Exit Sub

        Bna(BdId).Cal.ExeDone()
        If Chk_CalCollectively.Checked Then
            Dim chBuf As Integer
            Dim orgch As Integer
            orgch = Bna(BdId).Ch
            For Each chk As CheckBox In CalCh
                Dim regexObj As New System.Text.RegularExpressions.Regex("[^0-9]")
                If chk.Checked Then
                    chBuf = Integer.Parse(regexObj.Replace(chk.Text, ""))
                    If orgch <> chBuf Then
                        Bna(BdId).Ch = chBuf
                        Bna(BdId).Cal.ExeDone()
                    End If
                End If
            Next
            If Bna(BdId).Ch <> orgch Then
                Bna(BdId).Ch = orgch
            End If
        End If
        Get_stim()
    End Sub

    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        pict1 = PictBox_Rectangular
        pict2 = PictBox_Polar

        ' The INI file is named after the executable and lives in its folder, so dir\Prog.exe
        ' reads dir\Prog.ini. If no IP key is set, the connection address defaults to the loopback
        ' address.
        Dim tmpPath As String = System.IO.Path.GetDirectoryName(Application.ExecutablePath)
        Dim tmpProgfile As String = System.IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath)
        Ini = New ClsIni(tmpPath & String.Format("\{0}.ini", tmpProgfile))
        Dim tmpIniString As String = Ini.GetProfileString("SYSTEM", "IP", "127.0.0.1")
        Text_Connection_IP_Address.Text = tmpIniString

        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle

        ' Clears every analyzer slot, so each handler's "Is Nothing" guard makes it do nothing
        ' until a board is connected.
        For Ix As Integer = 0 To Bna.Length - 1
            Bna(Ix) = Nothing
        Next

        '   start
        Call Make_CmbBox_Rbw_List(CmbBox_Rbw, True)

        CmbBox_Trc1.Items.Clear()

        ' The board numbers offered are 0 to 8.
        For i As Integer = 0 To 8
            CmbBox_Connection_Board_No.Items.Add(i.ToString)
        Next

        CmbBox_Ch.Items.Clear()
        CmbBox_Ch.Items.AddRange("CH1 CH2 CH3 CH4".Split)
        CmbBox_Ch.SelectedIndex = 0

        CmbBox_Trc1.Items.Clear()
        CmbBox_Trc1.Items.AddRange(New Object() {"Logmag", "Linmag", "Phase", "Grp Delay", "SWR", "REAL", "IMAG"})
        CmbBox_Trc1.SelectedIndex = 0

        Label_MkrTergetTrace.Text = CmbBox_Trc1.SelectedItem
        Label_MkrTergetTraceScale.Text = Label_MkrTergetTrace.Text

        Call SetUnderLineButton(Btn_Trc_Logmag)

        CmbBox_Conv.Items.Clear()
        CmbBox_Conv.Items.AddRange(New Object() {"OFF", "Z: TRAN", "Y: TRAN", "Z: REFL", "Y: REFL", "1/S"})
        CmbBox_Conv.SelectedIndex = 0

        CmbBox_Cal.Items.Clear()
        CmbBox_Cal.Items.AddRange(New Object() {"Norm", "Trans", "1 Port"})
        CmbBox_Cal.SelectedIndex = 0

        ' The stored value is used directly as a list index. The default "1" selects MHz, and a
        ' value that is not a number or is outside the list throws.
        tmpIniString = Ini.GetProfileString("STIMULUS", "SPAN_UNIT", "1")
        CmbBox_Stimulus_Span_Unit.Items.Clear()
        CmbBox_Stimulus_Span_Unit.Items.AddRange("GHz MHz kHz ppm".Split)
        CmbBox_Stimulus_Span_Unit.SelectedIndex = Integer.Parse(tmpIniString)

        tmpIniString = Ini.GetProfileString("STIMULUS", "CENT_UNIT", "1")
        CmbBox_Stimulus_Unit.Items.Clear()
        CmbBox_Stimulus_Unit.Items.AddRange("GHz MHz kHz".Split)
        CmbBox_Stimulus_Unit.SelectedIndex = Integer.Parse(tmpIniString)

        Label_Stimulus_Start_Unit.Text = CmbBox_Stimulus_Unit.SelectedItem
        Label_Stimulus_Stop_Unit.Text = Label_Stimulus_Start_Unit.Text
        Label_Stimulus_Center_Unit.Text = Label_Stimulus_Start_Unit.Text

        CmbBox_Scale1_Ref_Unit.Items.Clear()
        CmbBox_Scale1_Ref_Unit.Items.AddRange(New Object() {" s", " m", " u", " n", " p"})
        CmbBox_Scale1_Ref_Unit.SelectedIndex = 0
        ' The division unit list is a copy of the reference unit prefixes. Index 2 selects " u".
        CmbBox_Scale1_Div_Unit.Items.AddRange((From obj As Object In CmbBox_Scale1_Ref_Unit.Items Select obj).ToArray)
        CmbBox_Scale1_Ref_Unit.SelectedIndex = 0
        CmbBox_Scale1_Div_Unit.SelectedIndex = 2

        tmpIniString = Ini.GetProfileString("STIMULUS", "MKR_UNIT", "1")
        CmbBox_Mkr_Unit.Items.Clear()
        CmbBox_Mkr_Unit.Items.AddRange("GHz MHz kHz".Split)
        CmbBox_Mkr_Unit.SelectedIndex = Integer.Parse(tmpIniString)

        dspFormTitle()
        dspFormInit()

        dsp1 = New ClsDsp(pict1, 8, 8, 114)
        dsp2 = New ClsDsp(pict2, 8, 8, 10)

        CmbBox_Connection_Board_No.SelectedIndex = 0
        CmbBox_Connection_Board_No.Focus()

        Timer1.Interval = 3000
        Timer1.Start()
        Timer1.Enabled = True

        ' The INI text "True" or "False" is converted to Boolean by Visual Basic. Setting Checked
        ' fires the CheckedChanged handlers below, and because Ini already exists they write the
        ' same value straight back.
        Chk_Trc_Logmag.Checked = Ini.GetProfileString("TRACE", "LOGMAG", True)
        Chk_Trc_Linmag.Checked = Ini.GetProfileString("TRACE", "LINMAG", False)
        Chk_Trc_Phase.Checked = Ini.GetProfileString("TRACE", "PHASE", True)
        Chk_Trc_Delay.Checked = Ini.GetProfileString("TRACE", "DELAY", False)
        Chk_Trc_SWR.Checked = Ini.GetProfileString("TRACE", "SWR", False)
        Chk_Trc_Real.Checked = Ini.GetProfileString("TRACE", "REAL", False)
        Chk_Trc_Imag.Checked = Ini.GetProfileString("TRACE", "IMAG", False)

        Me.Show()
    End Sub

    ''' <summary>
    ''' Removing the handler first keeps Items.Clear and the refill from calling
    ''' CmbBox_Rbw_SelectedIndexChanged. Note that the handler is always removed and re-added on
    ''' CmbBox_Rbw, whichever box cb is. The 23 entries run from 15 kHz at index 0 down to 10 Hz at
    ''' index 22, padded to six characters so the texts line up.
    ''' </summary>
    Public Sub Make_CmbBox_Rbw_List(ByRef cb As ComboBox, ByVal product As Boolean)

        RemoveHandler CmbBox_Rbw.SelectedIndexChanged, AddressOf CmbBox_Rbw_SelectedIndexChanged

        cb.Items.Clear()
        With cb
            .Items.Add(" 15kHz")
            .Items.Add(" 10kHz")
            .Items.Add("  7kHz")
            .Items.Add("  5kHz")
            .Items.Add("  4kHz")
            .Items.Add("  3kHz")
            .Items.Add("  2kHz")
            .Items.Add("1.5kHz")
            .Items.Add("  1kHz")
            .Items.Add(" 700Hz")
            .Items.Add(" 500Hz")
            .Items.Add(" 400Hz")
            .Items.Add(" 300Hz")
            .Items.Add(" 200Hz")
            .Items.Add(" 150Hz")
            .Items.Add(" 100Hz")
            .Items.Add("  70Hz")
            .Items.Add("  50Hz")
            .Items.Add("  40Hz")
            .Items.Add("  30Hz")
            .Items.Add("  20Hz")
            .Items.Add("  15Hz")
            .Items.Add("  10Hz")
        End With
        AddHandler CmbBox_Rbw.SelectedIndexChanged, AddressOf CmbBox_Rbw_SelectedIndexChanged

    End Sub

#End Region

#Region "Trace和Calibration"

    ''' <summary>
    ''' Each trace check box keeps its own key in the TRACE section. The Nothing check covers
    ''' changes made before frmMain_Load creates Ini.
    ''' </summary>
    Private Sub Chk_Trc_Logmag_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Trc_Logmag.CheckedChanged
        If Ini IsNot Nothing Then Ini.WriteProfileString("TRACE", "LOGMAG", Chk_Trc_Logmag.Checked)
    End Sub

    Private Sub Chk_Trc_Linmag_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Trc_Linmag.CheckedChanged
        If Ini IsNot Nothing Then Ini.WriteProfileString("TRACE", "LINMAG", Chk_Trc_Linmag.Checked)
    End Sub

    Private Sub Chk_Trc_Phase_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Trc_Phase.CheckedChanged
        If Ini IsNot Nothing Then Ini.WriteProfileString("TRACE", "PHASE", Chk_Trc_Phase.Checked)
    End Sub

    Private Sub Chk_Trc_Delay_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Trc_Delay.CheckedChanged
        If Ini IsNot Nothing Then Ini.WriteProfileString("TRACE", "DELAY", Chk_Trc_Delay.Checked)
    End Sub

    Private Sub Chk_Trc_SWR_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Trc_SWR.CheckedChanged
        If Ini IsNot Nothing Then Ini.WriteProfileString("TRACE", "SWR", Chk_Trc_SWR.Checked)
    End Sub

    Private Sub Chk_Trc_Real_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Trc_Real.CheckedChanged
        If Ini IsNot Nothing Then Ini.WriteProfileString("TRACE", "REAL", Chk_Trc_Real.Checked)
    End Sub

    Private Sub Chk_Trc_Imag_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Trc_Imag.CheckedChanged
        If Ini IsNot Nothing Then Ini.WriteProfileString("TRACE", "IMAG", Chk_Trc_Imag.Checked)
    End Sub

#End Region

#Region "Display"
    ''' <summary>
    ''' Builds the title as the entry assembly name plus Major.Minor.Build of the application
    ''' version; for example, version 1.2.3 shows as "Name Ver 1.2.3". It also resets
    ''' Current.SweepMode to 0 and keeps the title in strAppName.
    ''' </summary>
    Sub dspFormTitle()

        Dim asm As System.Reflection.Assembly = System.Reflection.Assembly.GetEntryAssembly()
        Dim name As System.Reflection.AssemblyName = asm.GetName()
        Dim ver As Version = name.Version
        Current.SweepMode = 0
        strAppName = name.Name & " Ver " & My.Application.Info.Version.Major.ToString & "." & My.Application.Info.Version.Minor.ToString & "." & My.Application.Info.Version.Build.ToString
        Me.Text = strAppName

    End Sub

    ''' <summary>
    ''' Puts the form in its disconnected state: the text fields are emptied, the calibration
    ''' standard buttons are hidden, and the measurement radio buttons are cleared. Current also
    ''' gets six markers, the first one active, and a ripple threshold of 5.0. frmMain_Load calls
    ''' this before the ClsDsp displays are created.
    ''' </summary>
    Private Sub dspFormInit()

        Chk_Trc_Logmag.Text = ""

        Text_Stimulus_No.Text = "0"
        Call dspFormInitStimulus()
        Call dspFormInitActiveMkr()
        Call dspFormInitTriggerPoint()
        Call dspFormInitCal(False)

        Text_Sweep_Time.Text = ""
        Text_Z0.Text = ""

        Chk_Cal.CheckState = CheckState.Unchecked
        Chk_Part.CheckState = CheckState.Unchecked

        RdoBtn_Meas_S21.Checked = False
        RdoBtn_Meas_S11.Checked = False
        RdoBtn_Meas_AR.Checked = False
        RdoBtn_Meas_A.Checked = False
        RdoBtn_Meas_R.Checked = False

        PictBox_Rectangular.Image = Nothing

        Current.MkrActiveNum = 0
        Current.SetNumbOfMkrs(6)
        Current.Ripple.ThresHold = 5.0

    End Sub

    Private Sub dspFormInitStimulus()
        Text_Stimulus_Start.Text = ""
        Text_Stimulus_Stop.Text = ""
        Text_Stimulus_Center.Text = ""
        Text_Stimulus_Span.Text = ""
        Text_Stimulus_Point.Text = ""
        Text_Stimulus_Power1.Text = ""
        Text_Stimulus_Power2.Text = ""
        Text_Stimulus_Settling.Text = ""
        Text_Stimulus_Aperture.Text = ""
    End Sub

    Private Sub dspFormInitActiveMkr()
        Text_CurrectCalStatus.Text = ""
        Text_CurrectFreq.Text = ""
        Text_CurrectLogmag.Text = ""
        Text_CurrectPhase.Text = ""
        Text_CurrectLinmag.Text = ""
        Text_CurrectImpedance.Text = ""
    End Sub

    ''' <summary>
    ''' The trigger range starts at 0 and 200.
    ''' </summary>
    Private Sub dspFormInitTriggerPoint()
        Text_Trigger_0.Text = "0"
        Text_Trigger_1.Text = "200"
    End Sub

    ''' <summary>
    ''' Shows or hides the Open, Short, Load and Done buttons together. frmMain_Load passes False
    ''' through dspFormInit, so they start hidden.
    ''' </summary>
    Private Sub dspFormInitCal(ByVal bln As Boolean)
        Btn_Cal_Open.Visible = bln
        Btn_Cal_Short.Visible = bln
        Btn_Cal_Load.Visible = bln
        Btn_Cal_Done.Visible = bln

    End Sub

#End Region

End Class
