' Dialog that saves the photometric file named in MyFile again under a new name, with a choice of
' output type. The caller must set MyFile before showing the form. Load fills the target box with
' it and closes the form at once if it is empty or missing. Browse only fills the target box. Save
' parses MyFile, runs the calculations and writes the result, and returns OK only when all of that
' succeeds.
Imports PhotomControl1.Enums
Imports System.Windows.Forms

Public Class frmSaveAs

    Public MyFile As String

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' The target defaults to MyFile itself, so saving without browsing asks to replace the
        ' source file. Answering No leaves the dialog open.
        If (IO.File.Exists(Me.txtFile.Text)) Then
            Dim result As DialogResult = MessageBox.Show("File already exists. Replace?", "File Exists", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            If result = Windows.Forms.DialogResult.Yes Then
            Else
                Exit Sub
            End If
        End If

        Dim vPhotom As New PhotomControl1.PhotomCtl

        Try

            vPhotom.ParseFile(MyFile, True, True)
            vPhotom.RunCalculations(True, True)
            ' cmbType's index is passed as the output type, so the item order set in Load (0 Type
            ' C, 1 Type B) decides what gets written. Distances are always written in feet.
            vPhotom.SaveFile(txtFile.Text, cmbType.SelectedIndex, DistanceTypes.Feet)

        Catch ex As Exception
            ' On any failure the error is shown, the dialog stays open and its result is not OK.
            ErrorHandle("The file could not be saved.", ex.Message)
            Exit Sub
        End Try

        vPhotom = Nothing

        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click

        With Me.SaveFileDialog1
            .Filter = "IES Files(*.ies)|*.ies; IES"
            .AddExtension = True
            ' If MyFile is not a usable path, the dialog simply opens without a starting folder or
            ' name.
            Try
                .InitialDirectory = IO.Path.GetDirectoryName(MyFile)
                .FileName = IO.Path.GetFileNameWithoutExtension(MyFile)
            Catch ex As Exception

            End Try
            ' No overwrite prompt is shown here because Save asks before replacing an existing
            ' file.
            .OverwritePrompt = False
            .Title = "Save Edited File As..."
            Dim dlgResult As DialogResult = .ShowDialog(Me)
            Dim fname As String = .FileName
            ' Only an OK answer changes the target box, so cancelling keeps the previous path.
            If dlgResult = Windows.Forms.DialogResult.OK Then Me.txtFile.Text = fname
            .Dispose()
        End With

    End Sub

    Private Sub frmSaveAs_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.lblCaption.Text = "Apply the settings below then select 'Save' to save the current photometric file." & vbCrLf & vbCrLf & "File: " & Me.MyFile
        txtFile.Text = MyFile

        With cmbFormat
            .Items.Add("IES")
            .SelectedIndex = 0
        End With

        With cmbType
            .Items.Add("Type C")
            .Items.Add("Type B")
            .SelectedIndex = 0
        End With

        ' These checks run after the combo boxes are filled. Closing from Load ends the dialog
        ' without an OK result.
        If Me.MyFile = "" Then
            MessageBox.Show("You must first open a photometric file.", "Save As...")
            Me.Close()
        ElseIf Not IO.File.Exists(MyFile) Then
            MessageBox.Show("The selected file does not exist.", "Save As...")
            Me.Close()
        End If

    End Sub

End Class
