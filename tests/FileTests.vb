Imports System.IO
Imports Xunit

''' <summary>
''' Tests the file list (Main.ListView1, whose items keep each full path in Tag), adding a folder,
''' clearing lists, mailing and sending the selected file, saving it as another type, and the
''' window-arrangement commands. The constructor clears the file list, so counts start at zero.
''' Dialogs are posted and answered through the Gui helpers, and waits poll on the GUI thread.
''' </summary>
<Collection("App")>
Public Class FileTests
    Public Sub New()
        Gui.Start()
        CloseAllWindows()
        Click("bClearFiles")
    End Sub

    Private Function ListedFiles() As String()
        ' Paths are compared through Tag because Tag holds the full path.
        Return OnUi(Function() Main.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) CStr(i.Tag)).ToArray())
    End Function

    <Fact>
    Public Sub OpenedFilesJoinTheListAndOpenAsReports()
        Post(Sub() MenuClick("bOpen"))
        AnswerFileDialog("Open Photometric Files...", PathOf("down.ies"))
        ' On failure, the message gives the listed files and the open windows.
        Assert.True(WaitFor(Function() ListedFiles().Contains(PathOf("down.ies"))), String.Join(",", ListedFiles()) & OpenWindows())
        Assert.Contains("Full Cutoff", ShownText(ActiveReport()))
        ' The same file is listed once.
        OnUi(Sub() Main.jFileList_AddTo(PathOf("down.ies")))
        Assert.Single(ListedFiles())
    End Sub

    <Fact>
    Public Sub AFoldersPhotometricFilesJoinTheList()
        Post(Sub() MenuClick("bOpen2"))
        Dim dlg As Form = WaitForm(Of Form)(Function(f) f.Text = "Browse For Folder")
        OnUi(Sub()
                 Dim tree As TreeView = Descendants(dlg).OfType(Of TreeView).First()
                 tree.SelectedNode = FindNode(tree.Nodes, Data)
                 Descendants(dlg).OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
             End Sub)
        ' Only photometric files may be listed, so the pictures in the folder must not appear.
        Assert.True(WaitFor(Function() ListedFiles().Length >= 3))
        Assert.Contains(PathOf("sym3.ldt"), ListedFiles())
        Assert.DoesNotContain(ListedFiles(), Function(f) f.EndsWith(".png"))
    End Sub

    ''' <summary>Expands the folder tree down to path and returns its node.</summary>
    Private Shared Function FindNode(ByVal nodes As TreeNodeCollection, ByVal target As String) As TreeNode
        For Each n As TreeNode In nodes
            ' TreeNode has no path of its own, so a RealPath property, public or not, is read by
            ' reflection. The ?. gives Nothing for a node type without it.
            Dim p As String = CStr(n.GetType().GetProperty("RealPath", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)?.GetValue(n))
            If p = target Then Return n
            ' Only nodes that may lead to the target are expanded: top-level nodes, "MyComputer"
            ' nodes, and nodes whose path, after trimming a trailing "/" and adding one, prefixes
            ' the target. For example, "/tmp/" becomes "/tmp/", which prefixes
            ' "/tmp/photompro-tests".
            If n.Level = 0 OrElse p.StartsWith("MyComputer") OrElse target.StartsWith(p.TrimEnd("/"c) & "/") Then
                n.Expand()
                Dim found As TreeNode = FindNode(n.Nodes, target)
                If found IsNot Nothing Then Return found
            End If
        Next
        ' Nothing when no branch holds the target. The caller then sets SelectedNode to Nothing.
        Return Nothing
    End Function

    <Fact>
    Public Sub ListsAreCleared()
        OnUi(Sub() Main.jFileList_AddTo(PathOf("down.ies")))
        Click("bClearFiles")
        Assert.Empty(ListedFiles())
        ' The objHost calls are the add-ins' way in, and they must act on the same list.
        OnUi(Sub() objHost.Filelist_AddTo(PathOf("down.ies")))
        OnUi(Sub() objHost.Filelist_Clear())
        Assert.Empty(ListedFiles())
        Assert.True(OnUi(Function() objHost.SearchContent_Add(PathOf("down.ies"))))
        Click("bClearSearch")
        Assert.Equal(0, OnUi(Function() Main.FileSearch._list.Items.Count))
    End Sub

    <Fact>
    Public Sub SelectedFileIsMailedAndSentToAFolder()
        Dim outbox As String = Path.Combine(Path.GetTempPath(), "outbox")
        ' The outbox sits in the system temp folder and keeps files between runs, so the test
        ' counts the change, not the total.
        Dim before As Integer = If(Directory.Exists(outbox), Directory.GetFiles(outbox).Length, 0)
        OnUi(Sub() Main.jIESFileSelected(PathOf("down.ies")))
        Click("bToMail")
        ' The newest file by write time is taken as the mail just written. It must exist as soon
        ' as Click returns.
        Dim mail As String = Directory.GetFiles(outbox).OrderBy(Function(f) File.GetLastWriteTime(f)).Last()
        Assert.Equal(before + 1, Directory.GetFiles(outbox).Length)
        Assert.Contains("Attachment: " & PathOf("down.ies"), File.ReadAllText(mail))
        Directory.CreateDirectory(PathOf("sent"))
        ' The old copy is removed, so the wait below can only succeed on a new copy.
        File.Delete(PathOf("sent/down.ies"))
        Post(Sub() MenuClick("bSendToFolder"))
        AnswerFileDialog("Save File As...", PathOf("sent/down.ies"))
        Assert.True(WaitFor(Function() File.Exists(PathOf("sent/down.ies"))))
    End Sub

    <Fact>
    Public Sub NothingSelectedIsRefusedWithAMessage()
        OnUi(Sub() jSelectedIESFile = "")
        Post(Sub() MenuClick("bToMail"))
        Assert.Contains("You must first select a file", CloseMessage())
    End Sub

    <Fact>
    Public Sub SavedAsTypeBTheFileParsesBackWithTheSameLumens()
        Dim target As String = PathOf("saved_b.ies")
        File.Delete(target)
        OnUi(Sub() Main.jIESFileSelected(PathOf("down.ies")))
        Post(Sub() MenuClick("bSaveAs"))
        Dim save As frmSaveAs = WaitForm(Of frmSaveAs)()
        OnUi(Sub()
                 save.txtFile.Text = target
                 ' Index 1 of cmbType is the type the report then shows as "Type B".
                 save.cmbType.SelectedIndex = 1
                 save.OK_Button.PerformClick()
             End Sub)
        Assert.True(WaitFor(Function() File.Exists(target)))
        Assert.Contains("TILT=NONE", File.ReadAllText(target))
        Dim text As String = ShownText(OpenReport("saved_b.ies"))
        File.WriteAllText("/tmp/savedb.txt", text)
        Assert.Contains("Type B", text)
        ' Within 1 % of the downlight's 6,283 lm.
        Dim lumens As Double = CDbl(System.Text.RegularExpressions.Regex.Match(text, "(?m)^0-180\s+([\d,]+)").Groups(1).Value)
        ' 6,283 lm ± 1 % is 6220.17 to 6345.83, so 6220 to 6346.
        Assert.InRange(lumens, 6220, 6346)
    End Sub

    <Fact>
    Public Sub WindowsTileCascadeMaximiseAndClose()
        OpenReport("down.ies")
        OpenReport("uniform.ies")
        Click("bArrange_V")
        Assert.Equal(MdiLayout.TileVertical, MySetting.MainChildState)
        Click("bArrange_C")
        Assert.Equal(MdiLayout.Cascade, MySetting.MainChildState)
        ' The starting state is recorded because the toggle is checked against it. The second
        ' click puts it back.
        Dim was As Boolean = MySetting.MainMaxReport
        Click("bMaxWindows")
        Assert.Equal(Not was, OnUi(Function() Main.bMaxWindows.Checked))
        Click("bMaxWindows")
        Click("bTaskVisible")
        Assert.False(OnUi(Function() Main.barLeft.Visible))
        ' bTaskVisible hid the left pane. LeftTabs_Change(1) through objHost shows it again on tab
        ' 1.
        OnUi(Sub() objHost.LeftTabs_Change(1))
        Assert.True(OnUi(Function() Main.barLeft.Visible AndAlso Main.MyLeftTab = 1))
        Click("bCloseAll")
        ' On failure, the message gives the remaining window count and the state of bRefresh.
        Assert.True(WaitFor(Function() Main.MdiChildren.Length = 0 AndAlso Not Main.bRefresh.Enabled), OnUi(Function() Main.MdiChildren.Length & " " & Main.bRefresh.Enabled))
    End Sub
End Class
