''' <summary>
''' Declares the program's enumerations and, for many of them, a sealed ClsEnumération subclass that
''' registers each member with its texts. Each subclass constructor passes one member to the base
''' constructor and then calls Add for every member; ClsEFonts registers a font object instead of
''' text. One instance of each subclass is created as a module field, so all code reads the same
''' tables. ClsEFonts hands out each member's Font and line height through its Font and FontHeight
''' functions.
''' </summary>
Module ModEnumération

    ''' <summary>
    ''' These are built once, when the module's fields are initialized. Nothing here replaces or
    ''' disposes them, so CEFonts keeps its Font objects for the life of the program.
    ''' </summary>
    Public CESaison As New ClsESaison
    Public CEConférence As New ClsEConférence
    Public CECatégorie As New ClsECatégorie
    Public CENiveau As New ClsENiveau
    Public CENbSalle As New ClsENbSalle
    Public CENbTerrain As New ClsENbTerrain
    Public CENbPoule As New ClsENbPoule
    Public CETerrain As New ClsETerrain
    Public CERang As New ClsERang
    Public CEComposition As New ClsEComposition
    Public CEFonts As New ClsEFonts

    Public Enum ECadre

        Sans
        Vertical
        Vertical05
        Tout
        Tout05

    End Enum

    Public Enum ECouleurs

        Arrière_Plan
        Défilement_Fond
        Défilement_Ecriture
        Grille_Cadre
        Sélection_Fond
        Sélection_Ecriture
        Grille_Fond
        Grille_Ecriture

    End Enum

    ''' <summary>
    ''' Names and values part ways from Height10 on: Height10 is -6 and each later member is one
    ''' lower, ending with Height15 at -11.
    ''' </summary>
    Public Enum EDelta

        Height0 = 0
        Height2 = -2
        Height3 = -3
        Height4 = -4
        Height5 = -5
        Height10 = -6
        Height11 = -7
        Height12 = -8
        Height13 = -9
        Height14 = -10
        Height15 = -11

    End Enum

    Public Enum EASCII

        Tous
        AlphaMaj
        AlphaNum
        AlphaNumMaj
        PlusMoins
        Numérique
        Monétaire
        Décimal
        Hexa
        Km
        Majuscule
        Minuscule
        FormatDate
        FormatHeure
        Fixe

    End Enum

    Public Enum EChoixNom

        Nom
        Abrégé
        Ville

    End Enum

    Public Enum ECSMSexe

        Masculin
        Féminin

    End Enum

    Public Enum EFenêtre

        Préparation
        Inscription

    End Enum

    Public Enum EFond

        GrisClair
        GrisFoncé
        Sans

    End Enum

    Public Enum EFonts

        Font05
        Font06
        Font07
        Font07E
        Font08P
        Font08E
        Font08
        Font08B
        Font09
        Font09B
        Font09E
        Font10
        Font10B
        Font10BS
        Font10E
        Font10EB
        Font10EBS
        Font10EI
        Font11
        Font11B
        Font11BS
        Font11I
        Font11E
        Font11EB
        Font12
        Font12B
        Font12BS
        Font12BI
        Font14
        Font14B
        Font16
        Font16B
        Font17
        Font18
        Font18B
        Font20I
        Font24
        Font24B
        Font28
        Font28I
        Font28B
        Font28BI
        Font34
        Font34B
        Font34BI
        Font36
        Font36B
        Font36BI

    End Enum

    Public Enum EPosition

        sans_modif = -1
        Suite = -2
        Fin = -3

    End Enum

    ''' <summary>
    ''' Values run from 0 for Libre to 11 for Hors_du_terrain in declaration order, the same order
    ''' ClsEComposition adds them.
    ''' </summary>
    Public Enum EComposition

        Libre
        Masculin
        Masculin_sélecté
        Masculin_pointé
        Mixte
        Mixte_sélecté
        Mixte_pointé
        Féminin
        Féminin_sélecté
        Féminin_pointé
        Déjà_occupé
        Hors_du_terrain

    End Enum

    Public Enum EConférence

        Ouest
        Nord
        Est
        Sud

    End Enum

    Public Enum ESaison

        Automne
        Hiver
        Printemps
        Eté

    End Enum

    Public Enum ECatégorie

        U11
        U9
        U7

    End Enum

    Public Enum ENiveau

        Confirmé
        Moyen
        Débutant

    End Enum

    ''' <summary>
    ''' Starts at 1 so each member's value is the number in its name, _1 = 1 through _4 = 4.
    ''' ENbTerrain and ENbPoule below do the same from 3 and from 5.
    ''' </summary>
    Public Enum ESalle

        _1 = 1
        _2
        _3
        _4

    End Enum

    Public Enum ENbTerrain

        _3 = 3
        _4
        _5
        _6
        _7
        _8
        _9
        _10

    End Enum

    Public Enum ENbPoule

        _5 = 5
        _6
        _7
        _8
        _9
        _10

    End Enum

    ''' <summary>
    ''' Sans takes 0, so A is 1 and J is 10. ERang follows the same pattern, with _1 = 1.
    ''' </summary>
    Public Enum ETerrain

        Sans
        A
        B
        C
        D
        E
        F
        G
        H
        I
        J

    End Enum

    Public Enum ERang

        Sans
        _1
        _2
        _3
        _4
        _5
        _6
        _7
        _8
        _9
        _10

    End Enum

    Public Enum ELogo

        E_Logo_JALMELIA
        E_Logo_Crédit_Mutuel
        E_Logo_Décathlon
        E_Logo_FFBB_78
        E_Logo_Esprit_Sportif_Partagé
        E_Logo_Ministere
        E_Logo_Conseil_Départemental
        E_Logo_FFBB_baseline

    End Enum

    Public Enum ELogoSens

        Horizontal
        Vertical

    End Enum

    Public Enum ELogoTransparent

        Non
        Oui

    End Enum

    ''' <summary>
    ''' Each value is a distinct power of two, so values combine with Or and are tested with And.
    ''' Normal is 0, so an And test can never detect it. Each setting and its Jamais counterpart are
    ''' separate bits, so both can be set at once.
    ''' </summary>
    Public Enum EFormatPage

        Normal = &H0
        Landscape = &H1
        Simplex = &H2
        Entête = &H4
        EntêteJamais = &H8
        Pied = &H10
        PiedJamais = &H20
        Numéro = &H40
        NuméroJamais = &H80
        Jour = &H100
        JourJamais = &H200
        Heure = &H400
        HeureJamais = &H800

    End Enum

    Public Enum EImprime

        Position
        Bottom
        Interligne
        Ligne
        Cadre
        Horizontale
        Verticale
        LineHorizontale
        LineVerticale
        LineCroix
        TexteVerticale
        Image
        BitMap
        Graphique
        Dessin

    End Enum

    ''' <summary>
    ''' Every subclass below has this shape: a member is given to the base constructor, then Add
    ''' pairs each enum member with its label in declaration order.
    ''' </summary>
    NotInheritable Class ClsESaison
        Inherits ClsEnumération(Of ESaison)
        Public Sub New()
            MyBase.New(ESaison.Automne)
            Add(ESaison.Automne, "Automne")
            Add(ESaison.Hiver, "Hiver")
            Add(ESaison.Printemps, "Printemps")
            Add(ESaison.Eté, "Eté")
        End Sub
    End Class

    NotInheritable Class ClsEConférence
        Inherits ClsEnumération(Of EConférence)
        Public Sub New()
            ' The base constructor gets Nord although Ouest is added first, so the value passed to
            ' MyBase.New need not be the first entry.
            MyBase.New(EConférence.Nord)
            Add(EConférence.Ouest, "Ouest")
            Add(EConférence.Nord, "Nord")
            Add(EConférence.Est, "Est")
            Add(EConférence.Sud, "Sud")
        End Sub
    End Class

    NotInheritable Class ClsECatégorie
        Inherits ClsEnumération(Of ECatégorie)
        Public Sub New()
            MyBase.new(ECatégorie.U11)
            Add(ECatégorie.U11, "U11")
            Add(ECatégorie.U9, "U9")
            Add(ECatégorie.U7, "U7")
        End Sub
    End Class

    NotInheritable Class ClsENiveau
        Inherits ClsEnumération(Of ENiveau)
        Public Sub New()
            MyBase.new(ENiveau.Moyen)
            Add(ENiveau.Confirmé, "Confirmé")
            Add(ENiveau.Moyen, "Moyen")
            Add(ENiveau.Débutant, "Débutant")
        End Sub
    End Class

    NotInheritable Class ClsENbSalle
        Inherits ClsEnumération(Of ESalle)
        Public Sub New()
            ' Each Add here takes two strings. Only _3 differs, pairing "3" with "extérieur" where
            ' the others repeat the number.
            MyBase.new(ESalle._1)
            Add(ESalle._1, "1", "1")
            Add(ESalle._2, "2", "2")
            Add(ESalle._3, "3", "extérieur")
            Add(ESalle._4, "4", "4")
        End Sub
    End Class

    NotInheritable Class ClsENbTerrain
        Inherits ClsEnumération(Of ENbTerrain)
        Public Sub New()
            ' _6 passes the value 6, which is the fourth member because the list starts at _3.
            MyBase.new(ENbTerrain._6)
            Add(ENbTerrain._3, "3")
            Add(ENbTerrain._4, "4")
            Add(ENbTerrain._5, "5")
            Add(ENbTerrain._6, "6")
            Add(ENbTerrain._7, "7")
            Add(ENbTerrain._8, "8")
            Add(ENbTerrain._9, "9")
            Add(ENbTerrain._10, "10")
        End Sub
    End Class

    NotInheritable Class ClsENbPoule
        Inherits ClsEnumération(Of ENbPoule)
        Public Sub New()
            MyBase.new(ENbPoule._6)
            Add(ENbPoule._5, "5")
            Add(ENbPoule._6, "6")
            Add(ENbPoule._7, "7")
            Add(ENbPoule._8, "8")
            Add(ENbPoule._9, "9")
            Add(ENbPoule._10, "10")
        End Sub
    End Class

    NotInheritable Class ClsETerrain
        Inherits ClsEnumération(Of ETerrain)
        Public Sub New()
            MyBase.New(ETerrain.Sans)
            ' Sans is registered with an empty label and no extra texts, unlike the lettered
            ' members.
            Add(ETerrain.Sans, String.Empty)
            ' The four strings after the label follow a rule. The first repeats the letter, and
            ' each next one is six places further along an alphabet without O and Q, wrapping
            ' after Z. So A gives A, G, M, U and J gives J, R, X, D.
            Add(ETerrain.A, "A", "A", "G", "M", "U")
            Add(ETerrain.B, "B", "B", "H", "N", "V")
            Add(ETerrain.C, "C", "C", "I", "P", "W")
            Add(ETerrain.D, "D", "D", "J", "R", "X")
            Add(ETerrain.E, "E", "E", "K", "S", "Y")
            Add(ETerrain.F, "F", "F", "L", "T", "Z")
            Add(ETerrain.G, "G", "G", "M", "U", "A")
            Add(ETerrain.H, "H", "H", "N", "V", "B")
            Add(ETerrain.I, "I", "I", "P", "W", "C")
            Add(ETerrain.J, "J", "J", "R", "X", "D")
        End Sub
    End Class

    NotInheritable Class ClsERang
        Inherits ClsEnumération(Of ERang)
        Public Sub New()
            MyBase.New(ERang.Sans)
            ' Sans gets an empty string, so it is the only ERang entry without a digit.
            Add(ERang.Sans, String.Empty)
            Add(ERang._1, "1")
            Add(ERang._2, "2")
            Add(ERang._3, "3")
            Add(ERang._4, "4")
            Add(ERang._5, "5")
            Add(ERang._6, "6")
            Add(ERang._7, "7")
            Add(ERang._8, "8")
            Add(ERang._9, "9")
            Add(ERang._10, "10")
        End Sub
    End Class

    NotInheritable Class ClsEComposition
        Inherits ClsEnumération(Of EComposition)
        Public Sub New()
            MyBase.New(EComposition.Libre)
            ' The second string is not unique: the three sélecté members share "sélecté" and the
            ' three pointé members share "pointé", so that text alone cannot identify a member.
            Add(EComposition.Libre, "Libre", "Libre")
            Add(EComposition.Masculin, "Masculin", "Masculin")
            Add(EComposition.Masculin_sélecté, "Masculin sélecté", "sélecté")
            Add(EComposition.Masculin_pointé, "Masculin pointé", "pointé")
            Add(EComposition.Mixte, "Mixte", "Mixte")
            Add(EComposition.Mixte_sélecté, "Mixte sélecté", "sélecté")
            Add(EComposition.Mixte_pointé, "Mixte pointé", "pointé")
            Add(EComposition.Féminin, "Féminin", "Féminin")
            Add(EComposition.Féminin_sélecté, "Féminin sélecté", "sélecté")
            Add(EComposition.Féminin_pointé, "Féminin pointé", "pointé")
            Add(EComposition.Déjà_occupé, "Déjà occupé", "occupé")
            Add(EComposition.Hors_du_terrain, "Hors du terrain", "Hors")
        End Sub
    End Class

    NotInheritable Class ClsEFonts
        Inherits ClsEnumération(Of EFonts)
        Public Sub New()
            ' Each entry wraps a CArial font of the given size and style together with a separate
            ' integer height. Names round the size, so Font10 is 9.75 with height 21. An E variant
            ' can differ in both values: Font10E is 10.75 with height 17.
            MyBase.New(EFonts.Font10)
            Add(EFonts.Font05, New ClsImprimeFont(5.25, 13))
            Add(EFonts.Font06, New ClsImprimeFont(6, 13))
            Add(EFonts.Font07, New ClsImprimeFont(7, 13))
            Add(EFonts.Font07E, New ClsImprimeFont(7, 11))
            Add(EFonts.Font08P, New ClsImprimeFont(8, 13))
            Add(EFonts.Font08E, New ClsImprimeFont(7.75, 16))
            Add(EFonts.Font08, New ClsImprimeFont(8.25, 16))
            Add(EFonts.Font08B, New ClsImprimeFont(8.25, 16, FontStyle.Bold))
            Add(EFonts.Font09, New ClsImprimeFont(9.00, 18))
            Add(EFonts.Font09B, New ClsImprimeFont(9.00, 18, FontStyle.Bold))
            Add(EFonts.Font09E, New ClsImprimeFont(8.65, 16))
            Add(EFonts.Font10, New ClsImprimeFont(9.75, 21))
            Add(EFonts.Font10B, New ClsImprimeFont(9.75, 21, FontStyle.Bold))
            Add(EFonts.Font10BS, New ClsImprimeFont(9.75, 21, FontStyle.Bold Or FontStyle.Underline))
            Add(EFonts.Font10E, New ClsImprimeFont(10.75, 17))
            Add(EFonts.Font10EB, New ClsImprimeFont(10.75, 17, FontStyle.Bold))
            Add(EFonts.Font10EBS, New ClsImprimeFont(10.75, 17, FontStyle.Bold Or FontStyle.Underline))
            Add(EFonts.Font10EI, New ClsImprimeFont(10.75, 17, FontStyle.Italic))
            Add(EFonts.Font11, New ClsImprimeFont(11.25, 22))
            Add(EFonts.Font11B, New ClsImprimeFont(11.25, 22, FontStyle.Bold))
            Add(EFonts.Font11BS, New ClsImprimeFont(11.25, 22, FontStyle.Bold Or FontStyle.Underline))
            Add(EFonts.Font11I, New ClsImprimeFont(11.25, 22, FontStyle.Italic))
            Add(EFonts.Font11E, New ClsImprimeFont(11.25, 17))
            Add(EFonts.Font11EB, New ClsImprimeFont(11.25, 17, FontStyle.Bold))
            Add(EFonts.Font12, New ClsImprimeFont(12.00, 22))
            Add(EFonts.Font12B, New ClsImprimeFont(12.00, 22, FontStyle.Bold))
            Add(EFonts.Font12BS, New ClsImprimeFont(12.00, 22, FontStyle.Bold Or FontStyle.Underline))
            Add(EFonts.Font12BI, New ClsImprimeFont(12.00, 22, FontStyle.Bold Or FontStyle.Italic))
            Add(EFonts.Font14, New ClsImprimeFont(14.25, 26))
            Add(EFonts.Font14B, New ClsImprimeFont(14.25, 26, FontStyle.Bold))
            Add(EFonts.Font16, New ClsImprimeFont(15.75, 28))
            Add(EFonts.Font16B, New ClsImprimeFont(15.75, 28, FontStyle.Bold))
            Add(EFonts.Font17, New ClsImprimeFont(17, 28))
            Add(EFonts.Font18, New ClsImprimeFont(18, 32))
            Add(EFonts.Font18B, New ClsImprimeFont(18, 32, FontStyle.Bold))
            Add(EFonts.Font20I, New ClsImprimeFont(20, 32, FontStyle.Italic))
            Add(EFonts.Font24, New ClsImprimeFont(24, 44))
            Add(EFonts.Font24B, New ClsImprimeFont(24, 44, FontStyle.Bold))
            Add(EFonts.Font28, New ClsImprimeFont(27.75, 49))
            Add(EFonts.Font28I, New ClsImprimeFont(27.75, 49, FontStyle.Italic))
            Add(EFonts.Font28B, New ClsImprimeFont(27.75, 49, FontStyle.Bold))
            Add(EFonts.Font28BI, New ClsImprimeFont(27.75, 49, FontStyle.Bold Or FontStyle.Italic))
            Add(EFonts.Font34, New ClsImprimeFont(34, 62))
            Add(EFonts.Font34B, New ClsImprimeFont(34, 62, FontStyle.Bold))
            Add(EFonts.Font34BI, New ClsImprimeFont(34, 62, FontStyle.Bold Or FontStyle.Italic))
            Add(EFonts.Font36, New ClsImprimeFont(36, 62))
            Add(EFonts.Font36B, New ClsImprimeFont(36, 62, FontStyle.Bold))
            Add(EFonts.Font36BI, New ClsImprimeFont(36, 62, FontStyle.Bold Or FontStyle.Italic))
        End Sub
        ''' <summary>
        ''' Casts the object EObject returns for vEFont to ClsImprimeFont and returns its stored
        ''' Font itself, not a copy. Every call for that member gets the same instance, so disposing
        ''' it would leave later callers with a disposed Font.
        ''' </summary>
        Public Function Font(vEFont As EFonts) As Font
            Return CType(EObject(vEFont),
                         ClsImprimeFont).AFont
        End Function
        ''' <summary>
        ''' Returns the height stored beside the font in the constructor table, not one measured
        ''' from the Font. Changing a size in that table leaves this value unchanged.
        ''' </summary>
        Public Function FontHeight(vEFont As EFonts) As Integer
            Return CType(EObject(vEFont),
                         ClsImprimeFont).AFontHeight
        End Function
        ''' <summary>
        ''' Private, so outside code reaches a font only through Font and FontHeight.
        ''' </summary>
        Private Class ClsImprimeFont
            Implements IDisposable
            ''' <summary>
            ''' Not ReadOnly because Dispose sets it to Nothing; after disposal, Font returns
            ''' Nothing for this member.
            ''' </summary>
            Public AFont As Font
            Public ReadOnly AFontHeight As Integer
            Public Sub New(emSize As Single,
                           vHeight As Integer,
                           Optional vFontStyle As FontStyle = FontStyle.Regular)
                ' No GraphicsUnit is passed, so emSize is taken in points.
                AFont = New Font(CArial,
                                 emSize,
                                 vFontStyle)
                AFontHeight = vHeight
            End Sub
            Public Sub Dispose() Implements IDisposable.Dispose
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub
            ''' <summary>
            ''' When disposing is False it exits at once, so the Font is released only through the
            ''' public Dispose. The Nothing check makes a second call do nothing.
            ''' </summary>
            Protected Overridable Sub Dispose(disposing As Boolean)
                If Not disposing Then Exit Sub
                If AFont Is Nothing Then Exit Sub
                AFont.Dispose()
                AFont = Nothing
            End Sub
        End Class
    End Class

End Module
