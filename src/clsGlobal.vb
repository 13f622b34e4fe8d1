Public Class clsGlobal
    ''' <summary>Data file types, in the order of frmOptions' list.</summary>
    Public Enum GeneralTypes
        jIES = 0
        jLDT = 1
    End Enum
End Class
