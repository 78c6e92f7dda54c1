' Declares two public enumerations, one for display positions and one for grid styles, and sets
' binary ordinal order for string comparisons in this module.
Option Compare Binary
Option Explicit On
Option Strict On

Friend Module ModEcran

#Region "I) Constantes & Types & Variables"

    '##################################
    '# Formulaires
    '##################################
    Public Enum EAffichage
        ''' <summary>
        ''' Members take values 0 to 3 in declaration order, so inserting one renumbers those after
        ''' it.
        ''' </summary>
        Début
        Fin
        SélectionDébut
        SélectionFin
    End Enum

    '#########################################
    '# Grilles
    '#########################################
    '###################################
    '# Propriétés
    '###################################
    '---------------------
    '- Style suivant établissement -
    '---------------------
    ' >>> (GridSearch) --> CGFILE
    Public Enum EGrille
        ''' <summary>
        ''' Normal is 0 and Saisie is 4; reordering renumbers later members.
        ''' </summary>
        Normal
        Sélect
        NormalSélect
        MultiSelect
        Saisie
    End Enum

#End Region

End Module
