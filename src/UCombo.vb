''' <summary>
''' A titled choice among ClsCombos: enum values, numbers or texts. The choice given by an
''' initialisation is its origin, so the combo knows whether it was modified. Only the user's
''' choice raises ChangeTexte; a click on the list raises MouseUp.
''' </summary>
Friend Class UCombo
    Inherits UCadre

    Public Event ChangeTexte()
    Public Shadows Event MouseUp()

    Private ReadOnly V_Combo As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Private AOrigine As String = String.Empty
    Private ACalcul As Boolean

    Public Sub New()
        SP_Saisie(V_Combo)
        AddHandler V_Combo.SelectedIndexChanged, AddressOf SP_SelectedIndexChanged
        AddHandler V_Combo.MouseUp, Sub() RaiseEvent MouseUp()
    End Sub

#Region "Valeurs"
    ''' <summary>
    ''' Fills the list with vCombos and chooses the value given, as origin.
    ''' </summary>
    Public WriteOnly Property Enum_Initialisation(vDimension As ClsFormTaille, vCombos As ClsCombos) As Object
        Set(vValeur As Object)
            Set_Combos = vCombos
            Enum_Initial = vValeur
        End Set
    End Property

    Public WriteOnly Property Enum_Initial As Object
        Set(vValeur As Object)
            Set_Enum = vValeur
            AOrigine = Get_Texte()
        End Set
    End Property

    Public WriteOnly Property Set_Enum As Object
        Set(vValeur As Object)
            SP_Sélection(Function(vCombo) Equals(vCombo.ATag, vValeur))
        End Set
    End Property

    Public Function Get_Enum(Of T)() As T
        Dim lCombo = TryCast(V_Combo.SelectedItem, ClsCombo)
        Return If(lCombo Is Nothing, Nothing, CType(lCombo.ATag, T))
    End Function

    ''' <summary>
    ''' The chosen enum value as a number, or the place of the choice in the list.
    ''' </summary>
    Public Function Get_Nombre() As Integer
        Dim lCombo = TryCast(V_Combo.SelectedItem, ClsCombo)
        If lCombo Is Nothing Then Return -1
        Return If(TypeOf lCombo.ATag Is [Enum], Convert.ToInt32(lCombo.ATag), lCombo.AIndex)
    End Function

    ''' <summary>
    ''' A field of the choice: 0 its place, 1 its text, 2 its key.
    ''' </summary>
    Public Function Get_Texte(Optional vChamp As Integer = 1) As String
        Dim lCombo = TryCast(V_Combo.SelectedItem, ClsCombo)
        Return If(lCombo Is Nothing, String.Empty, SP_Champ(lCombo, vChamp))
    End Function

    Public WriteOnly Property Set_Texte As String
        Set(vTexte As String)
            SP_Sélection(Function(vCombo) vCombo.ATexte = vTexte)
        End Set
    End Property

    ''' <summary>
    ''' Replaces the list; the choice stays when its text is still there.
    ''' </summary>
    Public WriteOnly Property Set_Combos As ClsCombos
        Set(vCombos As ClsCombos)
            Dim lTexte = Get_Texte()
            ACalcul = True
            V_Combo.BeginUpdate()
            V_Combo.Items.Clear()
            If vCombos IsNot Nothing Then V_Combo.Items.AddRange(vCombos.ToArray)
            V_Combo.EndUpdate()
            ACalcul = False
            Set_Texte = lTexte
        End Set
    End Property

    ''' <summary>
    ''' Fills the list (when vCombos is given) and chooses the one whose field vChamp is the value,
    ''' as origin.
    ''' </summary>
    Default Public WriteOnly Property Item(vDimension As ClsFormTaille, vCombos As ClsCombos, Optional vChamp As Integer = 1) As String
        Set(vTexte As String)
            If vCombos IsNot Nothing Then Set_Combos = vCombos
            SP_Sélection(Function(vCombo) SP_Champ(vCombo, vChamp) = vTexte)
            AOrigine = Get_Texte()
        End Set
    End Property

    Public WriteOnly Property Set_Org_Texte(vDimension As ClsFormTaille, vCombos As ClsCombos) As String
        Set(vTexte As String)
            Item(vDimension, vCombos) = vTexte
        End Set
    End Property

    ''' <summary>
    ''' Points the list at the first choice that starts with vTexte, without raising ChangeTexte.
    ''' </summary>
    Public Sub Commence(vTexte As String)
        If String.IsNullOrEmpty(vTexte) Then
            SP_Sélection(Function(vCombo) False)
        Else
            SP_Sélection(Function(vCombo) vCombo.ATexte.StartsWith(vTexte, StringComparison.CurrentCultureIgnoreCase))
        End If
    End Sub

    Public Function Modifier(Optional ByRef vModif As Boolean = False) As Boolean
        Dim lModifié = Get_Texte() <> AOrigine
        vModif = vModif OrElse lModifié
        Return lModifié
    End Function

    ''' <summary>
    ''' True when a choice other than the first, the empty one, is made.
    ''' </summary>
    Public Function Sélection() As Boolean
        Return V_Combo.SelectedIndex > 0
    End Function
#End Region

#Region "Supports"
    Private Shared Function SP_Champ(vCombo As ClsCombo, vChamp As Integer) As String
        Select Case vChamp
            Case 0 : Return vCombo.AIndex.ToString
            Case 2 : Return vCombo.AClef
            Case Else : Return vCombo.ATexte
        End Select
    End Function

    Private Sub SP_Sélection(vTest As Predicate(Of ClsCombo))
        ACalcul = True
        V_Combo.SelectedIndex = -1
        For lI = 0 To V_Combo.Items.Count - 1
            If vTest(DirectCast(V_Combo.Items(lI), ClsCombo)) Then
                V_Combo.SelectedIndex = lI
                Exit For
            End If
        Next
        ACalcul = False
    End Sub

    Private Sub SP_SelectedIndexChanged(sender As Object, e As EventArgs)
        If Not ACalcul Then RaiseEvent ChangeTexte()
    End Sub
#End Region

End Class
