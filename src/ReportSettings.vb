''' <summary>
''' The sections and options of a report (Module1.RepSetting), as a report template stores them
''' (clsResource). The defaults match config\Default.dtf.
''' </summary>
Public Class ReportSettings
    ' Header and keywords.
    Public FileSummary As Boolean = True
    Public Keywords_Test As Boolean = True
    Public Keywords_Char As Boolean = True
    Public PageAddBreaks As Boolean = False
    Public TBLColors As Boolean = True

    ' Candela distribution: a polar plot (CdDistType True) or a line chart.
    Public IsCandelaDist As Boolean = True
    Public CdDistType As Boolean = True
    Public PolarMaxCA As Boolean = True
    Public Polar0_180 As Boolean = True
    Public Polar90_270 As Boolean = True
    Public PolarShowHalf As Boolean = False
    ' -1 means no user plane.
    Public PolarUser1 As Single = -1
    Public PolarUser2 As Single = -1
    Public PolarUser3 As Single = -1

    ' Candela tables.
    Public CATable As Boolean = True
    Public CAFormat As clsPropertyBag.CdTableStyle = clsPropertyBag.CdTableStyle.Original_Coords
    Public CdTableOnNewPage As Boolean = False
    Public CAAxial As Boolean = False

    ' Lumens.
    Public LUSummary As Boolean = True
    Public LUZones As Boolean = True
    Public LUZones_5Deg As Boolean = False
    Public LUFlood As Boolean = False
    Public FloodSummary As Boolean = False
    Public RoadSummary As Boolean = False
    Public COUTable As Boolean = False
    Public COUPlot As Boolean = False
    Public LCSGraph As Boolean = False
    Public LCSTable As Boolean = False

    ' Iso-illuminance plot; the line values are frmReport2's defaults.
    Public IsoFCPlot As Boolean = True
    Public IsoFCPlotLRG As Boolean = False
    Public FCMountingHeight As Double = 10
    Public FCGridWidthINT As Integer = 6
    Public FCLineValues As String = "20, 10 ,5 ,2.5, 1, 0.5, 0.2, 0.1"
    Public FCLLF As Single = 1
    Public FCIsoLines As Boolean = True
    Public FCShadedArea As Boolean = True
    Public FCShadedAreaColor As Integer = 0
    Public FCShowRoadway As Boolean = False
    Public FCUseMaxCd As Boolean = False
    Public FCUseHalfMaxCd As Boolean = False

    ' Iso-candela plot and illuminance cone.
    Public IsoCAPlot As Boolean = False
    Public CDIsoValues As String = "90, 75 ,60, 50, 40, 30,20 , 10"
    Public CDIsoShowMax As Boolean = True
    Public IsIllDistance As Boolean = False
    Public IllMH As Double = 10
    Public IllBeamType As Integer = 0
End Class
