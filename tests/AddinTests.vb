Imports System.IO
Imports Xunit

''' <summary>
''' Exercises the add-in manager through the running main window. ChooseAddin opens frmPlugin, reads
''' the listed names, selects a row and presses cmd1, and the tests then check the add-in bar and
''' the report windows. Each test ends by choosing row 0, which unloads the add-in so later tests
''' start without one.
''' </summary>
<Collection("App")>
Public Class AddinTests
    ''' <summary>
    ''' Gui.Start starts the shared main window only on its first call. Closing every report here
    ''' keeps a test from seeing another test's windows.
    ''' </summary>
    Public Sub New()
        Gui.Start()
        CloseAllWindows()
    End Sub

    ''' <summary>Opens the add-in manager, applies the row given and returns the names it listed.</summary>
    Private Function ChooseAddin(ByVal row As Integer) As String()
        Post(Sub() MenuClick("bAddin"))
        Dim dlg As frmPlugin = WaitForm(Of frmPlugin)()
        ' Selecting, focusing and clicking run in one call on the GUI thread, so the dialog cannot
        ' act between choosing the row and confirming it. The names are read before the click
        ' closes the list.
        Return OnUi(Function()
                        Dim names As String() = dlg.lstPlugins.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray()
                        dlg.lstPlugins.Items(row).Selected = True
                        dlg.lstPlugins.Items(row).Focused = True
                        dlg.cmd1.PerformClick()
                        Return names
                    End Function)
    End Function

    <Fact>
    Public Sub LoadedAddinShowsItsButtonAndOpensAWindowOnTheSelectedReport()
        ' This folder holds a file that is no assembly. The expected list of exactly two names
        ' shows that the scan leaves it out instead of listing it or failing.
        Dim junk As String = jAppPath & "addins\junk\"
        Directory.CreateDirectory(junk)
        File.WriteAllText(junk & "junk.dll", "not an assembly")
        Try
            Assert.Equal({"(None)", "ExampleAddin.FileInfoAddin"}, ChooseAddin(1))
        Finally
            Directory.Delete(junk, True)
        End Try
        Assert.True(WaitFor(Function() Main.barAdd.Visible AndAlso Main.bAdd1.Visible AndAlso Main.bAdd1.Text = "File info" AndAlso Main.DM.Bars("add").Items("addLabel").Text = "Example add-in"))
        OpenReport("down.ies")
        Click("bAdd1")
        Assert.True(WaitFor(Function() Main.ActiveMdiChild.Text = "down.ies (file info)"))
        Dim w As frmMDIChild = ActiveReport()
        Assert.Equal(frmMDIChild.ReportType.jCustomText_PI, w.MyReportType)
        Assert.Equal(jTempPath & "ExampleAddin.htm", w.MyHTMLFile)
        Assert.Contains("[MORE] description on two lines", ShownText(w))
        ' A second press, on another report, reuses the window for that file.
        OpenReport("sym3.ldt")
        Click("bAdd1")
        Assert.True(WaitFor(Function() w.AxWebBrowser1.Viewer.Text.Contains("sym3.ldt")))
        Assert.True(WaitFor(Function() Main.ActiveMdiChild Is w AndAlso w.Text = "sym3.ldt (file info)" AndAlso Main.lblPanel1.Text.EndsWith("sym3.ldt")), OpenWindows())
        ' Exactly one custom-text window must exist, which proves the second press reused w
        ' instead of opening another window.
        Assert.Equal(1, OnUi(Function() Main.MdiChildren.Count(Function(c) CType(c, frmMDIChild).MyReportType = frmMDIChild.ReportType.jCustomText_PI)))
        ChooseAddin(0)
        ' Row 0 is "(None)": choosing it hides the bar and clears IPlug.
        Assert.True(WaitFor(Function() Not Main.barAdd.Visible AndAlso IPlug Is Nothing))
    End Sub

    <Fact>
    Public Sub AddinAsksForAReportWhenNoneWasSelected()
        ChooseAddin(1)
        ' This is posted, not run through OnUi, because the command opens a modal message box that
        ' would hold an OnUi call until the box closed.
        Post(Sub() MenuClick("bAdd1"))
        Assert.Contains("Select a report window first.", CloseMessage())
        ChooseAddin(0)
    End Sub
End Class
