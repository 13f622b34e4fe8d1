''' <summary>
''' Add-in picker that fills its list through fMain.PopulatePluginList and, when the user applies a
''' choice with the Apply button, the Enter key or a double-click, passes the focused item's index
''' to fMain.SelectPlugIn. A failure in that call is reported through ErrorHandle, and the form
''' closes in either case. The Apply button stays disabled until the list selection first changes.
''' </summary>
Public Class frmPlugin

    ''' <summary>
    ''' Optional prompt set by the caller before showing; an empty value keeps the default prompt
    ''' text.
    ''' </summary>
    Public MyTitle As String = ""

    Private Sub Command1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub Command3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub frmPlugin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmd1.Enabled = False
        If MyTitle <> "" Then
            Label1.Text = MyTitle
        Else
            Label1.Text = "Select an add-in tool from the list:"
        End If
        fMain.PopulatePluginList(lstPlugins)

        ' The message appears only when the list holds exactly one item, so an empty list or one
        ' with several items skips it; it names the folder of the running assembly.
        If lstPlugins.Items.Count = 1 Then
            Dim mypath As String
            mypath = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
            MessageBox.Show("No addins found in directory: " & mypath, "Add-ins")
        End If
    End Sub


    Private Sub cmd2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd2.Click
        Me.Close()
    End Sub

    Private Sub cmd1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1.Click
        ApplyPlugIn()
    End Sub

    Private Sub ApplyPlugIn()
        ' Changing the caption and calling DoEvents lets the form repaint before the possibly slow
        ' add-in call.
        Me.Text = "Appling Changes..."
        Application.DoEvents()
        Try
            ' If no item has focus, FocusedItem is Nothing, and reading Index throws into the
            ' Catch block.
            fMain.SelectPlugIn(lstPlugins.FocusedItem.Index, False)
        Catch
            ErrorHandle("Cannot initialize add-in tool. Make sure the installation version is compatably.", Err.Description, "Load Add-in Tool")
        End Try
        ' The form closes after both success and failure.
        Me.Close()
    End Sub

    Private Sub lstPlugins_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstPlugins.KeyUp
        If e.KeyCode = Keys.Enter Then
            ApplyPlugIn()
        End If
    End Sub

    Private Sub lstPlugins_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstPlugins.DoubleClick
        ApplyPlugIn()
    End Sub

    Private Sub lstPlugins_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstPlugins.SelectedIndexChanged
        ' Any selection change enables Apply, including a change that leaves nothing selected.
        cmd1.Enabled = True
    End Sub
End Class
