' Wraps the Windows Forms folder, open and save dialogs in one class. Public entry points copy the
' title, filter, file name and initial directory into private fields, and the private helpers
' build a dialog from those fields, so the fields must be set before a helper runs. Another helper
' turns a list of extensions separated by ";" or "|" into description and pattern pairs for a
' dialog filter.
Imports System.Windows.Forms.Design

Class clsCommonDialog
    Inherits System.Windows.Forms.Design.FolderNameEditor

    Private jInitDir As String
    Private jTitle As String
    Private jFilter As String
    Private jFileName As String
    Private jIsSaveDialog As Boolean
    Private jIsMultiSelect As Boolean = False

    ''' <summary>
    ''' Returns whatever DirectoryPath holds after the dialog closes, whether the user confirmed or
    ''' cancelled.
    ''' </summary>
    Public Function GetDirBrowser(ByVal jTitle As String) As String
        Dim fld As New FolderNameEditor.FolderBrowser
        fld.Description = jTitle
        fld.ShowDialog()
        Return fld.DirectoryPath
    End Function

    Public Function SaveFilePicker(ByVal FileName As String, ByVal Title As String, _
                        Optional ByVal Filter As String = "All files (*.*)|*.*", _
                        Optional ByVal InitialDirectory As String = "") As String

        Dim lcFile As String = ""

        ' __GetFile2 reads these fields, so they must be assigned before it is called.
        jInitDir = InitialDirectory
        jTitle = Title
        jFilter = Filter
        jFileName = FileName

        Try
            ' An empty filter argument makes __GetFile2 keep filter index 1, which selects the
            ' first filter entry.
            lcFile = __GetFile2("", 0)
        Catch
            ' After an exception the message is shown and the empty string is returned.
            MessageBox.Show("An error occured while locating the file.", _
             "Error: OpenFilePicker()", Windows.Forms.MessageBoxButtons.OK, _
             Windows.Forms.MessageBoxIcon.Error)
        End Try

        Return lcFile
    End Function

    ''' <summary>
    ''' FileInfo resolves a relative name against the current directory, and the file does not need
    ''' to exist.
    ''' </summary>
    Public Function FullPath(ByVal cFileName As String) As String
        Dim PInfo As System.IO.FileInfo
        PInfo = New System.IO.FileInfo(cFileName)
        Return PInfo.FullName
    End Function

    Private Function __GetFile(ByVal tcFilter As String, _
                               ByVal tnFilterIndex As Integer) As String()

        Dim fReturn() As String
        Dim lnFilterIndex As Integer = 1
        ' A caller's filter index is used only when tcFilter is non-empty; otherwise the index
        ' stays at 1.
        If tcFilter.Length > 0 Then
            lnFilterIndex = tnFilterIndex
        End If

        Dim oOpen As New OpenFileDialog
        oOpen.Filter = jFilter
        oOpen.FilterIndex = lnFilterIndex
        oOpen.Multiselect = jIsMultiSelect
        oOpen.Title = jTitle
        oOpen.FileName = jFileName
        oOpen.RestoreDirectory = True
        oOpen.InitialDirectory = jInitDir
        ' Multiselect follows jIsMultiSelect, and FileNames holds every path the user selected.
        If oOpen.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
            fReturn = oOpen.FileNames
        End If

        Return fReturn

    End Function

    Private Function __GetFile2(ByVal tcFilter As String, _
                                ByVal tnFilterIndex As Integer) As String

        Dim fReturn As String = ""
        Dim lnFilterIndex As Integer = 1
        If tcFilter.Length > 0 Then
            lnFilterIndex = tnFilterIndex
        End If

        Dim oSave As New SaveFileDialog
        oSave.Filter = jFilter
        oSave.FilterIndex = lnFilterIndex
        oSave.Title = jTitle
        oSave.FileName = jFileName
        oSave.RestoreDirectory = True
        oSave.InitialDirectory = jInitDir
        ' On Cancel the empty string is returned unchanged.
        If oSave.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
            fReturn = oSave.FileName
        End If

        Return fReturn

    End Function
    Private Function __GetExtenstion(ByVal lcExtension As String) As String
        Dim Separator(1) As Char
        Dim lcTemp() As String
        Dim lcDesc As String
        Dim i As Integer
        Dim lcThisItem As String

        Separator(0) = ";"c
        Separator(1) = "|"c

        Dim sb As New Text.StringBuilder

        ' For example, "Text files (*.txt);txt;log" splits into three items and builds "|Text
        ' files (*.txt)|*.txt|*.log|*.log", with a leading "|".
        lcTemp = lcExtension.Split(Separator)
        lcDesc = ""
        For i = 0 To lcTemp.Length - 1
            lcThisItem = lcTemp(i).Trim()

            ' Only one pending description is held, so a second item containing "(" is treated as
            ' a pattern.
            If lcThisItem.IndexOf("(") >= 0 _
             And lcDesc.Length = 0 Then
                'Get the Description
                lcDesc = lcThisItem
            Else
                If lcThisItem.IndexOf(".") < 0 Then
                    lcThisItem = "*." + lcThisItem
                End If
                If lcDesc.Length = 0 Then
                    'Add Default Description
                    sb.Append("|" + lcThisItem)
                    sb.Append("|" + lcThisItem)
                Else
                    'Include User-Specified Text
                    sb.Append("|" + lcDesc)
                    sb.Append("|" + lcThisItem)
                End If
                ' A description applies only to the pattern right after it.
                lcDesc = ""
            End If
        Next

        Return sb.ToString()
    End Function

End Class
