Imports System.Threading

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starts DrawingLoop on a new background thread unless one is running. A thread that has
    ''' ended (cleared flag, or aborted by the DLD window) cannot be started again, so a new one is
    ''' made each time.
    ''' </summary>
    Private Sub Lcl_StartDisp()
        If Bna(BdId) Is Nothing Then Exit Sub
        If thrDisp IsNot Nothing AndAlso thrDisp.IsAlive Then Exit Sub
        thrDisp = New Thread(AddressOf DrawingLoop)
        thrDisp.IsBackground = True
        thrDisp.Start()
    End Sub

    ''' <summary>
    ''' Ends the display loop and waits for it. The flag is cleared again while waiting, because a
    ''' loop only just started sets it on entry, and messages are pumped, because the loop waits
    ''' on this thread to show each frame.
    ''' </summary>
    Private Sub Lcl_StopDisp()
        If thrDisp Is Nothing Then Exit Sub
        Do While thrDisp.IsAlive
            brnDrawingLoop = False
            Application.DoEvents()
            thrDisp.Join(20)
        Loop
    End Sub

    Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Lcl_StopDisp()
    End Sub

    ''' <summary>
    ''' Opens board BdId at the address in the box. A failed open shows the error (Open has shown
    ''' its own for -1) and leaves Bna(BdId) Nothing, so the handlers keep exiting.
    ''' </summary>
    Private Sub Btn_Connection_Connect_Click(sender As Object, e As EventArgs) Handles Btn_Connection_Connect.Click
        Lcl_StopDisp()
        If Bna(BdId) IsNot Nothing Then Bna(BdId).Close()
        Bna(BdId) = New ClsBNA
        Dim er As Integer = Bna(BdId).Open(Text_Connection_IP_Address.Text, BdId)
        If 0 < er Or er = -1 Then
            Bna(BdId) = Nothing
            If 0 < er Then MessageBox.Show(If(ErrorMsg(er), "Error " & er.ToString), "Connection", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Ini.WriteProfileString("SYSTEM", "IP", Text_Connection_IP_Address.Text)
        Get_stim()
        Disp_Thermo()
        Lcl_StartDisp()
    End Sub

    ''' <summary>
    ''' Another board number shows that board, if connected. Ch is shared by all boards, so the
    ''' board is put on the channel shown before its settings are read.
    ''' </summary>
    Private Sub CmbBox_Connection_Board_No_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbBox_Connection_Board_No.SelectedIndexChanged
        Lcl_StopDisp()
        BdId = CmbBox_Connection_Board_No.SelectedIndex
        If Bna(BdId) Is Nothing Then Exit Sub
        Bna(BdId).Ch = Bna(BdId).Ch
        Get_stim()
        Disp_Thermo()
        Lcl_StartDisp()
    End Sub

    Private Sub Btn_Preset_Click(sender As Object, e As EventArgs) Handles Btn_Preset.Click
        If Bna(BdId) Is Nothing Then Exit Sub
        Bna(BdId).Preset()
        ' The preset sweep has other points, so all markers go off.
        Current.preset()
        For Each chk As CheckBox In {Chk_Mkr1, Chk_Mkr2, Chk_Mkr3, Chk_Mkr4, Chk_Mkr5, Chk_Mkr6}
            chk.Checked = False
        Next
        SetUnderLineMkr(0)
        Get_stim()
    End Sub

    Private Sub Btn_Trigger_Cont_Click(sender As Object, e As EventArgs) Handles Btn_Trigger_Cont.Click
        If Bna(BdId) Is Nothing Then Exit Sub
        Bna(BdId).Sweep.OnOff = 1
        Lcl_StartDisp()
    End Sub

    Private Sub Btn_Trigger_Hold_Abort_Click(sender As Object, e As EventArgs) Handles Btn_Trigger_Hold_Abort.Click
        If Bna(BdId) Is Nothing Then Exit Sub
        Bna(BdId).Sweep.OnOff = 0
        Bna(BdId).Sweep.Abort()
    End Sub

    ''' <summary>
    ''' One sweep, of points Text_Trigger_0..Text_Trigger_1 when Part is checked. The button stays
    ''' coloured until DrawingLoop has shown the sweep.
    ''' </summary>
    Private Sub Btn_Trigger_Single_Click(sender As Object, e As EventArgs) Handles Btn_Trigger_Single.Click
        If Bna(BdId) Is Nothing Then Exit Sub
        Try
            Bna(BdId).Sweep.OnOff = 0
            If Chk_Part.Checked Then
                Bna(BdId).Sweep.Start(Convert.ToInt32(Text_Trigger_0.Text), Convert.ToInt32(Text_Trigger_1.Text), False)
            Else
                Bna(BdId).Sweep.Start(False)
            End If
            Btn_Trigger_Single.BackColor = Color.HotPink
        Catch ex As Exception
        End Try
        Lcl_StartDisp()
    End Sub

    Private Sub Text_Trigger_0_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text_Trigger_0.KeyPress
        If Bna(BdId) Is Nothing Then Exit Sub
        If ((e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso e.KeyChar <> ControlChars.Back) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Get_stim sets the index from the board; that change is not sent back.
    ''' </summary>
    Private Sub CmbBox_Ch_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbBox_Ch.SelectedIndexChanged
        If Bna(BdId) Is Nothing Or Lcl_GetStimBusy Then Exit Sub
        Bna(BdId).Ch = CmbBox_Ch.SelectedIndex + 1
        Get_stim()
    End Sub

    ''' <summary>
    ''' The items follow mcrZConvMode: OFF, Z/Y transmission, Z/Y reflection, 1/S.
    ''' </summary>
    Private Sub CmbBox_Conv_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbBox_Conv.SelectedIndexChanged
        If Bna(BdId) Is Nothing Or Lcl_GetStimBusy Then Exit Sub
        Bna(BdId).ZConversion = CmbBox_Conv.SelectedIndex
        Get_stim()
    End Sub

    Private Sub CmbBox_Stimulus_Span_Unit_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbBox_Stimulus_Span_Unit.SelectedIndexChanged
        Ini.WriteProfileString("STIMULUS", "SPAN_UNIT", CmbBox_Stimulus_Span_Unit.SelectedIndex.ToString)
        If Bna(BdId) IsNot Nothing Then Get_stim()
    End Sub

    ''' <summary>
    ''' A click on the inset swaps the charts: the polar/Smith chart takes the large box, with the
    ''' readouts (IsMainScreen), and the rectangular chart the inset; a second click swaps back.
    ''' </summary>
    Private Sub PictBox_Polar_MouseClick(sender As Object, e As MouseEventArgs) Handles PictBox_Polar.MouseClick
        Dim p As PictureBox = pict1
        pict1 = pict2
        pict2 = p
        ' The large box keeps its 114 px footer for the marker lines, whichever chart it shows.
        dsp1 = New ClsDsp(pict1, 8, 8, If(pict1 Is PictBox_Rectangular, 114, 10))
        dsp2 = New ClsDsp(pict2, 8, 8, If(pict2 Is PictBox_Rectangular, 114, 10))
    End Sub

    Private Sub Text_MkrFreq_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text_MkrFreq.KeyPress
        Lcl_Text_KeyPress_Check1(e)
    End Sub

    ''' <summary>
    ''' Enter puts the active marker on the typed frequency, in the unit of CmbBox_Mkr_Unit.
    ''' </summary>
    Private Sub Text_MkrFreq_KeyDown(sender As Object, e As KeyEventArgs) Handles Text_MkrFreq.KeyDown
        If Bna(BdId) Is Nothing Or e.KeyCode <> Keys.Enter Then Exit Sub
        If 0 < Current.MkrActiveNum Then
            Try
                Current.Mkr(Current.MkrActiveNum).Freq = Convert.ToDouble(Text_MkrFreq.Text) * Lcl_FreqUnit(CmbBox_Mkr_Unit.SelectedIndex)
            Catch ex As Exception
            End Try
        End If
        Get_stim()
    End Sub

End Class
