' Stands in for the enums and module of PhotomControl1, the photometric calculation engine of another
' product (no registry serves it): the distance units and the evaluation flag the program sets.
Namespace PhotomControl1
    Public Class Enums
        ''' <summary>The IES units codes: 1 feet, 2 metres.</summary>
        Public Enum DistanceTypes
            Feet = 1
            Meters = 2
        End Enum
    End Class

    Public Module EngineGlobals
        ''' <summary>Set from the registration state; while set, every image carries an evaluation mark.</summary>
        Public DemoMode As Boolean
    End Module
End Namespace
