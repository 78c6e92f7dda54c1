''' <summary>
''' A titled entry field. ValeurASCII filters what may be typed; the text given by an
''' initialisation is its origin, so the field knows whether it was modified. Only the user's
''' typing raises ChangeTexte.
''' </summary>
Friend Class UTexte
    Inherits UCadre

    Public Event ChangeTexte()

    Private ReadOnly V_Texte As New TextBox
    Private AASCII As EASCII
    ''' <summary>
    ''' This is the text the field started from. Modifier compares it with the trimmed text, so
    ''' adding or removing leading or trailing spaces alone is not a change.
    ''' </summary>
    Private AOrigine As String = String.Empty
    ''' <summary>
    ''' ACalcul is set while the code itself writes the text, so SP_TextChanged raises no
    ''' ChangeTexte for that write.
    ''' </summary>
    Private ACalcul As Boolean
    ''' <summary>
    ''' APrésent stays True until PrésentColor sets it to False, and while it is False the
    ''' background shows the waiting colour.
    ''' </summary>
    Private APrésent As Boolean = True
    Private AColorText As Boolean = True

    Public Sub New()
        SP_Saisie(V_Texte)
        AddHandler V_Texte.KeyPress, AddressOf SP_KeyPress
        AddHandler V_Texte.TextChanged, AddressOf SP_TextChanged
    End Sub

#Region "Valeurs du concepteur"
    Public Property ValeurASCII As EASCII
        Get
            Return AASCII
        End Get
        Set(vASCII As EASCII)
            AASCII = vASCII
            ' Fixe makes the field read-only and removes it from the tab order; SPC_Filtre also
            ' refuses every typed character for it.
            V_Texte.ReadOnly = vASCII = EASCII.Fixe
            V_Texte.TabStop = vASCII <> EASCII.Fixe
            SP_Couleur()
        End Set
    End Property

    Public Property ValeurLengthMax As Integer
        Get
            Return V_Texte.MaxLength
        End Get
        Set(vLongueur As Integer)
            V_Texte.MaxLength = vLongueur
        End Set
    End Property

    Public Property ValeurTextAlign As HorizontalAlignment
        Get
            Return V_Texte.TextAlign
        End Get
        Set(vAlign As HorizontalAlignment)
            V_Texte.TextAlign = vAlign
        End Set
    End Property
#End Region

#Region "Valeurs"
    Public WriteOnly Property Texte_Initialisation As String
        Set(vTexte As String)
            SP_Texte(vTexte)
            ' The order matters: the text is written first and then taken as the origin, so the
            ' field starts unmodified.
            Origine()
        End Set
    End Property

    Public WriteOnly Property Nombre_Initialisation As Integer
        Set(vNombre As Integer)
            Texte_Initialisation = vNombre.ToString
        End Set
    End Property

    Public WriteOnly Property Set_Texte As String
        Set(vTexte As String)
            ' Unlike the initialisations, these setters keep the old origin, so the new text can
            ' show as modified.
            SP_Texte(vTexte)
        End Set
    End Property

    Public WriteOnly Property Set_Nombre As Integer
        Set(vNombre As Integer)
            SP_Texte(vNombre.ToString)
        End Set
    End Property

    Public WriteOnly Property Set_Date As Date
        Set(vDate As Date)
            SP_Texte(vDate.ToString(CDateLong))
        End Set
    End Property

    Public Function Get_Texte() As String
        ' The text is trimmed, so a field holding only spaces reads as empty and Présent is False.
        Return V_Texte.Text.Trim
    End Function

    Public Function Get_Nombre() As Integer
        Return SPC_ConvInteger(Get_Texte)
    End Function

    Public ReadOnly Property Présent As Boolean
        Get
            Return Get_Texte.Length <> 0
        End Get
    End Property

    ''' <summary>
    ''' True when the text differs from its origin; vModif also becomes True then.
    ''' </summary>
    Public Function Modifier(Optional ByRef vModif As Boolean = False) As Boolean
        ' vModif is only ever raised and never lowered, so one flag can collect the result of
        ' several fields.
        Dim lModifié = Get_Texte() <> AOrigine
        vModif = vModif OrElse lModifié
        Return lModifié
    End Function

    Public Sub PrésentModifier(ByRef vPrésent As Boolean, ByRef vModif As Boolean)
        ' vPrésent likewise can only fall, so one empty field leaves it False for the whole group.
        vPrésent = vPrésent AndAlso Présent
        Modifier(vModif)
        SP_Couleur()
    End Sub

    ''' <summary>
    ''' Shows the field as waiting for a value while vPrésent is False.
    ''' </summary>
    Public Sub PrésentColor(vPrésent As Boolean)
        APrésent = vPrésent
        SP_Couleur()
    End Sub

    ''' <summary>
    ''' False writes the text in red, as a value that is refused.
    ''' </summary>
    Public WriteOnly Property Set_ColorText As Boolean
        Set(vValide As Boolean)
            AColorText = vValide
            ' The flag is kept apart from the colour so that Get_ColorText can report whether the
            ' value was refused.
            V_Texte.ForeColor = If(vValide, SystemColors.WindowText, Color.Red)
        End Set
    End Property

    Public Function Get_ColorText() As Boolean
        Return AColorText
    End Function

    ''' <summary>
    ''' The current text becomes the origin.
    ''' </summary>
    Public Sub Origine()
        AOrigine = Get_Texte()
        SP_Couleur()
    End Sub

    Public Sub Clear()
        Texte_Initialisation = String.Empty
    End Sub

    Public Shadows WriteOnly Property BackColor As KnownColor
        Set(vCouleur As KnownColor)
            ' This colour lasts only until the next change of text, origin, filter or presence,
            ' because SP_Couleur then overwrites it.
            V_Texte.BackColor = Color.FromKnownColor(vCouleur)
        End Set
    End Property
#End Region

#Region "Supports"
    Private Sub SP_Texte(vTexte As String)
        ' ACalcul covers only the assignment itself; the colour is then updated for the new text.
        ACalcul = True
        V_Texte.Text = vTexte
        ACalcul = False
        SP_Couleur()
    End Sub

    Private Sub SP_Couleur()
        Dim lCouleur As KnownColor
        ' The colours follow an order of precedence: Fixe first, then waiting for a value, then
        ' modified, then the plain text colour. A fixed field therefore never shows as modified.
        If AASCII = EASCII.Fixe Then
            lCouleur = KnControl
        ElseIf Not APrésent Then
            lCouleur = KnAttente
        ElseIf Modifier() Then
            lCouleur = KnModifié
        Else
            lCouleur = KnTexte
        End If
        V_Texte.BackColor = Color.FromKnownColor(lCouleur)
    End Sub

    Private Sub SP_TextChanged(sender As Object, e As EventArgs)
        If ACalcul Then Return
        SP_Couleur()
        RaiseEvent ChangeTexte()
    End Sub

    Private Sub SP_KeyPress(sender As Object, e As KeyPressEventArgs)
        ' Control characters such as Backspace pass without filtering, so the field can still be
        ' edited.
        If Char.IsControl(e.KeyChar) Then Return
        Dim lCaractère = SPC_Filtre(AASCII, e.KeyChar)
        ' NullChar means the filter refused the key, and Handled drops it; otherwise the
        ' character, possibly with its case changed, replaces the key typed.
        If lCaractère = ControlChars.NullChar Then
            e.Handled = True
        Else
            e.KeyChar = lCaractère
        End If
    End Sub

    ''' <summary>
    ''' The character that the filter lets through, changed to its case when the filter asks it;
    ''' NullChar when it is refused.
    ''' </summary>
    Public Shared Function SPC_Filtre(vASCII As EASCII, vCaractère As Char) As Char
        ' Char.IsLetter accepts any Unicode letter, so accented letters count, and space, hyphen
        ' and apostrophe are treated as letters too.
        Dim lLettre = Char.IsLetter(vCaractère) OrElse " -'".Contains(vCaractère)
        Dim lChiffre = Char.IsDigit(vCaractère)
        Dim lAccepté As Boolean
        Select Case vASCII
            Case EASCII.Fixe
                lAccepté = False
            Case EASCII.AlphaMaj
                lAccepté = lLettre
            Case EASCII.AlphaNum, EASCII.AlphaNumMaj
                lAccepté = lLettre OrElse lChiffre
            Case EASCII.PlusMoins
                lAccepté = lChiffre OrElse "+-".Contains(vCaractère)
            Case EASCII.Numérique
                lAccepté = lChiffre
            Case EASCII.Monétaire, EASCII.Décimal, EASCII.Km
                lAccepté = lChiffre OrElse ",.-".Contains(vCaractère)
            Case EASCII.Hexa
                ' Uri.IsHexDigit accepts 0-9, a-f and A-F, and the second Select then upper-cases
                ' them, so 'f' becomes 'F'.
                lAccepté = Uri.IsHexDigit(vCaractère)
            Case EASCII.FormatDate
                lAccepté = lChiffre OrElse vCaractère = "/"c
            Case EASCII.FormatHeure
                lAccepté = lChiffre OrElse vCaractère = ":"c
            ' Filters not listed here, Majuscule and Minuscule among them, accept every character
            ' and only have its case changed below.
            Case Else
                lAccepté = True
        End Select
        If Not lAccepté Then Return ControlChars.NullChar
        Select Case vASCII
            ' For AlphaNumMaj, for example, 'é' passes as a letter and comes back as 'É'.
            Case EASCII.AlphaMaj, EASCII.AlphaNumMaj, EASCII.Majuscule, EASCII.Hexa
                Return Char.ToUpper(vCaractère)
            Case EASCII.Minuscule
                Return Char.ToLower(vCaractère)
            Case Else
                Return vCaractère
        End Select
    End Function
#End Region

End Class
