' Lets the user pick, create or delete the report template files (*.dtf) in jConfigPath, and
' returns the chosen name through TemplateName. The caller sets MyJob before showing the form.
' Load fills the list and preselects the stored template. Picking a row by OK, double-click or
' Enter copies the focused row's name. Cancel clears the name, and the new-template link returns a
' typed name with DialogResult set to OK.
Imports System.IO
Imports System.Windows.Forms

Public Class frmTemplates
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Chooses the prompt text in Load; only "open" and "saveas" set one.
    ''' </summary>
    Public MyJob As String = "open"
    Public IsOK As Boolean
    ''' <summary>
    ''' Holds a bare name without folder or extension; the cancel button sets it to an empty string.
    ''' </summary>
    Public TemplateName As String

    Private Sub frmTemplates_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ii As Integer
        Dim i As Integer
        Dim temp As String
        With Me.ListView1
            .AllowDrop = True
            .MultiSelect = False
            .FullRowSelect = True
            .HideSelection = False
            .GridLines = False
            .Activation = ItemActivation.Standard
            .HeaderStyle = ColumnHeaderStyle.None
            .View = View.Details
            Try
                ' i counts rows, so ii ends at the row whose full path equals
                ' MySetting.TemplateName, or stays 0 and the first row is selected.
                For Each temp In Directory.GetFiles(jConfigPath, "*.dtf")
                    Dim item As ListViewItem
                    item = New ListViewItem
                    item.Text = Path.GetFileNameWithoutExtension(temp)
                    item.ImageIndex = 0
                    .Items.Add(item)
                    If MySetting.TemplateName = temp Then
                        ii = i
                    End If
                    i = i + 1
                Next
                ' With no files, Items(0) throws and the empty Catch leaves nothing selected.
                ListView1.Items(ii).Selected = True
            Catch
            End Try

        End With
        Select Case MyJob
            Case "open"

                Me.PanelEx2.Text = "Select a report template to open."

            Case "saveas"
                Me.PanelEx2.Text = "Select a template to save the current report settings as, or select the 'Create New Template'."
        End Select
    End Sub

    Private Sub btn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn1.Click
        TemplateName = ""
        Me.Close()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Try
            Dim choice As DialogResult
            Dim item As ListViewItem
            item = Me.ListView1.FocusedItem
            ' With no focused row, item is Nothing, item.Text throws, and the outer Catch ends the
            ' click silently.
            choice = MessageBox.Show("Are you sure you want to delete the template '" & item.Text & "'?", "Report Template", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            If choice = Windows.Forms.DialogResult.Yes Then
                Try
                    ' Keeps at least one template; with a single row the file stays.
                    If Me.ListView1.Items.Count < 2 Then
                        ErrorHandle("At least one report template must be available, delete is not available at this time.", "", "")
                    Else
                        File.Delete(jConfigPath & "\" & item.Text & ".dtf")
                        item.Remove()
                    End If

                Catch ex As Exception
                    ErrorHandle("Cannot delete template file.", Err.Description, "")
                End Try
            End If
        Catch

        End Try
    End Sub
    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Dim sNew As String
        sNew = InputBox("Enter a name for the new report template.", "New Report Template")
        ' InputBox gives an empty string on cancel, so nothing happens then.
        If sNew <> "" Then
            Dim tempf As String = jConfigPath & "\" & sNew & ".dtf"
            If File.Exists(tempf) Then
                Dim choice As DialogResult
                choice = MessageBox.Show("Template already exists would you like to overwrite?", "New Template", MessageBoxButtons.YesNo, MessageBoxIcon.Error)
                If choice = Windows.Forms.DialogResult.No Then Return

            End If
            ' Only this path sets DialogResult to OK; no file is written here.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            TemplateName = sNew
            Me.Close()
        End If
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        ' Double-click and Enter reuse the OK handler.
        bOK_Click(Nothing, Nothing)
    End Sub

    Private Sub bOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bOK.Click
        Try
            Dim item As ListViewItem
            ' With no focused row TemplateName keeps its earlier value, yet the form still closes.
            item = Me.ListView1.FocusedItem
            TemplateName = item.Text
        Catch

        End Try
        Me.Close()
    End Sub

    Private Sub ListView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        If e.KeyCode = Keys.Enter Then
            bOK_Click(Nothing, Nothing)
        End If
    End Sub
End Class
