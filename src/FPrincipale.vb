''' <summary>
''' The main window: the choice of the season and the gathering, and every job of the program.
''' </summary>
Friend Class FPrincipale

    ''' <summary>
    ''' Kept in the order of the U_Travaux texts.
    ''' </summary>
    Private Enum ELTravaux
        Nouveau
        Modifier
        Préparation
        Inscriptions
        Clubs
        Equipes
        Bilan_Catégorie
        Bilan_Général
        Bilan_Saison
        Feuilles_Marque
    End Enum

    ''' <summary>
    ''' It is made in ShowDialog before the window shows, because Me_Load and SP_Affichage pass it
    ''' to the controls. Opening the form another way leaves it Nothing.
    ''' </summary>
    Public ADimension As ClsFormTaille

    Public Shadows Function ShowDialog() As DialogResult
        ADimension = New ClsFormTaille(Me)
        Return ADimension.ShowDialog(Me, V_Fond, Nothing, B_Quitter, EFormatSize.Normal, Nothing)
    End Function

    Private Sub Me_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SPP_Initialisation()
        ' CChoix starts as the gathering chosen at the last run. If that saved choice is no longer
        ' in its season's list, it starts as a new empty gathering of that season.
        CChoix = CListeSaison.AChoix
        Text &= CCVersion
        U_Travaux.Tag_Enum = GetType(ELTravaux)
        U_Saison.Enum_Initialisation(ADimension, CESaison.Get_Combos) = CChoix.ASaison
        SP_Affichage()
        ADimension.SetFlag()
    End Sub

    Private Sub Me_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        CFormBounds.ABounds.Location = Location
        SPP_Terminate(Me)
    End Sub

    Private Sub U_Saison_ChangeTexte() Handles U_Saison.ChangeTexte
        Dim lListe = CListeSaison(U_Saison.Get_Enum(Of ESaison))
        ' Values(0) is the gathering with the smallest key. An empty season gives a new empty
        ' ClsSite of that season, so CChoix keeps the season the combo shows.
        CChoix = If(lListe.Count = 0, New ClsSite(lListe.ASaison), lListe.Values(0))
        SP_Affichage()
    End Sub

    Private Sub U_Site_ChangeTexte() Handles U_Site.ChangeTexte
        CChoix = U_Site.Get_Enum(Of ClsSite)
        SP_Affichage()
    End Sub

    Private Sub U_Travaux_MouseUp(vMouseButtons As Boolean, vTagRow As Object) Handles U_Travaux.MouseUp
        Select Case CType(vTagRow, ELTravaux)
            Case ELTravaux.Nouveau
                SP_Rassemblement(New ClsSite(U_Saison.Get_Enum(Of ESaison)))
            Case ELTravaux.Modifier
                SP_Rassemblement(CChoix)
            Case ELTravaux.Préparation
                Dim lDate = CChoix.ANomDate
                Dim lVille = CChoix.ANomVille
                ' U7 gatherings have their own preparation dialog. Both dialogs get local copies
                ' of the date and town, which are written back to CChoix however the dialog
                ' closes.
                If CChoix.ACatégorie = ECatégorie.U7 Then
                    With New FSaisiePréparationU7
                        .ShowDialog(lDate, lVille)
                        .Dispose()
                    End With
                Else
                    With New FSaisiePréparation
                        .ShowDialog(lDate, lVille)
                        .Dispose()
                    End With
                End If
                CChoix.ANomDate = lDate
                CChoix.ANomVille = lVille
            Case ELTravaux.Inscriptions
                With New FSaisieInscriptions
                    .ShowDialog()
                    .Dispose()
                End With
            Case ELTravaux.Clubs
                CNomClubs.Saisie()
            Case ELTravaux.Equipes
                CNomEquipes.Saisie()
            Case ELTravaux.Bilan_Catégorie
                With New FBilan_Catégorie
                    .ShowDialog()
                    .Dispose()
                End With
            Case ELTravaux.Bilan_Général
                With New FBilan_Général
                    .ShowDialog()
                    .Dispose()
                End With
            Case ELTravaux.Bilan_Saison
                With New FBilan_Saison
                    .ShowDialog(CChoix.ASaison)
                    .Dispose()
                End With
            Case ELTravaux.Feuilles_Marque
                ' The list holds one cahier, so the preview shows the score sheets once.
                With New ClsImprimeListe(1)
                    .Add(New ClsFeuillesMarque().Imprimer())
                    .Imprime()
                End With
        End Select
        ' Every job ends with SP_Affichage, since the job may have added, renamed or deleted
        ' gatherings, or changed the date and town shown in the list.
        SP_Affichage()
    End Sub

    ''' <summary>
    ''' Creates or modifies vSite through FSaisieSites, deletes it (Abort) or resets its
    ''' registrations (Retry).
    ''' </summary>
    Private Sub SP_Rassemblement(vSite As ClsSite)
        Dim lRésultat As ClsTable = Nothing
        Dim lRéponse As DialogResult
        With New FSaisieSites
            lRéponse = .ShowDialog(vSite, lRésultat)
            .Dispose()
        End With
        Dim lListe = CListeSaison(vSite.ASaison)
        Select Case lRéponse
            Case DialogResult.OK
                ' The key is built from the conference, index and category, which the dialog may
                ' change, so the site is removed under its old key first; Remove does nothing when
                ' that key is absent. The new key has the same form that ClsListeSaison reads for
                ' the saved choice.
                lListe.Remove(vSite.AName)
                vSite.AConférence = lRésultat.ItemEnum(Of EConférence)(0)
                vSite.AIndex = lRésultat.ItemInt(1)
                vSite.ACatégorie = lRésultat.ItemEnum(Of ECatégorie)(2)
                vSite.ANomDate = SPC_ConvDate(lRésultat(3), vSite.ANomDate)
                vSite.ANomVille = lRésultat(4)
                vSite.AName = $"{vSite.AConférence}²{vSite.AIndex}²{vSite.ACatégorie}"
                vSite.AFichier = lListe.AFichier
                ' The indexer adds the site, or replaces a gathering already stored under that
                ' key.
                lListe(vSite.AName) = vSite
                CChoix = vSite
            Case DialogResult.Abort
                lListe.Remove(vSite.AName)
                ' This is the same fallback as a change of season.
                CChoix = If(lListe.Count = 0, New ClsSite(vSite.ASaison), lListe.Values(0))
            Case DialogResult.Retry
                ' Retry keeps the site in the list and keeps CChoix. It empties the registrations
                ' and resets each hall, and only then calls NomEquipes_MAJ.
                vSite(EFenêtre.Inscription).Clear()
                For Each lSalle In vSite.ASalles.Values
                    lSalle.Réinitialisation()
                Next
                vSite.NomEquipes_MAJ()
        End Select
    End Sub

    ''' <summary>
    ''' Lists the gatherings of the season with CChoix chosen; the jobs on a gathering wait for one.
    ''' </summary>
    Private Sub SP_Affichage()
        Dim lListe = CListeSaison(CChoix.ASaison)
        Dim lCombos As New ClsCombos(lListe.Count)
        For Each lSite In lListe.Values
            lCombos.Add(New ClsCombo(lSite, $"{lSite.ACatégorie} {lSite.AConférence} {lSite.AIndex} : {lSite.ANomDate.ToString(CDateLong)} {lSite.ANomVille}", lCombos.Count, lSite.AName))
        Next
        U_Site(ADimension, lCombos, 2) = CChoix.AName
        ' This is False when CChoix is a new empty site not yet in the list. The jobs on one
        ' gathering are then off, and Inscriptions is also off for U7.
        Dim lExiste = lListe.ContainsValue(CChoix)
        U_Travaux.Enabled(ELTravaux.Modifier) = lExiste
        U_Travaux.Enabled(ELTravaux.Préparation) = lExiste
        U_Travaux.Enabled(ELTravaux.Inscriptions) = lExiste AndAlso CChoix.ACatégorie <> ECatégorie.U7
    End Sub

End Class
