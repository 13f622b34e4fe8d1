' Holds the program's shared state as public module fields (feature flags, paths built from the
' startup and common application data folders, open-window flags, the main form and the plugin)
' and the command layer that acts on it. MenuClick turns a button or menu key string into a call
' on the main form, a new dialog, the active report window's embedded browser, or the loaded
' plugin. Report commands reach the active MDI child through fMain, so fMain must be assigned
' before any command runs. RegisteredProduct and ErrorHandle are the methods that check fMain for
' Nothing, and both move their work onto the main window's thread when called from another thread.
' HTML export is gated by RegisteredProduct, and most other failures are either reported through
' ErrorHandle or swallowed.
Imports Plugin.Interfaces

Module Module1

#Region "Feature Flags"
    ''' <summary>
    ''' Read by RegisteredProduct: while True, each gated command shows the registration notice and
    ''' is refused; when False, the check returns True without showing anything.
    ''' </summary>
    Public regDemo As Boolean = True              '--If false, disables all checks inside program
    Public regMaxReportCount As Long = 25         '--if > 0, will limit max reports shared
    Public regReportCount As Long = 25            '--Intial count value for reports shared
    Public IsAcuityVersion As Boolean = False
#End Region

#Region "Main Application Definitions"
    Public HadCmdArgs As Boolean = False
    Public sMode_Int As Object = 1           '--Smode set to 0==Release, 1=Debug
    Public jWebSite As String = "http://www.vendor.example"
    Public jWebSitePurchase As String = "http://www.vendor.example/Purchase.html"
    Public AppEnd As Boolean = False         '--Added to fix bug if non resizeable window closed with keyboard
    Public NewReportStyle As Boolean = False '--use new format and some code changes for new reports -- DO NOT CHANGE

#End Region

#Region "Variable Definitions"

    Public MySetting As New AppSettings
    Public RepSetting As New ReportSettings  '--Moved public location added 5-9-2012
    Public MainCaption As String = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileDescription & " " & CStr(FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileMajorPart) & "." & CStr(FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileMinorPart) & "." & CStr(FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileBuildPart) '--"PhotomPro 1.3.16"
    Public TemplateIndex As Integer = 0       '--New template storage added 6/4/2012

    Public glbOpacity As Single = 0.8F
    Public PicEXT As String = ".Png"          '--default image type        

    Public jDistTag As String = "FT"          '--Default distance measure
    Public jIllumTag As String = "FC"         '--Default illuminance measure

    ''' <summary>
    ''' Application.StartupPath has no trailing backslash, so one is appended here, and the config,
    ''' web, samples and registration paths below can be plain concatenations: a startup folder of
    ''' C:\App gives C:\App\config\Templates.xml.
    ''' </summary>
    Public jAppPath As String = Application.StartupPath & "\"
    ''' <summary>
    ''' AddBackSlash normalises the special folder path before the folder name is appended, so the
    ''' result always ends in a backslash and the temp paths below can be appended directly.
    ''' </summary>
    Public jAppDataPath As String = AddBackSlash(System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData)) & "PhotometricsPro\"  '--new location for project
    Public TemplateFile As String = jAppPath & "config\Templates.xml"
    Public FavoriteFile As String = jAppPath & "config\Favorites.xml"   '--added for favorites file
    Public LocalReportFile As String = jAppPath & "config\LocalizedContent.txt" 'file fore localized content in reports
    Public StartPage As String = jAppPath & "web\Start.htm"
    Public RegFile As String = jAppPath & "PhotomPro.bin"
    ''' <summary>
    ''' Module fields initialise in declaration order, so these must stay below jAppDataPath; above
    ''' it they would read Nothing and become the relative path "temp\".
    ''' </summary>
    Public jTempPath As String = jAppDataPath & "temp\"            '--new location
    Public jTempPathImg As String = jAppDataPath & "temp\images\"  '--new location
    Public jSamplePath As String = jAppPath & "samples\"
    Public MyPath As String                   '--General purpose path var

#End Region

#Region "Switch Definitions"
    Public IsHelp As Boolean
    Public IsOptions As Boolean
    Public IsFavAdd As Boolean
    Public IsIsoDialog As Boolean
#End Region

#Region "Object Definitions"
    ''' <summary>
    ''' Almost every command dereferences this without a check, so it must be assigned before
    ''' MenuClick or the On* handlers are called.
    ''' </summary>
    Public fMain As frmMain
    Public fIsoFC As frmIsoViewer
    Public objHost As IHost
    ''' <summary>
    ''' When Nothing, the three plugin buttons in MenuClick do nothing.
    ''' </summary>
    Public IPlug As Plugin.Interfaces.IPlugin
#End Region

#Region "User Variables"

    ''' <summary>
    ''' The file that mail, send-to-folder, add-favorite and save-as act on; it is passed to them as
    ''' it stands, even when empty.
    ''' </summary>
    Public jSelectedIESFile As String
    Public jMyCaption As String
    ''' <summary>
    ''' The file that the source and ISO commands open; the source command exits early when this is
    ''' empty or Nothing, because VB string comparison treats Nothing as "".
    ''' </summary>
    Public jMyIESFile As String
    Public jMyHTMLFile As String
    Public jMyTemplate As String
    Public jMyPicture As String
    Public CurrentReport As String
    Public WantLargeIsoChart As Boolean '--the iso viewer asks for the large iso chart in the next report
    Public IsHelpCenter As Boolean
    Public IsReportOpen As Boolean
    Public IsOptionsOpen As Boolean
    Public IsSearchOpen As Boolean

    Public jConfigPath As String            '--Not used at this time
    Public ProgWidth As Double
    Public jQuicklinks(5) As String   '--Temporary variable not required

#End Region

#Region "Module Level Methods"

    ''' <summary>
    ''' Dispatches on the exact key string, and an unmatched key does nothing. Several keys share
    ''' one action (the two clear-files keys, bISO1 and bISO2, bOpen and the bPrint family mapping
    ''' to the private handlers), so toolbar and menu entries can drive the same code.
    ''' </summary>
    Public Sub MenuClick(ByVal Item As String)
        Select Case Item
            Case "bOpen"
                fMain.OnOpenFile(Nothing, Nothing)
            Case "bOpen2"
                fMain.jAddDirectoryList("", True)
            Case "bClearFiles"
                fMain.ListView1.Items.Clear()
            Case "bClearFiles2"
                fMain.ListView1.Items.Clear()
            Case "bClearSearch"
                fMain.jSearchContent_Clear()
            Case "bToMail"
                Dim mail As New clsExport
                mail.SendToEmail(jSelectedIESFile)
                mail = Nothing
            Case "bSendToFolder"
                Dim Send As New clsExport
                Send.SendToFolder(jSelectedIESFile)
                Send = Nothing
            ' Shows the reports dialog modally on the page last used in the main panel; the wait
            ' cursor stays until the dialog closes.
            Case "bReports"
                Cursor.Current = Cursors.WaitCursor
                IsReportOpen = True
                Dim rep As New frmReports
                rep.MyPage = MySetting.MainLastPanelIndex
                rep.StartPosition = FormStartPosition.CenterScreen
                rep.ShowDialog(fMain)
                Cursor.Current = Cursors.Default
            Case "bReport1"
                fMain.ContextShowReport(Nothing, Nothing)
            Case "bSource1"
                fMain.ContextShowSource(Nothing, Nothing)
            Case "bISO1"
                fMain.ContextShowISO(Nothing, Nothing)
            Case "bISO2"
                fMain.ContextShowISO(Nothing, Nothing)
            Case "bFavAdd1"
                fMain.ContextAddFavorite(Nothing, Nothing)
            Case "bRefresh"
                ' The direct cast throws when the active child is not a frmMDIChild; that
                ' exception, and any from RefreshReport, is swallowed by the empty Catch.
                If Not IsNothing(fMain.ActiveMdiChild) Then
                    Try
                        Dim MyW As frmMDIChild = fMain.ActiveMdiChild
                        MyW.RefreshReport()
                    Catch ex As Exception

                    End Try
                End If
            Case "bRefreshAll"
                Try
                    ' Each child is cast to frmMDIChild as the loop reaches it, so a child of
                    ' another form type throws, the Catch swallows it, and children after it are
                    ' not refreshed. Only jReport children get the current template name before
                    ' refreshing.
                    For Each child As frmMDIChild In fMain.MdiChildren
                        If child.MyReportType = frmMDIChild.ReportType.jReport Then
                            child.MyTemplate = MySetting.TemplateName
                            child.RefreshReport()
                        End If
                    Next
                Catch ex As Exception

                End Try
            Case "bSearch"
                ' Guard against opening a second search window: the flag is set before the window
                ' is shown, so a repeated bSearch while it is True returns at once.
                If IsSearchOpen Then Exit Sub
                IsSearchOpen = True
                fMain.Tabs_Change(2)
                fMain.m_Search = New frmSearch(fMain.FileSearch)
                fMain.m_Search.Owner = fMain
                fMain.m_Search.StartPosition = FormStartPosition.CenterScreen
                fMain.m_Search.ShowInTaskbar = False
                fMain.m_Search.Show()
                Try
                    fMain.m_Search.txtSearchtext.Focus()
                Catch ex As Exception
                    'bug 1962 - protect from supress stack error
                End Try

            Case "bSource"
                If jMyIESFile = "" Then Exit Sub
                fMain.jWindow_Open(jMyIESFile, frmMain.jRepTypes.jFileSource, False, "", "")
            Case "bISO"
                fMain.jIsoView_Show(jMyIESFile)
            Case "bExport"
                OnExportHTML(Nothing, Nothing)   '--new sub added
            Case "bImage1"
                OnImageInsert(Nothing, Nothing)
            Case "bImage2"
                OnImageRemove(Nothing, Nothing)
            Case "bCopy1"
                OnCopySelected(Nothing, Nothing)
            Case "bCopy2"
                OnCopyAll(Nothing, Nothing)
            Case "bFavOpen"
                fMain.Tabs_Change(1)
            Case "bAdd1"
                If Not IsNothing(IPlug) Then IPlug.ButtonPress1(fMain)
            Case "bAdd2"
                If Not IsNothing(IPlug) Then IPlug.ButtonPress2(fMain)
            Case "bAdd3"
                If Not IsNothing(IPlug) Then IPlug.ButtonPress3(fMain)
            Case "bAddin"
                Dim Plugin As New frmPlugin
                Plugin.ShowDialog(fMain)
            Case "bArrange_V"
                fMain.jChangeLayout(MdiLayout.TileVertical)
            Case "bArrange_H"
                fMain.jChangeLayout(MdiLayout.TileHorizontal)
            Case "bArrange_C"
                fMain.jChangeLayout(MdiLayout.Cascade)
            Case "bArrange"
                fMain.jChangeLayout(MySetting.MainChildState)
            Case "bMaxWindows"
                ' Toggles the stored setting first and then mirrors it onto the button, so the
                ' checked state always matches MySetting after the click.
                MySetting.MainMaxReport = Not MySetting.MainMaxReport
                fMain.bMaxWindows.Checked = MySetting.MainMaxReport
            Case "bCloseAll"
                ' MdiChildren returns an array, so closing children inside the loop does not
                ' disturb the enumeration.
                For Each Chld As Form In fMain.MdiChildren
                    Chld.Close()
                Next
            Case "bFavAdd"
                Dim FavAdd As New frmFavorite(jSelectedIESFile)
                FavAdd.StartPosition = FormStartPosition.CenterParent
                FavAdd.ShowDialog(fMain)
            Case "bFavEdit"
                Dim FavEdit As New frmFavEdit
                FavEdit.StartPosition = FormStartPosition.CenterParent
                ' Unlike bFavEdit2, the dialog is created outside the Try, so only errors raised
                ' while it is shown are swallowed.
                Try
                    FavEdit.ShowDialog(fMain)
                Catch ex As Exception

                End Try

            Case "bFavEdit2"
                Try
                    Dim FavEdit As New frmFavEdit
                    FavEdit.StartPosition = FormStartPosition.CenterParent
                    FavEdit.ShowDialog(fMain)
                Catch ex As Exception

                End Try

            Case "bPrint"
                OnPrint(Nothing, Nothing)
            Case "bPrintPreview"
                OnPrintPreview(Nothing, Nothing)
            Case "bPageSetup"
                OnPrintSetup(Nothing, Nothing)
            Case "bCombo"
                fMain.jLinkSelect()
            Case "bSaveAs"
                Dim Save As New frmSaveAs
                Save.StartPosition = FormStartPosition.CenterParent
                Save.MyFile = jSelectedIESFile
                Save.ShowDialog(fMain)
            Case "bOptions"
                ' Same guard pattern as bSearch: while IsOptionsOpen is True, further bOptions
                ' clicks are ignored.
                If IsOptionsOpen Then Exit Sub
                IsOptionsOpen = True
                Dim Options As New frmOptions
                Options.Owner = fMain
                Options.StartPosition = FormStartPosition.CenterScreen
                Options.ShowInTaskbar = False    '--new option
                Try
                    Options.ShowDialog(fMain)
                Catch ex As Exception

                End Try

            Case "bAbout"
                ' While IsHelpCenter is True, the about dialog is not opened.
                If IsHelpCenter = True Then Exit Sub       '--Prevent inputs too quickly
                Dim About As New frmAbout
                About.Owner = fMain
                About.StartPosition = FormStartPosition.CenterParent
                About.ShowDialog(fMain)
            Case "bHelp"
                fMain.jShowHelp()
            Case "bWebsite"                                '--Added fix for Vista
                Try
                    System.Diagnostics.Process.Start(jWebSite)
                Catch ex As Exception

                End Try

            Case "bUpdates"                                '--Added fix for Vista
                Try
                    System.Diagnostics.Process.Start(jWebSite & "\downloads.html")
                Catch ex As Exception

                End Try

            Case "bReg" '-added 9-27-2012
                Dim reg As New frmRegister
                ' Shows the registration notice directly with fixed text, independent of regDemo.
                reg.ShowWarnings("Evaluation Version", "Evaluation Version", False)
            Case "bTaskVisible"
                MySetting.MainTaskPane = Not MySetting.MainTaskPane
                fMain.ShowTaskPane(MySetting.MainTaskPane)
            Case "bExit"
                fMain.Close()
        End Select
    End Sub

    ''' <summary>
    ''' Returns whether a gated command may proceed. From another thread, once fMain has a handle,
    ''' Invoke runs the same check synchronously on the UI thread and its Object result is converted
    ''' back to Boolean.
    ''' </summary>
    Public Function RegisteredProduct(ByVal Caption As String, ByVal mes As String, Optional ByVal CanKill As Boolean = False) As Boolean
        ' A report thread's notice is shown on the main window's thread, as ErrorHandle's message.
        If fMain IsNot Nothing AndAlso fMain.IsHandleCreated AndAlso fMain.InvokeRequired Then Return fMain.Invoke(New Func(Of String, String, Boolean, Boolean)(AddressOf RegisteredProduct), Caption, mes, CanKill)
        If regDemo Then
            Dim ErrorMessage As New frmRegister
            ErrorMessage.ShowWarnings(Caption, mes, CanKill)
        Else
            Return True
        End If
        ' Only reached when regDemo is True, after the notice has been shown, so the result here
        ' is always False.
        Return Not (regDemo)
    End Function

    Public Sub ErrorHandle(ByVal MyDesc As String, Optional ByVal ERRDesc As String = "", Optional ByVal ERRSource As String = "")
        ' A report thread's message is posted to the main window's thread (under Mono a window made
        ' on another thread can hang the program); once the main window is gone, nothing is shown.
        If fMain IsNot Nothing AndAlso (fMain.InvokeRequired OrElse fMain.IsDisposed) Then
            If fMain.IsHandleCreated Then fMain.BeginInvoke(New Action(Of String, String, String)(AddressOf ErrorHandle), MyDesc, ERRDesc, ERRSource)
            Return
        End If
        ' Mid is 1-based, so a 350-character source keeps its first 200 characters.
        If ERRSource.Length > 200 Then ERRSource = Mid(ERRSource, 1, 200)
        ' When a part is empty, its variable stays Nothing and concatenates as an empty string, so
        ' that line is simply left out of the message.
        Dim MySource As String
        If ERRSource <> "" Then MySource = vbCrLf & "Source: " & ERRSource
        Dim MyDetail As String
        If ERRDesc <> "" Then MyDetail = vbCrLf & "More: " & ERRDesc
        ' MyDetail starts with its own line break, so a detail line follows a blank line: MyDesc
        ' "X" with ERRDesc "Y" shows "Description: X", an empty line, then "More: Y".
        MessageBox.Show("An error was encountered." & vbCrLf & "Description: " & MyDesc & vbCrLf & MyDetail & MySource, MainCaption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub

    ''' <summary>
    ''' Trims whitespace from both ends before checking, so "C:\Data " becomes "C:\Data\" and
    ''' "C:\Data\ " becomes "C:\Data\"; an empty string becomes "\" and Nothing throws on Trim.
    ''' </summary>
    Public Function AddBackSlash(ByVal cPath As String) As String

        'Function to add a back slash to a full filepath

        If cPath.Trim.EndsWith("\") Then 'If backslash already last character, do nothing
            AddBackSlash = cPath.Trim
        Else  'If it is not, add backslash to end of filepath
            AddBackSlash = cPath.Trim & "\"
        End If

    End Function

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Has no active-child check: with no child, the call on Nothing throws inside the Try and the
    ''' failure is reported as a print error rather than ignored.
    ''' </summary>
    Private Sub OnPrint(ByVal sender As Object, ByVal e As System.EventArgs)
        Cursor.Current = Cursors.WaitCursor
        Try
            Dim MyW As frmMDIChild = fMain.ActiveMdiChild
            MyW.AxWebBrowser1.ExecWB(SHDocVw.OLECMDID.OLECMDID_PRINT, SHDocVw.OLECMDEXECOPT.OLECMDEXECOPT_PROMPTUSER)
        Catch ex As Exception
            ' Inside a Catch, Err.Description holds the caught exception's message, so it is the
            ' same text as ex.Message.
            ErrorHandle("Print feature detected an error." & vbCrLf & vbCrLf & "IE may not be responding correctly.", Err.Description)
        End Try
        ' Set after the Try so the cursor is restored whether or not printing failed.
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub OnPrintPreview(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Returns quietly with no active child, where OnPrint would report an error.
        If IsNothing(fMain.ActiveMdiChild) Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        Try
            Dim MyW As frmMDIChild = fMain.ActiveMdiChild
            MyW.AxWebBrowser1.ExecWB(SHDocVw.OLECMDID.OLECMDID_PRINTPREVIEW, SHDocVw.OLECMDEXECOPT.OLECMDEXECOPT_PROMPTUSER)
            MyW = Nothing
        Catch ex As Exception
            ErrorHandle("Print feature detected an error." & vbCrLf & vbCrLf & "IE may not be responding correctly.", Err.Description)
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub OnPrintSetup(ByVal sender As Object, ByVal e As System.EventArgs)
        If IsNothing(fMain.ActiveMdiChild) Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        Try
            Dim MyW As frmMDIChild = fMain.ActiveMdiChild
            MyW.AxWebBrowser1.ExecWB(SHDocVw.OLECMDID.OLECMDID_PAGESETUP, SHDocVw.OLECMDEXECOPT.OLECMDEXECOPT_PROMPTUSER)
            MyW = Nothing
        Catch ex As Exception
            ErrorHandle("Print feature detected an error." & vbCrLf & vbCrLf & "IE may not be responding correctly.", Err.Description)
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    Public Sub OnExportHTML(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Checked before anything else, so a refused registration check exits without touching the
        ' active window.
        If Not RegisteredProduct("Registration Warning", "Command not available", False) Then Exit Sub
        ' TryCast gives Nothing for a missing child or one of another form type, so export then
        ' exits silently instead of throwing.
        Dim MyC As frmMDIChild = TryCast(fMain.ActiveMdiChild, frmMDIChild)
        If MyC Is Nothing Then Exit Sub
        Dim Pr As New clsExport
        Pr.ExportAsHtml(MyC.MyHTMLFile, "")
        Pr = Nothing
        MyC = Nothing         'Critical
    End Sub

    Public Sub OnImageInsert(ByVal sender As Object, ByVal e As System.EventArgs)

        Try
            Dim MyC As frmMDIChild = fMain.ActiveMdiChild
            ' The ex declared here is the exporter, and the ex in the Catch below is a separate
            ' exception variable in its own block.
            Dim ex As New clsExport
            ' If the direct cast above fails, or AddPicture throws, the error is reported through
            ' ErrorHandle with the exception message.
            ex.AddPicture(MyC)
            ex = Nothing
            MyC = Nothing     'Critical or other instance of report locks source file
        Catch ex As Exception
            ErrorHandle("The picture could not be added to the report.", ex.Message)
        End Try

    End Sub
    Public Sub OnImageRemove(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim MyC As frmMDIChild = fMain.ActiveMdiChild
            MyC.MyPicture = ""
            MyC.MyPictureSrc = ""
            MyC.RefreshReport()
            MyC = Nothing       'Critical or locks source file for file dialog
            ' The remove button is disabled only after the refresh succeeds; any failure is
            ' swallowed and leaves it enabled.
            fMain.bImage2.Enabled = False
        Catch

        End Try
    End Sub

    Public Sub OnCopyAll(ByVal sender As Object, ByVal e As System.EventArgs)
        Cursor.Current = Cursors.WaitCursor
        ' The cast is outside the Try, so a non-report child throws out of this method. With no
        ' child, MyC is Nothing and the first ExecWB call inside the Try throws, so that case is
        ' reported through ErrorHandle.
        Dim MyC As frmMDIChild = fMain.ActiveMdiChild
        Try
            MyC.AxWebBrowser1.ExecWB(SHDocVw.OLECMDID.OLECMDID_SELECTALL, SHDocVw.OLECMDEXECOPT.OLECMDEXECOPT_DODEFAULT)
            MyC.AxWebBrowser1.ExecWB(SHDocVw.OLECMDID.OLECMDID_COPY, SHDocVw.OLECMDEXECOPT.OLECMDEXECOPT_DODEFAULT)
            ' Processes pending window messages between the copy and clearing the selection, so
            ' the page is not left fully highlighted.
            Application.DoEvents()
            MyC.AxWebBrowser1.ExecWB(SHDocVw.OLECMDID.OLECMDID_CLEARSELECTION, SHDocVw.OLECMDEXECOPT.OLECMDEXECOPT_DODEFAULT)
        Catch ex As Exception
            ErrorHandle("Command detected an error." & vbCrLf & vbCrLf & "IE may not be responding correctly.", Err.Description)
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Copies only what is already selected in the browser, unlike OnCopyAll, which selects the
    ''' whole page first. With no active child, the Nothing reference throws inside the Try and is
    ''' reported through ErrorHandle.
    ''' </summary>
    Public Sub OnCopySelected(ByVal sender As Object, ByVal e As System.EventArgs)
        Cursor.Current = Cursors.WaitCursor
        Dim MyC As frmMDIChild = fMain.ActiveMdiChild
        Try
            MyC.AxWebBrowser1.ExecWB(SHDocVw.OLECMDID.OLECMDID_COPY, SHDocVw.OLECMDEXECOPT.OLECMDEXECOPT_DODEFAULT) 'Copy to clipboard
        Catch ex As Exception
            ErrorHandle("Command detected an error." & vbCrLf & vbCrLf & "IE may not be responding correctly.", Err.Description)
        End Try
        Cursor.Current = Cursors.Default
    End Sub

#End Region

End Module
