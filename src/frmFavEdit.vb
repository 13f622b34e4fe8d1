' Lets the user edit the favorites list in a separate window before it is applied to the main
' form's list. On load, fMain.ListView2 is passed to fMain.jFavoritesSave and ListView1 is filled
' by fMain.jFavoritesLoad. Edits then stay in ListView1 until Command3 runs the same pair in
' reverse, while Command1 just closes. Deleting, renaming, drag reordering and sorting all act on
' ListView1, and each change goes through Edited. Option Compare Text makes InStr and =
' comparisons ignore case, but the String.Equals calls in the TextChanged handlers stay
' case-sensitive.
Option Compare Text

Public Class frmFavEdit
    Inherits System.Windows.Forms.Form

    Private Sub frmFavEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        With ListView1
            .SmallImageList = fMain.ImageList1
            .MultiSelect = False
            .GridLines = True
            .FullRowSelect = True
            .HideSelection = False
            .Activation = ItemActivation.Standard
            .HeaderStyle = ColumnHeaderStyle.Clickable
            .View = View.Details
            .Columns.Add("Name", 100, HorizontalAlignment.Left)
            .Columns.Add("Fixture Cat.", 110, HorizontalAlignment.Left)
            .Columns.Add("Lamp Info", 100, HorizontalAlignment.Left)
            .Columns.Add("CIE Class", 80, HorizontalAlignment.Left)
            .Columns.Add("Cutoff Class", 70, HorizontalAlignment.Left)
            .Columns.Add("Nema Type", 70, HorizontalAlignment.Left)
            .Columns.Add("Description", 100, HorizontalAlignment.Left)
            .Columns.Add("Cost/Other", 60, HorizontalAlignment.Right)
            .AllowDrop = True
        End With

        ' Command3 stays disabled until Edited runs, so an unchanged list cannot be written back.
        Command3.Enabled = False

        ' Saving the main list first and then loading into ListView1 gives the editor the main
        ' list's current items.
        fMain.jFavoritesSave(fMain.ListView2)
        fMain.jFavoritesLoad(ListView1)

        Try
            ' Items(0) throws when the list is empty, and the empty catch then skips both
            ' selection and focus.
            ListView1.Items(0).Selected = True
            ListView1.Focus()
        Catch ex As Exception
        End Try


    End Sub

    Private Sub Command3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command3.Click

        On Error Resume Next
        ' On Error Resume Next lets Close run even if the save or the reload fails.
        fMain.jFavoritesSave(ListView1)
        fMain.jFavoritesLoad(fMain.ListView2)

        Me.Close()

    End Sub

    Protected Sub OnFavList_Del()

        Try

            Dim tLI As ListViewItem
            Dim tLast As Integer

            ' With no focused item, tLI is Nothing, so tLI.Index throws and the catch leaves the
            ' list untouched.
            tLI = Me.ListView1.FocusedItem
            tLast = tLI.Index

            tLI.Remove()

            Edited()

            ' Clearing the boxes raises their TextChanged handlers, but with no rows left there is
            ' no item for them to write to.
            If ListView1.Items.Count = 0 Then
                Me.Text1.Text = ""
                Me.TextBox1.Text = ""
                Me.TextBox2.Text = ""
            ElseIf ListView1.Items.Count > 0 Then
                ' Focus moves to the row that slid into the deleted slot, or else to the new last
                ' row. For example, deleting index 2 of 3 items leaves a Count of 2, which is not
                ' above 2, so index 1 is focused.
                If ListView1.Items.Count > tLast Then
                    ListView1.Items(tLast).Focused = True
                Else
                    ListView1.Items(tLast - 1).Focused = True
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub

    Protected Sub Edited()
        Me.Command3.Enabled = True
        ' The asterisk is added only once, so a title T becomes T* on the first edit and stays
        ' that way on later ones.
        If InStr(1, Me.Text, "*") = 0 Then
            Me.Text = Me.Text & "*"
        End If
    End Sub

    Protected Sub OnFavList_SortA()

        On Error Resume Next
        With ListView1
            ' The built-in Sorting order compares item text, which is the Name column.
            .Sorting = SortOrder.Ascending
            .Sort()
        End With

    End Sub

    Protected Sub OnFavList_SortD()

        On Error Resume Next
        With ListView1
            .Sorting = SortOrder.Descending
            .Sort()
        End With

    End Sub

    Private Sub Command1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command1.Click

        Me.Close()

    End Sub

    Private Sub ListView1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyUp

        ' Delete removes the focused row, as LinkLabel1 does, and Enter opens it, as a
        ' double-click does.
        If e.KeyCode = Keys.Delete Then
            OnFavList_Del()
        ElseIf e.KeyCode = Keys.Enter Then
            OnOpenItem(Nothing, Nothing)
        End If

    End Sub

    Protected Sub OnOpenItem(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try

            Dim tLI As ListViewItem
            Dim tImageIndex As Long
            Dim tName As String

            tLI = Me.ListView1.FocusedItem
            tImageIndex = tLI.ImageIndex
            tName = tLI.Tag

            ' Image index 0 marks an entry that opens as a report window and is added to the file
            ' list. Any other index sends the Tag to jAddDirectoryList. If there is no focused
            ' item, ImageIndex throws and the catch ends the call.
            If tImageIndex = 0 Then
                fMain.jWindow_Open(tName, frmMain.jRepTypes.jReport, False, "", "")
                fMain.jFileList_AddTo(tName)
            Else
                fMain.jAddDirectoryList(tName, False)
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged

        Dim tEnable As Boolean
        Dim tLI As ListViewItem

        Try
            ' When FocusedItem is Nothing, for example after the last row is deleted, the catch
            ' clears the tooltip and disables the editing controls.
            tLI = Me.ListView1.FocusedItem

            ToolTip1.SetToolTip(Me.ListView1, (tLI.Tag))

            ' Setting these boxes raises their TextChanged handlers, which write the same values
            ' back to the focused item; only a changed value marks the list edited.
            Me.Text1.Text = tLI.Text
            ' Subitems 6 and 7 are the Description and Cost/Other columns added in frmFavEdit_Load.
            Me.TextBox1.Text = tLI.SubItems(6).Text
            Me.TextBox2.Text = tLI.SubItems(7).Text

            tEnable = True

        Catch ex As Exception
            ToolTip1.SetToolTip(Me.ListView1, "")
            tEnable = False
        End Try

        LinkLabel1.Enabled = tEnable
        Text1.Enabled = tEnable
        TextBox1.Enabled = tEnable
        TextBox2.Enabled = tEnable
        Label2.Enabled = tEnable
        Label3.Enabled = tEnable
        Label4.Enabled = tEnable

    End Sub

    Private Sub ListView1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ListView1.DragEnter

        ' Only string data is accepted, which matches the index string that ListView1_MouseDown
        ' passes to DoDragDrop.
        If e.Data.GetDataPresent(Windows.Forms.DataFormats.StringFormat) Then
            'Allow the drop
            e.Effect = DragDropEffects.Move
        Else
            'Deny the drop
            e.Effect = DragDropEffects.None
        End If

    End Sub

    Private Sub ListView1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView1.MouseDown

        On Error Resume Next
        Dim tPoint As System.Drawing.Point
        Dim tIndex As Integer

        ' MousePosition is in screen coordinates, so it is converted to client coordinates before
        ' the hit test.
        tPoint = ListView1.PointToClient(MousePosition)
        ' A press on blank space starts no drag.
        If ListView1.GetItemAt(tPoint.X, tPoint.Y) Is Nothing Then Exit Sub
        tIndex = ListView1.GetItemAt(tPoint.X, tPoint.Y).Index
        ' The item index travels as text and is read back with CInt in ListView1_DragDrop.
        ListView1.DoDragDrop(tIndex.ToString, DragDropEffects.Copy Or DragDropEffects.Move)

    End Sub

    Private Sub ListView1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ListView1.DragDrop

        On Error Resume Next

        ' Clears the order set by OnFavList_SortA, OnFavList_SortD or a column click, so Insert
        ' keeps the dropped position instead of placing the item by sort.
        ListView1.Sorting = SortOrder.None
        ListView1.ListViewItemSorter = Nothing

        Dim tOldIndex As Integer = CInt(e.Data.GetData(DataFormats.StringFormat).ToString())
        Dim tPoint As System.Drawing.Point
        Dim tNewIndex As Integer

        tPoint = ListView1.PointToClient(MousePosition)
        ' A drop on blank space below the rows moves the item to the end.
        tNewIndex = ListView1.Items.Count
        tNewIndex = ListView1.GetItemAt(tPoint.X, tPoint.Y).Index

        ' The dragged item lands just above the target row. Dragging from 1 onto 4 gives 3, and
        ' after index 1 is removed the target sits at 3, so Insert places the item before it.
        ' Dragging from 4 onto 1 needs no adjustment. A drop on blank space gives Count-1, the
        ' last slot after removal.
        If tOldIndex <> tNewIndex Then

            If tNewIndex > tOldIndex Then
                tNewIndex = tNewIndex - 1
            End If

            Dim tItem As ListViewItem = ListView1.Items(tOldIndex)
            ListView1.Items.RemoveAt(tOldIndex)
            ListView1.Items.Insert(tNewIndex, tItem)

            Edited()

        End If

    End Sub

    Private Sub Text1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text1.TextChanged

        Try
            Dim tLI As ListViewItem
            tLI = ListView1.FocusedItem
            ' String.Equals compares ordinally, so a case-only change such as lamp to Lamp counts
            ' as an edit even under Option Compare Text.
            If Not String.Equals(tLI.Text, Text1.Text) Then Edited()
            tLI.Text = Text1.Text
        Catch
        End Try

    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged

        Try
            Dim tLI As ListViewItem
            tLI = ListView1.FocusedItem
            ' Subitem 6 is the Description column. If there is no focused item, the access throws
            ' and the catch skips the update.
            If Not String.Equals(tLI.SubItems(6).Text, TextBox1.Text) Then Edited()
            tLI.SubItems(6).Text = TextBox1.Text
        Catch
        End Try

    End Sub

    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged

        Try
            Dim tLI As ListViewItem
            tLI = ListView1.FocusedItem
            ' This follows the same pattern for the Cost/Other column, which is subitem 7.
            If Not String.Equals(tLI.SubItems(7).Text, TextBox2.Text) Then Edited()
            tLI.SubItems(7).Text = TextBox2.Text
        Catch
        End Try

    End Sub

    Private Sub ListView1_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick

        ' The clicked column index goes to ListViewItemComparer. Setting it as ListViewItemSorter
        ' and calling Sort keeps that order until ListView1_DragDrop clears it.
        Dim tComparer As New ListViewItemComparer(e.Column)
        Me.ListView1.ListViewItemSorter = tComparer

        Me.ListView1.Sort()

    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked

        OnFavList_Del()

    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick

        OnOpenItem(Nothing, Nothing)

    End Sub

    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)

        OnOpenItem(Nothing, Nothing)

    End Sub

    Private Sub frmFavEdit_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

    End Sub

End Class
