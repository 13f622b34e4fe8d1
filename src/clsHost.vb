' Exposes the main application to plugins through the IHost interface, forwarding each call to the
' main form fMain or to shared program globals. Plugins read the application, config and temp
' paths, open dialogs and report windows, export HTML, and fill an extra button bar with up to
' three buttons. They also manage the file list and the search content. Dialog opening relies on
' the shared flags IsReportOpen and IsOptionsOpen and on the shared viewer fIsoFC, so this class
' holds no state of its own.
Imports DevComponents.DotNetBar
Imports Plugin.Interfaces

Friend Class clsHost
    Implements IHost

#Region "Interface IHost"

    ''' <summary>
    ''' Exposed as an Integer and converted to and from FormWindowState, so plugins must pass one of
    ''' that enum's numeric values.
    ''' </summary>
    Public Property MainWindowState As Integer Implements IHost.MainWindowState
        Get
            Return fMain.WindowState
        End Get
        Set(value As Integer)
            fMain.WindowState = value
        End Set
    End Property

    Public ReadOnly Property Path_App() As String Implements IHost.Path_App
        Get
            Return jAppPath
        End Get
    End Property

    Public ReadOnly Property Path_Config() As String Implements IHost.Path_Config
        Get
            Return jConfigPath
        End Get
    End Property

    Public ReadOnly Property Path_Temp() As String Implements IHost.Path_Temp
        Get
            Return jTempPath
        End Get
    End Property

#Region "Menu actions"
    ''' <summary>
    ''' Plugins trigger main menu actions by name through the shared MenuClick handler.
    ''' </summary>
    Sub MenuItem(ByVal ItemName As String) Implements IHost.MenuItem
        MenuClick(ItemName)
    End Sub

    ''' <summary>
    ''' Only one ISO viewer exists at a time. Any previous instance held in fIsoFC is disposed
    ''' before a new one loads the file and is shown modally over the main form.
    ''' </summary>
    Public Sub Dialog_ISO(ByVal FileName As String) Implements IHost.Dialog_ISO
        If fIsoFC IsNot Nothing Then fIsoFC.Dispose()
        fIsoFC = New frmIsoViewer
        fIsoFC.Owner = fMain
        fIsoFC.StartPosition = FormStartPosition.CenterParent
        fIsoFC.ChangeFile(FileName)
        fIsoFC.ShowDialog(fMain)
    End Sub

    Public Sub Dialog_Favorite(ByVal FileName As String) Implements IHost.Dialog_Favorite
        Dim fFav As New frmFavorite(FileName)
        fFav.StartPosition = FormStartPosition.CenterParent
        fFav.ShowDialog(fMain)
    End Sub

    ''' <summary>
    ''' IsReportOpen blocks a second report dialog. It is set before the modal ShowDialog and is not
    ''' cleared here, so later calls open nothing until it is reset elsewhere.
    ''' </summary>
    Sub Dialog_Reports(TabPage As Integer) Implements IHost.Dialog_Reports
        Cursor.Current = Cursors.WaitCursor
        If Not IsReportOpen Then
            IsReportOpen = True
            Dim fReport As New frmReports
            fReport.MyPage = TabPage
            fReport.StartPosition = FormStartPosition.CenterScreen
            fReport.ShowDialog(fMain)
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Unlike reports, options open modeless with fMain as owner, so the call returns at once and
    ''' the window stays above the main form. IsOptionsOpen guards against a second copy.
    ''' </summary>
    Sub Dialog_Options(TabPage As Integer) Implements IHost.Dialog_Options
        Cursor.Current = Cursors.WaitCursor
        If Not IsOptionsOpen Then
            IsOptionsOpen = True
            Dim fMySettings As New frmOptions
            fMySettings.MyPage = TabPage
            fMySettings.Owner = fMain
            fMySettings.Show()
        End If
        Cursor.Current = Cursors.Default
    End Sub
#End Region

#Region "Window"
    ''' <summary>
    ''' Every custom window gets the fixed report type jCustomText_PI and the value 33 from the
    ''' host; plugins supply only the names, page source and captions.
    ''' </summary>
    Sub Window_MakeCustom(ByVal FileName As String, ByVal IESFileName As String, ByVal PageSource As String, ByVal PageTitle As String, ByVal WindowCaption As String) Implements IHost.Window_MakeCustom
        fMain.jWindow_Custom(FileName, IESFileName, PageSource, PageTitle, WindowCaption, frmMain.jRepTypes.jCustomText_PI, 33)
    End Sub

    ''' <summary>
    ''' Note the negation: a window marked new passes False to jWindow_Open.
    ''' </summary>
    Sub Window_New(ByVal FileName As String, ByVal Type As Integer, ByVal IsNew As Boolean, Optional NewPageSource As String = "", Optional CustomTitle As String = "") Implements IHost.Window_New
        fMain.jWindow_Open(FileName, Type, Not IsNew, NewPageSource, CustomTitle)
    End Sub

#End Region


#Region "Export/Import"
    ''' <summary>
    ''' An empty nHTMLOutPut makes the export ask the user for a destination.
    ''' </summary>
    Sub ExportAsHtml(ByVal nFileOutPut As String, ByVal nHTMLOutPut As String) Implements IHost.ExportAsHtml
        Dim iExp As New clsExport
        iExp.ExportAsHtml(nFileOutPut, nHTMLOutPut)
        iExp = Nothing
    End Sub

#Region "Button bar controls"
    ''' <summary>
    ''' Sets the label, shows the add bar and recalculates its layout so the new text fits. No
    ''' return value is assigned, so the caller receives False.
    ''' </summary>
    Public Function ButtonBar(ByVal Text As String) As Boolean Implements IHost.ButtonBar
        fMain.DM.Bars("add").Items("addLabel").Text = Text
        fMain.DM.Bars("add").Visible = True
        fMain.DM.Bars("add").RecalcLayout()
        fMain.DM.Bars("add").Refresh()
        fMain.DM.Bars("add").Show()
    End Function

    ''' <summary>
    ''' Each ButtonN method fills in, enables and shows its fixed item (bAdd1, bAdd2 or bAdd3) on
    ''' the add bar, and like ButtonBar it returns False.
    ''' </summary>
    Public Function Button1(ByVal Text As String, ByVal ToolTip As String, ByVal IconIndex As Integer) As Boolean Implements IHost.Button1
        Dim b As ButtonItem = fMain.DM.Bars("add").Items("bAdd1")
        b.Text = Text
        b.Tooltip = ToolTip
        b.ImageIndex = IconIndex
        b.Enabled = True
        b.Visible = True
        fMain.DM.Bars("add").RecalcLayout()
        fMain.DM.Bars("add").Refresh()
    End Function
    Public Function Button2(ByVal Text As String, ByVal ToolTip As String, ByVal IconIndex As Integer) As Boolean Implements IHost.Button2
        Dim b As ButtonItem = fMain.DM.Bars("add").Items("bAdd2")
        b.Text = Text
        b.Tooltip = ToolTip
        b.ImageIndex = IconIndex
        b.Enabled = True
        b.Visible = True
        fMain.DM.Bars("add").RecalcLayout()
        fMain.DM.Bars("add").Refresh()
    End Function
    Public Function Button3(ByVal Text As String, ByVal ToolTip As String, ByVal IconIndex As Integer) As Boolean Implements IHost.Button3
        Dim b As ButtonItem = fMain.DM.Bars("add").Items("bAdd3")
        b.Text = Text
        b.Tooltip = ToolTip
        b.ImageIndex = IconIndex
        b.Enabled = True
        b.Visible = True
        fMain.DM.Bars("add").RecalcLayout()
        fMain.DM.Bars("add").Refresh()
    End Function

    ''' <summary>
    ''' The ButtonNEnable properties look the item up by name on each access and change only
    ''' Enabled, leaving visibility as Button1 to Button3 set it.
    ''' </summary>
    Public Property Button1Enable As Boolean Implements IHost.Button1Enable
        Get
            Dim b As ButtonItem = fMain.DM.Bars("add").Items("bAdd1")
            Return b.Enabled
        End Get
        Set(ByVal Value As Boolean)
            Dim b As ButtonItem = fMain.DM.Bars("add").Items("bAdd1")
            b.Enabled = Value
        End Set
    End Property

    Public Property Button2Enable As Boolean Implements IHost.Button2Enable
        Get
            Dim b As ButtonItem = fMain.DM.Bars("add").Items("bAdd2")
            Return b.Enabled
        End Get
        Set(ByVal Value As Boolean)
            Dim b As ButtonItem = fMain.DM.Bars("add").Items("bAdd2")
            b.Enabled = Value
        End Set
    End Property

    Public Property Button3Enable As Boolean Implements IHost.Button3Enable
        Get
            Dim b As ButtonItem = fMain.DM.Bars("add").Items("bAdd3")
            Return b.Enabled
        End Get
        Set(ByVal Value As Boolean)
            Dim b As ButtonItem = fMain.DM.Bars("add").Items("bAdd3")
            b.Enabled = Value
        End Set
    End Property
#End Region

#End Region

#Region "File List"
    Sub Filelist_AddTo(ByVal FileName As String) Implements IHost.Filelist_AddTo
        fMain.jFileList_AddTo(FileName)
    End Sub

    ''' <summary>
    ''' Clearing goes through the same menu action as the bClearFiles item.
    ''' </summary>
    Sub Filelist_Clear() Implements IHost.Filelist_Clear
        MenuClick("bClearFiles")
    End Sub
#End Region

#Region "Search Content commands"
    Sub SearchContent_Clear() Implements IHost.SearchContent_Clear
        fMain.jSearchContent_Clear()
    End Sub

    ''' <summary>
    ''' Returns whatever the main form reports for the added file.
    ''' </summary>
    Function SearchContent_Add(ByVal FileName As String) As Boolean Implements IHost.SearchContent_Add
        Return fMain.jSearchContent_Add(FileName)
    End Function
#End Region

''' <summary>
''' The index is passed unchanged to the main form's tab switch.
''' </summary>
Public Sub LeftTabs_Change(ByVal Index As Integer) Implements IHost.LeftTabs_Change
    Call fMain.Tabs_Change(Index)
End Sub

#End Region

End Class
