''' <summary>
''' Small progress window that clsReport drives from the report's worker thread. The window is
''' made, changed and closed on the main window's UI thread only (under Mono a window made or
''' drawn on another thread can hang the program): every call is posted there and never waits,
''' so the report is never held up. Without a main window (or before it has a handle) nothing is
''' shown.
''' </summary>
Public Class frmProgress

    Private Window As ProgressWindow

    Private Sub Post(ByVal a As Action(Of ProgressWindow))
        Dim m As Form = Module1.fMain
        If m Is Nothing OrElse m.IsDisposed OrElse Not m.IsHandleCreated Then Return
        Dim safe As MethodInvoker = Sub()
                                        Try
                                            If Window Is Nothing Then Window = New ProgressWindow
                                            If Not Window.IsDisposed Then a(Window)
                                        Catch
                                        End Try
                                    End Sub
        Try
            If m.InvokeRequired Then m.BeginInvoke(safe) Else safe()
        Catch
        End Try
    End Sub

    ''' <summary>Shows the window with room for the given number of steps.</summary>
    Public Sub ShowMe(ByVal steps As Integer)
        Post(Sub(w)
                 w.ProgressBar1.Maximum = Math.Max(steps, 1)
                 w.Show(Module1.fMain)
             End Sub)
    End Sub

    ''' <summary>Shows the text and moves the bar one step (it stops at the end).</summary>
    Public Sub ProgressChange(ByVal text As String)
        Post(Sub(w)
                 w.Label1.Text = text
                 If w.ProgressBar1.Value < w.ProgressBar1.Maximum Then w.ProgressBar1.Value += 1
                 w.Refresh()
             End Sub)
    End Sub

    ''' <summary>Disposed rather than closed: Mono ignores a close while a message box disables the form.
    ''' Mono then leaves the focus with no window, so the main window takes it back, as on Windows.</summary>
    Public Sub CloseMe()
        Post(Sub(w)
                 w.Dispose()
                 If Not Module1.fMain.ContainsFocus Then Module1.fMain.Activate()
             End Sub)
    End Sub

End Class
