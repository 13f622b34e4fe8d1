Imports System.IO
Imports Xunit

<Collection("App")>
Public Class StartTests
    Public Sub New()
        Gui.Start()
    End Sub

    <Fact>
    Public Sub MainWindowOpensBehindTheEvaluationNotice()
        Assert.Contains("trial bases for 10 more uses", StartNotice)
        Assert.True(regDemo)
        Assert.True(File.Exists(jAppPath & "PhotomPro.config.pdb"))
        Assert.True(OnUi(Function() Main.IsMdiContainer AndAlso Main.Visible))
        ' The favourites kept by the last run are listed.
        Dim kept As Integer = If(File.Exists(FavoriteFile), XElement.Load(FavoriteFile).Elements("Item").Count(), 0)
        Assert.Equal(kept, OnUi(Function() Main.ListView2.Items.Count))
    End Sub

    <Fact>
    Public Sub EachStartCountsATrialUse()
        Post(Sub() Call New clsRegister(New frmRegister).RegistrationCheck("PhotomPro", "1.3.16", "", jAppPath))
        Dim notice As frmRegister = WaitForm(Of frmRegister)()
        Assert.Contains("9 more uses", TextOf(notice))
        CloseForm(notice)
        Assert.True(regDemo)
    End Sub

    <Fact>
    Public Sub RegistrationShowsTheSerialAndRefusesABlankOrWrongKey()
        Post(Sub() MenuClick("bReg"))
        Dim reg As frmRegister = WaitForm(Of frmRegister)()
        Assert.Matches("^\d{4}\.\d{3}$", OnUi(Function() reg.TextBox1.Text))
        Post(Sub() reg.btnRegister.PerformClick())
        Assert.Contains("Key cannot be blank.", CloseMessage())
        OnUi(Sub() reg.txtKey.Text = "1234.567")
        Post(Sub() reg.btnRegister.PerformClick())
        Assert.Contains("Registration information is not correct", CloseMessage())
        CloseForm(reg)
        Assert.True(regDemo)
    End Sub

    <Fact>
    Public Sub AboutShowsTheCaptionAndEvaluationState()
        Post(Sub() MenuClick("bAbout"))
        Dim about As frmAbout = WaitForm(Of frmAbout)()
        Dim text As String = TextOf(about)
        CloseForm(about)
        Assert.Contains("PhotomPro 1.3.16", text)
        Assert.Contains("Evaluation", text)
    End Sub

    <Fact>
    Public Sub HelpOpensTheStartPage()
        Click("bHelp")
        Assert.True(WaitFor(Function() Main.ActiveMdiChild IsNot Nothing AndAlso Main.ActiveMdiChild.Text = "Help"))
        Assert.Contains("Search", ShownText(ActiveReport()))
    End Sub
End Class

<Collection("App")>
Public Class CommandLineTests
    <Fact>
    Public Sub FilesNamedOnTheCommandLineOpenAsReports()
        TestFiles.WriteAll()
        File.Delete(jAppPath & "PhotomPro.config.pdb")
        Dim page As String = jTempPath & "sym3_rep.htm"
        File.Delete(page)
        Dim program As Process = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PhotomPro.exe") & """ """ & PathOf("sym3.ldt") & """") With {.UseShellExecute = False})
        Try
            ' The evaluation notice comes first; a user closes it with Escape.
            Process.Start("xdotool", "search --sync --name ""Welcome to Product Registration"" windowfocus --sync key Escape").WaitForExit(30000)
            Dim until As Date = Now.AddSeconds(30)
            Do Until File.Exists(page) OrElse Now > until
                Threading.Thread.Sleep(200)
            Loop
            Assert.Contains("Acme", File.ReadAllText(page))
        Finally
            program.Kill()
        End Try
    End Sub
End Class

<Collection("App")>
Public Class ExitTests
    <Fact>
    Public Sub ExitClosesTheWindowAndKeepsTheSettings()
        Gui.Start()
        Dim settings As String = jAppDataPath & "PhotomPro.settings.xml"
        File.Delete(settings)
        OnUi(Sub() MySetting.LastSearchText = "KEPT")
        Click("bExit")
        Assert.True(WaitFor(Function() File.Exists(settings), False))
        Assert.Contains("KEPT", File.ReadAllText(settings))
    End Sub
End Class
