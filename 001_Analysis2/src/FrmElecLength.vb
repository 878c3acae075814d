Public Class frmElecLength
    Private Sub frmElecLength_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' Set the User Interface state.
        Dim w_UiFlg As Boolean = True

        ' Only when the board's product string contains this model code does the form keep its
        ' full layout; otherwise it shrinks to 300 by 180 and w_UiFlg hides the port extension
        ' controls.
        If Bna(BdId).IdenInfo.BnaProduct.Contains("R3760") Then
            ' Do nothing.
        Else
            ' Set the User Interface state.
            Dim w_bafter As New System.Drawing.Size(300, 180)    ' Initialize the size.
            w_UiFlg = False
            Me.Size = w_bafter
        End If

        Chk_PortExt.Visible = w_UiFlg
        Label_PortExt1.Visible = w_UiFlg
        Chk_PortExt.Visible = w_UiFlg
        Label_PortExtUnit.Visible = w_UiFlg
        Text_PortExt.Visible = w_UiFlg

        ' 表示単位の設定を読み込む
        Radio_Dist.Checked = Ini.GetProfileString("EXECLENGTH", "DISTANCE", True)
        ' The distance or time choice comes from the EXECLENGTH section of the settings file, with
        ' distance as the default. The time button is set to the opposite so that exactly one mode
        ' is selected before get_stim decides which entry box to show.
        Radio_Time.Checked = Not Radio_Dist.Checked

        ' Fills every box from the stored board values, so the form opens showing the current
        ' settings.
        get_stim()


    End Sub

    Private Sub Text_ElecLength_KeyDown(sender As Object, e As KeyEventArgs) Handles Text_ElecLength.KeyDown

        ' Only Enter stores the typed value; other keys just edit the text.
        If e.KeyCode <> Keys.Enter Then
            Exit Sub
        End If



        ' The box shows picoseconds while the board stores seconds, so typing 12.5 stores
        ' 12.5E-12. If the text cannot be converted, the exception is swallowed and the stored
        ' value is left unchanged. get_stim then overwrites the box with that stored value.
        Try
            Dim w_ElecLength As Single = Convert.ToSingle(Text_ElecLength.Text)       ' 電気長
            Bna(BdId).ElecLen.Time = w_ElecLength * 1.0E-12
        Catch ex As Exception

        End Try

        get_stim()


    End Sub

    Private Sub Text_ElecDist_KeyDown(sender As Object, e As KeyEventArgs) Handles Text_ElecDist.KeyDown

        If e.KeyCode <> Keys.Enter Then
            Exit Sub
        End If

        Try
            Dim w_ElecLength As Single = Convert.ToSingle(Text_ElecDist.Text)       ' 電気長
            ' The box shows millimetres and the stored distance is in metres: typing 150 stores
            ' 0.15, and get_stim multiplies it back to show "150.0".
            Bna(BdId).ElecLen.Dist = w_ElecLength * 0.001
        Catch ex As Exception

        End Try

        get_stim()

    End Sub

    Private Sub Text_ElecDist_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text_ElecDist.KeyPress
        Text_ElecLength_KeyPress(sender, e)
    End Sub

    Private Sub Text_ElecLength_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text_ElecLength.KeyPress

        ' Lets through digits, Backspace, the decimal point and the minus sign; any other
        ' character is marked handled so it never reaches the box. The other numeric boxes reuse
        ' this filter.
        If (e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso e.KeyChar <> ControlChars.Back AndAlso e.KeyChar <> "."c AndAlso e.KeyChar <> "-" Then
            e.Handled = True
        End If
    End Sub


    Private Sub Text_PortExt_KeyDown(sender As Object, e As KeyEventArgs) Handles Text_PortExt.KeyDown

        If e.KeyCode <> Keys.Enter Then
            Exit Sub
        End If

        Try
            Dim w_PortExt As Single = Convert.ToSingle(Text_PortExt.Text)       'ポート 
            ' Uses the same picosecond-to-second scaling as the electrical length and stores the
            ' result as the port 1 extension time.
            Bna(BdId).PortExt.Time_P1 = w_PortExt * 1.0E-12
        Catch ex As Exception

        End Try

        get_stim()


    End Sub

    Private Sub Text_PortExt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text_PortExt.KeyPress
        Text_ElecLength_KeyPress(sender, e)
    End Sub

    Private Sub Text_VFactor_KeyDown(sender As Object, e As KeyEventArgs) Handles Text_VFactor.KeyDown

        If e.KeyCode <> Keys.Enter Then
            Exit Sub
        End If

        Try
            Dim w_VFactor As Single = Convert.ToSingle(Text_VFactor.Text)
            ' The velocity factor is kept separately for distance mode and time mode, and the
            ' selected radio button decides which one is written.
            If Radio_Dist.Checked Then
                Bna(BdId).ElecLen.VelocityFactorDist = w_VFactor
            Else
                Bna(BdId).ElecLen.VelocityFactor = w_VFactor
            End If
        Catch ex As Exception

        End Try

        get_stim()


    End Sub

    Private Sub Text_VFactor_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text_VFactor.KeyPress
        Text_ElecLength_KeyPress(sender, e)
    End Sub


    ''' <summary>
    ''' Copies the stored board values into the boxes and check boxes, and shows only the entry box
    ''' and unit label for the selected mode. Every edit handler calls this after storing, so the
    ''' text reflects what was actually kept. The "#0.0#" format gives one or two decimals: 3 shows
    ''' as "3.0" and 1.234 as "1.23".
    ''' </summary>
    Public Sub get_stim()

        Text_ElecLength.Text = (Bna(BdId).ElecLen.Time / 1.0E-12).ToString("#0.0#")  ' 電気長
        Text_ElecDist.Text = (Bna(BdId).ElecLen.Dist * 1000.0).ToString("#0.0#")  ' 電気長
        Text_PortExt.Text = (Bna(BdId).PortExt.Time_P1 / 1.0E-12).ToString("#0.0#")  ' PortExt
        Text_VFactor.Text = Bna(BdId).ElecLen.VelocityFactor.ToString("#0.0#")

        Chk_ElecLength.Checked = (Bna(BdId).ElecLen.OnOff = 1)
        Chk_PortExt.Checked = (Bna(BdId).PortExt.OnOff = 1)
        Text_ElecDist.Visible = Radio_Dist.Checked
        Text_ElecLength.Visible = Radio_Time.Checked
        Label_ElecDistUnit.Visible = Radio_Dist.Checked
        Label_ElecUnit.Visible = Radio_Time.Checked

    End Sub

    Private Sub Chk_ElecLength_Click(sender As Object, e As EventArgs) Handles Chk_ElecLength.Click
        Dim CBox As CheckBox = CType(sender, CheckBox)
        Dim w As Integer = 0
        ' Indeterminate counts as off, so the board receives 1 only when the box is fully checked.
        Select Case CBox.CheckState
            Case CheckState.Checked
                ' チェック済み
                w = 1
            Case CheckState.Unchecked
                ' オフ
                w = 0
            Case CheckState.Indeterminate
                ' 中間状態
                w = 0
        End Select

        Bna(BdId).ElecLen.OnOff = w
    End Sub

    Private Sub Chk_PortExt_Click(sender As Object, e As EventArgs) Handles Chk_PortExt.Click
        Dim CBox As CheckBox = CType(sender, CheckBox)
        Dim w As Integer = 0
        Select Case CBox.CheckState
            Case CheckState.Checked
                ' チェック済み
                w = 1
            Case CheckState.Unchecked
                ' オフ
                w = 0
            Case CheckState.Indeterminate
                ' 中間状態
                w = 0
        End Select

        Bna(BdId).PortExt.OnOff = w
    End Sub

    Private Sub Radio_Dist_CheckedChanged(sender As Object, e As EventArgs) Handles Radio_Dist.CheckedChanged
        ' Runs on both checking and unchecking, so switching mode always swaps the visible entry
        ' box.
        get_stim()
    End Sub

    ''' <summary>
    ''' Saves the chosen mode under the same key that is read at load, so the form reopens in the
    ''' last-used mode.
    ''' </summary>
    Private Sub frmElecLength_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        ' 表示単位を保存
        Ini.WriteProfileString("EXECLENGTH", "DISTANCE", Radio_Dist.Checked)
    End Sub

End Class
