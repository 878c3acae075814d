' Event handlers for the main form drive a single board object, Bna(BdId), and a shared marker
' state, Current, from text boxes, radio buttons, trace and marker buttons, mouse actions on the
' rectangular chart and the file menu. Most handlers return at once when Bna(BdId) is Nothing.
' Otherwise they write one value to the board or to Current and then call Get_stim. The trace
' buttons instead select an entry in CmbBox_Trc1, auto-scale only a trace being switched on, and
' call Disp_ScaleParam. Unit choices are also written to the STIMULUS section through
' Ini.WriteProfileString, and the save and load menu items set Sweep.OnOff to 0 before touching
' any file.
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.IO.Ports
Imports System.Runtime.InteropServices

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Event1"

    'Trigger0
    Private Sub Text_Trigger_0_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles Text_Trigger_0.KeyDown
        ' Most handlers in this file open with this check, so nothing is read or written before a
        ' board object exists at index BdId.
        If Bna(BdId) Is Nothing Then
            Exit Sub
        End If

        Dim keycode As Integer = e.KeyCode
        Dim trigger_0 As Integer

        Try
            If Text_Trigger_0.Text = "" Then
                Exit Sub
            End If
            ' KeyDown runs before the pressed key's character reaches Text, so this parses the box
            ' as it stood before the keystroke. A value that fails to parse is caught below, and
            ' the text is left untouched.
            trigger_0 = Convert.ToInt32(Text_Trigger_0.Text)
            ' Only Enter clamps the value to the last point index. For example, with SegPoints 201
            ' an entry of 500 becomes 200. Nothing here raises a value below zero.
            If keycode = Keys.Enter Then
                If Bna(BdId).SegPoints <= trigger_0 Then
                    trigger_0 = Bna(BdId).SegPoints - 1
                End If
            End If
            ' The text is written back on every key, so after Enter the box shows the clamped
            ' number.
            Text_Trigger_0.Text = trigger_0.ToString
        Catch ex As Exception

        Finally

        End Try
    End Sub

    'Trigger1
    Private Sub Text_Trigger_1_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text_Trigger_1.KeyPress
        If Bna(BdId) Is Nothing Then Exit Sub

        ' Setting Handled drops the character, so only the digits 0 to 9 and Backspace reach the
        ' box. Pasted text is not filtered here.
        If ((e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso e.KeyChar <> ControlChars.Back) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Text_Trigger_1_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles Text_Trigger_1.KeyDown
        If Bna(BdId) Is Nothing Then
            Exit Sub
        End If

        Dim keycode As Integer = e.KeyCode
        Dim trigger1 As Integer

        Try
            If Text_Trigger_1.Text = "" Then
                Exit Sub
            End If
            ' The same steps as the Trigger0 handler: parse on any key, clamp to SegPoints - 1 on
            ' Enter, write the text back.
            trigger1 = Convert.ToInt32(Text_Trigger_1.Text)
            If keycode = Keys.Enter Then
                If Bna(BdId).SegPoints <= trigger1 Then
                    trigger1 = Bna(BdId).SegPoints - 1
                End If
            End If
            Text_Trigger_1.Text = trigger1.ToString
        Catch ex As Exception

        Finally

        End Try
    End Sub

    'Target Trace
    Private Sub CmbBox_Trc1_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles CmbBox_Trc1.SelectionChangeCommitted
        If Bna(BdId) Is Nothing Then
            Exit Sub
        End If
        ' SelectionChangeCommitted is raised only by a user choice in the list, not by code that
        ' sets SelectedIndex. The trace buttons below therefore copy these labels themselves.
        Label_MkrTergetTrace.Text = CmbBox_Trc1.SelectedItem
        Label_MkrTergetTraceScale.Text = Label_MkrTergetTrace.Text
        Get_stim()
    End Sub

    'ForcusSetTime
    Private Sub Text_Sweep_Time_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text_Sweep_Time.KeyPress
        If Bna(BdId) Is Nothing Then Exit Sub

        ' A dot is allowed but not counted, so an entry such as 1.2.3 can be typed.
        ' Convert.ToSingle then throws on Enter, and the empty Catch leaves the sweep time as it
        ' was.
        If ((e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso e.KeyChar <> ControlChars.Back AndAlso e.KeyChar <> "."c) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Text_Sweep_Time_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles Text_Sweep_Time.KeyDown
        If Bna(BdId) Is Nothing Then
            Exit Sub
        End If

        Dim keycode As Integer = e.KeyCode
        Dim stim_no As Int32
        Dim st_time As Single

        Try
            If keycode = Keys.Enter Then
                ' Text_Stimulus_No must also parse as an integer. If it throws, the exception
                ' skips every step below, including the sweep time update.
                stim_no = Convert.ToInt32(Text_Stimulus_No.Text)
                st_time = Convert.ToSingle(Text_Sweep_Time.Text)
                ' The entry is divided by 1000 before it is stored, so typing 20 sets Sweep.Time
                ' to 0.02.
                Bna(BdId).Sweep.Time = st_time / 1000
                Get_stim()
                ' Clearing ActiveControl takes focus off the text box once the value is applied.
                Me.ActiveControl = Nothing
            End If
        Catch ex As Exception

        Finally

        End Try
    End Sub

    'ForcusSetTrace
    Private Sub Text_Stimulus_Aperture_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text_Stimulus_Aperture.KeyPress
        If Bna(BdId) Is Nothing Then Exit Sub

        If ((e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso e.KeyChar <> ControlChars.Back AndAlso e.KeyChar <> "."c) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Text_Stimulus_Aperture_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles Text_Stimulus_Aperture.KeyDown
        If Bna(BdId) Is Nothing Then
            Exit Sub
        End If

        Dim keycode As Integer = e.KeyCode
        Dim stim_no As Int32
        Dim st_time As Int32

        Try
            If keycode = Keys.Enter Then
                stim_no = Convert.ToInt32(Text_Stimulus_No.Text)
                ' Convert.ToInt32 on a string accepts only whole numbers. An entry such as 2.5,
                ' which the key filter lets through, throws here, and Aperture keeps its old
                ' value.
                st_time = Convert.ToInt32(Text_Stimulus_Aperture.Text)
                Bna(BdId).Trc.Aperture = st_time
                Get_stim()
                Me.ActiveControl = Nothing
            End If
        Catch ex As Exception

        Finally

        End Try
    End Sub

    'Meas
    Private Sub RdoBtn_Meas_R_Click(sender As System.Object, e As System.EventArgs) Handles RdoBtn_Meas_R.Click
        If Bna(BdId) Is Nothing Then
            Exit Sub
        End If

        ' The Click event is also raised for a button that is already checked, so each click
        ' re-applies SensFunc and calls Get_stim again.
        If RdoBtn_Meas_R.Checked Then
            Bna(BdId).SensFunc = ClsBNA.mcrSensFuncMeasPort.BIS_MEAS_R
            Get_stim()
        End If
    End Sub

    Private Sub RdoBtn_Meas_A_Click(sender As System.Object, e As System.EventArgs) Handles RdoBtn_Meas_A.Click
        If Bna(BdId) Is Nothing Then
            Exit Sub
        End If

        If RdoBtn_Meas_A.Checked Then
            Bna(BdId).SensFunc = ClsBNA.mcrSensFuncMeasPort.BIS_MEAS_A
            Get_stim()
        End If
    End Sub

    Private Sub RdoBtn_Meas_AR_Click(sender As System.Object, e As System.EventArgs) Handles RdoBtn_Meas_AR.Click
        If Bna(BdId) Is Nothing Then
            Exit Sub
        End If

        If RdoBtn_Meas_AR.Checked Then
            Bna(BdId).SensFunc = ClsBNA.mcrSensFuncMeasPort.BIS_MEAS_AR
            Get_stim()
        End If
    End Sub

    Private Sub RdoBtn_Meas_S11_Click(sender As System.Object, e As System.EventArgs) Handles RdoBtn_Meas_S11.Click
        If Bna(BdId) Is Nothing Then
            Exit Sub
        End If

        If RdoBtn_Meas_S11.Checked Then
            Bna(BdId).SensFunc = ClsBNA.mcrSensFuncMeasPort.BIS_MEAS_S11
            Get_stim()
        End If
    End Sub

    Private Sub RdoBtn_Meas_S21_Click(sender As System.Object, e As System.EventArgs) Handles RdoBtn_Meas_S21.Click
        If Bna(BdId) Is Nothing Then
            Exit Sub
        End If

        If RdoBtn_Meas_S21.Checked Then
            Bna(BdId).SensFunc = ClsBNA.mcrSensFuncMeasPort.BIS_MEAS_S21
            Get_stim()
        End If
    End Sub

    'TEXT_Z0
    Private Sub Text_Z0_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text_Z0.KeyPress
        If Bna(BdId) Is Nothing Then Exit Sub

        If ((e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso e.KeyChar <> ControlChars.Back AndAlso e.KeyChar <> "."c) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Text_Z0_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles Text_Z0.KeyDown
        If Bna(BdId) Is Nothing Then
            Exit Sub
        End If

        Dim keycode As Integer = e.KeyCode
        Dim z_0 As Single

        ' Only the parse sits inside Try. An exception from the Z0 setter or from Get_stim is not
        ' caught in this handler.
        If keycode = Keys.Enter Then
            Try
                z_0 = Convert.ToSingle(Text_Z0.Text)
            Catch ex As Exception
                Exit Sub
            End Try
            Bna(BdId).Z0 = z_0
            Get_stim()
            Me.ActiveControl = Nothing
        End If
    End Sub

    Private Sub PictBox_Rectangular_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PictBox_Rectangular.MouseWheel
        If Bna(BdId) Is Nothing Then
            Exit Sub
        End If

        ' MkrActiveNum is the index into Current.Mkr of the marker being moved. A value of 0 means
        ' no marker is active, and then the wheel does nothing.
        If Current.MkrActiveNum > 0 Then

            Dim mv As Double
            If Chk_Compensate.Checked Then  '20160630
                ' With compensation on, one wheel notch moves the marker by a five-hundredth of
                ' the span, which can be a fraction of a point. SegPoints 1001 gives 2 points per
                ' notch, and SegPoints 201 gives 0.4.
                mv = (Bna(BdId).SegPoints - 1) / 10 / 50
            Else
                ' Without compensation, a fractional position is first rounded by CInt, which
                ' rounds halves to even, and then moved by a whole point.
                Current.Mkr(Current.MkrActiveNum).Posi = CInt(Current.Mkr(Current.MkrActiveNum).Posi)
                mv = 1
            End If
            ' A negative Delta, the wheel turned toward the user, moves the marker to higher point
            ' indexes. Both directions are clamped to the range 0 to SegPoints - 1.
            If e.Delta < 0 Then
                Current.Mkr(Current.MkrActiveNum).Posi += mv
                If Current.Mkr(Current.MkrActiveNum).Posi > Bna(BdId).SegPoints - 1 Then
                    Current.Mkr(Current.MkrActiveNum).Posi = Bna(BdId).SegPoints - 1
                End If
            Else
                Current.Mkr(Current.MkrActiveNum).Posi -= mv
                If Current.Mkr(Current.MkrActiveNum).Posi < 0 Then
                    Current.Mkr(Current.MkrActiveNum).Posi = 0
                End If
            End If

            Get_stim()
        End If
    End Sub

    Private Sub PictBox_Rectangular_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PictBox_Rectangular.MouseClick
        If Bna(BdId) Is Nothing Then
            Exit Sub
        End If

        If Current.MkrActiveNum > 0 Then
            Select Case e.Button
                Case Windows.Forms.MouseButtons.Left
                    ' After the inset swap this box shows the polar chart: no marker position.
                    If pict1 IsNot PictBox_Rectangular Then Exit Select
                    If Chk_Compensate.Checked Then  '20160630
                        ' The position comes from dsp1.ChkRange for the click's X pixel. With
                        ' compensation on it is kept as returned; otherwise CInt rounds it to a
                        ' whole point.
                        Current.Mkr(Current.MkrActiveNum).Posi = dsp1.ChkRange(e.X)
                    Else
                        Current.Mkr(Current.MkrActiveNum).Posi = CInt(dsp1.ChkRange(e.X))
                    End If
                    Get_stim()
                Case Windows.Forms.MouseButtons.Right
                    ' Cursor.Position is in screen coordinates, which is what
                    ' ContextMenuStrip.Show(Point) expects. The menu opens at the pointer even
                    ' when the box is not the active control.
                    Dim mp As Point = System.Windows.Forms.Cursor.Position
                    ContextMenuStrip1.Show(mp)
            End Select

        End If
    End Sub

    Private Sub SetUnderLineButton(ByVal tgt As Windows.Forms.Button)
        ' Chk_Trc_Delay supplies the font family and size, so all trace buttons share that look
        ' whatever font they had before.
        Dim fName As FontFamily = Chk_Trc_Delay.Font.FontFamily
        Dim fsize As Single = Chk_Trc_Delay.Font.SizeInPoints
        Dim TrcBtn() As Button = {Btn_Trc_Logmag, Btn_Trc_Linmag, Btn_Trc_Phase, Btn_Trc_GrpDelay, Btn_Trc_SWR, Btn_Trc_Real, Btn_Trc_Imag}

        For i = 0 To TrcBtn.Length - 1
            TrcBtn(i).Font = New Font(fName, fsize)
        Next
        ' All seven buttons are first reset to a regular font, so at most one of them stays
        ' underlined, the one passed in.
        tgt.Font = New Font(fName, fsize, FontStyle.Underline)

    End Sub

    ''' <summary>
    ''' x is a marker number: 1 to 6 underlines the matching button, and 0 or less only clears the
    ''' underline. Values above 6 index past the six-button array and throw.
    ''' </summary>
    Public Sub SetUnderLineMkr(ByVal x As Integer)

        Dim fName As FontFamily = Chk_Trc_Delay.Font.FontFamily
        Dim fsize As Single = Chk_Trc_Delay.Font.SizeInPoints
        Dim MkrBtn() = {Btn_Mkr1, Btn_Mkr2, Btn_Mkr3, Btn_Mkr4, Btn_Mkr5, Btn_Mkr6}

        For Each tgt In MkrBtn
            tgt.Font = New Font(fName, fsize)
        Next
        If 0 < x Then
            MkrBtn(x - 1).font = New Font(fName, fsize, FontStyle.Underline)
        End If

    End Sub

    Private Sub Btn_Trc_Logmag_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Trc_Logmag.Click
        If Bna(BdId) Is Nothing Then
            Exit Sub
        End If

        Dim grid_reset As Boolean = False
        ' grid_reset records whether this click switches the trace on, so auto-scaling runs only
        ' then and does not reset a scale the user has already set for a visible trace.
        If Not Chk_Trc_Logmag.Checked Then
            Chk_Trc_Logmag.Checked = True
            grid_reset = True
        End If
        ' Setting SelectedIndex from code does not raise SelectionChangeCommitted. For that reason
        ' the labels are copied here and Get_stim is not called.
        CmbBox_Trc1.SelectedIndex = ENumTrace.Logmag
        Label_MkrTergetTrace.Text = CmbBox_Trc1.Text
        Label_MkrTergetTraceScale.Text = Label_MkrTergetTrace.Text
        SetUnderLineButton(Btn_Trc_Logmag)
        If grid_reset Then
            ' The trace's index in CmbBox_Trc1 is passed on, so ENumTrace values must match the
            ' order of the items in that list.
            auto_scale_exe(CmbBox_Trc1.SelectedIndex)
        End If
        Disp_ScaleParam()
    End Sub

    Private Sub Btn_Trc_Linmag_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Trc_Linmag.Click
        If Bna(BdId) Is Nothing Then
            Exit Sub
        End If

        Dim grid_reset As Boolean = False
        If Not Chk_Trc_Linmag.Checked Then
            Chk_Trc_Linmag.Checked = True
            grid_reset = True
        End If
        CmbBox_Trc1.SelectedIndex = ENumTrace.Linmag
        Label_MkrTergetTrace.Text = CmbBox_Trc1.Text
        Label_MkrTergetTraceScale.Text = Label_MkrTergetTrace.Text
        SetUnderLineButton(Btn_Trc_Linmag)
        If grid_reset Then
            auto_scale_exe(CmbBox_Trc1.SelectedIndex)
        End If
        Disp_ScaleParam()
    End Sub

    Private Sub Btn_Trc_Phase_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Trc_Phase.Click
        If Bna(BdId) Is Nothing Then
            Exit Sub
        End If

        Dim grid_reset As Boolean = False
        If Not Chk_Trc_Phase.Checked Then
            Chk_Trc_Phase.Checked = True
            grid_reset = True
        End If
        CmbBox_Trc1.SelectedIndex = ENumTrace.Phase
        Label_MkrTergetTrace.Text = CmbBox_Trc1.Text
        Label_MkrTergetTraceScale.Text = Label_MkrTergetTrace.Text
        SetUnderLineButton(Btn_Trc_Phase)
        If grid_reset Then
            auto_scale_exe(CmbBox_Trc1.SelectedIndex)
        End If
        Disp_ScaleParam()
    End Sub

    Private Sub Btn_Trc_GrpDelay_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Trc_GrpDelay.Click
        If Bna(BdId) Is Nothing Then
            Exit Sub
        End If

        Dim grid_reset As Boolean = False
        ' The group-delay button is paired with the check box Chk_Trc_Delay.
        If Not Chk_Trc_Delay.Checked Then
            Chk_Trc_Delay.Checked = True
            grid_reset = True
        End If
        CmbBox_Trc1.SelectedIndex = ENumTrace.GrpDelay
        Label_MkrTergetTrace.Text = CmbBox_Trc1.Text
        Label_MkrTergetTraceScale.Text = Label_MkrTergetTrace.Text
        SetUnderLineButton(Btn_Trc_GrpDelay)
        If grid_reset Then
            auto_scale_exe(CmbBox_Trc1.SelectedIndex)
        End If
        Disp_ScaleParam()
    End Sub

    Private Sub Btn_Trc_SWR_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Trc_SWR.Click
        If Bna(BdId) Is Nothing Then
            Exit Sub
        End If

        Dim grid_reset As Boolean = False
        If Not Chk_Trc_SWR.Checked Then
            Chk_Trc_SWR.Checked = True
            grid_reset = True
        End If
        CmbBox_Trc1.SelectedIndex = ENumTrace.Swr
        Label_MkrTergetTrace.Text = CmbBox_Trc1.Text
        Label_MkrTergetTraceScale.Text = Label_MkrTergetTrace.Text
        SetUnderLineButton(Btn_Trc_SWR)
        If grid_reset Then
            auto_scale_exe(CmbBox_Trc1.SelectedIndex)
        End If
        Disp_ScaleParam()
    End Sub

    Private Sub Btn_Trc_Real_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Trc_Real.Click
        If Bna(BdId) Is Nothing Then
            Exit Sub
        End If

        Dim grid_reset As Boolean = False
        If Not Chk_Trc_Real.Checked Then
            Chk_Trc_Real.Checked = True
            grid_reset = True
        End If
        CmbBox_Trc1.SelectedIndex = ENumTrace.Real
        Label_MkrTergetTrace.Text = CmbBox_Trc1.Text
        Label_MkrTergetTraceScale.Text = Label_MkrTergetTrace.Text
        SetUnderLineButton(Btn_Trc_Real)
        If grid_reset Then
            auto_scale_exe(CmbBox_Trc1.SelectedIndex)
        End If
        Disp_ScaleParam()
    End Sub

    Private Sub Btn_Trc_Imag_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Trc_Imag.Click
        If Bna(BdId) Is Nothing Then
            Exit Sub
        End If

        Dim grid_reset As Boolean = False
        If Not Chk_Trc_Imag.Checked Then
            Chk_Trc_Imag.Checked = True
            grid_reset = True
        End If
        CmbBox_Trc1.SelectedIndex = ENumTrace.Imag
        Label_MkrTergetTrace.Text = CmbBox_Trc1.Text
        Label_MkrTergetTraceScale.Text = Label_MkrTergetTrace.Text
        SetUnderLineButton(Btn_Trc_Imag)
        If grid_reset Then
            auto_scale_exe(CmbBox_Trc1.SelectedIndex)
        End If
        Disp_ScaleParam()
    End Sub

    Private Sub Chk_Mkr1_Click(sender As System.Object, e As System.EventArgs) Handles Chk_Mkr1.Click
        If Bna(BdId) Is Nothing Then
            Exit Sub
        End If

        ' A CheckBox toggles Checked before it raises Click, so the new state is passed here. The
        ' underline follows MkrActiveNum afterwards, which may be a different marker from the one
        ' clicked.
        Current.MkrSetActive(1, Chk_Mkr1.Checked)
        ' When no marker is left active, neither the underline nor Get_stim is updated here.
        If 0 < Current.MkrActiveNum Then
            SetUnderLineMkr(Current.MkrActiveNum)
            Get_stim()
        End If
    End Sub

    Private Sub Chk_Mkr2_Click(sender As System.Object, e As System.EventArgs) Handles Chk_Mkr2.Click
        If Bna(BdId) Is Nothing Then
            Exit Sub
        End If

        Current.MkrSetActive(2, Chk_Mkr2.Checked)
        If 0 < Current.MkrActiveNum Then
            SetUnderLineMkr(Current.MkrActiveNum)
            Get_stim()
        End If
    End Sub

    Private Sub Chk_Mkr3_Click(sender As System.Object, e As System.EventArgs) Handles Chk_Mkr3.Click
        If Bna(BdId) Is Nothing Then
            Exit Sub
        End If

        Current.MkrSetActive(3, Chk_Mkr3.Checked)
        If 0 < Current.MkrActiveNum Then
            SetUnderLineMkr(Current.MkrActiveNum)
            Get_stim()
        End If
    End Sub
    Private Sub Chk_Mkr4_Click(sender As System.Object, e As System.EventArgs) Handles Chk_Mkr4.Click
        If Bna(BdId) Is Nothing Then
            Exit Sub
        End If

        Current.MkrSetActive(4, Chk_Mkr4.Checked)
        If 0 < Current.MkrActiveNum Then
            SetUnderLineMkr(Current.MkrActiveNum)
            Get_stim()
        End If
    End Sub
    Private Sub Chk_Mkr5_Click(sender As System.Object, e As System.EventArgs) Handles Chk_Mkr5.Click
        If Bna(BdId) Is Nothing Then
            Exit Sub
        End If

        Current.MkrSetActive(5, Chk_Mkr5.Checked)
        If 0 < Current.MkrActiveNum Then
            SetUnderLineMkr(Current.MkrActiveNum)
            Get_stim()
        End If
    End Sub

    Private Sub Chk_Mkr6_Click(sender As System.Object, e As System.EventArgs) Handles Chk_Mkr6.Click
        If Bna(BdId) Is Nothing Then
            Exit Sub
        End If

        Current.MkrSetActive(6, Chk_Mkr6.Checked)
        If 0 < Current.MkrActiveNum Then
            SetUnderLineMkr(Current.MkrActiveNum)
            Get_stim()
        End If
    End Sub

    Private Sub Btn_Mkr1_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Mkr1.Click
        If Bna(BdId) Is Nothing Then
            Exit Sub
        End If

        ' Checking the box from code does not raise Chk_Mkr1.Click, so this handler activates the
        ' marker itself. A marker button always turns its marker on, never off.
        If Not Chk_Mkr1.Checked Then
            Chk_Mkr1.Checked = True
        End If
        Current.MkrSetActive(1, Chk_Mkr1.Checked)
        If 0 < Current.MkrActiveNum Then
            SetUnderLineMkr(Current.MkrActiveNum)
            Get_stim()
        End If
    End Sub

    Private Sub Btn_Mkr2_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Mkr2.Click
        If Bna(BdId) Is Nothing Then
            Exit Sub
        End If

        If Not Chk_Mkr2.Checked Then
            Chk_Mkr2.Checked = True
        End If
        Current.MkrSetActive(2, Chk_Mkr2.Checked)
        If 0 < Current.MkrActiveNum Then
            SetUnderLineMkr(Current.MkrActiveNum)
            Get_stim()
        End If
    End Sub

    Private Sub Btn_Mkr3_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Mkr3.Click
        If Bna(BdId) Is Nothing Then
            Exit Sub
        End If

        If Not Chk_Mkr3.Checked Then
            Chk_Mkr3.Checked = True
        End If
        Current.MkrSetActive(3, Chk_Mkr3.Checked)
        If 0 < Current.MkrActiveNum Then
            SetUnderLineMkr(Current.MkrActiveNum)
            Get_stim()
        End If
    End Sub

    Private Sub Btn_Mkr4_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Mkr4.Click
        If Bna(BdId) Is Nothing Then
            Exit Sub
        End If

        If Not Chk_Mkr4.Checked Then
            Chk_Mkr4.Checked = True
        End If
        Current.MkrSetActive(4, Chk_Mkr4.Checked)
        If 0 < Current.MkrActiveNum Then
            SetUnderLineMkr(Current.MkrActiveNum)
            Get_stim()
        End If
    End Sub

    Private Sub Btn_Mkr5_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Mkr5.Click
        If Bna(BdId) Is Nothing Then
            Exit Sub
        End If

        If Not Chk_Mkr5.Checked Then
            Chk_Mkr5.Checked = True
        End If
        Current.MkrSetActive(5, Chk_Mkr5.Checked)
        If 0 < Current.MkrActiveNum Then
            SetUnderLineMkr(Current.MkrActiveNum)
            Get_stim()
        End If
    End Sub

    Private Sub Btn_Mkr6_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Mkr6.Click
        If Bna(BdId) Is Nothing Then
            Exit Sub
        End If

        If Not Chk_Mkr6.Checked Then
            Chk_Mkr6.Checked = True
        End If
        Current.MkrSetActive(6, Chk_Mkr6.Checked)
        If 0 < Current.MkrActiveNum Then
            SetUnderLineMkr(Current.MkrActiveNum)
            Get_stim()
        End If
    End Sub

    Private Sub CmbBox_Mkr_Unit_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles CmbBox_Mkr_Unit.SelectedIndexChanged
        If Bna(BdId) Is Nothing Then
            Exit Sub
        End If

        ' The list index, not its text, is stored as the MKR_UNIT value. It is saved even when no
        ' marker is active.
        Ini.WriteProfileString("STIMULUS", "MKR_UNIT", CmbBox_Mkr_Unit.SelectedIndex.ToString)
        If 0 < Current.MkrActiveNum Then
            Get_stim()
        End If
    End Sub

    Private Sub BtnMkrPosiL_Click(sender As System.Object, e As System.EventArgs) Handles BtnMkrPosiL.Click
        If Bna(BdId) Is Nothing Then
            Exit Sub
        End If

        ' These steps assume an active marker and move it by one point. A fractional position from
        ' compensated moves stays fractional, for example 3.4 becomes 2.4.
        Current.Mkr(Current.MkrActiveNum).Posi -= 1
        If Current.Mkr(Current.MkrActiveNum).Posi < 0 Then
            Current.Mkr(Current.MkrActiveNum).Posi = 0
        End If
        Get_stim()
    End Sub
    Private Sub BtnMkrPosiH_Click(sender As System.Object, e As System.EventArgs) Handles BtnMkrPosiH.Click
        If Bna(BdId) Is Nothing Then
            Exit Sub
        End If

        Current.Mkr(Current.MkrActiveNum).Posi += 1
        If Current.Mkr(Current.MkrActiveNum).Posi > Bna(BdId).SegPoints - 1 Then
            Current.Mkr(Current.MkrActiveNum).Posi = Bna(BdId).SegPoints - 1
        End If
        Get_stim()
    End Sub

    Private Sub BtnMkrPosiStepL_Click(sender As System.Object, e As System.EventArgs) Handles BtnMkrPosiStepL.Click
        If Bna(BdId) Is Nothing Then
            Exit Sub
        End If

        ' The step is a tenth of the span, rounded with Math.Round's default of halves to even.
        ' SegPoints 201 gives 20, and SegPoints 26 gives 2.5, which rounds to 2.
        Dim stepval As Integer = Math.Round((Bna(BdId).SegPoints - 1) / 10)
        Current.Mkr(Current.MkrActiveNum).Posi -= stepval
        If Current.Mkr(Current.MkrActiveNum).Posi < 0 Then
            Current.Mkr(Current.MkrActiveNum).Posi = 0
        End If
        Get_stim()
    End Sub

    Private Sub BtnMkrPosiStepH_Click(sender As System.Object, e As System.EventArgs) Handles BtnMkrPosiStepH.Click
        If Bna(BdId) Is Nothing Then
            Exit Sub
        End If

        Dim stepval As Integer = Math.Round((Bna(BdId).SegPoints - 1) / 10)
        Current.Mkr(Current.MkrActiveNum).Posi += stepval
        If Current.Mkr(Current.MkrActiveNum).Posi > Bna(BdId).SegPoints - 1 Then
            Current.Mkr(Current.MkrActiveNum).Posi = Bna(BdId).SegPoints - 1
        End If
        Get_stim()
    End Sub

    'Timer1
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        ' Each timer tick calls Disp_Thermo and does not check for a board object first.
        Disp_Thermo()
    End Sub

    'Stimulus
    Private Sub CmbBox_Stimulus_Unit_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles CmbBox_Stimulus_Unit.SelectedIndexChanged
        ' The start, stop and center unit labels all take the chosen item, so they always show the
        ' same unit.
        Label_Stimulus_Start_Unit.Text = CmbBox_Stimulus_Unit.SelectedItem
        Label_Stimulus_Stop_Unit.Text = Label_Stimulus_Start_Unit.Text
        Label_Stimulus_Center_Unit.Text = Label_Stimulus_Start_Unit.Text

        ' The unit index is saved before the board check, so it is kept even while no board object
        ' exists; Get_stim runs only when one does.
        Ini.WriteProfileString("STIMULUS", "CENT_UNIT", CmbBox_Stimulus_Unit.SelectedIndex.ToString)
        If Bna(BdId) Is Nothing Then

        Else
            Get_stim()
        End If

    End Sub

    '---------------------------------------
    Private Sub SaveSettingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveSettingsToolStripMenuItem.Click
        If Bna(BdId) Is Nothing Then
            Exit Sub
        End If

        Dim sfname As New SaveFileDialog
        Dim today As DateTime = Date.Now

        ' The default name is a local timestamp in the form yyyyMMdd_HHmmss, followed by _CH and
        ' the channel number. Channel 2, for example, gives a name ending in _CH2.csv.
        Dim filename As String = today.ToString("yyyyMMdd_HHmmss") & "_CH" & Bna(BdId).Ch.ToString & ".csv"
        sfname.FileName = filename
        sfname.Filter = "Csv(*.csv)|*.csv|All(*.*)|*.*"
        sfname.FilterIndex = 0
        sfname.Title = "Please select a file to save. (Active channel only.)"
        sfname.RestoreDirectory = True
        sfname.OverwritePrompt = True
        sfname.CheckPathExists = True

        If sfname.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The sweep is set to 0 before FileStore and is not set back in this handler. The
            ' order is CSV first, then the window image, then Get_stim.
            Bna(BdId).Sweep.OnOff = 0
            FileStore(sfname.FileName)
            ' An image of the window is saved as JPEG in the CSV's folder with its base name. For
            ' example, run_CH1.csv gets run_CH1.jpg beside it.
            Dim namepic As String = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(sfname.FileName), _
                  System.IO.Path.GetFileNameWithoutExtension(sfname.FileName) & ".jpg")
            SaveControlImage(Me, namepic)
            Get_stim()

        End If

    End Sub

    ''' <summary>
    ''' The control's client area is copied from the screen, as it shows with its children, and
    ''' saved as JPEG; a part that lies off the screen stays blank. Using disposes the bitmap even
    ''' if Save throws.
    ''' </summary>
    Public Sub SaveControlImage(ByVal c As Control, ByVal file As String)
        Dim w As Integer = c.ClientSize.Width
        Dim h As Integer = c.ClientSize.Height
        ' Painted first, so that a dialog just closed over it is gone from the image.
        Application.DoEvents()
        c.Refresh()
        Dim area As Rectangle = c.RectangleToScreen(c.ClientRectangle)
        ' Intersecting with the virtual desktop keeps CopyFromScreen within the screens; the part
        ' outside stays blank in the bitmap.
        Dim shown As Rectangle = Rectangle.Intersect(area, SystemInformation.VirtualScreen)
        Using bmp As Bitmap = New Bitmap(w, h)
            Using g As Graphics = Graphics.FromImage(bmp)
                ' The destination is offset by where the visible part lies inside the control. If
                ' the control's left edge is at x = -30 and the screens start at 0, shown starts
                ' at 0 and is drawn at x = 30 in the bitmap.
                If Not shown.IsEmpty Then g.CopyFromScreen(shown.Location, shown.Location - New Size(area.Location), shown.Size)
            End Using
            bmp.Save(file, System.Drawing.Imaging.ImageFormat.Jpeg)
        End Using
    End Sub

    Private Sub ReadSettingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReadSettingsToolStripMenuItem.Click
        If Bna(BdId) Is Nothing Then
            Exit Sub
        End If

        Dim ofname As New OpenFileDialog
        ofname.FileName = ""
        ofname.Filter = "Csv(*.csv)|*.csv|All(*.*)|*.*"
        ofname.FilterIndex = 0
        ofname.Title = "Please choose the file."
        ofname.RestoreDirectory = True
        ofname.CheckFileExists = True
        ofname.CheckPathExists = True

        If ofname.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The sweep is stopped and Preset is run before FileLoad, so the file is applied to
            ' the preset state rather than to whatever was set before. Get_stim runs once after
            ' the preset and again after the load.
            Bna(BdId).Sweep.OnOff = 0
            Bna(BdId).Preset()
            Get_stim()
            FileLoad(ofname.FileName)
            Get_stim()
        End If
    End Sub

    Private Sub ScreenShotToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'フォーム全体のイメージを取得する
        Dim fImg As New Bitmap(Me.Width, Me.Height)
        ' DrawToBitmap renders the whole form, border included, at its outer Width and Height. The
        ' relative name test.jpg puts the file in the process's current directory.
        Me.DrawToBitmap(fImg, New Rectangle(0, 0, Me.Width, Me.Height))

        'イメージをファイルに保存する
        fImg.Save("test.jpg")
        fImg.Dispose()
    End Sub

    Private Sub Text_Equivalent_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles Text_Equivalent.KeyDown

        If Bna(BdId) Is Nothing Then
            Exit Sub
        End If

        Dim keycode As Integer = e.KeyCode
        Dim equi_fMHz As Double

        Try
            If Text_Equivalent.Text = "" Then
                Exit Sub
            End If
            ' As with the trigger boxes, this parses the text as it stood before the key, but only
            ' Enter stores the value.
            equi_fMHz = Convert.ToDouble(Text_Equivalent.Text)
            If keycode = Keys.Enter Then
                ' The entry is multiplied by 1,000,000 before it is stored, so typing 10.7 sets
                ' EquivalentFMHz to 10700000.
                Current.EquivalentFMHz = equi_fMHz * 1000000
                Get_stim()
            End If
        Catch ex As Exception

        Finally

        End Try

    End Sub

#End Region

End Class
