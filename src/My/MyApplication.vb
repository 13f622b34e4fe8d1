' Handles a later launch of the program by opening every command-line argument that names an
' existing file as a report window in the main form, adding it to the form's file list. If at
' least one file opened, the main form is restored and brought to the front.
Imports System.IO

Namespace My
    Partial Friend Class MyApplication
        Private Sub MyApplication_StartupNextInstance(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventArgs) Handles Me.StartupNextInstance
            Dim lcFile As String
            Dim i As Integer
            Dim lHasFile As Boolean = False
            For i = 0 To e.CommandLine.Count - 1
                lcFile = e.CommandLine(i)
                ' Arguments that are not existing file paths are skipped without any message.
                If File.Exists(lcFile) Then
                    fMain.jFileList_AddTo(lcFile)
                    fMain.jWindow_Open(lcFile, frmMain.jRepTypes.jReport, False, "", "")
                    lHasFile = True
                End If
            Next
            ' Any exception raised while restoring, activating or focusing the main form is
            ' discarded.
            Try
                If lHasFile = True Then
                    ' The stored window state is applied only when the form is minimized, so a
                    ' normal or maximized window keeps its current size.
                    If fMain.WindowState = FormWindowState.Minimized Then _
                     fMain.WindowState = MySetting.MainWinStat
                    My.Application.DoEvents()
                    fMain.Activate()
                    fMain.Focus()
                End If
            Catch
            End Try
        End Sub
    End Class
End Namespace
