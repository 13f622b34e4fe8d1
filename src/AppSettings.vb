Imports System.IO
Imports System.Reflection
Imports System.Xml

''' <summary>
''' The program settings (Module1.MySetting). Load and Save keep every public field in one XML file
''' in jAppDataPath; the report fields (ReportFields) are also kept in each report template.
''' </summary>
Public Class AppSettings
    ' Module1 creates MySetting before jAppPath is set, so the folder is built from StartupPath.
    Public TemplateDIR As String = Application.StartupPath & "\config\"
    Public TemplateName As String = "Default"
    Public DefFileType As Integer = clsGlobal.GeneralTypes.jIES

    ' Report fields: index 0 of the designer's lists is feet and footcandles.
    Public UOD As Integer = 0
    Public UOI As Integer = 0
    Public ReportTitle As String = ""
    Public ReportImage As Image
    Public ReportStyleFile As String = "DefaultStyle.css"
    Public gc_GridLine As Color = Color.Gainsboro
    Public gc_Border As Color = Color.FromArgb(132, 169, 255)
    Public gc_TopGrad As Color = Color.White
    Public gc_BottomGrad As Color = Color.White
    Public gc_TopGradWin As Color = Color.White
    Public gc_BottomGradWin As Color = Color.White
    Public gc_TitleColor As Color = Color.FromArgb(0, 96, 191)
    Public gc_LegendColor As Color = Color.FromArgb(0, 10, 32)
    Public gc_DataText As Color = Color.FromArgb(0, 45, 149)

    ' Iso-illuminance viewer, as in its designer.
    Public FCMountingHeight3 As Double = 10
    Public FCGridWidthINT2 As Integer = 6
    Public FCGridTilt2 As Double = 0
    Public FCGridLoc2 As Double = 6
    Public FCPoint As Point = New Point(-1, -1)

    ' Windows and dialogs.
    Public MainWinStat As FormWindowState = FormWindowState.Normal
    Public MainChildState As MdiLayout = MdiLayout.Cascade
    Public MainTaskPane As Boolean = True
    Public MainMaxReport As Boolean = False
    Public MainLastPanelIndex As Integer = 0
    Public StyleLocation As Point
    Public MainSearchChk1 As Boolean = True
    Public MainSearchChk2 As Boolean = False
    Public MainSearchChk3 As Boolean = True
    Public LastSearchText As String = ""
    Public LastSearchIn As String = ""
    Public LastExportPath As String = ""

    ''' <summary>The fields that frmReports.ControlsSave sets; a template stores them.</summary>
    Friend Shared ReadOnly ReportFields() As String = {"UOD", "UOI", "ReportTitle", "ReportImage", "ReportStyleFile", _
        "gc_GridLine", "gc_Border", "gc_TopGrad", "gc_BottomGrad", "gc_TopGradWin", "gc_BottomGradWin", _
        "gc_TitleColor", "gc_LegendColor", "gc_DataText"}

    Private Const SettingsFile As String = "PhotomPro.settings.xml"

    ''' <summary>Reads the settings file; a missing or unreadable one leaves the defaults.</summary>
    Public Sub Load()
        ReadXml(jAppDataPath & SettingsFile, Me)
    End Sub

    Public Sub Save()
        Try
            Directory.CreateDirectory(jAppDataPath)
            WriteXml(jAppDataPath & SettingsFile, Me, Nothing)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes one element per public field of obj (only those in names, or all when names is
    ''' Nothing) and of more (all), in an invariant text form.
    ''' </summary>
    Friend Shared Sub WriteXml(ByVal file As String, ByVal obj As Object, ByVal names() As String, Optional ByVal more As Object = Nothing)
        ' Entitize keeps the CR of a multi-line title when the file is read back.
        Dim ws As New XmlWriterSettings With {.Indent = True, .NewLineHandling = NewLineHandling.Entitize}
        Using w As XmlWriter = XmlWriter.Create(file, ws)
            w.WriteStartElement("Settings")
            For Each o As Object In New Object() {obj, more}
                If o Is Nothing Then Continue For
                For Each f As FieldInfo In o.GetType.GetFields(BindingFlags.Public Or BindingFlags.Instance)
                    If o IsNot obj OrElse names Is Nothing OrElse Array.IndexOf(names, f.Name) >= 0 Then
                        w.WriteElementString(f.Name, ToText(f.GetValue(o)))
                    End If
                Next
            Next
            w.WriteEndElement()
        End Using
    End Sub

    ''' <summary>
    ''' Sets each public field of objs named by an element of the file. Unknown names and values
    ''' that do not convert are skipped; a missing or unreadable file changes nothing.
    ''' </summary>
    Friend Shared Sub ReadXml(ByVal file As String, ByVal ParamArray objs() As Object)
        Dim doc As New XmlDocument
        Try
            doc.Load(file)
        Catch ex As Exception
            Exit Sub
        End Try
        For Each el As XmlElement In doc.DocumentElement.ChildNodes.OfType(Of XmlElement)()
            For Each o As Object In objs
                Dim f As FieldInfo = o.GetType.GetField(el.Name, BindingFlags.Public Or BindingFlags.Instance)
                If f Is Nothing Then Continue For
                Try
                    f.SetValue(o, FromText(el.InnerText, f.FieldType))
                Catch ex As Exception
                End Try
            Next
        Next
    End Sub

    ' An image is kept as base64 PNG; everything else through its type converter.
    Private Shared Function ToText(ByVal value As Object) As String
        If TypeOf value Is Image Then
            Using ms As New MemoryStream
                CType(value, Image).Save(ms, Imaging.ImageFormat.Png)
                Return Convert.ToBase64String(ms.ToArray)
            End Using
        End If
        If value Is Nothing Then Return ""
        Return ComponentModel.TypeDescriptor.GetConverter(value.GetType).ConvertToInvariantString(value)
    End Function

    Private Shared Function FromText(ByVal text As String, ByVal t As Type) As Object
        If t Is GetType(Image) Then
            If text = "" Then Return Nothing
            ' The stream stays open for the image's lifetime, as GDI+ requires.
            Return Image.FromStream(New MemoryStream(Convert.FromBase64String(text)))
        End If
        Return ComponentModel.TypeDescriptor.GetConverter(t).ConvertFromInvariantString(text)
    End Function
End Class
