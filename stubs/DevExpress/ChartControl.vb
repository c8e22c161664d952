' Stand-in for DevExpress.XtraCharts.ChartControl (commercial, not available here): a plain Control
' that keeps the series it is given and paints them simply, so the computed figures can be seen.
' Bars (stacked and full-stacked too, negative values stacked below zero), lines and filled areas
' for the spline/area views, a radar for RadarLine, pie slices, each point with its value, and a
' legend. The colours follow PaletteName; 3D views get a darker depth behind each shape.
' Diagram, axis and label settings are kept; only the axis number format is drawn.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

Namespace DevExpress.XtraCharts

    ''' <summary>
    ''' Only some settings take effect in this stub, unlike the DevExpress control: diagram, axis
    ''' and label settings are stored, but painting reads just the Y-axis numeric options,
    ''' Legend.Visible, PaletteName and each series' point view and value format.
    ''' </summary>
    Public Class ChartControl
        Inherits System.Windows.Forms.Control
        Implements System.ComponentModel.ISupportInitialize

        Private Shared ReadOnly mColors As Color() = {Color.SteelBlue, Color.IndianRed, Color.OliveDrab, Color.Orange,
            Color.MediumPurple, Color.Teal, Color.Peru, Color.HotPink, Color.SlateGray, Color.Goldenrod}

        ''' <summary>Depth of the 3D views in pixels.</summary>
        Private Const mC_Depth As Integer = 8

        Private mDiagram As Diagram

        Public ReadOnly Property Series As SeriesCollection
        Public ReadOnly Property Legend As New Legend
        Private mPaletteName As String = Palettes.NatureColors.Name

        ''' <summary>The palette: Nature Colors is the plain set; grey palettes are greys; any other name turns the hues.</summary>
        Public Property PaletteName As String
            Get
                Return mPaletteName
            End Get
            Set(ByVal value As String)
                mPaletteName = value
                Invalidate()
            End Set
        End Property
        ''' <summary>
        ''' In this stub the value is stored but never read. In DevExpress, this setting makes the
        ''' control cache its rendered image in memory.
        ''' </summary>
        Public Property CacheToMemory As Boolean

        Public Sub New()
            Series = New SeriesCollection(Me)
            Legend.Owner = Me
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
            BackColor = Color.White
        End Sub

        Public Property SeriesSerializable As Series()
            Get
                Return Series.ToArray()
            End Get
            Set(ByVal value As Series())
                Series.Clear()
                For Each s As Series In value
                    Series.Add(s)
                Next
            End Set
        End Property

        ''' <summary>
        ''' Nothing while there is no series. The same object is kept while its kind stays, so its
        ''' settings last.
        ''' </summary>
        Public ReadOnly Property Diagram As Diagram
            Get
                If Series.Count = 0 Then Return Nothing
                Dim kind As Type
                Select Case Series(0).View
                    ' Pie views get a plain Diagram object here. DevExpress gives them a
                    ' SimpleDiagram, or a SimpleDiagram3D for Pie3D.
                    Case ViewType.Pie, ViewType.Pie3D : kind = GetType(Diagram)
                    Case ViewType.RadarLine : kind = GetType(RadarDiagram)
                    Case ViewType.FullStackedBar3D, ViewType.FullStackedSplineArea3D, ViewType.Spline3D,
                         ViewType.StackedBar3D, ViewType.StackedSplineArea3D : kind = GetType(XYDiagram3D)
                    Case Else : kind = GetType(XYDiagram)
                End Select
                If mDiagram Is Nothing OrElse mDiagram.GetType() IsNot kind Then mDiagram = CType(Activator.CreateInstance(kind), Diagram)
                Return mDiagram
            End Get
        End Property

        ''' <summary>
        ''' Empty in this stub, as is EndInit. The DevExpress control defers its initialization work
        ''' until EndInit is called.
        ''' </summary>
        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

#Region "描画"
        ''' <summary>The colour of the N-th series (or pie slice) in the current palette.</summary>
        Private Function mColor(ByVal N As Integer) As Color
            ' DevExpress palettes each carry their own list of colours. This stub instead builds
            ' every palette from one fixed ten-colour set. Grayscale and Black and White become
            ' stepped greys, and any other name rotates the hue, so colours will not match the
            ' real control.
            Dim c As Color = mColors(N Mod mColors.Length)
            If mPaletteName = Palettes.Grayscale.Name OrElse mPaletteName = Palettes.BlackAndWhite.Name Then
                Dim v As Integer = 40 + (N * 47) Mod 180
                Return Color.FromArgb(v, v, v)
            End If
            If mPaletteName Is Nothing OrElse mPaletteName = Palettes.NatureColors.Name Then Return c
            ' 名前から決まる角度だけ色相を回す
            Dim turn As Integer = 0
            For Each ch As Char In mPaletteName
                turn = (turn * 31 + AscW(ch)) Mod 360
            Next
            Dim h As Double = (c.GetHue() + turn) Mod 360
            Dim sat As Double = Math.Max(c.GetSaturation(), 0.45), lum As Double = Math.Min(Math.Max(c.GetBrightness(), 0.35), 0.6)
            Dim q As Double = If(lum < 0.5, lum * (1 + sat), lum + sat - lum * sat), p As Double = 2 * lum - q
            Dim rgb(2) As Integer
            For k As Integer = 0 To 2
                Dim t As Double = (h / 360 + (1 - k) / 3.0 + 1) Mod 1
                Dim x As Double = If(t < 1 / 6.0, p + (q - p) * 6 * t, If(t < 0.5, q, If(t < 2 / 3.0, p + (q - p) * (2 / 3.0 - t) * 6, p)))
                rgb(k) = CInt(Math.Round(x * 255))
            Next
            Return Color.FromArgb(rgb(0), rgb(1), rgb(2))
        End Function

        Private Shared Function mbooIs3D(ByVal v As ViewType) As Boolean
            Return v.ToString().EndsWith("3D")
        End Function

        Private Shared Function mDark(ByVal c As Color) As Color
            Return Color.FromArgb(c.A, c.R * 6 \ 10, c.G * 6 \ 10, c.B * 6 \ 10)
        End Function

        Private Shared Function mbooIsPie(ByVal v As ViewType) As Boolean
            Return v = ViewType.Pie OrElse v = ViewType.Pie3D
        End Function

        Private Shared Function mbooIsBar(ByVal v As ViewType) As Boolean
            Select Case v
                Case ViewType.Bar, ViewType.StackedBar, ViewType.StackedBar3D, ViewType.FullStackedBar, ViewType.FullStackedBar3D
                    Return True
            End Select
            Return False
        End Function

        Private Shared Function mbooIsArea(ByVal v As ViewType) As Boolean
            Select Case v
                Case ViewType.Area, ViewType.StackedSplineArea, ViewType.StackedSplineArea3D, ViewType.FullStackedSplineArea, ViewType.FullStackedSplineArea3D
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>The stack a view belongs to ("" = not stacked); full stacks end in "%".</summary>
        Private Shared Function mstrStack(ByVal v As ViewType) As String
            Select Case v
                Case ViewType.StackedBar, ViewType.StackedBar3D : Return "bar"
                Case ViewType.FullStackedBar, ViewType.FullStackedBar3D : Return "bar%"
                Case ViewType.StackedSplineArea, ViewType.StackedSplineArea3D : Return "area"
                Case ViewType.FullStackedSplineArea, ViewType.FullStackedSplineArea3D : Return "area%"
            End Select
            Return ""
        End Function

        Private Shared Function mstrPointText(ByVal s As Series, ByVal Arg As String, ByVal Value As Double, ByVal Share As Double) As String
            Dim txt As String = s.PointOptions.ValueNumericOptions.FormatValue(Value, Share)
            Select Case s.PointOptions.PointView
                Case PointView.ArgumentAndValues : Return Arg & ": " & txt
                Case PointView.SeriesNameAndValues : Return s.Name & ": " & txt
            End Select
            Return txt
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            g.SmoothingMode = SmoothingMode.AntiAlias
            If Series.Count = 0 Then Return

            Dim legendItems As New List(Of KeyValuePair(Of String, Color))
            Dim area As Rectangle = ClientRectangle
            area.Inflate(-8, -8)
            If mbooIsPie(Series(0).View) Then
                ' 円は点ごとに色を分けるので、凡例は最初の円の引数
                For Each p In Series(0).Points()
                    legendItems.Add(New KeyValuePair(Of String, Color)(p.Key, mColor(legendItems.Count)))
                Next
            Else
                For i As Integer = 0 To Series.Count - 1
                    If Not mbooIsPie(Series(i).View) Then legendItems.Add(New KeyValuePair(Of String, Color)(Series(i).Name, mColor(i)))
                Next
            End If

            If Legend.Visible AndAlso legendItems.Count > 0 Then
                Dim w As Integer = 0
                For Each it In legendItems
                    w = Math.Max(w, CInt(g.MeasureString(it.Key, Font).Width))
                Next
                w += 24
                Dim y As Integer = area.Top
                For Each it In legendItems
                    Using b As New SolidBrush(it.Value)
                        g.FillRectangle(b, area.Right - w, y + 2, 12, Font.Height - 4)
                    End Using
                    g.DrawString(it.Key, Font, Brushes.Black, area.Right - w + 16, y)
                    y += Font.Height + 2
                Next
                area.Width -= w + 8
            End If

            If mbooIsPie(Series(0).View) Then
                mSubDrawPies(g, area)
            ElseIf Series(0).View = ViewType.RadarLine Then
                mSubDrawRadar(g, area)
            Else
                mSubDrawXY(g, area)
            End If
        End Sub

        ''' <summary>Radar: one spoke per argument, rings for the values, each series a closed line.</summary>
        Private Sub mSubDrawRadar(ByVal g As Graphics, ByVal area As Rectangle)
            Dim args As New List(Of String)
            Dim vMax As Double = 0
            For Each s As Series In Series
                For Each p In s.Points()
                    If Not args.Contains(p.Key) Then args.Add(p.Key)
                    vMax = Math.Max(vMax, p.Value)
                Next
            Next
            If args.Count = 0 Then Return
            If vMax <= 0 Then vMax = 1
            Dim r As Single = CSng((Math.Min(area.Width, area.Height) / 2 - Font.Height) / 1.15)
            If r < 10 Then Return
            Dim cx As Single = area.Left + area.Width / 2.0F, cy As Single = area.Top + area.Height / 2.0F
            Dim fp = Function(c As Integer, v As Double) As PointF
                         Dim a As Double = -Math.PI / 2 + 2 * Math.PI * c / args.Count
                         Return New PointF(CSng(cx + Math.Cos(a) * r * v / vMax), CSng(cy + Math.Sin(a) * r * v / vMax))
                     End Function
            Dim axisOpt As NumericOptions = Nothing
            If TypeOf Diagram Is RadarDiagram Then axisOpt = CType(Diagram, RadarDiagram).AxisY.NumericOptions
            For ring As Integer = 1 To 4
                Dim pts As New List(Of PointF)
                For c As Integer = 0 To args.Count - 1
                    pts.Add(fp(c, vMax * ring / 4))
                Next
                g.DrawPolygon(Pens.Gainsboro, pts.ToArray())
                Dim v As Double = vMax * ring / 4
                g.DrawString(If(axisOpt Is Nothing, v.ToString("N0"), axisOpt.FormatValue(v, v)), Font, Brushes.Gray, cx + 2, pts(0).Y)
            Next
            For c As Integer = 0 To args.Count - 1
                Dim e As PointF = fp(c, vMax)
                g.DrawLine(Pens.Gainsboro, cx, cy, e.X, e.Y)
                Dim o As PointF = fp(c, vMax * 1.12)
                Dim sz As SizeF = g.MeasureString(args(c), Font)
                g.DrawString(args(c), Font, Brushes.Black, o.X - sz.Width / 2, o.Y - sz.Height / 2)
            Next
            For i As Integer = 0 To Series.Count - 1
                Dim pts As New List(Of PointF)
                For Each p In Series(i).Points()
                    pts.Add(fp(args.IndexOf(p.Key), p.Value))
                Next
                If pts.Count = 0 Then Continue For
                Using pen As New Pen(mColor(i), 2)
                    If pts.Count > 1 Then g.DrawPolygon(pen, pts.ToArray()) Else g.DrawEllipse(pen, pts(0).X - 3, pts(0).Y - 3, 6, 6)
                End Using
            Next
        End Sub

        ''' <summary>One pie per series side by side, slices coloured by point.</summary>
        Private Sub mSubDrawPies(ByVal g As Graphics, ByVal area As Rectangle)
            Dim pies As List(Of Series) = Series.Where(Function(x) mbooIsPie(x.View)).ToList()
            Dim cellW As Integer = area.Width \ pies.Count
            For n As Integer = 0 To pies.Count - 1
                Dim s As Series = pies(n)
                g.DrawString(s.Name, Font, Brushes.Black, area.Left + n * cellW, area.Top)
                Dim size As Integer = Math.Min(cellW, area.Height - Font.Height) - 16
                If size < 10 Then Continue For
                Dim rc As New Rectangle(area.Left + n * cellW + (cellW - size) \ 2, area.Top + Font.Height + 8, size, size)
                Dim pts = s.Points()
                Dim total As Double = pts.Where(Function(p) p.Value > 0).Sum(Function(p) p.Value)
                If total <= 0 Then Continue For
                Dim angle As Single = -90
                If mbooIs3D(s.View) Then
                    ' 3D：少しつぶして、下に厚みを描く
                    rc = New Rectangle(rc.Left, rc.Top, rc.Width, rc.Height * 3 \ 4)
                    For i As Integer = 0 To pts.Count - 1
                        If pts(i).Value <= 0 Then Continue For
                        Dim sw As Single = CSng(pts(i).Value / total * 360)
                        Using b As New SolidBrush(mDark(mColor(i)))
                            For d As Integer = mC_Depth To 1 Step -1
                                g.FillPie(b, New Rectangle(rc.Left, rc.Top + d, rc.Width, rc.Height), angle, sw)
                            Next
                        End Using
                        angle += sw
                    Next
                    angle = -90
                End If
                For i As Integer = 0 To pts.Count - 1
                    If pts(i).Value <= 0 Then Continue For
                    Dim sweep As Single = CSng(pts(i).Value / total * 360)
                    Using b As New SolidBrush(mColor(i))
                        g.FillPie(b, rc, angle, sweep)
                    End Using
                    g.DrawPie(Pens.White, rc, angle, sweep)
                    Dim mid As Double = (angle + sweep / 2) * Math.PI / 180
                    Dim txt As String = mstrPointText(s, pts(i).Key, pts(i).Value, pts(i).Value / total)
                    Dim sz As SizeF = g.MeasureString(txt, Font)
                    Dim cx As Single = CSng(rc.Left + size / 2 + Math.Cos(mid) * size * 0.33) - sz.Width / 2
                    Dim cy As Single = CSng(rc.Top + rc.Height / 2 + Math.Sin(mid) * rc.Height * 0.33) - sz.Height / 2
                    g.DrawString(txt, Font, Brushes.Black, cx, cy)
                    angle += sweep
                Next
            Next
        End Sub

        ''' <summary>Bars, areas and lines over the arguments of all series, in the order first seen.</summary>
        Private Sub mSubDrawXY(ByVal g As Graphics, ByVal area As Rectangle)
            Dim args As New List(Of String)
            Dim vals As New List(Of Dictionary(Of String, Double))
            For Each s As Series In Series
                Dim d As New Dictionary(Of String, Double)
                For Each p In s.Points()
                    If Not args.Contains(p.Key) Then args.Add(p.Key)
                    If d.ContainsKey(p.Key) Then d(p.Key) += p.Value Else d(p.Key) = p.Value
                Next
                vals.Add(d)
            Next
            If args.Count = 0 Then Return

            ' 各点の下端と上端（積み上げは前のシリーズの上、負の値は 0 から下へ、100%積み上げは割合）
            Dim n As Integer = Series.Count
            Dim lo(n - 1, args.Count - 1), hi(n - 1, args.Count - 1), share(n - 1, args.Count - 1) As Double
            Dim barSlots As New List(Of String)
            For c As Integer = 0 To args.Count - 1
                Dim sums As New Dictionary(Of String, Double)
                Dim tops As New Dictionary(Of String, Double)
                For i As Integer = 0 To n - 1
                    Dim k As String = mstrStack(Series(i).View)
                    Dim v As Double = 0
                    vals(i).TryGetValue(args(c), v)
                    If k <> "" Then sums(k) = If(sums.ContainsKey(k), sums(k), 0) + Math.Abs(v)
                Next
                For i As Integer = 0 To n - 1
                    Dim k As String = mstrStack(Series(i).View)
                    Dim v As Double = 0
                    vals(i).TryGetValue(args(c), v)
                    share(i, c) = Double.NaN
                    If k.EndsWith("%") Then
                        share(i, c) = If(sums(k) = 0, 0, v / sums(k))
                        v = share(i, c)
                    End If
                    If k <> "" Then
                        Dim side As String = k & If(v < 0, "-", "+")
                        lo(i, c) = If(tops.ContainsKey(side), tops(side), 0)
                        tops(side) = lo(i, c) + v
                    End If
                    hi(i, c) = lo(i, c) + v
                Next
            Next
            For i As Integer = 0 To n - 1
                If mbooIsBar(Series(i).View) Then
                    Dim slot As String = If(mstrStack(Series(i).View) = "", "#" & i, mstrStack(Series(i).View))
                    If Not barSlots.Contains(slot) Then barSlots.Add(slot)
                End If
            Next

            Dim yMin As Double = 0, yMax As Double = 0
            For Each v As Double In lo : yMin = Math.Min(yMin, v) : yMax = Math.Max(yMax, v) : Next
            For Each v As Double In hi : yMin = Math.Min(yMin, v) : yMax = Math.Max(yMax, v) : Next
            If yMax = yMin Then yMax = yMin + 1
            yMax += (yMax - yMin) * 0.08
            ' 目盛りは 1, 2, 5 × 10^n 刻み
            Dim stepV As Double = Math.Pow(10, Math.Floor(Math.Log10((yMax - yMin) / 8)))
            For Each f As Double In {1, 2, 5, 10}
                If stepV * f >= (yMax - yMin) / 8 Then stepV *= f : Exit For
            Next
            yMin = Math.Floor(yMin / stepV) * stepV
            yMax = Math.Ceiling(yMax / stepV) * stepV
            Dim ticks As Integer = CInt(Math.Round((yMax - yMin) / stepV))

            ' 軸（値の書式はダイアグラムのY軸から）
            Dim axisOpt As NumericOptions = Nothing
            Dim dg As Object = Diagram
            If TypeOf dg Is XYDiagram OrElse TypeOf dg Is XYDiagram3D OrElse TypeOf dg Is RadarDiagram Then axisOpt = dg.AxisY.NumericOptions
            Dim yLabels(ticks) As String
            Dim labelW As Integer = 0
            For t As Integer = 0 To ticks
                Dim v As Double = yMin + stepV * t
                yLabels(t) = If(axisOpt Is Nothing, v.ToString("N0"), axisOpt.FormatValue(v, v))
                labelW = Math.Max(labelW, CInt(g.MeasureString(yLabels(t), Font).Width))
            Next
            Dim plot As New Rectangle(area.Left + labelW + 4, area.Top + 4, area.Width - labelW - 8, area.Height - Font.Height - 12)
            If plot.Width < 10 OrElse plot.Height < 10 Then Return
            Dim fy = Function(v As Double) CSng(plot.Bottom - (v - yMin) / (yMax - yMin) * plot.Height)
            For t As Integer = 0 To ticks
                Dim y As Single = fy(yMin + stepV * t)
                g.DrawLine(Pens.Gainsboro, plot.Left, y, plot.Right, y)
                g.DrawString(yLabels(t), Font, Brushes.Black, area.Left, y - Font.Height / 2)
            Next
            g.DrawLine(Pens.Gray, plot.Left, plot.Top, plot.Left, plot.Bottom)
            g.DrawLine(Pens.Gray, plot.Left, fy(0), plot.Right, fy(0))
            Dim catW As Single = CSng(plot.Width / args.Count)
            Dim fx = Function(c As Integer) plot.Left + catW * (c + 0.5F)
            Dim every As Integer = 1
            For Each a As String In args
                every = Math.Max(every, CInt(Math.Ceiling((g.MeasureString(a, Font).Width + 4) / catW)))
            Next
            For c As Integer = 0 To args.Count - 1 Step every
                Dim w As Single = g.MeasureString(args(c), Font).Width
                g.DrawString(args(c), Font, Brushes.Black, fx(c) - w / 2, plot.Bottom + 4)
            Next

            ' 棒、面、線の順に描き、値を添える（面は全引数を 0 で埋め、棒と線は自分の点だけ）
            For Each pass As Integer In {0, 1, 2}
                For i As Integer = 0 To n - 1
                    Dim s As Series = Series(i)
                    If mbooIsPie(s.View) OrElse vals(i).Count = 0 Then Continue For
                    Dim kind As Integer = If(mbooIsBar(s.View), 0, If(mbooIsArea(s.View), 1, 2))
                    If kind <> pass Then Continue For
                    Dim col As Color = mColor(i)
                    Dim depth As Integer = If(mbooIs3D(s.View), mC_Depth, 0)
                    Dim stacked As Boolean = mstrStack(s.View) <> ""
                    Dim cats As New List(Of Integer), top As New List(Of PointF), bottom As New List(Of PointF)
                    For c As Integer = 0 To args.Count - 1
                        If kind <> 1 AndAlso Not vals(i).ContainsKey(args(c)) Then Continue For
                        cats.Add(c)
                        top.Add(New PointF(fx(c), fy(hi(i, c))))
                        bottom.Insert(0, New PointF(fx(c), fy(lo(i, c))))
                    Next
                    If kind = 0 Then
                        Dim slotW As Single = catW * 0.8F / barSlots.Count
                        Dim slot As Integer = barSlots.IndexOf(If(stacked, mstrStack(s.View), "#" & i))
                        For k As Integer = 0 To cats.Count - 1
                            Dim x As Single = plot.Left + catW * cats(k) + catW * 0.1F + slotW * slot
                            Dim yb As Single = fy(lo(i, cats(k)))
                            Dim y1 As Single = Math.Min(top(k).Y, yb), y2 As Single = Math.Max(top(k).Y, yb)
                            If depth > 0 Then
                                Using b As New SolidBrush(mDark(col))
                                    g.FillPolygon(b, {New PointF(x, y1), New PointF(x + depth, y1 - depth), New PointF(x + slotW + depth, y1 - depth),
                                                      New PointF(x + slotW + depth, y2 - depth), New PointF(x + slotW, y2), New PointF(x + slotW, y1)})
                                End Using
                            End If
                            Using b As New SolidBrush(col)
                                g.FillRectangle(b, x, y1, slotW, Math.Max(y2 - y1, 1))
                            End Using
                            top(k) = New PointF(x + slotW / 2, If(stacked, (y1 + y2) / 2, top(k).Y))
                        Next
                    Else
                        If depth > 0 AndAlso top.Count > 1 Then
                            ' 3D：上端の後ろに奥行きの帯
                            Dim band As New List(Of PointF)(top)
                            For k As Integer = top.Count - 1 To 0 Step -1
                                band.Add(New PointF(top(k).X + depth, top(k).Y - depth))
                            Next
                            Using b As New SolidBrush(mDark(col))
                                g.FillPolygon(b, band.ToArray())
                            End Using
                        End If
                        If kind = 1 Then
                            Dim poly As New List(Of PointF)(top)
                            poly.AddRange(bottom)
                            Using b As New SolidBrush(Color.FromArgb(150, col))
                                g.FillPolygon(b, poly.ToArray())
                            End Using
                        End If
                        Using pen As New Pen(col, 2)
                            If top.Count > 1 Then g.DrawLines(pen, top.ToArray()) Else g.DrawEllipse(pen, top(0).X - 3, top(0).Y - 3, 6, 6)
                        End Using
                    End If
                    For k As Integer = 0 To cats.Count - 1
                        Dim v As Double = 0
                        If Not vals(i).TryGetValue(args(cats(k)), v) Then Continue For
                        ' 値は軸の目盛りと同じ間引きで、積み上げの 0 は書かない
                        If cats(k) Mod every <> 0 OrElse (stacked AndAlso v = 0) Then Continue For
                        Dim txt As String = mstrPointText(s, args(cats(k)), v, share(i, cats(k)))
                        Dim sz As SizeF = g.MeasureString(txt, Font)
                        Dim y As Single = top(k).Y - sz.Height
                        If kind = 0 AndAlso stacked Then y = top(k).Y - sz.Height / 2
                        If kind = 0 AndAlso Not stacked AndAlso v < 0 Then y = top(k).Y
                        g.DrawString(txt, Font, Brushes.Black, top(k).X - sz.Width / 2, y)
                    Next
                Next
            Next
        End Sub
#End Region

    End Class

End Namespace
