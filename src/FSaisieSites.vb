Friend Class FSaisieSites
    'CETTE CLASSE SERT A LA SAISIE D'UN RASSEMBLEMENT, EN AJOUT OU EN MODIFICATION.
    '1° CHAMPS CONTROLES => INDEX, DATE, VILLE.
    '2° SI CONFERENCE OU CATEGORIE SONT MODIFIEES, CALCULE ET MODIFIE L'INDEX DU RASSEMBLEMENT.

    Private ASite As ClsSite
    Public ADimension As ClsFormTaille

    ''' <summary>
    ''' Me_Load reads ASite and ADimension, so both are set here before the form is shown.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal vSite As ClsSite, ByRef vRésultat As ClsTable) As DialogResult
        '#######################
        'DECLARATION DES VARIABLES
        '#######################

        'OBJET => Propriétés de la forme.
        ADimension = New ClsFormTaille(Me)
        'OBJET => Collection de données de la forme.
        ASite = vSite
        '#############
        'ACTIONS
        '############

        'Affiche la form en mode modal.
        ShowDialog = ADimension.ShowDialog(Me, V_Fond, B_Valider, B_Quitter, EFormatSize.Attaché, Nothing)
        ' Filled whatever the result (OK, Cancel, Abort, Retry), so the caller must check the
        ' returned result. The order is conference, index, category, date, site.
        vRésultat = New ClsTable({U_Conférence.Get_Texte, U_Index.Get_Texte, U_Catégorie.Get_Texte, U_Date.Get_Texte, U_Club.Get_Texte})

    End Function

    Private Sub Me_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '=> ALGO
        '1° Initialisation des champs à partir du rassemblement.
        '2° Positionnement de la date sur la saison courante.
        '3° Calcul de l'index si ajout.
        '4° Positionnement du bouton validation.

        '#######################
        'DECLARATION DES VARIABLES
        '#######################
        'OBJET => DATE DU PROCHAIN RASSEMBLEMENT.
        Dim vDateProchaineSaison As Date
        'OBJET => ANNEE DE LA SAISON COURANTE.
        Dim vSaisonCourante As Integer
        'OBJET => INDEX DU PROCHAIN RASSEMBLEMENT DE LA CONFERENCE/CATEGORIE EN COURS.
        Dim vIndex As Integer


        '###########
        'TRAITEMENT
        '###########

        '1° ASSIGNATION DES VALEURS DU RASSEMBLEMENT VERS LES CHAMPS.
        With ASite
            'Préparation des combos.
            U_Saison.Texte_Initialisation = .ASaison.ToString
            U_Catégorie.Enum_Initialisation(ADimension, CECatégorie.Get_Combos) = .ACatégorie
            U_Conférence.Enum_Initialisation(ADimension, CEConférence.Get_Combos) = .AConférence

            U_Club.Texte_Initialisation = .ANomVille

            'BACKUP DE L'INDEX ACTUEL.
            vIndex = .AIndex
            'BACKUP DE LA DATE ACTUELLE.
            vDateProchaineSaison = .ANomDate
        End With

        '2° AFFECTATION DE LA DATE => Une saison commence en juillet.
        With Date.Today
            ' A season starts in July, so January to June belong to the season of the previous
            ' year. Example: March 2025 gives season 2024.
            vSaisonCourante = .Year
            If .Month <= 6 Then vSaisonCourante -= 1
        End With
        'Affecte la date du rassemblement pour l'année de la saison courante.
        With U_Date
            'Initialise la date.
            U_Date(vSaisonCourante) = vDateProchaineSaison
            'Limite le choix à la date du rassemblement.
            .Set_MinMax(vDateProchaineSaison, vDateProchaineSaison)
        End With

        '3° GESTION DE L'INDEX ET PREPARATION DU BOUTON.
        Dim vModif As Boolean = vIndex <> -1

        'SET INDEX si non préinscrit.
        If Not vModif Then
            ' An index of -1 marks a new gathering; only then is a free index proposed.
            vIndex = SP_Index()
        End If

        'Mise à jour.
        U_Index.Nombre_Initialisation = vIndex
        '4° INHIBE L'EDITION DE LA CATEGORIE SI MODIFICATION.
        U_Catégorie.Enabled = Not vModif

        'Réinitialisation et supprimer INVISIBLE en Ajout.
        B_Réinitialiser.Visible = vModif
        ' Delete and reset only apply to an existing gathering.
        B_Supprimer.Visible = vModif

        '5° INITIALISE LA FORME AVANT AFFICHAGE.
        SP_Positionnement()
        ADimension.SetFlag()
    End Sub
    ''' <summary>
    ''' Any change of conference or category replaces the index with the next free one for the new
    ''' pair.
    ''' </summary>
    Private Sub U_Conférence_ChangeTexte() Handles U_Conférence.ChangeTexte, U_Catégorie.ChangeTexte
        '###########################
        'RAZ L'INDEX SELON CONFERENCE ET CATEGORIE.
        '###########################

        'RAZ L'INDEX SUITE AU CHANGEMENT DE CONFERENCE OU DE CATEGORIE.
        U_Index.Set_Nombre = SP_Index()

        ' Called after the index is set so the check sees the new index.
        SP_Positionnement()
    End Sub
    Private Sub U_ChangeTexte() Handles U_Club.ChangeTexte, U_Date.ChangeTexte
        '#####################
        'GESTION DE LA VALIDE
        '#####################

        'Gestion de la validation du formulaire.
        SP_Positionnement()
    End Sub

    Private Sub B_Supprimer_Click() Handles B_Supprimer.Click
        '==> DEMANDE LA SUPPRESSION DU RASSEMBLEMENT.

        '#######################
        'DECLARATION DES VARIABLES
        '#######################

        'Appel d'une form de question.
        Dim vFQuestion As New FQuestion
        'Résultat de la proposition d'action.
        Dim vRéponse As DialogResult

        ' A confirmed deletion closes the dialog with Abort, and a confirmed reset closes it with
        ' Retry; a refusal leaves the dialog open.
        vRéponse = vFQuestion.ShowDialog("¹Confirmez-vous¹la suppression¹de ce¹rassemblement ?")
        vFQuestion.Dispose()

        '1° Controle de la réponse.
        If vRéponse <> DialogResult.OK Then Exit Sub

        'Signale la suppression du rassemblement à l'appelant.
        DialogResult = DialogResult.Abort
    End Sub
    Private Sub B_Réinitialisation_Click() Handles B_Réinitialiser.Click
        '==> DEMANDE LA REINITIALISATION DES INSCRIPTIONS DU RASSEMBLEMENT.

        '#######################
        'DECLARATION DES VARIABLES
        '#######################

        'Appel d'une form de question.
        Dim vFQuestion As New FQuestion
        'Résultat de la proposition d'action.
        Dim vRéponse As DialogResult

        '1° DEMANDE D'ACCORD.
        vRéponse = vFQuestion.ShowDialog("Confirmez-vous¹la réinitialisation¹des inscriptions¹des équipes¹de ce¹rassemblement ?")
        vFQuestion.Dispose()

        '2° Controle de la réponse.
        If vRéponse <> DialogResult.OK Then Exit Sub
        ' Signale la réinitialisation des inscriptions à l'appelant.
        DialogResult = DialogResult.Retry

    End Sub

    ''' <summary>
    ''' Valider is enabled only when every checked field is valid and at least one field has
    ''' changed.
    ''' </summary>
    Private Sub SP_Positionnement()
        '=> ALGO
        '1° CONTROLE LA MODIFICATION ET LA VALIDITE DES CHAMPS.
        '2° POSITIONNEMENT DU BOUTON VALIDER
        'ACTION SUR LE BOUTON VALIDER.
        Dim vValide As Boolean = True '=> Prépare le parcours des champs du formulaire pour fixer la validité.
        ' Conference and category only count toward the change; index, date and site also count
        ' toward validity.
        Dim vModification As Boolean = False '=> Prépare le parcours des champs du formulaire pour vérifier si un champ a été modifié.

        'ACTION SUR LES DIFFERENTS CHAMPS.
        U_Catégorie.Modifier(vModification)
        U_Conférence.Modifier(vModification)
        U_Index.PrésentModifier(vValide, vModification)
        U_Date.PrésentModifier(vValide, vModification)
        U_Club.PrésentModifier(vValide, vModification)


        'CONTROLE LA VALIDE DU FORMULAIRE EN FONCTION DE LA MODIFICATION OU LA VALIDITE DES INFORMATIONS.
        B_Valider.Enabled = If(Not vValide, False, vModification)
    End Sub
    ''' <summary>
    ''' Returns the lowest free index from 1 for the chosen conference and category. Example: used
    ''' indexes 1, 2, 4 give {0,1,2,4} and return 3; used 1, 2 give {0,1,2}, the loop runs out and
    ''' returns 3.
    ''' </summary>
    Private Function SP_Index() As Integer
        '¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹
        'TROUVE LE PREMIER INDEX LIBRE POUR LA CONFERENCE ET LA CATEGORIE DE LA SAISON.
        '¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹¹

        'TABLE DES RASSEMBLEMENT
        Dim vListeSite As ClsListeSites = Nothing '=> Extrait les rassemblements de la saison si existants.
        'Objet de boucle de sortie.
        Dim vSite As ClsSite
        'Index parcouru.
        Dim vIndex As Integer

        Dim vConférence As EConférence = U_Conférence.Get_Enum(Of EConférence)
        Dim vCatégorie As ECatégorie = U_Catégorie.Get_Enum(Of ECatégorie)

        'Extrait la collection si existe.
        'SAISON DEJA EXISTANTE => LISTE FOURNIE.
        If CListeSaison.TryGetValue(ASite.ASaison, vListeSite) Then


            '======I° LISTE DES INDEX POSSIBLES A PARTIR DE 1°========================================================================
            'EXISTE, TROUVER LE PROCHAIN INDEX, CALCULE LE SUIVANT POSSIBLE A PARTIR DE 1°
            Dim vListeIndex As New List(Of Integer)(vListeSite.Count) From {0}

            'CREE LA LISTE DES INDEX DEJA PRESENTS.
            'Parcours l'ensemble de la table des rassemblements de la saison.
            For Each vSite In vListeSite.Values
                vIndex = vSite.AIndex


                '=> Index non présent, conférence et catégorie identique.
                If Not vListeIndex.Contains(vIndex) AndAlso vSite.AConférence = vConférence AndAlso vSite.ACatégorie = vCatégorie Then

                    vListeIndex.Add(vIndex)
                End If
            Next

            'TRI LA LISTE DES INDEX
            vListeIndex.Sort()
            'Recherche le premier index manquant, sinon le suivant du dernier.
            For vIndex = 0 To vListeIndex.Count - 1
                If Not vListeIndex.Contains(vIndex) Then
                    Exit For
                End If
            Next
            ' When no gap is found, the For loop leaves vIndex at Count, one past the last index
            ' checked.
            Return vIndex
        Else
            ' A season with no list yet has no index in use, so numbering starts at 1.
            Return 1
        End If

    End Function

End Class
