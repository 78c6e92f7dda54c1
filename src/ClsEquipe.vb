''' <summary>
''' One team of a club: its players, its level (or its group in U7) and, for the registrations, its
''' name index, hall, court and rank. Sorted by level, composition, club and index.
''' </summary>
Class ClsEquipe
    Implements IComparable(Of ClsEquipe)

    Public AFenêtre As EFenêtre
    Public AClub As String
    Public AMasculin As Integer
    Public AFéminin As Integer
    Public AGroupe As Integer
    Public ANiveau As ENiveau
    Public AIndex As Integer
    Public AIndexNom As Integer
    Public ANbEquipe As Integer
    Public AOccupé As Boolean
    Public ASalle As ESalle
    Public ATerrain As ETerrain
    Public ARang As ERang

    Public Sub New(vFenêtre As EFenêtre)
        AFenêtre = vFenêtre
        AClub = String.Empty
        ANiveau = CENiveau.EEnum(-1)
        ASalle = CENbSalle.EEnum(-1)
    End Sub

    Public Sub New(vEquipe As ClsEquipe)
        AFenêtre = vEquipe.AFenêtre
        AClub = vEquipe.AClub
        AMasculin = vEquipe.AMasculin
        AFéminin = vEquipe.AFéminin
        AGroupe = vEquipe.AGroupe
        ANiveau = vEquipe.ANiveau
        AIndex = vEquipe.AIndex
        AIndexNom = vEquipe.AIndexNom
        ANbEquipe = vEquipe.ANbEquipe
        ASalle = vEquipe.ASalle
        ATerrain = vEquipe.ATerrain
        ARang = vEquipe.ARang
    End Sub

    ''' <summary>
    ''' Reads the line that ClsEquipeListe.Sauvegardes writes: boys³girls³group for U7, else
    ''' boys³girls³level and, for the registrations, ³name index³hall³court³rank.
    ''' </summary>
    Public Sub New(vFenêtre As EFenêtre, vClub As String, vCatégorie As ECatégorie, vTexte As String, vIndex As Integer)
        Me.New(vFenêtre)
        Dim lTable As New ClsTable(vTexte, "³", 7, "", "")
        AClub = vClub
        AIndex = vIndex
        AMasculin = lTable.ItemInt(0)
        AFéminin = lTable.ItemInt(1)
        If vCatégorie = ECatégorie.U7 Then
            AGroupe = lTable.ItemInt(2)
        Else
            ANiveau = CENiveau.EEnum(lTable.ItemInt(2))
            AIndexNom = lTable.ItemInt(3)
            ASalle = CENbSalle.EEnum(lTable.ItemInt(4))
            ATerrain = CETerrain.EEnum(lTable.ItemInt(5))
            ARang = CERang.EEnum(lTable.ItemInt(6))
        End If
    End Sub

    Public ReadOnly Property AComposition As EComposition
        Get
            If AMasculin + AFéminin = 0 Then Return EComposition.Libre
            Return If(AFéminin = 0, EComposition.Masculin, If(AMasculin = 0, EComposition.Féminin, EComposition.Mixte))
        End Get
    End Property

    Public Function CompareTo(vAutre As ClsEquipe) As Integer Implements IComparable(Of ClsEquipe).CompareTo
        Dim lComparaison = ANiveau.CompareTo(vAutre.ANiveau)
        If lComparaison = 0 Then lComparaison = AComposition.CompareTo(vAutre.AComposition)
        If lComparaison = 0 Then lComparaison = String.Compare(AClub, vAutre.AClub, StringComparison.CurrentCulture)
        If lComparaison = 0 Then lComparaison = AIndex.CompareTo(vAutre.AIndex)
        Return lComparaison
    End Function

    ''' <summary>
    ''' The cell of court vTerrain and rank vRang in the hall grid: the club (and its team number),
    ''' coloured after its composition, selected when it is vEquipe, pointed when it belongs to the
    ''' club vEquipes. An empty cell keeps its court and rank so that a right click can give them
    ''' to the selected team.
    ''' </summary>
    Public Function Affichage_Poule_Equipe(vEquipes As ClsListeEquipeClub, vEquipe As ClsEquipe, vTerrain As Integer, vRang As Integer, vHors As Boolean) As ClsCellule
        Dim lComposition = AComposition
        Dim lTexte = String.Empty
        If lComposition = EComposition.Libre Then
            ATerrain = CType(vTerrain + 1, ETerrain)
            ARang = CType(vRang + 1, ERang)
            If vHors Then lComposition = EComposition.Hors_du_terrain
        Else
            lTexte = If(ANbEquipe > 1, $"{AClub} {AIndex}", AClub)
            If AOccupé Then
                lComposition = EComposition.Déjà_occupé
            ElseIf vHors Then
                lComposition = EComposition.Hors_du_terrain
            ElseIf Me Is vEquipe Then
                lComposition += 1
            ElseIf vEquipes IsNot Nothing AndAlso vEquipes.AClub = AClub Then
                lComposition += 2
            End If
        End If
        Return New ClsCellule(Me, lTexte, CChoix.AProjection.AEquipe(lComposition))
    End Function

End Class
