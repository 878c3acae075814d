' Handles the main form's stimulus and scale entry boxes and opens the helper dialogs. Each
' stimulus box parses its text on Enter, and most also step the value on Up or Down. The value
' goes into the current board's segment numbered by Text_Stimulus_No, Set_stim applies it, and
' Get_stim re-reads the display. The scale boxes move the reference, per-division and position
' values of the trace chosen in CmbBox_Trc1 between the board and the screen, showing tiny values
' with a unit chosen in a combo box and converting them back. Auto scale takes the trace's
' extremes, snaps them to a step of 2, 5 or 10 times a power of ten, and derives div and ref from
' that. Most handlers return at once when Bna(BdId) is Nothing.
Imports System.Threading

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lets only digits, backspace, '.' and '-' into the equivalent box, and only while a board is
    ''' loaded; with no board every key passes. The allowed characters can land anywhere, so text
    ''' such as "1-2" can still be typed.
    ''' </summary>
    Private Sub Text_Equivalent_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text_Equivalent.KeyPress
        If Bna(BdId) Is Nothing Then Exit Sub
        If (e.KeyChar < "0" OrElse "9" < e.KeyChar) Then
            If Not (e.KeyChar = vbBack OrElse e.KeyChar = "." OrElse e.KeyChar = "-") Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Keeps one window per dialog type: an open instance is raised instead of a second one being
    ''' created.
    ''' </summary>
    Private Sub ShowTargetForm(ByVal frm As Type)
        Dim flg As Boolean = False
        ' Every open form whose runtime type is exactly frm is raised. The Is test compares Type
        ' objects, so a derived form type does not match.
        For Each f As Form In Application.OpenForms
            If f.GetType Is frm Then
                flg = True
                f.BringToFront()
            End If
        Next f
        If Not flg Then
            ' Needs a public parameterless constructor; for any other type GetConstructor returns
            ' Nothing and the Invoke call throws.
            Dim frm_new As Form = CType(frm.GetConstructor(Type.EmptyTypes).Invoke(Nothing), Form)
            frm_new.StartPosition = FormStartPosition.CenterParent
            ' Show(Me) makes this form the owner and returns at once, so the dialog runs modeless
            ' beside the main window.
            frm_new.Show(Me)
        End If

    End Sub
    Private Sub ElectricalLengthCorrectionToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles ElectricalLengthCorrectionToolStripMenuItem.Click
        If Bna(BdId) Is Nothing Then Exit Sub
        ShowTargetForm(GetType(frmElecLength))
    End Sub
    Private Sub Btn_Connection_Connect_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Btn_Connection_Connect.MouseDown
        If Bna(BdId) Is Nothing Then Exit Sub
        ' Only a right click reacts; left clicks fall through to the button's normal Click
        ' handling.
        If e.Button <> System.Windows.Forms.MouseButtons.Right Then Exit Sub
        Dim str As String = Btn_Connection_Connect.Text
        Dim color As System.Drawing.Color = Btn_Connection_Connect.ForeColor
        Btn_Connection_Connect.ForeColor = System.Drawing.Color.Red
        Btn_Connection_Connect.Text = "To ClipBord"
        ' DoEvents paints the red caption before Sleep blocks the UI thread for 300 ms, so the
        ' flash is actually visible.
        Application.DoEvents()
        Threading.Thread.Sleep(300)
        Btn_Connection_Connect.ForeColor = color
        Btn_Connection_Connect.Text = str
        ' The restored caption and colour are painted before the key is sent, so the captured
        ' image shows the button in its normal state.
        Application.DoEvents()
        ' "%{PRTSC}" is Alt+Print Screen in SendKeys syntax, which on Windows copies an image of
        ' the active window to the clipboard.
        SendKeys.SendWait("%{PRTSC}")
    End Sub

    Private Sub Btn_Calibration_Click(sender As Object, e As System.EventArgs) Handles Btn_Calibration.Click
        If Bna(BdId) Is Nothing Then Exit Sub
        ShowTargetForm(GetType(frmCalibrations))
    End Sub

    Private Sub Btn_DLD_Click(sender As Object, e As EventArgs) Handles Btn_DLD.Click
        If Bna(BdId) Is Nothing Then Exit Sub
        ' A center box that holds no number opens nothing and leaves the display running.
        Dim cfreq As Double
        If Not Double.TryParse(Text_Stimulus_Center.Text, cfreq) Then Exit Sub
        ' The display thread is aborted and joined, so it has ended before the frequency is stored
        ' and the dialog opens.
        If thrDisp IsNot Nothing Then
            thrDisp.Abort()
            thrDisp.Join()
        End If

        ' Turns the typed value into Hz from the unit combo; for example "1.5" with MHz selected
        ' gives 1,500,000. Any other index leaves the number as typed.
        Select Case CmbBox_Stimulus_Unit.SelectedIndex
            Case ENumFreqUnitIndex.GHz
                cfreq = cfreq * 1000000000.0#
            Case ENumFreqUnitIndex.MHz
                cfreq = cfreq * 1000000.0#
            Case ENumFreqUnitIndex.KHz
                cfreq = cfreq * 1000.0#
        End Select

        Current_DLD.freq_Hz = cfreq

        ShowTargetForm(GetType(frmDld))

    End Sub
    Private Sub Btn_Ripple_Click(sender As Object, e As EventArgs) Handles Btn_Ripple.Click
        If Bna(BdId) Is Nothing Then Exit Sub
        ShowTargetForm(GetType(frmRipple))
    End Sub
    Private Sub PIOAdapterToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PIOAdapterToolStripMenuItem.Click
        If Bna(BdId) Is Nothing Then Exit Sub
        ShowTargetForm(GetType(frmAdapter))
    End Sub
    ''' <summary>
    ''' These menu entries reuse the marker button handlers, passing the menu item as sender.
    ''' </summary>
    Private Sub MaxToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles MaxToolStripMenuItem.Click
        Btn_Marker_Max_Click(sender, e)
    End Sub

    Private Sub MinSearchToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles MinSearchToolStripMenuItem.Click
        Btn_Marker_Min_Click(sender, e)
    End Sub

    Private Sub PhaseToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles PhaseToolStripMenuItem.Click
        Btn_Marker_Zero_Deg_Click(sender, e)
    End Sub

    Private Sub MkrToCenterToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles MkrToCenterToolStripMenuItem.Click
        Btn_Marker_to_Center_Click(sender, e)
    End Sub

    Private Sub ImagToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles ImagToolStripMenuItem.Click
        If Bna(BdId) Is Nothing Then Exit Sub

        Dim x As Double = 0, y As Double = 0
        ' Passes the full point range 0 to SegPoints-1 with the imaginary trace and a target of 0;
        ' the x the search returns becomes the active marker's position.
        Bna(BdId).Fetch.TgtSearch(0, Bna(BdId).SegPoints - 1, Bna(BdId).Trc.UdtImag, 0, x, y)

        Current.Mkr(Current.MkrActiveNum).Posi = x
        Get_stim()
    End Sub

    ''' <summary>
    ''' Shared filter for decimal boxes: digits, backspace, '.' and '-' pass, and e.Handled discards
    ''' the rest. Control characters other than backspace, such as Enter or Ctrl+C, are dropped here
    ''' too; Enter is acted on in the KeyDown handlers instead.
    ''' </summary>
    Public Sub Lcl_Text_KeyPress_Check1(e As System.Windows.Forms.KeyPressEventArgs)
        If (e.KeyChar < "0" OrElse "9" < e.KeyChar) Then
            If Not (e.KeyChar = vbBack OrElse e.KeyChar = "." OrElse e.KeyChar = "-") Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Focuses the given box and selects its whole text, so the next keystrokes replace the old
    ''' value. This drives the Enter-to-next-box chain.
    ''' </summary>
    Private Sub Lcl_nextTextBox(Lcl_Text As System.Windows.Forms.TextBox)
        With Lcl_Text
            .Focus()
            .SelectionStart = 0
            .SelectionLength = Len(.Text)
        End With
    End Sub
    Private Sub Text_Stimulus_No_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Text_Stimulus_No.KeyDown
        If Bna(BdId) Is Nothing Then Exit Sub
        ' &HD is the Enter key code; the other handlers also use &H26 for Up and &H28 for Down.
        Const RETURN_KEY As Int16 = &HD
        Select Case e.KeyCode
            Case RETURN_KEY
                Try
                    Dim LclSeg As Integer = Convert.ToInt32(Text_Stimulus_No.Text)
                    ' Segment numbers start at 0. With 3 segments, entering 3 gives 3 < 4, so the
                    ' stimulus form is initialised again. Non-numeric text throws and is ignored.
                    If Bna(BdId).SegCounts < (LclSeg + 1) Then dspFormInitStimulus()
                Catch ex As Exception
                End Try
                ' Get_stim runs even when parsing failed, so the boxes are refilled from the
                ' board's stored values.
                Get_stim()
                Lcl_nextTextBox(Text_Stimulus_Start)
        End Select
    End Sub

    Private Sub Text_Stimulus_No_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text_Stimulus_No.KeyPress
        ' The segment number is a non-negative integer, so only digits and backspace are allowed
        ' here, not '.' or '-'.
        If (e.KeyChar < "0" OrElse "9" < e.KeyChar) Then
            If Not (e.KeyChar = vbBack) Then
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub Text_Stimulus_Start_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Text_Stimulus_Start.KeyDown
        Const RETURN_KEY As Int16 = &HD
        If Bna(BdId) Is Nothing Then Exit Sub
        Select Case e.KeyCode
            Case RETURN_KEY
                Try
                    Dim LclSeg As Integer = Convert.ToInt32(Text_Stimulus_No.Text)
                    Dim LclFreq1 As Double = Convert.ToDouble(Text_Stimulus_Start.Text)
                    ' A segment number outside the board's range throws inside the Try; nothing is
                    ' stored and Get_stim restores the boxes.
                    Bna(BdId).Seg(LclSeg).dblFreq1 = LclFreq1
                    ' dblFreq1 and dblFreq2 hold start/stop when applied with Set_stim(0) and
                    ' center/span with Set_stim(1), so start and center write the same field.
                    Set_stim(0)
                Catch ex As Exception
                End Try
                Get_stim()
                Lcl_nextTextBox(Text_Stimulus_Stop)
        End Select


    End Sub
    Private Sub Text_Stimulus_Start_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text_Stimulus_Start.KeyPress
        Lcl_Text_KeyPress_Check1(e)
    End Sub
    Private Sub Text_Stimulus_Stop_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles Text_Stimulus_Stop.KeyDown
        Const RETURN_KEY As Int16 = 13
        If Bna(BdId) Is Nothing Then Exit Sub
        Select Case e.KeyCode
            Case RETURN_KEY
                Try
                    Dim LclSeg As Integer = Convert.ToInt32(Text_Stimulus_No.Text)
                    Dim LclFreq2 As Double = Convert.ToDouble(Text_Stimulus_Stop.Text)

                    ' Stop shares dblFreq2 with span, as the Set_stim(0) call shows.
                    Bna(BdId).Seg(LclSeg).dblFreq2 = LclFreq2
                    Set_stim(0)
                Catch ex As Exception
                End Try
                Get_stim()
                Lcl_nextTextBox(Text_Stimulus_Point)

        End Select
    End Sub
    Private Sub Text_Stimulus_Stop_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text_Stimulus_Stop.KeyPress
        Lcl_Text_KeyPress_Check1(e)
    End Sub
    Private Sub Text_Stimulus_Center_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Text_Stimulus_Center.KeyDown

        Const RETURN_KEY As Int16 = &HD
        If Bna(BdId) Is Nothing Then Exit Sub
        Select Case e.KeyCode
            Case RETURN_KEY
                Try
                    Dim LclSeg As Integer = Convert.ToInt32(Text_Stimulus_No.Text)
                    Dim LclCFreq As Double = Convert.ToDouble(Text_Stimulus_Center.Text)

                    ' Center reuses dblFreq1, and the 1 passed to Set_stim marks the pair as
                    ' center/span.
                    Bna(BdId).Seg(LclSeg).dblFreq1 = LclCFreq
                    Set_stim(1)
                Catch ex As Exception
                End Try
                Get_stim()
                Lcl_nextTextBox(Text_Stimulus_Span)
        End Select

    End Sub
    Private Sub Text_Stimulus_Center_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text_Stimulus_Center.KeyPress
        Lcl_Text_KeyPress_Check1(e)
    End Sub
    Private Sub Text_Stimulus_Span_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Text_Stimulus_Span.KeyDown
        Const RETURN_KEY As Int16 = &HD
        If Bna(BdId) Is Nothing Then Exit Sub
        Select Case e.KeyCode
            Case RETURN_KEY
                Try
                    Dim LclSeg As Integer = Convert.ToInt32(Text_Stimulus_No.Text)
                    Dim LclSpan As Double = Convert.ToDouble(Text_Stimulus_Span.Text)

                    Bna(BdId).Seg(LclSeg).dblFreq2 = LclSpan
                    Set_stim(1)
                    ' Focus moves on only when parsing and storing succeed, because this call sits
                    ' inside the Try, unlike the other boxes.
                    Lcl_nextTextBox(Text_Stimulus_Point)
                Catch ex As Exception
                End Try
                Get_stim()

        End Select
    End Sub
    Private Sub Text_Stimulus_Span_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text_Stimulus_Span.KeyPress
        Lcl_Text_KeyPress_Check1(e)
    End Sub
    Private Sub Text_Stimulus_Point_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Text_Stimulus_Point.KeyDown

        Const RETURN_KEY As Int16 = 13
        Const UP_KEY As Int16 = &H26
        Const DOWN_KEY As Int16 = &H28
        If Bna(BdId) Is Nothing Then Exit Sub
        Select Case e.KeyCode
            ' Up and Down step the value and store it at once, so holding an arrow key adjusts the
            ' setting live.
            Case RETURN_KEY, UP_KEY, DOWN_KEY
                Try
                    Dim LclSeg As Integer = Convert.ToInt32(Text_Stimulus_No.Text)
                    Dim LclPoint As Integer = Convert.ToInt32(Text_Stimulus_Point.Text)

                    Select Case e.KeyCode
                        Case UP_KEY
                            LclPoint = LclPoint + 1
                        Case DOWN_KEY
                            LclPoint = LclPoint - 1
                    End Select
                    Bna(BdId).Seg(LclSeg).lngPntN = LclPoint
                    ' The box is refilled from the stored value rather than the local one, so it
                    ' shows whatever the segment kept.
                    Text_Stimulus_Point.Text = Bna(BdId).Seg(LclSeg).lngPntN.ToString
                    ' Passes the segment's own lngFtype instead of a fixed 0 or 1, as the
                    ' frequency boxes do.
                    Set_stim(Bna(BdId).Seg(LclSeg).lngFtype)
                Catch ex As Exception
                End Try
                Get_stim()
                ' Only Enter moves focus on; arrow presses keep focus here so they can repeat.
                If e.KeyCode = RETURN_KEY Then
                    Lcl_nextTextBox(Text_Stimulus_Power1)
                End If
        End Select
    End Sub
    Private Sub Text_Stimulus_Point_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text_Stimulus_Point.KeyPress
        ' Point counts are integers, so only digits and backspace are allowed; a value below zero
        ' can still come from pressing Down.
        If (e.KeyChar < "0" OrElse "9" < e.KeyChar) Then
            If Not (e.KeyChar = vbBack) Then
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub Text_Stimulus_Power1_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Text_Stimulus_Power1.KeyDown
        Const RETURN_KEY As Int16 = &HD
        Const UP_KEY As Int16 = &H26
        Const DOWN_KEY As Int16 = &H28
        If Bna(BdId) Is Nothing Then Exit Sub
        Select Case e.KeyCode
            Case RETURN_KEY, UP_KEY, DOWN_KEY
                Try
                    Dim LclSeg As Integer = Convert.ToInt32(Text_Stimulus_No.Text)
                    Dim LclPOW1 As Single = Convert.ToSingle(Text_Stimulus_Power1.Text)

                    Select Case e.KeyCode
                        Case UP_KEY
                            ' Arrows step power by 0.1, which matches the one-decimal format used
                            ' for display.
                            LclPOW1 = LclPOW1 + 0.1F
                        Case DOWN_KEY
                            LclPOW1 = LclPOW1 - 0.1F
                    End Select
                    Bna(BdId).Seg(LclSeg).sngPow1 = LclPOW1
                    ' With Chk_Pow2 cleared the second power follows the first, so both boxes move
                    ' together.
                    If Chk_Pow2.Checked = False Then Bna(BdId).Seg(LclSeg).sngPow2 = Bna(BdId).Seg(LclSeg).sngPow1
                    ' "#0.0" always shows at least one integer digit and one decimal, for example
                    ' 5 shows as "5.0".
                    Text_Stimulus_Power1.Text = Bna(BdId).Seg(LclSeg).sngPow1.ToString("#0.0")
                    Text_Stimulus_Power2.Text = Bna(BdId).Seg(LclSeg).sngPow2.ToString("#0.0")

                    Set_stim(Bna(BdId).Seg(LclSeg).lngFtype)
                Catch ex As Exception
                End Try
                Get_stim()
                If e.KeyCode = RETURN_KEY Then
                    Lcl_nextTextBox(Text_Stimulus_Power2)
                End If
        End Select

    End Sub
    Private Sub Text_Stimulus_Power1_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text_Stimulus_Power1.KeyPress
        Lcl_Text_KeyPress_Check1(e)
    End Sub
    Private Sub Text_Stimulus_Power2_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Text_Stimulus_Power2.KeyDown
        Const RETURN_KEY As Int16 = &HD
        Const UP_KEY As Int16 = &H26
        Const DOWN_KEY As Int16 = &H28
        If Bna(BdId) Is Nothing Then Exit Sub
        Select Case e.KeyCode
            Case RETURN_KEY, UP_KEY, DOWN_KEY
                Try
                    Dim LclSeg As Integer = Convert.ToInt32(Text_Stimulus_No.Text)
                    Dim LclPOW2 As Single = Convert.ToSingle(Text_Stimulus_Power2.Text)

                    ' With Chk_Pow2 cleared the box is neither stepped nor stored, but Set_stim
                    ' and Get_stim still run, so a typed value is replaced by the stored one.
                    If Chk_Pow2.Checked Then
                        Select Case e.KeyCode
                            Case UP_KEY
                                LclPOW2 = LclPOW2 + 0.1F
                            Case DOWN_KEY
                                LclPOW2 = LclPOW2 - 0.1F
                        End Select
                        Bna(BdId).Seg(LclSeg).sngPow2 = LclPOW2
                        Text_Stimulus_Power2.Text = Bna(BdId).Seg(LclSeg).sngPow2.ToString("#0.0")
                    End If
                    Set_stim(Bna(BdId).Seg(LclSeg).lngFtype)

                Catch ex As Exception
                End Try
                Get_stim()

                If e.KeyCode = RETURN_KEY Then
                    Lcl_nextTextBox(Text_Stimulus_Settling)
                End If

        End Select

    End Sub
    Private Sub Text_Stimulus_Power2_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text_Stimulus_Power2.KeyPress
        Lcl_Text_KeyPress_Check1(e)
    End Sub
    Private Sub Text_Stimulus_Settling_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Text_Stimulus_Settling.KeyDown
        Const RETURN_KEY As Int16 = &HD
        Const UP_KEY As Int16 = &H26
        Const DOWN_KEY As Int16 = &H28
        If Bna(BdId) Is Nothing Then Exit Sub
        Select Case e.KeyCode
            Case RETURN_KEY, UP_KEY, DOWN_KEY
                Try
                    Dim LclSeg As Integer = Convert.ToInt32(Text_Stimulus_No.Text)
                    Dim LclSettling As Single = Convert.ToSingle(Text_Stimulus_Settling.Text)

                    Select Case e.KeyCode
                        Case UP_KEY
                            ' 0.05 is a Double literal; the sum is narrowed back to Single on
                            ' assignment and shown with two decimals.
                            LclSettling = LclSettling + 0.05
                        Case DOWN_KEY
                            LclSettling = LclSettling - 0.05
                    End Select

                    Bna(BdId).Seg(LclSeg).sngStlTime = LclSettling
                    Text_Stimulus_Settling.Text = Bna(BdId).Seg(LclSeg).sngStlTime.ToString("#0.00")
                    Set_stim(Bna(BdId).Seg(LclSeg).lngFtype)

                Catch ex As Exception
                End Try
                Get_stim()
                If e.KeyCode = RETURN_KEY Then
                    ' Enter on the last box wraps focus back to the start frequency.
                    Lcl_nextTextBox(Text_Stimulus_Start)
                End If
        End Select

    End Sub
    Private Sub Text_Stimulus_Settling_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text_Stimulus_Settling.KeyPress
        Lcl_Text_KeyPress_Check1(e)
    End Sub

    '****************
    Public Sub Disp_ScaleParam()

        ' Reads the scale of the trace chosen in CmbBox_Trc1 from the board and shows it. If no
        ' board is loaded, the getter returns before writing, so all three values stay 0.
        Dim Lclcmb As ComboBox = CmbBox_Trc1

        Dim Lclref As Single
        Dim Lclpdiv As Single
        Dim Lclpos As Single

        Get_ScaleParam_from_BNA(Lclcmb, Lclref, Lclpdiv, Lclpos)

        ' Both unit combos start hidden; one is shown only when its value needs a unit prefix.
        CmbBox_Scale1_Ref_Unit.Visible = False
        CmbBox_Scale1_Div_Unit.Visible = False
        Dim Lclunit As Double
        Dim Lclcmbind As Double
        ' A nonzero value whose magnitude is under 0.001 gets a unit. For example 0.00025 shows as
        ' 250 with index 2 selected. Zero and larger values are shown raw.
        If (Math.Abs(Lclref) < 0.001) And Lclref <> 0 Then
            CmbBox_Scale1_Ref_Unit.Visible = True
            Text_Scale1_Ref.Text = chg_unit_to_value(Lclref, Lclunit, Lclcmbind).ToString()
            CmbBox_Scale1_Ref_Unit.SelectedIndex = Lclcmbind
        Else
            CmbBox_Scale1_Ref_Unit.Visible = False
            Text_Scale1_Ref.Text = Lclref.ToString
        End If

        If (Math.Abs(Lclpdiv) < 0.001) And Lclpdiv <> 0 Then
            CmbBox_Scale1_Div_Unit.Visible = True
            Text_Scale1_Div.Text = chg_unit_to_value(Lclpdiv, Lclunit, Lclcmbind).ToString()
            CmbBox_Scale1_Div_Unit.SelectedIndex = Lclcmbind
        Else
            CmbBox_Scale1_Div_Unit.Visible = False
            Text_Scale1_Div.Text = Lclpdiv.ToString
        End If

        Text_Scale1_Posi.Text = Lclpos.ToString
    End Sub
    ''' <summary>
    ''' Converts a shown value back to base units: dt is divided by 1000 to the power of index and
    ''' replaced in place, while the function returns the value as it was before. For example, 250
    ''' with index 2 sets dt to 0.00025 and returns 250. An index outside 0 to 5, such as -1, leaves
    ''' Lcldat at 0, so dt becomes 0.
    ''' </summary>
    Private Function chg_scale_unit(ByRef dt As Double, index As Integer) As Double

        Dim dat As Double = dt

        Dim Lcldat As Single
        Select Case index
            Case 0
                Lcldat = dt
            Case 1
                Lcldat = dt / 1000.0#
            Case 2
                Lcldat = dt / 1000000.0#
            Case 3
                Lcldat = dt / 1000000000.0#
            Case 4
                Lcldat = dt / (1000000000000.0#)
            Case 5 'not use
                Lcldat = dt / (1000000000000000.0#)
        End Select

        ' The result passes through a Single, so dt keeps only Single precision.
        dt = Lcldat
        Return dat
    End Function
    ''' <summary>
    ''' Picks a power-of-thousand band from |dt| and returns dt scaled into it, with the matching
    ''' factor in unit and the combo index in cmbIndex. For example, 0.0000042 is at least 1e-6, so
    ''' it returns 4.2 with index 2. Disp_ScaleParam calls it only below 0.001, so the index it gets
    ''' is 2 or higher.
    ''' </summary>
    Private Function chg_unit_to_value(ByRef dt As Double, ByRef unit As Double, ByRef cmbIndex As Double) As Double
        ' The band test uses the magnitude narrowed to Single.
        Dim abslbldat As Single = Math.Abs(dt)

        unit = 1.0
        Dim FuncDat As Double

        If abslbldat >= 1 Then
            FuncDat = dt
            unit = 1.0
            cmbIndex = 0.0
        ElseIf abslbldat >= 0.001 Then
            FuncDat = dt * 1000.0#
            unit = 0.001
            cmbIndex = 1.0
        ElseIf abslbldat >= 0.000001 Then
            FuncDat = dt * 1000000.0#
            unit = 1.0E-06
            cmbIndex = 2.0
        ElseIf abslbldat >= 0.000000001 Then
            FuncDat = dt * 1000000000.0#
            unit = 1.0E-09
            cmbIndex = 3.0
        ElseIf abslbldat >= 0.000000000001 Then
            FuncDat = dt * 1000000000000.0#
            unit = 1.0E-12
            cmbIndex = 4.0
        Else
            ' Below 1e-12 a message box appears, 0 is returned, and cmbIndex keeps the value the
            ' caller passed in.
            MsgBox("ERROR")
        End If

        Return FuncDat

    End Function
    ''' <summary>
    ''' Sets div to the snapped grid step and ref to the middle of the snapped range, shifted by the
    ''' position. pos runs 0 to 100 with 50 as the centre.
    ''' </summary>
    Public Sub auto_scale(ByRef mx As Double, ByRef mn As Double, ByRef ref As Single, ByRef div As Single, ByRef pos As Single)
        Try
            ' Equal extremes, as on a flat trace, leave ref and div untouched; the range of 0
            ' would otherwise reach Log10(0).
            If mx = mn Then Exit Sub

            Dim sca As Double
            ' getMinMax overwrites mn and mx by reference with the snapped limits, and ref below
            ' is taken from them.
            getMinMax(mn, mx, sca)

            div = sca
            ' Example: snapped limits -15 and 30 give a centre of 7.5. With div 5 and pos 60,
            ' (60-50)*5/10 adds 5, so ref is 12.5.
            ref = CSng(((mn + mx) / 2.0#) + ((pos - 50) * div / 10)) 'ref

        Catch ex As Exception
            ' On any exception the scale falls back to 10 per division with ref 0.
            div = 10
            ref = 0
        End Try
    End Sub
    ''' <summary>
    ''' Widens min and max outward onto multiples of the step. Example: min -12 and max 25 give step
    ''' 5, so min becomes 5*Floor(-2.41) = -15 and max becomes 5*Floor(6.01) = 30. The extra +1
    ''' means a max already on a multiple still moves up one step.
    ''' </summary>
    Private Sub getMinMax(ByRef min As Double, ByRef max As Double, ByRef sca As Double)

        Dim marge As Double = 0.01
        sca = getScaleNum(min, max)

        min = sca * Math.Floor(min / sca - marge)
        max = sca * Math.Floor(max / sca + 1 + marge)

    End Sub
    ''' <summary>
    ''' Picks a per-division step for ten divisions. The raw step (max-min)/10 is split into a power
    ''' of ten and a mantissa between 1 and 10, and the mantissa is rounded up to 2, 5 or 10.
    ''' Example: a range of 37 gives 3.7; Floor(3.7/1) is 3, not below 2, but Floor(3.7/2) is 1, so
    ''' the step becomes 5.
    ''' </summary>
    Private Function getScaleNum(ByVal min As Double, ByVal max As Double) As Double

        'get Scaling
        Dim tmp As Double
        Dim ResScale As Double

        Dim smlScale() As Integer = New Integer(5) {1, 2, 5, 10, 20, 50}
        tmp = (max - min) / 10.0
        ResScale = Math.Pow(10, Math.Floor(Math.Log10(tmp)))
        tmp = tmp / ResScale

        ' Only the entries 1, 2 and 5 are tested in practice: a mantissa below 10 always gives
        ' Floor(tmp/5) < 2, so the loop exits by then and reads at most index 3.
        For i As Integer = LBound(smlScale) To UBound(smlScale)
            If Math.Floor(tmp / smlScale(i)) < 2.0 Then
                tmp = smlScale(i + 1) * ResScale
                Exit For
            End If
        Next i

        Return tmp

    End Function

    ''' <summary>
    ''' Auto-scales one trace by its index in the array below; the caller must ensure a board is
    ''' loaded and the index is between 0 and 6.
    ''' </summary>
    Public Sub auto_scale_exe(ByVal index As Integer)
        Dim maxindex As Integer
        Dim minindex As Integer
        Dim maxx As Double
        Dim minx As Double
        Dim maxy As Single
        Dim miny As Single

        ' The array order (log magnitude, linear magnitude, phase, group delay, SWR, real,
        ' imaginary) must match the item order of CmbBox_Trc1, because both scale getters and
        ' setters index it with SelectedIndex.
        Dim trc() As ClsBNA.clsTrace.StructTrace = {Bna(BdId).Trc.Logmag, Bna(BdId).Trc.Linmag, Bna(BdId).Trc.Phase, Bna(BdId).Trc.GrpDelay, Bna(BdId).Trc.Swr, Bna(BdId).Trc.UdtReal, Bna(BdId).Trc.UdtImag}

        ' Finds the y extremes over every point of the trace; only maxy and miny go on to
        ' auto_scale.
        Call Bna(BdId).Fetch.MaxMin(0, Bna(BdId).SegPoints - 1, trc(index), maxindex, maxx, maxy, minindex, minx, miny)
        auto_scale(maxy, miny, trc(index).Ref, trc(index).Pdiv, trc(index).Pos)
    End Sub

    Private Sub Btn_Scale1_Auto_Click(sender As Object, e As EventArgs) Handles Btn_Scale1_Auto.Click
        If Bna(BdId) Is Nothing Then Exit Sub

        Call auto_scale_exe(CmbBox_Trc1.SelectedIndex)

        ' Refreshes the scale boxes from the values auto_scale just produced.
        Disp_ScaleParam()
    End Sub

    ''' <summary>
    ''' Stores ref, pdiv and pos on the trace chosen in cb. It returns the index used, or -1 with no
    ''' board, and has no declared type, so it returns Object.
    ''' </summary>
    Private Function Set_ScaleParam_to_BNA(cb As ComboBox, ref As Single, pdiv As Single, pos As Integer)
        If Bna(BdId) Is Nothing Then Return -1
        Dim trc() As ClsBNA.clsTrace.StructTrace = {Bna(BdId).Trc.Logmag, Bna(BdId).Trc.Linmag, Bna(BdId).Trc.Phase, Bna(BdId).Trc.GrpDelay, Bna(BdId).Trc.Swr, Bna(BdId).Trc.UdtReal, Bna(BdId).Trc.UdtImag}

        trc(cb.SelectedIndex).SetScale(ref, pdiv, pos)
        Return cb.SelectedIndex
    End Function
    ''' <summary>
    ''' Writes scale values as the boxes show them: a visible unit box scales ref and div to base
    ''' values first.
    ''' </summary>
    Private Sub Lcl_SetShownScaleParam(ByVal ref As Single, ByVal pdiv As Single, ByVal pos As Integer)
        If CmbBox_Scale1_Ref_Unit.Visible Then chg_scale_unit(ref, CmbBox_Scale1_Ref_Unit.SelectedIndex)
        If CmbBox_Scale1_Div_Unit.Visible Then chg_scale_unit(pdiv, CmbBox_Scale1_Div_Unit.SelectedIndex)
        Set_ScaleParam_to_BNA(CmbBox_Trc1, ref, pdiv, pos)
    End Sub
    ''' <summary>
    ''' Reads the chosen trace's scale into ref, pdiv and pos and returns the index, or -1 with no
    ''' board, in which case the arguments are left untouched.
    ''' </summary>
    Private Function Get_ScaleParam_from_BNA(cb As ComboBox, ByRef ref As Single, ByRef pdiv As Single, ByRef pos As Integer)
        If Bna(BdId) Is Nothing Then Return -1
        Dim trc() As ClsBNA.clsTrace.StructTrace = {Bna(BdId).Trc.Logmag, Bna(BdId).Trc.Linmag, Bna(BdId).Trc.Phase, Bna(BdId).Trc.GrpDelay, Bna(BdId).Trc.Swr, Bna(BdId).Trc.UdtReal, Bna(BdId).Trc.UdtImag}

        trc(cb.SelectedIndex).GetScale(ref, pdiv, pos)
        Return cb.SelectedIndex
    End Function
    Private Sub Text_Scale1_Ref_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text_Scale1_Ref.KeyPress
        Lcl_Text_KeyPress_Check1(e)
    End Sub
    ''' <summary>
    ''' Enter stores the three scale boxes, and the arrows first step ref by 0.1 in the unit shown.
    ''' A position that is not an integer throws, and nothing is stored.
    ''' </summary>
    Private Sub Text_Scale1_Ref_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Text_Scale1_Ref.KeyDown
        If Bna(BdId) Is Nothing Then Exit Sub
        Const RETURN_KEY As Int16 = &HD
        Const UP_KEY As Int16 = &H26
        Const DOWN_KEY As Int16 = &H28
        Select Case e.KeyCode
            Case RETURN_KEY, UP_KEY, DOWN_KEY
                Try
                    Dim cmdix As Integer = 0
                    Dim cmdiy As Integer = 0

                    Dim lclRef As Single = Convert.ToSingle(Text_Scale1_Ref.Text)
                    Dim lclDiv As Single = Convert.ToSingle(Text_Scale1_Div.Text)
                    Dim lclPos As Integer = Convert.ToInt32(Text_Scale1_Posi.Text)

                    Select Case e.KeyCode
                        Case UP_KEY
                            lclRef = lclRef + 0.1F
                        Case DOWN_KEY
                            lclRef = lclRef - 0.1F
                    End Select

                    If CmbBox_Scale1_Ref_Unit.Visible Then cmdix = CmbBox_Scale1_Ref_Unit.SelectedIndex
                    ' chg_scale_unit turns lclRef into base units in place and returns the shown
                    ' value, which is rewritten with one decimal. For example, 250 with µ selected
                    ' and Up pressed shows "250.1" and stores 0.0002501. With the unit box hidden
                    ' the index is 0 and only the rounding of the display changes: 12.34 shows
                    ' "12.3" but 12.34 is stored.
                    Text_Scale1_Ref.Text = chg_scale_unit(lclRef, cmdix).ToString("0.0")
                    If CmbBox_Scale1_Div_Unit.Visible Then cmdiy = CmbBox_Scale1_Div_Unit.SelectedIndex
                    Text_Scale1_Div.Text = chg_scale_unit(lclDiv, cmdiy).ToString("0.0")

                    Set_ScaleParam_to_BNA(CmbBox_Trc1, lclRef, lclDiv, lclPos)

                Catch ex As Exception
                End Try
                Get_stim()
        End Select

    End Sub
    ''' <summary>
    ''' Steps ref by 0.1 per wheel notch in the shown unit. Unlike the key handlers it does not
    ''' check for a board; a missing board or bad text ends in the Catch, and Get_stim still runs.
    ''' </summary>
    Private Sub Text_Scale1_Ref_MouseWheel(sender As Object, e As MouseEventArgs) Handles Text_Scale1_Ref.MouseWheel
        Try
            Dim lclRef As Single = Convert.ToSingle(Text_Scale1_Ref.Text)
            Dim lclDiv As Single = Convert.ToSingle(Text_Scale1_Div.Text)
            Dim lclPos As Integer = Convert.ToInt32(Text_Scale1_Posi.Text)

            ' Scrolling toward the user (negative delta) raises ref by 0.1 in the unit shown.
            If e.Delta < 0 Then 'UP_KEY
                lclRef = lclRef + 0.1F
            Else 'DOWN_KEY
                lclRef = lclRef - 0.1F
            End If

            Lcl_SetShownScaleParam(lclRef, lclDiv, lclPos)
        Catch ex As Exception
        End Try
        Call Get_stim()
    End Sub
    Private Sub Text_Scale1_Div_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text_Scale1_Div.KeyPress
        Lcl_Text_KeyPress_Check1(e)
    End Sub
    ''' <summary>
    ''' Same flow as the reference box, except the arrows step the per-division value by 0.1 in its
    ''' shown unit; ref is still converted and stored alongside it.
    ''' </summary>
    Private Sub Text_Scale1_Div_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Text_Scale1_Div.KeyDown
        If Bna(BdId) Is Nothing Then Exit Sub
        Const RETURN_KEY As Int16 = &HD
        Const UP_KEY As Int16 = &H26
        Const DOWN_KEY As Int16 = &H28
        Select Case e.KeyCode
            Case RETURN_KEY, UP_KEY, DOWN_KEY
                Try
                    Dim cmdix As Integer = 0
                    Dim cmdiy As Integer = 0

                    Dim lclRef As Single = Convert.ToSingle(Text_Scale1_Ref.Text)
                    Dim lclDiv As Single = Convert.ToSingle(Text_Scale1_Div.Text)
                    Dim lclPos As Integer = Convert.ToInt32(Text_Scale1_Posi.Text)

                    Select Case e.KeyCode
                        Case UP_KEY
                            lclDiv = lclDiv + 0.1F
                        Case DOWN_KEY
                            lclDiv = lclDiv - 0.1F
                    End Select

                    If CmbBox_Scale1_Ref_Unit.Visible Then cmdix = CmbBox_Scale1_Ref_Unit.SelectedIndex
                    Text_Scale1_Ref.Text = chg_scale_unit(lclRef, cmdix).ToString("0.0")
                    If CmbBox_Scale1_Div_Unit.Visible Then cmdiy = CmbBox_Scale1_Div_Unit.SelectedIndex
                    Text_Scale1_Div.Text = chg_scale_unit(lclDiv, cmdiy).ToString("0.0")

                    Set_ScaleParam_to_BNA(CmbBox_Trc1, lclRef, lclDiv, lclPos)
                Catch ex As Exception
                End Try
                Get_stim()
        End Select

    End Sub
    '**************

End Class
