Imports System.Reflection

''' <summary>
''' Runs the program as its user does (ModProgramme.Main with "Test") in a new folder, and plays a
''' step on each window that comes to the front, in order; clicks and typing go through the
''' controls' own events.
''' </summary>
Friend Class ClsScénario

    Private ReadOnly AEtapes As New Queue(Of KeyValuePair(Of Type, Action(Of Form)))
    Public ReadOnly ADossier As String

    ''' <summary>
    ''' A new folder, or the folder of an earlier run to start the program again there.
    ''' </summary>
    Public Sub New(Optional vDossier As String = Nothing)
        ADossier = If(vDossier, IO.Path.Combine(IO.Path.GetTempPath, IO.Path.GetRandomFileName))
        IO.Directory.CreateDirectory(ADossier)
    End Sub

    Public Function Etape(Of T As Form)(vAction As Action(Of T)) As ClsScénario
        AEtapes.Enqueue(New KeyValuePair(Of Type, Action(Of Form))(GetType(T), Sub(vForm) vAction(DirectCast(vForm, T))))
        Return Me
    End Function

    ''' <summary>
    ''' Plays the steps, the last of which closes the main window; fails on a crash or on steps
    ''' left unplayed.
    ''' </summary>
    Public Sub Joue()
        Environment.CurrentDirectory = ADossier
        Dim lDébut = Date.Now
        Dim lErreur As Exception = Nothing
        Using lTempo As New Timer With {.Interval = 50}
            AddHandler lTempo.Tick, Sub()
                                        If lErreur Is Nothing AndAlso Date.Now - lDébut > TimeSpan.FromSeconds(60) Then lErreur = New TimeoutException($"{AEtapes.Count} étapes non jouées")
                                        If lErreur IsNot Nothing Then
                                            For Each lOuverte In Application.OpenForms.Cast(Of Form).Reverse.ToArray
                                                lOuverte.Close()
                                            Next
                                            Return
                                        End If
                                        Dim lForm = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(vForm) vForm.Visible)
                                        If lForm Is Nothing OrElse AEtapes.Count = 0 OrElse lForm.GetType IsNot AEtapes.Peek.Key Then Return
                                        ' Played after the tick, so that the windows it opens leave the timer running.
                                        Dim lEtape = AEtapes.Dequeue.Value
                                        lForm.BeginInvoke(Sub()
                                                              Try
                                                                  lEtape(lForm)
                                                              Catch ex As Exception
                                                                  lErreur = ex
                                                              End Try
                                                          End Sub)
                                    End Sub
            lTempo.Start()
            ModProgramme.Main({"Test"})
        End Using
        If lErreur IsNot Nothing Then Throw New Exception("Etape en échec", lErreur)
        Dim lPlantage = IO.Directory.GetFiles(ADossier, "Plantage-*.txt")
        Assert.True(lPlantage.Length = 0, If(lPlantage.Length = 0, String.Empty, IO.File.ReadAllText(lPlantage(0))))
        Assert.True(AEtapes.Count = 0, $"{AEtapes.Count} étapes non jouées, dont {AEtapes.FirstOrDefault.Key}")
    End Sub

#Region "Gestes"
    Public Function Quitte(Of T As Form)() As ClsScénario
        Return Etape(Of T)(Sub(vForm) SPC_Clic(vForm, "B_Quitter"))
    End Function

    Public Shared Function SPC_Controle(Of T As Control)(vForm As Control, vNom As String) As T
        Return DirectCast(vForm.Controls.Find(vNom, True).Single, T)
    End Function

    ''' <summary>
    ''' Types vTexte in the entry field vNom, as a whole.
    ''' </summary>
    Public Shared Sub SPC_Saisie(vForm As Control, vNom As String, vTexte As String)
        SPC_Controle(Of Control)(vForm, vNom).Controls.OfType(Of TextBox).Single.Text = vTexte
    End Sub

    ''' <summary>
    ''' Types vTexte key by key, through the field's filter.
    ''' </summary>
    Public Shared Sub SPC_Frappe(vForm As Control, vNom As String, vTexte As String)
        Dim lBoîte = SPC_Controle(Of Control)(vForm, vNom).Controls.OfType(Of TextBox).Single
        For Each lCaractère In vTexte
            Dim lTouche As New KeyPressEventArgs(lCaractère)
            GetType(Control).GetMethod("OnKeyPress", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lBoîte, {lTouche})
            If Not lTouche.Handled Then lBoîte.AppendText(lTouche.KeyChar)
        Next
    End Sub

    ''' <summary>
    ''' Chooses the entry whose text is vTexte in the combo vNom.
    ''' </summary>
    Public Shared Sub SPC_Choix(vForm As Control, vNom As String, vTexte As String)
        Dim lCombo = SPC_Controle(Of Control)(vForm, vNom).Controls.OfType(Of ComboBox).Single
        lCombo.SelectedIndex = lCombo.Items.Cast(Of Object).ToList.FindIndex(Function(vItem) vItem.ToString = vTexte)
    End Sub

    ''' <summary>
    ''' Clicks the button or radio button vTexte of the UButtons or URadios vNom, or the button vNom
    ''' itself.
    ''' </summary>
    Public Shared Sub SPC_Clic(vForm As Control, vNom As String, Optional vTexte As String = Nothing)
        Dim lBouton = SPC_Controle(Of Control)(vForm, vNom)
        If vTexte IsNot Nothing Then lBouton = lBouton.Controls.OfType(Of ButtonBase).Single(Function(vBouton) vBouton.Text = vTexte)
        If TypeOf lBouton Is RadioButton Then DirectCast(lBouton, RadioButton).PerformClick() Else DirectCast(lBouton, IButtonControl).PerformClick()
    End Sub

    ''' <summary>
    ''' A mouse click, left or right, on the cell of row vLigne and column vColonne of the grid vNom.
    ''' </summary>
    Public Shared Sub SPC_Cellule(vForm As Control, vNom As String, vLigne As Integer, Optional vColonne As Integer = 0, Optional vDroit As Boolean = False)
        Dim lGrille = SPC_Grille(vForm, vNom)
        Dim lSouris As New MouseEventArgs(If(vDroit, MouseButtons.Right, MouseButtons.Left), 1, 1, 1, 0)
        GetType(DataGridView).GetMethod("OnCellMouseUp", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lGrille, {New DataGridViewCellMouseEventArgs(vColonne, vLigne, 1, 1, lSouris)})
    End Sub

    ''' <summary>
    ''' A click on the header of column vColonne of the grid vNom.
    ''' </summary>
    Public Shared Sub SPC_Entête(vForm As Control, vNom As String, vColonne As Integer)
        Dim lSouris As New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0)
        GetType(DataGridView).GetMethod("OnColumnHeaderMouseClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(SPC_Grille(vForm, vNom), {New DataGridViewCellMouseEventArgs(vColonne, -1, 1, 1, lSouris)})
    End Sub

    Public Shared Function SPC_Grille(vForm As Control, vNom As String) As DataGridView
        Return SPC_Controle(Of Control)(vForm, vNom).Controls.OfType(Of DataGridView).Single
    End Function

    ''' <summary>
    ''' The texts of the grid's rows, cells joined by "|".
    ''' </summary>
    Public Shared Function SPC_Lignes(vForm As Control, vNom As String) As List(Of String)
        Return SPC_Grille(vForm, vNom).Rows.Cast(Of DataGridViewRow).Select(Function(vLigne) String.Join("|", vLigne.Cells.Cast(Of DataGridViewCell).Select(Function(vCellule) CStr(vCellule.Value)))).ToList
    End Function
#End Region

End Class
