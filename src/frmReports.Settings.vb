' Backs the report settings form: it copies the shared MySetting and RepSetting values into the
' form's controls and the cBag property grid, and copies them back when the user refreshes, saves
' or switches templates. ControlsUpdate and ControlsSave are mirror images, so a setting added to
' one must be added to the other or it will not round-trip. Templates are .dtf files in
' jConfigPath, listed in cmbTemplates, with full paths kept at the same index in Templates.
' Choosing a template reloads the controls and sets NewReportStyle. Refresh commands save the
' controls first and then redraw either the active report window or every report child.
Option Strict Off
Option Explicit On 

Partial Public Class frmReports
    Inherits System.Windows.Forms.Form

#Region "Private Methods"
    ''' <summary>
    ''' Asks clsResource to load the report settings, then pushes each shared value into its
    ''' control. Several numeric values are defaulted here when missing or out of range, so the
    ''' loaded settings are changed as well as displayed.
    ''' </summary>
    Private Sub ControlsUpdate()

        Dim res As New clsResource
        res.GetReportSettings()
        res = Nothing

        cmbUOD.SelectedIndex = MySetting.UOD
        cmbUOI.SelectedIndex = MySetting.UOI
        picImage.Image = MySetting.ReportImage
        txtRepTitle.Text = MySetting.ReportTitle

        ' The LCS options are only shown and loaded in the Acuity build; otherwise the checkboxes
        ' keep their designer state.
        If IsAcuityVersion = True Then
            chkLCSGraph.Visible = True
            chkLCSTable.Visible = True
            chkLCSGraph.Checked = RepSetting.LCSGraph
            chkLCSTable.Checked = RepSetting.LCSTable
        End If


        IsoCDShowMax.Checked = RepSetting.CDIsoShowMax
        ' An empty iso-candela list gets a default set of percentages, which is also written back
        ' to RepSetting so it is saved later.
        If RepSetting.CDIsoValues = "" Then RepSetting.CDIsoValues = "90, 75 ,60, 50, 40, 30,20 , 10"
        IsoCDLinkLabel.Tag = RepSetting.CDIsoValues
        IsoCDLinkLabel.Text = "Edit % of CD lines: " & RepSetting.CDIsoValues

        Check0.Checked = RepSetting.IsCandelaDist
        Check1.Checked = RepSetting.IsIllDistance
        CheckBox4.Checked = RepSetting.IsoCAPlot
        CheckBox11.Checked = RepSetting.FloodSummary
        CheckBox3.Checked = RepSetting.LUSummary
        CheckBox5.Checked = RepSetting.LUZones_5Deg
        CheckBox5.Checked = RepSetting.LUZones
        If RepSetting.LUZones_5Deg = True Then
            RadioButton_5deg.Checked = True
        Else
            RadioButton_10deg.Checked = True
        End If

        CheckBox6.Checked = RepSetting.COUTable
        CheckBox1.Checked = RepSetting.FileSummary
        CheckBox2.Checked = RepSetting.CATable
        CheckBox12.Checked = RepSetting.RoadSummary
        CheckBox13.Checked = RepSetting.COUPlot
        FCCheck3.Checked = RepSetting.IsoFCPlot
        Fc_MaxCD1.Checked = RepSetting.FCUseMaxCd
        Fc_HalfMax1.Checked = RepSetting.FCUseHalfMaxCd
        FC_Shading1.Checked = RepSetting.FCShadedArea
        ' A load-loss factor that is not numeric falls back to 1.0 before it is shown.
        If Not IsNumeric(RepSetting.FCLLF) Then RepSetting.FCLLF = 1.0
        Try
            FcText3.Text = CStr(RepSetting.FCLLF)
        Catch ex As Exception
        End Try

        CheckBox9.Checked = RepSetting.Polar0_180
        CheckBox10.Checked = RepSetting.Polar90_270

        CheckBox7.Checked = RepSetting.LUFlood

        RadioButton1.Checked = (RepSetting.IllBeamType = 0)
        RadioButton2.Checked = (RepSetting.IllBeamType <> 0)

        ' A mount height that is not numeric or is below 1 becomes 10; for example 0.5 is replaced
        ' by 10 before it reaches FcText1.
        If Not IsNumeric(RepSetting.FCMountingHeight) Then RepSetting.FCMountingHeight = 10.0#
        If RepSetting.FCMountingHeight < 1.0# Then RepSetting.FCMountingHeight = 10.0#
        Try
            FcText1.Text = CStr(RepSetting.FCMountingHeight)
        Catch ex As Exception
        End Try
        Try
            FcText2.Text = CStr(RepSetting.FCGridWidthINT)
        Catch ex As Exception
        End Try


        ' The illuminance mount height follows the same rule: a non-numeric value or a value below
        ' 1 is shown as 10.
        If Not IsNumeric(RepSetting.IllMH) Then RepSetting.IllMH = 10.0#
        If RepSetting.IllMH < 1.0# Then RepSetting.IllMH = 10.0#
        Try
            IllumText1.Text = CStr(RepSetting.IllMH)
        Catch ex As Exception
        End Try


        CACheck1.Checked = RepSetting.PolarMaxCA
        chkPolarOnlyHalf.Checked = RepSetting.PolarShowHalf

        If RepSetting.CdDistType = True Then
            Radio1.Checked = True
        Else
            Radio2.Checked = True
        End If

        If RepSetting.FCShadedAreaColor = 0 Then
            Radio_Color1.Checked = True
        Else
            Radio_Color2.Checked = True
        End If

        ' ControlsSave stores -1 for a blank or non-numeric user angle, so only positive values
        ' are written back into the text boxes and the rest are left as they are.
        If RepSetting.PolarUser1 > 0.0F Then
            PolarText1.Text = CStr(RepSetting.PolarUser1)
        End If

        If RepSetting.PolarUser2 > 0.0F Then
            PolarText2.Text = CStr(RepSetting.PolarUser2)
        End If

        If RepSetting.PolarUser3 > 0.0F Then
            PolarText3.Text = CStr(RepSetting.PolarUser3)
        End If

        CheckBox8.Checked = RepSetting.CAAxial

        ' The enabled state of these controls follows their checkboxes, because the CheckedChanged
        ' handlers only run when a value actually changes.
        GroupBox2.Enabled = FCCheck3.Checked
        Fc_MaxCD1.Enabled = Not FC_Roadway1.Checked
        Fc_HalfMax1.Enabled = Not FC_Roadway1.Checked
        FC_Roadway1.Checked = RepSetting.FCShowRoadway
        Fc_IsoLines.Checked = RepSetting.FCIsoLines

        ' The label shows the current unit tag, for example "Edit Plot Lines (LUX):" followed by
        ' the stored line values.
        fcLink.Text = "Edit Plot Lines (" & jIllumTag & "):" & RepSetting.FCLineValues

        ' cBag is the object shown in PropertyGrid2; its colours, table and style-sheet options
        ' are copied from the settings here and read back in ControlsSave.
        With cBag
            ._TopGrad = MySetting.gc_TopGrad
            ._BottomGrad = MySetting.gc_BottomGrad
            ._Border = MySetting.gc_Border
            ._DataText = MySetting.gc_DataText
            ._LegendColor = MySetting.gc_LegendColor
            ._TitleColor = MySetting.gc_TitleColor
            ._GridLine = MySetting.gc_GridLine
            ._TopGradWin = MySetting.gc_TopGradWin
            ._BottomGradWin = MySetting.gc_BottomGradWin
            ._GridLine = MySetting.gc_GridLine
            .CdSystem = RepSetting.CAFormat
            ._AddPageBreaks = RepSetting.PageAddBreaks
            .ColoredDataTables = RepSetting.TBLColors
            ._Keywords_Test = RepSetting.Keywords_Test
            ._Keywords_CharMisc = RepSetting.Keywords_Char

            ._CdPageBreak = RepSetting.CdTableOnNewPage

            .ReportStyleSheet = MySetting.ReportStyleFile
        End With

        PropertyGrid2.SelectedObject = cBag
        PropertyGrid2.Refresh()
        ' Calling the grid handler directly recomputes NewReportStyle from the style sheet just
        ' copied into cBag. Callers that set NewReportStyle afterwards override this result.
        PropertyGrid2_PropertyValueChanged(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' The window caption is MyCaption followed by the template name in square brackets.
    ''' </summary>
    Sub ChangeTitle(ByVal Template As String)
        Me.Text = MyCaption & "[" & Template & "]"
    End Sub

    ''' <summary>
    ''' Copies every control and cBag value back into MySetting and RepSetting, the reverse of
    ''' ControlsUpdate. Refresh and save paths call it first so the shared settings match the form.
    ''' </summary>
    Private Sub ControlsSave()
        MySetting.UOD = cmbUOD.SelectedIndex
        MySetting.UOI = cmbUOI.SelectedIndex

        MySetting.ReportImage = picImage.Image
        MySetting.ReportTitle = txtRepTitle.Text

        RepSetting.LCSGraph = chkLCSGraph.Checked
        RepSetting.LCSTable = chkLCSTable.Checked

        RepSetting.CDIsoShowMax = IsoCDShowMax.Checked
        RepSetting.IsCandelaDist = Check0.Checked
        RepSetting.IsIllDistance = Check1.Checked
        RepSetting.IsoFCPlot = FCCheck3.Checked

        RepSetting.IsoCAPlot = CheckBox4.Checked
        RepSetting.FloodSummary = CheckBox11.Checked
        RepSetting.FileSummary = CheckBox1.Checked
        RepSetting.CATable = CheckBox2.Checked
        RepSetting.LUSummary = CheckBox3.Checked
        RepSetting.LUZones = CheckBox5.Checked
        RepSetting.LUZones_5Deg = RadioButton_5deg.Checked
        RepSetting.COUTable = CheckBox6.Checked
        RepSetting.FCShowRoadway = FC_Roadway1.Checked
        RepSetting.RoadSummary = CheckBox12.Checked
        RepSetting.COUPlot = CheckBox13.Checked

        RepSetting.FCUseMaxCd = Fc_MaxCD1.Checked
        RepSetting.FCUseHalfMaxCd = Fc_HalfMax1.Checked
        ' These conversions are outside any Try, so a non-numeric mount height, grid width or
        ' load-loss factor raises an exception out of ControlsSave.
        RepSetting.FCMountingHeight = CDbl(FcText1.Text)
        RepSetting.FCGridWidthINT = CInt(FcText2.Text)

        RepSetting.FCLLF = CSng(FcText3.Text)
        RepSetting.FCShadedArea = FC_Shading1.Checked
        RepSetting.FCIsoLines = Fc_IsoLines.Checked
        RepSetting.FCShowRoadway = FC_Roadway1.Checked

        ' A bad illuminance mount height is ignored here and the previous IllMH value is kept.
        Try
            RepSetting.IllMH = CDbl(IllumText1.Text)
        Catch ex As Exception
        End Try

        RepSetting.PolarMaxCA = CACheck1.Checked
        RepSetting.Polar0_180 = CheckBox9.Checked
        RepSetting.Polar90_270 = CheckBox10.Checked
        RepSetting.PolarShowHalf = chkPolarOnlyHalf.Checked

        ' Each user polar value is stored as -1 when its text is not numeric. For example "abc"
        ' saves as -1, and ControlsUpdate then leaves that box unchanged.
        If IsNumeric(PolarText1.Text) Then
            RepSetting.PolarUser1 = CSng(PolarText1.Text)
        Else
            RepSetting.PolarUser1 = -1.0F
        End If

        If IsNumeric(PolarText2.Text) Then
            RepSetting.PolarUser2 = CSng(PolarText2.Text)
        Else
            RepSetting.PolarUser2 = -1.0F
        End If

        If IsNumeric(PolarText3.Text) Then
            RepSetting.PolarUser3 = CSng(PolarText3.Text)
        Else
            RepSetting.PolarUser3 = -1.0F
        End If

        ' Shading colour is stored as 0 for Radio_Color1 and 1 otherwise, matching the test in
        ' ControlsUpdate.
        If Radio_Color1.Checked = True Then
            RepSetting.FCShadedAreaColor = 0
        Else
            RepSetting.FCShadedAreaColor = 1
        End If

        RepSetting.CdDistType = Radio1.Checked
        RepSetting.LUFlood = CheckBox7.Checked
        ' Beam type 0 means RadioButton1; any other choice is stored as 1.
        If RadioButton1.Checked = True Then
            RepSetting.IllBeamType = 0
        Else
            RepSetting.IllBeamType = 1
        End If
        RepSetting.CAAxial = CheckBox8.Checked

        MySetting.gc_TopGrad = cBag._TopGrad
        MySetting.gc_BottomGrad = cBag._BottomGrad
        MySetting.gc_Border = cBag._Border
        MySetting.gc_DataText = cBag._DataText
        MySetting.gc_LegendColor = cBag._LegendColor
        MySetting.gc_TitleColor = cBag._TitleColor
        MySetting.gc_GridLine = cBag._GridLine
        MySetting.gc_TopGradWin = cBag._TopGradWin
        MySetting.gc_BottomGradWin = cBag._BottomGradWin
        MySetting.gc_GridLine = cBag._GridLine

        RepSetting.CAFormat = cBag.CdSystem
        RepSetting.PageAddBreaks = cBag._AddPageBreaks
        RepSetting.TBLColors = cBag.ColoredDataTables
        RepSetting.Keywords_Test = cBag._Keywords_Test
        RepSetting.Keywords_Char = cBag._Keywords_CharMisc

        RepSetting.CdTableOnNewPage = cBag._CdPageBreak

        MySetting.ReportStyleFile = cBag.ReportStyleSheet
    End Sub
#End Region

#Region "Event Handlers"
    Private Sub btn1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn1.Click
        Me.Close()
    End Sub
    Private Sub frmReports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ControlsSave()
        fMain.jWindow_Refresh("", "")
    End Sub
    ''' <summary>
    ''' Writes the form back to the shared settings, persists them through clsResource and closes
    ''' the form.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ControlsSave()
        Dim res As New clsResource
        res.SaveReportSettings()
        res = Nothing
        Me.Close()
    End Sub

    ''' <summary>
    ''' Validates a combo box value that may carry a unit suffix: it trims spaces, strips Trimchars
    ''' from the end, checks the number, and then puts the suffix back. For example, with Trimchars
    ''' "%", "40%" becomes "40" for the check and is restored as "40%". A blank or non-numeric value
    ''' is replaced by ErrorVal and the box is reselected.
    ''' </summary>
    Private Sub CheckNumeric(ByVal e As System.Windows.Forms.ComboBox, _
                             ByVal Trimchars As String, _
                             ByVal ErrorVal As String)

        e.Text = Trim(e.Text)
        Dim s As String = e.Text.TrimEnd(Trimchars)

        ' A blank value is only rejected when a fallback ErrorVal is supplied.
        If ErrorVal <> "" And s = "" Then
            MsgBox("Value cannot be blank.", MsgBoxStyle.Exclamation, "Editor Error")
            e.Text = ErrorVal
            e.Select()
            Exit Sub
        End If

        ' The fallback value itself is accepted even when it is not numeric, so restoring it does
        ' not fail again.
        If Not IsNumeric(s) And Not s = ErrorVal Then
            MsgBox("Value must be numeric only.", MsgBoxStyle.Exclamation, "Editor Error")
            e.Text = ErrorVal
            e.Select()
            Exit Sub
        End If

        If s <> "" Then e.Text = s & Trimchars

    End Sub
    ''' <summary>
    ''' The polar data controls are usable only while Radio1 is selected. Both radio buttons call
    ''' this method, so either change updates them.
    ''' </summary>
    Public Sub EnablePolarData()

        Dim bFlag As Boolean = Radio1.Checked

        chkPolarOnlyHalf.Enabled = bFlag
        PolarText1.Enabled = bFlag
        PolarText2.Enabled = bFlag
        PolarText3.Enabled = bFlag
        CheckBox9.Enabled = bFlag
        CheckBox10.Enabled = bFlag

        Label8.Enabled = bFlag

    End Sub
    ''' <summary>
    ''' Runs its one-time setup on the first activation only, guarded by IsStartUp. LoadTemplate
    ''' selects a combo entry, which can raise cmbTemplates_SelectedIndexChanged and reload the
    ''' controls a second time.
    ''' </summary>
    Private Sub frmReports_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If IsStartUp Then
            IsStartUp = False
            ControlsUpdate()
            ChangeTitle(MySetting.TemplateName)
            CreateTemplateList()
            LoadTemplate(MySetting.TemplateName)

            Try
                ' The tab is first restored from the saved index and then from MyPage if that
                ' names a tab; a failure in either is ignored and the current tab is kept.
                TabStrip1.SelectedTabIndex = MySetting.MainLastPanelIndex
                TabStrip1.SelectedTab = TabStrip1.Tabs.Item(MyPage)
            Catch ex As Exception
            End Try
        End If
        '
        '   check to see if there are any child forms if not then the don't need the menu option for creating a report.
        '
        Try
            ' Report menu items are enabled only while the main window has an active MDI child,
            ' and this check runs on every activation.
            Dim IsVisible As Boolean = Not IsNothing(fMain.ActiveMdiChild)
            LinkLabel1.Enabled = IsVisible
            mnuReports.Enabled = IsVisible
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Clears IsReportOpen and saves the selected tab and the window position for the next time the
    ''' form opens.
    ''' </summary>
    Private Sub frmReports_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        IsReportOpen = False
        Try
            MySetting.MainLastPanelIndex = TabStrip1.SelectedTabIndex
        Catch ex As Exception
        End Try
        MySetting.StyleLocation = Me.Location

    End Sub
    Private Sub AdvCombo1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub
#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Saves the form, then stamps the current template name on every report-type MDI child and
    ''' refreshes it. Any exception ends the whole loop silently, so any remaining children are not
    ''' refreshed.
    ''' </summary>
    Sub RefreshAll()

        Try
            ControlsSave()

            Dim MyChild As frmMDIChild

            For Each MyChild In fMain.MdiChildren
                If MyChild.MyReportType = frmMDIChild.ReportType.jReport Then
                    MyChild.MyTemplate = MySetting.TemplateName
                    MyChild.RefreshReport()
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Saves the form, returns focus to the main window and lets pending messages run through
    ''' DoEvents before jWindow_Refresh redraws the report.
    ''' </summary>
    Public Sub RefreshSelected()
        ControlsSave()
        Try
            fMain.Focus()
            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception
        End Try
        fMain.jWindow_Refresh("", "")

    End Sub

    Private Sub Radio2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        EnablePolarData()
    End Sub

    Private Sub Check1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Label6.Enabled = Check1.Checked
    End Sub

    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub RadioButton4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub Check0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check0.CheckedChanged
        Panel0.Enabled = Check0.Checked
    End Sub

    Private Sub Check1_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check1.CheckedChanged
        GroupBox4.Enabled = Check1.Checked
    End Sub

    Private Sub fcCheck3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FCCheck3.CheckedChanged
        GroupBox2.Enabled = FCCheck3.Checked
    End Sub

    ''' <summary>
    ''' Opens the plot-line editor for illuminance values. The prompt says FC when cmbUOI is at
    ''' index 0 and LUX otherwise. Only OK with a non-empty result replaces FCLineValues, so
    ''' cancelling or clearing keeps the old list.
    ''' </summary>
    Private Sub fcLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles fcLink.LinkClicked

        Dim frm As frmReport2 = New frmReport2(frmReport2.DataTypes.FC)
        frm.MyPlotstr = RepSetting.FCLineValues

        If cmbUOI.SelectedIndex = 0 Then frm.MyWorkMessage = "Enter all Illuminance values (FC) used for the Isofootcandle plot." _
       Else frm.MyWorkMessage = "Enter all Illuminance values (LUX) used for the IsoLUX plot."

        frm.Owner = Me
        frm.StartPosition = FormStartPosition.CenterParent
        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            If frm.MyPlotstr <> "" Then
                RepSetting.FCLineValues = frm.MyPlotstr
                fcLink.Text = "Edit Plot Lines (" & jIllumTag & "):" & RepSetting.FCLineValues
            End If
        End If
        frm.Dispose()

    End Sub

    Private Sub Radio1_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio1.CheckedChanged
        EnablePolarData()
    End Sub

    Private Sub Radio2_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio2.CheckedChanged
        EnablePolarData()
    End Sub

    Private Sub bSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        '
        '   from file command
        '
        ControlsSave()

        Dim res As New clsResource
        res.SaveReportSettings()
        res = Nothing

    End Sub


    ''' <summary>
    ''' Checks a numeric text box using ErrorProvider1. A blank value is accepted when CanBeBlank is
    ''' set; otherwise it becomes DefValue. A non-numeric value is flagged, replaced by DefValue,
    ''' focused and selected. Any exception is swallowed.
    ''' </summary>
    Public Function IsNumberTextBox(ByVal ctl As System.Windows.Forms.TextBox, _
                                    ByVal DefValue As String, _
                                    ByVal CanBeBlank As Boolean) As Boolean

        Try
            ctl.Text = Trim(ctl.Text)
            If ctl.Text = "" Then
                If CanBeBlank Then
                    ErrorProvider1.SetError(ctl, "")
                    Exit Function
                End If
                ctl.Text = DefValue
            End If
            If Not IsNumeric(ctl.Text) Then
                ErrorProvider1.SetError(ctl, "Value must be numeric.")
                ctl.Text = DefValue
                ctl.Focus()
                ctl.SelectAll()
            Else
                ErrorProvider1.SetError(ctl, "")
            End If

        Catch ex As Exception

        End Try
    End Function

#End Region

    ''' <summary>
    ''' Same check as IsNumberTextBox for a combo box, without the blank option: a blank value is
    ''' not numeric, so it is replaced by DefValue and flagged.
    ''' </summary>
    Public Function IsNumberComboBox(ByVal ctl As System.Windows.Forms.ComboBox, _
                                            ByVal DefValue As String) As Boolean

        Try
            ctl.Text = Trim(ctl.Text)
            If Not IsNumeric(ctl.Text) Then
                ErrorProvider1.SetError(ctl, "Value must be numeric.")
                ctl.Text = DefValue
                ctl.Focus()
                ctl.SelectAll()
            Else
                ErrorProvider1.SetError(ctl, "")
            End If

        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Roadway mode disables the max and half-max candela options and the grid width box.
    ''' </summary>
    Private Sub FC_Roadway1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FC_Roadway1.CheckedChanged
        Fc_MaxCD1.Enabled = Not FC_Roadway1.Checked
        Fc_HalfMax1.Enabled = Not FC_Roadway1.Checked
        FcText2.Enabled = Not FC_Roadway1.Checked
    End Sub

    ''' <summary>
    ''' While shading is off, iso lines cannot be turned off. Setting Checked back to True raises
    ''' this event once more, and that second call changes nothing.
    ''' </summary>
    Private Sub Fc_IsoLines_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Fc_IsoLines.CheckedChanged
        If Not FC_Shading1.Checked Then Fc_IsoLines.Checked = True
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Shows the template dialog in open mode. An empty TemplateName means nothing was chosen;
    ''' otherwise the controls are reloaded from settings and NewReportStyle is set after
    ''' ControlsUpdate, so it stays True.
    ''' </summary>
    Private Sub mOpenTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mOpenTemplate.Click
        Dim frm As frmTemplates = New frmTemplates

        frm.Owner = Me
        frm.StartPosition = FormStartPosition.CenterParent
        frm.MyJob = "open"
        frm.ShowDialog(Me)

        If frm.TemplateName <> "" Then
            MySetting.TemplateName = frm.TemplateName
            ChangeTitle(MySetting.TemplateName)
            ControlsUpdate()
            NewReportStyle = True

        End If

        frm.Dispose()

    End Sub
    ''' <summary>
    ''' Saves under a name typed by the user as jConfigPath\name.dtf. An empty name or a cancelled
    ''' input box does nothing, and answering No to the overwrite prompt exits before saving.
    ''' </summary>
    Private Sub mSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mSaveAs.Click
        Dim s As String
        s = InputBox("Enter a name for the template to be saved as.", "Save Report Template")

        If s <> "" Then
            Dim FileName As String = jConfigPath & "\" & s & ".dtf"
            If System.IO.File.Exists(FileName) Then
                Dim dl As DialogResult = MessageBox.Show("Template already exists would you like to overwrite?", "Report Template", MessageBoxButtons.YesNo, MessageBoxIcon.Error)
                If dl = Windows.Forms.DialogResult.No Then Exit Sub
            End If
        End If

        If s <> "" Then
            MySetting.TemplateName = s
            ' After saving, the template list is rebuilt from disk and the new name is selected in
            ' the combo.
            SaveTemplate()
            CreateTemplateList()
            LoadTemplate(MySetting.TemplateName)
        End If

    End Sub

    Private Sub mRef_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mRef.Click
        RefreshSelected()
    End Sub

    Private Sub mRefAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mRefAll.Click
        RefreshAll()
    End Sub

    Private Sub mSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mSave.Click
        SaveTemplate()

    End Sub

    Private Sub mnuReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReports.Click

    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        RefreshSelected()
    End Sub

    ''' <summary>
    ''' Opens the candela-percentage editor. On OK with a non-empty result the list is stored in
    ''' RepSetting and in the link's Tag, and the link text is updated.
    ''' </summary>
    Private Sub IsoCDLinkLabel_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles IsoCDLinkLabel.LinkClicked

        Dim frm As frmReport2 = New frmReport2(frmReport2.DataTypes.CD)
        frm.MyPlotstr = RepSetting.CDIsoValues

        frm.MyWorkMessage = "Enter all % of Candela values used for the IsoCandela plot."

        frm.Owner = Me
        frm.StartPosition = FormStartPosition.CenterParent
        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            If frm.MyPlotstr <> "" Then
                IsoCDLinkLabel.Tag = frm.MyPlotstr
                RepSetting.CDIsoValues = frm.MyPlotstr
                IsoCDLinkLabel.Text = "Edit % of CD lines: " & RepSetting.CDIsoValues
            End If
        End If
        frm.Dispose()

    End Sub

    ''' <summary>
    ''' NewReportStyle is True only when the grid's style sheet differs from the stored
    ''' MySetting.ReportStyleFile.
    ''' </summary>
    Private Sub PropertyGrid2_PropertyValueChanged(ByVal s As System.Object, ByVal e As System.Windows.Forms.PropertyValueChangedEventArgs) Handles PropertyGrid2.PropertyValueChanged
        NewReportStyle = (cBag.ReportStyleSheet <> MySetting.ReportStyleFile)
    End Sub

    ''' <summary>
    ''' Index 0 of cmbUOD means feet and any other index means metres; index 0 of cmbUOI means FC,
    ''' otherwise LUX. For example, indexes 1 and 1 give "Mount height(M):" and an illuminance tag
    ''' of LUX.
    ''' </summary>
    Private Sub UpdateUOM()
        Dim s As String = IIf(cmbUOD.SelectedIndex = 0, "Ft", "M")
        Label5.Text = "Mount height(" & s & "):"
        Label1.Text = "Mount height(" & s & "):"
        jIllumTag = IIf(cmbUOI.SelectedIndex = 0, "FC", "LUX")
        fcLink.Text = "Edit Plot Lines (" & jIllumTag & "):" & RepSetting.FCLineValues
    End Sub


    ''' <summary>
    ''' Rebuilds cmbTemplates from the .dtf files in jConfigPath. Full paths go into Templates and
    ''' bare names into the combo at the same index, so SelectedIndex can be used to index
    ''' Templates. If the directory cannot be read, the combo is left empty because it is cleared
    ''' before the Try.
    ''' </summary>
    Sub CreateTemplateList()
        Dim s1 As String, s As String = ""
        Dim i As Integer = 6
        cmbTemplates.Items.Clear()

        Try
            ' The starting value 6 is replaced here by the file count, which sizes both arrays
            ' before the second pass fills them.
            i = System.IO.Directory.GetFiles(jConfigPath, "*.dtf").Length
            ReDim Templates(i) 'Redefine the array
            ReDim mItem(i)
            i = 0

            For Each s1 In System.IO.Directory.GetFiles(jConfigPath, "*.dtf")
                s = System.IO.Path.GetFileNameWithoutExtension(s1)
                Templates(i) = s1
                System.Diagnostics.Debug.WriteLine(Templates(i) & "'''")
                cmbTemplates.Items.Add(s)
                i = i + 1
            Next

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Shows the template dialog in save-as mode. A returned name becomes the current template, is
    ''' saved, and is then listed and selected.
    ''' </summary>
    Private Sub ManageTemplates()
        Dim frm As frmTemplates = New frmTemplates

        frm.Owner = Me
        frm.StartPosition = FormStartPosition.CenterParent
        frm.MyJob = "saveas"
        frm.ShowDialog(Me)

        If frm.TemplateName <> "" Then
            MySetting.TemplateName = frm.TemplateName
            SaveTemplate()
            CreateTemplateList()
            LoadTemplate(MySetting.TemplateName)

        End If
        frm.Dispose()

    End Sub

    ''' <summary>
    ''' Copies the controls into the shared settings first, then persists them through clsResource,
    ''' so the saved data matches what is on screen.
    ''' </summary>
    Private Sub SaveTemplate()
        ControlsSave()
        Dim res As New clsResource
        res.SaveReportSettings()
        res = Nothing

    End Sub

    Private Sub bManage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bManage.Click
        ManageTemplates()
    End Sub

    Private Sub bSave_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bSave.Click
        SaveTemplate()

    End Sub

    Private Sub cmbUOD_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbUOD.SelectedIndexChanged
        UpdateUOM()
    End Sub

    Private Sub cmbUOI_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbUOI.SelectedIndexChanged
        UpdateUOM()
    End Sub

    ''' <summary>
    ''' Selects the combo entry whose text equals the file name without its extension. If nothing
    ''' matches, the selection is left unchanged. Changing the index raises
    ''' cmbTemplates_SelectedIndexChanged.
    ''' </summary>
    Private Sub LoadTemplate(ByVal Filename As String)
        Dim FName As String = System.IO.Path.GetFileNameWithoutExtension(Filename)
        Dim x As Integer = 0

        For x = 0 To cmbTemplates.Items.Count - 1
            If FName = cmbTemplates.Items(x).ToString Then
                cmbTemplates.SelectedIndex = x
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Maps the selected index back to its full path in Templates, keeps only the bare name as the
    ''' current template, retitles the form and reloads the controls. NewReportStyle is set after
    ''' ControlsUpdate, so it stays True.
    ''' </summary>
    Private Sub cmbTemplates_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTemplates.SelectedIndexChanged
        MySetting.TemplateName = System.IO.Path.GetFileNameWithoutExtension(Templates(cmbTemplates.SelectedIndex))
        ChangeTitle(MySetting.TemplateName)
        ControlsUpdate()
        NewReportStyle = True
    End Sub
End Class
