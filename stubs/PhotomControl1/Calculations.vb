' Stands in for the calculations of PhotomControl1.PhotomCtl, the photometric calculation engine of
' another product: zonal and luminaire lumens, efficiency, maximum candela, CIE class, IES cutoff
' class, NEMA beam types and the summary strings, all from the parsed candela distribution.
Namespace PhotomControl1
    Partial Public Class PhotomCtl
        ''' <summary>
        ''' Computes everything the program reads from DataClass. Both flags are taken for the callers'
        ''' sake: everything is always computed.
        ''' </summary>
        Public Sub RunCalculations(Optional ByVal Indoor As Boolean = True, Optional ByVal Outdoor As Boolean = True)
            If Cd Is Nothing Then Throw New InvalidOperationException("No photometric file parsed.")
            ' Zonal lumens: mean candela at the zone's middle gamma over the C-planes (1 degree apart)
            ' times the zone's solid angle (the IES zonal constant method).
            ReDim ZonalLumens10(17), ZonalLumens5(35)
            For k = 0 To 53
                Dim w = If(k < 18, 10, 5), z = If(k < 18, k, k - 18), s = 0.0
                For c = 0 To 359
                    s += CandelaAt(c, (z + 0.5) * w)
                Next
                s *= 2 * Math.PI / 360 * (Math.Cos(z * w * R) - Math.Cos((z + 1) * w * R))
                If k < 18 Then ZonalLumens10(z) = s Else ZonalLumens5(z) = s
            Next
            LuminaireLumens = ZonalLumens10.Sum
            LampLumens = If(IsAbsolute, LuminaireLumens, NumLamps * LumensPerLamp)
            Efficiency = If(IsAbsolute, 100, If(LampLumens > 0, 100 * LuminaireLumens / LampLumens, 0))

            MaxCd = -1
            For i = 0 To HAngles.Length - 1
                For j = 0 To VAngles.Length - 1
                    If Cd(i, j) > MaxCd Then MaxCd = Cd(i, j) : MaxCdH = HAngles(i) : MaxCdV = VAngles(j)
                Next
            Next
            ToTypeC(PhotometricType, MaxCdH, MaxCdV, MaxCdC, MaxCdGamma)

            With DataClass
                Dim down = ZonalLumens10.Take(9).Sum * 100 / Math.Max(LuminaireLumens, 1.0E-20)
                If LuminaireLumens > 0 Then .Indoor.CIEClass = If(down >= 90, "Direct", If(down >= 60, "Semi-Direct", If(down >= 40, "General Diffuse", If(down >= 10, "Semi-Indirect", "Indirect"))))

                ' IES cutoff class: the most candela at or above 90 and 80 degrees, as a percentage of lamp lumens.
                Dim i80 = 0.0, i90 = 0.0
                For g = 80 To 180
                    For c = 0.0 To 359 Step 2.5
                        Dim x = CandelaAt(c, g)
                        i80 = Math.Max(i80, x)
                        If g >= 90 Then i90 = Math.Max(i90, x)
                    Next
                Next
                If LampLumens > 0 Then
                    ' Less a small margin, so that exactly 10 % counts as 10 %.
                    i80 = i80 * 100 / LampLumens - 0.000001 : i90 = i90 * 100 / LampLumens - 0.000001
                    .OutDoor.CutoffClassification = If(i90 <= 0 AndAlso i80 <= 10, "Full Cutoff", If(i90 <= 2.5 AndAlso i80 <= 10, "Cutoff", If(i90 <= 5 AndAlso i80 <= 20, "Semi-Cutoff", "Non-Cutoff")))
                End If

                ' NEMA: spreads at 10% of maximum through the maximum, in Type B angles.
                If MaxCd > 0 Then
                    Dim h0 = Math.Asin(Math.Sin(MaxCdGamma * R) * Math.Sin(MaxCdC * R)) / R
                    Dim v0 = Math.Atan2(Math.Sin(MaxCdGamma * R) * Math.Cos(MaxCdC * R), Math.Cos(MaxCdGamma * R)) / R
                    .B.NemaTypeString = Nema(Spread(True, h0, v0)) & "H x " & Nema(Spread(False, h0, v0)) & "V"
                End If

                .InputWattage = InputWatts
                .PhotometryTypeStr = Mid("CBA", PhotometricType, 1)
                .LampOutputString = If(IsAbsolute, "Absolute photometry, " & Num(LuminaireLumens, "#,0") & " lm",
                    Num(NumLamps, "0") & If(NumLamps = 1, " lamp, ", " lamps, ") & Num(LumensPerLamp, "#,0") & " lm each, " & Num(LampLumens, "#,0") & " lm in all")
                .C.MaxCdString = Num(MaxCd, "#,0") & " cd at H " & Num(MaxCdH, "0.#") & "°, V " & Num(MaxCdV, "0.#") & "°"
                Dim f = If(FileUnits = Enums.DistanceTypes.Meters, 1, 0.3048) * DistanceFactor
                If LumWidth = 0 AndAlso LumLength = 0 AndAlso LumHeight = 0 Then
                    .LuminousOpeningFullString = "Point"
                Else
                    .LuminousOpeningFullString = If(LumWidth < 0, "Round", "Rectangular") & ": " & Num(Math.Abs(LumWidth) * f, "0.00") & " x " &
                        Num(Math.Abs(LumLength) * f, "0.00") & " x " & Num(Math.Abs(LumHeight) * f, "0.00") & " " & DistanceTag & " (W x L x H)"
                End If
                Dim e = Function(t As String) Net.WebUtility.HtmlEncode(t)
                .FileSummaryString = String.Join("<br>", {
                    "File: " & e(.FilenameOnly) & " (" & .FileFormatText & ", Type " & .PhotometryTypeStr & ")",
                    "Luminaire: " & e(.KeyWords.LUMINAIRE) & If(.KeyWords.LUMCAT = "", "", " (" & e(.KeyWords.LUMCAT) & ")"),
                    "Manufacturer: " & e(.KeyWords.MANUFAC),
                    "Lamp: " & e(.KeyWords.LAMP) & "; " & .LampOutputString,
                    "Luminaire lumens: " & Num(LuminaireLumens, "#,0") & " lm; efficiency " & Num(Efficiency, "0.0") & " %; downward " & Num(down, "0.0") & " %, upward " & Num(100 - down, "0.0") & " %",
                    "Max candela: " & .C.MaxCdString,
                    "Input wattage: " & Num(InputWatts) & " W; luminous opening: " & .LuminousOpeningFullString,
                    "CIE class: " & .Indoor.CIEClass & "; cutoff: " & .OutDoor.CutoffClassification & "; NEMA: " & .B.NemaTypeString})
            End With
        End Sub

        ' The full angle, in 0.5 degree steps with the crossing interpolated, over which the candela
        ' stays at or above 10% of maximum: across H (Lateral) at V = v0, or across V at H = h0.
        Private Function Spread(ByVal Lateral As Boolean, ByVal h0 As Double, ByVal v0 As Double) As Double
            Dim thr = 0.1 * MaxCd, total = 0.0
            For Each sg In {1, -1}
                Dim lim = If(Lateral, 90 - sg * h0, 180), a = 0.0, prev = MaxCd
                Do While a < lim
                    Dim c, g As Double
                    If Lateral Then ToTypeC(2, h0 + sg * (a + 0.5), v0, c, g) Else ToTypeC(2, h0, v0 + sg * (a + 0.5), c, g)
                    Dim x = CandelaAt(c, g)
                    If x < thr Then a += 0.5 * (prev - thr) / (prev - x) : Exit Do
                    a += 0.5 : prev = x
                Loop
                total += Math.Min(a, lim)
            Next
            Return total
        End Function

        Private Shared Function Nema(ByVal Spread As Double) As Integer
            Return 1 + {18, 29, 46, 70, 100, 130}.Count(Function(x) Spread >= x)
        End Function
    End Class
End Namespace
