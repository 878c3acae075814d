' Event handlers that move the active marker on the current board's sweep data, plus the form's
' Dispose. Max, Min and the zero-degree search each pick a point range, ask Bna(BdId).Fetch for a
' position, write it to Current.Mkr(Current.MkrActiveNum).Posi and then call Get_stim. The center
' handler instead rewrites the marker's segment as center/span around the marker frequency and
' moves the marker to match. Every handler exits at once when Bna(BdId) is Nothing.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。


    '最大値にマーカを移動
    Private Sub Btn_Marker_Max_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Marker_Max.Click
        If Bna(BdId) Is Nothing Then Exit Sub

        ' Indexed by CmbBox_Trc1.SelectedIndex, so this order must match the combo box items; an
        ' index of -1 or above 6 throws here.
        Dim Trc() As ClsBNA.clsTrace.StructTrace = {Bna(BdId).Trc.Logmag, Bna(BdId).Trc.Linmag, Bna(BdId).Trc.Phase, Bna(BdId).Trc.GrpDelay, Bna(BdId).Trc.Swr, Bna(BdId).Trc.UdtReal, Bna(BdId).Trc.UdtImag}

        Dim dblPosi As Double = 0
        Dim dblFreq As Double = 0
        Dim fltVal As Single = 0
        Dim Mkrdata As Int32
        Mkrdata = CmbBox_Trc1.SelectedIndex
        ' The range 0 to SegPoints - 1 spans the whole sweep across all segments. The position
        ' left in dblPosi becomes the marker position.
        Bna(BdId).Fetch.Max(0, Bna(BdId).SegPoints - 1, Trc(Mkrdata), dblPosi, dblFreq, fltVal)

        Current.Mkr(Current.MkrActiveNum).Posi = dblPosi 'マーカ移動

        Get_stim()
    End Sub


    '最小値にマーカを移動
    Private Sub Btn_Marker_Min_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Marker_Min.Click
        If Bna(BdId) Is Nothing Then Exit Sub

        Dim Trc() As ClsBNA.clsTrace.StructTrace = {Bna(BdId).Trc.Logmag, Bna(BdId).Trc.Linmag, Bna(BdId).Trc.Phase, Bna(BdId).Trc.GrpDelay, Bna(BdId).Trc.Swr, Bna(BdId).Trc.UdtReal, Bna(BdId).Trc.UdtImag}

        Dim dblPosi As Double = 0
        Dim dblFreq As Double = 0
        Dim fltVal As Single = 0
        Dim Mkrdata As Int32
        Mkrdata = CmbBox_Trc1.SelectedIndex
        ' Same whole-sweep range as the maximum search, with the lowest value chosen instead.
        Bna(BdId).Fetch.Min(0, Bna(BdId).SegPoints - 1, Trc(Mkrdata), dblPosi, dblFreq, fltVal)

        Current.Mkr(Current.MkrActiveNum).Posi = dblPosi 'マーカ移動
        Get_stim()
    End Sub

    'マーカーを0degポイントに移動
    Private Sub Btn_Marker_Zero_Deg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Marker_Zero_Deg.Click
        If Bna(BdId) Is Nothing Then Exit Sub

        Dim Posi As Double = 0
        Dim Freq As Double = 0

        Dim Segcount As Integer = Bna(BdId).SegCounts
        Dim i As Int32
        ' A segment number that is no number, or no segment of a divided sweep, leaves the marker.
        If Not Int32.TryParse(Text_Stimulus_No.Text, i) OrElse (Segcount > 1 AndAlso Segcount <= i) Then Exit Sub

        ' With a single segment, the search covers 0 to SegPoints - 1 and the typed number is
        ' ignored.
        Dim lngSegLimit1 As Int32 = 0
        Dim lngSegLimit2 As Int32 = Bna(BdId).SegPoints


        If Segcount > 1 Then    '分割時のポイント切り出し
            ' Sums the point counts of the segments before segment i. For segments of 101, 201 and
            ' 51 points with i = 2, the limits become 302 and 353, so the search covers points 302
            ' to 352.
            For n As Int32 = 0 To i - 1
                lngSegLimit1 = lngSegLimit1 + Bna(BdId).Seg(n).lngPntN
            Next
            lngSegLimit2 = lngSegLimit1 + Bna(BdId).Seg(i).lngPntN
        End If

        Call Bna(BdId).Fetch.ZeroPhaseSearch(lngSegLimit1, lngSegLimit2 - 1, Posi, Freq)        '0degサーチ-180,180

        Current.Mkr(Current.MkrActiveNum).Posi = Posi 'マーカ移動

        Call Get_stim()
    End Sub


    'マーカを中央へ移動
    Private Sub Btn_Marker_to_Center_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Marker_to_Center.Click
        If Bna(BdId) Is Nothing Then Exit Sub
        ' Marker number 0 is never centered.
        If Current.MkrActiveNum <= 0 Then Exit Sub

        ' Any exception ends the handler silently, and assignments made before it stay in effect.
        Try
            Dim PosiIdx As Int32 = CInt(Current.Mkr(Current.MkrActiveNum).Posi)
            Dim nSeg As Int32 = Bna(BdId).Fetch.MkrSegPos(PosiIdx)
            ' A negative result means the marker position is not inside any segment.
            If nSeg < 0 Then Exit Sub

            Dim TgtFrq As Double = Bna(BdId).Fetch.MkrF(Current.Mkr(Current.MkrActiveNum).Posi)
            Dim frq1 As Double = Bna(BdId).Seg(nSeg).dblFreq1
            Dim frq2 As Double = Bna(BdId).Seg(nSeg).dblFreq2
            Dim Span As Double = frq2 - frq1

            ' Bit 0 set means the segment is already center/span, so Freq2 holds the span in Hz.
            If Bna(BdId).Seg(nSeg).lngFtype And &H1 Then
                'セグメントタイプはリニアスパン
                Span = Bna(BdId).Seg(nSeg).dblFreq2    'スパン値
            End If

            '中央移動
            frq1 = TgtFrq - (Span / 2)      'start frq
            ' For a target of 1.5 GHz and a span of 200 MHz, start is 1.4 GHz and stop is 1.6 GHz.
            ' Freq1 then stores 1.5 GHz and Freq2 stores 200 MHz.
            frq2 = TgtFrq + (Span / 2)      'stop frq
            Bna(BdId).Seg(nSeg).dblFreq1 = TgtFrq  'CenterFrq

            Bna(BdId).Seg(nSeg).dblFreq2 = frq2 - frq1  'span
            Bna(BdId).Seg(nSeg).lngFtype = &H1          'ftype(force set to Limnear Span)
            '再設定
            Bna(BdId).SegCounts = Bna(BdId).SegCounts

            ' Point indices can shift after the segment changes, so the marker is placed again
            ' from the target frequency rather than kept at its old index.
            Current.Mkr(Current.MkrActiveNum).Posi = Bna(BdId).Fetch(TgtFrq)


            Get_stim()
        Catch ex As Exception

        End Try
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only managed designer components are released before the base form disposes.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
