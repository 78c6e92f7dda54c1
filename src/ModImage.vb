' Declares three public integer constants, substituted at compile time wherever used.
Option Explicit On
Option Strict On

Friend Module ModImage

#Region "I) Constantes & Types & Variables"

    '# CONSTANTES
    Public Const CImageRow As Integer = 4
    Public Const CImageCol As Integer = 4
    Public Const CImageScroll As Integer = 17

#End Region

End Module
