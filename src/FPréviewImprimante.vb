' Shows a print preview dialog for a ClsImprimeCahier job and sends the job to a printer.
' ShowDialog must run first: it stores the job, the auto-print flag and a new ClsFormTaille, which
' Me_Load and the combo setup then use. Me_Load fills the page range, copies, duplex and printer
' controls, and lays out the header, footer, date and time options from the job's format bits.
' Each later edit writes its setting back to the job or clamps the page range, then redraws
' through SP_Affichage. SP_Positionnement applies the chosen printer to the document's
' PrinterSettings, and SP_Imprime passes the range, duplex and copies to the job's Imprimer and
' shows its result.
Imports System.Drawing.Printing
Imports System.Collections.Specialized

Friend Class FPréviewImprimante
    ''' <summary>
    ''' Print job received by ShowDialog; its pages, format bits and PrintDocument feed every
    ''' control on the form.
    ''' </summary>
    Private AImprime As ClsImprimeCahier
    ''' <summary>
    ''' When True, Me_Load starts V_Timer so the form prints to the selected printer without any
    ''' user action.
    ''' </summary>
    Private ABoucle As Boolean
    ''' <summary>
    ''' Created anew on each ShowDialog with this form; it displays the form and is handed to the
    ''' combo initialisers.
    ''' </summary>
    Private ADimension As ClsFormTaille
    ''' <summary>
    ''' Rend visible la forme
    ''' </summary>
    ''' <param name="vImprime">Page(s) à imprimer</param>
    ''' <param name="vBoucle">doit être bouclé</param>
    Public Shadows Function ShowDialog(ByVal vImprime As ClsImprimeCahier, ByVal vBoucle As Boolean) As DialogResult
        ' All three fields are set before the form is displayed, since Me_Load reads each of them.
        ADimension = New ClsFormTaille(Me)
        AImprime = vImprime
        ABoucle = vBoucle
        Return ADimension.ShowDialog(Me, V_Fond, B_Imprime, B_Quitter, EFormatSize.Normal, Nothing)
    End Function
#Region "Control"
    Private Sub Me_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Element Static
        U_Erreur.Visible = False
        U_ImageCheck.Visible = CTest

        Dim Valeurs As String = String.Empty
        Dim TFormat As BitVector32
        With AImprime
            'Nom du fichier à imprimer
            U_Nom.Texte_Initialisation = .ADocument.DocumentName
            'Préview par défaut
            U_Total.Nombre_Initialisation = .APages.Count
            U_Page_De.Nombre_Initialisation = 1
            ' The range starts at its first page, so the arrow that lowers the first page is
            ' disabled, and likewise the arrow that raises the last page.
            V_Fléche_Haut_Du.Enabled = False
            'Pages Min - Max
            U_Page_A.Nombre_Initialisation = Math.Min(Math.Max(.APages.Count, 1), 300)
            V_Fléche_Bas_A.Enabled = False
            'Imprime [pages]
            U_NbCopie.Nombre_Initialisation = 1

            'Test de saisie de pages
            If .APages.Count <= 1 Then
                ' With one page or none there is no range to choose, so range mode and the two
                ' remaining arrows are disabled.
                B_Pages.Enabled = False
                V_Fléche_Bas_Du.Enabled = False
                V_Fléche_Haut_A.Enabled = False
            End If
            'Imprimante par défaut
            Dim TEtatDuplix As Duplex
            ' Duplex is offered only for more than one page, and only if its Simplex bit is clear.
            ' Otherwise it is fixed to Simplex and hidden.
            If .APages.Count <= 1 OrElse AImprime.AFormat(EFormatPage.Simplex) Then
                'Format d'impression
                TEtatDuplix = Duplex.Simplex
                U_RectoVerso.Visible = False
            Else
                TEtatDuplix = Duplex.Vertical
            End If
            Dim TCombos As New ClsCombos(GetType(Duplex))
            TCombos.Remove_Liste(-1)
            U_RectoVerso.Enum_Initialisation(ADimension, TCombos) = TEtatDuplix
            ' The Boolean from ListeCombos enables both the print button and the preview toggle;
            ' Valeurs, as left by that call, initialises U_Imprimante.
            Dim TTest As Boolean = .ListeCombos(TCombos, Valeurs)
            U_Imprimante(ADimension, TCombos) = Valeurs
            B_Imprime.Enabled = TTest
            U_ImageCheck.Preview_Enabled = TTest
            'Affichage Spécifique
            TFormat = .AFormat
        End With
        'Affectation des Format Fixe
        Dim TTop As Integer = 20
        ' An option whose "Jamais" bit is set is hidden; visible options are stacked from Top 20,
        ' the header and date each adding 20 and the footer and time each adding 25. With all four
        ' shown they sit at 20, 40, 65 and 85, and TTop ends at 110.
        With B_Entête
            If TFormat(EFormatPage.EntêteJamais) Then
                .Visible = False
            Else
                .Top = TTop
                TTop += 20
            End If
            ' A hidden option is also disabled, while Checked still reflects the job's own bit.
            .Enabled = Not TFormat(EFormatPage.EntêteJamais)
            .Checked = TFormat(EFormatPage.Entête)
        End With
        With B_PiedPage
            If TFormat(EFormatPage.PiedJamais) Then
                .Visible = False
            Else
                .Top = TTop
                TTop += 25
            End If
            .Enabled = Not TFormat(EFormatPage.PiedJamais)
            .Checked = TFormat(EFormatPage.Pied)
        End With
        With B_Date
            If TFormat(EFormatPage.JourJamais) Then
                .Visible = False
            Else
                .Top = TTop
                TTop += 20
            End If
            .Enabled = Not TFormat(EFormatPage.JourJamais)
            .Checked = TFormat(EFormatPage.Jour)
        End With
        With B_Heure
            If TFormat(EFormatPage.HeureJamais) Then
                .Visible = False
            Else
                .Top = TTop
                TTop += 25
            End If
            .Enabled = Not TFormat(EFormatPage.HeureJamais)
            .Checked = TFormat(EFormatPage.Heure)
        End With
        ' U_Choix takes the stacked height and is shown only when TTop has moved past 20, that is,
        ' when at least one option is visible.
        With U_Choix
            .Height = TTop
            .Visible = (TTop = 20) = False
        End With
        ' Preview and printer settings are applied only after every control holds its initial
        ' value, since both read those values.
        SP_Affichage()
        SP_Positionnement()
        ADimension.SetFlag()

        If ABoucle Then
            V_Timer.Start()
        End If
    End Sub
    ''' <summary>
    ''' Boucle d'Impression
    ''' </summary>
    Private Sub V_Timer_Tick(sender As Object, e As EventArgs) Handles V_Timer.Tick
        ' The timer is stopped before printing, so each tick that fires prints only once.
        V_Timer.Stop()
        SP_Imprime(U_Imprimante.Get_Texte(2))
    End Sub
#End Region
#Region "Edit"
    ''' <summary>
    ''' Appel d'affichage
    ''' </summary>
    Private Sub B_Click(sender As Object, e As EventArgs) Handles B_Heure.Click, B_PiedPage.Click, B_Entête.Click, B_Date.Click
        'Sauvegarde de l'affichage
        AImprime.AFormat(EFormatPage.Entête) = B_Entête.Checked
        AImprime.AFormat(EFormatPage.Pied) = B_PiedPage.Checked
        AImprime.AFormat(EFormatPage.Jour) = B_Date.Checked
        AImprime.AFormat(EFormatPage.Heure) = B_Heure.Checked
        'Nouvel affichage
        ADelegateImprimer.Invoke(AImprime)
        SP_Affichage()
    End Sub
    ''' <summary>
    ''' Sélection de l'impression des pages
    ''' </summary>
    Private Sub B_Tout_Click(sender As Object, e As EventArgs) Handles B_Tout.Click
        ' Only the colours change here; SP_Imprime reads B_Tout.Checked to decide between all
        ' pages and the range.
        B_Tout.ForeColor = Color.Red
        B_Pages.ForeColor = SystemColors.ControlText
    End Sub
    ''' <summary>
    ''' Sélection de l'impression de la plage de pages
    ''' </summary>
    Private Sub B_Pages_Click(sender As Object, e As EventArgs) Handles B_Pages.Click
        B_Tout.ForeColor = SystemColors.ControlText
        B_Pages.ForeColor = Color.Red
    End Sub
    ''' <summary>
    ''' Changement Modification de la Page Initiale
    ''' </summary>
    Private Sub U_Page_De_ChangeTexte() Handles U_Page_De.ChangeTexte
        ' A typed value is passed with a step of 0, so it is only clamped and redrawn.
        SP_Page_De(MouseButtons.Left, 0)
    End Sub
    ''' <summary>
    ''' +1
    ''' </summary>
    Private Sub V_Fléche_Haut_Du_MouseUp(sender As Object, e As MouseEventArgs) Handles V_Fléche_Haut_Du.MouseUp
        ' The arrows pass a step of -1 or +1; a right click multiplies it by the current upper
        ' limit, which after clamping jumps straight to that limit.
        SP_Page_De(e.Button, -1)
    End Sub
    ''' <summary>
    ''' -1
    ''' </summary>
    Private Sub V_Fléche_Bas_Du_MouseUp(sender As Object, e As MouseEventArgs) Handles V_Fléche_Bas_Du.MouseUp
        SP_Page_De(e.Button, 1)
    End Sub
    ''' <summary>
    ''' Changement Modification de la Page Finale
    ''' </summary>
    Private Sub U_Page_A_ChangeTexte() Handles U_Page_A.ChangeTexte
        SP_Page_A(MouseButtons.Left, 0)
    End Sub
    ''' <summary>
    ''' +1
    ''' </summary>
    Private Sub V_Fléche_Haut_A_MouseUp(sender As Object, e As MouseEventArgs) Handles V_Fléche_Haut_A.MouseUp
        SP_Page_A(e.Button, -1)
    End Sub

    ''' <summary>
    ''' -1
    ''' </summary>
    Private Sub V_Fléche_Bas_A_MouseUp(sender As Object, e As MouseEventArgs) Handles V_Fléche_Bas_A.MouseUp
        SP_Page_A(e.Button, 1)
    End Sub
    ''' <summary>
    ''' Le nb de copies ne doit pas être nul
    ''' </summary>
    Private Sub U_NbCopie_ChangeTexte() Handles U_NbCopie.ChangeTexte
        With U_NbCopie
            ' Any value below 1, including 0 or a negative value, is reset to 1.
            If .Get_Nombre() < 1 Then
                .Set_Nombre = 1
            End If
        End With
    End Sub

    ''' <summary>
    ''' Bascule entre affichage et impression
    ''' </summary>
    Private Sub U_ImageCheck_Change(vType As Boolean) Handles U_ImageCheck.Change
        If vType Then
            SP_Affichage()
        Else
            ' Unchecking sends the job through SP_Imprime with an empty printer name instead of
            ' the selected printer's text.
            SP_Imprime(String.Empty)
        End If
    End Sub
    ''' <summary>
    ''' Changement d'imprimante
    ''' </summary>
    Private Sub U_Imprimante_ChangeTexte() Handles U_Imprimante.ChangeTexte
        ' Each printer change reapplies the name to PrinterSettings and refreshes the duplex and
        ' copies controls.
        SP_Positionnement()
    End Sub
#End Region
#Region "Action"
    ''' <summary>
    ''' Impression du document
    ''' </summary>
    Private Sub B_Imprime_Click(sender As Object, e As EventArgs) Handles B_Imprime.Click
        SP_Imprime(U_Imprimante.Get_Texte(2))
    End Sub
    ''' <summary>
    ''' Fermeture de la forme
    ''' </summary>
    Private Sub B_Quitter_MouseUp(sender As Object, e As MouseEventArgs) Handles B_Quitter.MouseUp
        ' Setting DialogResult ends a modal dialog: a right click returns Abort, and any other
        ' button returns Cancel.
        DialogResult = If(e.Button = MouseButtons.Right, DialogResult.Abort, DialogResult.Cancel)
    End Sub
#End Region
#Region "Sub Programme"
    ''' <summary>
    ''' Evolution de la Page Initiale
    ''' </summary>
    Private Sub SP_Page_De(vButton As MouseButtons, vDelta As Integer)
        ' Pages are handled zero-based here (displayed value minus 1), and the first page is
        ' clamped to the range from 0 to the last page.
        Const DDu As Integer = 0

        'Préview
        Dim TPageA As Integer = U_Page_A.Get_Nombre - 1
        Dim TPageDe As Integer = U_Page_De.Get_Nombre - 1

        Select Case vButton
            Case MouseButtons.Left : TPageDe += vDelta
            ' For example, with pages 3 to 5 (zero-based 2 and 4), a right click on Bas_Du gives 2
            ' + 1 × 4 = 6; this is clamped to 4 and shown as 5.
            Case MouseButtons.Right : TPageDe += vDelta * TPageA
        End Select

        Dim TTestHaut As Boolean
        Dim TTestBas As Boolean
        Dim TTestHautDe As Boolean

        ' The lower bound is tested first, so with a single-page range of 1 to 1 the value counts
        ' as being at the lower limit.
        Select Case TPageDe
            Case Is <= DDu
                TTestHaut = True : TTestBas = False : TTestHautDe = True
                TPageDe = DDu
            Case Is >= TPageA
                TTestHaut = False : TTestBas = True : TTestHautDe = False
                TPageDe = TPageA
            Case Else
                TTestHaut = True : TTestBas = True : TTestHautDe = True
        End Select
        'Flêche
        V_Fléche_Bas_Du.Enabled = TTestHautDe
        V_Fléche_Haut_Du.Enabled = TTestBas
        V_Fléche_Haut_A.Enabled = TTestHaut
        'Page
        U_Page_De.Set_Nombre = TPageDe + 1
        'Pages
        B_Pages.Checked = True
        'Affichage
        SP_Affichage()
    End Sub
    ''' <summary>
    ''' Evolution de la Page Finale
    ''' </summary>
    Private Sub SP_Page_A(vButton As MouseButtons, vDelta As Integer)
        'Préview
        Dim TPageC As Integer = AImprime.APages.Count - 1
        ' The last page is clamped between the first page and the page count minus 1; for example,
        ' with 10 pages and the last page at 5, a right click on Bas_A gives 4 + 1 × 9 = 13, which
        ' is clamped to 9 and shown as 10.
        Dim TPageDe As Integer = U_Page_De.Get_Nombre - 1
        Dim TPageA As Integer = U_Page_A.Get_Nombre - 1

        Select Case vButton
            Case MouseButtons.Left : TPageA += vDelta
            Case MouseButtons.Right : TPageA += vDelta * TPageC
        End Select

        'Flêche & Page
        Dim TTestHaut As Boolean
        Dim TTestBas As Boolean
        Dim TTestHautA As Boolean

        ' The lower bound wins here too, so a last page below the first page is pulled up to it.
        Select Case TPageA
            Case Is <= TPageDe
                TTestHaut = False : TTestBas = False : TTestHautA = True
                TPageA = TPageDe
            Case Is >= TPageC
                TTestHaut = True : TTestBas = True : TTestHautA = False
                TPageA = TPageC
            Case Else
                TTestHaut = True : TTestBas = True : TTestHautA = True
        End Select
        'Flêche
        V_Fléche_Bas_Du.Enabled = TTestHaut
        V_Fléche_Bas_A.Enabled = TTestHautA
        V_Fléche_Haut_A.Enabled = TTestBas
        'Page
        U_Page_A.Set_Nombre = TPageA + 1
        'Pages
        B_Pages.Checked = True
        'Affichage
        SP_Affichage()
    End Sub
    ''' <summary>
    ''' Affichage
    ''' </summary>
    Private Sub SP_Affichage()
        Dim TBitmap As List(Of Bitmap)

        ' Bitmaps are requested for the 1-based range with the grid and background options, and
        ' the count passed to U_Image is inclusive: pages 3 to 5 give 5 - 3 + 1 = 3.
        TBitmap = AImprime.BitMap(U_Page_De.Get_Nombre, U_Page_A.Get_Nombre, U_ImageCheck.Grille, U_ImageCheck.Fond)
        With U_Image
            .Clear()
            U_Image(U_Page_A.Get_Nombre - U_Page_De.Get_Nombre + 1, U_ImageCheck.Zoom, AImprime.ADéfinitions.ASizePage) = TBitmap
        End With
    End Sub
    ''' <summary>
    ''' Positionnement des boutons de commandes
    ''' </summary>
    Private Sub SP_Positionnement()
        ' A printer name containing PDF, in any letter case, gives the name field the Window
        ' colour; any other name gives Lavender.
        Dim TImprimante As String = U_Imprimante.Get_Texte(2)
        'Détecte PDF
        U_Nom.BackColor = If(TImprimante.ToUpper.Contains("PDF"), KnownColor.Window, KnownColor.Lavender)
        'Positionne l'imprimante
        With AImprime.ADocument.PrinterSettings
            ' An empty name keeps the printer PrinterSettings already had; the name is set before
            ' CanDuplex and MaximumCopies are read, so both describe the newly chosen printer.
            If String.IsNullOrEmpty(TImprimante) = False Then
                .PrinterName = TImprimante
            End If
            U_RectoVerso.Enabled = .CanDuplex
            U_NbCopie.Enabled = .MaximumCopies > 1
        End With
    End Sub
    ''' <summary>
    ''' Imprime ayant la taille du papier spécifié en passé
    ''' </summary>
    Private Sub SP_Imprime(vName As String)
        'Element Static
        U_Erreur.Visible = False

        ' The document is renamed only when U_Nom reports Présent; otherwise it keeps its current
        ' name.
        If U_Nom.Présent Then
            AImprime.ADocument.DocumentName = U_Nom.Get_Texte
        End If
        Dim TProgession As Integer
        ' All pages is passed as {0, page count}, and a range as the 1-based first and last values
        ' shown in the fields.
        Dim TPages() As Integer = If(B_Tout.Checked = True, {0, AImprime.APages.Count}, {U_Page_De.Get_Nombre, U_Page_A.Get_Nombre})
        ' The form is disabled while Imprimer runs, so no input reaches it mid-job, and it is
        ' re-enabled afterwards in every case, including result 0.
        Enabled = False
        TProgession = AImprime.Imprimer(Me, vName, U_RectoVerso.Get_Enum(Of Duplex), U_NbCopie.Get_Nombre, TPages)
        ' Result 0 closes the dialog with No, 1 shows nothing, 2 shows the deleted-file message,
        ' and any other value shows the cancelled message.
        Select Case TProgession
            Case 0 'abandon
                DialogResult = DialogResult.No
            Case 2 'Status Erreur Fichier
                U_Erreur.Visible = True
                V_Erreur.Text = "Votre fichier" & SCRLF & "en attente" & SCRLF & "d 'impression" & SCRLF & "a été supprimé"
            Case 1 'Envoi vers l'imprimante
            Case Else
                U_Erreur.Visible = True
                V_Erreur.Text = "Votre fichier" & SCRLF & "en attente" & SCRLF & "d 'impression" & SCRLF & "a été annulé"
        End Select
        Enabled = True
    End Sub

#End Region
End Class
