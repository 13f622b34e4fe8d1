Option Strict On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReport2
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents PanelEx2 As DevComponents.DotNetBar.PanelEx
    Friend WithEvents JTextBox1 As jTextBox
    Friend WithEvents JTextBox2 As jTextBox
    Friend WithEvents JTextBox3 As jTextBox
    Friend WithEvents JTextBox4 As jTextBox
    Friend WithEvents JTextBox5 As jTextBox
    Friend WithEvents JTextBox6 As jTextBox
    Friend WithEvents JTextBox7 As jTextBox
    Friend WithEvents JTextBox8 As jTextBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReport2))
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.PanelEx2 = New DevComponents.DotNetBar.PanelEx()
        Me.JTextBox1 = New PhotomPro.jTextBox()
        Me.JTextBox2 = New PhotomPro.jTextBox()
        Me.JTextBox3 = New PhotomPro.jTextBox()
        Me.JTextBox4 = New PhotomPro.jTextBox()
        Me.JTextBox5 = New PhotomPro.jTextBox()
        Me.JTextBox6 = New PhotomPro.jTextBox()
        Me.JTextBox7 = New PhotomPro.jTextBox()
        Me.JTextBox8 = New PhotomPro.jTextBox()
        Me.SuspendLayout()
        '
        'Button3
        '
        Me.Button3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button3.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button3.Location = New System.Drawing.Point(249, 305)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 23)
        Me.Button3.TabIndex = 9
        Me.Button3.Text = "&Cancel"
        '
        'Button4
        '
        Me.Button4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button4.Location = New System.Drawing.Point(159, 305)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(84, 24)
        Me.Button4.TabIndex = 10
        Me.Button4.Text = "A&pply Defaults"
        '
        'Button5
        '
        Me.Button5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button5.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button5.Location = New System.Drawing.Point(333, 304)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(75, 23)
        Me.Button5.TabIndex = 8
        Me.Button5.Text = "&OK"
        '
        'PanelEx2
        '
        Me.PanelEx2.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelEx2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PanelEx2.Location = New System.Drawing.Point(0, 0)
        Me.PanelEx2.Name = "PanelEx2"
        Me.PanelEx2.Size = New System.Drawing.Size(411, 42)
        Me.PanelEx2.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.PanelEx2.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.PanelEx2.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.PanelEx2.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.PanelEx2.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.PanelEx2.Style.GradientAngle = 90
        Me.PanelEx2.Style.MarginLeft = 4
        Me.PanelEx2.Style.WordWrap = True
        Me.PanelEx2.TabIndex = 18
        Me.PanelEx2.Text = "..."
        '
        'JTextBox1
        '
        Me.JTextBox1.AllowBlank = True
        Me.JTextBox1.ApplyMaximum = False
        Me.JTextBox1.ApplyMinimum = True
        Me.JTextBox1.IsANumber = False
        Me.JTextBox1.Location = New System.Drawing.Point(60, 48)
        Me.JTextBox1.MaximumValue = 0!
        Me.JTextBox1.MinimumValue = 0.001!
        Me.JTextBox1.Name = "JTextBox1"
        Me.JTextBox1.Size = New System.Drawing.Size(48, 21)
        Me.JTextBox1.TabIndex = 0
        '
        'JTextBox2
        '
        Me.JTextBox2.AllowBlank = True
        Me.JTextBox2.ApplyMaximum = False
        Me.JTextBox2.ApplyMinimum = True
        Me.JTextBox2.IsANumber = False
        Me.JTextBox2.Location = New System.Drawing.Point(60, 72)
        Me.JTextBox2.MaximumValue = 0!
        Me.JTextBox2.MinimumValue = 0.001!
        Me.JTextBox2.Name = "JTextBox2"
        Me.JTextBox2.Size = New System.Drawing.Size(48, 21)
        Me.JTextBox2.TabIndex = 1
        '
        'JTextBox3
        '
        Me.JTextBox3.AllowBlank = True
        Me.JTextBox3.ApplyMaximum = False
        Me.JTextBox3.ApplyMinimum = True
        Me.JTextBox3.IsANumber = False
        Me.JTextBox3.Location = New System.Drawing.Point(60, 96)
        Me.JTextBox3.MaximumValue = 0!
        Me.JTextBox3.MinimumValue = 0.001!
        Me.JTextBox3.Name = "JTextBox3"
        Me.JTextBox3.Size = New System.Drawing.Size(48, 21)
        Me.JTextBox3.TabIndex = 2
        '
        'JTextBox4
        '
        Me.JTextBox4.AllowBlank = True
        Me.JTextBox4.ApplyMaximum = False
        Me.JTextBox4.ApplyMinimum = True
        Me.JTextBox4.IsANumber = False
        Me.JTextBox4.Location = New System.Drawing.Point(60, 120)
        Me.JTextBox4.MaximumValue = 0!
        Me.JTextBox4.MinimumValue = 0.001!
        Me.JTextBox4.Name = "JTextBox4"
        Me.JTextBox4.Size = New System.Drawing.Size(48, 21)
        Me.JTextBox4.TabIndex = 3
        '
        'JTextBox5
        '
        Me.JTextBox5.AllowBlank = True
        Me.JTextBox5.ApplyMaximum = False
        Me.JTextBox5.ApplyMinimum = True
        Me.JTextBox5.IsANumber = False
        Me.JTextBox5.Location = New System.Drawing.Point(60, 144)
        Me.JTextBox5.MaximumValue = 0!
        Me.JTextBox5.MinimumValue = 0.001!
        Me.JTextBox5.Name = "JTextBox5"
        Me.JTextBox5.Size = New System.Drawing.Size(48, 21)
        Me.JTextBox5.TabIndex = 4
        '
        'JTextBox6
        '
        Me.JTextBox6.AllowBlank = True
        Me.JTextBox6.ApplyMaximum = False
        Me.JTextBox6.ApplyMinimum = True
        Me.JTextBox6.IsANumber = False
        Me.JTextBox6.Location = New System.Drawing.Point(60, 168)
        Me.JTextBox6.MaximumValue = 0!
        Me.JTextBox6.MinimumValue = 0.001!
        Me.JTextBox6.Name = "JTextBox6"
        Me.JTextBox6.Size = New System.Drawing.Size(48, 21)
        Me.JTextBox6.TabIndex = 5
        '
        'JTextBox7
        '
        Me.JTextBox7.AllowBlank = True
        Me.JTextBox7.ApplyMaximum = False
        Me.JTextBox7.ApplyMinimum = True
        Me.JTextBox7.IsANumber = False
        Me.JTextBox7.Location = New System.Drawing.Point(60, 192)
        Me.JTextBox7.MaximumValue = 0!
        Me.JTextBox7.MinimumValue = 0.001!
        Me.JTextBox7.Name = "JTextBox7"
        Me.JTextBox7.Size = New System.Drawing.Size(48, 21)
        Me.JTextBox7.TabIndex = 6
        '
        'JTextBox8
        '
        Me.JTextBox8.AllowBlank = True
        Me.JTextBox8.ApplyMaximum = False
        Me.JTextBox8.ApplyMinimum = True
        Me.JTextBox8.IsANumber = False
        Me.JTextBox8.Location = New System.Drawing.Point(60, 216)
        Me.JTextBox8.MaximumValue = 0!
        Me.JTextBox8.MinimumValue = 0.001!
        Me.JTextBox8.Name = "JTextBox8"
        Me.JTextBox8.Size = New System.Drawing.Size(48, 21)
        Me.JTextBox8.TabIndex = 7
        '
        'frmReport2
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.CancelButton = Me.Button3
        Me.ClientSize = New System.Drawing.Size(411, 332)
        Me.Controls.Add(Me.JTextBox8)
        Me.Controls.Add(Me.JTextBox7)
        Me.Controls.Add(Me.JTextBox6)
        Me.Controls.Add(Me.JTextBox5)
        Me.Controls.Add(Me.JTextBox4)
        Me.Controls.Add(Me.JTextBox3)
        Me.Controls.Add(Me.JTextBox2)
        Me.Controls.Add(Me.JTextBox1)
        Me.Controls.Add(Me.PanelEx2)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button3)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmReport2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Value Editor"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
