' Runs a single-point drive-level measurement (Dld) on the instrument object Bna(BdId) and shows
' its CI and ΔF results as a chart, min/max lists and a per-point grid. Each condition text box
' commits its value to Bna(BdId).Dld when Enter is pressed, and Get_stim then rewrites every
' control from the stored values, so the form always shows what was accepted. The Settling button
' copies the conditions from channel 1 to channel dldCh and builds the segment, storing its point
' count in Current_DLD.point. Meas, the displays, auto-scale and Save all use that count as their
' loop bound. SettingEnable enforces the order: any change to a condition re-enables Settling and
' disables Meas and Save until Settling runs again.
Imports System.IO

Public Class frmDld
    ''' <summary>
    ''' Created in frmDld_Load on PictureBox_DLD; all chart clearing, grid drawing and trace drawing
    ''' in DispDldResultTrc goes through it.
    ''' </summary>
    Public dspDld As ClsDsp

    ''' <summary>
    ''' Channel that the Dld conditions are copied to during Settling and measured on by Meas; both
    ''' handlers switch back to channel 1 afterwards.
    ''' </summary>
    Const dldCh As Integer = 2

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' Selecting index 20 raises SelectedIndexChanged, which parses the item text into
        ' Bna(BdId).Dld.Rbw, so the list must hold at least 21 entries.
        Call frmMain.Make_CmbBox_Rbw_List(CmbBox_RbwDld, True)
        CmbBox_RbwDld.SelectedIndex = 20
    End Sub

    ''' <summary>
    ''' True means the conditions have changed: Settling is enabled, while Meas and Save are
    ''' disabled. False is the state after Settling: only Meas and Save can be used. This keeps a
    ''' measurement from running on conditions that were never copied to the Dld channel.
    ''' </summary>
    Private Sub SettingEnable(ByVal blnflg As Boolean)

        Btn_DLD_Settling.Enabled = blnflg
        Btn_DLD_Meas.Enabled = Not Btn_DLD_Settling.Enabled
        Btn_DLD_Save_Data.Enabled = Not Btn_DLD_Settling.Enabled

    End Sub

    ''' <summary>
    ''' Measures at Dld.CentFreq on channel dldCh, redraws the chart, list and grid for
    ''' Current_DLD.point points, shows the elapsed time, and returns to channel 1.
    ''' </summary>
    Private Sub Btn_DLD_Meas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_DLD_Meas.Click

        Dim mySW As New System.Diagnostics.Stopwatch

        Const org_ch As Integer = 1


        Bna(BdId).Sweep.OnOff = 0

        mySW.Reset()
        mySW.Start()

        ' The measurement must run on the channel that Settling loaded with the Dld conditions.
        Bna(BdId).Ch = dldCh

        Bna(BdId).Sweep.Start(True)
        Bna(BdId).Dld.Meas(Bna(BdId).Dld.CentFreq)              '１点測定実行
        ' DispDldResultTrc parses the scale boxes with Convert.ToSingle. This Try means bad box
        ' text stops only the drawing; the timer label and the channel restore below still run.
        Try
            '結果表示
            Call DispDldResultTrc(Current_DLD.point)
            Call DispDldResultData(Current_DLD.point)
        Catch ex As Exception

        End Try


        mySW.Stop()
        ' The stopwatch covers the sweep start, the measurement and both display routines, not
        ' only the measurement.
        Label_Dld_Time.Text = mySW.ElapsedMilliseconds.ToString("0.00")
        ' The channel is restored even when the display step failed, because the exception was
        ' caught above.
        Bna(BdId).Ch = org_ch
    End Sub

    Private Sub Btn_DLD_Settling_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_DLD_Settling.Click


        Const org_ch As Integer = 1
        ' Read before anything is changed, so an empty or non-numeric box ends here with the
        ' buttons and channels untouched. This is the only place the SegNo box is read.
        Dim segNo As Integer
        If Not Integer.TryParse(Text_DLD_SegNo.Text, segNo) Then Exit Sub

        '測定条件設定
        Call SettingEnable(False)                               '設定ボタンをクリック完了まで押下不可にする

        ' Copies the conditions entered on this form from channel 1 to channel dldCh for segment
        ' segNo.
        Bna(BdId).Dld.CopySettingSonditionsToCh(org_ch, dldCh, segNo)     'DLD測定条件をCh設定する関数
        ' The returned point count becomes the shared loop bound used by Meas, both displays, both
        ' auto-scale buttons and Save.
        Current_DLD.point = Bna(BdId).Dld.Create_DldSegment()   'ＤＬＤのセグメントを作成する関数


        Bna(BdId).Ch = org_ch     'チャンネル2->1に戻し
        Btn_DLD_Meas.Focus()        '測定ボタンをフォーカス
    End Sub

    ''' <summary>
    ''' Clears and redraws the chart, draws the CI trace (yellow) and the ΔF trace (green) with
    ''' scales taken from the text boxes, then fills the two lists with the max, min and their
    ''' difference over points 0 to dldPo-1.
    ''' </summary>
    Private Sub DispDldResultTrc(ByVal dldPo As Integer)


        Call dspDld.Clear(Color.Black)                  '黒でチャート内クリア
        Call dspDld.MkGrid(Color.DarkGray)              'グリッド表示

        ' The scale is read from the boxes on every redraw, so a value typed without Enter still
        ' takes effect. Text that is empty or not a number throws here, and no trace is drawn
        ' after that point.
        Bna(BdId).Trc.Dld_CI.Ref = Convert.ToSingle(Text_DLD_CI_Ref.Text)              '基準レベル計算＆表示
        Bna(BdId).Trc.Dld_CI.Pdiv = Convert.ToSingle(Text_DLD_CI_Div.Text)             '１Ｄｉｖ計算＆表示
        Bna(BdId).Trc.Dld_CI.Pos = Convert.ToSingle(Text_DLD_CI_Pos.Text)              '基準ポジション＆表示
        Call dspDld.Trace(Bna(BdId).Trc.Dld_CI, dldPo, Color.Yellow)    'CIの波形表示を行う関数
        Call dspDld.RefPoint(Bna(BdId).Trc.Dld_CI.Pos, Color.Yellow)    '基準を表示

        Bna(BdId).Trc.Dld_DF.Ref = Convert.ToSingle(Text_DLD_Delta_F_Ref.Text)          '基準レベル計算＆表示
        Bna(BdId).Trc.Dld_DF.Pdiv = Convert.ToSingle(Text_DLD_Delta_F_Div.Text)         '１Ｄｉｖ計算＆表示
        Bna(BdId).Trc.Dld_DF.Pos = Convert.ToSingle(Text_DLD_Delta_F_Pos.Text)          '基準ポジション＆表示
        Call dspDld.Trace(Bna(BdId).Trc.Dld_DF, dldPo, Color.Green)     'ΔFの波形表示を行う関数
        Call dspDld.RefPoint(Bna(BdId).Trc.Dld_DF.Pos, Color.Green)     '基準を表示

        ' Both traces are drawn before a single refresh, so the picture box is repainted once.
        Call dspDld.Refresh()

        '最大・最小とその発生ポイントをトレースデータから求める
        Dim val_max As Integer, val_min As Integer
        Dim pos_max As Double, pos_min As Double
        Dim ohm_max As Single, ohm_min As Single
        Dim freq_max As Single, freq_min As Single
        Dim ohm_delta As Single, frwq_delta As Single

        ' The val and pos outputs are shared by both calls and are not used afterwards. Only the
        ' ohm and freq extremes are kept. For example, CI values running from 10.0 to 12.5 give a
        ' Dlt of 2.500.
        Bna(BdId).Fetch.MaxMin(0, dldPo - 1, Bna(BdId).Trc.Dld_CI, val_max, pos_max, ohm_max, val_min, pos_min, ohm_min)
        Bna(BdId).Fetch.MaxMin(0, dldPo - 1, Bna(BdId).Trc.Dld_DF, val_max, pos_max, freq_max, val_min, pos_min, freq_min)

        ohm_delta = ohm_max - ohm_min
        frwq_delta = freq_max - freq_min

        With List_DLD_ohm
            .Items.Clear()
            ' {0,9:F3} pads to nine characters with three decimals, so 12.5 is shown as "
            ' 12.500" and the columns line up.
            .Items.Add(String.Format("Max: {0,9:F3} ohm", ohm_max))
            .Items.Add(String.Format("Min: {0,9:F3} ohm", ohm_min))
            .Items.Add(String.Format("Dlt:  {0,9:F3} ohm", ohm_delta))
        End With

        With List_DLD_Freq
            .Items.Clear()
            .Items.Add(String.Format("Max: {0,9:F3} Hz", freq_max))
            .Items.Add(String.Format("Min: {0,9:F3} Hz", freq_min))
            .Items.Add(String.Format("Dlt:  {0,9:F3} Hz", frwq_delta))
        End With
    End Sub

    ''' <summary>
    ''' Rebuilds the grid with one row per point, where row i shows array index i-1. A dldPo of 0
    ''' leaves the grid empty. The level column is shown in uW or dBm according to Chk_DLD_uW.
    ''' Get_stim calls this routine, so toggling the checkbox also converts the grid.
    ''' </summary>
    Private Sub DispDldResultData(ByVal dldPo As Integer)
        Dim idx As Integer
        Dim valPowr As Single
        DataGridView_DLD.Rows.Clear()
        For i As Integer = 1 To dldPo                                                   'ポイント数分のデータを更新する

            idx = i - 1
            Dim row As New DataGridViewRow
            row.CreateCells(DataGridView_DLD)
            With row
                ' i starts at 1, so "####" always prints a plain number with no blanks.
                .Cells(0).Value = i.ToString("####")                                        'No
                valPowr = Bna(BdId).Dld.Dld_PowrTbl(idx)                                    'Level dBm値
                If Chk_DLD_uW.CheckState = CheckState.Checked Then
                    ' The table holds dBm values. Only the display is converted, and the stored
                    ' table stays in dBm.
                    .Cells(1).Value = Bna(BdId).Dld.Cnv_dbm2uw(valPowr).ToString("#0.000 uW")   'Power Level uW表示
                Else
                    .Cells(1).Value = valPowr.ToString("#0.00 dBm")                             'Power Level dbm表示
                End If
                .Cells(2).Value = Bna(BdId).Trc.Dld_CI.Data(idx).ToString("#0.000 ohm")         'CI
                .Cells(3).Value = Bna(BdId).Trc.Dld_DF.Data(idx).ToString("#0.000 Hz")          'ΔF
            End With
            Call DataGridView_DLD.Rows.Add(row)
        Next

    End Sub

    ''' <summary>
    ''' Enter commits the CI reference level and moves focus to the next scale box. If parsing
    ''' fails, the stored value and the focus stay as they were, and Get_stim then overwrites the
    ''' box with the last accepted value. Every Enter handler below follows this pattern.
    ''' </summary>
    Private Sub Text_DLD_CI_Ref_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text_DLD_CI_Ref.KeyDown
        If e.KeyCode = Keys.Enter Then
            Try
                Dim sngRef As Single
                sngRef = Convert.ToSingle(Text_DLD_CI_Ref.Text)        'トリムレベル
                Bna(BdId).Trc.Dld_CI.Ref = sngRef
                Text_DLD_CI_Div.Focus()
            Catch ex As Exception
            End Try
            Get_stim()
        End If
    End Sub

    ''' <summary>
    ''' Shared key filter for the decimal boxes. It accepts digits, Backspace, '.' and '-', and
    ''' marks every other character as handled so it is not typed. Keys.D0 and Keys.D9 have the same
    ''' codes as the characters '0' and '9'. Only single keys are checked, so text like "1.2.3" can
    ''' still be typed. The Enter handlers' Try blocks catch the parse error it causes.
    ''' </summary>
    Private Sub Text_DLD_CI_Ref_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text_DLD_CI_Ref.KeyPress
        If (e.KeyChar < Chr(Keys.D0) OrElse Chr(Keys.D9) < e.KeyChar) Then
            If e.KeyChar <> Chr(Keys.Back) AndAlso e.KeyChar <> "."c AndAlso e.KeyChar <> "-" Then
                'キーが押されたとき、押されたキーが0～9でない場合
                '押されたキーが8(Ctrl＋H）の時は無効としない
                'キーが押されたときにはイベントハンドラが
                'KeyChar＝0を渡してくるため8（BackSpace)の判定が分からない
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub Text_DLD_CI_Div_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text_DLD_CI_Div.KeyDown
        If e.KeyCode = Keys.Enter Then
            Try
                Dim sngRef As Single
                sngRef = Convert.ToSingle(Text_DLD_CI_Div.Text)        'トリムレベル
                Bna(BdId).Trc.Dld_CI.Pdiv = sngRef
                Text_DLD_CI_Pos.Focus()
            Catch ex As Exception
            End Try
            Get_stim()
        End If
    End Sub

    Private Sub Text_DLD_CI_Div_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text_DLD_CI_Div.KeyPress
        Call Text_DLD_CI_Ref_KeyPress(sender, e)
    End Sub

    ''' <summary>
    ''' The position must be a whole number, because Convert.ToInt32 on text such as "2.5" throws
    ''' and the old value is kept.
    ''' </summary>
    Private Sub Text_DLD_CI_Posi_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text_DLD_CI_Pos.KeyDown
        If e.KeyCode = Keys.Enter Then
            Try
                Dim sngRef As Integer
                sngRef = Convert.ToInt32(Text_DLD_CI_Pos.Text)        'トリムレベル
                Bna(BdId).Trc.Dld_CI.Pos = sngRef
                Text_DLD_Delta_F_Ref.Focus()
            Catch ex As Exception
            End Try
            Get_stim()
        End If
    End Sub

    ''' <summary>
    ''' Stricter filter used for integer boxes (positions, Points, SegNo). It accepts only digits
    ''' and Backspace, so a minus sign or a decimal point cannot be typed.
    ''' </summary>
    Private Sub Text_DLD_CI_Posi_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text_DLD_CI_Pos.KeyPress
        If (e.KeyChar < Chr(Keys.D0) OrElse Chr(Keys.D9) < e.KeyChar) Then
            If e.KeyChar <> Chr(Keys.Back) Then
                'キーが押されたとき、押されたキーが0～9でない場合
                'キーが押されたときにはイベントハンドラが
                'KeyChar＝0を渡してくるため8（BackSpace)の判定が分からない
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub Text_DLD_Delta_F_Ref_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text_DLD_Delta_F_Ref.KeyDown
        If e.KeyCode = Keys.Enter Then
            Try
                Dim sngRef As Single
                sngRef = Convert.ToSingle(Text_DLD_Delta_F_Ref.Text)        'トリムレベル
                Bna(BdId).Trc.Dld_DF.Ref = sngRef
                Text_DLD_Delta_F_Div.Focus()
            Catch ex As Exception
            End Try
            Get_stim()
        End If
    End Sub

    Private Sub Text_DLD_Delta_F_Ref_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text_DLD_Delta_F_Ref.KeyPress
        Call Text_DLD_CI_Ref_KeyPress(sender, e)
    End Sub

    Private Sub Text_DLD_Delta_F_Div_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text_DLD_Delta_F_Div.KeyDown
        If e.KeyCode = Keys.Enter Then
            Try
                Dim sngRef As Single
                sngRef = Convert.ToSingle(Text_DLD_Delta_F_Div.Text)        'トリムレベル
                Bna(BdId).Trc.Dld_DF.Pdiv = sngRef
                Text_DLD_Delta_F_Pos.Focus()
            Catch ex As Exception
            End Try
            Get_stim()
        End If
    End Sub

    Private Sub Text_DLD_Delta_F_Div_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text_DLD_Delta_F_Div.KeyPress
        Call Text_DLD_CI_Ref_KeyPress(sender, e)
    End Sub

    Private Sub Text_DLD_Delta_F_Posi_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text_DLD_Delta_F_Pos.KeyDown
        If e.KeyCode = Keys.Enter Then
            Try
                Dim sngRef As Integer
                sngRef = Convert.ToInt32(Text_DLD_Delta_F_Pos.Text)        'トリムレベル
                Bna(BdId).Trc.Dld_DF.Pos = sngRef
                ' Focus wraps back to the CI reference box, closing the cycle of six scale boxes.
                ' None of the scale handlers calls SettingEnable, because scales affect only the
                ' display.
                Text_DLD_CI_Ref.Focus()
            Catch ex As Exception
            End Try
            Get_stim()
        End If
    End Sub

    Private Sub Text_DLD_Delta_F_Posi_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text_DLD_Delta_F_Pos.KeyPress
        Call Text_DLD_CI_Posi_KeyPress(sender, e)
    End Sub

    ''' <summary>
    ''' The box is in MHz and the stored value is in Hz: entering 10.5 stores 10500000. Get_stim
    ''' divides by 1000000 to show it again. A changed condition calls SettingEnable(True), so
    ''' Settling must run again before measuring.
    ''' </summary>
    Private Sub Text_DLD_Cent_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text_DLD_Cent.KeyDown
        If e.KeyCode = Keys.Enter Then
            Try
                Dim dblRef As Double
                dblRef = Convert.ToDouble(Text_DLD_Cent.Text)        'トリムレベル
                Bna(BdId).Dld.CentFreq = dblRef * 1000000.0#
                Text_DLD_Span.Focus()
                SettingEnable(True)
            Catch ex As Exception
            End Try
            Get_stim()
        End If
    End Sub

    Private Sub Text_DLD_Cent_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text_DLD_Cent.KeyPress
        Call Text_DLD_CI_Ref_KeyPress(sender, e)
    End Sub

    Private Sub Text_DLD_Span_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text_DLD_Span.KeyDown
        If e.KeyCode = Keys.Enter Then
            Try
                Dim sngRef As Single
                sngRef = Convert.ToSingle(Text_DLD_Span.Text)        'トリムレベル
                ' The span is stored unconverted, in ppm as typed.
                Bna(BdId).Dld.Spanfreq_ppm = sngRef
                Text_DLD_Start.Focus()
                SettingEnable(True)
            Catch ex As Exception
            End Try
            Get_stim()
        End If
    End Sub

    Private Sub Text_Coupling_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Text_Coupling.KeyPress
        Call Text_DLD_CI_Ref_KeyPress(sender, e)
    End Sub

    ''' <summary>
    ''' Stores the coupling loss. Get_stim enables this box only while RdoBtn_Trans is not checked.
    ''' Focus then jumps to the Start box.
    ''' </summary>
    Private Sub Text_Coupling_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Text_Coupling.KeyDown
        If e.KeyCode = Keys.Enter Then
            Try
                Dim sngRef As Single
                sngRef = Convert.ToSingle(Text_Coupling.Text)
                Bna(BdId).Dld.CouplingLoss = sngRef
                Text_DLD_Start.Focus()
                SettingEnable(True)
            Catch ex As Exception
            End Try
            Get_stim()
        End If
    End Sub

    Private Sub Text_DLD_Span_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text_DLD_Span.KeyPress
        Call Text_DLD_CI_Ref_KeyPress(sender, e)
    End Sub

    Private Sub Text_DLD_Start_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text_DLD_Start.KeyDown
        If e.KeyCode = Keys.Enter Then
            Try
                Dim sngRef As Double
                sngRef = Convert.ToDouble(Text_DLD_Start.Text)        'トリムレベル
                ' The units of the start and stop levels follow Chk_DLD_uW, as the labels set in
                ' Get_stim show.
                Bna(BdId).Dld.StartLevel = sngRef
                Text_DLD_Stop.Focus()
                SettingEnable(True)
            Catch ex As Exception
            End Try
            Get_stim()
        End If
    End Sub

    Private Sub Text_DLD_Start_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text_DLD_Start.KeyPress
        Call Text_DLD_CI_Ref_KeyPress(sender, e)
    End Sub

    Private Sub Text_DLD_Stop_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text_DLD_Stop.KeyDown
        If e.KeyCode = Keys.Enter Then
            Try
                Dim sngRef As Single
                sngRef = Convert.ToSingle(Text_DLD_Stop.Text)        'トリムレベル
                Bna(BdId).Dld.StopLevel = sngRef
                Text_DLD_Points.Focus()
                SettingEnable(True)
            Catch ex As Exception
            End Try
            Get_stim()
        End If
    End Sub

    Private Sub Text_DLD_Stop_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text_DLD_Stop.KeyPress
        Call Text_DLD_CI_Ref_KeyPress(sender, e)
    End Sub

    Private Sub Text_DLD_Points_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text_DLD_Points.KeyDown
        If e.KeyCode = Keys.Enter Then
            Try
                Dim sngRef As Integer
                sngRef = Convert.ToInt32(Text_DLD_Points.Text)        'トリムレベル
                ' Only digits reach this box, so the point count is a non-negative integer or the
                ' parse fails.
                Bna(BdId).Dld.Points = sngRef
                Text_DLD_Settling.Focus()
                SettingEnable(True)
            Catch ex As Exception
            End Try
            Get_stim()
        End If
    End Sub

    Private Sub Text_DLD_Points_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text_DLD_Points.KeyPress
        Call Text_DLD_CI_Posi_KeyPress(sender, e)
    End Sub

    Private Sub Text_DLD_Settling_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text_DLD_Settling.KeyDown
        If e.KeyCode = Keys.Enter Then
            Try
                Dim sngRef As Single
                sngRef = Convert.ToSingle(Text_DLD_Settling.Text)        'トリムレベル
                ' The box is in milliseconds and the stored value is in seconds: 50 becomes 0.05.
                ' Get_stim divides by 0.001 and shows "50.00".
                Bna(BdId).Dld.SettlingTime = sngRef * 0.001
                Text_DLD_TypCI.Focus()
                SettingEnable(True)
            Catch ex As Exception
            End Try
            Get_stim()
        End If
    End Sub

    Private Sub Text_DLD_Settling_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text_DLD_Settling.KeyPress
        Call Text_DLD_CI_Ref_KeyPress(sender, e)
    End Sub


    Private Sub Text_DLD_TypCI_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text_DLD_TypCI.KeyDown
        If e.KeyCode = Keys.Enter Then
            Try
                Dim sngRef As Single
                sngRef = Convert.ToSingle(Text_DLD_TypCI.Text)        'トリムレベル
                Bna(BdId).Dld.TypCI = sngRef
                ' This is the last box in the entry chain Cent, Span, Start, Stop, Points,
                ' Settling, TypCI; focus lands on the Settling button.
                Btn_DLD_Settling.Focus()
                SettingEnable(True)
            Catch ex As Exception
            End Try
            Get_stim()
        End If
    End Sub

    Private Sub Text_DLD_TypCI_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text_DLD_TypCI.KeyPress
        Call Text_DLD_CI_Ref_KeyPress(sender, e)
    End Sub

    Private Sub Chk_DLD_uW_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Chk_DLD_uW.Click
        ' The check state is stored as 1 or 0. Get_stim then relabels Start and Stop and redraws
        ' the grid in the new unit.
        Bna(BdId).Dld.Pwr_uW_OnOff = If(Chk_DLD_uW.Checked = True, 1, 0)
        Get_stim()
    End Sub

    Private Sub Chk_DLD_updwn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Chk_DLD_updwn.Click
        Bna(BdId).Dld.Pwr_UpDownOnOff = If(Chk_DLD_updwn.Checked = True, 1, 0)
        Get_stim()
    End Sub

    ''' <summary>
    ''' Turns the RBW text into Hz. Val reads the leading number and skips leading blanks. A 'k' as
    ''' the third character from the end multiplies it by 1000. For "  1.0kHz" (length 8), position
    ''' 6 is 'k', giving 1000. For "100Hz", position 3 is '0', so it stays 100.
    ''' </summary>
    Private Sub CmbBox_RbwDld_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbBox_RbwDld.SelectedIndexChanged
        Dim strLen As Integer
        Dim sngRbw As Single
        strLen = Len(CmbBox_RbwDld.Text)
        sngRbw = CSng(Val(CmbBox_RbwDld.Text))
        If Mid(CmbBox_RbwDld.Text, strLen - 2, 1) = "k" Then
            sngRbw *= 1000.0F
        End If
        Bna(BdId).Dld.Rbw = sngRbw
    End Sub

    ''' <summary>
    ''' Copies every stored Dld condition and trace scale back into the controls, then redraws the
    ''' grid. Each edit handler calls it, so rejected input is replaced by the accepted value.
    ''' Setting Chk_DLD_updwn.Checked here raises CheckedChanged whenever the value differs from the
    ''' box.
    ''' </summary>
    Private Sub Get_stim()
        Label_Coupling.Enabled = RdoBtn_Trans.Checked = False
        Text_Coupling.Enabled = Label_Coupling.Enabled
        Text_DLD_Cent.Text = (Bna(BdId).Dld.CentFreq / 1000000.0#).ToString                 'Dld中央周波数
        Text_DLD_Span.Text = Bna(BdId).Dld.Spanfreq_ppm.ToString               'Dldスパン周波数
        Text_Coupling.Text = Bna(BdId).Dld.CouplingLoss.ToString
        Text_DLD_Start.Text = Bna(BdId).Dld.StartLevel.ToString("#0.0##")           'Dld測定開始レベル
        Text_DLD_Stop.Text = Bna(BdId).Dld.StopLevel.ToString("#0.0##")           'Dld測定停止レベル
        Chk_DLD_updwn.Checked = Bna(BdId).Dld.Pwr_UpDownOnOff <> 0
        Chk_DLD_uW.Checked = Bna(BdId).Dld.Pwr_uW_OnOff <> 0
        Dim uniteLevel As String
        uniteLevel = If(Chk_DLD_uW.Checked = True, "[uW]", "[dBm]")
        Label_DLD_Start.Text = "Start " & uniteLevel
        Label_DLD_Stop.Text = "Stop " & uniteLevel
        Dim unit As String = "Hz"                                       'RBW単位初期化
        Dim rbwDisp As Single
        rbwDisp = CSng(Bna(BdId).Dld.Rbw)                                                  '掃引時点情報.Rbw
        ' Values of 1000 Hz or more are shown in kHz. For example, 1500 becomes "1.5kHz", padded
        ' to six characters. This matches the 'k' position that CmbBox_RbwDld_SelectedIndexChanged
        ' looks for.
        If 1000.0F <= rbwDisp Then                                                          'RBW＞1000以上の場合
            rbwDisp /= 1000.0F                                                              'RBW[kHz]単位に変更
            unit = "kHz"                                                                    '測定ポイント間隔単位を[kHz]単位に変更
        End If
        CmbBox_RbwDld.Text = String.Format("{0,6}", rbwDisp.ToString("#.#") & unit)                     'Txt_DLD_Rbw_Labelに反映
        ' Seconds back to milliseconds, so 0.05 shows as "50.00".
        Text_DLD_Settling.Text = (Bna(BdId).Dld.SettlingTime / 0.001).ToString("#0.00")         '測定遅延時間
        Text_DLD_TypCI.Text = Bna(BdId).Dld.TypCI.ToString()                                       '標準ＣＩ

        Text_DLD_CI_Ref.Text = Bna(BdId).Trc.Dld_CI.Ref.ToString("#0.00")       'Dldトレースref, div, pos
        Text_DLD_CI_Div.Text = Bna(BdId).Trc.Dld_CI.Pdiv.ToString("#0.000")      'Dldトレースref, div, pos
        Text_DLD_CI_Pos.Text = Bna(BdId).Trc.Dld_CI.Pos.ToString()               'Dldトレースref, div, pos

        Text_DLD_Delta_F_Ref.Text = Bna(BdId).Trc.Dld_DF.Ref.ToString("#0.00")  'Dldトレースref, div, pos
        Text_DLD_Delta_F_Div.Text = Bna(BdId).Trc.Dld_DF.Pdiv.ToString("#0.000") 'Dldトレースref, div, pos
        Text_DLD_Delta_F_Pos.Text = Bna(BdId).Trc.Dld_DF.Pos.ToString()         'Dldトレースref, div, pos
        ' The grid is redrawn here so it follows the current uW/dBm choice.
        DispDldResultData(Current_DLD.point)


    End Sub

    ''' <summary>
    ''' Finds the CI min and max, hands them and the CI trace scale to frmMain.auto_scale, then
    ''' redraws. Get_stim must run before DispDldResultTrc, because the redraw reads the scale from
    ''' the text boxes. In the other order, the old box text would overwrite the new scale. With no
    ''' points, or bad scale text, the Try ends the work quietly.
    ''' </summary>
    Private Sub Btn_DLD_Auto_CI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_DLD_Auto_CI.Click
        Dim val_max As Integer, val_min As Integer
        Dim pos_max As Double, pos_min As Double
        Dim ohm_max As Single, ohm_min As Single

        Try
            Call Bna(BdId).Fetch.MaxMin(0, Current_DLD.point - 1, Bna(BdId).Trc.Dld_CI, val_max, pos_max, ohm_max, val_min, pos_min, ohm_min)
            Call frmMain.auto_scale(ohm_max, ohm_min, Bna(BdId).Trc.Dld_CI.Ref, Bna(BdId).Trc.Dld_CI.Pdiv, Bna(BdId).Trc.Dld_CI.Pos)
            Get_stim()
            DispDldResultTrc(Current_DLD.point)
        Catch ex As System.Exception
        End Try


        ' Focus moves to the chart even when the scaling failed.
        PictureBox_DLD.Focus()
    End Sub

    Private Sub Btn_DLD_Delta_F_Auto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_DLD_Delta_F_Auto.Click
        Dim val_max As Integer, val_min As Integer
        Dim pos_max As Double, pos_min As Double
        Dim ohm_max As Single, ohm_min As Single

        Try
            ' The variables named ohm hold ΔF values here; the routine is otherwise the same as
            ' the CI button.
            Call Bna(BdId).Fetch.MaxMin(0, Current_DLD.point - 1, Bna(BdId).Trc.Dld_DF, val_max, pos_max, ohm_max, val_min, pos_min, ohm_min)
            Call frmMain.auto_scale(ohm_max, ohm_min, Bna(BdId).Trc.Dld_DF.Ref, Bna(BdId).Trc.Dld_DF.Pdiv, Bna(BdId).Trc.Dld_DF.Pos)
            Get_stim()
            DispDldResultTrc(Current_DLD.point)
        Catch ex As System.Exception
        End Try
        PictureBox_DLD.Focus()
    End Sub

    ''' <summary>
    ''' Asks for a file name, writes a Shift_JIS CSV, then saves an image of the form next to it.
    ''' The CSV holds three header lines, a column line naming the level unit from Chk_DLD_uW, and
    ''' one row per point for Current_DLD.point points.
    ''' </summary>
    Private Sub Btn_DLD_Save_Data_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_DLD_Save_Data.Click

        Dim sfd As New SaveFileDialog
        ' The same timestamp serves as the suggested file name and is also written into the file.
        Dim nowDate As String = Date.Now.ToString("yyyyMMdd_HHmmss")
        sfd.FileName = nowDate & ".csv"     '初期ファイル名セット
        sfd.Filter = "Csv(*.csv)|*.csv|All(*.*)|*.*" '最初のファイルの種類要素を設定
        sfd.FilterIndex = 0                    'ファイルの種類の、初期表示インデックスを設定
        sfd.Title = "Please select a file to save."          '小見出しを設定
        sfd.RestoreDirectory = True            '前回のフォルダを記憶
        sfd.OverwritePrompt = True             'ファイル重複時に重複の確認を出す
        sfd.CheckPathExists = True             'パスのチェック

        If sfd.ShowDialog() = DialogResult.OK Then

            Dim wkDir As String = Path.GetDirectoryName(sfd.FileName)

            Try
                '解析結果書き込み
                Dim pTbl As Single
                Dim idx As Integer
                Dim valPowr As String
                Dim VERSION As Single = 1.0
                ' The path is rebuilt so the file always ends in .csv, even when another extension
                ' is chosen under the All filter: "data.txt" is written as "data.csv".
                Dim ofs As String = wkDir & "\" & Path.GetFileNameWithoutExtension(sfd.FileName) & ".csv"   'ファイル名に .csv 追加
                Using sw As New StreamWriter(ofs, False, System.Text.Encoding.GetEncoding("Shift_JIS"))
                    sw.WriteLine("Mirodex")
                    sw.WriteLine("Date&time," & nowDate)
                    ' Concatenating the Single 1.0 writes "CSV Sheet Rev,1".
                    sw.WriteLine("CSV Sheet Rev," & VERSION)
                    If Chk_DLD_uW.CheckState = CheckState.Checked Then
                        sw.WriteLine("No,LEVEL(uW),CI(ohm),DeltaF(Hz)")
                    Else
                        sw.WriteLine("No,LEVEL(dBm),CI(ohm),DeltaF(Hz)")
                    End If

                    For i As Integer = 1 To Current_DLD.point                                                   'ポイント数分のデータを更新する
                        idx = i - 1
                        pTbl = Bna(BdId).Dld.Dld_PowrTbl(idx)
                        If Chk_DLD_uW.CheckState = CheckState.Checked Then
                            valPowr = Bna(BdId).Dld.Cnv_dbm2uw(pTbl).ToString("#0.000")   'Power Level uW表示
                        Else
                            valPowr = pTbl.ToString("#0.00")                             'Power Level dbm表示
                        End If
                        ' Rows use the same numbers as the grid, without the unit suffixes, so the
                        ' CSV holds plain numeric fields.
                        sw.WriteLine(String.Format("{0},{1},{2},{3}", i.ToString("####"), valPowr, Bna(BdId).Trc.Dld_CI.Data(idx).ToString("#0.000"), Bna(BdId).Trc.Dld_DF.Data(idx).ToString("#0.000")))         'Level ＴＸ,CI,ΔF
                    Next
                End Using

            Catch ex As Exception
                ' Any failure while writing shows this message. The image below is still saved,
                ' because the Try covers only the CSV.
                MessageBox.Show("File data mismatch.", "FILE WRITE ERROR", MessageBoxButtons.OK, MessageBoxIcon.Stop)

            End Try

            ' An image of this window goes next to the CSV with the same base name.
            Dim SaveName As String = Path.Combine(wkDir, Path.GetFileNameWithoutExtension(sfd.FileName) & ".jpg")
            ' The image shares the CSV's base name, so "data.csv" is accompanied by "data.jpg" in
            ' the same folder.
            frmMain.SaveControlImage(Me, SaveName)
        End If

    End Sub

    ''' <summary>
    ''' Any change of this checkbox, including one made by Get_stim, marks the conditions as
    ''' changed, so Settling is required again.
    ''' </summary>
    Private Sub Chk_DLD_updwn_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Chk_DLD_updwn.CheckedChanged
        '状態変化を感知する
        Call SettingEnable(True)
    End Sub


    ''' <summary>
    ''' Sets up the chart, uses the middle entry of the trace frequency table as the initial Dld
    ''' centre frequency, then enables Settling and fills the controls.
    ''' </summary>
    Private Sub frmDld_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        dspDld = New ClsDsp(PictureBox_DLD, 8, 8, 8)

        Call dspDld.Clear(Color.Black)                  '黒でチャート内クリア
        Call dspDld.MkGrid(Color.DarkGray)              'グリッド表示

        Dim pts As Integer
        pts = Bna(BdId).SegPoints                               '測定ポイント数取込み

        ' CInt rounds halves to even: 201 points give 100.5, which becomes index 100, while 11
        ' points give 5.5, which becomes index 6.
        Current_DLD.freq_Hz = Bna(BdId).Trc.FreqTbl(CInt(pts / 2))      'dld開始時点で設定されている周波数[Hz]
        Bna(BdId).Dld.CentFreq = Current_DLD.freq_Hz                                       'Dld周波数初期値の設定

        'DLD値を読み込んでコントロールパネルにセット
        SettingEnable(True)
        Get_stim()
    End Sub

    Private Sub RdoBtn_Trans_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RdoBtn_Trans.CheckedChanged
        ' After storing the type, Get_stim enables the coupling box only while RdoBtn_Trans is
        ' unchecked.
        Bna(BdId).Dld.TransType = True
        Get_stim()
    End Sub

    Private Sub RdoBtn_Reflex_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RdoBtn_Reflex.CheckedChanged
        Bna(BdId).Dld.TransType = False
        Get_stim()
    End Sub

    ''' <summary>
    ''' Enter stores nothing here. The segment number is read from the box only when Settling is
    ''' clicked, so this handler just moves focus and marks the conditions as changed.
    ''' </summary>
    Private Sub Text_DLD_SegNo_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Text_DLD_SegNo.KeyDown
        If e.KeyCode = Keys.Enter Then
            Try
                Text_DLD_Start.Focus()
                SettingEnable(True)
            Catch ex As Exception
            End Try
            Get_stim()
        End If
    End Sub

    Private Sub Text_DLD_SegNo_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Text_DLD_SegNo.KeyPress
        Call Text_DLD_CI_Posi_KeyPress(sender, e)
    End Sub
End Class
