' Adds either a photometric file or its containing folder to the main window's favorites list. On
' load it takes the file passed to the constructor, or else the active MDI child's file, and
' stores the file path and folder path in the two option buttons' Tag properties. If neither
' source exists, it disables the inputs and the OK button. Saving can be triggered by the OK
' button or by Return in any of the three text boxes. It builds a ListViewItem, inserts it at the
' top of fMain.ListView2, sets fMain.FavEdited and closes. IsFavAdd is True from Load until the
' form closes.
Option Strict Off
Option Explicit On

Imports System.ComponentModel

Friend Class frmFavorite
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Path of the file to offer. An empty string makes Load fall back to the active MDI child.
    ''' </summary>
    Private MyIESFile As String


    Public Sub New(ByVal FileName As String)
        MyBase.New()
        MyIESFile = FileName
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub frmFavorite_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        IsFavAdd = True

        _Option1.Checked = True
        PanelEx2.Text = "Add a file or a directory of files to you favorites list."
        ' The constructor's file takes precedence over the active child's file. With neither,
        ' nothing can be selected.
        If MyIESFile <> "" Then
            ' The Tags carry the full paths that SaveFavorite reads. The option captions only show
            ' shortened forms.
            Dim thisFolder As String = AddBackSlash(System.IO.Path.GetDirectoryName(MyIESFile))
            _Option1.Text = "File: ...\" & System.IO.Path.GetFileName(MyIESFile)
            _Option2.Text = "Folder: " & thisFolder
            _Option1.Tag = MyIESFile
            _Option2.Tag = thisFolder
            Text1.Text = System.IO.Path.GetFileName(_Option1.Tag)
        ElseIf Not IsNothing(fMain.ActiveMdiChild) Then
            ' CType throws if the active child is not a frmMDIChild.
            Dim MyForm As frmMDIChild = CType(fMain.ActiveMdiChild, frmMDIChild)
            Dim thisFolder As String = AddBackSlash(System.IO.Path.GetDirectoryName(MyForm.MyIESFile))
            _Option1.Text = "File: ...\" & System.IO.Path.GetFileName(MyForm.MyIESFile)
            _Option2.Text = "Folder: " & thisFolder
            _Option1.Tag = MyForm.MyIESFile
            _Option2.Tag = thisFolder
            _Option1.Checked = True
            Text1.Text = System.IO.Path.GetFileName(_Option1.Tag)
        Else
            Text = Text & " (None Selected)"
            _Option1.Text = "File: None Selected"
            _Option1.Enabled = False
            _Option2.Text = "Folder: None Selected"
            _Option2.Enabled = False
            ' With _CMD1 disabled, SaveFavorite returns at once, so pressing Return in a text box
            ' saves nothing.
            _CMD1.Enabled = False
            Text1.Enabled = False
            TextBox1.Enabled = False
            TextBox2.Enabled = False
            Label2.Enabled = False
            Label1.Enabled = False
            Label4.Enabled = False
            Text1.Text = _Option1.Tag
            PanelEx2.Text = ""
        End If

	End Sub
	
	Private Sub SaveFavorite()
        ' The OK button's enabled state serves as the flag that a file or folder was found.
        If Not _CMD1.Enabled Then Exit Sub
        Dim f As String
		Dim li As ListViewItem
        li = New ListViewItem

        If _Option1.Checked Then
            Dim PA As New PhotomControl1.PhotomCtl
            f = _Option1.Tag
            ' If parsing fails, the error is reported and execution continues, so the entry is
            ' still added.
            Try
                PA.ParseFile(f, True, True)
                PA.RunCalculations(True, True)
            Catch
                ErrorHandle("Loading Favorite Request", Err.Description, "SaveFavorite")
            End Try
            li.ImageIndex = 0
			li.Tag = f
            ' The lamp column prefers LAMPCAT and uses LAMP only when LAMPCAT is empty.
            Dim LampInfo As String = PA.DataClass.KeyWords.LAMPCAT
            If LampInfo = "" Then LampInfo = PA.DataClass.KeyWords.LAMP
            ' Subitems go in a fixed column order: luminaire, lamp, CIE class, cutoff, NEMA type,
            ' then the two text boxes.
            li.Text = Text1.Text
            li.SubItems.Add(PA.DataClass.KeyWords.LUMINAIRE)
            li.SubItems.Add(LampInfo)
            li.SubItems.Add(PA.DataClass.Indoor.CIEClass)
            li.SubItems.Add(PA.DataClass.OutDoor.CutoffClassification)
            li.SubItems.Add(PA.DataClass.B.NemaTypeString)
            li.SubItems.Add(TextBox1.Text)
            li.SubItems.Add(TextBox2.Text)
            fMain.ListView2.Items.Insert(0, li)
            PA = Nothing

        ElseIf _Option2.Checked Then
            ' Folder tags are made to end in a backslash, so "C:\data" becomes "C:\data\".
            If Not _Option2.Tag.Trim.EndsWith("\") Then
                _Option2.Tag = Trim(_Option2.Tag) & "\"
            Else
                _Option2.Tag.Trim()
            End If
            ' Image index 1 marks a folder and 0 a file. Folder rows get "Folder" plus six blanks,
            ' giving seven subitems like file rows.
            li.ImageIndex = 1
            li.Text = Text1.Text
            li.Tag = _Option2.Tag
            li.SubItems.Add("Folder")
            li.SubItems.Add("")
            li.SubItems.Add("")
            li.SubItems.Add("")
            li.SubItems.Add("")
            li.SubItems.Add("")
            li.SubItems.Add("")
            fMain.ListView2.Items.Insert(0, li)
        End If
        ' Tells the main form that the favorites list has changed.
        fMain.FavEdited = True
        Me.Close()
	End Sub
	
	Private Sub Text1_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Text1.KeyUp
		If eventArgs.KeyCode = System.Windows.Forms.Keys.Return Then SaveFavorite()
	End Sub
	
	Private Sub _CMD2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _CMD2.Click
		Me.Close()
	End Sub
	
	Private Sub _CMD1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _CMD1.Click
		SaveFavorite()
	End Sub
	
	Private Sub _Option1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _Option1.CheckedChanged
		If _Option1.Checked Then
			Text1.Text = System.IO.Path.GetFileName(_Option1.Tag)
		End If
	End Sub
	
	Private Sub _Option2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _Option2.CheckedChanged
		If _Option2.Checked Then
            ' The folder option defaults the name to the full folder path, while the file option
            ' uses only the file name.
            Text1.Text = _Option2.Tag
		End If
	End Sub

    Private Sub frmFavorite_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Clears the flag set in Load whether the form closes after saving or through Cancel.
        IsFavAdd = False
    End Sub

    Private Sub TextBox1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyUp
        If e.KeyCode = Keys.Return Then
            SaveFavorite()
        End If
    End Sub

    Private Sub TextBox2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox2.KeyUp
        If e.KeyCode = Keys.Return Then
            SaveFavorite()
        End If
    End Sub
End Class
