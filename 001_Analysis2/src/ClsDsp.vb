''' <summary>
''' Draws measurement plots into a bitmap that is created at the picture box's size and attached to
''' it: rectangular grids with traces, polar and Smith-chart grids with complex traces, and markers
''' with text labels. The scale routines turn a trace's reference value, per-division value and
''' reference position into the value limits Gsmax/Gsmin and the pixel steps DeltX/DeltY/DeltRef,
''' plus the circle centre and radius. These shared fields are read by the drawing routines. The
''' scale must therefore be set before Trace, Mkr or the polar calls draw. MkGrid must run before
''' ChkRange, because it records the horizontal pixel range. Nothing drawn appears on screen until
''' Refresh is called.
''' </summary>
Public Class ClsDsp

    'グリッドの配置
    Public MarginX As Integer = 8
    ''' <summary>
    ''' Margins in pixels: MarginYU sits above the plot area and MarginYL below it; MarginX applies
    ''' to both the left and right sides.
    ''' </summary>
    Public MarginYU As Integer = 8
    Public MarginYL As Integer = 8

    '描画関係の定義
    Private ReadOnly g As Drawing.Graphics
    Private ReadOnly PicBoxWidth As Integer
    Private ReadOnly PicBoxHeight As Integer

    'スケール関係
    Private PicRangeX0 As Single
    Private PicRangeX1 As Single
    Private PicRangeWidth As Single
    Private DeltX As Single
    Private DeltY As Single
    Private DeltRef As Single
    ''' <summary>
    ''' Value shown at the top (Gsmax) and at the bottom (Gsmin) of the plot area; ChecklLimit maps
    ''' values between them to pixels.
    ''' </summary>
    Private Gsmax As Single
    Private Gsmin As Single

    'Smith
    Private RefCornerX As Single
    Private RefCornerY As Single
    Private RefRadius As Single

    '円の種類
    Private ReadOnly grid_circle_r() As Single = {20 / 100, 50 / 100, 100 / 100, 200 / 100, 500 / 100}
    Private ReadOnly grid_circle_x() As Single = {20 / 100, 50 / 100, 100 / 100, 200 / 100, 500 / 100}
    Private ReadOnly grid_circle_st() As Single = {90.0, 90.0, 90.0, 90.0, 90.0}
    ''' <summary>
    ''' Sweep angles in degrees passed to DrawArc, one per entry of grid_circle_x.
    ''' </summary>
    Private ReadOnly grid_circle_sp() As Single = {22.619865, 53.13008, 89.99997, 126.86984, 157.37997}

    Private Lcl_pict As PictureBox

    Private scale As StructScale
    ''' <summary>
    ''' Factor applied to the real and imaginary values before polar plotting; with 1 they are
    ''' plotted unchanged.
    ''' </summary>
    Private ReadOnly rr As Single = 1

    Private Structure StructScale
        Public refv As Single
        Public pdiv As Single
        Public refp As Integer
        Public pts As Integer

        Public Sub SetScale(wrefv As Single, wpdiv As Single, wrefp As Integer, po As Integer)
            refv = wrefv
            pdiv = wpdiv
            refp = wrefp
            pts = po
        End Sub

    End Structure

    Public Sub New(px As PictureBox, w_marginX As Integer, w_marginHeader As Integer, w_marginFooter As Integer)

        Lcl_pict = px
        ' The graphics object draws into this new bitmap, so all drawing becomes visible only
        ' after Refresh.
        px.Image = New Bitmap(px.Width, px.Height)
        g = Drawing.Graphics.FromImage(px.Image)

        'グリッドの配置
        MarginX = w_marginX
        MarginYU = w_marginHeader
        MarginYL = w_marginFooter

        PicBoxWidth = px.Width
        PicBoxHeight = px.Height

        'スケール
        scale.SetScale(0, 10, 100, 201)
        ' Sets the value scale with reference 0, 10 per division at position 100, then the point
        ' count to 1601, which replaces the 201 set just above.
        SetDspScale(scale.refv, scale.pdiv, scale.refp, 1601)

    End Sub

    Public Sub Refresh()
        Lcl_pict.Refresh()
    End Sub

    ''' <summary>
    ''' Changes only the point count and the horizontal step; the value limits and circle geometry
    ''' stay as they were.
    ''' </summary>
    Public Sub SetDspScale(point As Integer)
        scale.pts = point
        DeltX = CSng((PicBoxWidth - MarginX * 2) / (point - 1))
    End Sub

    Public Sub SetDspScale(trc As ClsBNA.clsTrace.StructTrace, point As Integer)
        SetDspScale(trc.Ref, trc.Pdiv, CInt(trc.Pos), point)
    End Sub

    ''' <summary>
    ''' Ten divisions of wpdiv span the plot height, with wrefv sitting wrefp percent up from the
    ''' bottom. Example: refv 0, pdiv 10, refp 50 gives div 1 and p 50, so Gsmax is 50 and Gsmin is
    ''' -50; with refp 100 the reference is at the top, giving Gsmax 0 and Gsmin -100.
    ''' </summary>
    Private Sub SetDspScale(wrefv As Single, wpdiv As Single, wrefp As Integer, point As Integer)
        'スケール計算
        scale.SetScale(wrefv, wpdiv, wrefp, point)
        Dim div As Single = scale.pdiv / 10
        Dim p As Single = Math.Abs(100 - scale.refp)
        Gsmax = scale.refv + p * div
        Gsmin = scale.refv - Math.Abs(100 - p) * div

        RefCornerX = CSng((PicBoxWidth - MarginX * 2) / 2 + MarginX)
        RefCornerY = CSng((PicBoxHeight - (MarginYU + MarginYL)) / 2 + MarginYU)
        RefRadius = CSng((PicBoxHeight - (MarginYU + MarginYL)) / 2)

        Dim k As Single = Gsmax - Gsmin
        ' A zero span (for example pdiv 0) would make DeltY a division by zero, so Gsmin is used
        ' as the divisor in that case.
        If k = 0 Then '0div回避
            k = Gsmin
        End If
        DeltX = CSng((PicBoxWidth - MarginX * 2) / (scale.pts - 1))
        DeltY = CSng((PicBoxHeight - (MarginYU + MarginYL)) / k)
        ' One percent of the plot height; RefPoint uses it to place the reference arrow.
        DeltRef = CSng((PicBoxHeight - (MarginYU + MarginYL)) / 100)
    End Sub

    Public Sub Clear(objColor As Object)
        g.Clear(objColor)
    End Sub

    Public Sub MkGrid(co As Drawing.Color)
        Dim penBlack As New Pen(co, 1)
        Const div As Integer = 10
        ' Ten equal divisions each way; dotted lines go at every division, and solid lines at 0, 5
        ' and 10 are drawn over them.
        Dim deltX As Single = CSng((PicBoxWidth - MarginX * 2) / div)
        Dim deltY As Single = CSng((PicBoxHeight - (MarginYU + MarginYL)) / div)
        Dim PicBoxUrRx As Single = MarginX + deltX * div
        Dim PicBoxUrRy As Single = MarginYU + deltY * div

        ' Records the horizontal pixel range that ChkRange converts back into point indexes.
        PicRangeX0 = MarginX
        PicRangeX1 = PicBoxUrRx
        PicRangeWidth = PicRangeX1 - PicRangeX0

        Dim pgs As Point = New Drawing.Point(0, MarginYU)
        Dim pge As Point = New Drawing.Point(0, CInt(PicBoxUrRy))
        Dim prs As Point = New Drawing.Point(MarginX, 0)
        Dim pre As Point = New Drawing.Point(CInt(PicBoxUrRx), 0)

        'Dot
        penBlack.DashStyle = Drawing2D.DashStyle.Dot
        For i As Integer = 0 To div Step 1
            pgs.X = CInt(MarginX + i * deltX)
            pge.X = pgs.X
            g.DrawLine(penBlack, pgs, pge)
            prs.Y = CInt(MarginYU + i * deltY)
            pre.Y = prs.Y
            g.DrawLine(penBlack, prs, pre)
        Next
        'Grid
        penBlack.DashStyle = Drawing2D.DashStyle.Solid
        For i As Integer = 0 To div Step 5
            pgs.X = CInt(MarginX + i * deltX)
            pge.X = pgs.X
            g.DrawLine(penBlack, pgs, pge)
            prs.Y = CInt(MarginYU + i * deltY)
            pre.Y = prs.Y
            g.DrawLine(penBlack, prs, pre)
        Next
        penBlack.Dispose()
    End Sub

    ''' <summary>
    ''' Clamps a pixel x into the grid range and returns the fractional point index there. Example:
    ''' range 8 to 808, 201 points, x 408 gives 200/800*400 = 100.
    ''' </summary>
    Public Function ChkRange(x As Integer) As Double
        If x < PicRangeX0 Then
            x = CInt(PicRangeX0)
        End If
        If PicRangeX1 < x Then
            x = CInt(PicRangeX1)
        End If
        Return (scale.pts - 1) / PicRangeWidth * (x - PicRangeX0)
    End Function

#Region "Polar"

    ''' <summary>
    ''' Draws the axes and the unit circle in co1, then rings at 0.2 steps of the radius in co2.
    ''' </summary>
    Public Sub MkGridPolar(co1 As Drawing.Color, co2 As Drawing.Color)
        Dim dp1 As New Pen(co1, 1)
        dp1.DashStyle = Drawing2D.DashStyle.Solid
        Dim pr1 As Point = New Point(CInt(RefCornerX - RefRadius), CInt(RefCornerY))
        Dim pr2 As Point = New Point(CInt(RefCornerX + RefRadius), pr1.Y)
        g.DrawLine(dp1, pr1, pr2)
        pr1 = New Point(CInt(RefCornerX), CInt(RefCornerY - RefRadius))
        pr2 = New Point(pr1.X, CInt(RefCornerY + RefRadius))
        g.DrawLine(dp1, pr1, pr2)
        Dim x As Single = RefCornerX - RefRadius
        Dim y As Single = RefCornerY - RefRadius
        Dim w As Single = RefRadius * 2
        g.DrawEllipse(dp1, x, y, w, w)
        dp1.Color = co2
        Dim ref_r As Single
        For k As Single = 0.2 To 0.8 Step 0.2
            ref_r = RefRadius * k
            x = RefCornerX - ref_r
            y = RefCornerY - ref_r
            w = ref_r * 2
            g.DrawEllipse(dp1, x, y, w, w)
        Next
        dp1.Dispose()
    End Sub

    Public Sub MkGridSmith(co1 As Drawing.Color, co2 As Drawing.Color)

        Dim dp As New Pen(co2, 1)

        Dim w, x, y As Single
        'R
        For i As Integer = 0 To grid_circle_r.Length - 1 Step 1
            w = (RefRadius * 2) * (1 / (1 + grid_circle_r(i)))
            x = RefCornerX + RefRadius - w
            y = RefCornerY - w * 0.5
            g.DrawEllipse(dp, x, y, w, w)
        Next

        'X
        For i As Integer = 0 To grid_circle_x.Length - 1 Step 1
            ' Each x circle has diameter 2R/x and is centred horizontally on the right edge point;
            ' its box sits above the centre line for the upper arc and is shifted down by w for
            ' the mirrored lower arc. Each arc starts at its circle's lowest point, which is that
            ' right edge point.
            w = (RefRadius * 2) * (1 / grid_circle_x(i))
            x = RefCornerX + RefRadius - w * 0.5
            y = RefCornerY - w
            g.DrawArc(dp, x, y, w, w, grid_circle_st(i), grid_circle_sp(i))
            y += w
            g.DrawArc(dp, x, y, w, w, -grid_circle_st(i), -grid_circle_sp(i))
        Next

        dp.Color = co1
        Dim pr1 As Point = New Point(CInt(RefCornerX - RefRadius), CInt(RefCornerY))
        Dim pr2 As Point = New Point(CInt(RefCornerX + RefRadius), pr1.Y)
        g.DrawLine(dp, pr1, pr2)
        x = RefCornerX - RefRadius
        y = RefCornerY - RefRadius
        w = RefRadius * 2
        g.DrawEllipse(dp, x, y, w, w)

        dp.Dispose()

    End Sub

#End Region

    ''' <summary>
    ''' Rescales from the trace's own Ref, Pdiv and Pos with segPo points, then draws its Data.
    ''' </summary>
    Public Sub Trace(TrcScale As ClsBNA.clsTrace.StructTrace, segPo As Integer, co As Drawing.Color) '3000
        'スケール
        SetDspScale(TrcScale.Ref, TrcScale.Pdiv, CInt(TrcScale.Pos), segPo)
        Trace(TrcScale.Data, co)
    End Sub

    Private Sub Trace(array() As Single, co As Drawing.Color)

        Dim dp As New Pen(co, 1)
        Dim dpt As Point
        Dim topt As New List(Of Point)

        ' Point i goes to MarginX + DeltX*i, so the array needs at least scale.pts values.
        For i As Integer = 0 To scale.pts - 1
            dpt.X = CInt(MarginX + DeltX * i)
            dpt.Y = CInt(MarginYU + ChecklLimit(array(i)))
            topt.Add(dpt)
        Next

        g.DrawLines(dp, topt.ToArray())
        dp.Dispose()

    End Sub

    ''' <summary>
    ''' Returns the pixel offset below the top margin, DeltY*(Gsmax-dt), clamped to 2 percent beyond
    ''' either edge. Example: height 400, Gsmax 0, Gsmin -100 gives DeltY 4 and limits -8 and 408;
    ''' dt -50 gives 200, and dt 10 gives -40, clamped to -8.
    ''' </summary>
    Private Function ChecklLimit(dt As Single) As Single
        Dim r As Single = DeltY * (Gsmax - Gsmin)
        Const rate As Double = 2 / 100
        Dim lHlimit As Single = CSng(r * (-rate))
        Dim lLlimit As Single = CSng(r * (1 + rate))
        ChecklLimit = DeltY * (Gsmax - dt)
        If ChecklLimit < lHlimit Then
            ChecklLimit = lHlimit
        ElseIf lLlimit < ChecklLimit Then
            ChecklLimit = lLlimit
        End If
    End Function
    ''' <summary>
    ''' Same mapping for Double values, used by Mkr for interpolated levels.
    ''' </summary>
    Private Function ChecklLimit(dt As Double) As Double
        Dim r As Single = DeltY * (Gsmax - Gsmin)
        Const rate As Double = 2 / 100
        Dim lHlimit As Single = CSng(r * (-rate))
        Dim lLlimit As Single = CSng(r * (1 + rate))
        ChecklLimit = DeltY * (Gsmax - dt)
        If ChecklLimit < lHlimit Then
            ChecklLimit = lHlimit
        ElseIf lLlimit < ChecklLimit Then
            ChecklLimit = lLlimit
        End If
    End Function

    Public Sub TracePolar(real As ClsBNA.clsTrace.StructTrace, imag As ClsBNA.clsTrace.StructTrace, segPo As Integer, co As Drawing.Color) '3000
        'スケール
        SetDspScale(real, segPo)
        TracePolar(real.Data, imag.Data, co)
    End Sub

    Public Sub TracePolar(real() As Single, imag() As Single, co As Drawing.Color) '3000

        Dim dp As New Pen(co, 1)
        Dim dmp As Point
        Dim toptm As New List(Of Point)

        For i As Integer = 0 To scale.pts - 1
            dmp.X = CInt(SclLimP(RefCornerX, RefRadius, real(i) * rr))
            ' The radius is negated so that a positive imaginary part plots upward.
            dmp.Y = CInt(SclLimP(RefCornerY, -RefRadius, imag(i) * rr))
            toptm.Add(dmp)
        Next

        g.DrawLines(dp, toptm.ToArray())
        dp.Dispose()

    End Sub

    ''' <summary>
    ''' Clamps each coordinate to -1..1 separately, so points stay inside the circle's bounding
    ''' square. Example: c 200, R 150, dt 0.5 gives 275; dt 1.4 gives 350.
    ''' </summary>
    Private Function SclLimP(c As Single, R As Single, dt As Single) As Single
        Dim z As Single = dt
        If z > 1 Then
            z = 1
        ElseIf z < -1 Then
            z = -1
        End If
        SclLimP = c + z * R
    End Function

#Region "MKR"

    Public Sub Mkr(wpo As Double, lvl As ClsBNA.clsTrace.StructTrace, name As String, co As Drawing.Color)
        'スケール
        SetDspScale(lvl.Ref, lvl.Pdiv, CInt(lvl.Pos), MdlMain.Bna(MdlMain.BdId).SegPoints)
        Mkr(wpo, lvl.Data, name, co)

    End Sub

    Public Sub Mkr(wpo As Double, lvl() As Single, name As String, co As Drawing.Color)

        Dim cap As New Drawing2D.AdjustableArrowCap(4, 5)
        Dim dp As New Pen(co)
        Dim ma, me2 As Point
        ' Linear interpolation between the neighbouring points. Example: wpo 10.25 uses points 10
        ' and 11, with level lvl(10) + 0.25*(lvl(11)-lvl(10)); a whole wpo uses that point
        ' directly.
        Dim ifp As Integer = CInt(Math.Floor(wpo))
        Dim iep As Integer = CInt(Math.Ceiling(wpo))
        Dim mark_pont, mark_level As Double '補間
        If ifp <> iep Then
            mark_pont = ifp + (wpo - ifp) / (iep - ifp)
            mark_level = lvl(ifp) + (lvl(iep) - lvl(ifp)) * (wpo - ifp) / (iep - ifp)
        Else
            mark_pont = ifp
            mark_level = lvl(ifp)
        End If
        ma.X = CInt(MarginX + DeltX * mark_pont)
        ma.Y = CInt(MarginYU + ChecklLimit(mark_level))
        me2.X = ma.X
        ' The arrow is 20 pixels tall with its head on the data point; the label is placed above
        ' its tail.
        me2.Y = ma.Y - 20
        dp.CustomStartCap = cap
        g.DrawLine(dp, ma, me2)
        StrMkrNo(me2, name, co)
        cap.Dispose()
        dp.Dispose()

    End Sub

    Public Sub RefPoint(pos As Single, co As Drawing.Color)
        Dim cap As New Drawing2D.AdjustableArrowCap(10, 6)
        Dim dp As New Pen(co)
        Dim ma, me2 As Point

        ma.X = PicBoxWidth - MarginX
        ' The arrow sits at the right edge of the grid, pos percent of the plot height up from the
        ' bottom; pos 100 puts it at the top margin.
        ma.Y = CInt(MarginYU + DeltRef * (100 - pos))
        me2.X = ma.X + 1
        me2.Y = ma.Y
        dp.CustomStartCap = cap
        g.DrawLine(dp, ma, me2)
        cap.Dispose()
        dp.Dispose()
    End Sub

    Public Sub MkrPolar(wpo As Double, real() As Single, imag() As Single, name As String, co As Drawing.Color) '真円のP
        Dim cap As New Drawing2D.AdjustableArrowCap(4, 5)
        Dim dp As New Pen(co)
        Dim ma, me2 As Point
        ' No interpolation here: wpo is rounded to the nearest index, with halves rounded away
        ' from zero, so 10.5 uses point 11.
        Dim mp As Integer = CInt(Math.Round(wpo, 0, MidpointRounding.AwayFromZero))
        Dim mv1 As Single = real(mp)
        Dim mv2 As Single = imag(mp)
        ma.X = CInt(SclLimP(RefCornerX, RefRadius, mv1 * rr))
        ma.Y = CInt(SclLimP(RefCornerY, -RefRadius, mv2 * rr))
        me2.X = ma.X
        me2.Y = ma.Y - 20
        dp.CustomStartCap = cap
        g.DrawLine(dp, ma, me2)
        StrMkrNo(me2, name, co)
        cap.Dispose()
        dp.Dispose()
    End Sub

    Private Sub StrMkrNo(p As Point, str As String, co As Drawing.Color)
        Dim sb As Brush = New SolidBrush(co)
        Dim f As Font = New Font("Arial", 10, FontStyle.Bold)
        ' The label is centred on p.X, with its top 15 pixels above p.
        Dim rec As Rectangle = New Rectangle(p.X, p.Y - 15, 0, 0)
        Dim sf As StringFormat = New StringFormat()
        sf.LineAlignment = StringAlignment.Near
        sf.Alignment = StringAlignment.Center
        g.DrawString(
                   str,
                   f,
                   sb,
                   rec,
                   sf)
        sb.Dispose()
        f.Dispose()
        sf.Dispose()
    End Sub

    Public Sub Text(x As Integer, y As Integer, str As String, co As Drawing.Color)
        Dim sb As Brush = New SolidBrush(co)
        Dim f As Font = New Font("Consolas", 8, FontStyle.Bold)
        ' The box allows 10 pixels per character and starts 2 pixels above y.
        Dim rec As Rectangle = New Rectangle(x, y - 2, 10 * str.Length, 0) 'LinerUnitWidth
        Dim sf As StringFormat = New StringFormat()
        sf.LineAlignment = StringAlignment.Near
        sf.Alignment = StringAlignment.Near
        g.DrawString(
                   str,
                   f,
                   sb,
                   rec,
                   sf)
        sb.Dispose()
        f.Dispose()
        sf.Dispose()
    End Sub

#End Region

    ''' <summary>
    ''' Tells the layouts apart by width alone: any picture box wider than 500 pixels counts as the
    ''' main screen.
    ''' </summary>
    Public Function IsMainScreen() As Boolean
        Return (500 < PicBoxWidth)
    End Function

End Class
