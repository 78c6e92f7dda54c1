''' <summary>
''' A column of a UEcran: its title, its width, whether Column_Ajuste may widen it, whether it shows.
''' </summary>
Friend Class ClsColumn
    Public ATitre As String
    Public ALargeur As Integer
    Public AAjustable As Boolean
    Public AVisible As Boolean

    Public Sub New(vTitre As String, vLargeur As Integer, Optional vAjustable As Boolean = False, Optional vVisible As Boolean = True)
        ATitre = vTitre
        ALargeur = vLargeur
        AAjustable = vAjustable
        AVisible = vVisible
    End Sub
End Class

''' <summary>
''' A band drawn over a UEcran from column AColonneDébut to AColonneFin, ALigne rows from the top
''' (the header rows first, then the data rows) and AHauteur rows high; ALigne -1 is the last row.
''' </summary>
Friend Class ClsCache
    Public ALigne As Integer
    Public AColonneDébut As Integer
    Public AColonneFin As Integer
    Public ATexte As String
    Public AHauteur As Integer
    Public ACouleur As KnownColor
    Public AAlignement As StringAlignment
    Public AAlignementLigne As StringAlignment

    Public Sub New(vLigne As Integer, vColonneDébut As Integer, vColonneFin As Integer, vTexte As String, vHauteur As Integer, Optional vCouleur As KnownColor = KnownColor.Control, Optional vAlignement As StringAlignment = StringAlignment.Center, Optional vAlignementLigne As StringAlignment = StringAlignment.Center)
        ALigne = vLigne
        AColonneDébut = vColonneDébut
        AColonneFin = vColonneFin
        ATexte = vTexte
        AHauteur = vHauteur
        ACouleur = vCouleur
        AAlignement = vAlignement
        AAlignementLigne = vAlignementLigne
    End Sub
End Class

''' <summary>
''' Orders rows by the sort values of the columns given, in turn.
''' </summary>
Friend Class ClsTriColumns
    Implements IComparer(Of ClsRow)
    Public ReadOnly AOrdre As SortOrder
    Public ReadOnly AColonnes As Integer()

    Public Sub New(vOrdre As SortOrder, ParamArray vColonnes As Integer())
        AOrdre = vOrdre
        AColonnes = vColonnes
    End Sub

    Public Sub New(ParamArray vColonnes As Integer())
        Me.New(SortOrder.Ascending, vColonnes)
    End Sub

    Public Function Compare(vX As ClsRow, vY As ClsRow) As Integer Implements IComparer(Of ClsRow).Compare
        For Each lColonne In AColonnes
            Dim lComparaison = Comparer.Default.Compare(vX.Valeur(lColonne), vY.Valeur(lColonne))
            If lComparaison <> 0 Then Return If(AOrdre = SortOrder.Descending, -lComparaison, lComparaison)
        Next
        Return 0
    End Function
End Class
