' Lets the user adjust the displayed scale division and reference position from three text boxes,
' by mouse wheel, arrow keys or Enter, and declares the index enums and delegate used elsewhere in
' the form. Each handler reads the reference, division and position texts, changes one value,
' passes all three to Lcl_SetShownScaleParam, then calls Get_stim. If any text fails to parse, the
' exception is swallowed and the scale is left unchanged.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "列挙体----------------------------------------------------------------------------------------------------------------------------"
    Enum ENumTrace                  '表示スロットタイプindex番号
        Logmag = 0                  'Log magタイプ
        Linmag = 1                  'Lin magタイプ
        Phase = 2                   'phase タイプ
        GrpDelay = 3                'Grp delay タイプ
        Swr = 4                     'SWRタイプ
        Real = 5                    'real タイプ
        Imag = 6                    'imag タイプ
    End Enum


    Enum ENumFreqUnitIndex As Long    '周波数単位index番号
        GHz = 0
        MHz = 1
        KHz = 2
        ppm = 3
    End Enum

    Enum ENumUnit_time              '時間単位index番号
        mcrUnit_s_Index = 0         's:
        mcrUnit_m_Index = 1         'ms:
        mcrUnit_u_Index = 2         'μs:
        mcrUnit_n_Index = 3         'ns:
        mcrUnit_p_Index = 4         'ps:
        mcrUnit_f_Index = 5         'fs:
    End Enum


#End Region

#Region "位置合わせ用 デリゲート"
    Delegate Sub SetFocusDelegate()
#End Region

    Private Sub Text_Scale1_Div_MouseWheel(sender As Object, e As MouseEventArgs) Handles Text_Scale1_Div.MouseWheel
        Try
            Dim refValue As Single = Convert.ToSingle(Text_Scale1_Ref.Text)
            Dim divValue As Single = Convert.ToSingle(Text_Scale1_Div.Text)
            Dim posiValue As Integer = Convert.ToInt32(Text_Scale1_Posi.Text)
            ' Scrolling toward the user gives a negative Delta and widens the division. For
            ' example, 1.0 becomes 1.1 and the other direction gives 0.9; Single arithmetic can
            ' leave small rounding residue.
            If e.Delta < 0 Then
                divValue += 0.1F
            Else
                divValue -= 0.1F
            End If
            Lcl_SetShownScaleParam(refValue, divValue, posiValue)
        Catch ex As Exception
        End Try
        ' Get_stim runs even when parsing threw and no scale change was applied.
        Get_stim()
    End Sub

    Private Sub Text_Scale1_Posi_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text_Scale1_Posi.KeyPress
        If MdlMain.Bna(MdlMain.BdId) IsNot Nothing Then
            ' Only the digits 0–9 and Backspace get through, so '-' and '.' are discarded and only
            ' non-negative whole numbers can be typed. Clipboard paste is not filtered by this
            ' check.
            If e.KeyChar < "0"c OrElse "9"c < e.KeyChar Then
                If e.KeyChar <> ControlChars.Back Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    Private Sub Text_Scale1_Posi_KeyDown(sender As Object, e As KeyEventArgs) Handles Text_Scale1_Posi.KeyDown
        If MdlMain.Bna(MdlMain.BdId) IsNot Nothing Then
            Dim keyCode As Keys = e.KeyCode
            ' Enter applies the typed values unchanged, while Up and Down step the position by
            ' one. For example, 5 becomes 6 with Up.
            If keyCode = Keys.Enter Or keyCode = Keys.Up Or keyCode = Keys.Down Then
                Try
                    Dim refValue As Single = Convert.ToSingle(Text_Scale1_Ref.Text)
                    Dim divValue As Single = Convert.ToSingle(Text_Scale1_Div.Text)
                    Dim posiValue As Integer = Convert.ToInt32(Text_Scale1_Posi.Text)
                    Select Case keyCode
                        Case Keys.Up
                            posiValue += 1
                        Case Keys.Down
                            posiValue -= 1
                    End Select
                    Lcl_SetShownScaleParam(refValue, divValue, posiValue)
                Catch ex As Exception
                End Try
                ' Get_stim is called only for these three keys, whether or not the values parsed.
                Get_stim()
            End If
        End If
    End Sub

    Private Sub Text_Scale1_Posi_MouseWheel(sender As Object, e As MouseEventArgs) Handles Text_Scale1_Posi.MouseWheel
        Try
            Dim refValue As Single = Convert.ToSingle(Text_Scale1_Ref.Text)
            Dim divValue As Single = Convert.ToSingle(Text_Scale1_Div.Text)
            Dim posiValue As Integer = Convert.ToInt32(Text_Scale1_Posi.Text)
            ' This mirrors the division wheel handler: a negative Delta increments the position.
            If e.Delta < 0 Then
                posiValue += 1
            Else
                posiValue -= 1
            End If
            Lcl_SetShownScaleParam(refValue, divValue, posiValue)
        Catch ex As Exception
        End Try
        Get_stim()
    End Sub
End Class
