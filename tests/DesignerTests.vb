Imports System.IO
Imports Xunit

''' <summary>
''' Drives the report designer (frmReports) and the dialogs it opens: templates, plot-line editors
''' and options. The tests check the effect on open reports' HTML files and on saved template files.
''' The designer's OK and saves write the current template, so each test runs on Test.dtf. Dispose
''' puts back the Default template, the config folder and the report settings, then deletes each
''' template file a test may create. Dialogs are opened with Post and then found with WaitForm,
''' because a modal dialog would hold an OnUi call until it closed.
''' </summary>
<Collection("App")>
Public Class DesignerTests
    Implements IDisposable

    Public Sub New()
        Gui.Start()
        CloseAllWindows()
        ' The designer's OK and saves write the current template: the tests work on a copy.
        File.Copy(jConfigPath & "Default.dtf", jConfigPath & "Test.dtf", True)
        OnUi(Sub() MySetting.TemplateName = "Test")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        OnUi(Sub()
                 ' The options test moves jConfigPath. Resetting it before the deletes below makes
                 ' them look in the program's own config folder. The reload is the same one
                 ' Gui.Start runs after choosing the folder and template.
                 MySetting.TemplateName = "Default" : jConfigPath = jAppPath & "config\"
                 Call New clsResource().GetReportSettings()
             End Sub)
        ' File.Delete does not throw when the file is missing, so names that a test never created
        ' do no harm.
        For Each f As String In {"Test", "NoCandela", "Fresh"}
            File.Delete(jConfigPath & f & ".dtf")
        Next
    End Sub

    ''' <summary>Answers an InputBox (on Mono a plain form captioned with its title).</summary>
    Private Sub AnswerInput(ByVal title As String, ByVal text As String)
        ' The first TextBox and the OK button are used. The wait for the box to hide lets the
        ' dialog's caller continue before the test checks files or captions.
        Dim box As Form = WaitForm(Of Form)(Function(f) f.Text = title)
        OnUi(Sub()
                 Descendants(box).OfType(Of TextBox).First().Text = text
                 Descendants(box).OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
             End Sub)
        WaitFor(Function() Not box.Visible)
    End Sub

    ''' <summary>Clicks a link; one that opens a dialog is clicked without waiting for it.</summary>
    Private Sub ClickLink(ByVal l As LinkLabel, Optional ByVal opensDialog As Boolean = False)
        ' OnLinkClicked is protected, so reflection calls it with the label's first link, which
        ' raises LinkClicked as a click by the user would.
        Dim a As Action = Sub() GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(l, New Object() {New LinkLabelLinkClickedEventArgs(l.Links(0))})
        ' Post returns at once, so a modal dialog opened by the link cannot block the test. OnUi
        ' waits for the handler to finish, so its effects are visible when ClickLink returns.
        If opensDialog Then Post(a) Else OnUi(a)
    End Sub

    ''' <summary>Opens the designer once an earlier one has gone.</summary>
    Private Function OpenDesigner() As frmReports
        ' Waiting until no frmReports is visible makes WaitForm below return the new designer, not
        ' one that is still closing.
        Assert.True(WaitFor(Function() Not Application.OpenForms.OfType(Of frmReports).Any(Function(f) f.Visible)))
        Post(Sub() MenuClick("bReports"))
        Return WaitForm(Of frmReports)()
    End Function

    <Fact>
    Public Sub TemplateSavedUnderANewNameKeepsItsSectionsAndTheReportFollowsThem()
        Dim w As frmMDIChild = OpenReport("uniform.ies")
        ' The report under the copied default template has a candela section. This is the baseline
        ' that the new template must remove.
        Assert.Contains("<A NAME=candela>", File.ReadAllText(w.MyHTMLFile))
        Dim d As frmReports = OpenDesigner()
        Assert.Equal("Report Designer - [Test]", OnUi(Function() d.Text))
        ' No candela table; the illuminance cone for the field angle.
        OnUi(Sub()
                 d.CheckBox2.Checked = False : d.Check1.Checked = True : d.RadioButton1.Checked = True
             End Sub)
        ' Save As opens the modal InputBox, so it is posted and then answered.
        Post(Sub() d.mSaveAs.PerformClick())
        AnswerInput("Save Report Template", "NoCandela")
        Assert.True(File.Exists(jConfigPath & "NoCandela.dtf"))
        Assert.Equal("Report Designer - [NoCandela]", OnUi(Function() d.Text))
        ' mRef regenerates the report. The wait is on the new picture name appearing in the HTML,
        ' so the missing candela anchor is checked only after the file is rewritten.
        OnUi(Sub() d.mRef.PerformClick())
        Assert.True(WaitFor(Function() File.ReadAllText(w.MyHTMLFile).Contains("uniform_rep_5.Png")))
        Assert.DoesNotContain("<A NAME=candela>", File.ReadAllText(w.MyHTMLFile))
        ' Button2 is the designer's OK. The reopened designer then shows which template and
        ' options were kept.
        OnUi(Sub() d.Button2.PerformClick())
        d = OpenDesigner()
        Assert.Equal("Report Designer - [NoCandela]", OnUi(Function() d.Text))
        Assert.False(OnUi(Function() d.CheckBox2.Checked))
        Assert.True(OnUi(Function() d.RadioButton1.Checked))
        CloseForm(d)
    End Sub

    <Fact>
    Public Sub TemplatesAreCreatedOpenedAndDeleted()
        Dim d As frmReports = OpenDesigner()
        ' bManage opens frmTemplates modally from the designer, so it is posted.
        Post(Sub() d.bManage.PerformClick())
        Dim t As frmTemplates = WaitForm(Of frmTemplates)()
        ClickLink(t.LinkLabel2, True)
        AnswerInput("New Report Template", "Fresh")
        Assert.True(WaitFor(Function() d.Text = "Report Designer - [Fresh]"))
        Assert.True(File.Exists(jConfigPath & "Fresh.dtf"))
        Post(Sub() d.mOpenTemplate.PerformClick())
        t = WaitForm(Of frmTemplates)()
        OnUi(Sub()
                 ' The test marks the template to open by focusing its item, not by selecting it.
                 t.ListView1.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "Test").Focused = True
                 t.bOK.PerformClick()
             End Sub)
        Assert.True(WaitFor(Function() d.Text = "Report Designer - [Test]"))
        Post(Sub() d.mOpenTemplate.PerformClick())
        t = WaitForm(Of frmTemplates)()
        OnUi(Sub() t.ListView1.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "Fresh").Focused = True)
        ' LinkLabel1 acts on the focused "Fresh" item and asks for confirmation in a message box,
        ' whose Yes button is found by its caption.
        ClickLink(t.LinkLabel1, True)
        Dim box As Form = WaitForm(Of Form)(Function(f) f.GetType().Name.Contains("MessageBox"))
        OnUi(Sub() Descendants(box).OfType(Of Button).First(Function(x) x.Text = "Yes").PerformClick())
        ' The deletion is checked both on disk and in the list that is still open.
        Assert.True(WaitFor(Function() Not File.Exists(jConfigPath & "Fresh.dtf")))
        Assert.DoesNotContain("Fresh", OnUi(Function() t.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray()))
        CloseForm(t)
        CloseForm(d)
    End Sub

    <Fact>
    Public Sub PlotLineEditorsSortTheValuesOnOkAndKeepThemOnCancel()
        Dim d As frmReports = OpenDesigner()
        ClickLink(d.fcLink, True)
        Dim ed As frmReport2 = WaitForm(Of frmReport2)()
        ' The editor opened by fcLink starts with 0.1 in JTextBox8.
        Assert.Equal("0.1", OnUi(Function() ed.JTextBox8.Text))
        ' A box keeps a space typed after its value and raises its events.
        Dim raised As New List(Of String)
        OnUi(Sub()
                 AddHandler ed.JTextBox8.TextChanged, Sub() raised.Add("text")
                 AddHandler ed.JTextBox8.KeyDown, Sub() raised.Add("key")
                 ed.JTextBox8.AppendText(" ")
                 Assert.Equal("0.1 ", ed.JTextBox8.Text)
             End Sub)
        ' Raise calls the protected OnKeyDown directly. The expected order is "text" from
        ' AppendText, then "key".
        Raise(ed.JTextBox8, "OnKeyDown", New KeyEventArgs(Keys.D5))
        Assert.Equal({"text", "key"}, raised)
        OnUi(Sub() ed.JTextBox8.Text = "50")
        ' After Button5, the box that held 0.1 holds 50. Sorting puts 50 at the head of the saved
        ' list, and 0.1 no longer appears.
        OnUi(Sub() ed.Button5.PerformClick())
        Assert.True(WaitFor(Function() ed.IsDisposed))
        Assert.Equal("50, 20, 10, 5, 2.5, 1, 0.5, 0.2", RepSetting.FCLineValues)
        Assert.EndsWith(RepSetting.FCLineValues, OnUi(Function() d.fcLink.Text))
        ' This is read before the edit, so the test can show that Button3 leaves the values as
        ' they were although 95 was typed.
        Dim cd As String = RepSetting.CDIsoValues
        ClickLink(d.IsoCDLinkLabel, True)
        ed = WaitForm(Of frmReport2)()
        OnUi(Sub() ed.JTextBox1.Text = "95")
        OnUi(Sub() ed.Button3.PerformClick())
        Assert.True(WaitFor(Function() ed.IsDisposed))
        Assert.Equal(cd, RepSetting.CDIsoValues)
        CloseForm(d)
    End Sub

    <Fact>
    Public Sub HeaderAndStylePresetsReachEveryReportAndOkSavesThem()
        Dim a As frmMDIChild = OpenReport("uniform.ies")
        Dim b As frmMDIChild = OpenReport("down.ies")
        ' objHost.Dialog_Reports is the add-ins' way into the designer. It is posted so the test
        ' does not wait on the designer.
        Post(Sub() objHost.Dialog_Reports(0))
        Dim d As frmReports = WaitForm(Of frmReports)()
        ' A second call while the designer is open does nothing.
        Post(Sub() objHost.Dialog_Reports(0))
        ' Exactly one frmReports shows that the second call opened nothing.
        Assert.Equal(1, OnUi(Function() Application.OpenForms.OfType(Of frmReports).Count()))
        ' A picked file that is no picture is reported.
        File.WriteAllText(PathOf("bad.png"), "not a picture")
        ClickLink(d.bImageFile, True)
        AnswerFileDialog("Select Image File...", PathOf("bad.png"))
        Assert.Contains("The picture could not be opened.", CloseMessage())
        ClickLink(d.LinkLabel3)
        Assert.NotNull(OnUi(Function() d.picImage.Image))
        ClickLink(d.LinkLabel5)
        ' mRefAll regenerates every open report, so both a and b must then refer to the header
        ' picture.
        OnUi(Sub() d.mRefAll.PerformClick())
        For Each w As frmMDIChild In {a, b}
            Assert.True(WaitFor(Function() File.ReadAllText(w.MyHTMLFile).Contains("images\Header.png")))
        Next
        ' After LinkLabel5 and the refresh, the stylesheet in the image temp folder has the same
        ' text as PlainStyle.css.
        Assert.Equal(File.ReadAllText(jConfigPath & "PlainStyle.css"), File.ReadAllText(jTempPathImg & "ReportStyle.css"))
        ClickLink(d.LinkLabel4)
        ' After LinkLabel4, OK writes the template. Test.dtf must name DefaultStyle.css, hold the
        ' gc_Border colour and have a ReportImage element that is not empty.
        OnUi(Sub() d.Button2.PerformClick())
        Dim saved As String = File.ReadAllText(jConfigPath & "Test.dtf")
        Assert.Contains("<ReportStyleFile>DefaultStyle.css</ReportStyleFile>", saved)
        Assert.Contains("<gc_Border>132, 169, 255</gc_Border>", saved)
        Assert.DoesNotContain("<ReportImage />", saved)
    End Sub

    <Fact>
    Public Sub OptionsChangeTheDefaultFileTypeAndTemplateFolderAndAreKeptBetweenRuns()
        Dim folder As String = PathOf("templates")
        Directory.CreateDirectory(folder)
        Post(Sub() MenuClick("bOptions"))
        Dim o As frmOptions = WaitForm(Of frmOptions)()
        Assert.Equal(jConfigPath, OnUi(Function() o.TextBox1.Text))
        OnUi(Sub()
                 ' Index 1 of ComboBox1 is the choice that later shows as jLDT in the saved
                 ' settings.
                 o.ComboBox1.SelectedIndex = 1 : o.TextBox1.Text = folder
                 o.command2.PerformClick()
             End Sub)
        ' command2 applies the options at once: jConfigPath becomes the typed folder with a
        ' backslash added.
        Assert.Equal(folder & "\", jConfigPath)
        Post(Sub() MenuClick("bOpen"))
        Dim dlg As Form = WaitForm(Of Form)(Function(f) f.Text = "Open Photometric Files...")
        ' With the new default, the open dialog's first filter entry starts with EULUMDAT.
        Assert.StartsWith("EULUMDAT", OnUi(Function() Descendants(dlg).OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDownList).Items(0).ToString()))
        CloseForm(dlg)
        ' What the program saves on closing, the next start reads.
        OnUi(Sub() MySetting.Save())
        ' A separate AppSettings instance reads what Save wrote, as the next start would.
        Dim nextRun As New AppSettings
        OnUi(Sub() nextRun.Load())
        Assert.Equal(clsGlobal.GeneralTypes.jLDT, nextRun.DefFileType)
        Assert.Equal(folder & "\", nextRun.TemplateDIR)
        ' Put back through the add-ins' way in.
        Post(Sub() objHost.Dialog_Options(0))
        o = WaitForm(Of frmOptions)()
        OnUi(Sub()
                 o.ComboBox1.SelectedIndex = 0 : o.TextBox1.Text = jAppPath & "config\"
                 o.command2.PerformClick()
             End Sub)
        ' Saving again keeps the test folder out of the stored settings.
        OnUi(Sub() MySetting.Save())
        Assert.Equal(jAppPath & "config\", jConfigPath)
    End Sub
End Class
