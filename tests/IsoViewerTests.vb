Imports System.IO
Imports Xunit

<Collection("App")>
Public Class IsoViewerTests
    Public Sub New()
        Gui.Start()
        CloseAllWindows()
    End Sub

    ''' <summary>The viewer's plot as PNG text, to see whether an input redrew it.</summary>
    Private Function Plot(ByVal v As frmIsoViewer) As String
        Return OnUi(Function()
                        Using ms As New MemoryStream
                            v.picbox1.Image.Save(ms, Imaging.ImageFormat.Png)
                            Return Convert.ToBase64String(ms.ToArray())
                        End Using
                    End Function)
    End Function

    ''' <summary>Raises a control's event as Windows Forms does, through its protected On method.</summary>
    <Fact>
    Public Sub ViewerPlotsTheFileFollowsItsInputsAndOpensTheLargePlotAndItsWindow()
        OpenReport("uniform.ies")
        ' The inputs start from the designer's values, not from those an earlier run kept.
        OnUi(Sub()
                 MySetting.FCMountingHeight3 = 10 : MySetting.FCGridWidthINT2 = 6 : MySetting.FCGridTilt2 = 0 : MySetting.FCGridLoc2 = 6
             End Sub)
        Post(Sub() MenuClick("bISO"))
        Dim v As frmIsoViewer = WaitForm(Of frmIsoViewer)()
        Assert.Contains("uniform.ies", OnUi(Function() v.Text))
        Assert.NotNull(OnUi(Function() v.picbox1.Image))
        Dim last As String = Plot(v)
        ' Height redraws on Enter; width and Y as they change; tilt waits for Replot.
        OnUi(Sub() v.NumericUpDown1.Value = 20)
        Raise(v.NumericUpDown1, "OnKeyUp", New KeyEventArgs(Keys.Enter))
        Assert.NotEqual(last, Plot(v)) : last = Plot(v)
        OnUi(Sub() v.NumericUpDown2.Value = 10)
        Assert.Equal(20D, OnUi(Function() v.NumericUpDown4.Maximum))
        Assert.NotEqual(last, Plot(v)) : last = Plot(v)
        OnUi(Sub() v.NumericUpDown4.Value = 4)
        Assert.NotEqual(last, Plot(v)) : last = Plot(v)
        OnUi(Sub() v.NumericUpDown3.Value = 30)
        Assert.Equal(last, Plot(v))
        OnUi(Sub() v.Button1.PerformClick())
        Assert.NotEqual(last, Plot(v)) : last = Plot(v)
        ' A click marks the point under the mouse.
        Raise(v.picbox1, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 200, 150, 0))
        Raise(v.picbox1, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 200, 150, 0))
        Assert.Equal(New Point(200, 150), MySetting.FCPoint)
        Assert.NotEqual(last, Plot(v))
        OnUi(Sub() v.Button3.PerformClick())
        ' The report window already open for the file is rebuilt; no other opens.
        Assert.Equal(1, OnUi(Function() Main.MdiChildren.Length))
        Dim rep As frmMDIChild = ActiveReport()
        Assert.True(WaitFor(Function() File.ReadAllText(rep.MyHTMLFile).Contains("uniform_rep_6.Png")))
        OnUi(Sub() v.Button4.PerformClick())
        Dim win As frmMDIChild = ActiveReport()
        Assert.Equal("uniform.ies(Iso View)", OnUi(Function() win.Text))
        Assert.Contains("images\uniform_iso.png", File.ReadAllText(win.MyHTMLFile))
        Assert.True(File.Exists(jTempPathImg & "uniform_iso.png"))
        CloseForm(v)
    End Sub

    <Fact>
    Public Sub ViewerKeepsItsInputsForTheFileChosenNextInTheList()
        Post(Sub() objHost.Dialog_ISO(PathOf("down.ies")))
        Dim v As frmIsoViewer = WaitForm(Of frmIsoViewer)()
        OnUi(Sub()
                 v.NumericUpDown1.Value = 15 : v.NumericUpDown2.Value = 4 : v.NumericUpDown4.Value = 7 : v.NumericUpDown3.Value = 20
             End Sub)
        CloseForm(v)
        OnUi(Sub()
                 Main.jFileList_AddTo(PathOf("sym3.ldt"))
                 Main.ListView1.Items.Cast(Of ListViewItem).First(Function(i) CStr(i.Tag) = PathOf("sym3.ldt")).Selected = True
             End Sub)
        Post(Sub() MenuClick("bISO2"))
        v = WaitForm(Of frmIsoViewer)()
        Assert.Contains("sym3.ldt", OnUi(Function() v.Text))
        ' The Y position, set after the width that re-centres it, stays 7.
        Assert.Equal({15D, 4D, 20D, 7D}, OnUi(Function() {v.NumericUpDown1.Value, v.NumericUpDown2.Value, v.NumericUpDown3.Value, v.NumericUpDown4.Value}))
        CloseForm(v)
    End Sub

    <Fact>
    Public Sub ViewerWithoutAReadableFileDrawsNothingAndDisablesItsInputs()
        Post(Sub() objHost.Dialog_ISO(PathOf("missing.ies")))
        Dim v As frmIsoViewer = WaitForm(Of frmIsoViewer)()
        Assert.EndsWith("(No File Available)", OnUi(Function() v.Text))
        Assert.False(OnUi(Function() v.Button4.Enabled))
        CloseForm(v)
        File.WriteAllText(PathOf("bad_iso.ies"), "IESNA:LM-63-2002" & vbCrLf & "TILT=NONE" & vbCrLf & "1 1000 1 abc")
        Post(Sub() objHost.Dialog_ISO(PathOf("bad_iso.ies")))
        Assert.Contains("Error loading initial photometric file.", CloseMessage())
        v = WaitForm(Of frmIsoViewer)()
        Assert.False(OnUi(Function() v.NumericUpDown2.Enabled))
        Assert.Null(OnUi(Function() v.picbox1.Image))
        CloseForm(v)
    End Sub
End Class
