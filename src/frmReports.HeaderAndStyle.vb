' Handles the header and style settings on the report form: picking or clearing a header picture,
' loading the header defaults from the application folder, and applying one of two preset colour
' schemes to cBag. Pictures are loaded from an in-memory copy of the file. Each path that sets or
' clears picImage also leaves bImageClear enabled only while a picture is shown. The style presets
' write their colours and style sheet name into cBag, set NewReportStyle and refresh PropertyGrid2
' so the grid shows the new values.
Imports System.Drawing

Partial Public Class frmReports
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows a single-file picture dialog owned by this form. On OK with a non-empty name the new
    ''' picture replaces the one in picImage, and on Cancel the current picture stays. The clear
    ''' link is updated afterwards in every case, so it follows whatever picture is now present.
    ''' </summary>
    Public Sub OpenImageFile()

        Dim file As String
        Dim result As DialogResult
        Dim ofd As System.Windows.Forms.OpenFileDialog = New System.Windows.Forms.OpenFileDialog
        Dim gd As Boolean

        With ofd
            .Title = "Select Image File..."
            .Multiselect = False
            .Filter = "Image Files (*.png, *.gif, *.jpg, *.bmp, *.tiff)|*.png;*.gif;*.jpg;*.bmp;*.tiff"
            .AddExtension = True

            result = .ShowDialog(Me)

            ' An OK with an empty file name is treated like a cancel and leaves the picture
            ' unchanged.
            If (result = System.Windows.Forms.DialogResult.OK) And Not (.FileName = "") Then
                file = .FileName
                ' Read whole, so the file is not held open; a file that is no picture is reported.
                Try
                    Dim img As Image = Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(file)))
                    Me.picImage.Image = img
                Catch ex As Exception
                    ErrorHandle("The picture could not be opened.", ex.Message)
                End Try
            End If

            ' The dialog is created in this method, so it is disposed here once the file name has
            ' been read.
            .Dispose()
        End With

        Try
            gd = Not IsNothing(Me.picImage.Image)
        Catch ex As Exception
            gd = False
        End Try

        Me.bImageClear.Enabled = gd

    End Sub

    Private Sub bImageClear_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles bImageClear.LinkClicked
        Try
            ' Clearing the picture and disabling the link together keeps the link enabled only
            ' while there is something to clear.
            picImage.Image = Nothing
            bImageClear.Enabled = False
        Catch ex As Exception

        End Try
    End Sub

    Private Sub bImageFile_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles bImageFile.LinkClicked
        OpenImageFile()
    End Sub

    Private Sub LinkLabel3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        Dim img_file As String

        Try
            ' jAppPath is joined directly to the file name, so it must already end with a path
            ' separator.
            img_file = jAppPath & "PhotomProHeader.png"
            ' Loading from an in-memory copy leaves the file unlocked. If the file is missing or
            ' unreadable, the catch runs before the title is touched, so neither the picture nor
            ' the title changes.
            Dim img As New Bitmap(New IO.MemoryStream(IO.File.ReadAllBytes(img_file)))
            picImage.Image = img

            ' A new clsReport is used here only to supply its DefTitle, and the instance is
            ' dropped right after.
            Dim cR As New clsReport
            Me.txtRepTitle.Text = cR.DefTitle
            cR = Nothing

        Catch ex As Exception

            ErrorHandle("Cannot load header defaults.", ex.Message, "Load Header Defaults")

        End Try

    End Sub

    Private Sub PropertyGrid2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PropertyGrid2.Click

    End Sub

    Private Sub LinkLabel4_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel4.LinkClicked

        ' Blue-toned preset with white backgrounds, a blue border and blue text shades, paired
        ' with DefaultStyle.css.
        cBag.PlotGridLineColor = Color.Gainsboro
        cBag.BorderColor = Color.FromArgb(132, 169, 255)
        cBag.Background_TopColor = Color.White
        cBag.Background_BottomColor = Color.White
        cBag.GridWin_TopColor = Color.White
        cBag.GridWin_BottomColor = Color.White
        cBag.TextColor_Title = Color.FromArgb(0, 96, 191)
        cBag.TextColor_Legend = Color.FromArgb(0, 10, 32)
        cBag.TextColor_Data = Color.FromArgb(0, 45, 149)
        cBag.ReportStyleSheet = "DefaultStyle.css"

        NewReportStyle = True

        ' The grid does not notice property changes made in code, so it is refreshed to show the
        ' new colours.
        PropertyGrid2.Refresh()

    End Sub

    Private Sub LinkLabel5_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel5.LinkClicked

        ' Plain preset with black text on white and a white border, paired with PlainStyle.css. It
        ' writes the same cBag members as the blue preset, so switching between the two leaves no
        ' colour behind.
        cBag.PlotGridLineColor = Color.Gainsboro
        cBag.BorderColor = Color.White
        cBag.Background_TopColor = Color.White
        cBag.Background_BottomColor = Color.White
        cBag.GridWin_TopColor = Color.White
        cBag.GridWin_BottomColor = Color.White
        cBag.TextColor_Title = Color.Black
        cBag.TextColor_Legend = Color.Black
        cBag.TextColor_Data = Color.Black
        cBag.ReportStyleSheet = "PlainStyle.css"

        NewReportStyle = True

        PropertyGrid2.Refresh()

    End Sub
End Class
