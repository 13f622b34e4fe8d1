Partial Public Class frmReports
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every control field here is Friend WithEvents. Handles clauses bind through the field, so
    ''' assigning a different control to one detaches the old control's handlers and attaches the
    ''' new one's. Friend lets any code in the same assembly reach these controls directly.
    ''' </summary>
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents btn1 As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    ''' <summary>
    ''' Panel0 is declared as a GroupBox, not a Panel, so it draws a frame and shows a caption from
    ''' its Text property; code that uses it must go by this declared type rather than by its name.
    ''' </summary>
    Friend WithEvents Panel0 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Radio buttons exclude each other only inside the same parent container, so the parent set in
    ''' the designer decides which of these four make up one choice and which make up another.
    ''' </summary>
    Friend WithEvents Radio2 As System.Windows.Forms.RadioButton
    Friend WithEvents Radio1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' A LinkLabel raises LinkClicked only when the link area is clicked, while Click fires for a
    ''' click anywhere on the control, so the event a handler binds to changes when it runs.
    ''' </summary>
    Friend WithEvents fcLink As System.Windows.Forms.LinkLabel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PictureBox11 As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' These two colour options behave as alternatives only while they share GroupBox2, or another
    ''' common parent, as their container.
    ''' </summary>
    Friend WithEvents Radio_Color2 As System.Windows.Forms.RadioButton
    Friend WithEvents Radio_Color1 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' One ErrorProvider can flag any number of controls, because SetError keeps a separate message
    ''' and icon for each control it is given.
    ''' </summary>
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    ''' <summary>
    ''' The jTextBox fields can bind Handles clauses only to events that the jTextBox type itself
    ''' declares, not to everything an ordinary TextBox offers.
    ''' </summary>
    Friend WithEvents PolarText1 As jTextBox
    Friend WithEvents PolarText2 As jTextBox
    Friend WithEvents PolarText3 As jTextBox
    Friend WithEvents IllumText1 As jTextBox
    Friend WithEvents FcText1 As jTextBox
    Friend WithEvents FcText2 As jTextBox
    Friend WithEvents FcText3 As jTextBox
    Friend WithEvents TabItem1 As DevComponents.DotNetBar.TabItem
    ''' <summary>
    ''' A MainMenu appears only once it is assigned to the form's Menu property; each MenuItem below
    ''' reports a choice through its Click event.
    ''' </summary>
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mOpenTemplate As System.Windows.Forms.MenuItem
    Friend WithEvents mSaveAs As System.Windows.Forms.MenuItem
    Friend WithEvents mnuReports As System.Windows.Forms.MenuItem
    Friend WithEvents mRef As System.Windows.Forms.MenuItem
    Friend WithEvents mRefAll As System.Windows.Forms.MenuItem
    Friend WithEvents mTemplates As System.Windows.Forms.MenuItem
    Friend WithEvents mSave As System.Windows.Forms.MenuItem
    Friend WithEvents IsoCDLinkLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' A PropertyGrid edits the object assigned to its SelectedObject property through reflection,
    ''' so an edit here is written straight into that object with no separate save step.
    ''' </summary>
    Friend WithEvents PropertyGrid2 As System.Windows.Forms.PropertyGrid
    Friend WithEvents Panel_2 As System.Windows.Forms.Panel
    Friend WithEvents Panel_1 As System.Windows.Forms.Panel
    ''' <summary>
    ''' TabStrip1 and the TabItem fields come from the DevComponents DotNetBar library, so the form
    ''' needs that assembly in order to load, and their events follow that library rather than the
    ''' standard TabControl.
    ''' </summary>
    Friend WithEvents TabStrip1 As DevComponents.DotNetBar.TabStrip
    Friend WithEvents TabItem5 As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabItem3 As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabItem2 As DevComponents.DotNetBar.TabItem
    Friend WithEvents Panel_4 As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents picImage As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' TextChanged fires when code assigns Text as well as when the user types, so a handler here
    ''' also runs while the form fills in the title.
    ''' </summary>
    Friend WithEvents txtRepTitle As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents bImageFile As System.Windows.Forms.LinkLabel
    Friend WithEvents bManage As System.Windows.Forms.Button
    Friend WithEvents bSave As System.Windows.Forms.Button
    ''' <summary>
    ''' SelectedIndexChanged on these combo boxes also fires when code fills a list or sets
    ''' SelectedIndex, so any handler runs during setup as well as on user choices.
    ''' </summary>
    Friend WithEvents cmbTemplates As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cmbUOI As System.Windows.Forms.ComboBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents cmbUOD As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    ''' <summary>
    ''' An array cannot be declared WithEvents, so Handles clauses cannot bind to these items. Any
    ''' event handling for them has to be wired with AddHandler, and removed with RemoveHandler when
    ''' items are replaced.
    ''' </summary>
    Private mItem() As System.Windows.Forms.MenuItem
    Friend WithEvents bImageClear As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel3 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel4 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel5 As System.Windows.Forms.LinkLabel
    ''' <summary>
    ''' The 10 and 5 degree options exclude each other only while they share a parent container, so
    ''' moving one into another panel would let both be checked at once.
    ''' </summary>
    Friend WithEvents RadioButton_10deg As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_5deg As System.Windows.Forms.RadioButton
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
#End Region

End Class
