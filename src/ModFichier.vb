' Declares the public set of result codes for acquiring a file.
Option Explicit On
Option Strict On

#Region "I) Constantes & Types & Variables"

Friend Module ModFichier

    '#########################################
    '# Acquisition d'un fichier
    '#########################################
    '------------------------
    '- Code de chargement -
    '------------------------
    '>>> (retour) --> EFICHCODE
    Public Enum EFichierCode
        ''' <summary>
        ''' OK is 0, the value of any EFichierCode variable not yet assigned.
        ''' </summary>
        OK
        Erreur
        Défaut
        Ouvert
        Cancel
        Absent
        Existe
    End Enum
End Module

#End Region
