' Exposes four check boxes of the reports form as public WithEvents fields, so outside code can
' reach them and Handles clauses can bind their events.
Partial Public Class frmReports
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public WithEvents IsoCDShowMax As System.Windows.Forms.CheckBox
    Public WithEvents chkLCSGraph As System.Windows.Forms.CheckBox
    Public WithEvents chkLCSTable As System.Windows.Forms.CheckBox
    Public WithEvents chkPolarOnlyHalf As System.Windows.Forms.CheckBox

#End Region

End Class
