' Stand-in for the plotting part of PhotomControl1.PhotomCtl, the photometric engine of another
' product: the plot images that reports and the iso-illuminance viewer show, drawn with
' System.Drawing from the parsed file (the candela and units of PhotomCtl.vb, the CU, spreads and LCS
' zones of Tables.vb).
Namespace PhotomControl1

    Partial Public Class PhotomCtl

        ' One image being drawn: bitmap, graphics, fonts, colours, the plot area and the data
        ' range it shows (X0..X1 left to right, Y0..Y1 bottom to top).
        Private Class Canvas
            Public Bmp As Bitmap
            Public G As Graphics
            Public F, FB As Font
            Public R As Rectangle
            Public X0, X1, Y0, Y1 As Double
            Public GridC, BorderC, TitleC, LegendC, DataC As Color
            Public Function PX(ByVal x As Double) As Single
                Return CSng(R.Left + (x - X0) / (X1 - X0) * R.Width)
            End Function
            Public Function PY(ByVal y As Double) As Single
                Return CSng(R.Bottom - (y - Y0) / (Y1 - Y0) * R.Height)
            End Function
        End Class

        Private Shared ReadOnly Palette() As Color = {Color.Red, Color.Blue, Color.Green, Color.DarkOrange, Color.Purple, Color.Teal, Color.Brown, Color.DeepPink}

        ''' <summary>Candela curves of the planes asked, each with its opposite plane (a whole
        ''' circle) or alone, gamma 0-180 (ShowHalf). User planes above 0 are drawn.</summary>
        Public Function MakePolarPlotToImage(ByVal Title As String, ByVal ShowMaxPlane As Boolean, ByVal Show0_180 As Boolean, ByVal Show90_270 As Boolean, ByVal User1 As Single, ByVal User2 As Single, ByVal User3 As Single, ByVal ShowTitle As Boolean, ByVal ShowLegend As Boolean, ByVal Size As Integer, ByVal ForScreen As Boolean, ByVal Filled As Boolean, ByVal ShowHalf As Boolean) As Image
            Return OnWindowThread(Function()
                Dim planes As New List(Of Double)
                If Show0_180 Then planes.Add(0)
                If Show90_270 Then planes.Add(90)
                Dim mi As Integer = -1
                If ShowMaxPlane Then mi = planes.Count : planes.Add(MaxCdC)
                For Each u As Single In New Single() {User1, User2, User3}
                    If u > 0 Then planes.Add(u Mod 360)
                Next
                If planes.Count = 0 Then planes.Add(0)
                Dim top As Double = 0
                For Each p In planes
                    For g = 0 To 180
                        top = Math.Max(top, CandelaAt(p, g))
                        If Not ShowHalf Then top = Math.Max(top, CandelaAt((p + 180) Mod 360, g))
                    Next
                Next
                Dim st As Double = NiceStep(top, 4), rMax As Double = Math.Max(Math.Ceiling(top / st), 1) * st
                Dim c = Begin(Size, Size, If(Title = "", "Candela Distribution (cd)", Title), ShowTitle, 6, If(ShowLegend, 2, 0), False)
                Dim lm As Single = c.F.Height * 1.6F
                Dim cx, rad As Single, cy As Single = c.R.Top + c.R.Height / 2.0F
                If ShowHalf Then
                    rad = Math.Min(c.R.Width - 2 * lm, c.R.Height / 2.0F - lm) : cx = c.R.Left + (c.R.Width - rad) / 2
                Else
                    rad = Math.Min(c.R.Width, c.R.Height) / 2.0F - lm : cx = c.R.Left + c.R.Width / 2.0F
                End If
                Using gp As New Pen(c.GridC)
                    Dim v As Double = st
                    Do While v <= rMax + st / 1000
                        Dim r = CSng(v / rMax * rad)
                        If ShowHalf Then c.G.DrawArc(gp, cx - r, cy - r, 2 * r, 2 * r, -90, 180) Else c.G.DrawEllipse(gp, cx - r, cy - r, 2 * r, 2 * r)
                        Txt(c, Fmt(v), cx + 2, cy - r + c.F.Height / 2.0F, c.DataC)
                        v += st
                    Loop
                    For a = 0 To 180 Step 30
                        Dim s = CSng(Math.Sin(a * Math.PI / 180)), k = CSng(Math.Cos(a * Math.PI / 180))
                        c.G.DrawLine(gp, cx, cy, cx + rad * s, cy + rad * k)
                        Txt(c, a & "°", cx + (rad + lm / 2) * s, cy + (rad + lm / 2) * k, c.DataC, 1)
                        If Not ShowHalf And a Mod 180 <> 0 Then
                            c.G.DrawLine(gp, cx, cy, cx - rad * s, cy + rad * k)
                            Txt(c, a & "°", cx - (rad + lm / 2) * s, cy + (rad + lm / 2) * k, c.DataC, 1)
                        End If
                    Next
                End Using
                Dim names As New List(Of String)
                For n = 0 To planes.Count - 1
                    Dim p = planes(n)
                    Dim pts As New List(Of PointF)
                    For g = 0 To 180
                        Dim r = CSng(CandelaAt(p, g) / rMax * rad)
                        pts.Add(New PointF(cx + r * CSng(Math.Sin(g * Math.PI / 180)), cy + r * CSng(Math.Cos(g * Math.PI / 180))))
                    Next
                    If Not ShowHalf Then
                        For g = 180 To 0 Step -1
                            Dim r = CSng(CandelaAt((p + 180) Mod 360, g) / rMax * rad)
                            pts.Add(New PointF(cx - r * CSng(Math.Sin(g * Math.PI / 180)), cy + r * CSng(Math.Cos(g * Math.PI / 180))))
                        Next
                    End If
                    Dim col = Palette(n Mod Palette.Length)
                    If Filled Then
                        Using b As New SolidBrush(Color.FromArgb(50, col))
                            c.G.FillPolygon(b, pts.ToArray)
                        End Using
                    End If
                    Using pn As New Pen(col, c.F.Height / 8.0F)
                        c.G.DrawLines(pn, pts.ToArray)
                    End Using
                    names.Add(If(n = mi, "Max ", "") & Fmt(p) & If(ShowHalf, "°", "-" & Fmt((p + 180) Mod 360) & "°"))
                Next
                If ShowLegend Then
                    names.Add("Max " & Fmt(MaxCd) & " cd")
                    Legend(c, names, 0, planes.Count)
                End If
                Return Finish(c)
            End Function)
        End Function

        ''' <summary>The 0° and 90° planes (and the maximum plane) as candela against gamma;
        ''' gamma runs to 180 when the file has light above 90.</summary>
        Public Function MakeLineChartToImage(ByVal ShowMaxPlane As Boolean, ByVal Title As String, ByVal ShowTitle As Boolean, ByVal ShowLegend As Boolean, ByVal Size As Integer, ByVal ForScreen As Boolean) As Image
            Return OnWindowThread(Function()
                Dim planes As New List(Of Double) From {0, 90}
                If ShowMaxPlane Then planes.Add(MaxCdC)
                Dim top As Double = 0, gMax As Integer = 90
                For Each p In planes
                    For g = 0 To 180
                        Dim v = CandelaAt(p, g)
                        top = Math.Max(top, v)
                        If g > 90 And v > MaxCd * 0.005 Then gMax = 180
                    Next
                Next
                Dim st As Double = NiceStep(top, 5), yMax As Double = Math.Max(Math.Ceiling(top / st), 1) * st
                Dim c = Begin(Size, Size, If(Title = "", "Candela Distribution (cd)", Title), ShowTitle, 40, If(ShowLegend, 3, 1), False)
                Axes(c, 0, gMax, gMax / 6, 0, yMax, st)
                Dim names As New List(Of String)
                For n = 0 To planes.Count - 1
                    Dim pts As New List(Of PointF)
                    For g = 0 To gMax
                        pts.Add(New PointF(c.PX(g), c.PY(CandelaAt(planes(n), g))))
                    Next
                    Using pn As New Pen(Palette(n), c.F.Height / 8.0F)
                        c.G.DrawLines(pn, pts.ToArray)
                    End Using
                    names.Add(If(n = 2, "Max C ", "C ") & Fmt(planes(n)) & "°")
                Next
                If ShowLegend Then
                    names.Add("Vertical angle (°) / cd, max " & Fmt(MaxCd))
                    Legend(c, names, 1, planes.Count)
                End If
                Return Finish(c)
            End Function)
        End Function

        ''' <summary>Horizontal illuminance at the mounting height on a grid of half-width
        ''' GridWidth (distance units) around the luminaire.</summary>
        Public Function MakeISOFCChartToImage(ByVal Title As String, ByVal MountingHeight As Double, ByVal GridWidth As Double, ByVal LineValues As String, ByVal IsoLines As Boolean, ByVal ShadedArea As Boolean, ByVal Roadway As Boolean, ByVal LLF As Double, ByVal ShadeColor As Integer, ByVal UseMaxCd As Boolean, ByVal UseHalfMaxCd As Boolean, ByVal ShowTitle As Boolean, ByVal ShowLegend As Boolean, ByVal Size As Integer, ByVal ForScreen As Boolean) As Image
            Return OnWindowThread(Function() IsoFC(Title, MountingHeight, GridWidth, -1, LineValues, IsoLines, ShadedArea, Roadway, LLF, ShadeColor, UseMaxCd, UseHalfMaxCd, 0, -1, -1, ShowTitle, ShowLegend, Size, ForScreen))
        End Function

        ''' <summary>The large iso-illuminance chart: the luminaire tilted by Tilt degrees about
        ''' its 90° axis, at LuminaireY (0 .. 2 × GridWidth) across the grid; the illuminance at the
        ''' marked pixel X, Y is written on it. Drawn at 1.4 times Size (406 for 290), which the
        ''' viewer's picture box fits.</summary>
        Public Function MakeISOFCChartLRGToImage(ByVal Title As String, ByVal MountingHeight As Double, ByVal GridWidth As Double, ByVal LineValues As String, ByVal Tilt As Double, ByVal LuminaireY As Double, ByVal X As Integer, ByVal Y As Integer, ByVal Roadway As Boolean, ByVal UseMaxCd As Boolean, ByVal LLF As Double, ByVal ShowTitle As Boolean, ByVal ShowLegend As Boolean, ByVal Size As Integer, ByVal ForScreen As Boolean) As Image
            Return OnWindowThread(Function() IsoFC(Title, MountingHeight, GridWidth, LuminaireY, LineValues, True, False, Roadway, LLF, 0, UseMaxCd, False, Tilt, X, Y, ShowTitle, ShowLegend, CInt(Size * 1.4), ForScreen))
        End Function

        ' Grid X -W..W, Y 0..2W, the luminaire at (0, LumY); LumY < 0 centres it (Y -W..W). Its C0
        ' direction points up the grid (+Y), C90 to the left.
        Private Function IsoFC(ByVal Title As String, ByVal MH As Double, ByVal W As Double, ByVal LumY As Double, ByVal LineValues As String, ByVal IsoLines As Boolean, ByVal Shaded As Boolean, ByVal Roadway As Boolean, ByVal LLF As Double, ByVal ShadeColor As Integer, ByVal UseMaxCd As Boolean, ByVal UseHalfMax As Boolean, ByVal Tilt As Double, ByVal MX As Integer, ByVal MY As Integer, ByVal ShowTitle As Boolean, ByVal ShowLegend As Boolean, ByVal Size As Integer, ByVal ForScreen As Boolean) As Image
            If MH <= 0 Then MH = 10
            If W <= 0 Then W = MH
            If LLF <= 0 Then LLF = 1
            Dim yLo As Double = 0
            If LumY < 0 Then LumY = 0 : yLo = -W
            If Roadway Then UseMaxCd = False : UseHalfMax = False
            Const N As Integer = 60
            Dim xs(N), ys(N), E(N, N), Rel(N, N) As Double, Emax As Double = 0, cd As Double
            For i = 0 To N
                xs(i) = -W + 2 * W * i / N : ys(i) = yLo + 2 * W * i / N
            Next
            For i = 0 To N
                For j = 0 To N
                    E(i, j) = IllumAt(xs(i), ys(j) - LumY, MH, Tilt, cd) * LLF
                    Rel(i, j) = cd / Math.Max(MaxCd, 0.000001)
                    Emax = Math.Max(Emax, E(i, j))
                Next
            Next
            Dim levels = ParseValues(LineValues)
            If levels.Count = 0 Then levels.AddRange({Emax / 2, Emax / 5, Emax / 10})
            If Title = "" Then Title = "Iso-Illuminance (" & IllumTag & ")"
            Dim c = Begin(Size, Size, Title, ShowTitle, 34, If(ShowLegend, 3, 1), True)
            Dim st As Double = NiceStep(2 * W, 4), u As Double = 1, suf As String = ""
            If Roadway Then st = MH : u = MH : suf = "MH"
            c.X0 = -W : c.X1 = W : c.Y0 = yLo : c.Y1 = yLo + 2 * W
            If Shaded Then
                ' Linear shading: cells above the lowest line, deeper with the illuminance.
                Dim low = levels(levels.Count - 1)
                c.G.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.None
                For i = 0 To N - 1
                    For j = 0 To N - 1
                        Dim a = (E(i, j) + E(i + 1, j) + E(i, j + 1) + E(i + 1, j + 1)) / 4
                        If a >= low AndAlso a > 0 Then
                            Using b As New SolidBrush(Color.FromArgb(CInt(30 + 120 * Math.Min(1, a / Emax)), If(ShadeColor = 0, Color.White, Color.Black)))
                                Dim x0 = CInt(c.PX(xs(i))), y0 = CInt(c.PY(ys(j + 1)))
                                c.G.FillRectangle(b, x0, y0, CInt(c.PX(xs(i + 1))) - x0, CInt(c.PY(ys(j))) - y0)
                            End Using
                        End If
                    Next
                Next
                c.G.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
            End If
            Dim lab As Func(Of Double, String) = Function(v) Fmt(v / u) & suf
            Axes(c, -W, W, st, yLo, yLo + 2 * W, st, lab, lab)
            If IsoLines Then
                For k = 0 To levels.Count - 1
                    Using pn As New Pen(Palette(k Mod Palette.Length), c.F.Height / 9.0F)
                        Dim q = Contour(c, E, xs, ys, levels(k), pn)
                        If q.X >= 0 Then Txt(c, Fmt(levels(k)), q.X + 1, q.Y, Palette(k Mod Palette.Length))
                    End Using
                Next
            End If
            If UseHalfMax Then
                Using pn As New Pen(c.DataC) With {.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash}
                    Contour(c, Rel, xs, ys, 0.5, pn)
                End Using
            End If
            If UseMaxCd Then
                ' Where the ray of maximum candela meets the floor.
                Dim t = Tilt * Math.PI / 180, gm = MaxCdGamma * Math.PI / 180, cm = MaxCdC * Math.PI / 180
                Dim a = Math.Sin(gm) * Math.Cos(cm), b = Math.Sin(gm) * Math.Sin(cm), nn = Math.Cos(gm)
                Dim down = nn * Math.Cos(t) - a * Math.Sin(t)
                If down > 0.01 Then
                    Dim px = c.PX(-MH / down * b), py = c.PY(LumY + MH / down * (a * Math.Cos(t) + nn * Math.Sin(t)))
                    If c.R.Contains(CInt(px), CInt(py)) Then Mark(c, px, py, "Max cd", c.DataC)
                End If
            End If
            Using b As New SolidBrush(c.BorderC)
                c.G.FillEllipse(b, c.PX(0) - 3, c.PY(LumY) - 3, 6, 6)
            End Using
            Dim items As New List(Of String) From {"MH " & Fmt(MH) & " " & DistanceTag, "LLF " & Fmt(LLF), "Max " & Fmt(Emax) & " " & IllumTag}
            If Tilt <> 0 Or yLo = 0 Then items.Add("Tilt " & Fmt(Tilt) & "°, Y " & Fmt(LumY))
            If c.R.Contains(MX, MY) Then
                ' The marked pixel back to grid coordinates.
                Dim x = c.X0 + (MX - c.R.Left) / c.R.Width * (c.X1 - c.X0), y = c.Y1 - (MY - c.R.Top) / c.R.Height * (c.Y1 - c.Y0)
                Dim ep = IllumAt(x, y - LumY, MH, Tilt, cd) * LLF
                Mark(c, MX, MY, Fmt(ep) & " " & IllumTag, c.TitleC)
                items.Add("At (" & Fmt(x) & ", " & Fmt(y) & "): " & Fmt(ep) & " " & IllumTag)
            ElseIf ForScreen Then
                items.Add("Click a point for its illuminance")
            End If
            If ShowLegend Then Legend(c, items, 1, 0)
            Return Finish(c)
        End Function

        ' Horizontal illuminance, in the units set, from the luminaire at height h tilted by Tilt
        ' degrees about its C90 axis, at (x, y) from the point below it; Cd gets the candela.
        Private Function IllumAt(ByVal x As Double, ByVal y As Double, ByVal h As Double, ByVal Tilt As Double, ByRef Cd As Double) As Double
            Dim t = Tilt * Math.PI / 180
            Dim a = y * Math.Cos(t) - h * Math.Sin(t), b = -x, n = y * Math.Sin(t) + h * Math.Cos(t)
            Dim g = Math.Atan2(Math.Sqrt(a * a + b * b), n) * 180 / Math.PI
            Dim cc = Math.Atan2(b, a) * 180 / Math.PI
            If cc < 0 Then cc += 360
            Cd = CandelaAt(cc, g)
            Dim d = Math.Sqrt(x * x + y * y + h * h) / DistanceFactor
            Dim e = Cd * (h / DistanceFactor) / (d * d * d)
            If IllumTag = "fc" Then e /= 10.7639
            Return e
        End Function

        ''' <summary>Lines at the given percentages of maximum candela over C 0-360 and gamma
        ''' 0..MaxAngle (downward).</summary>
        Public Function MakeISOCAChartToImage(ByVal Title As String, ByVal Values As String, ByVal ShowMax As Boolean, ByVal ShowTitle As Boolean, ByVal ShowLegend As Boolean, ByVal Size As Integer, ByVal ForScreen As Boolean, ByVal MaxAngle As Single) As Image
            Return OnWindowThread(Function()
                ' The range widens to 180 when the maximum lies beyond it (an uplight).
                If MaxAngle <= 0 Or MaxAngle > 180 Or MaxCdGamma > MaxAngle Then MaxAngle = 180
                Dim levels = ParseValues(Values)
                If levels.Count = 0 Then levels = ParseValues("90,75,60,50,40,30,20,10")
                Dim xs(72), ys(36), f(72, 36) As Double
                For i = 0 To 72
                    xs(i) = i * 5
                    For j = 0 To 36
                        ys(j) = j * MaxAngle / 36
                        f(i, j) = CandelaAt(xs(i) Mod 360, ys(j)) / Math.Max(MaxCd, 0.000001) * 100
                    Next
                Next
                Dim c = Begin(Size, Size, If(Title = "", "Iso-Candela (% of max cd)", Title), ShowTitle, 30, If(ShowLegend, 3, 1), False)
                Axes(c, 0, 360, 60, MaxAngle, 0, NiceStep(MaxAngle, 6))
                For k = 0 To levels.Count - 1
                    Using pn As New Pen(Palette(k Mod Palette.Length), c.F.Height / 9.0F)
                        Dim q = Contour(c, f, xs, ys, levels(k), pn)
                        If q.X >= 0 Then Txt(c, Fmt(levels(k)) & "%", q.X - 1, q.Y - c.F.Height / 2.0F, Palette(k Mod Palette.Length), 2)
                    End Using
                Next
                If ShowMax And MaxCdGamma <= MaxAngle Then Mark(c, c.PX(MaxCdC), c.PY(MaxCdGamma), "Max", c.DataC)
                If ShowLegend Then Legend(c, New List(Of String) From {"C (°) across, gamma (°) down", "100% = " & Fmt(MaxCd) & " cd"}, 1, 0)
                Return Finish(c)
            End Function)
        End Function

        ''' <summary>Coefficient of utilization (%) against room cavity ratio 0-10 for a few
        ''' ceiling/wall/floor reflectance sets.</summary>
        Public Function MakeCOUCurveToImage(ByVal Title As String, ByVal ShowTitle As Boolean, ByVal ShowLegend As Boolean, ByVal Size As Integer, ByVal ForScreen As Boolean) As Image
            Return OnWindowThread(Function()
                Dim sets(,) As Integer = {{80, 70, 20}, {80, 50, 20}, {50, 30, 20}, {30, 10, 20}, {0, 0, 0}}
                Dim cu(4, 10) As Double, top As Double = 0
                For s = 0 To 4
                    For k = 0 To 10
                        cu(s, k) = CoefficientOfUtilization(k, sets(s, 0) / 100, sets(s, 1) / 100, sets(s, 2) / 100) * 100
                        top = Math.Max(top, cu(s, k))
                    Next
                Next
                Dim st As Double = NiceStep(top, 5), yMax As Double = Math.Max(Math.Ceiling(top / st), 1) * st
                Dim c = Begin(Size, Size, If(Title = "", "Coefficients of Utilization", Title), ShowTitle, 34, If(ShowLegend, 3, 1), False)
                Axes(c, 0, 10, 1, 0, yMax, st)
                Dim names As New List(Of String)
                For s = 0 To 4
                    Dim pts As New List(Of PointF)
                    For k = 0 To 10
                        pts.Add(New PointF(c.PX(k), c.PY(cu(s, k))))
                    Next
                    Using pn As New Pen(Palette(s), c.F.Height / 8.0F)
                        c.G.DrawLines(pn, pts.ToArray)
                    End Using
                    names.Add(sets(s, 0) & "/" & sets(s, 1) & "/" & sets(s, 2))
                Next
                If ShowLegend Then
                    names.Add("CU % against RCR, reflectances C/W/F")
                    Legend(c, names, 1, 5)
                End If
                Return Finish(c)
            End Function)
        End Function

        ''' <summary>The beam (BeamType not 0: 50%) or field (0: 10%) cone below the luminaire:
        ''' its diameter in the given plane and the plane 90° on, and the centre illuminance, at
        ''' five distances up to MountingHeight.</summary>
        Public Function MakeIllConePlotToImage(ByVal Title As String, ByVal MountingHeight As Double, ByVal BeamType As Integer, ByVal ShowTitle As Boolean, ByVal ShowLegend As Boolean, ByVal Size As Integer, ByVal ForScreen As Boolean, ByVal Plane As Single) As Image
            Return OnWindowThread(Function()
                If MountingHeight <= 0 Then MountingHeight = 10
                Dim kind As String = If(BeamType <> 0, "Beam (50%)", "Field (10%)")
                Dim a1 = BeamSpread(If(BeamType <> 0, 0.5, 0.1), Plane Mod 360), a2 = BeamSpread(If(BeamType <> 0, 0.5, 0.1), (Plane + 90) Mod 360)
                Dim i0 = CandelaAt(Plane Mod 360, 0)
                Dim c = Begin(Size, Size, If(Title = "", "Illuminance Cone: " & kind, Title), ShowTitle, 6, If(ShowLegend, 2, 0), False)
                Dim half = Math.Tan(Math.Min(Math.Max(a1, a2), 170) / 2 * Math.PI / 180) * MountingHeight
                ' The cone is drawn narrower than true when wide; the figures beside it are exact.
                Dim coneW As Single = c.R.Width * 0.3F, top As Single = c.R.Top + c.F.Height * 2, ax As Single = c.R.Left + coneW / 2 + 4
                Dim sc = (c.R.Bottom - 6 - top) / MountingHeight, sx = Math.Min(sc, (coneW / 2) / Math.Max(half, 0.000001))
                Dim tx As Single = c.R.Left + coneW + 8, cw As Single = (c.R.Right - tx) / 3
                Txt(c, "Dist. " & DistanceTag, tx, top - c.F.Height, c.TitleC)
                Txt(c, "Ø " & DistanceTag, tx + cw * 0.75F, top - c.F.Height, c.TitleC)
                Txt(c, IllumTag, tx + 2.2F * cw, top - c.F.Height, c.TitleC)
                Using gp As New Pen(c.GridC), bp As New Pen(Palette(1), c.F.Height / 8.0F)
                    c.G.DrawLine(bp, ax, top, CSng(ax - half * sx), CSng(top + MountingHeight * sc))
                    c.G.DrawLine(bp, ax, top, CSng(ax + half * sx), CSng(top + MountingHeight * sc))
                    For k = 1 To 5
                        Dim d = MountingHeight * k / 5, y = CSng(top + d * sc)
                        Dim d1 = 2 * d * Math.Tan(Math.Min(a1, 179) / 2 * Math.PI / 180), d2 = 2 * d * Math.Tan(Math.Min(a2, 179) / 2 * Math.PI / 180)
                        Dim e = i0 / (d / DistanceFactor) ^ 2
                        If IllumTag = "fc" Then e /= 10.7639
                        c.G.DrawLine(gp, c.R.Left + 2, y, c.R.Right - 2, y)
                        Txt(c, Fmt(d), tx, y - c.F.Height / 2.0F, c.DataC)
                        Txt(c, Fmt(d1) & If(Math.Abs(d1 - d2) > 0.01 * d1, " x " & Fmt(d2), ""), tx + cw * 0.75F, y - c.F.Height / 2.0F, c.DataC)
                        Txt(c, Fmt(e), tx + 2.2F * cw, y - c.F.Height / 2.0F, c.DataC)
                    Next
                End Using
                Using b As New SolidBrush(c.BorderC)
                    c.G.FillRectangle(b, ax - 6, top - 4, 12, 4)
                End Using
                If ShowLegend Then Legend(c, New List(Of String) From {kind & " angle " & Fmt(a1) & "° x " & Fmt(a2) & "°", "Centre " & Fmt(i0) & " cd"}, 0, 0)
                Return Finish(c)
            End Function)
        End Function

        ''' <summary>Bars of the lumens in the LCS zones, with their share of the total.</summary>
        Public Function MakeLCSGraphToImage(ByVal Title As String, ByVal ShowPercent As Boolean, ByVal Alpha As Single, ByVal ShowTitle As Boolean, ByVal ShowLegend As Boolean, ByVal Size As Integer, ByVal ForScreen As Boolean) As Image
            Return OnWindowThread(Function()
                Dim z = LCSZoneLumens()
                Dim tot As Double = 0, top As Double = 0
                For Each kv In z
                    tot += kv.Value : top = Math.Max(top, kv.Value)
                Next
                Dim st As Double = NiceStep(top * 1.1, 5), yMax As Double = Math.Max(Math.Ceiling(top * 1.1 / st), 1) * st
                Dim c = Begin(Size, Size, If(Title = "", "LCS Zone Lumens", Title), ShowTitle, 40, If(ShowLegend, 2, 1), False)
                Axes(c, 0, z.Count, 0, 0, yMax, st)
                Dim al = CInt(Math.Min(Math.Max(Alpha, 1), 255))
                For i = 0 To z.Count - 1
                    Dim col = Palette(1 + "FBU".IndexOf(z(i).Key(0)))
                    Using b As New SolidBrush(Color.FromArgb(al, col))
                        Dim x0 = c.PX(i + 0.15), yv = c.PY(z(i).Value)
                        c.G.FillRectangle(b, x0, yv, c.PX(i + 0.85) - x0, c.R.Bottom - yv)
                    End Using
                    Txt(c, z(i).Key, c.PX(i + 0.5), c.R.Bottom + c.F.Height * 0.6F, c.DataC, 1)
                    If ShowPercent And tot > 0 Then Txt(c, Format(z(i).Value / tot * 100, "0.#") & "%", c.PX(i + 0.5), c.PY(z(i).Value) - c.F.Height / 2.0F, c.DataC, 1)
                Next
                If ShowLegend Then Legend(c, New List(Of String) From {"Lumens by zone, total " & Fmt(tot) & " lm"}, 1, 0)
                Return Finish(c)
            End Function)
        End Function

        ''' <summary>Saves the image as PNG; False when it cannot.</summary>
        Public Function ImageToFile(ByVal Img As Image, ByVal FileName As String) As Boolean
            Try
                ' Through a stream: Mono's Image.Save(path) takes no notice of MONO_IOMAP.
                Using fs As New IO.FileStream(FileName, IO.FileMode.Create)
                    Img.Save(fs, System.Drawing.Imaging.ImageFormat.Png)
                End Using
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ' ---- drawing helpers ----

        ' Runs a plot's drawing on the program's window thread: libgdiplus's text drawing (pango)
        ' crashes when a report thread draws text while the windows paint theirs.
        Private Shared Function OnWindowThread(ByVal Draw As Func(Of Image)) As Image
            Dim w As Form = If(Application.OpenForms.Count > 0, Application.OpenForms(0), Nothing)
            If w Is Nothing OrElse Not w.IsHandleCreated OrElse Not w.InvokeRequired Then Return Draw()
            Return CType(w.Invoke(Draw), Image)
        End Function

        ' A W x H image in the session's gradient with its title; the plot area leaves LeftM
        ' pixels (at size 290) on the left and Lines text lines below; Square makes it square.
        Private Function Begin(ByVal W As Integer, ByVal H As Integer, ByVal Title As String, ByVal ShowTitle As Boolean, ByVal LeftM As Integer, ByVal Lines As Integer, ByVal Square As Boolean) As Canvas
            W = Math.Max(W, 120) : H = Math.Max(H, 120)
            Dim c As New Canvas, k As Single = Math.Min(W, H) / 290.0F
            c.Bmp = New Bitmap(W, H)
            c.G = Graphics.FromImage(c.Bmp)
            c.G.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
            c.F = New Font(FontFamily.GenericSansSerif, 7.0F * k)
            c.FB = New Font(FontFamily.GenericSansSerif, 8.5F * k, FontStyle.Bold)
            Dim top As Integer = 4
            With SessionSettings
                c.GridC = Col(.Color_Gridline, Color.LightGray) : c.BorderC = Col(.Color_Border, Color.Gray)
                c.TitleC = Col(.Color_TextTitle, Color.Black) : c.LegendC = Col(.Color_TextLegend, Color.Black)
                c.DataC = Col(.Color_TextData, Color.Black)
                Fill(c.G, New Rectangle(0, 0, W, H), Col(.Color_TopGradient, Color.White), Col(.Color_BottomGradient, Color.Gainsboro))
                If ShowTitle Then
                    Txt(c, Title, W / 2.0F, 4 + c.FB.Height / 2.0F, c.TitleC, 1, c.FB)
                    top += c.FB.Height
                End If
                c.R = New Rectangle(CInt(LeftM * k), top + 6, Math.Max(W - CInt(LeftM * k) - 10, 20), Math.Max(H - top - 12 - CInt((Lines + 0.3) * c.F.Height), 20))
                If Square Then
                    Dim s = Math.Min(c.R.Width, c.R.Height)
                    c.R = New Rectangle(c.R.Left + (c.R.Width - s) \ 2, c.R.Top, s, s)
                End If
                Fill(c.G, c.R, Col(.Color_TopGradientGrid, Color.White), Col(.Color_BottomGradientGrid, Color.White))
            End With
            Return c
        End Function

        ' Border, the evaluation mark while DemoMode is set, and the finished bitmap.
        Private Shared Function Finish(ByVal c As Canvas) As Image
            Using p As New Pen(c.BorderC)
                c.G.DrawRectangle(p, c.R)
                c.G.DrawRectangle(p, 0, 0, c.Bmp.Width - 1, c.Bmp.Height - 1)
            End Using
            If DemoMode Then
                Using f As New Font(FontFamily.GenericSansSerif, c.Bmp.Width / 16.0F, FontStyle.Bold)
                    c.G.TranslateTransform(c.Bmp.Width / 2.0F, c.Bmp.Height / 2.0F)
                    c.G.RotateTransform(-35)
                    Txt(c, "Evaluation Version", 0, 0, Color.FromArgb(100, Color.Red), 1, f)
                    c.G.ResetTransform()
                End Using
            End If
            c.G.Dispose() : c.F.Dispose() : c.FB.Dispose()
            Return c.Bmp
        End Function

        ' Sets the data range and draws grid lines with their labels (none across X when XS is 0).
        Private Shared Sub Axes(ByVal c As Canvas, ByVal X0 As Double, ByVal X1 As Double, ByVal XS As Double, ByVal Y0 As Double, ByVal Y1 As Double, ByVal YS As Double, Optional ByVal XL As Func(Of Double, String) = Nothing, Optional ByVal YL As Func(Of Double, String) = Nothing)
            c.X0 = X0 : c.X1 = X1 : c.Y0 = Y0 : c.Y1 = Y1
            Using p As New Pen(c.GridC)
                Dim v As Double
                If XS > 0 Then
                    v = Math.Ceiling(Math.Min(X0, X1) / XS - 0.000001) * XS
                    Do While v <= Math.Max(X0, X1) + XS / 1000
                        c.G.DrawLine(p, c.PX(v), c.R.Top, c.PX(v), c.R.Bottom)
                        Txt(c, If(XL Is Nothing, Fmt(v), XL(v)), c.PX(v), c.R.Bottom + c.F.Height * 0.6F, c.DataC, 1)
                        v += XS
                    Loop
                End If
                v = Math.Ceiling(Math.Min(Y0, Y1) / YS - 0.000001) * YS
                Do While v <= Math.Max(Y0, Y1) + YS / 1000
                    c.G.DrawLine(p, c.R.Left, c.PY(v), c.R.Right, c.PY(v))
                    Txt(c, If(YL Is Nothing, Fmt(v), YL(v)), c.R.Left - 2, c.PY(v), c.DataC, 2)
                    v += YS
                Loop
            End Using
        End Sub

        ' Legend entries flowing left to right below the plot, after Skip lines of axis labels;
        ' the first Series entries name the curves in the palette's colours.
        Private Shared Sub Legend(ByVal c As Canvas, ByVal Items As List(Of String), ByVal Skip As Integer, ByVal Series As Integer)
            Dim x As Single = 6, y As Single = c.R.Bottom + 6 + (Skip + 0.5F) * c.F.Height
            For i = 0 To Items.Count - 1
                Dim w = c.G.MeasureString(Items(i), c.F).Width + c.F.Height * 1.5F
                If x + w > c.Bmp.Width - 4 And x > 6 Then x = 6 : y += c.F.Height
                If i < Series Then
                    Using p As New Pen(Palette(i Mod Palette.Length), 2)
                        c.G.DrawLine(p, x, y, x + c.F.Height, y)
                    End Using
                    x += c.F.Height * 1.2F
                End If
                Txt(c, Items(i), x, y, c.LegendC)
                x += w
            Next
        End Sub

        ' Marching squares: each cell whose corners straddle Level gets the segment joining the
        ' crossings on its edges (a saddle cell's four crossings are paired in edge order, a
        ' simplification). Returns the rightmost crossing, for a label, or X = -1.
        Private Shared Function Contour(ByVal c As Canvas, ByVal f(,) As Double, ByVal xs() As Double, ByVal ys() As Double, ByVal Level As Double, ByVal p As Pen) As PointF
            Dim lab As New PointF(-1, -1), di() As Integer = {0, 1, 1, 0}, dj() As Integer = {0, 0, 1, 1}
            For i = 0 To xs.Length - 2
                For j = 0 To ys.Length - 2
                    Dim pts As New List(Of PointF)
                    For k = 0 To 3
                        Dim i1 = i + di(k), j1 = j + dj(k), i2 = i + di((k + 1) Mod 4), j2 = j + dj((k + 1) Mod 4)
                        Dim v1 = f(i1, j1), v2 = f(i2, j2)
                        If (v1 >= Level) <> (v2 >= Level) Then
                            Dim t = (Level - v1) / (v2 - v1)
                            pts.Add(New PointF(c.PX(xs(i1) + t * (xs(i2) - xs(i1))), c.PY(ys(j1) + t * (ys(j2) - ys(j1)))))
                        End If
                    Next
                    If pts.Count >= 2 Then c.G.DrawLine(p, pts(0), pts(1))
                    If pts.Count = 4 Then c.G.DrawLine(p, pts(2), pts(3))
                    For Each q In pts
                        If q.X > lab.X Then lab = q
                    Next
                Next
            Next
            Return lab
        End Function

        Private Shared Sub Mark(ByVal c As Canvas, ByVal x As Single, ByVal y As Single, ByVal Text As String, ByVal col As Color)
            Using p As New Pen(col, 1.5F)
                c.G.DrawLine(p, x - 4, y, x + 4, y) : c.G.DrawLine(p, x, y - 4, x, y + 4)
            End Using
            Txt(c, Text, x + 4, y - c.F.Height / 2.0F, col)
        End Sub

        ' Text at (x, y), vertically centred; Align 0 left, 1 centre, 2 right of x.
        Private Shared Sub Txt(ByVal c As Canvas, ByVal s As String, ByVal x As Single, ByVal y As Single, ByVal col As Color, Optional ByVal Align As Integer = 0, Optional ByVal f As Font = Nothing)
            Using b As New SolidBrush(col), sf As New StringFormat
                sf.Alignment = CType(Align, StringAlignment)
                sf.LineAlignment = StringAlignment.Center
                c.G.DrawString(s, If(f, c.F), b, x, y, sf)
            End Using
        End Sub

        Private Shared Sub Fill(ByVal g As Graphics, ByVal r As Rectangle, ByVal c1 As Color, ByVal c2 As Color)
            Using b As New System.Drawing.Drawing2D.LinearGradientBrush(New Rectangle(r.X, r.Y, r.Width, r.Height + 1), c1, c2, 90.0F)
                g.FillRectangle(b, r)
            End Using
        End Sub

        ' A colour the session left unset falls back to a default.
        Private Shared Function Col(ByVal c As Color, ByVal d As Color) As Color
            Return If(c.A = 0, d, c)
        End Function

        Private Shared Function Fmt(ByVal v As Double) As String
            If Math.Abs(v) >= 100 Then Return Format(v, "0")
            If Math.Abs(v) >= 10 Then Return Format(v, "0.#")
            Return Format(v, "0.##")
        End Function

        ' A round step (1, 2 or 5 times a power of ten) that cuts Range into about N parts.
        Private Shared Function NiceStep(ByVal Range As Double, ByVal N As Integer) As Double
            If Range <= 0 Then Return 1
            Dim raw = Range / N, m = 10 ^ Math.Floor(Math.Log10(raw)), s = raw / m
            If s <= 1 Then Return m
            If s <= 2 Then Return 2 * m
            If s <= 5 Then Return 5 * m
            Return 10 * m
        End Function

        ' Comma-separated positive values, largest first.
        Private Shared Function ParseValues(ByVal s As String) As List(Of Double)
            Dim l As New List(Of Double)
            For Each p In Split(s & "", ",")
                If IsNumeric(p) AndAlso CDbl(p) > 0 Then l.Add(CDbl(p))
            Next
            l.Sort() : l.Reverse()
            Return l
        End Function

    End Class

End Namespace
