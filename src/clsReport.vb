' Builds HTML photometric reports from a photometric data file and writes them to disk. PrintDoc
' loads the file into a PhotomCtl, runs its calculations and applies the user's colours. It then
' assembles the page in a StringBuilder from keyword rows, chart images saved beside the page and
' HTML tables the control returns, and writes the page once at the end. PrintIESFile writes the
' raw file text as a page, and PrintCustomreport wraps caller-supplied HTML. Every page starts
' with MakeHeader, which copies the stylesheet to the css path it is given and links it as
' "images\ReportStyle.css", so that path must be the images folder beside the page. Settings are
' read from Module1's MySetting and RepSetting, and WritePageBreak and AddLink supply shared
' markup fragments.
Option Strict Off

Friend Class clsReport
    ''' <summary>
    ''' Built once, when the object is created, from MainCaption and the current year. PrintDoc
    ''' appends it to the page as it stands, without HTML encoding, so its "&lt;br&gt;" renders as a
    ''' line break.
    ''' </summary>
    Private Footer As String = Module1.MainCaption & " copyright 2003-" & DateTime.Now.Year.ToString & " by draviRio, Inc.<br>Reported data calculated from manufacturer's data file, based on IES recommended methods."

#Region "   Public Props"
    Public DefTitle As String = ""
    Private cc As PhotomControl1.PhotomCtl
    Public cCopies As Short
    Public cHowToPrint As UserPrint
    Private Tablename As String
    Private TestName As String
    Private pic3 As String
    Private pic2 As String
    Private pic4 As String
    Public Enum UserPrint
        PrintPreview
        QuickPrint
        SendToFile
    End Enum
    ''' <summary>
    ''' Set to MainCaption by PrintDoc and read by MakeInlineHeader as the page title, so that title
    ''' is empty until PrintDoc has run on this instance.
    ''' </summary>
    Private RepTitle As String
    Private IsPrint As Boolean
    ''' <summary>
    ''' Increased by every WritePageBreak call. It starts at 2 and nothing in this class resets it.
    ''' </summary>
    Private pCount As Integer = 2
#End Region

    ''' <summary>
    ''' Returns Environment.TickCount, the milliseconds since system start. PrintDoc reads it only
    ''' to log its own elapsed time.
    ''' </summary>
    Private Function timeGetTime() As Integer
        Return Environment.TickCount
    End Function

    ''' <summary>
    ''' Builds the full report for nIESFileName and writes it to nFileOutPut, or to a temp path when
    ''' that is empty. It returns True only after the page is written. Any exception, whether while
    ''' building or while writing, is passed to ErrorHandle, the progress form is closed and the
    ''' function returns False. The PicPath_Src picture is copied next to the page, and a non-empty
    ''' CustomTitle replaces the title taken from the settings.
    ''' </summary>
    Public Function PrintDoc(ByVal nIESFileName As String, ByVal nFileOutPut As String, Optional ByVal PicPath_Src As String = "", Optional ByVal NewPageSource As String = "", Optional ByVal CustomTitle As String = "") As Boolean
        Dim opened As Boolean
        Dim pSource As String
        Dim sectionCount As Integer = 0
        Dim pLink As String
        Dim writer As System.IO.StreamWriter
        Dim reader As System.IO.StreamReader
        Const objName As String = "Report.PrintDoc"

        ' Start time for the "Report Time" debug line, which is written only when the report
        ' succeeds.
        Dim timeMas As Long = timeGetTime
        Dim frmP As New frmProgress
        Dim ProgressStu As String = "Creating file paths"
        Try
            ' The progress form is shown before any work, so both catch handlers below must close
            ' it with CloseMe.
            frmP.ShowMe(17)
            Dim FilePathAdd As String
            Dim FilePathTotal As String
            Dim MasterFile As Boolean
            Dim PicCount As Integer = 0
            Dim RelPath As String
            Dim fName As String
            Dim TitleMas As String = "Photometric Report"

            ' With no output path, names come from the source file. For example, "C:\data\Lamp
            ' A.ies" gives fName "Lamp_A_rep", the page jTempPath & "Lamp_A_rep.htm" and the image
            ' prefix jTempPath & "images\Lamp_A_rep". The page links the stylesheet relatively, so
            ' jTempPathImg must resolve to that same images folder.
            If nFileOutPut = "" Then
                fName = NormalizeTextForFileName(System.IO.Path.GetFileNameWithoutExtension(nIESFileName) & "_rep")
                nFileOutPut = Module1.jTempPath & fName & ".htm"
                FilePathAdd = Module1.jTempPathImg & "ReportStyle.css"
                FilePathTotal = Module1.jTempPath & "images\" & fName
            Else
                System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(nFileOutPut) & "\images\")
                fName = NormalizeTextForFileName(System.IO.Path.GetFileNameWithoutExtension(nFileOutPut))
                System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(nFileOutPut) & "\images\")
                FilePathTotal = System.IO.Path.GetDirectoryName(nFileOutPut) & "\images\" & fName
                FilePathAdd = System.IO.Path.GetDirectoryName(nFileOutPut) & "\images\ReportStyle.css"
            End If
            ' Every image is saved at FilePathTotal plus a suffix and linked at RelPath plus the
            ' same suffix, so the two must change together. The suffixes are _0 for the user
            ' picture, _1 candela chart, _3 iso-candela, _4 iso-footcandle, _5 illuminance cone,
            ' _6 large iso-footcandle, _7 COU curve and _8 LCS graph.
            RelPath = "images\" & fName
            RepTitle = Module1.MainCaption
            ' MasterFile is always True here, so each "MasterFile And" test below depends only on
            ' its setting.
            MasterFile = True

            Dim con As PhotomControl1.PhotomCtl
            ProgressStu = "Loading calculations engine"

            con = New PhotomControl1.PhotomCtl
            ProgressStu = "Parsing data from file"
            ' The control receives one more than the stored UOD setting, while UOI is passed
            ' unchanged. Both are set before the file is parsed and calculated.
            con.UnitsOfDistance = Module1.MySetting.UOD + 1
            con.UnitsOfIlumination = Module1.MySetting.UOI
            con.ParseFile(nIESFileName, True, True)
            frmP.ProgressChange(ProgressStu)

            ProgressStu = "Initialize Calculations"
            ' Calculations run once, before any table or chart is requested from the control
            ' below.
            con.RunCalculations(True, MasterFile)
            frmP.ProgressChange(ProgressStu)

            ' The user's palette is copied into the control's session settings before any
            ' Make...ToImage call, so every chart below is drawn with these colours.
            con.SessionSettings.Color_Gridline = Module1.MySetting.gc_GridLine
            con.SessionSettings.Color_Border = Module1.MySetting.gc_Border
            con.SessionSettings.Color_TopGradient = Module1.MySetting.gc_TopGrad
            con.SessionSettings.Color_BottomGradient = Module1.MySetting.gc_BottomGrad
            con.SessionSettings.Color_TopGradientGrid = Module1.MySetting.gc_TopGradWin
            con.SessionSettings.Color_BottomGradientGrid = Module1.MySetting.gc_BottomGradWin
            con.SessionSettings.Color_TextTitle = Module1.MySetting.gc_TitleColor
            con.SessionSettings.Color_TextLegend = Module1.MySetting.gc_LegendColor
            con.SessionSettings.Color_TextData = Module1.MySetting.gc_DataText
            ProgressStu = "Open File for Writing"
            Dim st As String
            Dim page As New System.Text.StringBuilder
            Dim sRptTitle As String
            ' Line breaks in the stored title become "<br>" so a multi-line title renders. A
            ' CustomTitle replaces the title as given, with no conversion, and neither form is
            ' HTML-encoded.
            sRptTitle = Replace(Module1.MySetting.ReportTitle, vbNewLine, "<br>", 1, -1, CompareMethod.Binary)
            If CustomTitle <> "" Then sRptTitle = CustomTitle

            ' DemoMode mirrors regDemo. Evaluation builds get a suffix on the title here, and
            ' WritePageBreak adds a banner at every break.
            DemoMode = regDemo
            If regDemo Then
                sRptTitle = sRptTitle & " - " & "[Evaluation Version]"
            End If
            ProgressStu = "Write Text/Request Properties"

            ' Opens the outer container div, which is closed before the candela table. It then
            ' opens a layout table whose left cell holds the header image and keyword table, and
            ' whose right cell holds the pictures.
            page.AppendLine(MakeHeader(FilePathAdd, "Photometric Report: " & con.DataClass.FilenameOnly))
            page.AppendLine("<div id='container'>")
            Dim borderSize As Integer = 0
            '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            page.AppendLine("<TABLE cellSpacing=0 cellPadding=0 border='" & CStr(borderSize) & "' width=100%>")
            page.AppendLine("<TR><TD VALIGN=TOP>")
            page.AppendLine(MakeHeaderImage(FilePathAdd, RelPath, sRptTitle))
            '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

            page.AppendLine("<TABLE class=bSectionTable cellSpacing=0 cellPadding=1 border='" & CStr(borderSize) & "' width=100%>")

            ' AddLink anchors let the page be navigated by name, for example "#Main". Further
            ' anchors follow for Lumens, LCS, Plots, COU, candela and Summary.
            page.AppendLine(AddLink("Main"))
            '+++++++++++++++++++++++++++++++++++ Write REQUEST PROPERIES++++++++++++++++++++

            page.AppendLine("<TR><TD class=bName><b>Filename:</TD><TD class=bValue><b>" & System.Net.WebUtility.HtmlEncode(con.DataClass.FilenameOnly) & "</TD></TR>" & vbNewLine)
            st = System.Net.WebUtility.HtmlEncode(con.DataClass.KeyWords.MANUFAC)
            If st <> "" Then
                page.AppendLine("<TR><TD class=bName>Manufacturer:</TD><TD class=bValue>" & st & "</TD></TR>")
            End If
            st = con.DataClass.KeyWords.WEBLINK1
            If st <> "" Then
                Dim sHref As String
                If Not st.ToLower.StartsWith("http") Then
                    sHref = "http://" & st
                Else
                    sHref = st
                End If
                If st.Length > 23 Then st = Mid(st, 1, 23) & "..."
                page.AppendLine("<TR><TD class=bName>Web Link:</TD><TD class=bValue COLSPAN=3><a target=""_blank"" href=""" & System.Net.WebUtility.HtmlEncode(sHref) & """>" & System.Net.WebUtility.HtmlEncode(st) & "</TD></TR>")
            End If
            frmP.ProgressChange(ProgressStu)
            ' The second web link is handled the same way as the first.
            st = con.DataClass.KeyWords.WEBLINK2
            If st <> "" Then
                Dim sHref As String
                If Not st.ToLower.StartsWith("http") Then
                    sHref = "http://" & st
                Else
                    sHref = st
                End If
                If st.Length > 23 Then st = Mid(st, 1, 23) & "..."
                page.AppendLine("<TR><TD class=bName>Web Link:</TD><TD class=bValue COLSPAN=3><a target=""_blank"" href=""" & System.Net.WebUtility.HtmlEncode(sHref) & """>" & System.Net.WebUtility.HtmlEncode(st) & "</TD></TR>")
            End If

            st = System.Net.WebUtility.HtmlEncode(con.DataClass.KeyWords.LUMINAIRE)
            If st <> "" Then page.AppendLine("<TR vAlign=top><TD class=bName>Luminaire:</TD><TD class=bValue>" & st & "</TD></TR>")

            st = System.Net.WebUtility.HtmlEncode(con.DataClass.KeyWords.LUMCAT)
            If st <> "" Then page.AppendLine("<TR><TD class=bName>Luminaire Cat:</TD><TD class=bValue>" & st & "</TD></TR>")

            st = System.Net.WebUtility.HtmlEncode(con.DataClass.KeyWords.LAMP)
            If st <> "" Then page.AppendLine("<TR vAlign=top><TD class=bName>Lamp:</TD><TD class=bValue>" & st & "</TD>")
            st = System.Net.WebUtility.HtmlEncode(con.DataClass.KeyWords.LAMPCAT)
            If st <> "" Then page.AppendLine("<TR><TD class=bName>Lamp Cat:</TD><TD class=bValue>" & st & "</TD></TR>")

            st = System.Net.WebUtility.HtmlEncode(con.DataClass.KeyWords.BALLAST)
            If st <> "" Then page.AppendLine("<TR><TD class=bName>Ballast Desc:</TD><TD class=bValue>" & st & "<BR></TD></TR>")

            st = System.Net.WebUtility.HtmlEncode(con.DataClass.KeyWords.BALLASTCAT)
            If st <> "" Then page.AppendLine("<TR><TD class=bName>Ballast Cat:</TD><TD class=bValue>" & st & "<BR></TD></TR>")

            st = System.Net.WebUtility.HtmlEncode(con.DataClass.KeyWords.DISTRIBUTION)
            If st <> "" Then page.AppendLine("<TR><TD class=bName>Distribution:</TD><TD class=bValue>" & st & "</TD></TR>")

            ' Lamp output and maximum candela are always shown. They are used as the control
            ' returns them, without encoding.
            page.AppendLine("<TR><TD class=bName>Lamp Output:</TD><TD class=bValue>" & con.DataClass.LampOutputString & "</TD></TR>")
            page.AppendLine("<TR><TD class=bName>Max Candela:</TD><TD class=bValue>" & con.DataClass.C.MaxCdString)
            frmP.ProgressChange(ProgressStu)
            ' st is a string compared with 0; under Option Strict Off it is converted to a number.
            ' A wattage of 0 therefore gives "0", equals 0, and the row is skipped, while 150.5 is
            ' shown.
            st = CStr(con.DataClass.InputWattage)
            If st <> 0 Then page.AppendLine("<TR><TD class=bName>Input Wattage:</TD><TD class=bValue>" & st & "</TD></TR>")

            If st = "" Then st = "Point"
            page.AppendLine("<TR><TD class=bName NOWRAP>Luminous Opening:</TD><TD class=bValue>" & con.DataClass.LuminousOpeningFullString & "</TD></TR>")

            ' Test keywords appear only when Keywords_Test is on. The characteristic keywords
            ' below appear only when Keywords_Char is on.
            If RepSetting.Keywords_Test = True Then
                st = System.Net.WebUtility.HtmlEncode(con.DataClass.KeyWords.TEST)
                If st <> "" Then page.AppendLine("<TR><TD class=bName>Test:</TD><TD class=bValue>" & st & "</TD></TR>" & vbNewLine)
                st = System.Net.WebUtility.HtmlEncode(con.DataClass.KeyWords.TESTDATE)
                If st <> "" Then page.AppendLine("<TR><TD class=bName>Test Date:</TD><TD class=bValue>" & st & "</TD></TR>" & vbNewLine)
                st = System.Net.WebUtility.HtmlEncode(con.DataClass.KeyWords.TESTLAB)
                If st <> "" Then page.AppendLine("<TR><TD class=bName>Test Lab:</TD><TD class=bValue>" & st & "</TD></TR>")
                st = System.Net.WebUtility.HtmlEncode(con.DataClass.KeyWords.NEARFIELD)
                If st <> "" Then page.AppendLine("<TR><TD class=bName>Near Field Test:</TD><TD class=bValue>" & st & "</TD></TR>")
            End If

            If Module1.RepSetting.Keywords_Char = True Then
                st = System.Net.WebUtility.HtmlEncode(con.DataClass.KeyWords.MAINTCAT)
                If st <> "" Then page.AppendLine("<TR><TD class=bName>Maintenance Cat.:</TD><TD class=bValue>" & st & "</TD></TR>")

                st = System.Net.WebUtility.HtmlEncode(con.DataClass.KeyWords.FLASHAREA)
                If st <> "" Then page.AppendLine("<TR><TD class=bName>FLASHAREA:</TD><TD class=bValue>" & st & "</TD></TR>")
                st = System.Net.WebUtility.HtmlEncode(con.DataClass.KeyWords.COLORCONSTANT)
                If st <> "" Then page.AppendLine("<TR><TD class=bName>Color Constant:</TD><TD class=bValue>" & st & "</TD></TR>")
                st = System.Net.WebUtility.HtmlEncode(con.DataClass.KeyWords.SEARCH)
                If st <> "" Then page.AppendLine("<TR><TD class=bName>SEARCH:</TD><TD class=bValue>" & st & "</TD></TR>")
            End If

            page.AppendLine("</TR><TR><TD class=bName>Photometry :</TD><TD class=bValue>Type " & con.DataClass.PhotometryTypeStr & "</TD></TR>")

            ' The CIE class is shown only when neither the roadway nor the flood summary is
            ' selected. The cutoff class is left out only for the roadway summary.
            If Not RepSetting.RoadSummary And Not RepSetting.FloodSummary Then
                page.AppendLine("<TR><TD class=bName>CIE Class:</TD><TD class=bValue>" & con.DataClass.Indoor.CIEClass & "</TD></TR>")
            End If

            If Not RepSetting.RoadSummary Then page.AppendLine("<TR><TD class=bName>Cutoff Class:</TD><TD class=bValue>" & con.DataClass.OutDoor.CutoffClassification & "</TD></TR>")

            If MasterFile Then
                st = con.DataClass.B.NemaTypeString
                If st <> "" Then page.AppendLine("<TR><TD class=bName>Nema Type:</TD><TD class=bValue>" & st & "</TD></TR>")
            End If

            ' Closes the keyword table and its cell, then opens the right-hand column that holds
            ' the pictures.
            page.AppendLine("</TABLE></td>") 'END TABLE
            page.AppendLine("<TD class=bContainer VALIGN=TOP align=right>") 'start pic column
            '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++PICTURE
            If PicPath_Src <> "" And System.IO.File.Exists(PicPath_Src) = True Then
                ProgressStu = "File Copy: " & PicPath_Src
                ' For example, prefix "D:\out\images\My_Report" and picture "C:\p\lamp.jpg" give
                ' the copy "D:\out\images\My_Report_0.jpg" and the src "images\My_Report_0.jpg".
                ' Any copy left by an earlier run is deleted first, because File.Copy without
                ' overwrite throws if the target exists.
                Dim pFilepath As String = FilePathTotal & "_0" & System.IO.Path.GetExtension(PicPath_Src)
                If System.IO.File.Exists(pFilepath) = True Then System.IO.File.Delete(pFilepath)
                System.IO.File.Copy(PicPath_Src, pFilepath)
                pSource = RelPath & "_0" & System.IO.Path.GetExtension(PicPath_Src)
                page.AppendLine("<br><IMG src=""" & pSource & """><br><br>")
                sectionCount += 1
            End If

            frmP.ProgressChange(ProgressStu)
            Dim saved As Boolean
            ' CdDistType chooses a polar plot when true and a cartesian chart when false, and both
            ' are saved under suffix _1. The img tag is written only when ImageToFile reports
            ' success.
            If RepSetting.IsCandelaDist = True Then
                Dim imgPicExt As String = ".png"
                If RepSetting.CdDistType Then
                    ProgressStu = "Make Polar Plot"
                    saved = con.ImageToFile(con.MakePolarPlotToImage("", RepSetting.PolarMaxCA, RepSetting.Polar0_180, RepSetting.Polar90_270, RepSetting.PolarUser1, RepSetting.PolarUser2, RepSetting.PolarUser3, True, True, 290, False, False, RepSetting.PolarShowHalf), FilePathTotal & "_1" & imgPicExt)
                Else
                    ProgressStu = "Make Cartesian Chart"
                    saved = con.ImageToFile(con.MakeLineChartToImage(RepSetting.PolarMaxCA, "", True, True, 290, False), FilePathTotal & "_1" & Module1.PicEXT)
                End If
                If saved Then page.AppendLine("<IMG alt="""" src=""" & RelPath & "_1" & imgPicExt & """>")
                PicCount += 1
            End If

            ' Closes the picture column and the layout table opened after the header.
            page.AppendLine("</TD></TR></table>")

            page.AppendLine(AddLink("Lumens"))
            frmP.ProgressChange(ProgressStu)

            ' Collects HTML tables from the control in this order: roadway, flood, lumen summary
            ' (added when either the summary or the zones are selected), zones (5-degree or
            ' standard), then LCS. They are placed on the page by the loop below.
            Dim TableList As New ArrayList
            '-----------------
            If RepSetting.RoadSummary Then
                TableList.Add(con.WriteRoadwayDist_HTML(True))
                sectionCount += 1
            End If

            If MasterFile And RepSetting.FloodSummary Then
                TableList.Add(con.WriteFloodSummary_HTML)
                sectionCount = sectionCount + 1
            End If
            If RepSetting.LUSummary Or RepSetting.LUZones Then
                TableList.Add(con.WriteLUSummary_Indoor_HTML)
                sectionCount = sectionCount + 1
            End If
            If RepSetting.LUZones Then
                If RepSetting.LUZones_5Deg Then
                    TableList.Add(con.WriteLUZones_Indoor5Deg_HTML)
                Else
                    TableList.Add(con.WriteLUZones_Indoor_HTML)
                End If
            End If

            ' The LCS table needs both the setting and a second flag. Its anchor is appended now,
            ' before any table in the list is written, so it lands above the whole group of
            ' tables.
            If RepSetting.LCSTable And IsAcuityVersion Then
                page.AppendLine(AddLink("LCS"))
                TableList.Add(con.WriteLCSTable)
                sectionCount = sectionCount + 1
            End If

            Dim Writing1stCell As Boolean = True
            Dim bStartedNewRow As Boolean = False
            Dim bEndedRow As Boolean = False
            Dim tblNumber As Integer = 0
            Writing1stCell = True
            Dim TablesPerRow As Integer = 1
            Dim maxTablesPerRow As Integer = 2
            Dim loopWasRan As Boolean = False
            ' Lays the tables out two per row, each pair in its own centred table. With
            ' TablesPerRow starting at 1, the first pair closes with TablesPerRow at 2, which
            ' resets it to 0 and adds a page break. Each later pair adds 1, so a break follows
            ' pairs 1, 3, 5 and so on. For example, three tables give pair one, a break, then
            ' table three alone.
            For c As Integer = 0 To TableList.Count - 1
                If Writing1stCell Then
                    page.AppendLine("<center><table width='98%' border='0'>")
                    page.AppendLine("<tr><td valign='top' width='50%' align='center'>" & TableList.Item(c).ToString & "</td>")
                Else
                    page.AppendLine("<td valign='top' width='50%' align='center'>" & TableList.Item(c).ToString & "</td>")
                    page.AppendLine("</tr></table></center><br>")
                    TablesPerRow += 1
                    loopWasRan = True
                End If
                If TablesPerRow >= maxTablesPerRow Then
                    TablesPerRow = 0
                    If Writing1stCell Then
                        page.AppendLine("</tr></table></center>")
                        Writing1stCell = True
                    End If
                    page.AppendLine(WritePageBreak)
                End If
                Writing1stCell = Not Writing1stCell
                tblNumber += 1
            Next
            ' After the loop, a false Writing1stCell means the last row received only its first
            ' cell, so that row and its table are closed here. With no tables, nothing is written.
            If Not Writing1stCell And TableList.Count > 0 Then
                page.AppendLine("</tr></table></center>")
            End If
            ' The list is emptied and reused below to hold image tags for the chart grid.
            TableList.Clear()

            page.AppendLine(AddLink("Plots"))
            TableList.Clear()

            ' Each chart's img tag is added to the list only when ImageToFile reports that the
            ' file was saved.
            If RepSetting.IsoFCPlot = True Then
                ProgressStu = "Make ISOFC Chart"
                frmP.ProgressChange(ProgressStu)
                saved = con.ImageToFile(con.MakeISOFCChartToImage("", RepSetting.FCMountingHeight, RepSetting.FCGridWidthINT, RepSetting.FCLineValues, RepSetting.FCIsoLines, RepSetting.FCShadedArea, RepSetting.FCShowRoadway, RepSetting.FCLLF, RepSetting.FCShadedAreaColor, RepSetting.FCUseMaxCd, RepSetting.FCUseHalfMaxCd, True, True, 290, False), FilePathTotal & "_4" & Module1.PicEXT)

                If saved Then
                    TableList.Add("<IMG border=0 alt="""" src=""" & RelPath & "_4" & Module1.PicEXT & """>")
                End If
                PicCount = PicCount + 1
            End If
            If RepSetting.IsoCAPlot And MasterFile = True Then
                ProgressStu = "Make ISOCA Chart"
                frmP.ProgressChange(ProgressStu)
                saved = con.ImageToFile(con.MakeISOCAChartToImage("", RepSetting.CDIsoValues, RepSetting.CDIsoShowMax, True, True, 290, False, 90.0!), FilePathTotal & "_3" & Module1.PicEXT)
                If saved Then
                    PicCount = PicCount + 1
                    TableList.Add("<IMG border=0 alt="""" src=""" & RelPath & "_3" & Module1.PicEXT & """>")
                End If
            End If
            If RepSetting.COUPlot And MasterFile = True Then
                ProgressStu = "Make COU Plot"
                frmP.ProgressChange(ProgressStu)
                If con.ImageToFile(con.MakeCOUCurveToImage("", True, True, 290, False), FilePathTotal & "_7" & Module1.PicEXT) Then
                    TableList.Add("<IMG border=0 alt="""" src=""" & RelPath & "_7" & Module1.PicEXT & """>")
                    PicCount = PicCount + 1
                End If
            End If
            If RepSetting.IsIllDistance = True And MasterFile = True Then
                ProgressStu = "Make Ill. Cone Plot"
                frmP.ProgressChange(ProgressStu)
                pSource = RelPath & "_5" & Module1.PicEXT
                saved = con.ImageToFile(con.MakeIllConePlotToImage("", RepSetting.IllMH, RepSetting.IllBeamType, True, True, 290, False, 0.0!), FilePathTotal & "_5" & Module1.PicEXT)
                If saved Then
                    TableList.Add("<IMG border=0 alt="""" src=""" & pSource & """>")
                    PicCount = PicCount + 1
                End If
            End If

            ' Resets the layout state for the chart grid: two images per table, the first cell
            ' left-aligned and the second right-aligned. tblNumber counts the cells in the table
            ' now open.
            bStartedNewRow = False
            Writing1stCell = True
            bEndedRow = False
            tblNumber = 0

            For c As Integer = 0 To TableList.Count - 1

                If tblNumber = 0 Then
                    page.AppendLine("<table border='0' width='100%'><tr>")
                    bEndedRow = False
                End If

                If Writing1stCell Then
                    page.AppendLine("<td valign='top'>" & TableList.Item(c).ToString & "</td>")
                Else
                    page.AppendLine("<td valign='top' align='right'>" & TableList.Item(c).ToString & "</td>")
                End If

                Writing1stCell = Not Writing1stCell
                tblNumber = tblNumber + 1
                If tblNumber = 2 Then
                    page.AppendLine("</tr></table>")
                    bEndedRow = True
                    tblNumber = 0
                End If
            Next
            ' Closes a table left open with one image. For example, three images give a first
            ' table closed inside the loop and a second table holding the third image, which is
            ' closed here.
            If Not bEndedRow Then page.AppendLine("</tr></table>")

            ' Collects full-width rows for the large iso-footcandle chart and the LCS graph. They
            ' are written together in one table after both are made.
            Dim sTd As String = ""

            ' WantLargeIsoChart requests the large chart for one report; it is cleared once used so
            ' later reports follow the setting again.
            If RepSetting.IsoFCPlotLRG = True Or WantLargeIsoChart = True Then
                ProgressStu = "Make Large ISOFC Chart"
                frmP.ProgressChange(ProgressStu)
                ' The large chart takes mounting height, grid width, tilt, location and point from
                ' MySetting. Line values, roadway, maximum candela and light loss factor come from
                ' RepSetting.
                saved = con.ImageToFile(con.MakeISOFCChartLRGToImage("", MySetting.FCMountingHeight3, MySetting.FCGridWidthINT2, RepSetting.FCLineValues, MySetting.FCGridTilt2, MySetting.FCGridLoc2, MySetting.FCPoint.X, MySetting.FCPoint.Y, RepSetting.FCShowRoadway, RepSetting.FCUseMaxCd, RepSetting.FCLLF, True, True, 290, False), FilePathTotal & "_6" & Module1.PicEXT)
                If saved Then
                    sTd = sTd & "<tr><td><CENTER><BR>" & "<IMG border=0 alt="""" src=""" & RelPath & "_6" & Module1.PicEXT & """></CENTER><BR></td></tr>"
                End If
                PicCount = PicCount + 1
                WantLargeIsoChart = False
            End If

            ' The page break goes straight onto the page, before the sTd table is written. When
            ' the LCS graph is made, the break therefore comes before both full-width images.
            If RepSetting.LCSGraph And IsAcuityVersion Then
                page.AppendLine(WritePageBreak)
                ProgressStu = "Make LCS Chart"
                frmP.ProgressChange(ProgressStu)
                saved = con.ImageToFile(con.MakeLCSGraphToImage("", True, 255.0!, True, True, 290, False), FilePathTotal & "_8" & Module1.PicEXT)
                If saved Then
                    sTd = sTd & "<tr><td><CENTER><BR>" & "<IMG border=0 alt="""" src=""" & RelPath & "_8" & Module1.PicEXT & """></CENTER></td></tr>"
                End If
                PicCount = PicCount + 1
                WantLargeIsoChart = False
            End If

            If sTd <> "" Then
                page.AppendLine("<table border='0' width='100%'>")
                page.AppendLine(sTd)
                page.AppendLine("</table>")
            End If

            frmP.ProgressChange(ProgressStu)

            If TablesPerRow > 3 Then page.AppendLine(WritePageBreak)

            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            ProgressStu = "Write COU Table"
            frmP.ProgressChange(ProgressStu)
            page.AppendLine(AddLink("COU"))
            ' The COU table is wrapped in a full-width table with a centred cell.
            If RepSetting.COUTable = True Then
                page.AppendLine("<TABLE border=0 width=100%>")
                page.AppendLine("<TR><TD align='center'>")
                page.AppendLine(con.WriteCOUTable_Html)
                page.AppendLine("</td></tr></TABLE>")
                TablesPerRow = TablesPerRow + 1
            End If
            frmP.ProgressChange(ProgressStu)
            ' The flood lumen table starts on a new page and is followed by a clearing break.
            If MasterFile And RepSetting.LUFlood Then
                page.AppendLine(WritePageBreak)
                ProgressStu = "Write Flood LUTable"
                frmP.ProgressChange(ProgressStu)
                page.AppendLine(con.WriteFloodLUTable_HTML(RepSetting.TBLColors) & "<BR clear=all>")
            End If

            ' Closes the 650px container opened after the header, so the candela table below is
            ' written outside it.
            page.AppendLine("</div>")

            If RepSetting.CATable = True Then
                ProgressStu = "Write Cd Table"
                frmP.ProgressChange(ProgressStu)
                page.AppendLine(WritePageBreak)
                page.AppendLine(AddLink("candela"))
                ' The candela table uses the format and colour settings from RepSetting and is
                ' followed by a clearing break.
                page.AppendLine(con.WriteCATable_Html(RepSetting.CAFormat, RepSetting.TBLColors, True, True, -1.0!, -1.0!, False, False) & "<BR clear=all>")
            End If

            frmP.ProgressChange(ProgressStu)

            ' A second container div is opened here and closed by the "</div>" in the footer line.
            page.AppendLine("<div id='container' class='container'>")
            If RepSetting.CAAxial And MasterFile = True Then
                page.AppendLine(WritePageBreak)
                page.AppendLine("<TABLE border=0 width=100%>")
                page.AppendLine("<TR><TD align = center>")
                page.AppendLine("</td></tr></TABLE>")
            End If

            ' The file summary text from the control is inserted without encoding.
            If RepSetting.FileSummary Then
                page.AppendLine(WritePageBreak)
                page.AppendLine(AddLink("Summary"))
                page.AppendLine("<TABLE class=bSectionTable cellSpacing=0 cellPadding=1 border=0><TR><TD class=bSectionHeader>Luminaire Report Summary</TD></TR><TR><TD class=bFileSummary>" & con.DataClass.FileSummaryString & "</TD></TR></TABLE><br>")
            End If

            ' The footer closes the second container, the body and the document.
            page.AppendLine("<DIV class=bFooter>" & Footer & "</DIV></div></BODY></HTML>")

            ' The localization file is read as pairs of lines, a search text followed by its
            ' replacement. Each pair replaces every match in the finished page, in file order, so
            ' a later pair can match text produced by an earlier one. For example, the pair "Lamp
            ' Output:" / "Flux:" renames that label everywhere.
            If IO.File.Exists(LocalReportFile) Then
                ProgressStu = "Localizing report"
                frmP.ProgressChange(ProgressStu)
                Try
                    reader = New IO.StreamReader(LocalReportFile)
                    Dim nValue As String
                    Dim rValue As String
                    Do
                        nValue = reader.ReadLine()
                        rValue = reader.ReadLine()
                        ' StringBuilder.Replace throws when its search text is Nothing, so
                        ' reaching the end of the file raises an exception here. The empty catch
                        ' absorbs it, and the page keeps every replacement already made.
                        page.Replace(nValue, rValue)
                    Loop Until nValue Is Nothing OrElse rValue Is Nothing
                    reader.Close()
                Catch ex As Exception
                    'good to go...
                Finally
                    If reader IsNot Nothing Then reader.Close()
                End Try
            End If
            ' The status bar shows the control's file-format text, and the control is released
            ' before the page is written.
            Module1.fMain.Status3.Text = con.DataClass.FileFormatText
            con = Nothing
            System.Windows.Forms.Application.DoEvents()
            frmP.CloseMe()
            ' Each report reduces regReportCount by one. The registration warning appears only
            ' when the count reaches exactly zero, and this report is still written afterwards.
            regReportCount = regReportCount - 1
            If regReportCount = 0 Then
                RegisteredProduct("Registration Warning - Report Viewer", "Only " & regMaxReportCount & " reports may be generated per session.", True)
            End If

            ' Only write failures reach this handler, which names the output path; failures while
            ' building the page reach the outer handler, which names the source file. ProgressStu
            ' tells both messages which step was running.
            Try
                ' StreamWriter creates or overwrites the file, using UTF-8 by default, which
                ' matches the charset declared in the header.
                writer = New IO.StreamWriter(nFileOutPut)
                writer.Write(page.ToString)

                ProgressStu = "Closing"
                frmP.ProgressChange(ProgressStu)
                writer.Close()
            Catch ex As Exception
                ' writer is still Nothing if its constructor threw, so the Close call is guarded
                ' by its own empty Try.
                Try
                    writer.Close()
                Catch : End Try
                Dim ERROR_description As String = ex.Message
                Dim ERROR_FUNCTION As String = ex.TargetSite.Name
                Dim ERROR_MODULE As String = ex.Source
                frmP.CloseMe()
                ErrorHandle("Cannot write file: '" & nFileOutPut & "'." & vbNewLine, "Reporting luminaire data, " & ProgressStu & ". " & ERROR_description, ERROR_MODULE & "." & ERROR_FUNCTION)
                PrintDoc = False
                Exit Function
            End Try
        Catch ex As Exception
            Dim ERROR_description As String = ex.Message
            Dim ERROR_FUNCTION As String = ex.TargetSite.Name
            Dim ERROR_MODULE As String = ex.Source
            frmP.CloseMe()
            ErrorHandle("Cannot create report for : '" & System.IO.Path.GetFileName(nIESFileName) & "'." & vbNewLine, "Reporting luminaire data, " & ProgressStu & ". " & ERROR_description, ERROR_MODULE & "." & ERROR_FUNCTION)
            PrintDoc = False
            Exit Function
        End Try

        ' Reached only on success; it logs the elapsed milliseconds.
        Debug.WriteLine("Report Time: " & timeGetTime() - timeMas)
        PrintDoc = True
    End Function
    ''' <summary>
    ''' Writes the photometric file's raw text as an HTML page, with an optional picture above it,
    ''' and updates the status bar with the file's format. Unlike PrintDoc, it writes straight to
    ''' the output stream, and the names it builds are not passed through NormalizeTextForFileName.
    ''' </summary>
    Public Sub PrintIESFile(ByVal nIESFileName As String, Optional ByVal nFileOutPut As String = "", Optional ByVal PicPath_Src As String = "")
        Dim Picopened As Boolean = False
        Dim st As String
        Dim cont As PhotomControl1.PhotomCtl = New PhotomControl1.PhotomCtl
        Dim pictotal As Integer = 0
        Const objname As String = "PrintIESFile"

        Dim ProgressStu As String = "Creating file paths"
        Dim TitleMas As String = "Photometric File: " & System.IO.Path.GetFileName(nIESFileName)
        Dim FilePathName As String
        Dim FilePathAdd As String
        ' Without an output path, the page is jTempPath plus the source name plus "_src.htm". With
        ' a path, "_src" is added only to the base name used for the copied picture.
        If nFileOutPut = "" Then
            FilePathName = System.IO.Path.GetFileNameWithoutExtension(nIESFileName) & "_src"
            nFileOutPut = Module1.jTempPath & FilePathName & ".htm"
            FilePathAdd = Module1.jTempPathImg & "ReportStyle.css"
        Else
            System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(nFileOutPut) & "\images\")
            FilePathName = System.IO.Path.GetFileNameWithoutExtension(nFileOutPut) & "_src"
            FilePathAdd = System.IO.Path.GetDirectoryName(nFileOutPut) & "\images\ReportStyle.css"
        End If
        Dim RelPath As String
        If PicPath_Src <> "" And System.IO.File.Exists(PicPath_Src) = True Then
            ProgressStu = "File Copy: " & PicPath_Src

            ' Copied into the images folder beside the page, under the name the page's src gives.
            RelPath = System.IO.Path.GetDirectoryName(FilePathAdd) & "\" & FilePathName & "_0" & System.IO.Path.GetExtension(PicPath_Src)
            If System.IO.File.Exists(RelPath) = True Then System.IO.File.Delete(RelPath)
            System.IO.File.Copy(PicPath_Src, RelPath)
            ' RelPath first holds the absolute copy target, then becomes the src relative to the
            ' page. For example, output "D:\out\page.htm" with "x.png" gives the copy
            ' "D:\out\images\page_src_0.png" and the src "images\page_src_0.png".
            RelPath = "images\" & System.IO.Path.GetFileName(RelPath)
            Picopened = True
        End If

        Dim frmP As frmProgress
        frmP = New frmProgress
        frmP.ShowMe(5)
        frmP.ProgressChange(ProgressStu)
        ProgressStu = "Open File for Writing"
        ' The output file is opened outside any Try, so a failure to create it goes to the caller.
        Dim page As New System.IO.StreamWriter(nFileOutPut)
        ProgressStu = "Write Text/Request Properties"

        page.WriteLine(Me.MakeHeader(FilePathAdd, TitleMas))
        page.WriteLine("<TABLE class=bSectionTable cellSpacing=0 cellPadding=1 border=0 width=100%>" & _
            "<TR><TD class=bSectionHeader COLSPAN=2>" & TitleMas & "</B></TD></TR>")
        page.WriteLine("<TR><TD class=bFileSummary>")
        If Picopened = True Then page.WriteLine("<p align=center><IMG src=""" & RelPath & """ ></p><br>")

        frmP.ProgressChange(ProgressStu)
        ' A file that cannot be read is reported, and the page is still closed with no text.
        Try
            Dim reader As New System.IO.StreamReader(nIESFileName)
            st = reader.ReadToEnd
            reader.Close()
            reader = Nothing
        Catch ex As Exception
            ErrorHandle("Error reading the photometric file.", ex.Message)
        End Try
        ' The text is HTML-encoded first, then each CR LF pair becomes "<BR>". A line ending in a
        ' bare LF is not converted.
        st = Replace(System.Net.WebUtility.HtmlEncode(st), vbNewLine, "<BR>")
        page.WriteLine(st & "</TD></TR>")

        page.WriteLine("</TABLE></BODY></HTML>")

        ' The file is parsed here only to set the status-bar text, and any parse error is ignored.
        Try
            frmP.ProgressChange(ProgressStu)
            cont.ParseFile(nIESFileName, True, True)
            Module1.fMain.Status3.Text = cont.DataClass.FileFormatText
        Catch
        End Try
        cont = Nothing
        frmP.CloseMe()
        page.Close()

    End Sub
    ''' <summary>
    ''' Writes PageSource, unchanged, between MakeHeader's output and the closing tags. The
    ''' stylesheet is placed in the "images" folder beside FileName.
    ''' </summary>
    Public Sub PrintCustomreport(ByVal FileName As String, ByVal PageSource As String, ByVal PageTitle As String, Optional ByVal ProgInd As ctlProgress = Nothing)
        Dim cssPath As String = IO.Path.GetDirectoryName(FileName) & "\images\ReportStyle.css"

        Dim page As New IO.StreamWriter(FileName)
        page.WriteLine(Me.MakeHeader(cssPath, PageTitle))
        page.WriteLine(PageSource)

        page.WriteLine("</BODY></HTML>")
        page.Close()
        page = Nothing
    End Sub
    ''' <summary>
    ''' Returns an unclosed, unquoted anchor, for example "&lt;A NAME=Main&gt;". A name containing
    ''' spaces would be cut at the first space.
    ''' </summary>
    Public Function AddLink(ByVal MyName As String) As String
        Return "<A NAME=" & MyName & ">"
    End Function
    ''' <summary>
    ''' When a report image is set, it is saved as Header.png in the stylesheet's folder,
    ''' overwriting any earlier copy. The result is the img tag, then "&lt;br&gt;" and the text when
    ''' there is text, or the text alone when no image is set. Every result ends with a line break.
    ''' </summary>
    Private Function MakeHeaderImage(ByVal cssPath As String, ByVal RelPath As String, ByVal HeaderText As String) As String
        Dim st As String
        Dim MyPic As String = IO.Path.GetDirectoryName(cssPath) & "\Header.png"

        st = ""
        If Not IsNothing(MySetting.ReportImage) Then
            Try
                Using fs As New IO.FileStream(MyPic, IO.FileMode.Create) : Module1.MySetting.ReportImage.Save(fs, System.Drawing.Imaging.ImageFormat.Png) : End Using
                ' The src is fixed, so cssPath must lie in the images folder beside the page. If
                ' saving the image throws, the error is shown and the header keeps its text.
                st = "<img src=""images\Header.png"" border=0>"
                If HeaderText <> "" Then
                    st = st & "<br>" & HeaderText
                End If
            Catch ex As Exception
                st = HeaderText
                ErrorHandle("The report header image could not be saved.", ex.Message)
            End Try
        Else
            If HeaderText <> "" Then st = HeaderText
        End If
        Return st & vbNewLine
    End Function
    ''' <summary>
    ''' Copies the chosen stylesheet to cssPath, then returns the HTML head and the opening BODY
    ''' tag. The setting's style file is used, or DefaultStyle.css when it does not exist. On any
    ''' error, control jumps to L0, the error is reported and the function returns Nothing, so the
    ''' page gets no header.
    ''' </summary>
    Public Function MakeHeader(ByVal cssPath As String, ByVal DocTitle As String) As String
        Dim CssFile As String
        On Error GoTo L0
        Debug.WriteLine("Start copy css file")
        CssFile = jConfigPath & MySetting.ReportStyleFile
        If Not IO.File.Exists(CssFile) Then CssFile = jConfigPath & "DefaultStyle.css"
        ' The copy runs when the target is missing or NewReportStyle is set. The flag is cleared
        ' after each successful header, so later reports reuse the copied file until the style
        ' changes again.
        If Not IO.File.Exists(cssPath) Or NewReportStyle = True Then
            Debug.WriteLine("Start copy css file")
            If IO.File.Exists(cssPath) Then IO.File.Delete(cssPath)
            IO.File.Copy(CssFile, cssPath, True)
        End If
        Dim head As String
        Dim containerStyle As String
        ' Fixes the #container div used by PrintDoc at 650px wide, centred with automatic margins.
        ' It is appended after the opening BODY tag.
        containerStyle = "<style>#container{margin: 0px auto; width: 650px;" & vbTab & "position: relative;" & vbTab & "text-align: left; padding: 0px;}</style>"
        ' The stylesheet link is relative to the page, and DocTitle is inserted without encoding.
        head = "<!DOCTYPE HTML PUBLIC ""-//W3C//DTD HTML 4.0 Transitional//EN"">" + vbNewLine + _
        "<!-- Generated By: " & Module1.MainCaption & " -->" & vbNewLine & "<HTML><HEAD><TITLE>" & DocTitle & _
        "</TITLE>" + vbNewLine + "<meta http-equiv=""Content-Type"" content=""text/html""; charset=""utf-8""  />" + vbNewLine + "<LINK href=""images\ReportStyle.css"" type=text/css rel=stylesheet>" + vbNewLine + "</HEAD><BODY> " + vbNewLine + containerStyle
        NewReportStyle = False
        Return head
L0:
        System.Windows.Forms.Application.DoEvents()
        ErrorHandle("Error loading report styles schema from file: '" & CssFile & "'. The file cannot be written.", Err.Description, "")
        Exit Function
    End Function
    ''' <summary>
    ''' Returns the marker div when PageAddBreaks is on, plus a red evaluation banner in demo
    ''' builds, or Nothing when neither applies. How the bPageNumber div breaks the page is left to
    ''' the stylesheet.
    ''' </summary>
    Public Function WritePageBreak() As String
        Dim BreakString As String

        If RepSetting.PageAddBreaks = True Then
            BreakString = "<DIV CLASS='bPageNumber'></DIV><BR>"
        End If
        If regDemo = True Then
            BreakString = BreakString & "<table border=1 bgcolor=#ffcccc width=100% style=""BORDER-RIGHT: red 1px solid; BORDER-TOP: red 1px solid; BORDER-LEFT: red 1px solid; BORDER-BOTTOM: red 1px solid;"" > <tr><td align=center><font color=red><b>Photometrics Pro - Evaluation Version</b></td></tr></table><br>"
        End If

        pCount += 1

        WritePageBreak = BreakString
    End Function
    ''' <summary>
    ''' Builds a head whose title is RepTitle, followed by the whole stylesheet at cssPath inside a
    ''' STYLE block. If the file cannot be read, the error is reported and the head is returned
    ''' without the style.
    ''' </summary>
    Public Function MakeInlineHeader(ByVal cssPath As String) As String
        Dim ssText As String
        Dim cssText As String
        ssText = "<!DOCTYPE HTML PUBLIC ""-//W3C//DTD HTML 4.0 Transitional//EN""><html><head><title>" & RepTitle & "</title></head>"
        Try

            ' FreeFile returns an unused file number, and the whole file is read in one call
            ' through LOF.
            Dim z As Short = FreeFile()
            FileOpen(z, cssPath, OpenMode.Input)

            cssText = InputString(z, LOF(z))
            FileClose(z)
            ssText = ssText & "<STYLE>" & cssText & "</STYLE>"

        Catch
            ErrorHandle("Error loading report styles schema. The file does not exist or is invalid.", Err.Description, "")
        Finally
        End Try

        MakeInlineHeader = ssText

    End Function
    ''' <summary>
    ''' Makes text usable as a file name by trimming it and replacing characters in a fixed order.
    ''' The order matters: " · " becomes "-" before spaces become "_", so "A · B" gives "A-B". For
    ''' example, "Lamp: A/B *2" becomes "Lamp: A_B *2", then "Lamp:_A_B_*2", then "Lamp:_A_B_+2",
    ''' and finally "Lamp-_A_B_+2".
    ''' </summary>
    Public Function NormalizeTextForFileName(ByVal text As String) As String
        Dim newText As String
        newText = text.Trim.Replace("/", "_")
        newText = newText.Replace(" · ", "-")
        newText = newText.Replace("·", "-")
        newText = newText.Replace(" • ", "-")
        newText = newText.Replace("•", "-")

        newText = newText.Replace("\", "_")
        newText = newText.Replace(" ", "_")
        newText = newText.Replace("""", "")
        newText = newText.Replace("'", "")
        newText = newText.Replace("*", "+")
        newText = newText.Replace(vbTab, "")
        newText = newText.Replace(":", "-")
        newText = newText.Replace("#", "-")
        newText = newText.Replace("?", "_")
        newText = newText.Replace("|", "-")
        newText = newText.Replace(">", ")")
        newText = newText.Replace("<", "(")
        newText = newText.Replace(vbNewLine, "")
        newText = newText.Replace(vbTab, "")
        newText = newText.Replace("™ ", "")
        newText = newText.Replace(" ™", "")
        newText = newText.Replace("™", "")
        newText = newText.Replace("ō", "o")
        newText = newText.Replace("""", "''")
        newText = newText.Replace("""", "in")

        Return newText
    End Function

End Class
