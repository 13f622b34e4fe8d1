Namespace Plugin.Interfaces
    ''' <summary>
    ''' An add-in. The program hands it the host once it is loaded, calls a ButtonPress when one of
    ''' the add-in bar's buttons is clicked, and tells it of each report window that is selected.
    ''' </summary>
    Public Interface IPlugin
        Sub Initialize(ByVal Host As IHost)
        Sub ButtonPress1(ByVal MainForm As System.Windows.Forms.Form)
        Sub ButtonPress2(ByVal MainForm As System.Windows.Forms.Form)
        Sub ButtonPress3(ByVal MainForm As System.Windows.Forms.Form)
        Sub WindowSelected(ByVal ReportType As Integer, ByVal IESFile As String, ByVal HTMLFile As String, ByVal Picture As String)
    End Interface
End Namespace
