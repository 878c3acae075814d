Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' True while Get_stim rewrites the boxes. Its SelectedIndex assignments raise change events
    ''' whose handlers call Get_stim again; those calls return at once.
    ''' </summary>
    Private Lcl_GetStimBusy As Boolean = False

    ''' <summary>
    ''' Hz per unit of the GHz, MHz and kHz entries of the unit combo boxes, by item index.
    ''' </summary>
    Private ReadOnly Lcl_FreqUnit() As Double = {ENumFreqUnit.GHz, ENumFreqUnit.MHz, ENumFreqUnit.KHz}

    ''' <summary>
    ''' Rewrites the boxes from the values held for board BdId. The segment boxes are filled only
    ''' for a segment number below SegCounts, so the boxes of a new segment keep what is typed.
    ''' </summary>
    Public Sub Get_stim()
        If Bna(BdId) Is Nothing Or Lcl_GetStimBusy Then Exit Sub
        Lcl_GetStimBusy = True
        Try
            With Bna(BdId)
                Dim u As Integer
                Dim n As Integer = CInt(Val(Text_Stimulus_No.Text))
                If n < .SegCounts Then
                    ' A start/stop segment holds start and stop, a center/span one center and span.
                    Dim cent As Double = If(.Seg(n).lngFtype = 0, (.Seg(n).dblFreq1 + .Seg(n).dblFreq2) / 2, .Seg(n).dblFreq1)
                    Dim span As Double = If(.Seg(n).lngFtype = 0, .Seg(n).dblFreq2 - .Seg(n).dblFreq1, .Seg(n).dblFreq2)
                    u = CmbBox_Stimulus_Unit.SelectedIndex
                    Text_Stimulus_Start.Text = ((cent - span / 2) / Lcl_FreqUnit(u)).ToString(DicFreqFormatTable(CType(u, ENumFreqUnitIndex)))
                    Text_Stimulus_Stop.Text = ((cent + span / 2) / Lcl_FreqUnit(u)).ToString(DicFreqFormatTable(CType(u, ENumFreqUnitIndex)))
                    Text_Stimulus_Center.Text = (cent / Lcl_FreqUnit(u)).ToString(DicFreqFormatTable(CType(u, ENumFreqUnitIndex)))
                    u = CmbBox_Stimulus_Span_Unit.SelectedIndex
                    If u = ENumFreqUnitIndex.ppm Then
                        Text_Stimulus_Span.Text = (span / cent * mcrMultiple_u).ToString("#0.0###")
                    Else
                        Text_Stimulus_Span.Text = (span / Lcl_FreqUnit(u)).ToString(DicFreqFormatTable(CType(u, ENumFreqUnitIndex)))
                    End If
                    Text_Stimulus_Point.Text = .Seg(n).lngPntN.ToString
                    Text_Stimulus_Power1.Text = .Seg(n).sngPow1.ToString("#0.0")
                    Text_Stimulus_Power2.Text = .Seg(n).sngPow2.ToString("#0.0")
                    ' The board holds settling in seconds; the box shows ms.
                    Text_Stimulus_Settling.Text = (.Seg(n).sngStlTime * 1000).ToString("#0.00")
                    ' The item is worded as Make_CmbBox_Rbw_List words it: 1500 gives "1.5kHz".
                    Dim rbw As Single = .Seg(n).sngRbw
                    Dim unit As String = "Hz"
                    If 1000.0F <= rbw Then
                        rbw /= 1000.0F
                        unit = "kHz"
                    End If
                    CmbBox_Rbw.SelectedIndex = CmbBox_Rbw.FindStringExact(String.Format("{0,6}", rbw.ToString("#.#") & unit))
                End If
                ' Sweep time is shown in ms.
                Text_Sweep_Time.Text = (.Sweep.Time * 1000).ToString("#0.00")
                Text_Stimulus_Aperture.Text = .Trc.Aperture.ToString
                Text_Z0.Text = .Z0.ToString
                Text_Equivalent.Text = (Current.EquivalentFMHz / mcrMultiple_u).ToString("#0.000")

                Select Case .SensFunc
                    Case ClsBNA.mcrSensFuncMeasPort.BIS_MEAS_R : RdoBtn_Meas_R.Checked = True
                    Case ClsBNA.mcrSensFuncMeasPort.BIS_MEAS_A : RdoBtn_Meas_A.Checked = True
                    Case ClsBNA.mcrSensFuncMeasPort.BIS_MEAS_AR : RdoBtn_Meas_AR.Checked = True
                    Case ClsBNA.mcrSensFuncMeasPort.BIS_MEAS_S11 : RdoBtn_Meas_S11.Checked = True
                    Case ClsBNA.mcrSensFuncMeasPort.BIS_MEAS_S21 : RdoBtn_Meas_S21.Checked = True
                End Select
                ' The items follow mcrZConvMode and CH1..CH4.
                CmbBox_Conv.SelectedIndex = .ZConversion
                CmbBox_Ch.SelectedIndex = .Ch - 1

                ' Calibration panel, as frmCalibrations.get_stim shows it.
                Dim st As String = Nothing
                Chk_Cal.Checked = 0 < .Cal.Status(st)
                Text_CurrectCalStatus.Text = st
                Dim acq As Integer = .Cal.Acqure
                CmbBox_Cal.SelectedIndex = .Cal.Method
                Label_CalMethod.Text = .Cal.MethodStr
                ' Norm has one step, so Open serves as the Norm button and the other three hide.
                dspFormInitCal(CmbBox_Cal.SelectedIndex <> 0)
                Btn_Cal_Open.Visible = True
                Btn_Cal_Open.Text = If(CmbBox_Cal.SelectedIndex = 0, "Norm", "Open")
                Btn_Cal_Open.BackColor = If((acq And ClsBNA.mcrCalAcquire.BIS_CAL_ACQ1) = ClsBNA.mcrCalAcquire.BIS_CAL_ACQ1, Color.HotPink, SystemColors.ControlLight)
                Btn_Cal_Short.BackColor = If((acq And ClsBNA.mcrCalAcquire.BIS_CAL_ACQ2) = ClsBNA.mcrCalAcquire.BIS_CAL_ACQ2, Color.HotPink, SystemColors.ControlLight)
                Btn_Cal_Load.BackColor = If((acq And ClsBNA.mcrCalAcquire.BIS_CAL_ACQ3) = ClsBNA.mcrCalAcquire.BIS_CAL_ACQ3, Color.HotPink, SystemColors.ControlLight)
                Btn_Cal_Done.BackColor = If((acq And ClsBNA.mcrCalAcquire.BIS_CAL_DONE) = ClsBNA.mcrCalAcquire.BIS_CAL_DONE, Color.HotPink, SystemColors.ControlLight)

                Disp_ScaleParam()

                If 0 < Current.MkrActiveNum Then
                    u = CmbBox_Mkr_Unit.SelectedIndex
                    Text_MkrFreq.Text = (.Fetch.MkrF(Current.Mkr(Current.MkrActiveNum).Posi) / Lcl_FreqUnit(u)).ToString(DicFreqFormatTable(CType(u, ENumFreqUnitIndex)))
                Else
                    Text_MkrFreq.Text = ""
                End If
            End With
        Finally
            Lcl_GetStimBusy = False
        End Try
    End Sub

    ''' <summary>
    ''' Builds segment Text_Stimulus_No from the stimulus boxes and sends the segments to the board.
    ''' ftype 0 takes start/stop, 1 center/span, in the units of the unit boxes. A box that does not
    ''' parse throws before anything is sent, so a new segment (number SegCounts) goes out once all
    ''' its boxes are filled.
    ''' </summary>
    Public Sub Set_stim(ByVal ftype As Integer)
        If Bna(BdId) Is Nothing Then Exit Sub
        With Bna(BdId)
            Dim n As Integer = Convert.ToInt32(Text_Stimulus_No.Text)
            Dim cnt As Integer = .SegCounts
            If cnt < n Then Exit Sub
            Dim fu As Double = Lcl_FreqUnit(CmbBox_Stimulus_Unit.SelectedIndex)
            If ftype = 0 Then
                .Seg(n).dblFreq1 = Convert.ToDouble(Text_Stimulus_Start.Text) * fu
                .Seg(n).dblFreq2 = Convert.ToDouble(Text_Stimulus_Stop.Text) * fu
            Else
                .Seg(n).dblFreq1 = Convert.ToDouble(Text_Stimulus_Center.Text) * fu
                Dim u As Integer = CmbBox_Stimulus_Span_Unit.SelectedIndex
                ' A ppm span is relative to the center: 100 ppm of 10 MHz is 1 kHz.
                .Seg(n).dblFreq2 = Convert.ToDouble(Text_Stimulus_Span.Text) * If(u = ENumFreqUnitIndex.ppm, .Seg(n).dblFreq1 / mcrMultiple_u, Lcl_FreqUnit(u))
            End If
            .Seg(n).lngPntN = Convert.ToInt32(Text_Stimulus_Point.Text)
            .Seg(n).sngPow1 = Convert.ToSingle(Text_Stimulus_Power1.Text)
            .Seg(n).sngPow2 = If(Chk_Pow2.Checked, Convert.ToSingle(Text_Stimulus_Power2.Text), .Seg(n).sngPow1)
            .Seg(n).sngStlTime = Convert.ToSingle(Text_Stimulus_Settling.Text) / 1000
            ' The RBW item is read as frmDld reads it: "1.5kHz" gives 1500.
            Dim rbw As Single = CSng(Val(CmbBox_Rbw.Text))
            If Mid(CmbBox_Rbw.Text, Len(CmbBox_Rbw.Text) - 2, 1) = "k" Then rbw *= 1000.0F
            .Seg(n).sngRbw = rbw
            .Seg(n).lngFtype = ftype
            .SegCounts = Math.Max(cnt, n + 1)
            Current.SegCnt = .SegCounts
        End With
    End Sub

    ''' <summary>
    ''' Joined by AddHandler in Make_CmbBox_Rbw_List. Sends the chosen RBW with the segment.
    ''' </summary>
    Private Sub CmbBox_Rbw_SelectedIndexChanged(sender As Object, e As EventArgs)
        If Bna(BdId) Is Nothing Or Lcl_GetStimBusy Then Exit Sub
        Try
            Dim n As Integer = Convert.ToInt32(Text_Stimulus_No.Text)
            Set_stim(Bna(BdId).Seg(n).lngFtype)
            Current.IfRbw = Bna(BdId).Seg(n).sngRbw
        Catch ex As Exception
        End Try
        Get_stim()
    End Sub

End Class
