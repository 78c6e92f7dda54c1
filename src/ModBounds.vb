Option Explicit On
Option Strict On

Friend Module ModBounds

    ''' <summary>
    ''' Values run 0 to 5 in declaration order; reordering members renumbers them.
    ''' </summary>
    Public Enum EFormatSize
        Normal
        Height
        Width
        Maximized
        Attaché
        Libre
    End Enum

End Module
