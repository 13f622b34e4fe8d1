' Stand-in for the HTML tables of the PhotomControl1 photometric engine (another product's
' control, not served by any registry): candela, lumen, utilisation, flood, roadway and LCS
' tables, written from the parsed file by the shared calculations (PhotomCtl.vb, Calculations.vb).
Namespace PhotomControl1
    Partial Public Class PhotomCtl

        Private Const BeamColor As String = "#FFD966"
        Private Const FieldColor As String = "#FFF2CC"

        ' Opens a report section table with its header row, in the page's own CSS classes.
        Private Shared Function TblOpen(ByVal Title As String, ByVal Cols As Integer) As String
            Return "<TABLE class=bSectionTable cellSpacing=0 cellPadding=1 border=0><TR><TD class=bSectionHeader COLSPAN=" & Cols & ">" & Title & "</TD></TR>" & vbNewLine
        End Function

        Private Shared Function Row(ByVal ParamArray Cells() As String) As String
            Dim s As String = "<TR><TD class=bName NOWRAP>" & Cells(0) & "</TD>"
            For i As Integer = 1 To Cells.Length - 1
                s &= "<TD class=bValue align=right>" & Cells(i) & "</TD>"
            Next
            Return s & "</TR>" & vbNewLine
        End Function

        Private Function Pct(ByVal Lumens As Double, ByVal Total As Double) As String
            If Total <= 0 Then Return "-"
            Return Num(100.0 * Lumens / Total, "0.0") & "%"
        End Function

        ' Lumens, % of lamp and % of luminaire lumens for one zone row.
        Private Function LumRow(ByVal Zone As String, ByVal Lumens As Double) As String
            Return Row(Zone, Num(Lumens, "#,##0"), Pct(Lumens, LampLumens), Pct(Lumens, LuminaireLumens))
        End Function

        Private Function Sum10(ByVal FromZone As Integer, ByVal ToZone As Integer) As Double
            Dim s As Double = 0
            For i As Integer = FromZone To ToZone - 1
                s += ZonalLumens10(i)
            Next
            Return s
        End Function

        ' Lumens in gamma G1..G2 and C-planes C1..C2 (degrees, Type C), midpoint rule on a
        ' 0.5 by 2 degree grid; only directions of at least MinCd count.
        Private Function ZoneLumens(ByVal G1 As Double, ByVal G2 As Double, ByVal C1 As Double, ByVal C2 As Double, Optional ByVal MinCd As Double = 0) As Double
            Dim nG As Integer = Math.Max(1, CInt(Math.Ceiling((G2 - G1) / 0.5)))
            Dim nC As Integer = Math.Max(1, CInt(Math.Ceiling((C2 - C1) / 2.0)))
            Dim dG As Double = (G2 - G1) / nG, dC As Double = (C2 - C1) / nC, s As Double = 0
            For i As Integer = 0 To nG - 1
                Dim g As Double = G1 + (i + 0.5) * dG
                Dim w As Double = Math.Sin(g * Math.PI / 180)
                For j As Integer = 0 To nC - 1
                    Dim cd As Double = CandelaAt(C1 + (j + 0.5) * dC, g)
                    If cd >= MinCd AndAlso cd > 0 Then s += cd * w
                Next
            Next
            Return s * (dG * Math.PI / 180) * (dC * Math.PI / 180)
        End Function

        Private Function CandelaB(ByVal H As Double, ByVal V As Double) As Double
            Dim c As Double, g As Double
            ToTypeC(2, H, V, c, g)
            Return CandelaAt(c, g)
        End Function

        Private Shared Function Steps(ByVal A As Double, ByVal B As Double, ByVal D As Double) As Double()
            Dim n As Integer = CInt(Math.Round((B - A) / D))
            Dim r(n) As Double
            For i As Integer = 0 To n
                r(i) = A + i * D
            Next
            Return r
        End Function

        ''' <summary>
        ''' The candela table, vertical angles down, horizontal across. Style is
        ''' clsPropertyBag.CdTableStyle: 0 the file's own angles, 1 the same unformatted and
        ''' uncoloured, 2 Type C (gamma 5 degrees apart, C-planes 22.5), 3 Type B (V 5 degrees, H 10).
        ''' Colored shades cells at 50% (beam) and 10% (field) of the maximum. The last four
        ''' arguments are kept for the caller's signature (it passes -1, -1, False, False).
        ''' </summary>
        Public Function WriteCATable_Html(ByVal Style As Integer, ByVal Colored As Boolean, ByVal ShowTitle As Boolean, ByVal ShowAngles As Boolean, ByVal HFrom As Single, ByVal HTo As Single, ByVal Transpose As Boolean, ByVal Unused As Boolean) As String
            Dim own As Boolean = Not ((Style = 2 AndAlso PhotometricType <> 1) OrElse (Style = 3 AndAlso PhotometricType <> 2))
            Dim rows() As Double = If(own, VAngles, If(Style = 2, Steps(0, 180, 5), Steps(-90, 90, 5)))
            Dim cols() As Double = If(own, HAngles, If(Style = 2, Steps(0, 337.5, 22.5), Steps(-90, 90, 10)))
            Dim typ As String = If(own, PhotometryLetter(), If(Style = 2, "C", "B"))
            If Style = 1 Then Colored = False
            Dim s As New System.Text.StringBuilder(TblOpen(If(ShowTitle, "Candela Table (Type " & typ & ")", "&nbsp;"), cols.Length + 1))
            If ShowAngles Then
                s.Append("<TR><TD class=bName NOWRAP>" & If(typ = "C", "Gamma \ C", "V \ H") & "</TD>")
                For Each c As Double In cols
                    s.Append("<TD class=bName align=right>" & Num(c, "0.#") & "</TD>")
                Next
                s.Append("</TR>" & vbNewLine)
            End If
            For i As Integer = 0 To rows.Length - 1
                s.Append("<TR>")
                If ShowAngles Then s.Append("<TD class=bName align=right>" & Num(rows(i), "0.#") & "</TD>")
                For j As Integer = 0 To cols.Length - 1
                    Dim v As Double = If(own, Cd(j, i), If(Style = 2, CandelaAt(cols(j), rows(i)), CandelaB(cols(j), rows(i))))
                    s.Append("<TD class=bValue align=right" & CellColor(v, Colored) & ">" & Num(v, If(Style = 1, "0.##", "#,##0")) & "</TD>")
                Next
                s.Append("</TR>" & vbNewLine)
            Next
            Return s.ToString & "</TABLE>"
        End Function

        Private Function PhotometryLetter() As String
            Return If(PhotometricType = 2, "B", If(PhotometricType = 3, "A", "C"))
        End Function

        Private Function CellColor(ByVal v As Double, ByVal Colored As Boolean) As String
            If Not Colored OrElse MaxCd <= 0 Then Return ""
            If v >= 0.5 * MaxCd Then Return " bgcolor=" & BeamColor
            If v >= 0.1 * MaxCd Then Return " bgcolor=" & FieldColor
            Return ""
        End Function

        ''' <summary>Zonal lumen summary: 0-30, 0-40, 0-60, 0-90, 90-180 and 0-180 degrees.</summary>
        Public Function WriteLUSummary_Indoor_HTML() As String
            Dim s As String = TblOpen("Zonal Lumen Summary", 4) & "<TR><TD class=bName>Zone</TD><TD class=bName>Lumens</TD><TD class=bName>%Lamp</TD><TD class=bName>%Fixt</TD></TR>" & vbNewLine
            For Each z As Integer() In {New Integer() {0, 3}, New Integer() {0, 4}, New Integer() {0, 6}, New Integer() {0, 9}, New Integer() {9, 18}, New Integer() {0, 18}}
                s &= LumRow(z(0) * 10 & "-" & z(1) * 10, Sum10(z(0), z(1)))
            Next
            Return s & "</TABLE>"
        End Function

        ''' <summary>Lumens in each 10 degree zone.</summary>
        Public Function WriteLUZones_Indoor_HTML() As String
            Return ZonesTable(ZonalLumens10, 10)
        End Function

        ''' <summary>Lumens in each 5 degree zone.</summary>
        Public Function WriteLUZones_Indoor5Deg_HTML() As String
            Return ZonesTable(ZonalLumens5, 5)
        End Function

        Private Function ZonesTable(ByVal Zones() As Double, ByVal Width As Integer) As String
            Dim s As String = TblOpen("Lumens per " & Width & "&deg; Zone", 4) & "<TR><TD class=bName>Zone</TD><TD class=bName>Lumens</TD><TD class=bName>%Lamp</TD><TD class=bName>%Fixt</TD></TR>" & vbNewLine
            For i As Integer = 0 To Zones.Length - 1
                s &= LumRow(i * Width & "-" & (i + 1) * Width, Zones(i))
            Next
            Return s & "</TABLE>"
        End Function

        ' Zonal multiplier constants K = exp(-A * RCR^B) of the zonal cavity method, 10 degree
        ' zones 0-10 .. 80-90.
        Private Shared ReadOnly KzA() As Double = {0, 0.041, 0.07, 0.1, 0.136, 0.19, 0.315, 0.64, 2.1}
        Private Shared ReadOnly KzB() As Double = {0, 0.98, 1.05, 1.12, 1.16, 1.25, 1.25, 1.25, 0.8}

        ''' <summary>
        ''' Coefficient of utilisation (0..1 of lamp lumens), zonal cavity method with the
        ''' luminaire at the ceiling: the direct ratio comes from the zonal multipliers; the
        ''' interreflections are then solved exactly for three surfaces (ceiling cavity, walls,
        ''' floor cavity) by flux transfer with the usual cavity form factor
        ''' f = sqrt(X^2+1) - X, X = RCR/5, in place of the handbook's closed-form coefficients.
        ''' </summary>
        Friend Function CoefficientOfUtilization(ByVal RCR As Integer, ByVal RhoCeiling As Double, ByVal RhoWall As Double, ByVal RhoFloor As Double) As Double
            If LampLumens <= 0 Then Return 0
            Dim down As Double = Sum10(0, 9), up As Double = Sum10(9, 18), direct As Double = 0
            For i As Integer = 0 To 8
                direct += ZonalLumens10(i) * Math.Exp(-KzA(i) * Math.Pow(RCR, KzB(i)))
            Next
            Dim x As Double = RCR / 5.0, f As Double = Math.Sqrt(x * x + 1) - x
            Dim fw As Double = If(RCR > 0, (1 - f) * 2.5 / RCR, 0) ' wall to floor (and to ceiling)
            ' Incident flux E(i) = E0(i) + sum over j of rho(j) E(j) F(j,i); 0 ceiling, 1 walls, 2 floor.
            Dim rho() As Double = {RhoCeiling, RhoWall, RhoFloor}
            Dim ff(,) As Double = {{0, 1 - f, f}, {fw, If(RCR > 0, 1 - 2 * fw, 0), fw}, {f, 1 - f, 0}}
            Dim m(2, 3) As Double
            Dim e0() As Double = {up, down - direct, direct}
            For i As Integer = 0 To 2
                For j As Integer = 0 To 2
                    m(i, j) = If(i = j, 1, 0) - rho(j) * ff(j, i)
                Next
                m(i, 3) = e0(i) / LampLumens
            Next
            For p As Integer = 0 To 2 ' Gauss-Jordan elimination
                For i As Integer = 0 To 2
                    If i <> p Then
                        Dim k As Double = m(i, p) / m(p, p)
                        For j As Integer = p To 3
                            m(i, j) -= k * m(p, j)
                        Next
                    End If
                Next
            Next
            Return m(2, 3) / m(2, 2)
        End Function

        ''' <summary>CU table, percent, RCR 0-10, effective floor cavity reflectance 20%.</summary>
        Public Function WriteCOUTable_Html() As String
            Dim ceil() As Integer = {80, 70, 50, 30, 10, 0}
            Dim walls()() As Integer = {New Integer() {70, 50, 30, 10}, New Integer() {70, 50, 30, 10}, New Integer() {50, 30, 10}, New Integer() {50, 30, 10}, New Integer() {50, 30, 10}, New Integer() {0}}
            Dim s As New System.Text.StringBuilder(TblOpen("Coefficients of Utilization - Zonal Cavity Method, Effective Floor Cavity Reflectance 20%", 19))
            s.Append("<TR><TD class=bName>RC</TD>")
            For i As Integer = 0 To 5
                s.Append("<TD class=bName align=center COLSPAN=" & walls(i).Length & ">" & ceil(i) & "</TD>")
            Next
            s.Append("</TR>" & vbNewLine & "<TR><TD class=bName>RW</TD>")
            For i As Integer = 0 To 5
                For Each w As Integer In walls(i)
                    s.Append("<TD class=bName align=right>" & w & "</TD>")
                Next
            Next
            s.Append("</TR>" & vbNewLine)
            For r As Integer = 0 To 10
                s.Append("<TR><TD class=bName>" & r & "</TD>")
                For i As Integer = 0 To 5
                    For Each w As Integer In walls(i)
                        s.Append("<TD class=bValue align=right>" & Num(100 * CoefficientOfUtilization(r, ceil(i) / 100, w / 100, 0.2), "0") & "</TD>")
                    Next
                Next
                s.Append("</TR>" & vbNewLine)
            Next
            Return s.ToString & "</TABLE>"
        End Function

        ''' <summary>
        ''' Full angle (degrees) about the peak of the C-plane Plane and its opposite Plane+180
        ''' within which the candela stays at or above Fraction of MaxCd; 0.5 degree steps, the
        ''' edges interpolated linearly.
        ''' </summary>
        Friend Function BeamSpread(ByVal Fraction As Double, ByVal Plane As Double) As Double
            Const n As Integer = 360 ' profile from -180 to 180 degrees through the plane pair
            Dim p(2 * n) As Double, top As Integer = 0, lim As Double = Fraction * MaxCd
            For i As Integer = 0 To 2 * n
                Dim a As Double = (i - n) / 2.0
                p(i) = If(a >= 0, CandelaAt(Plane Mod 360, a), CandelaAt((Plane + 180) Mod 360, -a))
                If p(i) > p(top) Then top = i
            Next
            If MaxCd <= 0 OrElse p(top) < lim Then Return 0
            Dim lo As Double = 0, hi As Double = 2 * n
            For i As Integer = top To 1 Step -1
                If p(i - 1) < lim Then lo = i - (p(i) - lim) / (p(i) - p(i - 1)) : Exit For
            Next
            For i As Integer = top To 2 * n - 1
                If p(i + 1) < lim Then hi = i + (p(i) - lim) / (p(i) - p(i + 1)) : Exit For
            Next
            Return (hi - lo) / 2.0
        End Function

        ''' <summary>
        ''' Flood summary. Horizontal is the C 90/270 plane pair (Type B H), vertical the C 0/180
        ''' pair (Type B V); beam at 50%, field at 10% of the maximum candela; NEMA type from the
        ''' field spread.
        ''' </summary>
        Public Function WriteFloodSummary_HTML() As String
            Dim bh As Double = BeamSpread(0.5, 90), bv As Double = BeamSpread(0.5, 0)
            Dim fh As Double = BeamSpread(0.1, 90), fv As Double = BeamSpread(0.1, 0)
            Dim beam As Double = ZoneLumens(0, 180, 0, 360, 0.5 * MaxCd), field As Double = ZoneLumens(0, 180, 0, 360, 0.1 * MaxCd)
            Return TblOpen("Flood Summary", 3) & "<TR><TD class=bName>&nbsp;</TD><TD class=bName>Horizontal</TD><TD class=bName>Vertical</TD></TR>" & vbNewLine &
                Row("Beam Spread (50%)", Num(bh, "0.0") & "&deg;", Num(bv, "0.0") & "&deg;") &
                Row("Field Spread (10%)", Num(fh, "0.0") & "&deg;", Num(fv, "0.0") & "&deg;") &
                Row("NEMA Type", CStr(Nema(fh)), CStr(Nema(fv))) &
                Row("Beam Lumens", Num(beam, "#,##0"), Pct(beam, LuminaireLumens) & " of luminaire") &
                Row("Field Lumens", Num(field, "#,##0"), Pct(field, LuminaireLumens) & " of luminaire") &
                Row("Max Candela", Num(MaxCd, "#,##0"), "&nbsp;") & "</TABLE>"
        End Function

        ''' <summary>
        ''' Lumens in 10 by 10 degree Type B zones (H across, V down, -90 to 90), each integrated
        ''' on a 1 degree grid with solid angle cos(H) dH dV; Colored shades the zones whose
        ''' centre candela is within the beam (50%) or field (10%).
        ''' </summary>
        Public Function WriteFloodLUTable_HTML(ByVal Colored As Boolean) As String
            Dim s As New System.Text.StringBuilder(TblOpen("Flood Lumens in 10&deg; Zones (Type B, H across, V down)", 20))
            s.Append("<TR><TD class=bName>V \ H</TD>")
            For h As Integer = -90 To 80 Step 10
                s.Append("<TD class=bName align=right>" & h & "/" & h + 10 & "</TD>")
            Next
            s.Append("<TD class=bName align=right>Total</TD></TR>" & vbNewLine)
            Dim d As Double = Math.PI / 180, total As Double = 0
            For v As Integer = 80 To -90 Step -10
                s.Append("<TR><TD class=bName NOWRAP>" & v & "/" & v + 10 & "</TD>")
                Dim rowSum As Double = 0
                For h As Integer = -90 To 80 Step 10
                    Dim z As Double = 0
                    For i As Integer = 0 To 9
                        For j As Integer = 0 To 9
                            z += CandelaB(h + i + 0.5, v + j + 0.5) * Math.Cos((h + i + 0.5) * d) * d * d
                        Next
                    Next
                    rowSum += z
                    s.Append("<TD class=bValue align=right" & CellColor(CandelaB(h + 5, v + 5), Colored) & ">" & Num(z, "#,##0") & "</TD>")
                Next
                total += rowSum
                s.Append("<TD class=bValue align=right>" & Num(rowSum, "#,##0") & "</TD></TR>" & vbNewLine)
            Next
            s.Append("<TR><TD class=bName COLSPAN=19>Total in the front hemisphere</TD><TD class=bValue align=right>" & Num(total, "#,##0") & "</TD></TR>")
            Return s.ToString & "</TABLE>"
        End Function

        ''' <summary>
        ''' Roadway classification, a simple form of the IES method with C=0 along the road and
        ''' C=90 the street side, distances in mounting heights (MH) on the ground. Vertical class
        ''' from the longitudinal distance of the maximum candela point: short below 2.25 MH,
        ''' medium below 3.75, long beyond. Lateral type from the farthest street-side reach of the
        ''' half-maximum isocandela trace within that class's longitudinal range (short 1-2.25,
        ''' medium 2.25-3.75, long 3.75-6): I below 1 MH, II below 1.75, III below 2.75, IV beyond;
        ''' V when that reach, taken along every C-plane, varies less than 10% all round.
        ''' </summary>
        Public Function WriteRoadwayDist_HTML(ByVal ShowTitle As Boolean) As String
            Dim gRad As Double = MaxCdGamma * Math.PI / 180, cRad As Double = MaxCdC * Math.PI / 180
            Dim lon As Double = If(MaxCdGamma >= 90, 99, Math.Abs(Math.Tan(gRad) * Math.Cos(cRad)))
            Dim lat As Double = If(MaxCdGamma >= 90, 99, Math.Tan(gRad) * Math.Sin(cRad))
            Dim vClass As String, x1 As Double, x2 As Double
            If lon < 2.25 Then
                vClass = "Short" : x1 = 1 : x2 = 2.25
            ElseIf lon < 3.75 Then
                vClass = "Medium" : x1 = 2.25 : x2 = 3.75
            Else
                vClass = "Long" : x1 = 3.75 : x2 = 6
            End If
            Dim reach As Double = 0, half As Double = 0.5 * MaxCd
            For x As Double = x1 To x2 + 0.001 Step 0.05
                For Each sx As Integer In {1, -1}
                    For y As Double = 6 To 0 Step -0.02
                        If GroundCd(sx * x, y) >= half Then reach = Math.Max(reach, y) : Exit For
                    Next
                Next
            Next
            Dim rmin As Double = Double.MaxValue, rmax As Double = 0 ' half-max reach around all C-planes
            For c As Double = 0 To 345 Step 15
                Dim d As Double = 6
                Do While d > 0 AndAlso CandelaAt(c, Math.Atan(d) / R) < half
                    d -= 0.02
                Loop
                rmin = Math.Min(rmin, d) : rmax = Math.Max(rmax, d)
            Next
            Dim lType As String
            If rmax > 0 AndAlso rmin >= 0.9 * rmax Then
                lType = "Type V"
            ElseIf reach < 1 Then
                lType = "Type I"
            ElseIf reach < 1.75 Then
                lType = "Type II"
            ElseIf reach < 2.75 Then
                lType = "Type III"
            Else
                lType = "Type IV"
            End If
            Return TblOpen(If(ShowTitle, "Roadway Classification", "&nbsp;"), 2) &
                Row("Lateral Type", lType) & Row("Vertical Class", vClass) &
                Row("Max Candela", Num(MaxCd, "#,##0") & " at C " & Num(MaxCdC, "0.#") & "&deg;, Gamma " & Num(MaxCdGamma, "0.#") & "&deg;") &
                Row("Max Cd Point", If(MaxCdGamma >= 90, "above horizontal", Num(lon, "0.00") & " MH along, " & Num(lat, "0.00") & " MH across")) &
                Row("Half Max Reach", Num(reach, "0.00") & " MH street side") & "</TABLE>"
        End Function

        ' Candela towards the ground point (X along the road, Y street side) at mounting height 1.
        Private Function GroundCd(ByVal X As Double, ByVal Y As Double) As Double
            Dim c As Double = Math.Atan2(Y, X) * 180 / Math.PI
            If c < 0 Then c += 360
            Return CandelaAt(c, Math.Atan(Math.Sqrt(X * X + Y * Y)) * 180 / Math.PI)
        End Function

        ''' <summary>
        ''' Lumens in the IES TM-15 luminaire classification zones: front is C 0-180 (the street
        ''' side, C 90), back C 180-360; low 0-30, mid 30-60, high 60-80, very high 80-90 degrees
        ''' gamma; uplight low 90-100, high 100-180 all round.
        ''' </summary>
        Friend Function LCSZoneLumens() As List(Of KeyValuePair(Of String, Double))
            Dim r As New List(Of KeyValuePair(Of String, Double))
            Dim g() As Double = {0, 30, 60, 80, 90}
            Dim nm() As String = {"L", "M", "H", "VH"}
            For Each side As String In {"F", "B"}
                For i As Integer = 0 To 3
                    r.Add(New KeyValuePair(Of String, Double)(side & nm(i), ZoneLumens(g(i), g(i + 1), If(side = "F", 0, 180), If(side = "F", 180, 360))))
                Next
            Next
            r.Add(New KeyValuePair(Of String, Double)("UL", ZoneLumens(90, 100, 0, 360)))
            r.Add(New KeyValuePair(Of String, Double)("UH", ZoneLumens(100, 180, 0, 360)))
            Return r
        End Function

        ''' <summary>The LCS table: lumens and % of luminaire lumens per zone, with the sums.</summary>
        Public Function WriteLCSTable() As String
            Dim z = LCSZoneLumens()
            Dim rng() As String = {"0-30", "30-60", "60-80", "80-90", "0-30", "30-60", "60-80", "80-90", "90-100", "100-180"}
            Dim s As String = TblOpen("Luminaire Classification System (TM-15)", 4) & "<TR><TD class=bName>Zone</TD><TD class=bName>Angles</TD><TD class=bName>Lumens</TD><TD class=bName>%Lum</TD></TR>" & vbNewLine
            Dim sums(2) As Double
            For i As Integer = 0 To 9
                s &= Row(z(i).Key, rng(i), Num(z(i).Value, "#,##0"), Pct(z(i).Value, LuminaireLumens))
                sums(If(i < 4, 0, If(i < 8, 1, 2))) += z(i).Value
            Next
            Dim names() As String = {"Forward Light", "Back Light", "Uplight"}
            For i As Integer = 0 To 2
                s &= Row(names(i), "&nbsp;", Num(sums(i), "#,##0"), Pct(sums(i), LuminaireLumens))
            Next
            Return s & Row("Total", "&nbsp;", Num(sums(0) + sums(1) + sums(2), "#,##0"), Pct(sums(0) + sums(1) + sums(2), LuminaireLumens)) & "</TABLE>"
        End Function

    End Class
End Namespace
