' Stands in for PhotomControl1.PhotomCtl, the photometric calculation engine of another product (no
' registry serves it). This part holds the state the parser, the calculations, the plots and the
' tables share, and the candela lookup they all use.
Namespace PhotomControl1
    Partial Public Class PhotomCtl
        Public DataClass As New PhotometricData
        Public SessionSettings As New PlotSettings
        ''' <summary>Units of the tables and plots that follow (Feet = 1, Meters = 2).</summary>
        Public UnitsOfDistance As Enums.DistanceTypes = Enums.DistanceTypes.Feet
        ''' <summary>0 footcandles, 1 lux.</summary>
        Public UnitsOfIlumination As Integer

        ' The file's angles in degrees, ascending, and Cd(h index, v index) in absolute candela.
        Friend VAngles(), HAngles() As Double
        Friend Cd(,) As Double
        ' 1 Type C, 2 Type B, 3 Type A.
        Friend PhotometricType As Integer = 1
        ' MaxCdC/MaxCdGamma in the Type C system, MaxCdH/MaxCdV in the file's own.
        Friend MaxCd, MaxCdC, MaxCdGamma, MaxCdH, MaxCdV As Double
        Friend LampLumens, LuminaireLumens, Efficiency, InputWatts As Double
        Friend IsAbsolute As Boolean
        Friend ZonalLumens10(), ZonalLumens5() As Double
        ' 1 feet, 2 metres; the luminous opening in those units.
        Friend FileUnits As Integer = Enums.DistanceTypes.Feet
        Friend LumWidth, LumLength, LumHeight As Double

        Friend Const R As Double = Math.PI / 180

        ''' <summary>How many of the chosen distance units make one metre.</summary>
        Friend ReadOnly Property DistanceFactor As Double
            Get
                Return If(UnitsOfDistance = Enums.DistanceTypes.Meters, 1, 1 / 0.3048)
            End Get
        End Property

        Friend ReadOnly Property DistanceTag As String
            Get
                Return If(UnitsOfDistance = Enums.DistanceTypes.Meters, "m", "ft")
            End Get
        End Property

        Friend ReadOnly Property IllumTag As String
            Get
                Return If(UnitsOfIlumination = 1, "lux", "fc")
            End Get
        End Property

        ''' <summary>The first line of the file holding Text, case ignored, or "".</summary>
        Public Function SearchFile(ByVal FileName As String, ByVal Text As String) As String
            For Each l In IO.File.ReadLines(FileName)
                If l.IndexOf(Text, StringComparison.OrdinalIgnoreCase) >= 0 Then Return l
            Next
            Return ""
        End Function

        ''' <summary>
        ''' Candela in the Type C system (C-plane 0..360, gamma 0 nadir .. 180 zenith), interpolated
        ''' bilinearly in the file's own system; zero outside the measured range.
        ''' </summary>
        Friend Function CandelaAt(ByVal C As Double, ByVal Gamma As Double) As Double
            Dim h = C, v = Gamma
            If PhotometricType <> 1 Then
                Dim x = Math.Sin(Gamma * R) * Math.Cos(C * R), y = Math.Sin(Gamma * R) * Math.Sin(C * R), z = Math.Cos(Gamma * R)
                If PhotometricType = 2 Then
                    h = Math.Asin(Math.Max(-1, Math.Min(1, y))) / R : v = Math.Atan2(x, z) / R
                Else
                    v = Math.Asin(Math.Max(-1, Math.Min(1, x))) / R : h = Math.Atan2(y, z) / R
                End If
            End If
            Dim n = HAngles.Length - 1, a0 = HAngles(0), aN = HAngles(n)
            Dim i, i2, j As Integer, t, u As Double
            ' Lateral symmetry: fold the angle into the measured planes.
            If PhotometricType = 1 Then
                h = ((h Mod 360) + 360) Mod 360
                If n = 0 Then
                    h = a0
                ElseIf aN <= 90 Then
                    If h > 180 Then h = 360 - h
                    If h > 90 Then h = 180 - h
                ElseIf aN <= 180 Then
                    If h > 180 Then h = 360 - h
                ElseIf a0 >= 90 Then
                    If h < 90 Then h = 180 - h Else If h > 270 Then h = 540 - h
                End If
            ElseIf a0 >= 0 Then
                h = Math.Abs(h)
            End If
            If Not Locate(VAngles, v, j, u) Then Return 0
            If PhotometricType = 1 AndAlso n > 0 AndAlso h > aN AndAlso a0 + 360 > aN Then
                ' A full set without its 360 plane: between the last plane and the first.
                i = n : i2 = 0 : t = (h - aN) / (a0 + 360 - aN)
            ElseIf Locate(HAngles, h, i, t) Then
                i2 = Math.Min(i + 1, n)
            Else
                Return 0
            End If
            Dim j2 = Math.Min(j + 1, VAngles.Length - 1)
            Return (1 - t) * ((1 - u) * Cd(i, j) + u * Cd(i, j2)) + t * ((1 - u) * Cd(i2, j) + u * Cd(i2, j2))
        End Function

        ' Finds i and t with x = a(i) + t * (a(i + 1) - a(i)); False when x lies outside a.
        Private Shared Function Locate(ByVal a() As Double, ByVal x As Double, ByRef i As Integer, ByRef t As Double) As Boolean
            Dim n = a.Length - 1
            i = 0 : t = 0
            If x < a(0) - 0.000001 OrElse x > a(n) + 0.000001 Then Return False
            While i < n - 1 AndAlso x > a(i + 1)
                i += 1
            End While
            If n > 0 AndAlso a(i + 1) > a(i) Then t = Math.Max(0, Math.Min(1, (x - a(i)) / (a(i + 1) - a(i))))
            Return True
        End Function

        ''' <summary>
        ''' The direction of the angles (H, V) of photometric type Type as C-plane and gamma. The Type B
        ''' and Type A photometric axis (H 0, V 0) is taken as nadir; Type B's polar axis lies along
        ''' C90-C270 (V turns about it toward C0), Type A's along C0-C180.
        ''' </summary>
        Friend Shared Sub ToTypeC(ByVal Type As Integer, ByVal H As Double, ByVal V As Double, ByRef C As Double, ByRef Gamma As Double)
            If Type = 1 Then C = H : Gamma = V : Return
            Dim x, y, z As Double
            If Type = 2 Then
                x = Math.Cos(H * R) * Math.Sin(V * R) : y = Math.Sin(H * R) : z = Math.Cos(H * R) * Math.Cos(V * R)
            Else
                x = Math.Sin(V * R) : y = Math.Cos(V * R) * Math.Sin(H * R) : z = Math.Cos(V * R) * Math.Cos(H * R)
            End If
            Gamma = Math.Acos(Math.Max(-1, Math.Min(1, z))) / R
            C = (Math.Atan2(y, x) / R + 360) Mod 360
        End Sub

        Friend Shared Function Num(ByVal x As Double, Optional ByVal Fmt As String = "0.##") As String
            Return x.ToString(Fmt, Globalization.CultureInfo.InvariantCulture)
        End Function
    End Class
End Namespace
