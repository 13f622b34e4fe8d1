Imports System.IO
Imports Xunit

<Collection("App")>
Public Class ReportTests
    Public Sub New()
        Gui.Start()
        CloseAllWindows()
    End Sub

    <Fact>
    Public Sub ReportShowsTheFilesValuesAndItsPlot()
        Dim w As frmMDIChild = OpenReport("uniform.ies")
        Dim text As String = ShownText(w)
        For Each s In {"Acme Lighting", "Sphere lamp", "12,566 lm", "1,000 cd", "General Diffuse", "Non-Cutoff", "[Evaluation Version]"}
            Assert.Contains(s, text)
        Next
        ' The 0-90 zone of a uniform 1000 cd sphere: 2 pi 1000 lm.
        Assert.Matches("0-90\s+6,283", text)
        Dim html As String = File.ReadAllText(w.MyHTMLFile)
        Dim img As String = System.Text.RegularExpressions.Regex.Match(html, "src=""(images\\[^""]+_1\.png)""").Groups(1).Value
        Assert.True(File.Exists(Path.GetDirectoryName(w.MyHTMLFile) & "\" & img), img)
    End Sub

    <Fact>
    Public Sub DownlightAndEulumdatClassesFollowTheirFlux()
        Dim down As String = ShownText(OpenReport("down.ies"))
        Assert.Contains("Direct", down)
        Assert.Contains("Full Cutoff", down)
        Assert.Matches("0-90\s+6,283\s+62.8%\s+100.0%", down)
        Assert.Matches("90-180\s+0\s", down)
        Dim ldt As String = ShownText(OpenReport("sym3.ldt"))
        Assert.Contains("Acme", ldt)
        Assert.Contains("628 lm", ldt)
        Assert.Equal("EULUMDAT", OnUi(Function() Main.Status3.Text))
    End Sub

    <Fact>
    Public Sub AFileThatCannotBeReadIsReportedAsAnError()
        File.WriteAllText(PathOf("bad.ies"), "IESNA:LM-63-2002" & vbCrLf & "TILT=NONE" & vbCrLf & "1 1000 1 abc")
        OnUi(Sub() Main.jWindow_Open(PathOf("bad.ies"), frmMain.jRepTypes.jReport, False, "", ""))
        Assert.Contains("error", CloseMessage())
    End Sub

    <Fact>
    Public Sub SourceWindowShowsTheFilesText()
        OpenReport("down.ies")
        Click("bSource")
        Assert.True(WaitFor(Function() Main.ActiveMdiChild.Text.Contains("(Source)")))
        Assert.Contains("[MORE] description on two lines", ShownText(ActiveReport()))
    End Sub

    <Fact>
    Public Sub RefreshRebuildsAndSectionsJumpToTheirAnchor()
        Dim w As frmMDIChild = OpenReport("uniform.ies")
        File.Delete(w.MyHTMLFile)
        Click("bRefresh")
        Assert.True(WaitFor(Function() File.Exists(w.MyHTMLFile)))
        OnUi(Sub() Main.bCombo.SelectedItem = "Summary")
        Assert.True(WaitFor(Function() w.AxWebBrowser1.LocationURL.EndsWith("#Summary")))
    End Sub

    <Fact>
    Public Sub RefreshAllRebuildsEveryReportWhileTheWindowGoesOnAnswering()
        Dim ws As frmMDIChild() = {OpenReport("uniform.ies"), OpenReport("down.ies"), OpenReport("sym3.ldt")}
        OnUi(Sub()
                 For Each w In ws : w.AxWebBrowser1.Viewer.Text = "" : Next
             End Sub)
        Click("bRefreshAll")
        For Each w In ws
            Assert.Contains(If(w Is ws(1), "Full Cutoff", "Acme"), ShownText(w))
        Next
        Assert.True(WaitFor(Function() Not Application.OpenForms.OfType(Of Form).Any(Function(f) f.Text = "Report" AndAlso f.Visible)), OpenWindows())
        Click("bArrange_V")
        Assert.Equal(3, OnUi(Function() Main.MdiChildren.Length))
    End Sub

    <Fact>
    Public Sub KeysScrollThePageOfTheReportWindowInFront()
        Dim a As frmMDIChild = OpenReport("down.ies")
        Dim b As frmMDIChild = OpenReport("sym3.ldt")
        Dim top As Func(Of frmMDIChild, Integer) = Function(w) w.AxWebBrowser1.Viewer.GetCharIndexFromPosition(New Drawing.Point(3, 3))
        ' The report just built has the focus back from its progress window.
        Assert.True(WaitFor(Function() b.AxWebBrowser1.Viewer.Focused))
        PressKeys(Keys.Next)
        Assert.True(WaitFor(Function() top(b) > 100))
        ' Brought forward, the window hands its focus to the browser; Alt asks it for a mnemonic.
        OnUi(Sub()
                 a.Activate()
                 a.Focus()
             End Sub)
        PressKeys(Keys.Escape, Keys.Alt Or Keys.X, Keys.Next)
        Assert.True(WaitFor(Function() top(a) > 100))
    End Sub

    <Fact>
    Public Sub PictureIsInsertedAndRemoved()
        Dim w As frmMDIChild = OpenReport("uniform.ies")
        Dim pic As String = PathOf("pic.png")
        Using b As New Bitmap(8, 8) : b.Save(pic, Imaging.ImageFormat.Png) : End Using
        Post(Sub() MenuClick("bImage1"))
        AnswerFileDialog("Locate Graphic File...", pic)
        Assert.True(WaitFor(Function() w.MyPicture = pic AndAlso File.ReadAllText(w.MyHTMLFile).Contains("uniform_rep_0.png")))
        Click("bImage2")
        Assert.Equal("", w.MyPicture)
        Assert.False(OnUi(Function() Main.bImage2.Enabled))
        ' A source window's page finds its picture in the images folder beside it.
        OnUi(Sub() Main.jWindow_Open(PathOf("uniform.ies"), frmMain.jRepTypes.jFileSource, False, "", ""))
        Dim src As frmMDIChild = ActiveReport()
        OnUi(Sub()
                 src.MyPicture = pic
                 src.RefreshReport()
             End Sub)
        Dim img As String = ""
        Assert.True(WaitFor(Function()
                                img = Text.RegularExpressions.Regex.Match(File.ReadAllText(src.MyHTMLFile), "<IMG src=""([^""]*)""").Groups(1).Value
                                Return img <> ""
                            End Function, False))
        Assert.True(File.Exists(Path.Combine(Path.GetDirectoryName(src.MyHTMLFile), img.Replace("\", "/"))), img)
    End Sub

    <Fact>
    Public Sub ExportIsRefusedInTheEvaluationEdition()
        OpenReport("uniform.ies")
        Post(Sub() MenuClick("bExport"))
        Dim notice As frmRegister = WaitForm(Of frmRegister)()
        Assert.Contains("Command not available", TextOf(notice))
        CloseForm(notice)
    End Sub

    <Fact>
    Public Sub AddinExportWritesTheReportAsHtml()
        Dim w As frmMDIChild = OpenReport("uniform.ies")
        Directory.CreateDirectory(PathOf("export"))
        Dim target As String = PathOf("export\uniform.htm")
        OnUi(Sub() objHost.ExportAsHtml(w.MyHTMLFile, target))
        Assert.Contains("Sphere lamp", File.ReadAllText(target))
    End Sub

    <Fact>
    Public Sub CopyAllPutsTheReportOnTheClipboardAndPreviewShowsPages()
        OpenReport("down.ies")
        Click("bCopy2")
        Assert.Contains("Full Cutoff", OnUi(Function() Clipboard.GetText()))
        Post(Sub() MenuClick("bPrintPreview"))
        Dim preview As PrintPreviewDialog = WaitForm(Of PrintPreviewDialog)()
        CloseForm(preview)
    End Sub
End Class
