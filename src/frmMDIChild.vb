''' <summary>
''' An MDI child window that shows a generated HTML report in an embedded browser. RefreshReport
''' starts a background thread running MyReportLoad, which builds the report file for the window's
''' report type and then hands navigation back to the form's thread through BeginInvoke.
''' MyReportLoad and the Enter handler read the public fields, so the fields must be set before
''' RefreshReport is called or the window is entered. On Enter, the window copies its fields into
''' shared variables, sets the main form's buttons and status panels for its report type, and
''' notifies a plugin if one is loaded.
''' </summary>
Public Class frmMDIChild

    Public MyCaption As String
    Public MyIESFile As String
    Public MyHTMLFile As String
    Public MyTemplate As String
    Public MyPicture As String
    Public MyPictureSrc As String
    Public MyCustomTitle As String
    Public MyInsertedText As String
    Public MyReportType As ReportType


    'Update Report
    Private IsFirst As Boolean = True
    ''' <summary>
    ''' Holds only the latest worker thread. Each refresh replaces it without waiting for or
    ''' stopping an earlier thread.
    ''' </summary>
    Private _updateThread As System.Threading.Thread
    ''' <summary>
    ''' Built once and reused, so every refresh thread runs MyReportLoad.
    ''' </summary>
    Private _updateThreadStart As New System.Threading.ThreadStart(AddressOf MyReportLoad)

    Sub RefreshReport()

        ' Runs on the caller's thread before the worker starts.
        If MySetting.MainMaxReport = True Then Me.WindowState = FormWindowState.Maximized

        ' The lock covers only creating and starting the thread. It does not stop two loads from
        ' running at once; the lock on clsReport inside MyReportLoad keeps them in turn.
        SyncLock Me
            _updateThread = New System.Threading.Thread(_updateThreadStart)
            _updateThread.IsBackground = True
            _updateThread.Start()
        End SyncLock
    End Sub

    Private Sub MyReportLoad()

        Dim MyReport As New clsReport
        ' Only jReport and jFileSrc write MyHTMLFile. The other types navigate to whatever that
        ' file already holds. One report is built at a time: the drawing library the plots use
        ' is not safe on several threads at once.
        SyncLock GetType(clsReport)
        ' The fields are read on the worker thread when it runs, not when RefreshReport was
        ' called.
        Select Case MyReportType

            Case frmMDIChild.ReportType.jReport
                MyReport.PrintDoc(MyIESFile, MyHTMLFile, MyPicture, MyInsertedText, MyCustomTitle)
                fMain.Panel2(MySetting.TemplateName)

            Case frmMDIChild.ReportType.jFileSrc
                MyReport.PrintIESFile(MyIESFile, MyHTMLFile, MyPicture)

            Case frmMDIChild.ReportType.jCustomText_ISO

            Case frmMDIChild.ReportType.jRoomEstimate
            Case Else


        End Select
        End SyncLock

        ' A failed navigation is ignored and the browser keeps its current page. The browser is
        ' handed the page on its own thread.
        Try
            'Re-Open HTML File
            BeginInvoke(New Action(Of String)(AddressOf AxWebBrowser1.Navigate), MyHTMLFile)
        Catch ex As Exception
        End Try

        MyReport = Nothing

    End Sub

    Enum ReportType
        jReport
        jFileSrc
        jCustomText_ISO
        jCustomText_PI
        jRoomEstimate
    End Enum

    Private Sub frmMDIChild_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        ' Only these five fields are copied to the shared variables. The custom title, inserted
        ' text and report type are not.
        jMyCaption = MyCaption
        jMyIESFile = MyIESFile
        jMyHTMLFile = MyHTMLFile
        jMyTemplate = MyTemplate
        jMyPicture = MyPicture

        ' From here on, a failing line is skipped. If MyReportType matches no case, TemplateText and
        ' WindowText stay Nothing and are still sent to the panels.
        On Error Resume Next

        Dim TemplateText As String
        Dim WindowText As String

        'Enable buttons on starting
        fMain.bISO.Enabled = True
        fMain.bISO2.Enabled = True
        fMain.bRefresh.Enabled = True
        fMain.bSource.Enabled = True
        fMain.bCopy1.Enabled = True
        fMain.bCopy2.Enabled = True
        'v1.2.1
        fMain.bImage1.Enabled = False
        fMain.bImage2.Enabled = False

        fMain.bExport.Enabled = True
        fMain.bArrange.Enabled = True
        fMain.bCloseAll.Enabled = True
        fMain.bPrint.Enabled = True
        fMain.bPrintPreview.Enabled = True
        fMain.bPageSetup.Enabled = True
        fMain.bArrange_C.Enabled = True
        fMain.bArrange_V.Enabled = True
        fMain.bArrange_H.Enabled = True


        'v1.2.1
        fMain.bCombo.Enabled = False


        ' This starts from the defaults set above, with the image buttons and combo off and the
        ' rest on. For example, a jReport with no picture ends with bImage1 on and bImage2 off,
        ' and jFileSrc turns bSource off.
        Select Case MyReportType

            Case frmMDIChild.ReportType.jReport
                fMain.bRefresh.Enabled = True
                fMain.bSource.Enabled = True
                fMain.bImage1.Enabled = True
                ' In VB, Nothing compares equal to "", so a picture left unset also disables
                ' bImage2.
                If MyPicture <> "" Then
                    fMain.bImage2.Enabled = True
                Else
                    fMain.bImage2.Enabled = False
                End If
                fMain.bCombo.Enabled = True
                WindowText = "Window: " & MyIESFile
                TemplateText = MyTemplate
            Case frmMDIChild.ReportType.jFileSrc

                WindowText = "Window: " & MyIESFile
                TemplateText = MyTemplate
                fMain.bRefresh.Enabled = True
                fMain.bSource.Enabled = False

            Case frmMDIChild.ReportType.jCustomText_ISO
                TemplateText = "Iso Report"
                WindowText = "Window: " & MyIESFile
                fMain.bSource.Enabled = True

            Case frmMDIChild.ReportType.jCustomText_PI
                TemplateText = "Plugin Report"
                WindowText = "Window: " & MyIESFile
                fMain.bSource.Enabled = True


            Case frmMDIChild.ReportType.jRoomEstimate
                TemplateText = "Room Estimator" 'v1.1.4
                WindowText = "Window: " & MyIESFile
        End Select

        fMain.Panel1(WindowText)
        fMain.Panel2(TemplateText)
        jSelectedIESFile = MyIESFile 'v1.1.4

        'Plugin
        'v1.3.0beta2
        If Not IsNothing(IPlug) Then IPlug.WindowSelected(MyReportType, MyIESFile, MyHTMLFile, MyPicture)

    End Sub

    Private Sub frmMDIChild_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed

        With fMain
            ' The report menus are disabled only when the main form reports exactly one MDI child
            ' during this event. Any other count leaves them as they are.
            Select Case .MdiChildren.Length
                Case 1
                    .jEnableReportMenus(False)
            End Select
        End With
    End Sub

    ''' <summary>
    ''' The caption is applied once at load, so MyCaption must be set before the form is shown.
    ''' </summary>
    Private Sub frmMDIChild_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'v1.1.4        
        Me.Text = MyCaption

    End Sub

    Private Sub frmMDIChild_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
        ' Any error while passing focus to the browser is ignored.
        On Error Resume Next
        AxWebBrowser1.Focus()
    End Sub

    Private Sub AxWebBrowser1_NavigateError(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_NavigateErrorEvent) Handles AxWebBrowser1.NavigateError
        ' Setting cancel stops the browser from loading its own error page for a failed load.
        e.cancel = True

    End Sub
End Class
