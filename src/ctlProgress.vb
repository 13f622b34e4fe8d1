''' <summary>
''' Progress bar type that clsReport.PrintCustomreport takes as an optional argument.
''' </summary>
Public Class ctlProgress
    Inherits ProgressBar
End Class
