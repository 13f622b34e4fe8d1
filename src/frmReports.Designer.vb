Partial Class frmReports
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReports))
        Me.Label7 = New System.Windows.Forms.Label
        Me.Fc_IsoLines = New System.Windows.Forms.CheckBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Button2 = New System.Windows.Forms.Button
        Me.btn1 = New System.Windows.Forms.Button
        Me.CheckBox4 = New System.Windows.Forms.CheckBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.CheckBox5 = New System.Windows.Forms.CheckBox
        Me.CheckBox3 = New System.Windows.Forms.CheckBox
        Me.CheckBox6 = New System.Windows.Forms.CheckBox
        Me.CheckBox8 = New System.Windows.Forms.CheckBox
        Me.Check1 = New System.Windows.Forms.CheckBox
        Me.CheckBox7 = New System.Windows.Forms.CheckBox
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.Radio2 = New System.Windows.Forms.RadioButton
        Me.CACheck1 = New System.Windows.Forms.CheckBox
        Me.Radio1 = New System.Windows.Forms.RadioButton
        Me.CheckBox11 = New System.Windows.Forms.CheckBox
        Me.Check0 = New System.Windows.Forms.CheckBox
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.fcLink = New System.Windows.Forms.LinkLabel
        Me.CheckBox12 = New System.Windows.Forms.CheckBox
        Me.CheckBox13 = New System.Windows.Forms.CheckBox
        Me.Fc_MaxCD1 = New System.Windows.Forms.CheckBox
        Me.Fc_HalfMax1 = New System.Windows.Forms.CheckBox
        Me.FC_Roadway1 = New System.Windows.Forms.CheckBox
        Me.FC_Shading1 = New System.Windows.Forms.CheckBox
        Me.FCCheck3 = New System.Windows.Forms.CheckBox
        Me.IsoCDShowMax = New System.Windows.Forms.CheckBox
        Me.IsoCDLinkLabel = New System.Windows.Forms.LinkLabel
        Me.cmbUOI = New System.Windows.Forms.ComboBox
        Me.cmbUOD = New System.Windows.Forms.ComboBox
        Me.bSave = New System.Windows.Forms.Button
        Me.txtRepTitle = New System.Windows.Forms.TextBox
        Me.PictureBox11 = New System.Windows.Forms.PictureBox
        Me.PictureBox10 = New System.Windows.Forms.PictureBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.PictureBox8 = New System.Windows.Forms.PictureBox
        Me.PictureBox9 = New System.Windows.Forms.PictureBox
        Me.PictureBox7 = New System.Windows.Forms.PictureBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Panel0 = New System.Windows.Forms.GroupBox
        Me.PolarText3 = New PhotomPro.jTextBox
        Me.PolarText2 = New PhotomPro.jTextBox
        Me.PolarText1 = New PhotomPro.jTextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.CheckBox10 = New System.Windows.Forms.CheckBox
        Me.CheckBox9 = New System.Windows.Forms.CheckBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.FcText3 = New PhotomPro.jTextBox
        Me.FcText2 = New PhotomPro.jTextBox
        Me.FcText1 = New PhotomPro.jTextBox
        Me.Radio_Color2 = New System.Windows.Forms.RadioButton
        Me.Label4 = New System.Windows.Forms.Label
        Me.Radio_Color1 = New System.Windows.Forms.RadioButton
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.PictureBox6 = New System.Windows.Forms.PictureBox
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.IllumText1 = New PhotomPro.jTextBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.PropertyGrid2 = New System.Windows.Forms.PropertyGrid
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.TabItem1 = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.mTemplates = New System.Windows.Forms.MenuItem
        Me.mOpenTemplate = New System.Windows.Forms.MenuItem
        Me.mSave = New System.Windows.Forms.MenuItem
        Me.mSaveAs = New System.Windows.Forms.MenuItem
        Me.mnuReports = New System.Windows.Forms.MenuItem
        Me.mRef = New System.Windows.Forms.MenuItem
        Me.mRefAll = New System.Windows.Forms.MenuItem
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.Panel_2 = New System.Windows.Forms.Panel
        Me.RadioButton_10deg = New System.Windows.Forms.RadioButton
        Me.RadioButton_5deg = New System.Windows.Forms.RadioButton
        Me.chkLCSGraph = New System.Windows.Forms.CheckBox
        Me.chkLCSTable = New System.Windows.Forms.CheckBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Panel_1 = New System.Windows.Forms.Panel
        Me.Label21 = New System.Windows.Forms.Label
        Me.picImage = New System.Windows.Forms.PictureBox
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel
        Me.bImageClear = New System.Windows.Forms.LinkLabel
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.bManage = New System.Windows.Forms.Button
        Me.cmbTemplates = New System.Windows.Forms.ComboBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.bImageFile = New System.Windows.Forms.LinkLabel
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.TabStrip1 = New DevComponents.DotNetBar.TabStrip
        Me.TabItem3 = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabItem2 = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabItem5 = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.Panel_4 = New System.Windows.Forms.Panel
        Me.LinkLabel5 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel4 = New System.Windows.Forms.LinkLabel
        Me.chkPolarOnlyHalf = New System.Windows.Forms.CheckBox
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel0.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_2.SuspendLayout()
        Me.Panel_1.SuspendLayout()
        CType(Me.picImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(7, 36)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(87, 18)
        Me.Label7.TabIndex = 32
        Me.Label7.Text = "Grid width:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Fc_IsoLines
        '
        Me.Fc_IsoLines.BackColor = System.Drawing.SystemColors.Control
        Me.Fc_IsoLines.Cursor = System.Windows.Forms.Cursors.Default
        Me.Fc_IsoLines.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Fc_IsoLines.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Fc_IsoLines.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Fc_IsoLines.Location = New System.Drawing.Point(6, 60)
        Me.Fc_IsoLines.Name = "Fc_IsoLines"
        Me.Fc_IsoLines.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Fc_IsoLines.Size = New System.Drawing.Size(60, 13)
        Me.Fc_IsoLines.TabIndex = 3
        Me.Fc_IsoLines.Text = "Isolines:"
        Me.Fc_IsoLines.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(-4, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(98, 18)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Mount height:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button2.Location = New System.Drawing.Point(307, 459)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "&OK"
        '
        'btn1
        '
        Me.btn1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btn1.Location = New System.Drawing.Point(386, 459)
        Me.btn1.Name = "btn1"
        Me.btn1.Size = New System.Drawing.Size(75, 23)
        Me.btn1.TabIndex = 0
        Me.btn1.Text = "&Cancel"
        '
        'CheckBox4
        '
        Me.CheckBox4.BackColor = System.Drawing.SystemColors.Control
        Me.CheckBox4.Checked = True
        Me.CheckBox4.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox4.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckBox4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CheckBox4.Location = New System.Drawing.Point(44, 319)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckBox4.Size = New System.Drawing.Size(185, 18)
        Me.CheckBox4.TabIndex = 2
        Me.CheckBox4.Text = "Isocandela Plot - (Flood) "
        Me.ToolTip1.SetToolTip(Me.CheckBox4, "Include a plot of the candela table based on the type B coordinate system")
        Me.CheckBox4.UseVisualStyleBackColor = False
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'CheckBox1
        '
        Me.CheckBox1.BackColor = System.Drawing.SystemColors.Control
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CheckBox1.Location = New System.Drawing.Point(44, 20)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckBox1.Size = New System.Drawing.Size(132, 18)
        Me.CheckBox1.TabIndex = 0
        Me.CheckBox1.Text = "File details summary"
        Me.ToolTip1.SetToolTip(Me.CheckBox1, "Include file summary at the bottom of the report")
        Me.CheckBox1.UseVisualStyleBackColor = False
        '
        'CheckBox5
        '
        Me.CheckBox5.BackColor = System.Drawing.SystemColors.Control
        Me.CheckBox5.Checked = True
        Me.CheckBox5.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox5.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckBox5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CheckBox5.Location = New System.Drawing.Point(44, 134)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckBox5.Size = New System.Drawing.Size(147, 18)
        Me.CheckBox5.TabIndex = 4
        Me.CheckBox5.Text = "Lumens per zone"
        Me.ToolTip1.SetToolTip(Me.CheckBox5, "Include table displaying lumen zones, type C")
        Me.CheckBox5.UseVisualStyleBackColor = False
        '
        'CheckBox3
        '
        Me.CheckBox3.BackColor = System.Drawing.SystemColors.Control
        Me.CheckBox3.Checked = True
        Me.CheckBox3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox3.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CheckBox3.Location = New System.Drawing.Point(44, 110)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckBox3.Size = New System.Drawing.Size(144, 18)
        Me.CheckBox3.TabIndex = 3
        Me.CheckBox3.Text = "Lumens, zonal summary"
        Me.ToolTip1.SetToolTip(Me.CheckBox3, "Include table displaying summarized lumen data, type C")
        Me.CheckBox3.UseVisualStyleBackColor = False
        '
        'CheckBox6
        '
        Me.CheckBox6.BackColor = System.Drawing.SystemColors.Control
        Me.CheckBox6.Checked = True
        Me.CheckBox6.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox6.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckBox6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CheckBox6.Location = New System.Drawing.Point(44, 196)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckBox6.Size = New System.Drawing.Size(240, 18)
        Me.CheckBox6.TabIndex = 6
        Me.CheckBox6.Text = "Coefficients of Utilization table - (Indoor)"
        Me.ToolTip1.SetToolTip(Me.CheckBox6, "Include a Coefficients Of Utilization table")
        Me.CheckBox6.UseVisualStyleBackColor = False
        '
        'CheckBox8
        '
        Me.CheckBox8.BackColor = System.Drawing.SystemColors.Control
        Me.CheckBox8.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckBox8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CheckBox8.Location = New System.Drawing.Point(44, 295)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckBox8.Size = New System.Drawing.Size(185, 14)
        Me.CheckBox8.TabIndex = 1
        Me.CheckBox8.Text = "Axial Candela Table - (Flood)"
        Me.ToolTip1.SetToolTip(Me.CheckBox8, "Include a candela table showing only X and Y centers of the photometric web")
        Me.CheckBox8.UseVisualStyleBackColor = False
        '
        'Check1
        '
        Me.Check1.BackColor = System.Drawing.SystemColors.Control
        Me.Check1.Checked = True
        Me.Check1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Check1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Check1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Check1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Check1.Location = New System.Drawing.Point(43, 571)
        Me.Check1.Name = "Check1"
        Me.Check1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check1.Size = New System.Drawing.Size(222, 18)
        Me.Check1.TabIndex = 0
        Me.Check1.Text = "Illuminance at a Distance (cone diagram)"
        Me.ToolTip1.SetToolTip(Me.Check1, "Include a cone diagram of illuminance based on type B coordinates")
        Me.Check1.UseVisualStyleBackColor = False
        '
        'CheckBox7
        '
        Me.CheckBox7.BackColor = System.Drawing.SystemColors.Control
        Me.CheckBox7.Checked = True
        Me.CheckBox7.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox7.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckBox7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CheckBox7.Location = New System.Drawing.Point(44, 158)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckBox7.Size = New System.Drawing.Size(150, 18)
        Me.CheckBox7.TabIndex = 5
        Me.CheckBox7.Text = "Zonal lumen table - (Flood)"
        Me.ToolTip1.SetToolTip(Me.CheckBox7, "Include a complete lumen tabulation chart based on the type B coordinate system")
        Me.CheckBox7.UseVisualStyleBackColor = False
        '
        'CheckBox2
        '
        Me.CheckBox2.BackColor = System.Drawing.SystemColors.Control
        Me.CheckBox2.Checked = True
        Me.CheckBox2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox2.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CheckBox2.Location = New System.Drawing.Point(44, 271)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckBox2.Size = New System.Drawing.Size(114, 18)
        Me.CheckBox2.TabIndex = 0
        Me.CheckBox2.Text = "Candela table"
        Me.ToolTip1.SetToolTip(Me.CheckBox2, "Include a complete candela data")
        Me.CheckBox2.UseVisualStyleBackColor = False
        '
        'Radio2
        '
        Me.Radio2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Radio2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Radio2.Location = New System.Drawing.Point(87, 9)
        Me.Radio2.Name = "Radio2"
        Me.Radio2.Size = New System.Drawing.Size(105, 18)
        Me.Radio2.TabIndex = 0
        Me.Radio2.TabStop = True
        Me.Radio2.Text = "Cartesian (XY)"
        Me.ToolTip1.SetToolTip(Me.Radio2, "Show plot as an XY chart")
        '
        'CACheck1
        '
        Me.CACheck1.BackColor = System.Drawing.SystemColors.Control
        Me.CACheck1.Cursor = System.Windows.Forms.Cursors.Default
        Me.CACheck1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CACheck1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CACheck1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CACheck1.Location = New System.Drawing.Point(23, 47)
        Me.CACheck1.Name = "CACheck1"
        Me.CACheck1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CACheck1.Size = New System.Drawing.Size(198, 13)
        Me.CACheck1.TabIndex = 2
        Me.CACheck1.Text = "Plot Line: Show max candela plot"
        Me.ToolTip1.SetToolTip(Me.CACheck1, "Include a vertical plot at horizontal max Cd (if not at 0, 90, 180 deg)")
        Me.CACheck1.UseVisualStyleBackColor = False
        '
        'Radio1
        '
        Me.Radio1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Radio1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Radio1.Location = New System.Drawing.Point(7, 9)
        Me.Radio1.Name = "Radio1"
        Me.Radio1.Size = New System.Drawing.Size(87, 18)
        Me.Radio1.TabIndex = 1
        Me.Radio1.TabStop = True
        Me.Radio1.Text = "Polar plot"
        Me.ToolTip1.SetToolTip(Me.Radio1, "Show plot as polar coordinates")
        '
        'CheckBox11
        '
        Me.CheckBox11.BackColor = System.Drawing.SystemColors.Control
        Me.CheckBox11.Checked = True
        Me.CheckBox11.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox11.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckBox11.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox11.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CheckBox11.Location = New System.Drawing.Point(44, 44)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckBox11.Size = New System.Drawing.Size(132, 18)
        Me.CheckBox11.TabIndex = 1
        Me.CheckBox11.Text = "Flood data summary"
        Me.ToolTip1.SetToolTip(Me.CheckBox11, "Include a table with beam, effeciency, and other flood related data")
        Me.CheckBox11.UseVisualStyleBackColor = False
        '
        'Check0
        '
        Me.Check0.BackColor = System.Drawing.SystemColors.Control
        Me.Check0.Checked = True
        Me.Check0.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Check0.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Check0.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Check0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Check0.Location = New System.Drawing.Point(44, 394)
        Me.Check0.Name = "Check0"
        Me.Check0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check0.Size = New System.Drawing.Size(252, 24)
        Me.Check0.TabIndex = 3
        Me.Check0.Text = "&Candela Distribution Plot"
        Me.ToolTip1.SetToolTip(Me.Check0, "Include a candela plot in either polar or XY coordinates")
        Me.Check0.UseVisualStyleBackColor = False
        '
        'RadioButton2
        '
        Me.RadioButton2.Location = New System.Drawing.Point(192, 0)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(90, 19)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.Text = "Beam (50%)"
        Me.ToolTip1.SetToolTip(Me.RadioButton2, "Display angle data based on the beam angle")
        '
        'RadioButton1
        '
        Me.RadioButton1.Location = New System.Drawing.Point(96, 0)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(84, 20)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.Text = "Field (10%)"
        Me.ToolTip1.SetToolTip(Me.RadioButton1, "Display angle data based on the field angle")
        '
        'fcLink
        '
        Me.fcLink.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fcLink.BackColor = System.Drawing.SystemColors.Control
        Me.fcLink.Location = New System.Drawing.Point(66, 60)
        Me.fcLink.Name = "fcLink"
        Me.fcLink.Size = New System.Drawing.Size(298, 18)
        Me.fcLink.TabIndex = 4
        Me.fcLink.TabStop = True
        Me.fcLink.Text = "Edit"
        Me.ToolTip1.SetToolTip(Me.fcLink, "Click to edit the illuminance lines of the plot")
        '
        'CheckBox12
        '
        Me.CheckBox12.BackColor = System.Drawing.SystemColors.Control
        Me.CheckBox12.Checked = True
        Me.CheckBox12.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox12.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckBox12.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox12.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CheckBox12.Location = New System.Drawing.Point(44, 68)
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckBox12.Size = New System.Drawing.Size(150, 18)
        Me.CheckBox12.TabIndex = 2
        Me.CheckBox12.Text = "Roadway data summary"
        Me.ToolTip1.SetToolTip(Me.CheckBox12, "Include a table of common roadway and lumen distribution data")
        Me.CheckBox12.UseVisualStyleBackColor = False
        '
        'CheckBox13
        '
        Me.CheckBox13.BackColor = System.Drawing.SystemColors.Control
        Me.CheckBox13.Checked = True
        Me.CheckBox13.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox13.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckBox13.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox13.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CheckBox13.Location = New System.Drawing.Point(44, 220)
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckBox13.Size = New System.Drawing.Size(240, 18)
        Me.CheckBox13.TabIndex = 7
        Me.CheckBox13.Text = "Coefficients of Utilization curve - (Roadway)"
        Me.ToolTip1.SetToolTip(Me.CheckBox13, "Include a roadway utilization plot")
        Me.CheckBox13.UseVisualStyleBackColor = False
        '
        'Fc_MaxCD1
        '
        Me.Fc_MaxCD1.BackColor = System.Drawing.SystemColors.Control
        Me.Fc_MaxCD1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Fc_MaxCD1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Fc_MaxCD1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Fc_MaxCD1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Fc_MaxCD1.Location = New System.Drawing.Point(6, 96)
        Me.Fc_MaxCD1.Name = "Fc_MaxCD1"
        Me.Fc_MaxCD1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Fc_MaxCD1.Size = New System.Drawing.Size(198, 13)
        Me.Fc_MaxCD1.TabIndex = 6
        Me.Fc_MaxCD1.Text = "Mark point of maximum candela"
        Me.ToolTip1.SetToolTip(Me.Fc_MaxCD1, "Add a crosshair to indicate a point of max Cd")
        Me.Fc_MaxCD1.UseVisualStyleBackColor = False
        '
        'Fc_HalfMax1
        '
        Me.Fc_HalfMax1.BackColor = System.Drawing.SystemColors.Control
        Me.Fc_HalfMax1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Fc_HalfMax1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Fc_HalfMax1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Fc_HalfMax1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Fc_HalfMax1.Location = New System.Drawing.Point(6, 114)
        Me.Fc_HalfMax1.Name = "Fc_HalfMax1"
        Me.Fc_HalfMax1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Fc_HalfMax1.Size = New System.Drawing.Size(204, 13)
        Me.Fc_HalfMax1.TabIndex = 7
        Me.Fc_HalfMax1.Text = "Plot 50% max candela"
        Me.ToolTip1.SetToolTip(Me.Fc_HalfMax1, "Include a plot line of 50% max Cd distribution")
        Me.Fc_HalfMax1.UseVisualStyleBackColor = False
        '
        'FC_Roadway1
        '
        Me.FC_Roadway1.BackColor = System.Drawing.SystemColors.Control
        Me.FC_Roadway1.Cursor = System.Windows.Forms.Cursors.Default
        Me.FC_Roadway1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FC_Roadway1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FC_Roadway1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FC_Roadway1.Location = New System.Drawing.Point(6, 78)
        Me.FC_Roadway1.Name = "FC_Roadway1"
        Me.FC_Roadway1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FC_Roadway1.Size = New System.Drawing.Size(198, 13)
        Me.FC_Roadway1.TabIndex = 5
        Me.FC_Roadway1.Text = "Roadway evaluation criteria"
        Me.ToolTip1.SetToolTip(Me.FC_Roadway1, "Add labels indicating house verses street directions (roadway)")
        Me.FC_Roadway1.UseVisualStyleBackColor = False
        '
        'FC_Shading1
        '
        Me.FC_Shading1.BackColor = System.Drawing.SystemColors.Control
        Me.FC_Shading1.Cursor = System.Windows.Forms.Cursors.Default
        Me.FC_Shading1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FC_Shading1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FC_Shading1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FC_Shading1.Location = New System.Drawing.Point(6, 132)
        Me.FC_Shading1.Name = "FC_Shading1"
        Me.FC_Shading1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FC_Shading1.Size = New System.Drawing.Size(96, 13)
        Me.FC_Shading1.TabIndex = 8
        Me.FC_Shading1.Text = "Linear shading"
        Me.ToolTip1.SetToolTip(Me.FC_Shading1, "Adds labels indicating house verses street directions (roadway)")
        Me.FC_Shading1.UseVisualStyleBackColor = False
        Me.FC_Shading1.Visible = False
        '
        'FCCheck3
        '
        Me.FCCheck3.BackColor = System.Drawing.SystemColors.Control
        Me.FCCheck3.Checked = True
        Me.FCCheck3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.FCCheck3.Cursor = System.Windows.Forms.Cursors.Default
        Me.FCCheck3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FCCheck3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FCCheck3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FCCheck3.Location = New System.Drawing.Point(43, 695)
        Me.FCCheck3.Name = "FCCheck3"
        Me.FCCheck3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FCCheck3.Size = New System.Drawing.Size(222, 18)
        Me.FCCheck3.TabIndex = 1
        Me.FCCheck3.Text = "Iso Illuminance Plot"
        Me.ToolTip1.SetToolTip(Me.FCCheck3, "Include a cone diagram of illuminance based on type B coordinates")
        Me.FCCheck3.UseVisualStyleBackColor = False
        '
        'IsoCDShowMax
        '
        Me.IsoCDShowMax.BackColor = System.Drawing.SystemColors.Control
        Me.IsoCDShowMax.Cursor = System.Windows.Forms.Cursors.Default
        Me.IsoCDShowMax.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.IsoCDShowMax.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoCDShowMax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.IsoCDShowMax.Location = New System.Drawing.Point(7, 30)
        Me.IsoCDShowMax.Name = "IsoCDShowMax"
        Me.IsoCDShowMax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.IsoCDShowMax.Size = New System.Drawing.Size(204, 13)
        Me.IsoCDShowMax.TabIndex = 10
        Me.IsoCDShowMax.Text = "Show max candela"
        Me.ToolTip1.SetToolTip(Me.IsoCDShowMax, "Show point of max candela")
        Me.IsoCDShowMax.UseVisualStyleBackColor = False
        '
        'IsoCDLinkLabel
        '
        Me.IsoCDLinkLabel.AutoSize = True
        Me.IsoCDLinkLabel.Location = New System.Drawing.Point(5, 10)
        Me.IsoCDLinkLabel.Name = "IsoCDLinkLabel"
        Me.IsoCDLinkLabel.Size = New System.Drawing.Size(96, 13)
        Me.IsoCDLinkLabel.TabIndex = 9
        Me.IsoCDLinkLabel.TabStop = True
        Me.IsoCDLinkLabel.Text = "IsoCDLinkLabel"
        Me.ToolTip1.SetToolTip(Me.IsoCDLinkLabel, "Click to edit plot lines on the Isocandela plot")
        '
        'cmbUOI
        '
        Me.cmbUOI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUOI.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmbUOI.FormattingEnabled = True
        Me.cmbUOI.Items.AddRange(New Object() {"Footcandles", "Lux"})
        Me.cmbUOI.Location = New System.Drawing.Point(95, 213)
        Me.cmbUOI.Name = "cmbUOI"
        Me.cmbUOI.Size = New System.Drawing.Size(131, 21)
        Me.cmbUOI.TabIndex = 77
        Me.ToolTip1.SetToolTip(Me.cmbUOI, "Select the unit of measure for illumination")
        '
        'cmbUOD
        '
        Me.cmbUOD.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUOD.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmbUOD.FormattingEnabled = True
        Me.cmbUOD.Items.AddRange(New Object() {"Feet", "Meters"})
        Me.cmbUOD.Location = New System.Drawing.Point(95, 186)
        Me.cmbUOD.Name = "cmbUOD"
        Me.cmbUOD.Size = New System.Drawing.Size(131, 21)
        Me.cmbUOD.TabIndex = 75
        Me.ToolTip1.SetToolTip(Me.cmbUOD, "Select the unit of measure for distance")
        '
        'bSave
        '
        Me.bSave.Image = CType(resources.GetObject("bSave.Image"), System.Drawing.Image)
        Me.bSave.Location = New System.Drawing.Point(232, 271)
        Me.bSave.Name = "bSave"
        Me.bSave.Size = New System.Drawing.Size(35, 23)
        Me.bSave.TabIndex = 71
        Me.ToolTip1.SetToolTip(Me.bSave, "Save the current report template. Selecting the OK button also saves the report t" & _
                "emplate.")
        Me.bSave.UseVisualStyleBackColor = True
        '
        'txtRepTitle
        '
        Me.txtRepTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRepTitle.Location = New System.Drawing.Point(91, 103)
        Me.txtRepTitle.Multiline = True
        Me.txtRepTitle.Name = "txtRepTitle"
        Me.txtRepTitle.Size = New System.Drawing.Size(341, 36)
        Me.txtRepTitle.TabIndex = 66
        Me.ToolTip1.SetToolTip(Me.txtRepTitle, "Use plain text or HTML markup to create a custom report header.")
        '
        'PictureBox11
        '
        Me.PictureBox11.BackColor = System.Drawing.SystemColors.Control
        Me.PictureBox11.Image = CType(resources.GetObject("PictureBox11.Image"), System.Drawing.Image)
        Me.PictureBox11.Location = New System.Drawing.Point(26, 220)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(18, 18)
        Me.PictureBox11.TabIndex = 58
        Me.PictureBox11.TabStop = False
        '
        'PictureBox10
        '
        Me.PictureBox10.BackColor = System.Drawing.SystemColors.Control
        Me.PictureBox10.Image = CType(resources.GetObject("PictureBox10.Image"), System.Drawing.Image)
        Me.PictureBox10.Location = New System.Drawing.Point(26, 158)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(18, 18)
        Me.PictureBox10.TabIndex = 52
        Me.PictureBox10.TabStop = False
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.SystemColors.Control
        Me.Label17.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(5, 179)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(192, 12)
        Me.Label17.TabIndex = 54
        Me.Label17.Text = "Coefficients Of Utilization"
        '
        'PictureBox8
        '
        Me.PictureBox8.BackColor = System.Drawing.SystemColors.Control
        Me.PictureBox8.Image = CType(resources.GetObject("PictureBox8.Image"), System.Drawing.Image)
        Me.PictureBox8.Location = New System.Drawing.Point(26, 134)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(18, 18)
        Me.PictureBox8.TabIndex = 50
        Me.PictureBox8.TabStop = False
        '
        'PictureBox9
        '
        Me.PictureBox9.BackColor = System.Drawing.SystemColors.Control
        Me.PictureBox9.Image = CType(resources.GetObject("PictureBox9.Image"), System.Drawing.Image)
        Me.PictureBox9.Location = New System.Drawing.Point(26, 196)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(18, 18)
        Me.PictureBox9.TabIndex = 51
        Me.PictureBox9.TabStop = False
        '
        'PictureBox7
        '
        Me.PictureBox7.BackColor = System.Drawing.SystemColors.Control
        Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
        Me.PictureBox7.Location = New System.Drawing.Point(26, 110)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(18, 18)
        Me.PictureBox7.TabIndex = 49
        Me.PictureBox7.TabStop = False
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.SystemColors.Control
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(5, 89)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(138, 12)
        Me.Label15.TabIndex = 48
        Me.Label15.Text = "Lumens"
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.SystemColors.Control
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(8, 2)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(138, 12)
        Me.Label14.TabIndex = 47
        Me.Label14.Text = "General Information"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.IsoCDLinkLabel)
        Me.GroupBox1.Controls.Add(Me.IsoCDShowMax)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(41, 340)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(379, 48)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.BackColor = System.Drawing.SystemColors.Control
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(26, 398)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(18, 18)
        Me.PictureBox4.TabIndex = 8
        Me.PictureBox4.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.SystemColors.Control
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(26, 319)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(18, 18)
        Me.PictureBox3.TabIndex = 7
        Me.PictureBox3.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.SystemColors.Control
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(26, 295)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(18, 18)
        Me.PictureBox2.TabIndex = 6
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.SystemColors.Control
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(26, 271)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(18, 18)
        Me.PictureBox1.TabIndex = 5
        Me.PictureBox1.TabStop = False
        '
        'Panel0
        '
        Me.Panel0.Controls.Add(Me.chkPolarOnlyHalf)
        Me.Panel0.Controls.Add(Me.PolarText3)
        Me.Panel0.Controls.Add(Me.PolarText2)
        Me.Panel0.Controls.Add(Me.PolarText1)
        Me.Panel0.Controls.Add(Me.Radio2)
        Me.Panel0.Controls.Add(Me.CACheck1)
        Me.Panel0.Controls.Add(Me.Radio1)
        Me.Panel0.Controls.Add(Me.Label8)
        Me.Panel0.Controls.Add(Me.CheckBox10)
        Me.Panel0.Controls.Add(Me.CheckBox9)
        Me.Panel0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Panel0.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel0.Location = New System.Drawing.Point(41, 415)
        Me.Panel0.Name = "Panel0"
        Me.Panel0.Size = New System.Drawing.Size(379, 131)
        Me.Panel0.TabIndex = 4
        Me.Panel0.TabStop = False
        '
        'PolarText3
        '
        Me.PolarText3.AllowBlank = True
        Me.PolarText3.ApplyMaximum = True
        Me.PolarText3.ApplyMinimum = True
        Me.PolarText3.IsANumber = True
        Me.PolarText3.Location = New System.Drawing.Point(245, 102)
        Me.PolarText3.MaximumValue = 360.0!
        Me.PolarText3.MinimumValue = 0.0!
        Me.PolarText3.Name = "PolarText3"
        Me.PolarText3.Size = New System.Drawing.Size(42, 21)
        Me.PolarText3.TabIndex = 7
        '
        'PolarText2
        '
        Me.PolarText2.AllowBlank = True
        Me.PolarText2.ApplyMaximum = True
        Me.PolarText2.ApplyMinimum = True
        Me.PolarText2.IsANumber = True
        Me.PolarText2.Location = New System.Drawing.Point(197, 102)
        Me.PolarText2.MaximumValue = 360.0!
        Me.PolarText2.MinimumValue = 0.0!
        Me.PolarText2.Name = "PolarText2"
        Me.PolarText2.Size = New System.Drawing.Size(42, 21)
        Me.PolarText2.TabIndex = 6
        '
        'PolarText1
        '
        Me.PolarText1.AllowBlank = True
        Me.PolarText1.ApplyMaximum = True
        Me.PolarText1.ApplyMinimum = True
        Me.PolarText1.IsANumber = True
        Me.PolarText1.Location = New System.Drawing.Point(149, 102)
        Me.PolarText1.MaximumValue = 360.0!
        Me.PolarText1.MinimumValue = 0.0!
        Me.PolarText1.Name = "PolarText1"
        Me.PolarText1.Size = New System.Drawing.Size(42, 21)
        Me.PolarText1.TabIndex = 5
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(18, 102)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(128, 18)
        Me.Label8.TabIndex = 54
        Me.Label8.Text = "Other horizontal angles:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CheckBox10
        '
        Me.CheckBox10.BackColor = System.Drawing.SystemColors.Control
        Me.CheckBox10.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckBox10.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CheckBox10.Location = New System.Drawing.Point(23, 83)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckBox10.Size = New System.Drawing.Size(216, 13)
        Me.CheckBox10.TabIndex = 4
        Me.CheckBox10.Text = "Plot Line: 90 and 270 horizontal angles"
        Me.CheckBox10.UseVisualStyleBackColor = False
        '
        'CheckBox9
        '
        Me.CheckBox9.BackColor = System.Drawing.SystemColors.Control
        Me.CheckBox9.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckBox9.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CheckBox9.Location = New System.Drawing.Point(23, 65)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckBox9.Size = New System.Drawing.Size(216, 13)
        Me.CheckBox9.TabIndex = 3
        Me.CheckBox9.Text = "Plot Line: 0 and 180 horizontal angles"
        Me.CheckBox9.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Panel2)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(41, 719)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(379, 178)
        Me.GroupBox2.TabIndex = 56
        Me.GroupBox2.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.Controls.Add(Me.FcText3)
        Me.Panel2.Controls.Add(Me.FcText2)
        Me.Panel2.Controls.Add(Me.FcText1)
        Me.Panel2.Controls.Add(Me.FC_Roadway1)
        Me.Panel2.Controls.Add(Me.fcLink)
        Me.Panel2.Controls.Add(Me.Fc_HalfMax1)
        Me.Panel2.Controls.Add(Me.FC_Shading1)
        Me.Panel2.Controls.Add(Me.Fc_IsoLines)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Radio_Color2)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Radio_Color1)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Fc_MaxCD1)
        Me.Panel2.Location = New System.Drawing.Point(6, 12)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(367, 160)
        Me.Panel2.TabIndex = 0
        '
        'FcText3
        '
        Me.FcText3.AllowBlank = False
        Me.FcText3.ApplyMaximum = False
        Me.FcText3.ApplyMinimum = True
        Me.FcText3.IsANumber = True
        Me.FcText3.Location = New System.Drawing.Point(252, 8)
        Me.FcText3.MaximumValue = 0!
        Me.FcText3.MinimumValue = 0.5!
        Me.FcText3.Name = "FcText3"
        Me.FcText3.Size = New System.Drawing.Size(42, 21)
        Me.FcText3.TabIndex = 2
        '
        'FcText2
        '
        Me.FcText2.AllowBlank = False
        Me.FcText2.ApplyMaximum = True
        Me.FcText2.ApplyMinimum = True
        Me.FcText2.IsANumber = True
        Me.FcText2.Location = New System.Drawing.Point(96, 33)
        Me.FcText2.MaximumValue = 9.0!
        Me.FcText2.MinimumValue = 1.0!
        Me.FcText2.Name = "FcText2"
        Me.FcText2.Size = New System.Drawing.Size(42, 21)
        Me.FcText2.TabIndex = 1
        '
        'FcText1
        '
        Me.FcText1.AllowBlank = False
        Me.FcText1.ApplyMaximum = False
        Me.FcText1.ApplyMinimum = True
        Me.FcText1.IsANumber = True
        Me.FcText1.Location = New System.Drawing.Point(96, 9)
        Me.FcText1.MaximumValue = 9.0!
        Me.FcText1.MinimumValue = 1.0!
        Me.FcText1.Name = "FcText1"
        Me.FcText1.Size = New System.Drawing.Size(42, 21)
        Me.FcText1.TabIndex = 0
        '
        'Radio_Color2
        '
        Me.Radio_Color2.Location = New System.Drawing.Point(264, 132)
        Me.Radio_Color2.Name = "Radio_Color2"
        Me.Radio_Color2.Size = New System.Drawing.Size(54, 20)
        Me.Radio_Color2.TabIndex = 10
        Me.Radio_Color2.Text = "Black"
        Me.Radio_Color2.Visible = False
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.ForeColor = System.Drawing.Color.Navy
        Me.Label4.Location = New System.Drawing.Point(102, 132)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 18)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Illuminance Color:"
        Me.Label4.Visible = False
        '
        'Radio_Color1
        '
        Me.Radio_Color1.Location = New System.Drawing.Point(204, 132)
        Me.Radio_Color1.Name = "Radio_Color1"
        Me.Radio_Color1.Size = New System.Drawing.Size(54, 20)
        Me.Radio_Color1.TabIndex = 9
        Me.Radio_Color1.Text = "White"
        Me.Radio_Color1.Visible = False
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(141, 36)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(162, 18)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "(In units of mounting heights)"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(196, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(54, 18)
        Me.Label2.TabIndex = 51
        Me.Label2.Text = "Total LLF:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(25, 695)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(18, 18)
        Me.PictureBox6.TabIndex = 55
        Me.PictureBox6.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(25, 571)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(18, 18)
        Me.PictureBox5.TabIndex = 51
        Me.PictureBox5.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.IllumText1)
        Me.GroupBox4.Controls.Add(Me.Panel1)
        Me.GroupBox4.Controls.Add(Me.Label1)
        Me.GroupBox4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(41, 595)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(379, 90)
        Me.GroupBox4.TabIndex = 50
        Me.GroupBox4.TabStop = False
        '
        'IllumText1
        '
        Me.IllumText1.AllowBlank = True
        Me.IllumText1.ApplyMaximum = False
        Me.IllumText1.ApplyMinimum = True
        Me.IllumText1.IsANumber = True
        Me.IllumText1.Location = New System.Drawing.Point(111, 15)
        Me.IllumText1.MaximumValue = 0.0!
        Me.IllumText1.MinimumValue = 0.0!
        Me.IllumText1.Name = "IllumText1"
        Me.IllumText1.Size = New System.Drawing.Size(42, 21)
        Me.IllumText1.TabIndex = 61
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.RadioButton2)
        Me.Panel1.Controls.Add(Me.RadioButton1)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Location = New System.Drawing.Point(6, 60)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(320, 18)
        Me.Panel1.TabIndex = 60
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(86, 17)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Display angle:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(102, 18)
        Me.Label1.TabIndex = 53
        Me.Label1.Text = "Mount height:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PropertyGrid2
        '
        Me.PropertyGrid2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PropertyGrid2.Location = New System.Drawing.Point(3, 3)
        Me.PropertyGrid2.Name = "PropertyGrid2"
        Me.PropertyGrid2.Size = New System.Drawing.Size(449, 384)
        Me.PropertyGrid2.TabIndex = 13
        Me.PropertyGrid2.ToolbarVisible = False
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'TabItem1
        '
        Me.TabItem1.Name = "TabItem1"
        Me.TabItem1.Text = "TabItem1"
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mTemplates, Me.mnuReports})
        '
        'mTemplates
        '
        Me.mTemplates.Index = 0
        Me.mTemplates.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mOpenTemplate, Me.mSave, Me.mSaveAs})
        Me.mTemplates.Text = "&Template"
        '
        'mOpenTemplate
        '
        Me.mOpenTemplate.Index = 0
        Me.mOpenTemplate.Shortcut = System.Windows.Forms.Shortcut.CtrlO
        Me.mOpenTemplate.Text = "Open"
        '
        'mSave
        '
        Me.mSave.Index = 1
        Me.mSave.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        Me.mSave.Text = "&Save"
        '
        'mSaveAs
        '
        Me.mSaveAs.Index = 2
        Me.mSaveAs.Text = "&Save As..."
        '
        'mnuReports
        '
        Me.mnuReports.Index = 1
        Me.mnuReports.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mRef, Me.mRefAll})
        Me.mnuReports.Text = "&Reports"
        '
        'mRef
        '
        Me.mRef.Index = 0
        Me.mRef.Text = "Refresh Current Report"
        '
        'mRefAll
        '
        Me.mRefAll.Index = 1
        Me.mRefAll.Shortcut = System.Windows.Forms.Shortcut.F5
        Me.mRefAll.Text = "Refresh All Open Reports"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LinkLabel1.Location = New System.Drawing.Point(6, 465)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(172, 23)
        Me.LinkLabel1.TabIndex = 19
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Refresh Selected Report"
        '
        'Panel_2
        '
        Me.Panel_2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel_2.AutoScroll = True
        Me.Panel_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel_2.Controls.Add(Me.RadioButton_10deg)
        Me.Panel_2.Controls.Add(Me.RadioButton_5deg)
        Me.Panel_2.Controls.Add(Me.chkLCSGraph)
        Me.Panel_2.Controls.Add(Me.chkLCSTable)
        Me.Panel_2.Controls.Add(Me.Label10)
        Me.Panel_2.Controls.Add(Me.Check1)
        Me.Panel_2.Controls.Add(Me.GroupBox2)
        Me.Panel_2.Controls.Add(Me.Label9)
        Me.Panel_2.Controls.Add(Me.CheckBox12)
        Me.Panel_2.Controls.Add(Me.PictureBox5)
        Me.Panel_2.Controls.Add(Me.GroupBox1)
        Me.Panel_2.Controls.Add(Me.PictureBox3)
        Me.Panel_2.Controls.Add(Me.FCCheck3)
        Me.Panel_2.Controls.Add(Me.Label14)
        Me.Panel_2.Controls.Add(Me.Panel0)
        Me.Panel_2.Controls.Add(Me.GroupBox4)
        Me.Panel_2.Controls.Add(Me.CheckBox11)
        Me.Panel_2.Controls.Add(Me.PictureBox6)
        Me.Panel_2.Controls.Add(Me.PictureBox2)
        Me.Panel_2.Controls.Add(Me.PictureBox4)
        Me.Panel_2.Controls.Add(Me.CheckBox1)
        Me.Panel_2.Controls.Add(Me.PictureBox1)
        Me.Panel_2.Controls.Add(Me.Check0)
        Me.Panel_2.Controls.Add(Me.CheckBox5)
        Me.Panel_2.Controls.Add(Me.CheckBox2)
        Me.Panel_2.Controls.Add(Me.CheckBox8)
        Me.Panel_2.Controls.Add(Me.CheckBox13)
        Me.Panel_2.Controls.Add(Me.CheckBox4)
        Me.Panel_2.Controls.Add(Me.Label17)
        Me.Panel_2.Controls.Add(Me.CheckBox3)
        Me.Panel_2.Controls.Add(Me.PictureBox10)
        Me.Panel_2.Controls.Add(Me.PictureBox8)
        Me.Panel_2.Controls.Add(Me.Label15)
        Me.Panel_2.Controls.Add(Me.PictureBox9)
        Me.Panel_2.Controls.Add(Me.PictureBox11)
        Me.Panel_2.Controls.Add(Me.CheckBox6)
        Me.Panel_2.Controls.Add(Me.CheckBox7)
        Me.Panel_2.Controls.Add(Me.PictureBox7)
        Me.Panel_2.Location = New System.Drawing.Point(7, 41)
        Me.Panel_2.Name = "Panel_2"
        Me.Panel_2.Size = New System.Drawing.Size(452, 412)
        Me.Panel_2.TabIndex = 20
        '
        'RadioButton_10deg
        '
        Me.RadioButton_10deg.AutoSize = True
        Me.RadioButton_10deg.Checked = True
        Me.RadioButton_10deg.Location = New System.Drawing.Point(218, 135)
        Me.RadioButton_10deg.Name = "RadioButton_10deg"
        Me.RadioButton_10deg.Size = New System.Drawing.Size(64, 17)
        Me.RadioButton_10deg.TabIndex = 65
        Me.RadioButton_10deg.TabStop = True
        Me.RadioButton_10deg.Text = "10 deg"
        Me.RadioButton_10deg.UseVisualStyleBackColor = True
        '
        'RadioButton_5deg
        '
        Me.RadioButton_5deg.AutoSize = True
        Me.RadioButton_5deg.Location = New System.Drawing.Point(156, 134)
        Me.RadioButton_5deg.Name = "RadioButton_5deg"
        Me.RadioButton_5deg.Size = New System.Drawing.Size(57, 17)
        Me.RadioButton_5deg.TabIndex = 64
        Me.RadioButton_5deg.Text = "5 deg"
        Me.RadioButton_5deg.UseVisualStyleBackColor = True
        '
        'chkLCSGraph
        '
        Me.chkLCSGraph.BackColor = System.Drawing.SystemColors.Control
        Me.chkLCSGraph.Checked = True
        Me.chkLCSGraph.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLCSGraph.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkLCSGraph.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkLCSGraph.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLCSGraph.ForeColor = System.Drawing.SystemColors.WindowText
        Me.chkLCSGraph.Location = New System.Drawing.Point(218, 158)
        Me.chkLCSGraph.Name = "chkLCSGraph"
        Me.chkLCSGraph.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLCSGraph.Size = New System.Drawing.Size(87, 18)
        Me.chkLCSGraph.TabIndex = 63
        Me.chkLCSGraph.Text = "LCS Graph"
        Me.chkLCSGraph.UseVisualStyleBackColor = False
        Me.chkLCSGraph.Visible = False
        '
        'chkLCSTable
        '
        Me.chkLCSTable.BackColor = System.Drawing.SystemColors.Control
        Me.chkLCSTable.Checked = True
        Me.chkLCSTable.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLCSTable.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkLCSTable.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkLCSTable.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLCSTable.ForeColor = System.Drawing.SystemColors.WindowText
        Me.chkLCSTable.Location = New System.Drawing.Point(314, 158)
        Me.chkLCSTable.Name = "chkLCSTable"
        Me.chkLCSTable.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLCSTable.Size = New System.Drawing.Size(100, 18)
        Me.chkLCSTable.TabIndex = 62
        Me.chkLCSTable.Text = "LCS Table"
        Me.chkLCSTable.UseVisualStyleBackColor = False
        Me.chkLCSTable.Visible = False
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(14, 555)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(192, 12)
        Me.Label10.TabIndex = 61
        Me.Label10.Text = "Illuminance Data"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(5, 255)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(192, 12)
        Me.Label9.TabIndex = 59
        Me.Label9.Text = "Candela Distribution"
        '
        'Panel_1
        '
        Me.Panel_1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel_1.AutoScroll = True
        Me.Panel_1.Controls.Add(Me.Label21)
        Me.Panel_1.Controls.Add(Me.picImage)
        Me.Panel_1.Controls.Add(Me.LinkLabel3)
        Me.Panel_1.Controls.Add(Me.bImageClear)
        Me.Panel_1.Controls.Add(Me.cmbUOI)
        Me.Panel_1.Controls.Add(Me.Label20)
        Me.Panel_1.Controls.Add(Me.cmbUOD)
        Me.Panel_1.Controls.Add(Me.Label19)
        Me.Panel_1.Controls.Add(Me.Label18)
        Me.Panel_1.Controls.Add(Me.bManage)
        Me.Panel_1.Controls.Add(Me.bSave)
        Me.Panel_1.Controls.Add(Me.cmbTemplates)
        Me.Panel_1.Controls.Add(Me.Label16)
        Me.Panel_1.Controls.Add(Me.bImageFile)
        Me.Panel_1.Controls.Add(Me.txtRepTitle)
        Me.Panel_1.Controls.Add(Me.Label13)
        Me.Panel_1.Controls.Add(Me.Label12)
        Me.Panel_1.Controls.Add(Me.Label11)
        Me.Panel_1.Location = New System.Drawing.Point(9, 41)
        Me.Panel_1.Name = "Panel_1"
        Me.Panel_1.Size = New System.Drawing.Size(452, 412)
        Me.Panel_1.TabIndex = 21
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(7, 274)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(82, 18)
        Me.Label21.TabIndex = 80
        Me.Label21.Text = "Select:"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'picImage
        '
        Me.picImage.BackColor = System.Drawing.SystemColors.ControlLight
        Me.picImage.Location = New System.Drawing.Point(91, 60)
        Me.picImage.Name = "picImage"
        Me.picImage.Size = New System.Drawing.Size(106, 36)
        Me.picImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picImage.TabIndex = 67
        Me.picImage.TabStop = False
        '
        'LinkLabel3
        '
        Me.LinkLabel3.Location = New System.Drawing.Point(313, 62)
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.Size = New System.Drawing.Size(133, 23)
        Me.LinkLabel3.TabIndex = 79
        Me.LinkLabel3.TabStop = True
        Me.LinkLabel3.Text = "Use default header"
        '
        'bImageClear
        '
        Me.bImageClear.Location = New System.Drawing.Point(265, 62)
        Me.bImageClear.Name = "bImageClear"
        Me.bImageClear.Size = New System.Drawing.Size(47, 23)
        Me.bImageClear.TabIndex = 78
        Me.bImageClear.TabStop = True
        Me.bImageClear.Text = "Clear"
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(7, 216)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(82, 18)
        Me.Label20.TabIndex = 76
        Me.Label20.Text = "Illumination:"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(7, 189)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(82, 18)
        Me.Label19.TabIndex = 74
        Me.Label19.Text = "Distance:"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.SystemColors.Control
        Me.Label18.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(3, 162)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(192, 12)
        Me.Label18.TabIndex = 73
        Me.Label18.Text = "Units of Measure"
        '
        'bManage
        '
        Me.bManage.Location = New System.Drawing.Point(273, 271)
        Me.bManage.Name = "bManage"
        Me.bManage.Size = New System.Drawing.Size(79, 23)
        Me.bManage.TabIndex = 72
        Me.bManage.Text = "&Manage"
        Me.bManage.UseVisualStyleBackColor = True
        '
        'cmbTemplates
        '
        Me.cmbTemplates.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTemplates.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmbTemplates.FormattingEnabled = True
        Me.cmbTemplates.Location = New System.Drawing.Point(95, 271)
        Me.cmbTemplates.Name = "cmbTemplates"
        Me.cmbTemplates.Size = New System.Drawing.Size(131, 21)
        Me.cmbTemplates.TabIndex = 70
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.SystemColors.Control
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(7, 246)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(192, 12)
        Me.Label16.TabIndex = 69
        Me.Label16.Text = "Data Templates"
        '
        'bImageFile
        '
        Me.bImageFile.Location = New System.Drawing.Point(199, 62)
        Me.bImageFile.Name = "bImageFile"
        Me.bImageFile.Size = New System.Drawing.Size(63, 23)
        Me.bImageFile.TabIndex = 68
        Me.bImageFile.TabStop = True
        Me.bImageFile.Text = "Browse"
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(3, 105)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(82, 18)
        Me.Label13.TabIndex = 63
        Me.Label13.Text = "Header Text:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(3, 38)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(192, 12)
        Me.Label12.TabIndex = 62
        Me.Label12.Text = "Report Header"
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(3, 62)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(82, 18)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "Header Image:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TabStrip1
        '
        Me.TabStrip1.AutoSelectAttachedControl = True
        Me.TabStrip1.CanReorderTabs = True
        Me.TabStrip1.CloseButtonVisible = True
        Me.TabStrip1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TabStrip1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabStrip1.Location = New System.Drawing.Point(0, 0)
        Me.TabStrip1.Name = "TabStrip1"
        Me.TabStrip1.SelectedTab = Me.TabItem2
        Me.TabStrip1.Size = New System.Drawing.Size(467, 35)
        Me.TabStrip1.Style = DevComponents.DotNetBar.eTabStripStyle.OneNote
        Me.TabStrip1.TabAlignment = DevComponents.DotNetBar.eTabStripAlignment.Bottom
        Me.TabStrip1.TabIndex = 26
        Me.TabStrip1.Tabs.Add(Me.TabItem3)
        Me.TabStrip1.Tabs.Add(Me.TabItem2)
        Me.TabStrip1.Tabs.Add(Me.TabItem5)
        Me.TabStrip1.Text = "TabStrip1"
        '
        'TabItem3
        '
        Me.TabItem3.AttachedControl = Me.Panel_1
        Me.TabItem3.Name = "TabItem3"
        Me.TabItem3.Text = "General"
        '
        'TabItem2
        '
        Me.TabItem2.AttachedControl = Me.Panel_2
        Me.TabItem2.Name = "TabItem2"
        Me.TabItem2.Text = "Report Data"
        '
        'TabItem5
        '
        Me.TabItem5.AttachedControl = Me.Panel_4
        Me.TabItem5.Name = "TabItem5"
        Me.TabItem5.Text = "Advanced"
        '
        'Panel_4
        '
        Me.Panel_4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel_4.Controls.Add(Me.LinkLabel5)
        Me.Panel_4.Controls.Add(Me.LinkLabel4)
        Me.Panel_4.Controls.Add(Me.PropertyGrid2)
        Me.Panel_4.Location = New System.Drawing.Point(6, 41)
        Me.Panel_4.Name = "Panel_4"
        Me.Panel_4.Size = New System.Drawing.Size(455, 412)
        Me.Panel_4.TabIndex = 27
        '
        'LinkLabel5
        '
        Me.LinkLabel5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LinkLabel5.Location = New System.Drawing.Point(143, 389)
        Me.LinkLabel5.Name = "LinkLabel5"
        Me.LinkLabel5.Size = New System.Drawing.Size(167, 23)
        Me.LinkLabel5.TabIndex = 22
        Me.LinkLabel5.TabStop = True
        Me.LinkLabel5.Text = "Apply B/W Color Defaults"
        '
        'LinkLabel4
        '
        Me.LinkLabel4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LinkLabel4.Location = New System.Drawing.Point(6, 389)
        Me.LinkLabel4.Name = "LinkLabel4"
        Me.LinkLabel4.Size = New System.Drawing.Size(131, 23)
        Me.LinkLabel4.TabIndex = 21
        Me.LinkLabel4.TabStop = True
        Me.LinkLabel4.Text = "Apply Color Defaults"
        '
        'chkPolarOnlyHalf
        '
        Me.chkPolarOnlyHalf.BackColor = System.Drawing.SystemColors.Control
        Me.chkPolarOnlyHalf.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPolarOnlyHalf.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPolarOnlyHalf.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPolarOnlyHalf.ForeColor = System.Drawing.SystemColors.WindowText
        Me.chkPolarOnlyHalf.Location = New System.Drawing.Point(23, 29)
        Me.chkPolarOnlyHalf.Name = "chkPolarOnlyHalf"
        Me.chkPolarOnlyHalf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPolarOnlyHalf.Size = New System.Drawing.Size(198, 13)
        Me.chkPolarOnlyHalf.TabIndex = 55
        Me.chkPolarOnlyHalf.Text = "Plot only 0-180 vertical"
        Me.chkPolarOnlyHalf.UseVisualStyleBackColor = False
        '
        'frmReports
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(467, 515)
        Me.Controls.Add(Me.Panel_4)
        Me.Controls.Add(Me.TabStrip1)
        Me.Controls.Add(Me.Panel_1)
        Me.Controls.Add(Me.Panel_2)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.btn1)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(473, 543)
        Me.Name = "frmReports"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Report Designer - Loading..."
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel0.ResumeLayout(False)
        Me.Panel0.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_2.ResumeLayout(False)
        Me.Panel_2.PerformLayout()
        Me.Panel_1.ResumeLayout(False)
        Me.Panel_1.PerformLayout()
        CType(Me.picImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
