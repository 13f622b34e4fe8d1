<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPlugin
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
    Friend WithEvents cmd2 As System.Windows.Forms.Button
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents lstPlugins As System.Windows.Forms.ListView
    Friend WithEvents Label1 As DevComponents.DotNetBar.PanelEx

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPlugin))
        Me.cmd2 = New System.Windows.Forms.Button
        Me.cmd1 = New System.Windows.Forms.Button
        Me.lstPlugins = New System.Windows.Forms.ListView
        Me.Label1 = New DevComponents.DotNetBar.PanelEx
        Me.SuspendLayout()
        '
        'cmd2
        '
        Me.cmd2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmd2.Location = New System.Drawing.Point(288, 228)
        Me.cmd2.Name = "cmd2"
        Me.cmd2.Size = New System.Drawing.Size(84, 24)
        Me.cmd2.TabIndex = 0
        Me.cmd2.Text = "&Cancel"
        '
        'cmd1
        '
        Me.cmd1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmd1.Location = New System.Drawing.Point(198, 228)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(84, 24)
        Me.cmd1.TabIndex = 2
        Me.cmd1.Text = "&Apply"
        '
        'lstPlugins
        '
        Me.lstPlugins.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstPlugins.Location = New System.Drawing.Point(6, 36)
        Me.lstPlugins.Name = "lstPlugins"
        Me.lstPlugins.Size = New System.Drawing.Size(366, 186)
        Me.lstPlugins.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(378, 30)
        Me.Label1.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.Label1.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.Label1.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.Label1.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.Label1.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.Label1.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.Label1.Style.GradientAngle = 90
        Me.Label1.TabIndex = 85
        Me.Label1.Text = "..."
        '
        'frmPlugin
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.CancelButton = Me.cmd2
        Me.ClientSize = New System.Drawing.Size(378, 257)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmd2)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.lstPlugins)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPlugin"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Add-in Manager"
        Me.ResumeLayout(False)

    End Sub

End Class
