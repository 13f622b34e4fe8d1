Imports Xunit

<Collection("App")>
Public Class StartTests
    <Fact>
    Public Sub MainWindowOpensBehindTheEvaluationNotice()
        Gui.Start()
        Assert.Contains("trial", StartNotice)
        Assert.True(regDemo)
        Assert.True(OnUi(Function() Main.IsMdiContainer AndAlso Main.Visible))
    End Sub
End Class
