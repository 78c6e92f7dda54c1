Imports System.Drawing.Drawing2D
Imports System.Drawing.Text

''' <summary>
''' Module members are shared and reachable project-wide without qualification, so each value below
''' is one global copy. Fields without initializers hold Nothing, zero or their type's default until
''' other code assigns them.
''' </summary>
Module ModTables

#Region " Constantes "
	''' <summary>
	''' Character codes stored as Integer, not Char; ChrW(13) followed by ChrW(10) is the Windows
	''' line ending, with CR before LF.
	''' </summary>
	Public Const CLF As Integer = 10                   ' Line Feed
	Public Const CCR As Integer = 13                   ' Retour Chariot
	''' <summary>
	''' Outermost separator; in the default tables it splits entries of the form key=value.
	''' </summary>
	Public Const SEP0 As String = "¤"
	''' <summary>
	''' Separators nest from SEP0 inward, then SEP1, then SEP2. In CDRencontres, splitting on SEP0
	''' yields "5=1²2¹3²4...", splitting the part after "=" on SEP1 yields "1²2", and splitting that
	''' on SEP2 yields teams 1 and 2. Splitting in a different order leaves inner separators inside
	''' the pieces.
	''' </summary>
	Public Const SEP1 As String = "¹"             'S̄eparateurs Lignes 
	Public Const SEP2 As String = "²"             'S̄eparateurs Sous Ligne 
	Public Const SEP3 As String = "³"             'S̄eparateurs Sous Ligne 
	''' <summary>
	''' Unlike the accented separators above, "|" and "~" are ordinary keyboard characters, so text
	''' stored between them must not contain them or it will split at that point; "|" also occurs
	''' inside CFiles.
	''' </summary>
	Public Const SEP4 As String = "|"                  'S̄eparateurs Sous Ligne
	Public Const SEP5 As String = "¦"             'S̄eparateurs Sous Ligne
	Public Const SEP6 As String = "~"             'S̄eparateurs de Nomes 

	''' <summary>
	''' Kept as KnownColor rather than Color. ControlText, WindowText, Control, Window and Info are
	''' system colors that follow the Windows theme, while Lavender, Wheat, White, Black and
	''' Transparent are fixed.
	''' </summary>
	Public Const KnControlTexte As KnownColor = KnownColor.ControlText
	Public Const KnTransparent As KnownColor = KnownColor.Transparent
	Public Const KnWindowTexte As KnownColor = KnownColor.WindowText
	Public Const KnModifié As KnownColor = KnownColor.Lavender
	Public Const KnControl As KnownColor = KnownColor.Control
	Public Const KnAttente As KnownColor = KnownColor.Wheat
	Public Const KnTexte As KnownColor = KnownColor.Window
	Public Const KnBlanc As KnownColor = KnownColor.White
	Public Const KnNoir As KnownColor = KnownColor.Black
	Public Const KnInfo As KnownColor = KnownColor.Info

	''' <summary>
	''' Plain limits with no checks here; in VB, Dim a(CTerrainMax) declares indexes 0 to 10, which
	''' is 11 slots for a limit of 10.
	''' </summary>
	Public Const CSalleMax As Integer = 4
	Public Const CTerrainMax As Integer = 10
	Public Const CRangMax As Integer = 10
	Public Const CNomMax As Integer = 400
	Public Const CGridRow As Integer = 2
	Public Const CGridRowLig As Integer = 19
	Public Const CGridCol As Integer = 3
	Public Const CGridColHead As Integer = 21
	Public Const CGridScrool As Integer = 17

#End Region

#Region " Constantes "
	''' <summary>
	''' Declared without values, so they are Nothing until assigned.
	''' </summary>
	Public CFVersion As String
	Public CLVersion As String
	Public CCVersion As String
	'-------------------------------------------------------------------------------------------------------------------------------------
	Public CChangement As Boolean
	''' <summary>
	''' The Booleans start False and CTextInfo starts as Nothing, so any call through CTextInfo
	''' fails until a culture's TextInfo is assigned.
	''' </summary>
	Public CTest As Boolean
	Public CTextInfo As Globalization.TextInfo
	Public Sortie_Debugger As Boolean
	'-------------------------------------------------------------------------------------------------------------------------------------
	Public CArial As String = "Arial"
	''' <summary>
	''' The Font and Pen hold GDI+ handles, are created once when the module is initialized, and are
	''' shared by all callers; disposing either from one caller leaves it unusable for every later
	''' drawing.
	''' </summary>
	Public CFontArial As New Font(CArial, 9.75F)
	Public CPen As New Pen(Color.Black, 1)
	''' <summary>
	''' All three formats copy GenericTypographic, which drops the default padding, centre text
	''' vertically and trim at a character boundary when it overflows. They differ only in
	''' horizontal Alignment: Near, Center or Far, which is left, centre and right for left-to-right
	''' text.
	''' </summary>
	Public CFormatGauche As New StringFormat(StringFormat.GenericTypographic) With {.LineAlignment = StringAlignment.Center, .Trimming = StringTrimming.Character, .Alignment = StringAlignment.Near}
	Public CFormatCenter As New StringFormat(StringFormat.GenericTypographic) With {.LineAlignment = StringAlignment.Center, .Trimming = StringTrimming.Character, .Alignment = StringAlignment.Center}
	Public CFormatDroite As New StringFormat(StringFormat.GenericTypographic) With {.LineAlignment = StringAlignment.Center, .Trimming = StringTrimming.Character, .Alignment = StringAlignment.Far}
	'-------------------------------------------------------------------------------------------------------------------------------------
	Public CValide As String = "#"                     '" Validé " 
	''' <summary>
	''' Each currency comes as a short symbol and a full word: CEuro with CTEuro, and CFranc with
	''' CTFranc.
	''' </summary>
	Public CEuro As String = "€"
	Public CTEuro As String = "Euro"
	Public CFranc As String = "Frs"
	Public CTFranc As String = "Franc"
	Public CCentime As String = "Centime"
	Public TDouble() As Byte = {196, 2, 197, 2}
	Public CAjouter As String = " [ --- ] "            '" Ajouter " 
	'-------------------------------------------------------------------------------------------------------------------------------------
	Public CDateFichier As String = "dd-MM-yy"
	Public CDateFichierLong As String = "yyyy-MM-dd"
	''' <summary>
	''' HH is the 24-hour clock, from 00 to 23; hh would give 12-hour values.
	''' </summary>
	Public CDateHeure As String = "HH:mm"
	Public CDateCourt As String = "dd/MM/yy"
	Public CDateLong As String = "dd/MM/yyyy"
	Public CDateJour As String = "ddd dd/MM/yyyy"
	''' <summary>
	''' dddd and MMMM give full day and month names in the current culture, and a single d writes
	''' the day without a leading zero.
	''' </summary>
	Public CDateJourLong As String = "dddd d MMMM yyyy"
	Public CDateLongHeure As String = "dd/MM/yyyy HH:mm"
	Public CDateJourHeure As String = "dddd dd/MM/yyyy HH:mm:ss"
	'-------------------------------------------------------------------------------------------------------------------------------------
	Public CTitreComité As String = "Association Sportive Exemple"
	''' <summary>
	''' Lines are split by SEP1.
	''' </summary>
	Public CAdresseComité As String = "1 Allée des Exemples - 00000 Villexemple¹Tél. : +33 (0) _ __ __ __ __ // E-mail : contact@association.example¹N° SIRET 000 000 000 00000 Code NACE 9312Z"
	''' <summary>
	''' Loaded from My.Resources when the module is initialized, which happens the first time any of
	''' its members is used.
	''' </summary>
	Public CIcon As Icon = My.Resources.I_Icon
	''' <summary>
	''' Eight RRGGBB values split by SEP1.
	''' </summary>
	Public CColors As String = "000000¹000000¹FFFFFF¹000080¹FFA500¹000000¹0000CD¹FFFFFF"
	Public CNomInconnus As String = "team "

	''' <summary>
	''' Keys 0 to 9, each followed by names split by SEP1. Key 8 has one name and key 9 has none.
	''' </summary>
	Public CDNoms As String = "0=flamants¹gorilles¹chimpanzés¹vautours¹serpents¹crocodiles¹guépards¹lynx¹gibbons¹requins¤1=espadons¹tigres¹lions¹pumas¹aigles¹faucons¹" &
														"lièvres¹busards¹taureaux¹éperviers¤2=abeilles¹albatros¹anguilles¹antilopes¹belettes¹fourmis¹caribous¹castors¹chatons¹cigales¤3=crevettes¹" &
														"criquets¹dauphins¹écureuils¹coccinelles¹biches¹furets¹gazelles¹gerboises¹girafes¤4=hérissons¹hermines¹hirondelles¹kangourous¹kiwis¹" &
														"agneaux¹lapins¹araignées¹lionceaux¹loups¤5=marmottes¹marsouins¹corbeaux¹otaries¹ouistitis¹oursons¹pandas¹phoques¹rainettes¹" &
														"renards¤6=goélands¹pingouins¹chamois¹grenouilles¹libellules¹guêpes¹sauterelles¹papillons¹cormorans¹cygnes¤7=mésanges¹moineaux¹cigognes¹" &
														"canaris¹rossignols¹grives¹merles¹perdrix¹mouettes¹pigeons¤8=ours¤9="
	''' <summary>
	''' Keyed by team count; pairs are split by SEP1 and the two teams by SEP2, numbered from 1.
	''' Five teams give 10 pairs, every pair once.
	''' </summary>
	Public CDRencontres As String = "5=1²2¹3²4¹2²5¹1²4¹5²3¹4²2¹3²1¹4²5¹2²3¹5²1¤" &
	 																"6=1²2¹3²4¹5²6¹1²3¹2²5¹4²6¹5²1¹6²3¹4²2¹6²1¹4²5¹2²3¹1²4¹2²6¹3²5¤" &
	 																"7=1²2¹3²4¹5²6¹1²7¹2²3¹4²5¹6²7¹3²1¹5²2¹4²7¹6²1¹5²3¹7²2¹6²4¹1²5¹7²3¹2²6¹4²1¹7²5¹3²6¹2²4¤" &
	 																"8=1²2¹3²4¹5²6¹7²8¹1²3¹2²5¹4²7¹6²8¹1²5¹3²7¹8²2¹4²6¹7²1¹5²8¹3²6¹2²4¹8²1¹6²7¹4²5¹2²3¹6²1¹4²8¹7²2¹3²5¹1²4¹2²6¹8²3¹5²7¤" &
	 																"9=1²2¹3²4¹5²6¹7²8¹1²9¹2²3¹4²5¹6²7¹8²9¹1²3¹2²5¹4²7¹6²9¹1²8¹3²5¹2²7¹4²9¹6²8¹1²5¹3²7¹2²9¹4²8¹1²6¹5²7¹3²9¹2²8¹4²6¹1²7¹5²9¹3²8¹2²6¹1²4¹7²9¹5²8¹3²6¹2²4¤" &
	 																"10=1²2¹3²4¹5²6¹7²8¹9²10¹1²3¹5²2¹4²7¹6²9¹8²10¹5²1¹7²3¹2²9¹10²4¹6²8¹7²1¹9²5¹3²10¹2²8¹4²6¹1²9¹7²10¹5²8¹3²6¹4²2¹1²10¹8²9¹6²7¹4²5¹3²2¹8²1¹10²6¹9²4¹2²7¹3²5¹6²1¹4²8¹10²2¹9²3¹5²7¹1²4¹2²6¹8²3¹10²5¹7²9"
	''' <summary>
	''' Keyed by count; rows are split by SEP1, each a permutation of 0 to count-1 split by SEP2.
	''' Each entry here holds five rows.
	''' </summary>
	Public CDCroisements As String = "3=0²1²2¹1²2²0¹2²0²1¹0²1²2¹1²2²0¤" &
		 														 "4=0²1²2²3¹1²0²3²2¹2²3²0²1¹3²2²1²0¹0²1²2²3¤" &
		 														 "5=0²1²2²3²4¹1²2²3²4²0¹2²3²4²0²1¹3²4²0²1²2¹4²0²1²2²3¤" &
		 														 "6=0²1²2²3²4²5¹1²0²3²2²5²4¹2²3²4²5²0²1¹3²2²5²4²1²0¹4²5²0²1²2²3¤" &
		 														 "7=0²1²2²3²4²5²6¹1²2²3²4²5²6²0¹2²3²4²5²6²0²1¹3²4²5²6²0²1²2¹4²5²6²0²1²2²3¤" &
		 														 "8=0²1²2²3²4²5²6²7¹1²0²3²2²5²4²7²6¹2²3²0²1²6²7²4²5¹3²2²1²0²7²6²5²4¹4²5²6²7²0²1²2²3¤" &
		 														 "9=0²1²2²3²4²5²6²7²8¹1²0²3²2²5²4²8²6²7¹2²3²0²1²6²7²5²8²4¹3²2²1²0²7²8²4²5²6¹4²5²6²8²0²1²7²2²3¤" &
		 														 "10=0²1²2²3²4²5²6²7²8²9¹1²0²3²2²5²4²7²6²9²8¹2²3²0²1²8²9²6²7²4²5¹3²2²1²0²9²8²7²6²5²4¹4²5²6²7²0²1²8²9²2²3"
	''' <summary>
	''' Default form size written into the default BOUNDS.
	''' </summary>
	Public CTaille_Feuille As Size = New Size(1216, 824)
	''' <summary>
	''' Replaced at startup by the culture's decimal separator.
	''' </summary>
	Public CDecimalSeparator As String = ","
	''' <summary>
	''' For String.Format: "txt" gives "txt files (*.txt)|*.txt|All files (*.*)|*.*".
	''' </summary>
	Public CFiles As String = "{0} files (*.{0})|*.{0}|All files (*.*)|*.*"
	Public CSauvegarde As String = "Sauvegarde"
	'-------------------------------------------------------------------------------------------------------------------------------------
#End Region

#Region " variables globales "
	''' <summary>
	''' An enum field starts at 0, which is the member whose value is 0 if EFond defines one.
	''' </summary>
	Public CFond As EFond
	'-------------------------------------------------------------------------------------------------------------------------------------
	Public CKnBackButton As KnownColor
	Public CKnForeButton As KnownColor
	'-------------------------------------------------------------------------------------------------------------------------------------
	Public CForm As Stack(Of ClsFormTaille)
	''' <summary>
	''' These shared objects are also Nothing until assigned, so a member call on one before its
	''' creation raises NullReferenceException; the step that creates them has to run before any
	''' code reads them.
	''' </summary>
	Public CFichier_Ini As ClsFichier
	Public CLogos As ClsLogos
	Public CCartouche As ClsCartouche
	Public CCouleurs As ClsCouleurListe
	Public CFormBounds As ClsFormBounds
	Public CRencontres As ClsRencontresListe
	Public CCroisements As ClsCroisementListe
	Public CNomEquipes As ClsNomEquipesListe
	Public CNomClubs As ClsNomClubsListe
	Public CListeSaison As ClsListeSaison
	Public CChoix As ClsSite
	''' <summary>
	''' The Char fields start as the character with code 0, and the String and the Char array start
	''' as Nothing, so they carry no line-break or separator value until assigned.
	''' </summary>
	Public SCR As Char
	Public SLF As Char
	Public SNULL As String
	Public SCRLF As String
	Public SDouble() As Char
	''' <summary>
	''' The folder paths start as Nothing; joining a file name onto Nothing with &amp; yields just
	''' the file name, which is a relative path.
	''' </summary>
	Public Répertoire_Path As String
	Public Répertoire_Image As String

#End Region

End Module
