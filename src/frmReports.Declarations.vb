' Partial piece of the report designer form frmReports that holds its designer constructor, its
' disposal, its check box controls and its private state fields. The WithEvents check boxes can be
' wired to event handlers through Handles clauses elsewhere in the class. The fields keep a
' caption prefix, startup and change flags, a clsPropertyBag instance and a two-slot template
' array for the rest of the form to share.
Partial Public Class frmReports
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

    Public Sub New()
        ' Field initializers such as cBag and IsStartUp run after this base call and before
        ' InitializeComponent.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only when disposing is True, and components may still be
        ' Nothing.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base form is disposed in both cases.
        MyBase.Dispose(disposing)
    End Sub
    Public WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Public WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Public WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Public WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Public WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Public WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Public WithEvents Check1 As System.Windows.Forms.CheckBox
    Public WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Public WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Public WithEvents CheckBox10 As System.Windows.Forms.CheckBox
    Public WithEvents CheckBox9 As System.Windows.Forms.CheckBox
    Public WithEvents CACheck1 As System.Windows.Forms.CheckBox
    Public WithEvents Check0 As System.Windows.Forms.CheckBox
    Public WithEvents CheckBox11 As System.Windows.Forms.CheckBox
    Public WithEvents CheckBox12 As System.Windows.Forms.CheckBox
    Public WithEvents CheckBox13 As System.Windows.Forms.CheckBox
    Public WithEvents Fc_IsoLines As System.Windows.Forms.CheckBox
    Public WithEvents FC_Roadway1 As System.Windows.Forms.CheckBox
    Public WithEvents FC_Shading1 As System.Windows.Forms.CheckBox
    Public WithEvents Fc_MaxCD1 As System.Windows.Forms.CheckBox
    Public WithEvents Fc_HalfMax1 As System.Windows.Forms.CheckBox
    Public WithEvents FCCheck3 As System.Windows.Forms.CheckBox
#End Region


#Region "Declarations"
    Private MyCaption As String = "Report Designer - "
    ''' <summary>
    ''' Public, because Module1, clsHost and frmIsoViewer set it.
    ''' </summary>
    Public MyPage As Integer = 0
    ''' <summary>
    ''' A class-level Dim is Private, like the fields around it.
    ''' </summary>
    Dim IsStartUp As Boolean = True
    Private MadeChange As Boolean = False
    Private cBag As New clsPropertyBag
    ''' <summary>
    ''' VB gives an upper bound here, so this array holds two slots, Templates(0) and Templates(1).
    ''' </summary>
    Private Templates(1) As String
#End Region
End Class
