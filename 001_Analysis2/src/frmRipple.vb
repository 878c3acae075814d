''' <summary>
''' Runs a ripple search on the trace of the board selected by BdId and shows the found maxima and
''' minima in a grid. The search button sweeps once and calls Fetch.RplSearch with the threshold and
''' counts from Current.Ripple, timing the whole step. get_stim then copies Fetch.RplMax and
''' Fetch.RplMin into the grid. The threshold box accepts only numeric keystrokes and commits its
''' value on Enter, which also redraws the grid.
''' </summary>
Public Class frmRipple

    Public Sub New()

        InitializeComponent()

        Me.DataGridView_Ripple.AllowUserToResizeColumns = False
        Me.DataGridView_Ripple.AllowUserToResizeRows = False
        Me.ActiveControl = Me.Btn_Ripple_Search
        ' Fills the threshold box and the grid from the current settings and from whatever results
        ' Fetch already holds.
        get_stim()

    End Sub
    '
    ' Rippleサーチ関数
    '
    Private Sub Btn_Ripple_Search_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Ripple_Search.Click

        Dim watch As New Stopwatch()
        If Bna(BdId) Is Nothing = False Then
            Dim SweepOnOff As Integer = Bna(BdId).Sweep.OnOff
            ' The sweep OnOff setting is saved here and restored after the search, so the user's
            ' setting survives the single sweep taken by Start(True).
            Bna(BdId).Sweep.OnOff = 0
            watch.Reset()
            watch.Start()
            Bna(BdId).Sweep.Start(True)
            ' Searches the whole segment, points 0 to SegPoints - 1, of the log-magnitude trace;
            ' get_stim later reads the results from RplMax and RplMin.
            Bna(BdId).Fetch.RplSearch(0, Bna(BdId).SegPoints - 1, Current.Ripple.ThresHold, Bna(BdId).Trc.Logmag, Current.Ripple.MaxCt, Current.Ripple.MinCt)
            watch.Stop()
            ' The measured time covers both the sweep and the search.
            Label_Search_Time.Text = watch.ElapsedMilliseconds.ToString("0.00")
            Bna(BdId).Sweep.OnOff = SweepOnOff

            get_stim()
        End If

    End Sub

    Private Sub Text_Ripple_ThresHold_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text_Ripple_ThresHold.KeyDown

        If Bna(BdId) Is Nothing = False Then
            Dim Key As Integer = e.KeyCode
            Try
                If Text_Ripple_ThresHold.Text <> "" Then
                    If Key = Keys.Enter Then 'ENTER
                        ' Text that does not parse, such as "1.2.3", throws and is swallowed by
                        ' the Catch, so the threshold stays unchanged.
                        Dim Ripple_ThresHold As Single = Convert.ToSingle(Text_Ripple_ThresHold.Text)
                        Current.Ripple.ThresHold = Ripple_ThresHold
                        get_stim()
                    End If
                End If
            Catch ex As Exception

            End Try
        End If

    End Sub

    Private Sub Text_Ripple_ThresHold_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Text_Ripple_ThresHold.KeyPress

        ' Only digits, backspace, "." and "-" get through; their placement is not checked here, so
        ' any text that won't convert is left to the KeyDown handler.
        If e.KeyChar < "0"c OrElse "9"c < e.KeyChar Then
            If e.KeyChar <> ControlChars.Back AndAlso e.KeyChar <> "."c AndAlso e.KeyChar <> "-" Then
                e.Handled = True
            End If
        End If

    End Sub
    Private Sub get_stim()

        Text_Ripple_ThresHold.Text = Current.Ripple.ThresHold.ToString("##0.000")
        with DataGridView_Ripple
            Dim MaxPosStr As String
            dim RipMax() As ClsBNA.ClsFetch.structRipple = Bna(BdId).Fetch.RplMax
            dim RipMin() As ClsBNA.ClsFetch.structRipple = Bna(BdId).Fetch.RplMin
            .ColumnCount = 5
            ' With AllowUserToAddRows at its default, RowCount includes the new-row placeholder;
            ' the larger of MaxCt and MinCt, say 3, gives 4 rows, three holding data.
            .RowCount = Math.Max(Current.Ripple.MaxCt, Current.Ripple.MinCt) + 1
            dim outIdx as Integer = 0
            ' The last pass falls on the placeholder row, where LoopCount equals the larger count,
            ' so neither block writes to it.
            For LoopCount As Integer = 0 To .RowCount - 1
                If LoopCount < Current.Ripple.MaxCt Then
                    .Rows(outIdx).Cells(0).Value = (LoopCount + 1).ToString("####")
                    MaxPosStr = " (" + string.Format("{0,4}", RipMax(LoopCount).Posi) + ")"
                    ' A frequency of 1234567.8 at point 12 shows as "1 234 567.8 (  12)"; columns
                    ' 3 and 4 use the same layout for the minima.
                    .Rows(outIdx).Cells(1).Value = RipMax(LoopCount).Freq.ToString("### ### ##0.0") + MaxPosStr
                    .Rows(outIdx).Cells(2).Value = RipMax(LoopCount).Level.ToString("#0.000")
                End If
                If LoopCount < Current.Ripple.MinCt Then
                    Dim MinPosStr AS String = " (" + string.Format("{0,4}", RipMin(LoopCount).Posi) + ")"
                    .Rows(outIdx).Cells(3).Value = RipMin(LoopCount).Freq.ToString("### ### ##0.0") + MinPosStr
                    .Rows(outIdx).Cells(4).Value = RipMin(LoopCount).Level.ToString("#0.000")
                End If
                outIdx += 1
            Next
        End with
    End Sub

    End Class
