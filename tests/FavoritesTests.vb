Imports System.IO
Imports Xunit

''' <summary>
''' Covers the favorites list in Main.ListView2: entries are added through frmFavorite, edited in
''' frmFavEdit, and opened back into the file list or as reports. The constructor empties ListView2,
''' so each test starts with no entries. AddFavorite posts the add command, fills in the name and a
''' note of "note " plus the name, saves, and waits for the dialog to hide. Editors are driven by
''' raising their controls' protected event methods on the GUI thread.
''' </summary>
<Collection("App")>
Public Class FavoritesTests
    Public Sub New()
        Gui.Start()
        CloseAllWindows()
        OnUi(Sub() Main.ListView2.Items.Clear())
    End Sub

    ''' <summary>Runs a command that opens frmFavorite, names the entry and saves it.</summary>
    Private Sub AddFavorite(ByVal command As Action, ByVal name As String, ByVal folder As Boolean)
        Post(command)
        Dim fav As frmFavorite = WaitForm(Of frmFavorite)()
        OnUi(Sub()
                 ' _Option2 makes the entry a folder instead of a file.
                 If folder Then fav._Option2.Checked = True
                 fav.Text1.Text = name
                 fav.TextBox1.Text = "note " & name
                 fav._CMD1.PerformClick()
             End Sub)
        ' If the dialog stays up, the failure message lists the open windows and their texts.
        Assert.True(WaitFor(Function() Not fav.Visible), OpenWindows())
    End Sub

    <Fact>
    Public Sub FileOfTheReportIsAddedShownAndRenamedInTheEditor()
        OpenReport("uniform.ies")
        AddFavorite(Sub() MenuClick("bFavAdd"), "Sphere", False)
        ' bFavOpen switches the left pane to Favorites, as the caption check shows.
        Click("bFavOpen")
        Assert.Equal("Favorites", OnUi(Function() Main.barLeft.Text))
        Dim row As String() = OnUi(Function() Main.ListView2.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text).ToArray())
        ' Columns 0 to 4 are the given name followed by values taken from the uniform.ies report.
        ' Column 5 is not checked, and column 6 holds the note.
        Assert.Equal({"Sphere", "Sphere lamp", "Test lamp", "General Diffuse", "Non-Cutoff"}, row.Take(5))
        Assert.Equal("note Sphere", row(6))

        Post(Sub() MenuClick("bFavEdit"))
        Dim ed As frmFavEdit = WaitForm(Of frmFavEdit)()
        OnUi(Sub()
                 ' The editor reads the list back from the file kept between runs.
                 Assert.Equal("Sphere lamp", ed.ListView1.Items.Cast(Of ListViewItem).Single().SubItems(1).Text)
                 ' Focusing the row chooses the entry that Command3 changes.
                 ed.ListView1.Items(0).Focused = True
                 ed.Text1.Text = "Renamed"
                 ed.TextBox1.Text = "Described"
                 ed.Command3.PerformClick()
             End Sub)
        Assert.True(WaitFor(Function() Not ed.Visible), OpenWindows())
        Assert.Equal("Renamed", OnUi(Function() Main.ListView2.Items(0).Text))
        Assert.Equal("Described", OnUi(Function() Main.ListView2.Items(0).SubItems(6).Text))
        ' The new name must also reach the file the favorites are kept in, not only the window.
        Assert.Contains("Renamed", File.ReadAllText(FavoriteFile))
    End Sub

    <Fact>
    Public Sub FolderFromTheFileListOpensIntoTheFileListAndAFileOpensAsAReport()
        OnUi(Sub()
                 ' With down.ies the only file, and selected, bFavAdd1 takes its entry from that
                 ' selection. The first call, with folder True, adds a folder entry.
                 Main.ListView1.Items.Clear()
                 Main.jFileList_AddTo(PathOf("down.ies"))
                 Main.ListView1.Items(0).Selected = True
             End Sub)
        AddFavorite(Sub() MenuClick("bFavAdd1"), "Data", True)
        AddFavorite(Sub() MenuClick("bFavAdd1"), "Down", False)
        ' Emptying the file list first shows that the folder entry fills it again.
        Click("bClearFiles")
        OnUi(Sub()
                 ' The folder entry is item 1 (image 1) and the file entry is item 0, as the later
                 ' steps show.
                 Assert.Equal(1, Main.ListView2.Items(1).ImageIndex)
                 Main.ListView2.Items(1).Focused = True
                 Raise(Main.ListView2, "OnKeyDown", New KeyEventArgs(Keys.Enter))
             End Sub)
        Dim names As String() = OnUi(Function() Main.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray())
        Assert.Contains("uniform.ies", names)
        Assert.Contains("sym3.ldt", names)
        Assert.Equal("File List", OnUi(Function() Main.barLeft.Text))
        OnUi(Sub()
                 Main.ListView2.Items(0).Focused = True
                 ' A double-click on the file entry opens it as a report, with down.ies's text.
                 Raise(Main.ListView2, "OnDoubleClick", EventArgs.Empty)
             End Sub)
        Assert.True(WaitFor(Function() Main.ActiveMdiChild IsNot Nothing AndAlso Main.ActiveMdiChild.Text = "down.ies"))
        Assert.Contains("Full Cutoff", ShownText(ActiveReport()))
    End Sub

    <Fact>
    Public Sub EditorDeletesSortsAndMovesEntries()
        For Each n In {"b", "c", "a"}
            ' Seven blank subitems give each row the eight columns of a real entry.
            OnUi(Sub() Main.ListView2.Items.Add(n).SubItems.AddRange({"", "", "", "", "", "", ""}))
        Next
        Post(Sub() MenuClick("bFavEdit2"))
        Dim ed As frmFavEdit = WaitForm(Of frmFavEdit)()
        Dim order As Func(Of String) = Function() String.Join("", ed.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
        OnUi(Sub()
                 ' Clicking column 0 sorts by name, so "bca" becomes "abc". Command3 stays
                 ' disabled after the sort.
                 Raise(ed.ListView1, "OnColumnClick", New ColumnClickEventArgs(0))
                 Assert.Equal("abc", order())
                 Assert.False(ed.Command3.Enabled)
             End Sub)
        OnUi(Sub()
                 ed.ListView1.Items(0).Focused = True
                 ' Delete on the focused item 0 removes "a", leaving "bc", and a "*" is added to
                 ' the caption.
                 Raise(ed.ListView1, "OnKeyUp", New KeyEventArgs(Keys.Delete))
                 Assert.Equal("bc", order())
                 Assert.EndsWith("*", ed.Text)
             End Sub)
        OnUi(Sub()
                 Dim r As Rectangle = ed.ListView1.Items(0).Bounds
                 ' The cursor is put inside row 0, where the drop lands, and the data string "1"
                 ' is the index of the dragged row. Moving "c" above "b" gives "cb".
                 Cursor.Position = ed.ListView1.PointToScreen(New Point(r.X + 5, r.Y + 3))
                 Raise(ed.ListView1, "OnDragDrop", New DragEventArgs(New DataObject(DataFormats.StringFormat, "1"), 0, 0, 0, DragDropEffects.Move, DragDropEffects.Move))
                 Assert.Equal("cb", order())
                 ' Dropped on the blank space below the rows, an item goes to the end.
                 Dim last As Rectangle = ed.ListView1.Items(1).Bounds
                 Cursor.Position = ed.ListView1.PointToScreen(New Point(last.X + 5, last.Bottom + 20))
                 ' Row 0 ("c") dropped below the last row moves "cb" to "bc".
                 Raise(ed.ListView1, "OnDragDrop", New DragEventArgs(New DataObject(DataFormats.StringFormat, "0"), 0, 0, 0, DragDropEffects.Move, DragDropEffects.Move))
                 Assert.Equal("bc", order())
             End Sub)
        ' Command3 applies the edited list, so Main's list becomes "bc".
        OnUi(Sub() ed.Command3.PerformClick())
        Assert.True(WaitFor(Function() Not ed.Visible))
        Assert.Equal("bc", OnUi(Function() String.Join("", Main.ListView2.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))))
    End Sub

    <Fact>
    Public Sub AddinDialogWithNothingSelectedRefusesToAdd()
        ' An empty path is the add-ins' way of offering no selection.
        Post(Sub() objHost.Dialog_Favorite(""))
        Dim fav As frmFavorite = WaitForm(Of frmFavorite)()
        OnUi(Sub()
                 Assert.EndsWith("(None Selected)", fav.Text)
                 ' Return in the name box does not save: the dialog stays open and no entry is
                 ' added.
                 Raise(fav.Text1, "OnKeyUp", New KeyEventArgs(Keys.Return))
             End Sub)
        Assert.True(OnUi(Function() fav.Visible AndAlso Main.ListView2.Items.Count = 0))
        CloseForm(fav)
    End Sub
End Class
