Imports System.IO
Imports Xunit

<Collection("App")>
Public Class SearchTests
    ''' <summary>find\a.ies (the uniform sphere) and find\sub\down.ies.</summary>
    Private ReadOnly Folder As String = PathOf("find")

    Public Sub New()
        Gui.Start()
        CloseAllWindows()
        For Each f As frmSearch In OnUi(Function() Application.OpenForms.OfType(Of frmSearch).ToArray())
            CloseForm(f)
        Next
        Click("bClearSearch")
        Directory.CreateDirectory(Path.Combine(Folder, "sub"))
        File.WriteAllText(Path.Combine(Folder, "a.ies"), UniformIes)
        File.WriteAllText(Path.Combine(Folder, "sub", "down.ies"), DownIes)
    End Sub

    ''' <summary>Opens the search window and fills it in.</summary>
    Private Function OpenSearch(ByVal text As String, ByVal dir As String, ByVal names As Boolean, ByVal content As Boolean, ByVal subs As Boolean) As frmSearch
        Click("bSearch")
        Dim s As frmSearch = WaitForm(Of frmSearch)()
        OnUi(Sub()
                 s.txtSearchtext.Text = text
                 s.txtDirectory.Text = dir
                 s.chkFilenames.Checked = names
                 s.chkFiletext.Checked = content
                 s.chkSubfolders.Checked = subs
             End Sub)
        Return s
    End Function

    ''' <summary>Searches to the end and returns the file names found, the window closed.</summary>
    Private Function Search(ByVal text As String, ByVal names As Boolean, ByVal content As Boolean, ByVal subs As Boolean) As String
        Dim s As frmSearch = OpenSearch(text, Folder, names, content, subs)
        Post(Sub() s.bSearch.PerformClick())
        Assert.True(WaitFor(Function() s.lblResults.Text.StartsWith("Found")), OpenWindows())
        Dim found As String = Results()
        OnUi(Sub() s.bCancel.PerformClick())
        Return found
    End Function

    Private Function Results() As String
        Return OnUi(Function() String.Join(" ", Main.FileSearch._list.Items.Cast(Of ListViewItem).Select(Function(i) i.Text)))
    End Function

    <Fact>
    Public Sub ContentSearchInSubfoldersListsEachFilesClasses()
        Assert.Equal("a.ies down.ies", Search("acme", True, True, True))
        OnUi(Sub()
                 Assert.Equal("Search Results (2)", Main.barLeft.Text)
                 Dim row As String() = Main.FileSearch._list.Items(1).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text).ToArray()
                 Assert.Equal({"down.ies", "Downlight with a long description on two lines", "", "Direct", "Full Cutoff"}, row.Take(5))
                 Assert.Matches("H x .*V", row(5))
                 Assert.Equal("SPH-1", Main.FileSearch._list.Items(0).SubItems(1).Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub NamesContentAndSubfoldersEachNarrowTheSearch()
        Assert.Equal("a.ies", Search("acme", True, True, False))
        Assert.Equal("down.ies", Search("down", True, False, True))
        Assert.Equal("", Search("sphere", True, False, True))
        Assert.Equal("a.ies", Search("sphere", False, True, True))
    End Sub

    <Fact>
    Public Sub ASearchOverflowingTheListListsEveryMatchAndStopEndsOne()
        Dim many As String = PathOf("findmany")
        Directory.CreateDirectory(many)
        For i As Integer = 1 To 80
            File.WriteAllText(Path.Combine(many, i & ".ies"), UniformIes)
        Next
        Dim s As frmSearch = OpenSearch("acme", many, True, True, True)
        Post(Sub() s.bSearch.PerformClick())
        Assert.True(WaitFor(Function() s.lblResults.Text.StartsWith("Found")), OpenWindows())
        Assert.Equal("Found 80 file(s).", OnUi(Function() s.lblResults.Text))
        Assert.Equal(80, OnUi(Function() Main.FileSearch._list.Items.Count))
        OnUi(Sub()
                 s.bSearch.PerformClick()
                 ' The search thread waits here for this thread to take its first result.
                 Threading.Thread.Sleep(300)
                 s.bStop.PerformClick()
                 Assert.True(s.bSearch.Enabled AndAlso Not s.bStop.Enabled AndAlso Not Main.IsSearching)
             End Sub)
        Assert.True(WaitFor(Function() s.lblResults.Text.StartsWith("Found")))
        Assert.InRange(OnUi(Function() Main.FileSearch._list.Items.Count), 0, 79)
        OnUi(Sub() s.bCancel.PerformClick())
    End Sub

    <Fact>
    Public Sub ResultsSortByAColumnAndOpenAsReports()
        Search("acme", True, True, True)
        OnUi(Sub() Raise(Main.FileSearch._list, "OnColumnClick", New ColumnClickEventArgs(2)))
        Assert.Equal("down.ies a.ies", Results())
        OnUi(Sub() Raise(Main.FileSearch._list, "OnColumnClick", New ColumnClickEventArgs(0)))
        Assert.Equal("a.ies down.ies", Results())
        OnUi(Sub()
                 Main.FileSearch._list.Items(1).Focused = True
                 Raise(Main.FileSearch._list, "OnKeyDown", New KeyEventArgs(Keys.Enter))
             End Sub)
        Assert.True(WaitFor(Function() Main.ActiveMdiChild IsNot Nothing AndAlso Main.ActiveMdiChild.Text = "down.ies"))
        Assert.Contains("Full Cutoff", ShownText(ActiveReport()))
    End Sub

    <Fact>
    Public Sub AddinAddsReadableFilesAndTheListClears()
        File.WriteAllText(PathOf("findbad.ies"), "IESNA:LM-63-2002")
        OnUi(Sub()
                 Assert.True(objHost.SearchContent_Add(PathOf("uniform.ies")))
                 Assert.False(objHost.SearchContent_Add(PathOf("nofile.ies")))
                 Assert.False(objHost.SearchContent_Add(PathOf("findbad.ies")))
             End Sub)
        Assert.Equal("uniform.ies", Results())
        Click("bClearSearch")
        Assert.Equal("", Results())
    End Sub

    <Fact>
    Public Sub MissingFolderOrTooShortTextIsRefused()
        Dim s As frmSearch = OpenSearch("acme", PathOf("nowhere"), True, True, True)
        Post(Sub() s.bSearch.PerformClick())
        Assert.Contains("does not exist", CloseMessage())
        OnUi(Sub()
                 s.txtDirectory.Text = Folder
                 s.txtSearchtext.Text = "x"
             End Sub)
        Post(Sub() s.bSearch.PerformClick())
        Assert.Contains("at least", CloseMessage())
        Assert.True(OnUi(Function() s.bSearch.Enabled AndAlso Not Main.IsSearching))
        OnUi(Sub() s.bCancel.PerformClick())
    End Sub
End Class
