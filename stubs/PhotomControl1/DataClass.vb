' Stands in for the result objects of PhotomControl1.PhotomCtl (DataClass and its parts, and
' SessionSettings), the photometric calculation engine of another product: what the program reads
' after ParseFile and RunCalculations, and the plot colours it sets.
Namespace PhotomControl1
    Public Class PhotometricData
        Public FilenameOnly As String = ""
        Public FileFormatText As String = ""
        Public KeyWords As New KeyWordList
        Public LampOutputString As String = ""
        Public InputWattage As Double
        Public LuminousOpeningFullString As String = ""
        Public PhotometryTypeStr As String = ""
        Public FileSummaryString As String = ""
        Public C As New CandelaInfo
        Public Indoor As New IndoorInfo
        Public OutDoor As New OutdoorInfo
        Public B As New BeamInfo
    End Class

    ''' <summary>The file's keywords by name (IES [KEYWORD] lines); a keyword the file lacks is "".</summary>
    Public Class KeyWordList
        Public MANUFAC, WEBLINK1, WEBLINK2, LUMINAIRE, LUMCAT, LAMP, LAMPCAT, BALLAST, BALLASTCAT,
            DISTRIBUTION, TEST, TESTDATE, TESTLAB, NEARFIELD, MAINTCAT, FLASHAREA, COLORCONSTANT, SEARCH As String

        Public Sub New()
            For Each f In GetType(KeyWordList).GetFields : f.SetValue(Me, "") : Next
        End Sub

        ''' <summary>The first value given for a keyword is kept; unknown keywords are ignored here.</summary>
        Friend Sub SetValue(ByVal Key As String, ByVal Value As String)
            Dim f = GetType(KeyWordList).GetField(Key)
            If f IsNot Nothing AndAlso CStr(f.GetValue(Me)) = "" Then f.SetValue(Me, Value)
        End Sub
    End Class

    Public Class CandelaInfo
        Public MaxCdString As String = ""
    End Class

    Public Class IndoorInfo
        Public CIEClass As String = ""
    End Class

    Public Class OutdoorInfo
        Public CutoffClassification As String = ""
    End Class

    Public Class BeamInfo
        Public NemaTypeString As String = ""
    End Class

    ''' <summary>The colours of the plots.</summary>
    Public Class PlotSettings
        Public Color_Gridline As Color = Color.Gray
        Public Color_Border As Color = Color.Black
        Public Color_TopGradient As Color = Color.White
        Public Color_BottomGradient As Color = Color.LightSteelBlue
        Public Color_TopGradientGrid As Color = Color.White
        Public Color_BottomGradientGrid As Color = Color.White
        Public Color_TextTitle As Color = Color.Black
        Public Color_TextLegend As Color = Color.Black
        Public Color_TextData As Color = Color.Black
    End Class
End Namespace
