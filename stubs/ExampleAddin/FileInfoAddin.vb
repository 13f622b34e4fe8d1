' Stands in for a third party's add-in: an example of what the program loads from
' addins\<folder>\. Its one button opens a window with a page about the selected report's file.
Imports System.IO
Imports Plugin.Interfaces

Public Class FileInfoAddin
    Implements IPlugin

    Private Host As IHost
    Private IESFile As String = ""

    Public Sub Initialize(ByVal Host As IHost) Implements IPlugin.Initialize
        Me.Host = Host
        Host.ButtonBar("Example add-in")
        Host.Button1("File info", "Show a page about the selected file", 0)
    End Sub

    Public Sub WindowSelected(ByVal ReportType As Integer, ByVal IESFile As String, ByVal HTMLFile As String, ByVal Picture As String) Implements IPlugin.WindowSelected
        Me.IESFile = IESFile
    End Sub

    ''' <summary>Opens a window on the selected file: its name, size, date and first lines.</summary>
    Public Sub ButtonPress1(ByVal MainForm As Form) Implements IPlugin.ButtonPress1
        If IESFile = "" OrElse Not File.Exists(IESFile) Then
            MessageBox.Show(MainForm, "Select a report window first.", "Example add-in", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        Dim f As New FileInfo(IESFile)
        Dim first As IEnumerable(Of String) = File.ReadLines(IESFile).Take(10).Select(Function(l) Net.WebUtility.HtmlEncode(l))
        Dim page As String = "<h2>" & Net.WebUtility.HtmlEncode(f.Name) & "</h2>" & vbCrLf &
            "<p>Folder: " & Net.WebUtility.HtmlEncode(f.DirectoryName) & "<br>Size: " & f.Length & " bytes<br>Modified: " & f.LastWriteTime & "</p>" & vbCrLf &
            "<p>First lines:<br><tt>" & String.Join("<br>", first) & "</tt></p>"
        Host.Window_MakeCustom(Host.Path_Temp & "ExampleAddin.htm", IESFile, page, "Add-in: file information", f.Name & " (file info)")
    End Sub

    Public Sub ButtonPress2(ByVal MainForm As Form) Implements IPlugin.ButtonPress2
    End Sub

    Public Sub ButtonPress3(ByVal MainForm As Form) Implements IPlugin.ButtonPress3
    End Sub
End Class
