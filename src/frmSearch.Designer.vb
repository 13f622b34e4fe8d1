Partial Class frmSearch
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblResults As System.Windows.Forms.Label
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents txtDirectory As System.Windows.Forms.TextBox
    Public WithEvents chkSubfolders As System.Windows.Forms.CheckBox
    Public WithEvents chkFiletext As System.Windows.Forms.CheckBox
    Public WithEvents chkFilenames As System.Windows.Forms.CheckBox
    Friend WithEvents bCancel As System.Windows.Forms.Button
    Friend WithEvents bStop As System.Windows.Forms.Button
    Friend WithEvents lblSearch As System.Windows.Forms.Label
    Friend WithEvents bSearch As System.Windows.Forms.Button
    Friend WithEvents txtSearchtext As System.Windows.Forms.TextBox
    Friend WithEvents lblDirectory As System.Windows.Forms.Label
    Friend WithEvents lblDesc As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSearch))
        Me.lblResults = New System.Windows.Forms.Label()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.txtDirectory = New System.Windows.Forms.TextBox()
        Me.chkSubfolders = New System.Windows.Forms.CheckBox()
        Me.chkFiletext = New System.Windows.Forms.CheckBox()
        Me.chkFilenames = New System.Windows.Forms.CheckBox()
        Me.bCancel = New System.Windows.Forms.Button()
        Me.bStop = New System.Windows.Forms.Button()
        Me.lblSearch = New System.Windows.Forms.Label()
        Me.bSearch = New System.Windows.Forms.Button()
        Me.txtSearchtext = New System.Windows.Forms.TextBox()
        Me.lblDirectory = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblDesc = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblResults
        '
        Me.lblResults.BackColor = System.Drawing.Color.Transparent
        Me.lblResults.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResults.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblResults.Location = New System.Drawing.Point(223, 72)
        Me.lblResults.Name = "lblResults"
        Me.lblResults.Size = New System.Drawing.Size(156, 16)
        Me.lblResults.TabIndex = 39
        Me.lblResults.Text = "..."
        Me.lblResults.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnBrowse
        '
        Me.btnBrowse.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBrowse.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnBrowse.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnBrowse.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowse.Location = New System.Drawing.Point(355, 117)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(27, 21)
        Me.btnBrowse.TabIndex = 5
        Me.btnBrowse.Text = "..."
        '
        'txtDirectory
        '
        Me.txtDirectory.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDirectory.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDirectory.Location = New System.Drawing.Point(7, 117)
        Me.txtDirectory.Name = "txtDirectory"
        Me.txtDirectory.Size = New System.Drawing.Size(342, 21)
        Me.txtDirectory.TabIndex = 4
        '
        'chkSubfolders
        '
        Me.chkSubfolders.BackColor = System.Drawing.SystemColors.Control
        Me.chkSubfolders.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSubfolders.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkSubfolders.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSubfolders.ForeColor = System.Drawing.SystemColors.WindowText
        Me.chkSubfolders.Location = New System.Drawing.Point(6, 54)
        Me.chkSubfolders.Name = "chkSubfolders"
        Me.chkSubfolders.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSubfolders.Size = New System.Drawing.Size(129, 16)
        Me.chkSubfolders.TabIndex = 8
        Me.chkSubfolders.Text = "&3. Include sub folders"
        Me.chkSubfolders.UseVisualStyleBackColor = False
        '
        'chkFiletext
        '
        Me.chkFiletext.BackColor = System.Drawing.SystemColors.Control
        Me.chkFiletext.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFiletext.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkFiletext.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFiletext.ForeColor = System.Drawing.SystemColors.WindowText
        Me.chkFiletext.Location = New System.Drawing.Point(6, 36)
        Me.chkFiletext.Name = "chkFiletext"
        Me.chkFiletext.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFiletext.Size = New System.Drawing.Size(129, 16)
        Me.chkFiletext.TabIndex = 7
        Me.chkFiletext.Text = "&2. Search in file text"
        Me.chkFiletext.UseVisualStyleBackColor = False
        '
        'chkFilenames
        '
        Me.chkFilenames.BackColor = System.Drawing.SystemColors.Control
        Me.chkFilenames.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFilenames.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkFilenames.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFilenames.ForeColor = System.Drawing.SystemColors.WindowText
        Me.chkFilenames.Location = New System.Drawing.Point(6, 18)
        Me.chkFilenames.Name = "chkFilenames"
        Me.chkFilenames.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFilenames.Size = New System.Drawing.Size(137, 16)
        Me.chkFilenames.TabIndex = 6
        Me.chkFilenames.Text = "&1. Search for filenames"
        Me.chkFilenames.UseVisualStyleBackColor = False
        '
        'bCancel
        '
        Me.bCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bCancel.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.bCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.bCancel.Location = New System.Drawing.Point(321, 202)
        Me.bCancel.Name = "bCancel"
        Me.bCancel.Size = New System.Drawing.Size(60, 24)
        Me.bCancel.TabIndex = 3
        Me.bCancel.Text = "&Cancel"
        '
        'bStop
        '
        Me.bStop.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bStop.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.bStop.Enabled = False
        Me.bStop.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.bStop.Location = New System.Drawing.Point(255, 202)
        Me.bStop.Name = "bStop"
        Me.bStop.Size = New System.Drawing.Size(60, 24)
        Me.bStop.TabIndex = 2
        Me.bStop.Text = "&Stop"
        '
        'lblSearch
        '
        Me.lblSearch.BackColor = System.Drawing.Color.Transparent
        Me.lblSearch.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearch.Location = New System.Drawing.Point(7, 51)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.Size = New System.Drawing.Size(112, 16)
        Me.lblSearch.TabIndex = 28
        Me.lblSearch.Text = "Search Text:"
        '
        'bSearch
        '
        Me.bSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bSearch.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.bSearch.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.bSearch.Location = New System.Drawing.Point(189, 202)
        Me.bSearch.Name = "bSearch"
        Me.bSearch.Size = New System.Drawing.Size(60, 24)
        Me.bSearch.TabIndex = 1
        Me.bSearch.Text = "&Search"
        '
        'txtSearchtext
        '
        Me.txtSearchtext.Location = New System.Drawing.Point(7, 69)
        Me.txtSearchtext.Name = "txtSearchtext"
        Me.txtSearchtext.Size = New System.Drawing.Size(114, 21)
        Me.txtSearchtext.TabIndex = 0
        '
        'lblDirectory
        '
        Me.lblDirectory.BackColor = System.Drawing.Color.Transparent
        Me.lblDirectory.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDirectory.Location = New System.Drawing.Point(7, 99)
        Me.lblDirectory.Name = "lblDirectory"
        Me.lblDirectory.Size = New System.Drawing.Size(112, 16)
        Me.lblDirectory.TabIndex = 36
        Me.lblDirectory.Text = "Search In:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.chkSubfolders)
        Me.GroupBox1.Controls.Add(Me.chkFiletext)
        Me.GroupBox1.Controls.Add(Me.chkFilenames)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.Highlight
        Me.GroupBox1.Location = New System.Drawing.Point(12, 148)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(168, 78)
        Me.GroupBox1.TabIndex = 40
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Advanced"
        '
        'lblDesc
        '
        Me.lblDesc.Location = New System.Drawing.Point(12, 9)
        Me.lblDesc.Name = "lblDesc"
        Me.lblDesc.Size = New System.Drawing.Size(373, 49)
        Me.lblDesc.TabIndex = 87
        Me.lblDesc.Text = "Search your for photometric files by filename, keywords, or other file text."
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Panel1.Controls.Add(Me.lblDesc)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(390, 44)
        Me.Panel1.TabIndex = 88
        '
        'frmSearch
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.CancelButton = Me.bCancel
        Me.ClientSize = New System.Drawing.Size(390, 232)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblResults)
        Me.Controls.Add(Me.btnBrowse)
        Me.Controls.Add(Me.txtDirectory)
        Me.Controls.Add(Me.bCancel)
        Me.Controls.Add(Me.bStop)
        Me.Controls.Add(Me.lblSearch)
        Me.Controls.Add(Me.bSearch)
        Me.Controls.Add(Me.txtSearchtext)
        Me.Controls.Add(Me.lblDirectory)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSearch"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "File Search"
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
