' Stands in for the mail program reached through CreateObject("Outlook.Application"). Mono's
' CreateObject finds a class by its ProgId in the libraries beside the program. Display writes
' the message as a text file into the "outbox" folder of the system's temp folder.
Namespace Outlook
    <System.Runtime.InteropServices.ProgId("Outlook.Application")>
    Public Class Application
        ''' <summary>Any item type gives a mail message (0 is a mail item).</summary>
        Public Function CreateItem(ByVal ItemType As Integer) As MailItem
            Return New MailItem
        End Function
    End Class

    Public Class MailItem
        Public Subject As String = ""
        Public Body As String = ""
        ''' <summary>2 is HTML: HTMLBody is then the message.</summary>
        Public BodyFormat As Integer
        Public HTMLBody As String = ""
        ''' <summary>Paths of the attached files.</summary>
        Public Attachments As New List(Of String)

        ''' <summary>Writes the message into %TEMP%\outbox\ as a new text file.</summary>
        Public Sub Display()
            Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "outbox")
            IO.Directory.CreateDirectory(dir)
            IO.File.WriteAllText(IO.Path.Combine(dir, "mail" & Date.Now.Ticks & ".txt"),
                "Subject: " & Subject & vbCrLf & String.Join("", Attachments.Select(Function(a) "Attachment: " & a & vbCrLf)) &
                vbCrLf & If(BodyFormat = 2, HTMLBody, Body))
        End Sub
    End Class
End Namespace
