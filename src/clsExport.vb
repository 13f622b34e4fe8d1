' Exports a generated report and its supporting files to places the user picks: a web copy with a
' stylesheet and images, a Word document, an Outlook message or a plain file copy. It also
' attaches a header picture to a report window and copies a report view to the clipboard. Each
' method stands alone but reads shared program state: fMain for dialogs and the status progress
' bar, MySetting for the last export folder, and the temp folders jTempPath and jTempPathImg where
' report images live. Most failures are reported through ErrorHandle rather than thrown to the
' caller.
Imports System.IO
Imports lib_jCTL100c
Imports SHDocVw
Imports System.Windows.Forms
Imports DevComponents.DotNetBar


Public Class clsExport

    ''' <summary>
    ''' Copies the report file to an HTML destination, then builds an images folder beside it
    ''' holding the stylesheet and the temp images that belong to this report. When nHTMLOutPut is
    ''' empty the user picks the destination in a save dialog; a cancelled dialog yields an empty
    ''' name and the method exits. Any runtime error, including the one raised for identical paths,
    ''' jumps to L0, where it is reported and the progress bar is reset.
    ''' </summary>
    Sub ExportAsHtml(ByVal nFileOutPut As String, Optional ByVal nHTMLOutPut As String = "")
        On Error GoTo L0

        ' The status bar progress item is stepped once per temp image in the copy loop below.
        Dim AppBar As ProgressBarItem = fMain.DM.Bars("barStatus").Items("Progress")

        'If no report file, then return
        If File.Exists(nFileOutPut) = False Or nFileOutPut = "" Then
            MessageBox.Show("Report not available to export." & vbCrLf & "File: " & nFileOutPut, "Export As HTML...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim htmFile As String
        If nHTMLOutPut = "" Then
            Dim jChoice As New clsCommonDialog
            Dim NoExt As String = Path.GetFileNameWithoutExtension(nFileOutPut)
            ' The suggested name is the report name without extension, and the dialog starts in
            ' the last export folder.
            htmFile = jChoice.SaveFilePicker(NoExt, "Select or Type a Report Name...", "Web files (*.htm)|*.htm", MySetting.LastExportPath)
            jChoice = Nothing
        Else 'output html is specified
            htmFile = nHTMLOutPut
        End If

        Cursor.Current = Cursors.WaitCursor

        If htmFile = "" Then
            Exit Sub
        End If

        ' Paths are compared case-insensitively, as Windows file names are. Copying a file onto
        ' itself would delete the source at the File.Delete below.
        If nFileOutPut.ToUpper() = htmFile.ToUpper() Then
            Err.Raise(810, "ExportAsHTML", "Report source and destination cannot be the same.")
        End If

        ' Stored before the copy, so the next dialog opens in this folder even if a later step
        ' fails.
        MySetting.LastExportPath = System.IO.Path.GetDirectoryName(htmFile)

        ' File.Copy without overwrite throws when the target exists, so an older export is removed
        ' first.
        If File.Exists(htmFile) = True Then File.Delete(htmFile)
        File.Copy(nFileOutPut, htmFile)

        'Copy css style file if not already there
        Directory.CreateDirectory(Path.GetDirectoryName(htmFile) & "\images\")
        ' CreateDirectory above does nothing if the folder already exists, and it must run before
        ' any copy into images.
        Dim cssFile As String = Path.GetDirectoryName(htmFile) & "\images\ReportStyle.css"
        ' An existing stylesheet at the destination is kept, so reports exported to one folder
        ' share it and any local edits survive.
        If File.Exists(cssFile) = False Then
            File.Copy(jConfigPath & MySetting.ReportStyleFile, cssFile, True)
        End If

        'Copy supporting files over
        Dim jCount As Integer = System.IO.Directory.GetFiles(jTempPathImg).Length

        ' With no temp images at all the method returns here, which also skips the header image
        ' copy below.
        If jCount <= 0 Then
            Exit Sub
        End If

        fMain.Panel1("Exporting " & jCount & " Files...")
        ' The maximum counts every temp image, not only this report's, because the loop steps once
        ' per file whether or not it matches.
        AppBar.Maximum = jCount
        AppBar.Step = 1
        Dim source As String
        Dim target As String

        ' Images are matched by name prefix. A report named Lamp_rep.htm gives the prefix Lamp, so
        ' Lamp_0.png is copied and Other_0.png is not. Every _rep in the name is removed, and the
        ' StartsWith test is case-sensitive.
        Dim prefix As String = Path.GetFileNameWithoutExtension(nFileOutPut)
        prefix = prefix.Replace("_rep", "")

        For Each source In System.IO.Directory.GetFiles(jTempPathImg)
            ' DoEvents keeps the window painting and the progress bar moving during long copies.
            Application.DoEvents()
            AppBar.Text = AppBar.Value
            AppBar.PerformStep()

            If Path.GetFileNameWithoutExtension(source).StartsWith(prefix) Then

                target = AddBackSlash(System.IO.Path.GetDirectoryName(htmFile)) & "images\" & System.IO.Path.GetFileName(source)
                If File.Exists(target) = True Then File.Delete(target)
                FileCopy(source, target)
            End If
        Next

        AppBar.Value = 0

        'Copy imported image over
        If IsNothing(MySetting.ReportImage) = False Then
            Dim ImgOrg As String = jTempPathImg & "Header.png"
            FileCopy(ImgOrg, Path.GetDirectoryName(htmFile) & "\images\Header.png")
        End If

L0:
        ' Reached on normal completion as well as after an error; only a nonzero Err.Number is
        ' reported.
        If Err.Number <> 0 Then
            ErrorHandle("Error exporting as web document.", Err.Description, Err.Source)
            AppBar.Value = 0
            AppBar = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Opens Word through late binding, adds a blank document and fills it with the text currently
    ''' on the clipboard. The report file only gates entry: a blank or missing name shows a message
    ''' and leaves through L0. Any failure creating or driving Word is reported as Word not being
    ''' installed.
    ''' </summary>
    Sub ExportAsDoc(ByVal nFilename As String)

        If Not File.Exists(nFilename) Or nFilename = "" Then
            MessageBox.Show("Report not available to export." & vbCrLf & "File: " & nFilename, "Export As Word Doc...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            GoTo L0
        End If

        'Begin export thru msword
        Dim fChoice As New clsCommonDialog
        Dim n As String = Path.GetFileNameWithoutExtension(nFilename)
        Dim MwIsoFilename As String = jTempPath & n & ".htm"

        Dim MwFilenameTemp As String = jTempPath & n & "_word.doc"

        Cursor.Current = Cursors.AppStarting

        Try
            Application.DoEvents()
            Dim oWord, oDoc
            ' CreateObject needs Word registered for COM, and calls on oWord and oDoc are resolved
            ' at run time.
            oWord = CreateObject("Word.Application")

            oWord.visible = True

            oWord.showme()
            oDoc = oWord.Documents.Add()
            oDoc.activate()
            Application.DoEvents()

            Dim objData As IDataObject
            objData = Clipboard.GetDataObject()

            ' Only the plain-text clipboard format is read, so formatting is not carried into the
            ' document.
            oDoc.content = objData.GetData(DataFormats.StringFormat)
        Catch
            ErrorHandle("System cannot find MS Word installed on this machine.", Err.Description, "")
            GoTo L0
        End Try
        Exit Sub
' Shared exit for the failure paths that restores the default cursor.
L0:
        Try

        Catch
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub


    ''' <summary>
    ''' Lets the user pick an image, copies it into the temp images folder with _0 added to its
    ''' name, and records the original path and a relative src on the child window before refreshing
    ''' the view. For example, C:\Pics\logo.png is copied to jTempPath\images\logo_0.png, and
    ''' MyPictureSrc becomes images\logo_0.png.
    ''' </summary>
    Sub AddPicture(ByVal f As frmMDIChild)
        Dim filename As String = f.MyIESFile
        Dim NoExt As String = Path.GetFileNameWithoutExtension(filename)
        Dim jStatus As DialogResult
        Dim isFile As String

        'Set up graphic file dialog
        With fMain.OpenFileDialog1
            .Title = "Locate Graphic File..."
            .Multiselect = False
            .InitialDirectory = MySetting.LastExportPath
            .Filter = "Image File(*.png)|*.png; PNG |Image File(*.jpg)|*.jpg|Image File(*.jpeg)|*.jpeg|Image File(*.gif)|*.gif|Bitmap File(*.bmp)|*.bmp| All Files(*.*)|*.*"
            .AddExtension = True
            jStatus = .ShowDialog(fMain)
            isFile = .FileName

        End With

        ' Any dialog result other than Cancel is treated as a chosen file.
        If jStatus <> Windows.Forms.DialogResult.Cancel Then
            f.MyPicture = isFile
            Dim nwfilename As String = jTempPath & "images\" & Path.GetFileNameWithoutExtension(isFile) & "_0" & Path.GetExtension(isFile)
            ' Deleted first because File.Copy will not overwrite, so a new pick with the same name
            ' replaces the earlier copy.
            If File.Exists(nwfilename) Then File.Delete(nwfilename)
            File.Copy(isFile, nwfilename)
            f.MyPictureSrc = "images\" & Path.GetFileName(nwfilename)
            fMain.jWindow_Refresh("", "")
            Application.DoEvents()
            MySetting.LastExportPath = Path.GetDirectoryName(isFile)
            fMain.bImage2.Enabled = True
        End If

        f = Nothing
    End Sub

    ''' <summary>
    ''' Creates an Outlook mail whose subject names the report and whose HTML body is the text of
    ''' the temp file jTempPath\&lt;name&gt;.htm, passed through the clipboard. That temp file must
    ''' already exist; a read failure lands in the Catch and is reported as Outlook being missing.
    ''' </summary>
    Sub ExportAsEmail(ByVal nFilename As String, IsAttached As Boolean)

        Dim n As String = Path.GetFileNameWithoutExtension(nFilename)
        Dim MwIsoFilename As String = jTempPath & n & ".htm"

        Cursor.Current = Cursors.AppStarting
        Application.DoEvents()
        Try
            Dim oApp, oMsg
            oApp = CreateObject("Outlook.Application")

            ' Item type 0 is a mail item in Outlook's object model.
            oMsg = oApp.CreateItem(0)

            oMsg.Subject = "Photometrics Report: " & n

            IsAttached = False
            If IsAttached Then
                oMsg.Body = "Attached are the following photometric files: " & Path.GetFileName(nFilename)
                oMsg.Body = oMsg.Body & vbCrLf & vbCrLf
                oMsg.Attachments.Add(MwIsoFilename)
                oMsg.Attachments.Add(nFilename)
                oMsg.Display()
            Else
                ' Body format 2 is HTML, so the htmlBody set below is rendered rather than shown
                ' as markup.
                oMsg.bodyformat = 2
                ' True keeps the data on the clipboard after the program exits, and it replaces
                ' whatever the clipboard held before.
                Clipboard.SetDataObject(File.ReadAllText(MwIsoFilename), True)
                Application.DoEvents()
                Dim objData2 As IDataObject
                objData2 = Clipboard.GetDataObject()
                oMsg.Display()
                Application.DoEvents()
                oMsg.htmlBody = objData2.GetData(DataFormats.StringFormat)
            End If

        Catch
            ErrorHandle("System cannot find MS Outlook installed on this machine.", Err.Description, "")
        End Try
        Try

        Catch
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

#Region "Clipboard commands"
    ''' <summary>
    ''' Attaches the given file to a new Outlook message and shows it, so the user finishes and
    ''' sends it; nothing is sent automatically. Blank or missing files are rejected with a message
    ''' before Outlook is started.
    ''' </summary>
    Sub SendToEmail(ByVal nFilename As String)

        If nFilename = "" Then
            MessageBox.Show("You must first select a file or open a report window before using this feature.", "Send To Clipboard", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        ElseIf Not File.Exists(nFilename) Then
            MessageBox.Show("File does not exist, the file may have been moved, deleted, or renamed.", "Send To Clipboard", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Cursor.Current = Cursors.AppStarting
        Application.DoEvents()
        Try
            Dim oApp, oMsg
            oApp = CreateObject("Outlook.Application")

            oMsg = oApp.CreateItem(0)

            oMsg.Subject = "Photometric File(s)"

            oMsg.Body = "Attached is the photometric file: " & Path.GetFileName(nFilename)

            oMsg.Body = oMsg.Body & vbCrLf & vbCrLf
            oMsg.Attachments.Add(nFilename)
            oMsg.Display()

        Catch
            ErrorHandle("Error starting MS Outlook. Check outlook version and consult support if problem persists.", Err.Description, "")
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Copies the file to a location chosen in a save dialog, deleting and replacing any existing
    ''' file at that destination.
    ''' </summary>
    Sub SendToFolder(ByVal nFilename As String)

        If nFilename = "" Then
            MessageBox.Show("You must first select a file or open a report window before using this feature.", "Send To Clipboard", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        ElseIf Not File.Exists(nFilename) Then
            MessageBox.Show("File does not exist, the file may have been moved, deleted, or renamed.", "Send To Clipboard", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        'Build filter strings for open/save dialogs
        Dim fldrFilter As String
        ' The first filter entry is the one selected by default, so the preferred photometric
        ' format is listed first.
        If MySetting.DefFileType = clsGlobal.GeneralTypes.jIES Then 'ies first
            fldrFilter = "IES Files(*.ies)|*.ies; IES | EULUMDAT Files(*.ldt)|*.ldt| All Files(*.*)|*.*"
        Else
            fldrFilter = "EULUMDAT Files(*.ldt)|*.ldt | IES Files(*.ies)|*.ies; IES | All Files(*.*)|*.*"
        End If

        With fMain.SaveFileDialog1
            .Title = "Save File As..."
            .InitialDirectory = MySetting.LastExportPath
            .Filter = fldrFilter
            .AddExtension = True
            .FileName = Path.GetFileName(nFilename)
            'Show dialog and retrieve selected file.
            Dim jStatus As DialogResult
            ' A dialog failure is reported and ends the method before any copy.
            Try
                jStatus = .ShowDialog(fMain)
            Catch
                ErrorHandle("A file I/O error occured", Err.Description, "SendToFolder")
                Exit Sub
            End Try

            Dim jFileDest As String = .FileName
            If jStatus <> DialogResult.Cancel Then

                If File.Exists(jFileDest) Then
                    Try
                        File.Delete(jFileDest)
                        File.Copy(nFilename, jFileDest)
                    Catch
                        ErrorHandle("Cannot copy the selected file.", Err.Description, "SendToFolder")
                    End Try
                Else
                    Try
                        File.Copy(nFilename, jFileDest)
                    Catch
                        ErrorHandle("Cannot copy the selected file.", Err.Description, "SendToFolder")
                    End Try
                End If

                ' The folder is remembered even when the copy above failed.
                MySetting.LastExportPath = Path.GetDirectoryName(jFileDest)
            End If

        End With
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Selects everything in the active child's browser control and then copies it, so the
    ''' clipboard holds the rendered report. The select-all must come first because copy acts on the
    ''' current selection. If there is no active MDI child, or it is not a frmMDIChild, the error
    ''' goes to L0.
    ''' </summary>
    Sub SelectAllHTMLCopy()
        On Error GoTo L0
        Cursor.Current = Cursors.WaitCursor

        Dim f As frmMDIChild = fMain.ActiveMdiChild

        'Select All text window.
        f.AxWebBrowser1.ExecWB(OLECMDID.OLECMDID_SELECTALL, OLECMDEXECOPT.OLECMDEXECOPT_DODEFAULT)

        'Copy selected text to clipboard.
        f.AxWebBrowser1.ExecWB(OLECMDID.OLECMDID_COPY, OLECMDEXECOPT.OLECMDEXECOPT_DODEFAULT)

        Cursor.Current = Cursors.Default

        Exit Sub
L0:
        ErrorHandle("Error copying data to clipboard.", Err.Description, "")
    End Sub
#End Region

End Class
