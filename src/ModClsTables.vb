Option Compare Binary
Option Explicit On
Option Strict On

Friend Module ModClsTables

#Region "I) Constantes & Types & Variables"

    '################################################
    '# Propriétés
    '################################################
    '------------------------
    '- choix de comparaison -
    '------------------------
    '>>> (classement , recherche) --> EComparer
    Public Enum ECompare
        ''' <summary>
        ''' Texte is 0, so an ECompare variable never assigned reads as Texte; members number in
        ''' declaration order.
        ''' </summary>
        Texte
        Nombre
        Numéro
        Décimal
    End Enum

    '------------------------
    '- séparateurs des lignes d'équipes : club=équipes¹réel masculin¹réel féminin, équipes séparées par ² -
    '------------------------
    Public Const CSEPARATEUR1 As String = "="
    Public Const CSEPARATEUR2 As String = "¹"
    Public Const CSEPARATEUR4 As String = "²"

#End Region

End Module
