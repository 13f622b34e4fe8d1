' Options dialog that copies the shared MySetting values into its controls on load and writes them
' back only through ApplyChanges, which the OK button (command2) calls before closing. Cancel
' (command1) closes without saving, and every close path clears IsOptionsOpen.
Imports System.ComponentModel
Public Class frmOptions
    ''' <summary>
    ''' Tab index to open on load; set it before showing the form.
    ''' </summary>
    Public MyPage As Integer = 0

    Private Sub command1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles command1.Click
        Me.Close()
    End Sub

    Private Sub frmOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' An out-of-range DefFileType or MyPage makes only its own line fail, so the remaining
        ' fields still load.
        On Error Resume Next
        ComboBox1.SelectedIndex = MySetting.DefFileType
        TextBox1.Text = MySetting.TemplateDIR
        TabControl1.SelectedIndex = MyPage
        TabControl1.TabPages(MyPage).Select()
        txtNotes.Text = "Temp files are located at: " & jTempPath
    End Sub

    Private Sub ApplyChanges()
        MySetting.DefFileType = ComboBox1.SelectedIndex
        ' The path is saved through AddBackSlash, and jConfigPath is then set to the same value so
        ' both match.
        MySetting.TemplateDIR = AddBackSlash(TextBox1.Text)
        jConfigPath = MySetting.TemplateDIR
    End Sub

    Private Sub command2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles command2.Click
        ApplyChanges()
        Me.Close()
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        fMain.jWindow_Refresh("", "")
    End Sub

    Private Sub Button10_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ApplyChanges()
        fMain.jWindow_Refresh("", "")
    End Sub

    Private Sub frmOptions_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' This runs however the form closes, whether through OK, Cancel or the window's close box.
        IsOptionsOpen = False
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        With FolderBrowserDialog1
            .Description = "Template Directory"
            ' The browser starts at the typed path, and Cancel leaves the text box unchanged.
            .SelectedPath = TextBox1.Text
            Dim result As DialogResult
            result = .ShowDialog(Me)
            If result = Windows.Forms.DialogResult.OK Then
                TextBox1.Text = .SelectedPath
            End If
        End With
    End Sub

End Class
