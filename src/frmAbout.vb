''' <summary>
''' About box: the program's caption, copyright, website and whether this copy is registered.
''' </summary>
Public Class frmAbout

    Private Sub frmAbout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "About " & MainCaption
        lblCaption.Text = MainCaption
        ' The closing year comes from the clock each time the box loads.
        lblCopyright.Text = "Copyright © 2003-" & DateTime.Now.Year.ToString & " draviRio, Inc. All rights reserved."
        LinkLabel1.Text = jWebSite
        ' regDemo is cleared only when the registration check in frmMain_Load passes.
        lblRegistered.Text = If(regDemo, "Evaluation version (unregistered)", "Registered version")
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' If no program opens the link, the error is dropped and the click does nothing.
        Try
            System.Diagnostics.Process.Start(jWebSite)
        Catch ex As Exception
        End Try
    End Sub

End Class
