' Stands in for the Internet Explorer browser control (AxSHDocVw.AxWebBrowser) and the SHDocVw
' command enums. It shows a page as plain text (markup removed) in a read-only text box, goes to
' a "#name" anchor, and copies, prints and previews that text with Windows Forms' own dialogs.
Imports System.Drawing.Printing
Imports System.Reflection
Imports System.Reflection.Emit
Imports System.Text.RegularExpressions

Namespace SHDocVw
    Public Enum OLECMDID
        OLECMDID_PRINT = 6
        OLECMDID_PRINTPREVIEW = 7
        OLECMDID_PAGESETUP = 8
        OLECMDID_COPY = 12
        OLECMDID_SELECTALL = 17
        OLECMDID_CLEARSELECTION = 18
    End Enum

    Public Enum OLECMDEXECOPT
        OLECMDEXECOPT_DODEFAULT = 0
        OLECMDEXECOPT_PROMPTUSER = 1
    End Enum
End Namespace

Namespace AxSHDocVw
    ''' <summary>Passed with NavigateError: the address that could not be read.</summary>
    Public Class DWebBrowserEvents2_NavigateErrorEvent
        Public URL As Object
        Public cancel As Boolean
        Public Sub New(ByVal URL As Object)
            Me.URL = URL
        End Sub
    End Class

    Public Class AxWebBrowser
        Inherits AxHost

        ''' <summary>The shown text of the page.</summary>
        Public ReadOnly Viewer As New RichTextBox With {.ReadOnly = True, .Dock = DockStyle.Fill, .BackColor = Color.White, .ForeColor = Color.Black}
        ''' <summary>The address last shown, anchor included.</summary>
        Public Property LocationURL As String = ""
        Public Event NavigateError(ByVal sender As Object, ByVal e As DWebBrowserEvents2_NavigateErrorEvent)
        Private WithEvents Doc As New PrintDocument
        Private PrintPos As Integer
        Private ReadOnly UIThread As Threading.Thread = Threading.Thread.CurrentThread

        Public Sub New()
            MyBase.New("8856f961-340a-11d0-a96b-00c04fd705a2")
            Controls.Add(Viewer)
        End Sub

        ''' <summary>Shows the file's text; a "#name" after it scrolls to that anchor. Like the control it
        ''' stands for, it refuses a call from a thread other than its window's. An unreadable file
        ''' raises NavigateError and the old page stays.</summary>
        Public Sub Navigate(ByVal URL As String)
            If Threading.Thread.CurrentThread IsNot UIThread Then Throw New InvalidOperationException("The browser was called from another thread.")
            Dim file As String = URL, anchor As String = ""
            Dim i As Integer = URL.LastIndexOf("#"c)
            If i >= 0 AndAlso Not IO.File.Exists(URL) Then
                file = URL.Substring(0, i)
                anchor = URL.Substring(i + 1)
            End If
            Dim html As String
            Try
                html = IO.File.ReadAllText(file)
            Catch
                RaiseEvent NavigateError(Me, New DWebBrowserEvents2_NavigateErrorEvent(URL))
                Return
            End Try
            Dim marks As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
            Viewer.Text = ToText(html, marks)
            LocationURL = URL
            ' To the end first, so the anchor's line ends up at the top.
            Viewer.Select(Viewer.TextLength, 0)
            Viewer.ScrollToCaret()
            Viewer.Select(If(marks.ContainsKey(anchor), marks(anchor), 0), 0)
            Viewer.ScrollToCaret()
        End Sub

        ''' <summary>The page's text: head, scripts, styles and tags dropped, entities decoded, line
        ''' breaks at br, p, tr, div, li, headings and tables, tabs between cells. marks gets the
        ''' text position of each named anchor.</summary>
        Private Shared Function ToText(ByVal html As String, ByVal marks As Dictionary(Of String, Integer)) As String
            Const o As RegexOptions = RegexOptions.IgnoreCase Or RegexOptions.Singleline
            Dim t As String = Regex.Replace(html, "<(head|script|style|title)\b.*?</\1\s*>|<!--.*?-->", "", o)
            t = Regex.Replace(t, "\s+", " ")
            t = Regex.Replace(t, "<a\s[^>]*?\bname\s*=\s*[""']?([^""'\s>]+)[^>]*>", ChrW(1) & "$1" & ChrW(2), o)
            t = Regex.Replace(t, "</t[dh]\s*>", vbTab, o)
            t = Regex.Replace(t, "<(br|p|tr|div|li|h\d|table)\b[^>]*>|</(p|div|h\d|table)\s*>", vbLf, o)
            t = Net.WebUtility.HtmlDecode(Regex.Replace(t, "<[^>]*>", ""))
            t = Regex.Replace(Regex.Replace(t, " *\n[ \t]*", vbLf), "\n{3,}", vbLf & vbLf).Trim()
            Dim sb As New Text.StringBuilder
            For Each part As String In t.Split(ChrW(1))
                Dim k As Integer = part.IndexOf(ChrW(2))
                If k >= 0 Then
                    marks(part.Substring(0, k)) = sb.Length
                    part = part.Substring(k + 1)
                End If
                sb.Append(part)
            Next
            Return sb.ToString
        End Function

        ''' <summary>Select all, copy (the selection to the clipboard), clear the selection, print,
        ''' print preview and page setup of the shown text. Other commands do nothing.</summary>
        Public Sub ExecWB(ByVal cmdID As SHDocVw.OLECMDID, ByVal cmdexecopt As SHDocVw.OLECMDEXECOPT, Optional ByRef pvaIn As Object = Nothing, Optional ByRef pvaOut As Object = Nothing)
            Select Case cmdID
                Case SHDocVw.OLECMDID.OLECMDID_SELECTALL
                    Viewer.SelectAll()
                Case SHDocVw.OLECMDID.OLECMDID_COPY
                    If Viewer.SelectionLength > 0 Then Clipboard.SetText(Viewer.SelectedText)
                Case SHDocVw.OLECMDID.OLECMDID_CLEARSELECTION
                    Viewer.SelectionLength = 0
                Case SHDocVw.OLECMDID.OLECMDID_PRINT
                    Using d As New PrintDialog With {.Document = Doc}
                        If d.ShowDialog() = DialogResult.OK Then Doc.Print()
                    End Using
                Case SHDocVw.OLECMDID.OLECMDID_PRINTPREVIEW
                    Using d As New PrintPreviewDialog With {.Document = Doc}
                        ' Mono's preview needs an installed printer, so the pages are drawn here and
                        ' handed to its preview control.
                        GetType(PrintPreviewControl).GetField("page_infos", BindingFlags.Instance Or BindingFlags.NonPublic)?.SetValue(d.PrintPreviewControl, PreviewPages())
                        d.ShowDialog()
                    End Using
                Case SHDocVw.OLECMDID.OLECMDID_PAGESETUP
                    Using d As New PageSetupDialog With {.Document = Doc}
                        d.ShowDialog()
                    End Using
            End Select
        End Sub

        Private Sub Doc_BeginPrint(ByVal sender As Object, ByVal e As PrintEventArgs) Handles Doc.BeginPrint
            PrintPos = 0
        End Sub

        Private Sub Doc_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs) Handles Doc.PrintPage
            Dim text As String = Viewer.Text
            Dim rest As String = text.Substring(PrintPos)
            Dim chars, lines As Integer
            e.Graphics.MeasureString(rest, Viewer.Font, e.MarginBounds.Size, StringFormat.GenericTypographic, chars, lines)
            e.Graphics.DrawString(rest.Substring(0, chars), Viewer.Font, Brushes.Black, e.MarginBounds, StringFormat.GenericTypographic)
            PrintPos += chars
            e.HasMorePages = chars > 0 AndAlso PrintPos < text.Length
        End Sub

        ''' <summary>The pages as Doc prints them, on Letter paper with one-inch margins.</summary>
        Private Function PreviewPages() As PreviewPageInfo()
            Dim pages As New List(Of PreviewPageInfo)
            Dim e As PrintPageEventArgs
            PrintPos = 0
            Do
                Dim page As New Bitmap(850, 1100)
                page.SetResolution(100, 100)
                Using g As Graphics = Graphics.FromImage(page)
                    g.Clear(Color.White)
                    e = New PrintPageEventArgs(g, New Rectangle(100, 100, 650, 900), New Rectangle(0, 0, 850, 1100), Nothing)
                    Doc_PrintPage(Doc, e)
                End Using
                pages.Add(New PreviewPageInfo(page, page.Size))
            Loop While e.HasMorePages
            Return pages.ToArray
        End Function

        ''' <summary>Mono's AxHost drops the messages that give a control its window's new bounds, so
        ''' it kept its first size whatever its dock or window: they are taken here, and the page,
        ''' docked to fill, follows.</summary>
        Protected Overrides Sub SetBoundsCore(ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, ByVal specified As BoundsSpecified)
            MyBase.SetBoundsCore(x, y, width, height, specified)
            UpdateBounds(x, y, width, height)
        End Sub

        ''' <summary>Mono's AxHost refuses to make a handle off Windows, so Control's own CreateHandle is
        ''' called past it.</summary>
        Protected Overrides Sub CreateHandle()
            Dim m As New DynamicMethod("", Nothing, {GetType(Control)}, GetType(Control), True)
            Dim il As ILGenerator = m.GetILGenerator()
            il.Emit(OpCodes.Ldarg_0)
            il.Emit(OpCodes.Call, GetType(Control).GetMethod("CreateHandle", BindingFlags.Instance Or BindingFlags.NonPublic))
            il.Emit(OpCodes.Ret)
            m.Invoke(Nothing, {Me})
        End Sub

        ''' <summary>Focus given to the browser goes on to its page, so keys scroll, select and copy the
        ''' page rather than reach Mono's AxHost, which throws for them.</summary>
        Protected Overrides Sub WndProc(ByRef m As Message)
            Const WM_SETFOCUS As Integer = &H7
            If m.Msg = WM_SETFOCUS Then Viewer.Focus()
            MyBase.WndProc(m)
        End Sub

        ''' <summary>An Alt key asks each control of the window for its mnemonic: the browser has none
        ''' (Mono's AxHost throws).</summary>
        Protected Overrides Function ProcessMnemonic(ByVal charCode As Char) As Boolean
            Return False
        End Function
    End Class
End Namespace
