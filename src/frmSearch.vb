' Lets the user set up and launch a file search through the supplied search control. The form
' restores the last search text, directory and three checkboxes from MySetting on load and saves
' them on close. Starting a search locks the inputs, dims the window and sets fMain.IsSearching,
' while progress counts arrive through RecieveSearchMessage. EnableSearchForm(True) unlocks the
' form again, and closing during a search asks for confirmation before stopping it.
Imports DevComponents.DotNetBar

Public Class frmSearch

    ''' <summary>
    ''' The given search control is stored for SearchNow, which needs it to be set before the Search
    ''' button or Enter key is used.
    ''' </summary>
    Public Sub New(ByVal MySearchClass As jSearchControl)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
        m_FileSearch = MySearchClass
    End Sub

#Region "DEPENDENCIES"
    Dim m_FileSearch As jSearchControl
#End Region

    Private Sub frmSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblResults.Text = ""
        txtSearchtext.Text = MySetting.LastSearchText
        txtDirectory.Text = MySetting.LastSearchIn
        chkFilenames.Checked = MySetting.MainSearchChk1
        chkFiletext.Checked = MySetting.MainSearchChk2
        chkSubfolders.Checked = MySetting.MainSearchChk3
    End Sub

    Private Sub frmSearch_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        MySetting.LastSearchText = txtSearchtext.Text
        MySetting.LastSearchIn = txtDirectory.Text
        MySetting.MainSearchChk1 = chkFilenames.Checked
        MySetting.MainSearchChk2 = chkFiletext.Checked
        MySetting.MainSearchChk3 = chkSubfolders.Checked

        ' During a search the user decides: No cancels the close, and Yes stops the search,
        ' ignoring any error from stopping.
        If fMain.IsSearching = True Then
            Dim MsgAns As DialogResult = MessageBox.Show("Closing this window will cancel this search operation. Would you like to continue?", "File Search", MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            If MsgAns = Windows.Forms.DialogResult.No Then
                e.Cancel = True
            Else
                Try
                    fMain.jSearch_Stop()
                Catch ex As Exception
                End Try
            End If
        End If
        ' The open flag is cleared only when the close really goes ahead, so a cancelled close
        ' leaves it set.
        If Not e.Cancel Then IsSearchOpen = False
    End Sub

    Private Sub frmSearch_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        On Error Resume Next
        Me.Opacity = 1
    End Sub

    Private Sub frmSearch_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        On Error Resume Next
        ' SearchNow also calls this directly, so the window dims as soon as a search starts, even
        ' while it keeps focus.
        Me.Opacity = glbOpacity
    End Sub

    Private Sub SearchNow()
        If bSearch.ToString.Trim.Length > 1 Then
            fMain.Tabs_Change(2)
            ' The search text is upper-cased. The options and the busy state are applied only when
            ' the criteria are accepted, and always before BeginSearch.
            If m_FileSearch.SetSearchCritia(UCase(txtSearchtext.Text), txtDirectory.Text) Then
                m_FileSearch.SearchFileName = chkFilenames.Checked
                m_FileSearch.SearchFileText = chkFiletext.Checked
                m_FileSearch.SearchSubs = chkSubfolders.Checked
                EnableSearchForm(False)
                lblResults.Text = "Searching..."
                frmSearch_Deactivate(Nothing, Nothing)
                fMain.IsSearching = True
                m_FileSearch.BeginSearch()
            End If
            ' Focus moves to Stop even when the criteria were rejected, and any focus error is
            ' ignored.
            Try
                bStop.Focus()
            Catch ex As Exception : End Try
        End If
    End Sub

    Public Sub EnableSearchForm(ByVal b As Boolean)
        bSearch.Enabled = b
        ' Stop is always the opposite of the other controls, so only one of Search or Stop can be
        ' used at a time.
        bStop.Enabled = Not b
        chkFilenames.Enabled = b
        chkFiletext.Enabled = b
        chkSubfolders.Enabled = b
        btnBrowse.Enabled = b
        txtSearchtext.Enabled = b
        txtDirectory.Enabled = b
        Try
            ' Only on re-enabling is the window restored to full opacity and focus returned to the
            ' Search button.
            If b Then
                Me.Opacity = 1
                Me.Focus()
                bSearch.Focus()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Sub RecieveSearchMessage(ByVal ResultCount As Integer)
        ' For example, a count of 12 shows "Searching(12)...".
        lblResults.Text = "Searching(" & ResultCount & ")..."
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim mCommon As New clsCommonDialog
        Dim SelDirectory As String = mCommon.GetDirBrowser("Select a starting directory to search.")
        ' An empty result leaves the directory unchanged. Otherwise the trailing backslash is
        ' added, and the setting is saved straight away as well as shown.
        If SelDirectory <> "" Then
            MySetting.LastSearchIn = AddBackSlash(SelDirectory)
            txtDirectory.Text = MySetting.LastSearchIn
        End If
    End Sub

    Private Sub bSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bSearch.Click
        SearchNow()
    End Sub

    Private Sub bStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bStop.Click
        ' The form is unlocked before the search is told to stop.
        EnableSearchForm(True)
        fMain.jSearch_Stop()
    End Sub

    Private Sub txtSearchtext_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearchtext.Enter
        txtSearchtext.SelectAll()
    End Sub

    Private Sub txtSearchtext_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearchtext.KeyUp
        ' Pressing Enter takes the same path as clicking Search.
        If e.KeyCode = Keys.Enter Then SearchNow()
    End Sub

    Private Sub txtDirectory_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDirectory.Enter
        txtDirectory.SelectAll()
    End Sub

    Private Sub bCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bCancel.Click
        ' Closing raises the Closing handler, so the search confirmation and saving of settings
        ' apply here too.
        Me.Close()
    End Sub

End Class
