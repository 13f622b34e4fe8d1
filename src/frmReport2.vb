''' <summary>
''' Edits a list of up to eight positive numbers held as one comma-separated string. The caller sets
''' MyPlotstr and MyWorkMessage before showing the form. Load spreads MyPlotstr into eight text
''' boxes through SetValues, which sorts the values from largest to smallest. Closing joins the
''' boxes back into MyPlotstr, so the caller reads the result after the form closes.
''' </summary>
Public Class frmReport2
  Inherits System.Windows.Forms.Form
  ''' <summary>
  ''' This is both the input and the output string, for example "20, 10, 5".
  ''' </summary>
  Public MyPlotstr As String
  Public MyWorkMessage As String
  Dim MaxItemCount As Integer = 9
  ''' <summary>
  ''' Selects which default list Button4 loads: DefValue for FC and DefValue2 otherwise.
  ''' </summary>
  Dim dType As DataTypes = DataTypes.FC
  Dim DefValue As String = "20, 10 ,5 ,2.5, 1, 0.5, 0.2, 0.1"
  Dim DefValue2 As String = "90, 75 ,60, 50, 40, 30,20 , 10"
  Public Enum DataTypes
    FC
    CD
  End Enum

  Public Sub New(ByVal DataType As DataTypes)
    MyBase.New()
    'This call is required by the Windows Form Designer.
    InitializeComponent()
    dType = DataType
  End Sub

  Public Sub jReOrder()
    Dim MyChangeStr As String
    Dim I As Integer
  End Sub

  Private Sub frmReport2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    PanelEx2.Text = MyWorkMessage
    Call SetValues(MyPlotstr)
  End Sub

  Private Sub frmReport2_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

    ' The string is built twice. The first pass reorders the boxes through SetValues, and the
    ' second stores the ordered values. If box 1 is not numeric, the string starts with ", ", and
    ' the resulting empty entry becomes 0 and is dropped.
    Dim TSTR As String
    If IsNumeric(JTextBox1.Text) = True Then TSTR = TSTR + JTextBox1.Text
    If IsNumeric(JTextBox2.Text) = True Then TSTR = TSTR + ", " + JTextBox2.Text
    If IsNumeric(JTextBox3.Text) = True Then TSTR = TSTR + ", " + JTextBox3.Text
    If IsNumeric(JTextBox4.Text) = True Then TSTR = TSTR + ", " + JTextBox4.Text
    If IsNumeric(JTextBox5.Text) = True Then TSTR = TSTR + ", " + JTextBox5.Text
    If IsNumeric(JTextBox6.Text) = True Then TSTR = TSTR + ", " + JTextBox6.Text
    If IsNumeric(JTextBox7.Text) = True Then TSTR = TSTR + ", " + JTextBox7.Text
    If IsNumeric(JTextBox8.Text) = True Then TSTR = TSTR + ", " + JTextBox8.Text
    Call SetValues(TSTR)
    TSTR = ""
    If IsNumeric(JTextBox1.Text) = True Then TSTR = TSTR + JTextBox1.Text
    If IsNumeric(JTextBox2.Text) = True Then TSTR = TSTR + ", " + JTextBox2.Text
    If IsNumeric(JTextBox3.Text) = True Then TSTR = TSTR + ", " + JTextBox3.Text
    If IsNumeric(JTextBox4.Text) = True Then TSTR = TSTR + ", " + JTextBox4.Text
    If IsNumeric(JTextBox5.Text) = True Then TSTR = TSTR + ", " + JTextBox5.Text
    If IsNumeric(JTextBox6.Text) = True Then TSTR = TSTR + ", " + JTextBox6.Text
    If IsNumeric(JTextBox7.Text) = True Then TSTR = TSTR + ", " + JTextBox7.Text
    If IsNumeric(JTextBox8.Text) = True Then TSTR = TSTR + ", " + JTextBox8.Text

    MyPlotstr = TSTR
  End Sub

  Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
    If dType = DataTypes.FC Then Call SetValues(DefValue) Else Call SetValues(DefValue2)
  End Sub

  Private Sub SetValues(ByVal MyData As String)
    ' Any error makes execution continue with the next statement.
    On Error Resume Next

    Dim S() As String
    Dim D() As Double
    Dim I As Integer

    S = Split(MyData, ",")
    ' D has S.Length + 1 elements, and its last element stays 0. Entries that are not numeric also
    ' stay 0.
    ReDim D(S.Length)
    For I = 0 To D.Length - 2
      If IsNumeric(S.GetValue(I)) Then
        D(I) = CDbl(S.GetValue(I))
      End If
    Next I
    ' Sorting and then reversing gives descending order. For example, "5, abc, 20" becomes {20, 5,
    ' 0, 0}, so box 1 shows 20, box 2 shows 5, and the other boxes stay empty.
    Array.Sort(D)
    Array.Reverse(D)
    JTextBox1.Text = ""
    JTextBox2.Text = ""
    JTextBox3.Text = ""
    JTextBox4.Text = ""
    JTextBox5.Text = ""
    JTextBox6.Text = ""
    JTextBox7.Text = ""
    JTextBox8.Text = ""

    ' Only values above zero are shown, so zeros and negatives are dropped.
    If D.GetValue(0) > 0 Then JTextBox1.Text = CStr(D.GetValue(0))
    If D.GetValue(1) > 0 Then JTextBox2.Text = CStr(D.GetValue(1))
    If D.GetValue(2) > 0 Then JTextBox3.Text = CStr(D.GetValue(2))
    If D.GetValue(3) > 0 Then JTextBox4.Text = CStr(D.GetValue(3))
    If D.GetValue(4) > 0 Then JTextBox5.Text = CStr(D.GetValue(4))
    If D.GetValue(5) > 0 Then JTextBox6.Text = CStr(D.GetValue(5))
    If D.GetValue(6) > 0 Then JTextBox7.Text = CStr(D.GetValue(6))
    If D.GetValue(7) > 0 Then JTextBox8.Text = CStr(D.GetValue(7))

  End Sub

  Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
    ' Restores the boxes to the value the form opened with. The Closing handler then writes that
    ' value back, so any edits are discarded.
    Call SetValues(MyPlotstr)
    Me.Close()
  End Sub

  Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
    ' Closing keeps the edits, because the Closing handler saves the boxes.
    Me.Close()
  End Sub

End Class
