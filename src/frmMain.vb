Imports System.IO
Imports DevComponents.DotNetBar
Imports Plugin.Interfaces

''' <summary>
''' The main MDI window: menus and bars (DM), the task pane with the file list, favourites and
''' search results, the report windows and the add-in host.
''' </summary>
Public Class frmMain

    ''' <summary>Window kinds, in the order of frmMDIChild.ReportType.</summary>
    Enum jRepTypes
        ''' <summary>
        ''' The members take the values 0 to 4 in this order; MyReportType is compared with them,
        ''' and an Integer from an add-in maps by the same numbers.
        ''' </summary>
        jReport
        jFileSource
        jCustomText_ISO
        jCustomText_PI
        jRoomEstimate
    End Enum

    ''' <summary>
    ''' RecieveSearchMessage and FileSearch_SearchComplete report to this dialog only while it
    ''' exists and is not disposed.
    ''' </summary>
    Public m_Search As frmSearch
    ''' <summary>
    ''' Cleared by jSearch_Stop and by SearchComplete; FormClosing stops a search still running
    ''' while this is True.
    ''' </summary>
    Public IsSearching As Boolean
    ''' <summary>
    ''' Only a successful jFavoritesSave clears this.
    ''' </summary>
    Public FavEdited As Boolean
    ''' <summary>
    ''' A copy of tabLeft.SelectedTabIndex kept by ShowTab; 2 is the search-results tab that
    ''' FileSearch_SearchComplete retitles.
    ''' </summary>
    Public MyLeftTab As Integer
    ''' <summary>
    ''' Add-ins found by the last PopulatePluginList, or Nothing; list row i is element i - 1,
    ''' because row 0 is "(None)".
    ''' </summary>
    Private m_Plugins As PluginServices.AvailablePlugin()
    ''' <summary>
    ''' While True, DM_ItemClick drops item clicks, so refilling bCombo in FillSections runs no menu
    ''' command.
    ''' </summary>
    Private m_FillingCombo As Boolean
    ''' <summary>
    ''' The MDI child tmrChild last raised Enter for; setting it to Nothing makes the next tick
    ''' raise Enter again.
    ''' </summary>
    Private m_Entered As Form
    ''' <summary>
    ''' Checks the active child every 300 ms; frmMain_Load enables it only under Mono.
    ''' </summary>
    Private WithEvents tmrChild As New Timer With {.Interval = 300}

    Public Sub New()
        MyBase.New()
        ' The search control and the bars reach the window through fMain while they are built.
        fMain = Me
        InitializeComponent()
    End Sub

#Region "Start and close"

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        objHost = New clsHost
        ' The Mono.Runtime type exists only under Mono, so only there does the timer run.
        tmrChild.Enabled = Type.GetType("Mono.Runtime") IsNot Nothing
        ' Settings load first: TemplateDIR decides jConfigPath below, and TemplateName picks the
        ' template that GetReportSettings then reads from that folder.
        MySetting.Load()
        jConfigPath = jAppPath & "config\"
        ' An empty TemplateDIR, or one that no longer exists, falls back to config under jAppPath;
        ' clsResource appends the template name straight to jConfigPath, so the path must end in a
        ' separator.
        If MySetting.TemplateDIR <> "" AndAlso Directory.Exists(MySetting.TemplateDIR) Then jConfigPath = AddBackSlash(MySetting.TemplateDIR)
        Directory.CreateDirectory(jTempPath)
        Directory.CreateDirectory(jTempPathImg)
        Dim res As New clsResource
        res.GetReportSettings()
        jFavoritesLoad(ListView2)
        ' Only a passing check clears regDemo; a failing one leaves it as it was.
        If New clsRegister(New frmRegister).RegistrationCheck("PhotomPro", My.Application.Info.Version.ToString(3), "", jAppPath) Then regDemo = False

        ' A saved Minimized state is never restored, so the window never opens minimized.
        If MySetting.MainWinStat <> FormWindowState.Minimized Then WindowState = MySetting.MainWinStat
        bMaxWindows.Checked = MySetting.MainMaxReport
        ShowTaskPane(MySetting.MainTaskPane)
        ShowTab()
        ' No report window is open yet, so the report buttons start disabled before the status
        ' shows Ready.
        jEnableReportMenus(False)
        Panel1("Ready")
        Panel2(MySetting.TemplateName)
    End Sub

    ''' <summary>Files named on the program's command line open once the window shows.</summary>
    Private Sub frmMain_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Command-line arguments count as files only when this assembly started the process;
        ' arguments that are not existing files are skipped.
        If Reflection.Assembly.GetEntryAssembly() IsNot GetType(frmMain).Assembly Then Exit Sub
        For Each f As String In My.Application.CommandLineArgs
            If File.Exists(f) Then
                jFileList_AddTo(f)
                jWindow_Open(f, jRepTypes.jReport, False, "", "")
                ' Set once any argument has opened a report window.
                HadCmdArgs = True
            End If
        Next
    End Sub

    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' A running search is stopped before the settings and favourites are written.
        If IsSearching Then jSearch_Stop()
        ' Minimized is stored as Normal, which is why frmMain_Load never sees it.
        MySetting.MainWinStat = If(WindowState = FormWindowState.Minimized, FormWindowState.Normal, WindowState)
        MySetting.Save()
        ' The favourites are written on every close, whatever FavEdited holds.
        jFavoritesSave(ListView2)
        ' The search list stops its search when its handle goes, with a DoEvents that would swallow
        ' the message ending the program if it ran after this window's own handle went.
        FileSearch.Dispose()
    End Sub

#End Region

#Region "Bars"

    Private Function Btn(ByVal Name As String, ByVal Text As String) As ButtonItem
        Return New ButtonItem(Name, Text)
    End Function

    ''' <summary>A top menu; Nothing in Items makes a separator.</summary>
    Private Function DropMenu(ByVal Text As String, ByVal ParamArray Items() As ToolStripItem) As ButtonItem
        ' The name drops the mnemonic ampersands: "&File" makes an item named "mFile".
        Dim m As New ButtonItem("m" & Text.Replace("&", ""), Text)
        For Each it As ToolStripItem In Items
            ' If(it, ...) puts a new separator in place of each Nothing argument.
            m.SubItems.Add(If(it, New ToolStripSeparator))
        Next
        ' Every menu re-syncs its entries with the tool bar just before it drops down.
        AddHandler m.DropDownOpening, AddressOf Menu_Opening
        Return m
    End Function

    ''' <summary>Menu entries that repeat a tool bar button take its enabled state.</summary>
    Private Sub Menu_Opening(ByVal sender As Object, ByVal e As EventArgs)
        For Each it As ToolStripItem In CType(sender, ButtonItem).SubItems
            ' Entries match tool bar buttons by Name; when the lookup finds nothing, or finds the
            ' entry itself, the entry keeps its state.
            Dim t As ToolStripItem = barTools.Items(it.Name)
            If t IsNot Nothing AndAlso t IsNot it Then it.Enabled = t.Enabled
        Next
    End Sub

    Private Function PlaceholderImage(ByVal Fill As Color) As Bitmap
        ' A 16x16 transparent bitmap with a 12x12 square at (2,2) in Fill and a gray outline over
        ' the same rectangle, which reaches pixel 14.
        Dim b As New Bitmap(16, 16)
        Using g As Graphics = Graphics.FromImage(b)
            g.FillRectangle(New SolidBrush(Fill), 2, 2, 12, 12)
            g.DrawRectangle(Pens.Gray, 2, 2, 12, 12)
        End Using
        Return b
    End Function

    Private Sub DM_ItemClick(ByVal sender As Object, ByVal e As EventArgs) Handles DM.ItemClick
        ' Apart from clicks raised while bCombo is refilled, every item is sent to MenuClick by
        ' its Name.
        If m_FillingCombo Then Exit Sub
        MenuClick(CType(sender, ToolStripItem).Name)
    End Sub

    ''' <summary>Status text; the report threads set it too, so it is passed to the window's thread.</summary>
    Friend Class StatusLabel
        Inherits LabelItem

        Public Sub New(ByVal Name As String)
            MyBase.New(Name, "")
        End Sub

        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(ByVal value As String)
                ' Owner is the control that holds the label; with no handle yet, or on its own
                ' thread, the text is set at once.
                Dim o As Control = Owner
                If o IsNot Nothing AndAlso o.IsHandleCreated AndAlso o.InvokeRequired Then
                    ' BeginInvoke queues the change without waiting, so a read of Text right
                    ' after, on the report thread, may still see the old value.
                    o.BeginInvoke(New Action(Of String)(AddressOf SetText), value)
                Else
                    SetText(value)
                End If
            End Set
        End Property

        Private Sub SetText(ByVal value As String)
            MyBase.Text = value
        End Sub
    End Class

    Public Sub Panel1(ByVal Text As String)
        lblPanel1.Text = Text
    End Sub

    Public Sub Panel2(ByVal Text As String)
        lblPanel2.Text = Text
    End Sub

    ''' <summary>Switches the buttons that need a report window.</summary>
    Public Sub jEnableReportMenus(ByVal IsOn As Boolean)
        ' Each of these needs a report window; bImage2 is not among them, so turning on leaves it
        ' alone, while turning off disables it and clears the first panel.
        For Each b As ToolStripItem In New ToolStripItem() {bISO, bISO2, bRefresh, bSource, bCopy1, bCopy2, bImage1, bExport, bPrint, bPrintPreview, bPageSetup, bArrange, bArrange_C, bArrange_V, bArrange_H, bCloseAll, bCombo}
            b.Enabled = IsOn
        Next
        If Not IsOn Then
            bImage2.Enabled = False
            Panel1("")
        End If
    End Sub

    Public Sub ShowTaskPane(ByVal Show As Boolean)
        ' The pane and its splitter always change together.
        barLeft.Visible = Show
        splitLeft.Visible = Show
    End Sub

    Public Sub Tabs_Change(ByVal Index As Integer)
        ' Choosing a tab while the pane is hidden shows the pane and stores that in the settings.
        If Not barLeft.Visible Then
            MySetting.MainTaskPane = True
            ShowTaskPane(True)
        End If
        tabLeft.SelectedTabIndex = Index
        ShowTab()
    End Sub

    Private Sub tabLeft_SelectedTabChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tabLeft.SelectedTabChanged
        ShowTab()
    End Sub

    Private Sub ShowTab()
        MyLeftTab = tabLeft.SelectedTabIndex
        Select Case MyLeftTab
            Case 0 : barLeft.Text = "File List"
            Case 1 : barLeft.Text = "Favorites"
            ' dockSearch.Tag holds the count text from FileSearch_SearchComplete, such as "Search
            ' Results (12)"; before any search completes it is Nothing and the plain title is
            ' used.
            Case Else : barLeft.Text = If(dockSearch.Tag, "Search Results")
        End Select
    End Sub

    Private Sub barLeft_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles barLeft.TextChanged
        ' lblLeft follows every change of the pane title, including those from
        ' FileSearch_SearchComplete.
        lblLeft.Text = barLeft.Text
    End Sub

#End Region

#Region "Report windows"

    ''' <summary>
    ''' Opens a window for FileName, or with Reuse brings forward and refreshes the one already
    ''' open for that file and type. RepType may come as an Integer from an add-in.
    ''' </summary>
    Public Sub jWindow_Open(ByVal FileName As String, ByVal RepType As jRepTypes, ByVal Reuse As Boolean, ByVal PageSource As String, ByVal Title As String)
        ' An empty name opens nothing.
        If FileName = "" Then Exit Sub
        Dim r As New clsReport
        ' The page path uses only the file's name: lamp.ies as a report gives a page named after
        ' lamp_rep under jTempPath and as source after lamp_src, so two lamp.ies files in
        ' different folders map to one page path.
        Dim html As String = jTempPath & r.NormalizeTextForFileName(Path.GetFileNameWithoutExtension(FileName) & If(RepType = jRepTypes.jFileSource, "_src", "_rep")) & ".htm"
        Dim caption As String = Path.GetFileName(FileName) & If(RepType = jRepTypes.jFileSource, " (Source)", "")
        ' OpenChild matches an open window by this page path and type, so with Reuse such a window
        ' is reused.
        OpenChild(FileName, RepType, Reuse, html, caption, Title, PageSource)
        ' Only report windows rebuild the section list; source and custom pages leave bCombo as it
        ' was.
        If RepType = jRepTypes.jReport Then FillSections()
    End Sub

    ''' <summary>Writes PageSource as a page to FileName and shows it in a window of type RepType.</summary>
    Public Sub jWindow_Custom(ByVal FileName As String, ByVal IESFileName As String, ByVal PageSource As String, ByVal PageTitle As String, ByVal WindowCaption As String, ByVal RepType As jRepTypes, Optional ByVal Reserved As Integer = 0)
        ' The images folder is created beside FileName before the page is written, so FileName
        ' must include a folder.
        Directory.CreateDirectory(Path.GetDirectoryName(FileName) & "\images\")
        Dim r As New clsReport
        ' The page is written before the window opens; Reuse is True, so a window already showing
        ' this path and type takes the new content instead of a second window opening.
        r.PrintCustomreport(FileName, PageSource, PageTitle)
        OpenChild(IESFileName, RepType, True, FileName, WindowCaption, PageTitle, PageSource)
    End Sub

    ''' <summary>
    ''' Mono raises no Enter on an MDI child that becomes active (a click on it only brings it to
    ''' the front), and frmMDIChild's Enter handler is what sets the current file, the buttons and
    ''' the status texts; so under Mono it is raised here for the front child.
    ''' </summary>
    Private Sub tmrChild_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrChild.Tick
        Dim f As Form = ActiveMdiChild
        ' Nothing to do when no child is active or the active one has already had its Enter.
        If f Is Nothing OrElse f Is m_Entered Then Exit Sub
        m_Entered = f
        ' OnEnter is protected, so it is called by reflection; it raises the child's Enter
        ' handlers as a real focus change would.
        GetType(Control).GetMethod("OnEnter", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, New Object() {EventArgs.Empty})
    End Sub

    Private Sub OpenChild(ByVal IESFile As String, ByVal RepType As jRepTypes, ByVal Reuse As Boolean, ByVal HTMLFile As String, ByVal Caption As String, ByVal Title As String, ByVal PageSource As String)
        ' Windows match by type and page path, ignoring case, not by data file; jShowHelp thus
        ' finds its window by StartPage alone.
        If Reuse Then
            For Each c As Form In MdiChildren
                Dim w As frmMDIChild = TryCast(c, frmMDIChild)
                If w IsNot Nothing AndAlso w.MyReportType = RepType AndAlso String.Equals(w.MyHTMLFile, HTMLFile, StringComparison.OrdinalIgnoreCase) Then
                    ' The window takes the file, caption, title and page it is now asked to show, and
                    ' its Enter runs again (tmrChild) to name that file in the status bar.
                    w.MyIESFile = IESFile
                    w.MyCaption = Caption
                    w.Text = Caption
                    w.MyCustomTitle = Title
                    w.MyInsertedText = PageSource
                    m_Entered = Nothing
                    w.Activate()
                    w.RefreshReport()
                    Exit Sub
                End If
            Next
        End If
        ' All of the window's values are set before Show, and MdiParent first, so the child shows
        ' inside this window with its file and type already known.
        Dim child As New frmMDIChild
        child.MdiParent = Me
        child.MyIESFile = IESFile
        child.MyReportType = RepType
        ' The template is fixed when the window opens; a reused window keeps the one it was opened
        ' with.
        child.MyTemplate = MySetting.TemplateName
        child.MyCaption = Caption
        child.MyCustomTitle = Title
        child.MyInsertedText = PageSource
        child.MyHTMLFile = HTMLFile
        ' A window now exists, so the report buttons are switched on before it shows.
        jEnableReportMenus(True)
        child.Show()
        child.RefreshReport()
    End Sub

    ''' <summary>The sections (clsReport.AddLink anchors) the current template writes.</summary>
    Private Sub FillSections()
        ' The flag keeps DM_ItemClick from running commands while the list changes.
        m_FillingCombo = True
        bCombo.Items.Clear()
        bCombo.Items.AddRange(New String() {"Main", "Lumens"})
        ' With LCSTable, IsAcuityVersion, CATable and FileSummary all True the list reads Main,
        ' Lumens, LCS, Plots, COU, candela, Summary; jLinkSelect navigates to these names, so they
        ' must match the page's anchors.
        If RepSetting.LCSTable And IsAcuityVersion Then bCombo.Items.Add("LCS")
        bCombo.Items.AddRange(New String() {"Plots", "COU"})
        If RepSetting.CATable Then bCombo.Items.Add("candela")
        If RepSetting.FileSummary Then bCombo.Items.Add("Summary")
        m_FillingCombo = False
    End Sub

    Public Sub jLinkSelect()
        Dim w As frmMDIChild = TryCast(ActiveMdiChild, frmMDIChild)
        ' Nothing happens with no report window active or no section chosen.
        If w Is Nothing OrElse bCombo.Text = "" Then Exit Sub
        ' The section is a fragment of the window's own page, such as lamp_rep.htm#Lumens.
        w.AxWebBrowser1.Navigate(w.MyHTMLFile & "#" & bCombo.Text)
    End Sub

    Public Sub jWindow_Refresh(ByVal FileName As String, ByVal Reserved As String)
        Dim w As frmMDIChild = TryCast(ActiveMdiChild, frmMDIChild)
        ' Only an active report window is refreshed; with none, nothing happens.
        If w IsNot Nothing Then w.RefreshReport()
    End Sub

    Public Sub jChangeLayout(ByVal Layout As MdiLayout)
        LayoutMdi(Layout)
        ' The layout is stored, so the settings file keeps the last arrangement chosen.
        MySetting.MainChildState = Layout
    End Sub

    Public Sub jShowHelp()
        ' Help opens as a PI window on StartPage with no data file; Reuse brings back an open help
        ' window instead of making a second one.
        OpenChild("", jRepTypes.jCustomText_PI, True, StartPage, "Help", "", "")
    End Sub

    Public Sub jIsoView_Show(ByVal FileName As String)
        ' The ISO dialog is reached through objHost, the same call an add-in makes.
        objHost.Dialog_ISO(FileName)
    End Sub

#End Region

#Region "Files"

    Public Sub OnOpenFile(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ies As String = "IES Files(*.ies)|*.ies", ldt As String = "EULUMDAT Files(*.ldt)|*.ldt"
        ' A dialog of its own: under Mono, OpenFileDialog1 shown again without multi-select after a
        ' multi-select use (clsExport.AddPicture) stops answering.
        Using dlg As New OpenFileDialog
        With dlg
            .Title = "Open Photometric Files..."
            .Multiselect = True
            .FileName = ""
            ' The default type's filter comes first and FilterIndex 1 selects it: with DefFileType
            ' jLDT the dialog opens on EULUMDAT files.
            .Filter = If(MySetting.DefFileType = clsGlobal.GeneralTypes.jIES, ies & "|" & ldt, ldt & "|" & ies) & "|Photometric Files(*.ies;*.ldt)|*.ies;*.ldt|All Files(*.*)|*.*"
            .FilterIndex = 1
            If .ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            ' Each chosen file joins the file list and opens a new report window; Reuse is False,
            ' so a file already open gets a second window.
            For Each f As String In .FileNames
                jFileList_AddTo(f)
                jWindow_Open(f, jRepTypes.jReport, False, "", "")
            Next
        End With
        End Using
    End Sub

    Public Sub jFileList_AddTo(ByVal FileName As String)
        ' A full path lets relative and absolute names of one file match in the duplicate test.
        FileName = Path.GetFullPath(FileName)
        For Each li As ListViewItem In ListView1.Items
            ' Tag holds the full path; "" & turns a Nothing Tag into "" for the comparison.
            If String.Equals("" & li.Tag, FileName, StringComparison.OrdinalIgnoreCase) Then Exit Sub
        Next
        Dim item As New ListViewItem(Path.GetFileName(FileName))
        item.SubItems.Add(Path.GetDirectoryName(FileName))
        item.Tag = FileName
        ListView1.Items.Add(item)
    End Sub

    ''' <summary>Adds the IES and EULUMDAT files of Folder to the file list; "" or Ask asks for the folder.</summary>
    Public Sub jAddDirectoryList(ByVal Folder As String, ByVal Ask As Boolean)
        ' A blank Folder always asks; Ask forces the dialog with Folder as its starting choice.
        If Folder = "" OrElse Ask Then
            Using dlg As New FolderBrowserDialog
                dlg.Description = "Select a folder of photometric files."
                dlg.SelectedPath = Folder
                If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                Folder = dlg.SelectedPath
            End Using
        End If
        ' A folder that is gone adds nothing.
        If Not Directory.Exists(Folder) Then Exit Sub
        ' Only the folder's top level is read; extensions are compared lower-cased, so LAMP.IES
        ' counts.
        For Each f As String In Directory.GetFiles(Folder)
            Dim ext As String = Path.GetExtension(f).ToLower
            If ext = ".ies" OrElse ext = ".ldt" Then jFileList_AddTo(f)
        Next
        ' Afterwards the file list tab is shown, opening the pane if it was hidden.
        Tabs_Change(0)
    End Sub

    Public Sub jIESFileSelected(ByVal FileName As String)
        ' The last file selected in any list; SelectedFile falls back to it when no list has
        ' focus.
        jSelectedIESFile = FileName
        Panel1(FileName)
    End Sub

    ''' <summary>The selected item's path in the focused list, else the last file selected.</summary>
    Private Function SelectedFile() As String
        ' Only a focused list with a selection counts, checked in this order; otherwise the last
        ' selected file is returned, which may be "".
        For Each lv As ListView In New ListView() {ListView1, ListView2, FileSearch._list}
            If lv.Focused AndAlso lv.SelectedItems.Count > 0 Then Return "" & lv.SelectedItems(0).Tag
        Next
        Return "" & jSelectedIESFile
    End Function

    Private Sub OpenItem(ByVal li As ListViewItem)
        If li Is Nothing Then Exit Sub
        ' ImageIndex 1 marks a folder entry, which adds that folder's files instead of opening a
        ' report.
        If li.ImageIndex = 1 Then
            jAddDirectoryList("" & li.Tag, False)
        Else
            jFileList_AddTo("" & li.Tag)
            jWindow_Open("" & li.Tag, jRepTypes.jReport, False, "", "")
        End If
    End Sub

    Public Sub ContextShowReport(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim f As String = SelectedFile()
        ' A folder path adds its files, a file opens a report, and anything else is ignored.
        If Directory.Exists(f) Then
            jAddDirectoryList(f, False)
        ElseIf File.Exists(f) Then
            jWindow_Open(f, jRepTypes.jReport, False, "", "")
        End If
    End Sub

    Public Sub ContextShowSource(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim f As String = SelectedFile()
        If File.Exists(f) Then jWindow_Open(f, jRepTypes.jFileSource, False, "", "")
    End Sub

    Public Sub ContextShowISO(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim f As String = SelectedFile()
        If File.Exists(f) Then jIsoView_Show(f)
    End Sub

    Public Sub ContextAddFavorite(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The dialog gets the selected path, which is "" when nothing was ever selected.
        Dim fFav As New frmFavorite(SelectedFile())
        fFav.StartPosition = FormStartPosition.CenterParent
        fFav.ShowDialog(Me)
    End Sub

    Private Sub List_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick, ListView2.DoubleClick
        ' The focused item may be Nothing, which OpenItem ignores.
        OpenItem(CType(sender, ListView).FocusedItem)
    End Sub

    Private Sub List_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles ListView1.KeyDown, ListView2.KeyDown
        If e.KeyCode = Keys.Enter Then OpenItem(CType(sender, ListView).FocusedItem)
    End Sub

    Private Sub List_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged, ListView2.SelectedIndexChanged
        Dim lv As ListView = CType(sender, ListView)
        ' Selecting in either list makes that file current and names it in the first status panel.
        If lv.SelectedItems.Count > 0 Then jIESFileSelected("" & lv.SelectedItems(0).Tag)
    End Sub

#End Region

#Region "Favorites"

    ''' <summary>Writes the list to FavoriteFile: one Item per entry with its text, path, image and sub-items.</summary>
    Public Sub jFavoritesSave(ByVal List As ListView)
        Dim doc As New XElement("Favorites")
        For Each li As ListViewItem In List.Items
            Dim x As New XElement("Item", New XAttribute("Text", li.Text), New XAttribute("Path", "" & li.Tag), New XAttribute("Image", li.ImageIndex))
            ' Sub-item 0 is the item's own text, so only sub-items from 1 on are saved, in order,
            ' and jFavoritesLoad adds them back in that order.
            For i As Integer = 1 To li.SubItems.Count - 1
                x.Add(New XElement("Sub", li.SubItems(i).Text))
            Next
            doc.Add(x)
        Next
        Try
            Directory.CreateDirectory(Path.GetDirectoryName(FavoriteFile))
            doc.Save(FavoriteFile)
            FavEdited = False
        Catch ex As Exception
            ErrorHandle("Cannot save the favorites.", ex.Message, FavoriteFile)
        End Try
    End Sub

    ''' <summary>Fills the list from FavoriteFile; a missing file leaves it empty.</summary>
    Public Sub jFavoritesLoad(ByVal List As ListView)
        ' The list is cleared first, so a missing file leaves it empty and a bad one keeps the
        ' items read before the failing entry.
        List.Items.Clear()
        If Not File.Exists(FavoriteFile) Then Exit Sub
        Try
            For Each x As XElement In XElement.Load(FavoriteFile).Elements("Item")
                Dim li As New ListViewItem(x.@Text)
                li.Tag = x.@Path
                ' A non-numeric Image attribute throws here, ending the load at that entry.
                li.ImageIndex = CInt(x.@Image)
                For Each s As XElement In x.Elements("Sub")
                    li.SubItems.Add(s.Value)
                Next
                List.Items.Add(li)
            Next
        Catch ex As Exception
            ErrorHandle("Cannot read the favorites.", ex.Message, FavoriteFile)
        End Try
    End Sub

#End Region

#Region "Search"

    ''' <summary>The running result count from the search thread.</summary>
    Public Sub RecieveSearchMessage(ByVal ResultCount As Integer)
        ' The count arrives from the search thread and goes on only while the search dialog
        ' exists.
        If m_Search IsNot Nothing AndAlso Not m_Search.IsDisposed Then m_Search.RecieveSearchMessage(ResultCount)
    End Sub

    Private Sub FileSearch_SearchComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles FileSearch.SearchComplete
        IsSearching = False
        Dim n As Integer = FileSearch.GetResultsFound
        ' The title is kept in dockSearch.Tag for ShowTab and shown now only if the search tab (2)
        ' is selected; 12 results give "Search Results (12)".
        dockSearch.Tag = "Search Results (" & n & ")"
        If MyLeftTab = 2 Then barLeft.Text = dockSearch.Tag
        If m_Search IsNot Nothing AndAlso Not m_Search.IsDisposed Then
            ' The dialog is re-enabled and shows the same count the title uses.
            m_Search.EnableSearchForm(True)
            m_Search.lblResults.Text = "Found " & n & " file(s)."
        End If
    End Sub

    Public Sub jSearch_Stop()
        FileSearch.StopSearch()
        ' The flag is cleared at once, without waiting for SearchComplete.
        IsSearching = False
    End Sub

    Public Function jSearchContent_Add(ByVal FileName As String) As Boolean
        ' A missing file is refused; otherwise success is judged by the list's count, so a file
        ' the list does not add returns False.
        If Not File.Exists(FileName) Then Return False
        Dim n As Integer = FileSearch._list.Items.Count
        FileSearch.AddSearchItem(FileName)
        Return FileSearch._list.Items.Count > n
    End Function

    Public Sub jSearchContent_Clear()
        FileSearch.ClearSearchItems()
    End Sub

#End Region

#Region "Add-ins"

    ''' <summary>Lists "(None)" and then every add-in found in the addins sub-folders.</summary>
    Public Sub PopulatePluginList(ByVal List As ListView)
        Dim dir As String = jAppPath & "addins\"
        m_Plugins = Nothing
        ' Add-ins are looked for only under addins in the program folder; without that folder
        ' m_Plugins stays Nothing.
        If Directory.Exists(dir) Then m_Plugins = PluginServices.FindPlugins(dir, "Plugin.Interfaces.IPlugin")
        List.Items.Clear()
        ' Columns are made only the first time, so later calls reuse them.
        If List.Columns.Count = 0 Then
            List.View = View.Details
            List.FullRowSelect = True
            List.Columns.Add("Add-in", 170)
            List.Columns.Add("File", 170)
        End If
        ' Row 0 is always "(None)", which puts add-in i at row i + 1, the offset SelectPlugIn
        ' takes back off.
        List.Items.Add("(None)").SubItems.Add("Unload the add-in")
        If m_Plugins Is Nothing Then Exit Sub
        For Each p As PluginServices.AvailablePlugin In m_Plugins
            List.Items.Add(p.ClassName).SubItems.Add(Path.GetFileName(p.AssemblyPath))
        Next
    End Sub

    ''' <summary>Index 0 unloads the add-in; another index loads that add-in of the list and gives it the host.</summary>
    Public Sub SelectPlugIn(ByVal Index As Integer, Optional ByVal Reserved As Boolean = False)
        ' The current add-in is dropped and its bar and buttons hidden first, so index 0 or an
        ' index out of range only unloads.
        IPlug = Nothing
        barAdd.Visible = False
        bAdd1.Visible = False
        bAdd2.Visible = False
        bAdd3.Visible = False
        If Index <= 0 OrElse m_Plugins Is Nothing OrElse Index > m_Plugins.Length Then Exit Sub
        ' Row Index maps to m_Plugins(Index - 1): row 2 is the second add-in found.
        IPlug = TryCast(PluginServices.CreateInstance(m_Plugins(Index - 1)), IPlugin)
        ' When the instance is not an IPlugin this throws, and the previous add-in is already
        ' unloaded.
        If IPlug Is Nothing Then Throw New InvalidOperationException(m_Plugins(Index - 1).ClassName & " cannot be created.")
        ' The bar and buttons stay hidden here; the add-in gets objHost, whose IHost members
        ' include ButtonBar and the Button functions.
        IPlug.Initialize(objHost)
    End Sub

#End Region

End Class
