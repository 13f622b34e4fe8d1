' Shows an iso-illuminance chart for one photometric file and lets the user adjust mounting
' height, grid width, tilt and grid location. ChangeFile parses the file into the control cc and
' sets _Ready. Change then re-parses when _NewTilt is set, draws the chart around the clicked
' point Pin, shows it and saves it as a PNG in the temp image folder. Width and location changes
' redraw at once, while a tilt change only flags a re-parse for the next redraw. The four inputs
' are read from MySetting on load and written back on close or when a report is requested.
Partial Public Class frmIsoViewer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the parsed file and its calculations, which each Change call reuses until it is
    ''' re-parsed.
    ''' </summary>
    Private cc As New PhotomControl1.PhotomCtl
    Public MyFile As String = ""
    ''' <summary>
    ''' Lets only the first activation draw the chart.
    ''' </summary>
    Private IsFirst As Boolean = True
    ''' <summary>
    ''' Point last clicked on the chart, passed to the chart call. Rebuilds reset it to (0,0), and
    ''' it is copied to MySetting.FCPoint after each draw.
    ''' </summary>
    Private Pin As Point
    ''' <summary>
    ''' Last mouse position over the picture box, copied to Pin on mouse down.
    ''' </summary>
    Private Hov As Point
    Private MyCaption As String = "IsoIlluminance Dialog"
    ''' <summary>
    ''' Path of the last saved PNG, which Button4 links to in its HTML.
    ''' </summary>
    Private MyPicFile As String
    Private OpenNew As Boolean
    ''' <summary>
    ''' When True, the next Change re-parses and recalculates before drawing.
    ''' </summary>
    Private _NewTilt As Boolean = True
    ''' <summary>
    ''' Set only after a successful parse in ChangeFile. Until then Change returns at once, so
    ''' value-changed events fired while Load fills the inputs draw nothing.
    ''' </summary>
    Private _Ready As Boolean = False

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub frmIsoViewer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        _NewTilt = True
        NumericUpDown1.Value = MySetting.FCMountingHeight3
        ' Location may not exceed twice the width, matching the maximum set in
        ' NumericUpDown2_ValueChanged. For example, width 50 and location 120 resets the location
        ' to 50.
        If MySetting.FCGridLoc2 > (MySetting.FCGridWidthINT2 * 2) Then MySetting.FCGridLoc2 = MySetting.FCGridWidthINT2
        ' Setting the width raises its ValueChanged, which overwrites the location, so the stored
        ' location must be assigned after this.
        NumericUpDown2.Value = MySetting.FCGridWidthINT2
        Label1.Text = "Mounting Height(" & IIf(MySetting.UOD = 0, "Ft", "M") & "):"
        NumericUpDown3.Value = MySetting.FCGridTilt2
        NumericUpDown4.Value = MySetting.FCGridLoc2
    End Sub

    Public Sub Change()
        If Not _Ready Then Return
        Cursor.Current = Cursors.AppStarting
        Dim myPic As Image

        If _NewTilt Then
            Try
                cc.UnitsOfDistance = MySetting.UOD
                ' The value assigned above is replaced here: 0 maps to Feet and anything else to
                ' Meters.
                If MySetting.UOD = 0 Then
                    cc.UnitsOfDistance = PhotomControl1.Enums.DistanceTypes.Feet
                Else
                    cc.UnitsOfDistance = PhotomControl1.Enums.DistanceTypes.Meters
                End If

                cc.UnitsOfIlumination = MySetting.UOI

                cc.ParseFile(MyFile, True, True)

                cc.RunCalculations(True, True)
            Catch ex As Exception
                ' The method leaves with _NewTilt still True, so the next call retries the parse.
                ErrorHandle("Error loading initial photometric file.", ex.Message, Me.Text)
                Cursor.Current = Cursors.Default
                Exit Sub
            End Try
            _NewTilt = False
        End If
        Try
            DemoMode = regDemo

            myPic = cc.MakeISOFCChartLRGToImage("", NumericUpDown1.Value, NumericUpDown2.Value, RepSetting.FCLineValues, NumericUpDown3.Value, NumericUpDown4.Value, Pin.X, Pin.Y, False, RepSetting.FCUseMaxCd, RepSetting.FCLLF, True, True, 290, True)

            ' Disposes the previous chart image before replacing it, so its resources are freed.
            If picbox1.Image IsNot Nothing Then picbox1.Image.Dispose()
            picbox1.Image = myPic
            ' The name comes from the data file, so "lamp.ies" gives jTempPathImg &
            ' "lamp_iso.png", overwritten on each draw.
            MyPicFile = jTempPathImg & IO.Path.GetFileNameWithoutExtension(MyFile) & "_iso.png"
            IO.Directory.CreateDirectory(jTempPathImg)
            ' Saved through a stream, so the path maps like other file access on Mono.
            Using fs As New IO.FileStream(MyPicFile, IO.FileMode.Create) : myPic.Save(fs, System.Drawing.Imaging.ImageFormat.Png) : End Using

        Catch ex As Exception
            ' On a drawing failure the picture box is left empty.
            picbox1.Image = Nothing
            ErrorHandle("Error drawing plot", Err.Description, ex.StackTrace)
        End Try
        ' Pin is stored even when drawing failed.
        MySetting.FCPoint = Pin
        Cursor.Current = Cursors.Default
    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        _NewTilt = True
        ' Resets the pin and forces a re-parse, so the chart is rebuilt from the file.
        Pin = New Point(0, 0)
        Change()
        picbox1.SizeMode = PictureBoxSizeMode.AutoSize
    End Sub

    Private Sub picbox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picbox1.Click

    End Sub

    Private Sub picbox1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picbox1.MouseMove
        Hov = New Point(e.X, e.Y)
    End Sub

    Private Sub picbox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picbox1.MouseDown
        ' Uses the position from the last MouseMove rather than the event's own coordinates.
        Pin = Hov
        Change()
    End Sub

    Public Sub ChangeFile(ByVal FileName As String)
        Dim IsEnabled As Boolean
        ' A missing file clears MyFile and disables every input and action button.
        If IO.File.Exists(FileName) Then
            MyFile = FileName
            Me.Text = MyCaption & " (" & IO.Path.GetFileName(FileName) & ")"
            IsEnabled = True

            Cursor.Current = Cursors.AppStarting


            Try
                ' Unlike Change, the unit setting is assigned directly here without the
                ' Feet/Meters mapping.
                cc.UnitsOfDistance = MySetting.UOD
                cc.UnitsOfIlumination = MySetting.UOI
                cc.ParseFile(FileName, True, True)
                cc.RunCalculations(True, True)
                ' A failed parse leaves _Ready at its earlier value and disables the inputs.
                _Ready = True
            Catch ex As Exception
                ErrorHandle("Error loading initial photometric file.", ex.Message, Me.Text)
                IsEnabled = False
            End Try

            Cursor.Current = Cursors.Default

        Else
            MyFile = ""
            Me.Text = MyCaption & " (No File Available)"

            IsEnabled = False
        End If

        Button1.Enabled = IsEnabled
        Button3.Enabled = IsEnabled
        Button4.Enabled = IsEnabled
        NumericUpDown1.Enabled = IsEnabled
        NumericUpDown2.Enabled = IsEnabled
        NumericUpDown3.Enabled = IsEnabled
        NumericUpDown4.Enabled = IsEnabled

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub frmIsoViewer_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If IsFirst Then
            ' Draws once, on first activation, if the file exists. Change still does nothing
            ' unless ChangeFile has succeeded.
            If IO.File.Exists(MyFile) Then
                Change()
            End If
        End If
        IsFirst = False
    End Sub

    Private Sub frmIsoViewer_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Each following step still runs if an earlier one fails.
        On Error Resume Next
        If Not IsNothing(picbox1.Image) Then
            picbox1.Image.Dispose()
        End If
        picbox1.Image = Nothing
        IsIsoDialog = False
        ' Clears the stored chart point while saving the current input values.
        MySetting.FCPoint = New Point(-1, -1)
        MySetting.FCGridWidthINT2 = NumericUpDown2.Value
        MySetting.FCMountingHeight3 = NumericUpDown1.Value
        MySetting.FCGridTilt2 = NumericUpDown3.Value
        MySetting.FCGridLoc2 = NumericUpDown4.Value
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        MySetting.FCGridWidthINT2 = NumericUpDown2.Value
        MySetting.FCMountingHeight3 = NumericUpDown1.Value
        MySetting.FCGridTilt2 = NumericUpDown3.Value
        MySetting.FCGridLoc2 = NumericUpDown4.Value

        ' Saves the inputs and requests the large chart. The open report window for this file is
        ' refreshed, or a new report is opened if none is found.
        WantLargeIsoChart = True
        Dim Found As Boolean
        Dim F As frmMDIChild
        For Each F In fMain.MdiChildren
            If F.MyIESFile = MyFile Then
                F.RefreshReport()
                Found = True
                Exit For
            End If
        Next
        If Not Found Then
            fMain.jWindow_Open(MyFile, frmMain.jRepTypes.jReport, False, "", "")

        End If

    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim myNewFile As String = jTempPath & IO.Path.GetFileNameWithoutExtension(MyFile) & "_iso.htm"
        ' Points to the saved PNG by a relative path, for example ...\lamp_iso.png becomes
        ' images\lamp_iso.png.
        Dim imagepath As String = "images\" & IO.Path.GetFileName(MyPicFile)
        Dim TextData As String
        TextData = "<br>" & _
        "&nbsp;&nbsp;&nbsp;Filename: " & IO.Path.GetFileName(MyFile) & _
                "<br>" & _
                "<center>" & _
                "<IMG alt=""" & """ src=""" & imagepath & """ align=center valign=top vspace=3>" & _
                "</center>"

        fMain.jWindow_Custom(myNewFile, MyFile, TextData, "IsoIlluminance Plot", IO.Path.GetFileName(MyFile) & "(Iso View)", frmMain.jRepTypes.jCustomText_ISO, 33)

    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked

        ' The options dialog opens only when IsOptions is False.
        If Not IsOptions Then
            Dim MyF As frmReports = New frmReports
            MyF.MyPage = 2
            MyF.Location = Me.Location
            MyF.StartPosition = FormStartPosition.CenterScreen
            Dim dlgresult As DialogResult = MyF.ShowDialog(Me)
            If dlgresult = DialogResult.OK Then
                ' On OK the unit label and chart are rebuilt as in Button1, since the units may
                ' have changed.
                Label1.Text = "Mounting Height(" & IIf(MySetting.UOD = 0, "Ft", "M") & "):"
                _NewTilt = True
                Pin = New Point(0, 0)
                Change()
                picbox1.SizeMode = PictureBoxSizeMode.AutoSize
            End If
            MyF.Dispose()
        End If

    End Sub

    Private Sub NumericUpDown1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles NumericUpDown1.KeyUp
        If e.KeyCode = Keys.Enter Then Change()
    End Sub

    Private Sub NumericUpDown2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles NumericUpDown2.KeyUp
        If e.KeyCode = Keys.Enter Then Change()
    End Sub
    Private Sub NumericUpDown4_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles NumericUpDown4.KeyUp
        If e.KeyCode = Keys.Enter Then Change()
    End Sub
    Private Sub NumericUpDown3_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles NumericUpDown3.KeyUp
        If e.KeyCode = Keys.Enter Then Change()
    End Sub
    Private Sub NumericUpDown2_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDown2.ValueChanged
        Try
            ' Sets the maximum before the value so that the location fits. For example, width 40
            ' gives a maximum of 80 and a location of 40. Any error is ignored and the chart still
            ' redraws.
            NumericUpDown4.Maximum = NumericUpDown2.Value * 2
            NumericUpDown4.Value = NumericUpDown2.Value
        Catch ex As Exception
        End Try
        Change()
    End Sub
    Private Sub NumericUpDown4_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDown4.ValueChanged
        Change()
    End Sub
    Private Sub NumericUpDown3_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDown3.ValueChanged
        ' A tilt change needs a re-parse, but it does not redraw until Enter or another input
        ' change calls Change.
        _NewTilt = True
    End Sub

End Class
