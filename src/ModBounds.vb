Option Explicit On
Option Strict On

Friend Module ModBounds

    ''' <summary>
    ''' Values run 0 to 7 in declaration order; reordering members renumbers them.
    ''' </summary>
    Public Enum EFormatSize
        Normal
        Height
        Width
        Maximized
        Attaché
        Libre
        MaxScreen
        MaxWithButton
    End Enum

    Public Enum EDettails
        Non
        Oui
    End Enum

End Module
