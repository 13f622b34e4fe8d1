<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents DM As DevComponents.DotNetBar.DotNetBarManager
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents barLeft As System.Windows.Forms.Panel
    Friend WithEvents lblLeft As DevComponents.DotNetBar.PanelEx
    Friend WithEvents tabLeft As DevComponents.DotNetBar.TabStrip
    Friend WithEvents tabFiles As DevComponents.DotNetBar.TabItem
    Friend WithEvents tabFavorites As DevComponents.DotNetBar.TabItem
    Friend WithEvents tabSearch As DevComponents.DotNetBar.TabItem
    Friend WithEvents splitLeft As System.Windows.Forms.Splitter
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ListView2 As System.Windows.Forms.ListView
    Friend WithEvents dockSearch As System.Windows.Forms.Panel
    Friend WithEvents FileSearch As jSearchControl
    Friend WithEvents barMenu As DevComponents.DotNetBar.Bar
    Friend WithEvents barTools As DevComponents.DotNetBar.Bar
    Friend WithEvents barAdd As DevComponents.DotNetBar.Bar
    Friend WithEvents barStatus As DevComponents.DotNetBar.Bar
    Friend WithEvents bPopFiles As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents addLabel As DevComponents.DotNetBar.LabelItem
    Friend WithEvents bAdd1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents bAdd2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents bAdd3 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents lblPanel1 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents lblPanel2 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents Status3 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents Progress As DevComponents.DotNetBar.ProgressBarItem
    Friend WithEvents bCombo As DevComponents.DotNetBar.ComboBoxItem
    Friend WithEvents bISO As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents bISO2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents bRefresh As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents bSource As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents bCopy1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents bCopy2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents bImage1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents bImage2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents bExport As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents bPrint As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents bPrintPreview As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents bPageSetup As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents bArrange As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents bArrange_C As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents bArrange_V As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents bArrange_H As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents bMaxWindows As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents bCloseAll As DevComponents.DotNetBar.ButtonItem

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.DM = New DevComponents.DotNetBar.DotNetBarManager(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.barLeft = New System.Windows.Forms.Panel()
        Me.lblLeft = New DevComponents.DotNetBar.PanelEx()
        Me.tabLeft = New DevComponents.DotNetBar.TabStrip()
        Me.tabFiles = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.tabFavorites = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.tabSearch = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.splitLeft = New System.Windows.Forms.Splitter()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ListView2 = New System.Windows.Forms.ListView()
        Me.dockSearch = New System.Windows.Forms.Panel()
        Me.barMenu = New DevComponents.DotNetBar.Bar("barMenu", "Menu")
        Me.barTools = New DevComponents.DotNetBar.Bar("barTools", "Tools")
        Me.barAdd = New DevComponents.DotNetBar.Bar("add", "Add-in")
        Me.barStatus = New DevComponents.DotNetBar.Bar("barStatus", "Status")
        Me.bPopFiles = New DevComponents.DotNetBar.ButtonItem("bPopFiles", "Files")
        Me.addLabel = New DevComponents.DotNetBar.LabelItem("addLabel", "Add-in:")
        Me.bAdd1 = Btn("bAdd1", "Add-in 1")
        Me.bAdd2 = Btn("bAdd2", "Add-in 2")
        Me.bAdd3 = Btn("bAdd3", "Add-in 3")
        Me.lblPanel1 = New StatusLabel("Panel1")
        Me.lblPanel2 = New StatusLabel("Panel2")
        Me.Status3 = New StatusLabel("Status3")
        Me.Progress = New DevComponents.DotNetBar.ProgressBarItem("Progress")
        Me.bCombo = New DevComponents.DotNetBar.ComboBoxItem("bCombo")
        Me.bISO = Btn("bISO", "Iso Plot")
        Me.bISO2 = Btn("bISO2", "Iso Plot Of Selected File")
        Me.bRefresh = Btn("bRefresh", "Refresh")
        Me.bSource = Btn("bSource", "Source")
        Me.bCopy1 = Btn("bCopy1", "Copy")
        Me.bCopy2 = Btn("bCopy2", "Copy All Text")
        Me.bImage1 = Btn("bImage1", "Insert Picture...")
        Me.bImage2 = Btn("bImage2", "Remove Picture")
        Me.bExport = Btn("bExport", "Export")
        Me.bPrint = Btn("bPrint", "Print")
        Me.bPrintPreview = Btn("bPrintPreview", "Print Preview")
        Me.bPageSetup = Btn("bPageSetup", "Page Setup...")
        Me.bArrange = Btn("bArrange", "Arrange")
        Me.bArrange_C = Btn("bArrange_C", "Cascade")
        Me.bArrange_V = Btn("bArrange_V", "Tile Vertical")
        Me.bArrange_H = Btn("bArrange_H", "Tile Horizontal")
        Me.bMaxWindows = Btn("bMaxWindows", "Maximise Reports")
        Me.bCloseAll = Btn("bCloseAll", "Close All")
        Me.barLeft.SuspendLayout()
        Me.SuspendLayout()
        '
        'DM
        '
        Me.DM.ParentForm = Me
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.Images.Add(PlaceholderImage(System.Drawing.Color.White))
        Me.ImageList1.Images.Add(PlaceholderImage(System.Drawing.Color.Khaki))
        '
        'OpenFileDialog1
        '
        '
        'bPopFiles
        '
        Me.bPopFiles.SubItems.AddRange(New System.Windows.Forms.ToolStripItem() {Btn("bReport1", "Show Report"), Btn("bSource1", "Show Source"), Btn("bISO1", "Iso Plot"), Btn("bFavAdd1", "Add To Favorites..."), New System.Windows.Forms.ToolStripSeparator(), Btn("bToMail", "Send To Mail..."), Btn("bSendToFolder", "Send To Folder..."), Btn("bSaveAs", "Save File As..."), New System.Windows.Forms.ToolStripSeparator(), Btn("bClearFiles2", "Clear File List"), Btn("bClearSearch", "Clear Search Results"), Btn("bFavEdit2", "Edit Favorites...")})
        Me.DM.ContextMenus.Add(Me.bPopFiles)
        '
        'ListView1
        '
        Me.ListView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView1.View = System.Windows.Forms.View.Details
        Me.ListView1.FullRowSelect = True
        Me.ListView1.HideSelection = False
        Me.ListView1.MultiSelect = False
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Columns.Add("Name", 120, System.Windows.Forms.HorizontalAlignment.Left)
        Me.ListView1.Columns.Add("Folder", 200, System.Windows.Forms.HorizontalAlignment.Left)
        Me.DM.SetContextMenuEx(Me.ListView1, "bPopFiles")
        '
        'ListView2
        '
        Me.ListView2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView2.View = System.Windows.Forms.View.Details
        Me.ListView2.FullRowSelect = True
        Me.ListView2.HideSelection = False
        Me.ListView2.MultiSelect = False
        Me.ListView2.Name = "ListView2"
        Me.ListView2.SmallImageList = Me.ImageList1
        Me.ListView2.Columns.Add("Name", 120, System.Windows.Forms.HorizontalAlignment.Left)
        Me.ListView2.Columns.Add("Fixture Cat.", 110, System.Windows.Forms.HorizontalAlignment.Left)
        Me.ListView2.Columns.Add("Lamp Info", 100, System.Windows.Forms.HorizontalAlignment.Left)
        Me.ListView2.Columns.Add("CIE Class", 80, System.Windows.Forms.HorizontalAlignment.Left)
        Me.ListView2.Columns.Add("Cutoff Class", 70, System.Windows.Forms.HorizontalAlignment.Left)
        Me.ListView2.Columns.Add("Nema Type", 70, System.Windows.Forms.HorizontalAlignment.Left)
        Me.ListView2.Columns.Add("Description", 100, System.Windows.Forms.HorizontalAlignment.Left)
        Me.ListView2.Columns.Add("Cost/Other", 60, System.Windows.Forms.HorizontalAlignment.Right)
        Me.DM.SetContextMenuEx(Me.ListView2, "bPopFiles")
        '
        'dockSearch (FileSearch needs fMain.DM, so it is made after the pop-up)
        '
        Me.FileSearch = New jSearchControl()
        Me.FileSearch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dockSearch.Controls.Add(Me.FileSearch)
        Me.dockSearch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dockSearch.Name = "dockSearch"
        Me.dockSearch.Tag = "Search Results"
        '
        'lblLeft
        '
        Me.lblLeft.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblLeft.Size = New System.Drawing.Size(250, 22)
        Me.lblLeft.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.lblLeft.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.lblLeft.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.lblLeft.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.lblLeft.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.lblLeft.Style.GradientAngle = 90
        Me.lblLeft.Style.MarginLeft = 4
        Me.lblLeft.Text = "File List"
        '
        'tabLeft
        '
        Me.tabLeft.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tabLeft.Size = New System.Drawing.Size(250, 24)
        Me.tabLeft.TabAlignment = DevComponents.DotNetBar.eTabStripAlignment.Bottom
        Me.tabFiles.Name = "tabFiles"
        Me.tabFiles.Text = "Files"
        Me.tabFiles.AttachedControl = Me.ListView1
        Me.tabFavorites.Name = "tabFavorites"
        Me.tabFavorites.Text = "Favorites"
        Me.tabFavorites.AttachedControl = Me.ListView2
        Me.tabSearch.Name = "tabSearch"
        Me.tabSearch.Text = "Search"
        Me.tabSearch.AttachedControl = Me.dockSearch
        Me.tabLeft.Tabs.AddRange(New DevComponents.DotNetBar.TabItem() {Me.tabFiles, Me.tabFavorites, Me.tabSearch})
        '
        'barLeft
        '
        Me.barLeft.Controls.Add(Me.ListView1)
        Me.barLeft.Controls.Add(Me.ListView2)
        Me.barLeft.Controls.Add(Me.dockSearch)
        Me.barLeft.Controls.Add(Me.tabLeft)
        Me.barLeft.Controls.Add(Me.lblLeft)
        Me.barLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barLeft.Name = "barLeft"
        Me.barLeft.Size = New System.Drawing.Size(250, 600)
        Me.barLeft.Text = "File List"
        '
        'splitLeft
        '
        Me.splitLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.splitLeft.Size = New System.Drawing.Size(4, 600)
        '
        'frmMain (controls added last are docked first: menu, tools, add-in bar, status, task pane)
        '
        Me.IsMdiContainer = True
        Me.Controls.Add(Me.splitLeft)
        Me.Controls.Add(Me.barLeft)
        '
        'barStatus
        '
        Me.barStatus.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barStatus.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.lblPanel1.AutoSize = False
        Me.lblPanel1.Size = New System.Drawing.Size(500, 18)
        Me.lblPanel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Progress.Size = New System.Drawing.Size(120, 16)
        Me.barStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblPanel1, New System.Windows.Forms.ToolStripSeparator(), Me.lblPanel2, New System.Windows.Forms.ToolStripSeparator(), Me.Status3, Me.Progress})
        Me.barStatus.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.DM.Bars.Add(Me.barStatus)
        '
        'add
        '
        Me.barAdd.Dock = System.Windows.Forms.DockStyle.Top
        Me.bAdd1.Visible = False
        Me.bAdd2.Visible = False
        Me.bAdd3.Visible = False
        Me.barAdd.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.addLabel, Me.bAdd1, Me.bAdd2, Me.bAdd3})
        Me.barAdd.Visible = False
        Me.DM.Bars.Add(Me.barAdd)
        '
        'barTools
        '
        Me.barTools.Dock = System.Windows.Forms.DockStyle.Top
        Me.bCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.bCombo.ToolTipText = "Go to a report section"
        Me.barTools.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Btn("bOpen", "Open"), Btn("bOpen2", "Folder"), Btn("bSearch", "Search"), Btn("bFavOpen", "Favorites"), Btn("bReports", "Designer"), New System.Windows.Forms.ToolStripSeparator(), Me.bRefresh, Me.bSource, Me.bISO, Me.bExport, Me.bCopy1, Me.bPrint, New System.Windows.Forms.ToolStripSeparator(), Me.bCombo})
        Me.DM.Bars.Add(Me.barTools)
        '
        'barMenu
        '
        Me.barMenu.Dock = System.Windows.Forms.DockStyle.Top
        Me.barMenu.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.barMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() { _
            DropMenu("&File", Btn("bOpen", "Open Files..."), Btn("bOpen2", "Open Folder..."), Btn("bClearFiles", "Clear File List"), Nothing, Btn("bSaveAs", "Save File As..."), Btn("bToMail", "Send To Mail..."), Btn("bSendToFolder", "Send To Folder..."), Btn("bExport", "Export As HTML..."), Nothing, Btn("bPrint", "Print..."), Me.bPrintPreview, Me.bPageSetup, Nothing, Btn("bExit", "Exit")), _
            DropMenu("&View", Btn("bTaskVisible", "Task Pane"), Nothing, Btn("bRefresh", "Refresh Report"), Btn("bRefreshAll", "Refresh All Reports"), Btn("bSource", "File Source"), Btn("bISO", "Iso Plot"), Me.bISO2, Nothing, Btn("bCopy1", "Copy Selected Text"), Me.bCopy2, Me.bImage1, Me.bImage2), _
            DropMenu("&Reports", Btn("bReports", "Report Designer...")), _
            DropMenu("F&avorites", Btn("bFavOpen", "Show Favorites"), Btn("bFavAdd", "Add To Favorites..."), Btn("bFavEdit", "Edit Favorites...")), _
            DropMenu("&Tools", Btn("bSearch", "Search..."), Btn("bClearSearch", "Clear Search Results"), Nothing, Btn("bAddin", "Add-ins..."), Btn("bOptions", "Options...")), _
            DropMenu("&Window", Me.bArrange, Me.bArrange_C, Me.bArrange_H, Me.bArrange_V, Nothing, Me.bMaxWindows, Me.bCloseAll), _
            DropMenu("&Help", Btn("bHelp", "Help"), Btn("bWebsite", "Website"), Btn("bUpdates", "Check For Updates"), Nothing, Btn("bReg", "Register..."), Btn("bAbout", "About..."))})
        Me.DM.Bars.Add(Me.barMenu)
        '
        'frmMain
        '
        Me.ClientSize = New System.Drawing.Size(1000, 700)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = MainCaption
        Me.barLeft.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
