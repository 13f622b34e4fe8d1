' Searches a folder tree on a background thread for files ending in .IES, .LDT, .ELD or .REL whose
' name or contents contain a search text, and lists each match with values parsed from the file.
' SetSearchCritia stores the text and start folder, and BeginSearch starts ThreadProcedure.
' ThreadProcedure runs RecurseDirectory, which hands each folder's files to AddFiles; AddFiles
' filters them and passes matches to AddMyItem, which parses the file and adds a row. The search
' thread and the control's thread share the match count, the _searching flag, the Graphics used
' for the progress strip and the parser cc. jTextBox is a text box that checks blank and numeric
' entry against optional bounds when validated, and selects all of its text on entry.
Option Strict Off
Option Explicit On 
Imports Microsoft.VisualBasic
Imports System.IO
Imports System.Threading
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Drawing.Drawing2D
Public Class jSearchControl
    Inherits Control

    ''' <summary>
    ''' Bound to fMain.RecieveSearchMessage and run through fMain.Invoke after each added row, so
    ''' the main form receives the running match count on its own thread.
    ''' </summary>
    Private m_NotifyMainWindow As NotifyMainWindow
    Private Delegate Sub NotifyMainWindow(ByVal ResultCount As Integer)
    ''' <summary>
    ''' AddMyItem replaces this with a new one-element array holding the count before each
    ''' notification.
    ''' </summary>
    Private m_Args(1) As Object
    Dim g As Graphics 'the graphics control driving the progress bar
    ''' <summary>
    ''' Set by InitProgress only when a folder has more than 30 files: a 70-pixel box placed just
    ''' after the caption text.
    ''' </summary>
    Dim _ProgRect As Rectangle
    ''' <summary>
    ''' ProgressTotal is the current folder's file count; ProgValue gains 100/ProgressTotal per
    ''' file; ProgressLast is the tenth that must be passed before the bar is redrawn.
    ''' </summary>
    Dim ProgressLast As Double = 0
    Dim ProgressTotal As Double = 1000
    Dim ProgValue As Double
    Dim IsProgUsed As Boolean
    ''' <summary>
    ''' These flags are read by the search thread while it runs, not copied when the search starts.
    ''' </summary>
    Public SearchSubs As Boolean = True
    Public SearchFileName As Boolean = True
    Public SearchFileText As Boolean = True
    ''' <summary>
    ''' A single parser instance used by the filter in AddFiles and by AddMyItem, on the search
    ''' thread or on the caller's thread for AddSearchItem.
    ''' </summary>
    Private cc As New PhotomControl1.PhotomCtl
    Private _Label As New PictureBox
    Private lFont As New Font("Tahoma", 10, FontStyle.Regular, GraphicsUnit.Pixel)
    ''' <summary>
    ''' Reset by BeginSearch, raised before each AddMyItem call during a search, and lowered again
    ''' in AddMyItem if the file will not parse.
    ''' </summary>
    Private _FileCount As Integer
    Private _Search As String
    Private _InitDir As String

    Private _searchCriteria As String
    Private _searching As Boolean
    ''' <summary>
    ''' Set when BeginSearch runs before the window handle exists; OnHandleCreated clears it and
    ''' starts the search then.
    ''' </summary>
    Private _deferSearch As Boolean
    Private _searchThread As Thread

    Public Delegate Sub FileListDelegate(ByVal files As String(), ByVal startIndex As Integer, ByVal count As Integer)

    Private _fileListDelegate As FileListDelegate
    Private _onSearchComplete As EventHandler
    Private _onFileSelect As EventHandler
    Public WithEvents _list As ListView

    Private _IsCancel As Boolean

    Public Sub New()
        MyBase.New()

        _list = New ListView()
        _list.Dock = DockStyle.Fill
        _list.View = View.Details
        _list.MultiSelect = False
        _list.HeaderStyle = ColumnHeaderStyle.Clickable
        _list.BorderStyle = BorderStyle.Fixed3D
        _list.FullRowSelect = True
        _list.GridLines = True
        _list.HideSelection = False
        ' The six columns match the row AddMyItem builds: file name as the item text, then five
        ' subitems in this order.
        _list.Columns.Add("Filename", 100, HorizontalAlignment.Left)
        _list.Columns.Add("Fixture Cat.", 100, HorizontalAlignment.Left)
        _list.Columns.Add("Lamp Info", 100, HorizontalAlignment.Left)
        _list.Columns.Add("CIE Class", 86, HorizontalAlignment.Left)
        _list.Columns.Add("Cutoff Class", 70, HorizontalAlignment.Left)
        _list.Columns.Add("Nema Type", 60, HorizontalAlignment.Left)
        Me.Controls.Add(_list)
        fMain.DM.SetContextMenuEx(_list, "bPopFiles")
        _Label = New PictureBox
        _Label.Visible = False
        _Label.BackColor = System.Drawing.Color.White
        _Label.BorderStyle = System.Windows.Forms.BorderStyle.None
        _Label.Font = New Drawing.Font("Tahoma", 8.25!, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CType(0, Byte))
        _Label.Location = New Drawing.Point(14, 50)
        _Label.Name = "Label1"
        ' The width is taken from the list's size at construction; the Left/Right anchor below
        ' then keeps that margin as the list resizes.
        _Label.Size = New Drawing.Size(_list.Width - 32, 16)
        _Label.TabIndex = 7
        _Label.Text = ""
        ' This turns off the cross-thread check for every control; the search thread still hands
        ' each change of the list, its label and its progress drawing to this control's thread.
        Control.CheckForIllegalCrossThreadCalls = False
        _Label.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        _list.Controls.Add(_Label)
        m_NotifyMainWindow = New NotifyMainWindow(AddressOf fMain.RecieveSearchMessage)


        _fileListDelegate = New FileListDelegate(AddressOf AddFiles)
        _onSearchComplete = New EventHandler(AddressOf OnSearchComplete)
        _onFileSelect = New EventHandler(AddressOf OnFileSelect)
    End Sub

    Public ReadOnly Property Searching() As Boolean
        Get
            Return _searching
        End Get
    End Property

    Public ReadOnly Property GetResultsFound() As Integer
        Get
            Return _FileCount
        End Get
    End Property

    Public Event SearchComplete As EventHandler

    Public Event FileSelected As EventHandler

    ''' <summary>
    ''' Walks the slice from its end back to startIndex, because count is decremented before
    ''' indexing: startIndex 0, count 3 visits files(2), files(1), files(0). The progress strip
    ''' advances once per file, whether or not its extension qualifies.
    ''' </summary>
    Private Sub AddFiles(ByVal files As String(), ByVal startIndex As Integer, ByVal count As Integer)
        Dim fName As String
        Dim ucnt As Integer
        Dim ss As String
        While (count > 0)
            OnOwnThread(AddressOf ProgressChange2)
            count -= 1
            fName = files(startIndex + count)
            ' The extension test ignores case through ToUpper, so "a.ies" and "A.IES" both
            ' qualify.
            If fName.ToUpper.EndsWith(".IES") Or _
                fName.ToUpper.EndsWith(".LDT") Or _
                fName.ToUpper.EndsWith(".ELD") Or _
                fName.ToUpper.EndsWith(".REL") _
             Then
                ' A case-insensitive 1-based position, 0 when absent: "Downlight" searched for
                ' "light" gives 5.
                ucnt = InStr(1, Path.GetFileNameWithoutExtension(fName), _Search, CompareMethod.Text)
                ' If the name matches but SearchFileName is off, or the name does not match, the
                ' file contents are searched instead when SearchFileText is on.
                If ucnt > 0 And SearchFileName Then
                    _FileCount += 1
                    AddMyItem(fName)
                Else
                    If SearchFileText Then
                        Try
                            ' Any non-empty result from SearchFile counts as a match.
                            ss = cc.SearchFile(fName, _Search)

                            If ss <> "" Then
                                _FileCount += 1
                                AddMyItem(fName)
                            End If
                        Catch ex As Exception
                            Debug.WriteLine("Search Error!!! : " + Err.Description + ", " + ex.StackTrace)
                            ' Called from the search thread, so the stop is only posted; this loop
                            ' continues until that posted call aborts the thread.
                            StopSearch()

                        End Try
                    End If
                End If
            End If
        End While
        OnOwnThread(AddressOf _list.EndUpdate)
    End Sub

    ''' <summary>Runs a change of the list, its label or its progress drawing on the control's own
    ''' thread: under Mono, drawing from the search thread breaks the list.</summary>
    Private Sub OnOwnThread(ByVal a As MethodInvoker)
        If InvokeRequired Then Invoke(a) Else a()
    End Sub

    ''' <summary>
    ''' Parses and calculates the file with cc, builds a row, adds it on the control's thread and
    ''' then reports the current _FileCount to the main form, waiting until fMain has handled it.
    ''' </summary>
    Private Sub AddMyItem(ByVal strFile As String)
        Dim Fixture As String
        Dim LampInfo As String
        Dim item As New ListViewItem
        item.Text = Path.GetFileName(strFile)
        ' The full path kept in Tag is what the selection, Enter key and menu handlers pass to
        ' fMain.
        item.Tag = strFile
        Try
            cc.ParseFile(strFile, True, True)
            cc.RunCalculations(True, True)
        Catch
            ' The search thread counted this file as found before adding it.
            If Thread.CurrentThread Is _searchThread Then _FileCount -= 1
            Exit Sub
        End Try
        Fixture = cc.DataClass.KeyWords.LUMCAT
        ' Falls back from LUMCAT to LUMINAIRE, and below from LAMPCAT to LAMP, when the first
        ' keyword is empty.
        If Fixture = "" Then Fixture = cc.DataClass.KeyWords.LUMINAIRE
        LampInfo = cc.DataClass.KeyWords.LAMPCAT
        If LampInfo = "" Then LampInfo = cc.DataClass.KeyWords.LAMP
        item.SubItems.Add(Fixture)
        item.SubItems.Add(LampInfo)
        item.SubItems.Add(cc.DataClass.Indoor.CIEClass)
        item.SubItems.Add(cc.DataClass.OutDoor.CutoffClassification)
        item.SubItems.Add(cc.DataClass.B.NemaTypeString)
        OnOwnThread(Sub() _list.Items.Add(item))
        m_Args = New Object(0) {}
        m_Args(0) = _FileCount
        fMain.Invoke(m_NotifyMainWindow, m_Args)
    End Sub
    ''' <summary>
    ''' Adds one file without a search: the count is neither raised nor, on failure, lowered,
    ''' because that happens only on the search thread.
    ''' </summary>
    Public Sub AddSearchItem(ByVal FileName As String)
        AddMyItem(FileName)
    End Sub

    ''' <summary>
    ''' Must succeed before BeginSearch, which uses _Search and _InitDir. A missing folder or a text
    ''' of 0 or 1 characters shows a message and returns False, leaving the previous criteria in
    ''' place; two characters pass.
    ''' </summary>
    Public Function SetSearchCritia(ByVal jText As String, ByVal jDir As String) As Boolean
        If Not Directory.Exists(jDir) Then
            Windows.Forms.MessageBox.Show("The initail search directory does not exist, please check the directory name.", "Search ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        If jText.Length < 2 Then
            Windows.Forms.MessageBox.Show("The search critia must be at least 3 charactors in length.", "Search ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        _Search = jText
        _InitDir = jDir
        Return True
    End Function

    ''' <summary>
    ''' Does nothing while a search is running. Otherwise it resets the count and the list, shows
    ''' the status strip and starts the thread, or defers the start until the handle is created,
    ''' since the thread posts back through BeginInvoke.
    ''' </summary>
    Public Sub BeginSearch()

        If Me.Searching Then
            Return
        End If
        _FileCount = 0
        ClearSearchItems()
        _Label.Visible = True
        ' Each search draws with a fresh Graphics for the strip, so the one from the previous
        ' search is released first.
        If g IsNot Nothing Then g.Dispose()
        g = _Label.CreateGraphics
        If Me.IsHandleCreated Then
            _searchThread = New Thread(New ThreadStart(AddressOf ThreadProcedure))
            _searching = True
            _searchThread.Start()
        Else
            _deferSearch = True
        End If
    End Sub


    ''' <summary>
    ''' Stops the search only when the handle goes for good, not during handle recreation, because
    ''' the thread's BeginInvoke and Invoke calls need a live handle.
    ''' </summary>
    Protected Overrides Sub OnHandleDestroyed(ByVal e As EventArgs)
        If (Not Me.RecreatingHandle) Then
            Me.StopSearch()
        End If
        MyBase.OnHandleDestroyed(e)
    End Sub

    Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
        MyBase.OnHandleCreated(e)
        If (_deferSearch) Then
            _deferSearch = False
            Me.BeginSearch()
        End If
    End Sub

    ''' <summary>
    ''' Posted by ThreadProcedure through BeginInvoke, so it runs on the control's thread; the
    ''' sender is this control.
    ''' </summary>
    Private Sub OnSearchComplete(ByVal sender As Object, ByVal e As EventArgs)
        _Label.Visible = False
        RaiseEvent SearchComplete(sender, e)
    End Sub


    Private Sub OnFileSelect(ByVal sender As Object, ByVal e As EventArgs)
        _Label.Visible = False
        RaiseEvent FileSelected(sender, e)
    End Sub

    ''' <summary>
    ''' On the control's thread it hides the strip, processes pending messages, ends any list
    ''' update, then aborts and waits for the search thread. Returns early once no search is
    ''' running.
    ''' </summary>
    Public Sub StopSearch()
        ' From the search thread (a file it could not read) the stop is posted, not waited for: the
        ' control's thread may be stopping that thread already, and a later search is left running.
        If InvokeRequired Then
            Dim t As Thread = Thread.CurrentThread
            BeginInvoke(New MethodInvoker(Sub() If _searchThread Is t Then StopSearch()))
            Return
        End If
        _Label.Visible = False
        Application.DoEvents()
        _list.EndUpdate()
        If (Not _searching) Then Return
        ' Join waits for ThreadProcedure's Finally block, which clears _searching and posts
        ' completion, so SearchComplete is still raised after a stop.
        If (_searchThread.IsAlive) Then
            _searchThread.Abort()
            _searchThread.Join()
        End If
        _searchThread = Nothing
        _searching = False
        Dim i As Integer
        For i = 0 To _list.Columns.Count - 1
            If _list.Items.Count > 0 AndAlso _list.Items(_list.Items.Count - 1).Text = "" Then
                Exit For
            End If
        Next i
    End Sub


    ''' <summary>
    ''' With On Error Resume Next, a failure while clearing the list or updating fMain's caption
    ''' does not stop the remaining steps; the caption is reset to "Search Results".
    ''' </summary>
    Public Sub ClearSearchItems()
        On Error Resume Next
        _list.Items.Clear()
        Dim ss As String
        ss = "Search Results"
        fMain.dockSearch.Tag = ss
        If fMain.MyLeftTab = 2 Then fMain.barLeft.Text = ss
    End Sub
    ''' <summary>
    ''' Depth first: this folder's files are all checked before any subfolder is entered. A folder
    ''' that cannot be listed for lack of access or because it has gone is skipped together with its
    ''' whole subtree.
    ''' </summary>
    Private Sub RecurseDirectory(ByVal SearchPath As String)
        Dim FileArray() As String
        Dim sname As String
        Dim st As Integer
        Dim ct As Integer
        Dim SearchArray() As String


        Try
            FileArray = Directory.GetFiles(SearchPath)
        Catch Uae As UnauthorizedAccessException
            ' If the OS throws an exception stop processing
            Exit Sub
        Catch Dnf As DirectoryNotFoundException
            Exit Sub
        End Try


        OnOwnThread(Sub() _Label.Text = "Search: " + SearchPath + "\...")
        st = 0
        ct = 20

        ct = FileArray.Length
        ' The progress strip is reset per folder, so it shows progress within the current folder,
        ' not across the tree.
        OnOwnThread(Sub() InitProgress(_Label, SearchPath + "\", ct))
        AddFiles(FileArray, st, ct)

        SearchArray = Directory.GetDirectories(SearchPath)

        ' Recursively check subsequent subdirectories if "Search Tree"
        ' is checked.
        If (SearchSubs = True) Then
            For Each sname In SearchArray
                RecurseDirectory(sname)
            Next
        End If


    End Sub


    ''' <summary>
    ''' The Finally block runs on normal end, on an exception and on Abort, so _searching is always
    ''' cleared and completion is always posted.
    ''' </summary>
    Private Sub ThreadProcedure()

        Try
            RecurseDirectory(_InitDir)
        Finally
            _searching = False
            BeginInvoke(_onSearchComplete, New Object() {Me, EventArgs.Empty})
        End Try


    End Sub


    ''' <summary>
    ''' Any error, such as no focused item, is swallowed so a double-click never throws.
    ''' </summary>
    Private Sub _list_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles _list.DoubleClick
        Try
            OnShowReport(Nothing, Nothing)
        Catch

        End Try
    End Sub


    Private Sub _list_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _list.KeyDown
        ' Enter opens the same report for the focused row as a double-click does.
        If e.KeyCode = Keys.Enter Then
            Try
                With _list.FocusedItem
                    fMain.jWindow_Open(.Tag, frmMain.jRepTypes.jReport, False, "", "")
                End With
            Catch
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Resets the counters and repaints the strip: a gradient background, the caption and a border.
    ''' The file count is appended above 50 files and the bar is drawn above 30, so 40 files gives a
    ''' bar without a count and 60 gives both. With 0 files no bar is drawn, so ProgressChange2
    ''' never divides by zero.
    ''' </summary>
    Public Sub InitProgress(ByVal ctl As PictureBox, ByVal MyText As String, ByVal cnt As Long)
        ProgressTotal = cnt
        ProgressLast = 0
        ProgValue = 0
        If cnt > 50 Then MyText = MyText + " (" & cnt & ")"
        Dim DoubleCopyRect As New Rectangle(0, 0, ctl.Width - 1, ctl.Height - 1)
        Dim DoubleCopyBrush As LinearGradientBrush
        DoubleCopyBrush = New LinearGradientBrush(DoubleCopyRect, SystemColors.Window, SystemColors.Control, 1.0F)
        g.FillRectangle(DoubleCopyBrush, DoubleCopyRect)
        DoubleCopyBrush.Dispose()
        g.DrawString(MyText, lFont, Brushes.DarkBlue, 3, 2)
        g.DrawRectangle(SystemPens.ControlDark, DoubleCopyRect)
        IsProgUsed = cnt > 30
        If IsProgUsed Then
            Dim sLen As SizeF = g.MeasureString(MyText, lFont)
            Dim iStartOffset As Single = sLen.Width + 2
            _ProgRect = New Rectangle(iStartOffset, 4, 70, ctl.Height - 8)
            g.DrawRectangle(SystemPens.ControlDark, _ProgRect)
        End If
    End Sub


    ''' <summary>
    ''' Redraws only when the rounded tenth passes ProgressLast, which is set one above the last
    ''' drawn tenth, so the fill moves in steps of two tenths. With 40 files each call adds 2.5, and
    ''' fills are drawn at tenths 0, 2, 4, 6, 8 and 10, the last covering all 70 pixels.
    ''' </summary>
    Public Sub ProgressChange2()
        Dim p As Double
        Dim ProgCalc As Long
        Dim PctLen As Single
        If Not IsProgUsed Then Exit Sub
        p = 100 / ProgressTotal
        ProgValue += p
        ' Conversion to Long rounds to the nearest tenth, with halves going to the even value: 1.5
        ' becomes 2 and 0.5 becomes 0.
        ProgCalc = ProgValue / 10
        If ProgCalc > ProgressLast Or ProgCalc = 0 Then
            ProgressLast = ProgCalc + 1
            PctLen = (ProgCalc / 10) * _ProgRect.Width
            g.FillRectangle(Brushes.DarkBlue, _ProgRect.Left, _ProgRect.Top, PctLen, _ProgRect.Height)
            g.DrawRectangle(SystemPens.ControlDark, _ProgRect)
        End If
    End Sub
    Protected Sub OnShowSource(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            With _list.FocusedItem
                fMain.jWindow_Open(.Tag, frmMain.jRepTypes.jFileSource, False, "", "")
            End With
        Catch
        End Try
    End Sub
    Protected Sub OnShowReport(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            With _list.FocusedItem
                fMain.jWindow_Open(.Tag, frmMain.jRepTypes.jReport, False, "", "")
            End With
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' With no focused item FileName stays Nothing, which compares equal to "", so no dialog is
    ''' shown.
    ''' </summary>
    Protected Sub OnFavAddList(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim FileName As String
        Try
            FileName = _list.FocusedItem.Tag
        Catch
        End Try
        If FileName <> "" Then
            Dim fFav As New frmFavorite(FileName)
            fFav.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            fFav.ShowDialog(Me)
        End If

    End Sub
    Public Sub OnShowIsoPlot(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            fMain.jIsoView_Show(_list.FocusedItem.Tag)
        Catch
        End Try
    End Sub
    Private Sub _list_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _list.MouseDown

    End Sub
    Private ms As MouseButtons
    Private msLoc As Point
    ''' <summary>
    ''' Each selection change passes the focused row's path to fMain; no focused item is ignored.
    ''' </summary>
    Private Sub _list_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _list.SelectedIndexChanged
        Try
            fMain.jIESFileSelected(_list.FocusedItem.Tag)
        Catch
        End Try
    End Sub

    Private Sub _list_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _list.SizeChanged
    End Sub

    ''' <summary>
    ''' Sorting is refused while searching, because the search thread is still adding rows.
    ''' </summary>
    Private Sub _list_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles _list.ColumnClick
        If Not _searching Then
            _list.ListViewItemSorter = New ListViewItemComparer(e.Column)
            _list.Sort()
        End If
    End Sub
End Class
''' <summary>
''' Input box whose checks run on Validated: blank is rejected unless AllowBlank is set, and when
''' IsANumber is set, non-numeric or out-of-range text is replaced.
''' </summary>
Public Class jTextBox

    Dim g As Graphics
    Dim _Text As String
    Dim _IsNumeric As Boolean
    Dim _SelFirst As Boolean
    Dim _UseMaxValue As Boolean
    Dim _UseMinValue As Boolean
    Dim _MaxValue As Single
    Dim _MinValue As Single
    Dim _DefValue As Single = 0
    Dim _AllowBlank As Boolean = False
    Private _IsFocus As Boolean
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        g = CreateGraphics()
    End Sub

    <DefaultValue(GetType(String), "True"), _
    Category("Text_Entry"), _
    Description("Only allow numeric entry.")> _
    Public Property IsANumber() As Boolean
        Get
            Return _IsNumeric
        End Get
        Set(ByVal Value As Boolean)
            _IsNumeric = Value
        End Set
    End Property

    <DefaultValue(GetType(String), "True"), _
    Category("Text_Entry"), _
    Description("Only allow numeric entry.")> _
    Public Property AllowBlank() As Boolean
        Get
            Return _AllowBlank
        End Get
        Set(ByVal Value As Boolean)
            _AllowBlank = Value
        End Set
    End Property

    <DefaultValue(GetType(String), "False"), _
    Category("Text_Entry"), _
    Description("Apply a maximum value to this control.")> _
     Public Property ApplyMaximum() As Boolean
        Get
            Return _UseMaxValue
        End Get
        Set(ByVal Value As Boolean)
            _UseMaxValue = Value
        End Set
    End Property
    <DefaultValue(GetType(String), "True"), _
    Category("Text_Entry"), _
    Description("Apply a minimum value to this control.")> _
     Public Property ApplyMinimum() As Boolean
        Get
            Return _UseMinValue
        End Get
        Set(ByVal Value As Boolean)
            _UseMinValue = Value
        End Set
    End Property

    <DefaultValue(GetType(String), "0"), _
    Category("Text_Entry"), _
    Description("Minimum number value allowed by the control.")> _
     Public Property MinimumValue() As Single
        Get
            Return _MinValue
        End Get
        Set(ByVal Value As Single)
            _MinValue = Value
        End Set
    End Property

    <DefaultValue(GetType(String), "1000"), _
    Category("Text_Entry"), _
    Description("Maximum number value allowed by the control.")> _
     Public Property MaximumValue() As Single
        Get
            Return _MaxValue
        End Get
        Set(ByVal Value As Single)
            _MaxValue = Value
        End Set
    End Property

    ''' <summary>
    ''' Selecting the text after the message lets the user retype the value straight away.
    ''' </summary>
    Private Sub ShowError(ByVal mes As String)
        Me.BackColor = Color.LightSalmon
        MessageBox.Show(mes, "Input ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Try
            Me.SelectAll()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Clearing _SelFirst makes the next click select all of the text again. Without IsANumber only
    ''' the blank check applies.
    ''' </summary>
    Private Sub ValidateMe()
        Dim jt As String
        jt = Trim(Me.Text)
        _SelFirst = False
        If jt = "" Then
            'Allow blank entry
            If _AllowBlank Then
                Exit Sub
            End If
            ShowError("Value cannot be blank.")
        Else
            If _IsNumeric Then
                If IsNumeric(jt) Then
                    Me.BackColor = SystemColors.Window
                    ' The minimum is checked first, and only one bound is reported. With bounds 0
                    ' and 1000 applied, "1500" shows an error and the text becomes 1000.
                    If _UseMinValue And (_MinValue > CDbl(jt)) Then
                        ShowError("Value of " & jt & " must greater or equal to the minimum value of " & _MinValue & ".")
                        Me.Text = _MinValue
                    ElseIf _UseMaxValue And (_MaxValue < CDbl(jt)) Then
                        ShowError("Value of " & jt & " must less than or equal to the maximum value of " & _MaxValue & ".")
                        Me.Text = _MaxValue
                    Else
                        '' do nothing
                    End If
                Else
                    ShowError("Value must be numeric '" & jt & "'")
                    If _AllowBlank Then
                        jt = ""
                    Else
                        ' Non-numeric text becomes blank when allowed, otherwise the minimum
                        ' value, even if ApplyMinimum is off.
                        jt = _MinValue
                    End If
                    Me.Text = jt
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs after focus has left and validation has succeeded, so a corrected value is set after
    ''' the user has moved on.
    ''' </summary>
    Private Sub jTextBox_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Validated
        ValidateMe()
    End Sub


    Protected Overrides Sub OnTextChanged(ByVal e As System.EventArgs)
        ' Trimming here keeps leading spaces out of the text while typing; a space after a word
        ' stays, so words can be typed apart. The colour only warns; the value is corrected in
        ' ValidateMe.
        Me.Text = Me.Text.TrimStart()
        MyBase.OnTextChanged(e)
        If _IsNumeric Then
            If IsNumeric(Trim(Me.Text)) Then
                Me.BackColor = SystemColors.Window
            Else

                If Me.Text = "" And _AllowBlank Then
                Else
                    Me.BackColor = Color.LightSalmon
                End If
            End If
        End If
    End Sub
    Protected Overrides Sub OnEnter(ByVal e As System.EventArgs)
        MyBase.OnEnter(e)
        Try
            Me.SelectAll()
        Catch ex As Exception

        End Try
        _IsFocus = True
    End Sub

    Protected Overrides Sub OnGotFocus(ByVal e As System.EventArgs)
        MyBase.OnGotFocus(e)
        Try
            Me.SelectAll()
        Catch ex As Exception

        End Try
        _IsFocus = True
    End Sub


    ''' <summary>
    ''' Only the first click after entry or validation selects all; later clicks place the caret
    ''' normally.
    ''' </summary>
    Protected Overrides Sub OnClick(ByVal e As System.EventArgs)
        MyBase.OnClick(e)
        If Not _SelFirst Then
            Try
                Me.SelectAll()
            Catch ex As Exception

            End Try
        End If
        _SelFirst = True

    End Sub

    Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
        MyBase.OnKeyDown(e)
        Try
            ' Enter is turned into a Tab keystroke, moving focus onward, which in turn triggers
            ' validation.
            If e.KeyCode = Keys.Enter Then
                System.Windows.Forms.SendKeys.Send("{TAB}")
            End If
        Catch ex As Exception

        End Try
    End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        MyBase.WndProc(m)
        Select Case m.Msg
            Case &HF
                ' WM_PAINT
            Case Else
        End Select
    End Sub

    Protected Overrides Sub OnLostFocus(ByVal e As System.EventArgs)
        MyBase.OnLostFocus(e)
        _IsFocus = False
    End Sub


End Class
