''' <summary>
''' Registration dialog. ShowWarnings shows it modally with a message and the serial number in
''' TextBox1; Register checks the key through clsRegister.TestSerial, whose own messages refuse a
''' blank or wrong key. With CanKill set (the trial is used up) the program ends when the dialog
''' closes, unless a key was accepted.
''' </summary>
Public Class frmRegister

    Private m_CanKill As Boolean

    Public Sub ShowWarnings(ByVal Caption As String, ByVal Message As String, ByVal CanKill As Boolean)
        m_CanKill = CanKill
        Me.Text = Caption
        lblMessage.Text = Message
        ' RegistrationCheck sets TextBox1 only after the dialog closes, so the serial is found here.
        If TextBox1.Text = "" Then
            Dim reg As New clsRegister(Me)
            Dim sn As String = reg.FindProductCode()
            ' FindProductCode gives "." when no product code was installed.
            If sn = "." Then sn = reg.CreateSerialNumber("")
            TextBox1.Text = sn
        End If
        Me.ShowDialog()
        If m_CanKill AndAlso regDemo Then End
    End Sub

    Private Sub btnRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegister.Click
        Dim reg As New clsRegister(Me)
        reg.SerialNum = TextBox1.Text
        If reg.TestSerial(txtKey.Text.Trim) Then
            regDemo = False
            MessageBox.Show("Thank you for registering.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End If
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Try
            System.Diagnostics.Process.Start(jWebSitePurchase)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
