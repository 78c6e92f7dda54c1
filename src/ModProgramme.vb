''' <summary>
''' Starts the program and sets up the global state that the other modules read: the culture
''' separators, the paths, the parameter file, the version strings, the window bounds and the colour
''' theme. It then shows the main form modally. SPP_Initialisation needs CFichier_Ini, which Main
''' sets first, and it builds the lists from the file's sections. SPP_Terminate writes those lists
''' back as the same sections, saves each site list, then releases the logos. Log writes all end in
''' SPP_Fichier_Ecriture, which deletes the file for an empty value and appends otherwise.
''' </summary>
Module ModProgramme

	<STAThread>
	Public Sub Main(vCmdArgs As String())

		Try
			CTest = False
			Dim lVersion As String
			For Each lArg As String In vCmdArgs
				' The match ignores case and surrounding spaces, so " test " also turns on test
				' mode.
				If String.Compare(lArg.Trim, "Test", True) = 0 Then CTest = True
			Next

			' SP_Copies counts the current process too, so 1 means no other copy is running. Test
			' mode skips this check. A second copy only plays a sound and returns.
			If CTest OrElse SP_Copies() <= 1 Then
				Application.EnableVisualStyles()
				Sortie_Debugger = True
				' An empty value deletes Debugger.txt and Debugger.fem whatever Sortie_Debugger
				' holds, so each run starts with empty logs.
				SPC_Debugger = String.Empty
				SPC_Debugger("fem") = String.Empty
				CDecimalSeparator = My.Application.Culture.NumberFormat.NumberDecimalSeparator
				CTextInfo = Globalization.CultureInfo.CurrentCulture.TextInfo
				SNULL = SEP1
				SLF = Convert.ToChar(CLF)
				SCR = Convert.ToChar(CCR)
				SCRLF = SCR & SLF
				SDouble = System.Text.Encoding.Unicode.GetString(TDouble).ToCharArray
				Répertoire_Path = Environment.CurrentDirectory
				' The trailing backslash lets the later path concatenations work unchanged.
				If Not Répertoire_Path.EndsWith("\") Then Répertoire_Path &= "\"
				CFichier_Ini = New ClsFichier(Répertoire_Path, My.Application.Info.AssemblyName, "par")
				CFichier_Ini.Sauvergade()
				With My.Application.Info.Version
					lVersion = .ToString
					CFVersion = .Major & "." & .Minor & "." & .Build & "."
				End With
				CCVersion = " (Version " & lVersion & ")"
				CLVersion = "(Version " & lVersion & SP_Date_Fichier(Répertoire_Path & My.Application.Info.AssemblyName & ".exe") & ")"
				' This is True on a first run as well, because a missing key returns the empty
				' default, which never equals a version.
				CChangement = CFichier_Ini.Lecture_Ligne("PARAMETRES", "VERSION", String.Empty) <> lVersion
				' When BOUNDS is absent, the default is built from CTaille_Feuille's width and
				' height.
				CFormBounds = New ClsFormBounds(CFichier_Ini.Lecture_Ligne("PARAMETRES", "BOUNDS", "160¹5¹" & CTaille_Feuille.Width & "¹" & CTaille_Feuille.Height))
				' Only "1" gives GrisFoncé; any other stored value, including a corrupt one, gives GrisClair.
				CFond = If(CFichier_Ini.Lecture_Ligne("PARAMETRES", "FOND", "1") <> "1", EFond.GrisClair, EFond.GrisFoncé)
				CKnBackButton = If(CFond = EFond.GrisFoncé, KnownColor.Gray, KnownColor.Control)
				CKnForeButton = If(CFond = EFond.GrisFoncé, KnownColor.Window, KnownColor.ControlText)
				Dim lForm As New FPrincipale
				' ShowDialog blocks until the main form closes, so disposal happens only after the
				' program's work is done.
				lForm.ShowDialog()
				lForm.Dispose()
			Else
				Media.SystemSounds.Asterisk.Play()
			End If

		Catch ex As Exception

			' The crash file is deleted before the append, so it holds only the latest exception's
			' message and stack trace.
			Dim lPath As String = SPP_Nom_Fichier(Environment.CurrentDirectory, $"Plantage-{My.Application.Info.AssemblyName}.txt")
			If IO.File.Exists(lPath) Then IO.File.Delete(lPath)
			IO.File.AppendAllText(lPath, $"{ex.Message}{SCRLF}{SCRLF}{ex.StackTrace}", System.Text.Encoding.UTF8)
			Media.SystemSounds.Beep.Play()

		End Try

	End Sub

#Region " Initialisations "
	Public Sub SPP_Initialisation()

		Dim lListe() As Bitmap = {My.Resources.I_Logo_JALMELIA,
													My.Resources.I_Logo_Crédit_Mutuel,
													My.Resources.I_Logo_Décathlon,
													My.Resources.I_Logo_FFBB_78,
													My.Resources.I_Logo_Esprit_Sportif_Partagé,
													My.Resources.I_Logo_Ministere,
													My.Resources.I_Logo_Conseil_Départemental}
		' The Downloads folder is derived from the Pictures path by text replacement. If the
		' result does not exist, the current directory is used instead.
		Dim lDossier As String = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures).Replace("Pictures", "Downloads")
		If Not IO.Directory.Exists(lDossier) Then lDossier = Environment.CurrentDirectory
		Répertoire_Image = SPP_Nom_Fichier(lDossier, "Image")
		If Not IO.Directory.Exists(Répertoire_Image) Then IO.Directory.CreateDirectory(Répertoire_Image)

		CLogos = New ClsLogos(lListe)
		CCouleurs = New ClsCouleurListe
		' YEAR defaults to the season's starting year: 15 March 2024 gives season 2023, written
		' "2023".
		CCartouche = New ClsCartouche(CFichier_Ini.Lecture_Ligne("PARAMETRES", "CARTOUCHE", String.Empty), CFichier_Ini.Lecture_Ligne("PARAMETRES", "YEAR", SPC_Saison(Date.Today).ToString("0000")))
		CRencontres = New ClsRencontresListe(CFichier_Ini.Lecture_Section("RENCONTRES"))
		CCroisements = New ClsCroisementListe(CFichier_Ini.Lecture_Section("CROISEMENTS"))
		CNomEquipes = New ClsNomEquipesListe(CFichier_Ini.Lecture_Section("NOMS"))
		CNomClubs = New ClsNomClubsListe(CFichier_Ini.Lecture_Section("CLUBS"))
		CListeSaison = New ClsListeSaison(CFichier_Ini.Lecture_Ligne("PARAMETRES", "SAISON", String.Empty))

	End Sub
	Public Sub SPP_Terminate(vMe As Form)

		Dim lReturn As New ClsTable(19)

		' Each section ends with an empty line, and the section order matches the reads in
		' SPP_Initialisation.
		lReturn.Add("[PARAMETRES]")
		lReturn.Add($"VERSION={My.Application.Info.Version.ToString}")
		lReturn.Add(CCartouche.Sauvegardes())
		lReturn.Add(CFormBounds.Sauvegarde())
		lReturn.Add($"FOND={CInt(CFond)}")
		lReturn.Add(CChoix.Sauvegarde_Choix)
		lReturn.Add(String.Empty)
		lReturn.Add("[RENCONTRES]")
		lReturn.Add(CRencontres.Sauvegardes)
		lReturn.Add(String.Empty)
		lReturn.Add("[CROISEMENTS]")
		lReturn.Add(CCroisements.Sauvegardes)
		lReturn.Add(String.Empty)
		lReturn.Add("[NOMS]")
		lReturn.Add(CNomEquipes.Sauvegardes())
		lReturn.Add(String.Empty)
		lReturn.Add("[CLUBS]")
		lReturn.Add(CNomClubs.Sauvegardes())
		lReturn.Add(String.Empty)
		' The whole file is rewritten from the joined lines, so keys not added here are not kept.
		CFichier_Ini.Ecriture_Fichier(lReturn.Join(SCRLF))
		lReturn = Nothing

		' Each site list then saves its own file, separately from the parameter file.
		For Each lListeSites As ClsListeSites In CListeSaison.Values
			lListeSites.Sauvegarde_Fichier()
		Next

		SPP_Fermeture(vMe)

	End Sub
	Public Sub SPP_Fermeture(vMe As Form)

		If CLogos IsNot Nothing Then CLogos.Dispose()
		If vMe IsNot Nothing Then GC.SuppressFinalize(vMe)

	End Sub
	''' <summary>
	''' The running copies of the program. Under Mono every program runs as mono-sgen, so a copy is
	''' known by its command line.
	''' </summary>
	Private Function SP_Copies() As Integer
		Dim lNom As String = Process.GetCurrentProcess.ProcessName()
		' Outside Mono, processes are matched by name. Under Mono every program shares the
		' runtime's process name, so each /proc cmdline is searched for "<name>.exe". A process
		' whose cmdline cannot be read is not counted.
		If Type.GetType("Mono.Runtime") Is Nothing Then Return Process.GetProcessesByName(lNom).Length
		Return Process.GetProcesses.Count(Function(vProcess)
												   Try
													   Return IO.File.ReadAllText($"/proc/{vProcess.Id}/cmdline").Contains(lNom & ".exe")
												   Catch ex As IO.IOException
													   Return False
												   End Try
											   End Function)
	End Function
	Private Function SP_Date_Fichier(vFichier As String) As String

		Try

			Dim lInfo As New IO.FileInfo(vFichier)

			If lInfo.Exists Then

				' The file is opened and closed at once, so an unreadable file raises IOException
				' and yields no date.
				lInfo.OpenRead.Close()
				' This gives " du " plus the last write time in CDateLong, appended after the
				' version number.
				Return $" du {lInfo.LastWriteTime.ToString(CDateLong)}"

			Else

				Return String.Empty

			End If

		Catch ex As IO.IOException

			Return String.Empty

		Catch ex As Exception

			Return String.Empty

		End Try

	End Function
#End Region

#Region " Ecriture Log "
	Public WriteOnly Property SPC_Debugger() As String
		Set
			SPC_Debugger_Ecriture("Debugger", "txt", String.Empty) = Value
		End Set
	End Property
	Public WriteOnly Property SPC_Debugger(vExtension As String) As String
		Set
			SPC_Debugger_Ecriture("Debugger", vExtension, String.Empty) = Value
		End Set
	End Property
	Public WriteOnly Property SPC_Debugger_Ecriture(vFichier As String, vExtension As String, vIndex As String) As String
		Set
			' Concat then Trim drops the space when vIndex is empty: ("Debugger", "txt", "") gives
			' "Debugger.txt", and index "2" gives "Debugger 2.txt".
			SPP_Fichier_Ecriture(SPP_Nom_Fichier(Environment.CurrentDirectory(), $"{String.Concat(vFichier, " ", vIndex).Trim()}.{vExtension}")) = Value
		End Set
	End Property
	Public WriteOnly Property SPP_Fichier_Ecriture(vPath As String) As String
		Set
			Try

				' Deleting does not depend on Sortie_Debugger; only appending does. Any I/O error
				' is swallowed, so logging never stops the caller.
				If String.IsNullOrEmpty(Value) Then
					If IO.File.Exists(vPath) Then IO.File.Delete(vPath)
				ElseIf Sortie_Debugger Then
					IO.File.AppendAllText(vPath, Value, System.Text.Encoding.UTF8)
				End If

			Catch ex As Exception
			End Try
		End Set
	End Property
	Public Function SPP_Nom_Fichier(vRépertoire As String, vFichier As String) As String
		' A backslash is inserted only when missing: "C:\Data" with "x.txt" gives "C:\Data\x.txt".
		Return vRépertoire & If(vRépertoire.EndsWith("\"), String.Empty, "\") & vFichier
	End Function
#End Region

End Module
