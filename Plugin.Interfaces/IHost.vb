Namespace Plugin.Interfaces
    ''' <summary>
    ''' What the program offers an add-in: its main window, dialogs, report windows, the file and
    ''' search lists and the add-in button bar. The program's clsHost implements it.
    ''' </summary>
    Public Interface IHost
        Property MainWindowState As Integer
        ReadOnly Property Path_App() As String
        ReadOnly Property Path_Config() As String
        ReadOnly Property Path_Temp() As String
        Sub MenuItem(ByVal ItemName As String)
        Sub Dialog_ISO(ByVal FileName As String)
        Sub Dialog_Favorite(ByVal FileName As String)
        Sub Dialog_Reports(ByVal TabPage As Integer)
        Sub Dialog_Options(ByVal TabPage As Integer)
        Sub Window_MakeCustom(ByVal FileName As String, ByVal IESFileName As String, ByVal PageSource As String, ByVal PageTitle As String, ByVal WindowCaption As String)
        ''' <summary>
        ''' Type is an Integer here, while frmMain.jWindow_Open takes jRepTypes; the enum members
        ''' count from 0 in order, so 0 is jReport and 1 jFileSource.
        ''' </summary>
        Sub Window_New(ByVal FileName As String, ByVal Type As Integer, ByVal IsNew As Boolean, Optional ByVal NewPageSource As String = "", Optional ByVal CustomTitle As String = "")
        Sub ExportAsHtml(ByVal nFileOutPut As String, ByVal nHTMLOutPut As String)
        Function ButtonBar(ByVal Text As String) As Boolean
        Function Button1(ByVal Text As String, ByVal ToolTip As String, ByVal IconIndex As Integer) As Boolean
        Function Button2(ByVal Text As String, ByVal ToolTip As String, ByVal IconIndex As Integer) As Boolean
        Function Button3(ByVal Text As String, ByVal ToolTip As String, ByVal IconIndex As Integer) As Boolean
        Property Button1Enable As Boolean
        Property Button2Enable As Boolean
        Property Button3Enable As Boolean
        ''' <summary>
        ''' frmMain.jFileList_AddTo, of the same shape, makes the name a full path and skips a file
        ''' that is already listed, comparing without case.
        ''' </summary>
        Sub Filelist_AddTo(ByVal FileName As String)
        Sub Filelist_Clear()
        Sub SearchContent_Clear()
        ''' <summary>
        ''' frmMain.jSearchContent_Add, of the same shape, returns False for a file that does not
        ''' exist and True only when the search list grew.
        ''' </summary>
        Function SearchContent_Add(ByVal FileName As String) As Boolean
        ''' <summary>
        ''' frmMain.Tabs_Change, of the same shape, shows a hidden task pane and selects tab Index:
        ''' 0 is the file list, 1 the favourites and any other index the search results.
        ''' </summary>
        Sub LeftTabs_Change(ByVal Index As Integer)
    End Interface
End Namespace
