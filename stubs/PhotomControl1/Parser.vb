' Stands in for the file handling of PhotomControl1.PhotomCtl, the photometric calculation engine of
' another product: reads IES LM-63 (1986, 1991, 1995, 2002) and EULUMDAT files, writes LM-63-2002.
Imports System.Globalization
Imports System.IO

Namespace PhotomControl1
    Partial Public Class PhotomCtl
        Friend NumLamps, LumensPerLamp As Double
        ' The file's keywords in order, {name, value}; SaveFile writes them back.
        Private Keys As New List(Of String())

        ''' <summary>
        ''' Reads an IES or EULUMDAT file; throws when it cannot be read or parsed. Both flags are
        ''' taken for the callers' sake: the whole file is always read.
        ''' </summary>
        Public Sub ParseFile(ByVal FileName As String, Optional ByVal ReadKeywords As Boolean = True, Optional ByVal ReadData As Boolean = True)
            DataClass = New PhotometricData
            Keys = New List(Of String())
            ZonalLumens10 = Nothing
            Try
                Dim lines = File.ReadAllLines(FileName)
                If Array.Exists(lines, Function(l) l.TrimStart.StartsWith("TILT", StringComparison.OrdinalIgnoreCase)) Then
                    ParseIES(lines)
                Else
                    ParseLDT(lines)
                End If
            Catch ex As Exception
                Cd = Nothing
                Throw New InvalidDataException("Cannot read the photometric file '" & FileName & "': " & ex.Message, ex)
            End Try
            DataClass.FilenameOnly = Path.GetFileName(FileName)
            For Each k In Keys
                DataClass.KeyWords.SetValue(k(0), k(1))
            Next
        End Sub

        Private Shared Function ToNum(ByVal s As String) As Double
            Return Double.Parse(s.Trim, NumberStyles.Float, CultureInfo.InvariantCulture)
        End Function

        Private Sub ParseIES(ByVal lines() As String)
            Dim n = 0, hdr = lines(0).Trim.ToUpperInvariant, ver = "1986"
            If hdr.StartsWith("IESNA91") Then
                ver = "1991" : n = 1
            ElseIf hdr.StartsWith("IES") AndAlso hdr.Contains("LM-63-") Then
                ver = hdr.Substring(hdr.IndexOf("LM-63-") + 6).Trim : n = 1
            End If
            DataClass.FileFormatText = "IES LM-63-" & ver
            Do Until lines(n).TrimStart.ToUpperInvariant.StartsWith("TILT")
                Dim l = lines(n).Trim, e = l.IndexOf("]")
                If l.StartsWith("[") AndAlso e > 0 Then
                    Dim key = l.Substring(1, e - 1).Trim.ToUpperInvariant, value = l.Substring(e + 1).Trim
                    If key = "MORE" AndAlso Keys.Count > 0 Then Keys(Keys.Count - 1)(1) &= " " & value Else Keys.Add({key, value})
                End If
                n += 1
            Loop
            Dim tilt = lines(n).Substring(lines(n).IndexOf("=") + 1).Trim.ToUpperInvariant
            ' The numbers may wrap across lines freely.
            Dim tok = String.Join(" ", lines, n + 1, lines.Length - n - 1).Split({" "c, ControlChars.Tab, ","c}, StringSplitOptions.RemoveEmptyEntries)
            Dim p = 0
            Dim nx As Func(Of Double) = Function()
                                            p += 1
                                            Return ToNum(tok(p - 1))
                                        End Function
            ' TILT=INCLUDE: lamp geometry, pair count, angles, factors. Tilt factors are not applied.
            If tilt = "INCLUDE" Then
                nx()
                Dim nt = CInt(nx())
                p += 2 * nt
            End If
            NumLamps = nx() : LumensPerLamp = nx()
            Dim mult = nx(), nV = CInt(nx()), nH = CInt(nx())
            PhotometricType = CInt(nx()) : FileUnits = CInt(nx())
            LumWidth = nx() : LumLength = nx() : LumHeight = nx()
            mult *= nx()
            ' Ballast-lamp photometric factor in 1986 and 1991 files, "future use" later.
            Dim f = nx()
            If (ver = "1986" OrElse ver = "1991") AndAlso f > 0 Then mult *= f
            InputWatts = nx()
            If nV < 1 OrElse nH < 1 OrElse PhotometricType < 1 OrElse PhotometricType > 3 Then Throw New InvalidDataException("bad angle counts or photometric type")
            ReDim VAngles(nV - 1), HAngles(nH - 1), Cd(nH - 1, nV - 1)
            For j = 0 To nV - 1 : VAngles(j) = nx() : Next
            For i = 0 To nH - 1 : HAngles(i) = nx() : Next
            For i = 0 To nH - 1
                For j = 0 To nV - 1 : Cd(i, j) = nx() * mult : Next
            Next
            If FileUnits <> Enums.DistanceTypes.Meters Then FileUnits = Enums.DistanceTypes.Feet
            IsAbsolute = LumensPerLamp < 0
        End Sub

        ' EULUMDAT: one field a line in a fixed order; cd/klm scaled by the first lamp set's flux.
        Private Sub ParseLDT(ByVal L() As String)
            Dim f As Func(Of Integer, Double) = Function(k) ToNum(L(k).Replace(","c, "."c))
            DataClass.FileFormatText = "EULUMDAT"
            PhotometricType = 1 : FileUnits = Enums.DistanceTypes.Meters
            Dim isym = CInt(f(2)), mc = CInt(f(3)), ng = CInt(f(5)), ns = CInt(f(25))
            Dim names = {"MANUFAC", "TEST", "LUMINAIRE", "LUMCAT", "TESTDATE", "LAMP"}, at = {0, 7, 8, 9, 11, 26 + ns}
            For k = 0 To 5
                If L(at(k)).Trim <> "" Then Keys.Add({names(k), L(at(k)).Trim})
            Next
            LumLength = f(15) / 1000 : LumWidth = f(16) / 1000 : LumHeight = (f(17) + f(18) + f(19) + f(20)) / 4000
            If LumWidth = 0 Then LumWidth = -LumLength : LumLength = LumWidth
            Dim cf = f(23), flux = f(26 + 2 * ns)
            If cf <= 0 Then cf = 1
            NumLamps = f(26) : InputWatts = f(26 + 5 * ns)
            IsAbsolute = NumLamps < 0
            NumLamps = Math.Abs(NumLamps)
            LumensPerLamp = If(IsAbsolute, -1, flux / Math.Max(1, NumLamps))
            Dim mc1 = 1, mc2 = mc
            Select Case isym
                Case 1 : mc2 = 1
                Case 2 : mc2 = mc \ 2 + 1
                Case 3 : mc1 = 3 * mc \ 4 + 1 : mc2 = mc1 + mc \ 2
                Case 4 : mc2 = mc \ 4 + 1
            End Select
            Dim p = 36 + 6 * ns, nH = mc2 - mc1 + 1
            ReDim HAngles(nH - 1), VAngles(ng - 1), Cd(nH - 1, ng - 1)
            For j = 0 To ng - 1 : VAngles(j) = f(p + mc + j) : Next
            For i = 0 To nH - 1
                Dim a = f(p + (mc1 - 1 + i) Mod mc), k = i
                ' Isym 3 gives C270..C0..C90: stored as their mirror images C90..C270.
                If isym = 3 Then a = (540 - a) Mod 360 : k = nH - 1 - i
                HAngles(k) = a
                For j = 0 To ng - 1 : Cd(k, j) = f(p + mc + ng + i * ng + j) * cf * flux / 1000 : Next
            Next
        End Sub

        ''' <summary>
        ''' Writes the parsed file as IES LM-63-2002 with CR LF line ends: TypeIndex 0 Type C, 1 Type B,
        ''' the luminous opening in the units asked, the keywords kept. A file of the other type is
        ''' resampled through CandelaAt: Type B at 2.5 degrees (vertical angles -180..180 when light
        ''' goes upward, else -90..90), Type C at 5 degree planes and 2.5 degree gamma.
        ''' </summary>
        Public Sub SaveFile(ByVal FileName As String, ByVal TypeIndex As Integer, ByVal Units As Enums.DistanceTypes)
            Dim pt = If(TypeIndex = 1, 2, 1), hA = HAngles, vA = VAngles, v = Cd
            If pt <> PhotometricType Then
                If ZonalLumens10 Is Nothing Then RunCalculations(True, True)
                Dim up = ZonalLumens10.Skip(9).Sum > 0.000001 * LuminaireLumens
                hA = AngleSteps(If(pt = 2, -90, 0), If(pt = 2, 90, 360), If(pt = 2, 2.5, 5))
                vA = AngleSteps(If(pt = 1, 0, If(up, -180, -90)), If(pt = 1 OrElse up, 180, 90), 2.5)
                ReDim v(hA.Length - 1, vA.Length - 1)
                For i = 0 To hA.Length - 1
                    For j = 0 To vA.Length - 1
                        Dim c, g As Double
                        ToTypeC(pt, hA(i), vA(j), c, g)
                        v(i, j) = CandelaAt(c, g)
                    Next
                Next
            End If
            Dim u = If(Units = Enums.DistanceTypes.Meters, 2, 1)
            Dim s = If(u = FileUnits, 1, If(u = Enums.DistanceTypes.Meters, 0.3048, 1 / 0.3048))
            Dim sb As New Text.StringBuilder("IESNA:LM-63-2002" & vbCrLf)
            Dim ks = New List(Of String())(Keys)
            For Each req In {"TEST", "TESTLAB", "ISSUEDATE", "MANUFAC"}
                If Not ks.Exists(Function(k) k(0) = req) Then ks.Add({req, If(req = "ISSUEDATE", Date.Today.ToString("dd-MMM-yyyy", CultureInfo.InvariantCulture), "")})
            Next
            For Each k In ks
                sb.Append(("[" & k(0) & "] " & k(1)).Trim & vbCrLf)
            Next
            sb.Append("TILT=NONE" & vbCrLf)
            PutNumbers(sb, {NumLamps, LumensPerLamp, 1, vA.Length, hA.Length, pt, u, LumWidth * s, LumLength * s, LumHeight * s})
            PutNumbers(sb, {1, 1, InputWatts})
            PutNumbers(sb, vA)
            PutNumbers(sb, hA)
            For i = 0 To hA.Length - 1
                PutNumbers(sb, Enumerable.Range(0, vA.Length).Select(Function(j) v(i, j)))
            Next
            File.WriteAllText(FileName, sb.ToString)
        End Sub

        Private Shared Function AngleSteps(ByVal a As Double, ByVal b As Double, ByVal d As Double) As Double()
            Return Enumerable.Range(0, CInt((b - a) / d) + 1).Select(Function(k) a + k * d).ToArray
        End Function

        ' Ten numbers a line.
        Private Shared Sub PutNumbers(ByVal sb As Text.StringBuilder, ByVal values As IEnumerable(Of Double))
            Dim k = 0
            For Each x In values
                sb.Append(If(k = 0, "", If(k Mod 10 = 0, vbCrLf, " ")) & Num(x, "0.####"))
                k += 1
            Next
            sb.Append(vbCrLf)
        End Sub
    End Class
End Namespace
