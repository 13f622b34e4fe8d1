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
        Assert.Contains("9 more uses", OnUi(Function() String.Join(" ", Descendants(notice).Select(Function(c) c.Text))))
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
        Dim text As String = OnUi(Function() String.Join(" ", Descendants(about).Select(Function(c) c.Text)))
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
