Imports System.IO
Imports System.Threading
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Every test class joins this collection, so the main window closes once all have run.</summary>
<CollectionDefinition("App")>
Public Class AppCollection
    Implements ICollectionFixture(Of AppFixture)
End Class

Public Class AppFixture
    Implements IDisposable
    Public Sub Dispose() Implements IDisposable.Dispose
        If Gui.Main IsNot Nothing AndAlso Not Gui.Main.IsDisposed Then Gui.Main.BeginInvoke(New Action(Sub() Application.ExitThread()))
    End Sub
End Class

''' <summary>
''' Runs the program's main window on one GUI thread for the whole test run, as the program runs
''' it, and lets a test act on that thread, wait for a window and close a modal dialog.
''' </summary>
Friend Module Gui
    Public Main As frmMain
    Public StartNotice As String
    Public ReadOnly Data As String = Path.Combine(Path.GetTempPath(), "photompro-tests")

    Private ReadOnly StartLock As New Object
    Private GuiThread As Thread

    ''' <summary>Starts the main window once; the evaluation notice of the start is closed.</summary>
    Public Sub Start()
        SyncLock StartLock
            If Main IsNot Nothing Then
                ' A dialog left open by a failed test is closed.
                For Each f As Form In OnUi(Function() Application.OpenForms.OfType(Of Form).Where(Function(x) x.Modal AndAlso x.Visible).ToArray())
                    CloseForm(f)
                Next
                Return
            End If
            TestFiles.WriteAll()
            ' A fresh install: no trial count left by an earlier run.
            File.Delete(jAppPath & "PhotomPro.config.pdb")
            Dim t As New Thread(Sub()
                                    GuiThread = Thread.CurrentThread
                                    Dim f As New frmMain
                                    Main = f
                                    Application.Run(f)
                                End Sub)
            t.SetApartmentState(ApartmentState.STA)
            t.IsBackground = True
            t.Start()
            Dim reg As frmRegister = WaitForm(Of frmRegister)()
            StartNotice = TextOf(reg)
            CloseForm(reg)
            Assert.True(WaitFor(Function() Main.Visible))
            ' The shared data folder's settings may name another install's templates: this run
            ' keeps to its own folder and default template, as a fresh install does.
            OnUi(Sub()
                     MySetting.TemplateDIR = jAppPath & "config\" : MySetting.TemplateName = "Default"
                     jConfigPath = MySetting.TemplateDIR
                     Call New clsResource().GetReportSettings()
                 End Sub)
        End SyncLock
    End Sub

    Public Function OnUi(Of T)(ByVal f As Func(Of T)) As T
        Dim w As Control = Main
        If w Is Nothing OrElse Not w.IsHandleCreated Then
            WaitFor(Function() Main IsNot Nothing AndAlso Main.IsHandleCreated, False)
            w = Main
        End If
        If Thread.CurrentThread Is GuiThread Then Return f()
        ' BeginInvoke always runs on the window's own thread (Mono's Invoke may run in place).
        Dim r As IAsyncResult = w.BeginInvoke(f)
        If Not r.AsyncWaitHandle.WaitOne(60000) Then Throw New TimeoutException("The window's thread is held, open: " & OpenWindows())
        Return CType(w.EndInvoke(r), T)
    End Function

    Public Sub OnUi(ByVal a As Action)
        OnUi(Function()
                 a()
                 Return True
             End Function)
    End Sub

    ''' <summary>The captions and texts of the open windows, for a failure's message.</summary>
    Public Function OpenWindows() As String
        Return String.Join(" | ", Application.OpenForms.OfType(Of Form).ToArray().Select(Function(f) f.GetType().Name & ": " & f.Text & " " & String.Join(" ", f.GetType().GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Where(Function(fi) fi.FieldType Is GetType(String)).Select(Function(fi) CStr(fi.GetValue(f))))))
    End Function

    ''' <summary>Runs a command that opens a modal dialog without waiting for it to end.</summary>
    Public Sub Post(ByVal a As Action)
        Main.BeginInvoke(a)
    End Sub

    Public Sub Click(ByVal command As String)
        OnUi(Sub() MenuClick(command))
    End Sub

    ''' <summary>Raises a control's event through its protected On... method, on the GUI thread.</summary>
    Public Sub Raise(ByVal c As Control, ByVal name As String, ByVal e As EventArgs)
        OnUi(Sub() c.GetType().GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(c, {e}))
    End Sub

    ''' <summary>Posts key presses to the focused window, into the program's message loop as the
    ''' keyboard does (Mono's XplatUI); a key with Alt comes as its character (WM_SYSCHAR).</summary>
    Public Sub PressKeys(ByVal ParamArray presses As Keys())
        Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public
        Dim ui As Type = GetType(Control).Assembly.GetType("System.Windows.Forms.XplatUI")
        Dim msg As Type = GetType(Control).Assembly.GetType("System.Windows.Forms.Msg")
        Dim post As Reflection.MethodInfo = ui.GetMethod("PostMessage", flags, Nothing, {GetType(IntPtr), msg, GetType(IntPtr), GetType(IntPtr)}, Nothing)
        OnUi(Sub()
                 Dim focus As Object = ui.GetMethod("GetFocus", flags).Invoke(Nothing, Nothing)
                 For Each k As Keys In presses
                     Dim code As Integer = k And Keys.KeyCode
                     Dim sent As Integer()() = If(k.HasFlag(Keys.Alt), {New Integer() {&H106, AscW(Char.ToLower(ChrW(code)))}}, {New Integer() {&H100, code}, New Integer() {&H101, code}})
                     For Each m As Integer() In sent
                         post.Invoke(Nothing, {focus, [Enum].ToObject(msg, m(0)), New IntPtr(m(1)), IntPtr.Zero})
                     Next
                 Next
             End Sub)
    End Sub

    ''' <summary>Polls a condition on the GUI thread.</summary>
    Public Function WaitFor(ByVal cond As Func(Of Boolean), Optional ByVal onUiThread As Boolean = True, Optional ByVal seconds As Integer = 30) As Boolean
        Dim until As Date = Now.AddSeconds(seconds)
        Do
            Try
                If If(onUiThread, OnUi(cond), cond()) Then Return True
            Catch ex As Exception
            End Try
            If Now > until Then Return False
            Thread.Sleep(100)
        Loop
    End Function

    ''' <summary>Waits for an open window of type T (and matching pred) and returns it.</summary>
    Public Function WaitForm(Of T As Form)(Optional ByVal pred As Func(Of T, Boolean) = Nothing) As T
        Dim found As T = Nothing
        Assert.True(WaitFor(Function()
                                found = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(x) x.Visible AndAlso (pred Is Nothing OrElse pred(x)))
                                Return found IsNot Nothing
                            End Function, Main IsNot Nothing AndAlso Main.IsHandleCreated), "window " & GetType(T).Name & " did not open: " & OpenWindows())
        ' Xvfb runs no window manager, so no window is ever activated; a program's window is
        ' activated here as a desktop activates a window it shows.
        If found.GetType().Assembly Is GetType(frmMain).Assembly Then OnUi(Sub() GetType(Form).GetMethod("OnActivated", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(found, New Object() {EventArgs.Empty}))
        Return found
    End Function

    ''' <summary>Waits for a message box (any open form of a type the program has not) and returns its text.</summary>
    Public Function CloseMessage() As String
        Dim box As Form = WaitForm(Of Form)(Function(f) f.GetType().Assembly IsNot GetType(frmMain).Assembly AndAlso f.GetType().Name.Contains("MessageBox"))
        Dim text As String = OnUi(Function() String.Join(vbLf, box.GetType().GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Where(Function(fi) fi.FieldType Is GetType(String)).Select(Function(fi) CStr(fi.GetValue(box)))))
        CloseForm(box)
        Return text
    End Function

    Public Sub CloseForm(ByVal f As Form)
        f.EndInvoke(f.BeginInvoke(New Action(Sub() f.Close())))
        WaitFor(Function() Not f.Visible)
    End Sub

    Public Function Find(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        Return CType(parent.Controls.Find(name, True).First(), T)
    End Function

    Public Function ActiveReport() As frmMDIChild
        Return OnUi(Function() CType(Main.ActiveMdiChild, frmMDIChild))
    End Function

    ''' <summary>Waits until the report window shows a page and returns its text.</summary>
    Public Function ShownText(ByVal w As frmMDIChild) As String
        Dim s As String = ""
        WaitFor(Function()
                    s = w.AxWebBrowser1.Viewer.Text
                    Return s.Length > 0
                End Function)
        Return s
    End Function

    Public Sub CloseAllWindows()
        Click("bCloseAll")
    End Sub

    ''' <summary>Answers a Windows Forms file dialog (a window of Mono's own) with a path.</summary>
    Public Sub AnswerFileDialog(ByVal title As String, ByVal fileName As String)
        Dim dlg As Form = WaitForm(Of Form)(Function(f) f.Text = title)
        WaitListed(dlg)
        OnUi(Sub()
                 Dim all As IEnumerable(Of Control) = Descendants(dlg)
                 all.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = fileName
                 all.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Open" OrElse b.Text.Replace("&", "") = "Save").PerformClick()
             End Sub)
        If Not WaitFor(Function() Not dlg.Visible, True, 10) Then
            Dim what As String = OnUi(Function() String.Join(" | ", Descendants(dlg).Select(Function(c) c.GetType().Name & ":" & c.Text)))
            CloseForm(dlg)
            Throw New Exception("file dialog not answered: " & what)
        End If
    End Sub

    ''' <summary>
    ''' Waits, as a person does before pressing Open, until Mono's file dialog has listed its folder
    ''' and its thumbnail thread has been idle a moment: closed while that thread holds its lock and
    ''' waits for the window's thread, the dialog deadlocks.
    ''' </summary>
    Private Sub WaitListed(ByVal dlg As Form)
        Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Dim view As Control = OnUi(Function() Descendants(dlg).First(Function(c) c.GetType().Name = "MWFFileView"))
        Dim idle As Integer = 0
        Dim until As Date = Now.AddSeconds(30)
        Do While idle < 5 AndAlso Now < until
            Dim creator As Object = view.GetType().GetField("thumbCreator", flags).GetValue(view)
            Dim busy As Object = If(creator Is Nothing, Nothing, creator.GetType().GetField("lockobject", flags).GetValue(creator))
            If busy IsNot Nothing AndAlso Monitor.TryEnter(busy) Then
                Monitor.Exit(busy)
                idle += 1
            Else
                idle = 0
            End If
            Thread.Sleep(100)
        Loop
    End Sub

    ''' <summary>The texts a window shows, read on the GUI thread.</summary>
    Public Function TextOf(ByVal f As Form) As String
        Return OnUi(Function() String.Join(" ", Descendants(f).Select(Function(c) c.Text)))
    End Function

    Public Function Descendants(ByVal c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(Descendants(x)))
    End Function

    ''' <summary>Opens a report for one of the test files and returns its window once it shows.</summary>
    Public Function OpenReport(ByVal name As String) As frmMDIChild
        OnUi(Sub() Main.jWindow_Open(PathOf(name), frmMain.jRepTypes.jReport, False, "", ""))
        Dim w As frmMDIChild = ActiveReport()
        ShownText(w)
        WaitFor(Function() jMyIESFile = PathOf(name))
        Return w
    End Function
End Module
