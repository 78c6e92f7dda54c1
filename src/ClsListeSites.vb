''' <summary>
''' Keeps every site of one season, keyed and sorted by site name, and loads and saves them through
''' one parameter file that all of them share. The constructor names the file after the assembly and
''' the season, reads the LIEUX list of site names and builds one ClsSite per distinct name. Each
''' site then reads its own sections from that file. Sauvegarde_Fichier rewrites the whole file from
''' the sites' current data.
''' </summary>
Friend Class ClsListeSites
            Inherits SortedList(Of String, ClsSite)

    Public ASaison As ESaison
    Public ANom As String
    Public AFichier As ClsFichier

    Public Sub New(vSaison As ESaison)
        ASaison = vSaison

        ANom = My.Application.Info.AssemblyName & " Saison " & vSaison.ToString

        AFichier = New ClsFichier(Répertoire_Path, ANom, "par")

        AFichier.Sauvergade()

        ' LIEUX holds the site names joined by ¹, the same form Sauvegarde_Fichier writes, and
        ' each name also keys that site's own sections.
        Dim VilleTemp As String = AFichier.Lecture_Ligne("PARAMETRES", "LIEUX", String.Empty)
        Dim T1 As New ClsTable(VilleTemp, "¹", 0, "", "")

        For Each Ville As String In T1.ToArray
            ' The ContainsKey guard skips repeated names, which SortedList.Add would reject with
            ' an exception.
            If Not ContainsKey(Ville) Then
                Add(Ville, New ClsSite(Me.ASaison, Ville, Me.AFichier))
            End If
        Next Ville

    End Sub

    ''' <summary>
    ''' Rebuilds the file text in one pass: a [PARAMETRES] header with the LIEUX line, then one
    ''' block per site that has data. The text is written with a single Ecriture_Fichier call.
    ''' </summary>
    Public Sub Sauvegarde_Fichier()

        'Préparer les entêtes des paramètres

        Dim T3 As New ClsTable(Count + 1) 'titre[lieu]
        Dim T4 As New ClsTable(4) 'entete, parametres, vide, vide
        Dim P As String 'parametres
        Dim Equipes As String
        Dim Préparations As String

        T4.Add("[PARAMETRES]")

        Dim T5 As New ClsTable(Count * 2) 'Colonnes[lieu] vide, Colonnes[lieu] vide

        For Each lieu As ClsSite In Values

            Dim T6 As New ClsTable(2)

            Préparations = lieu(EFenêtre.Préparation).Sauvegardes(lieu.ACatégorie)
            Equipes = lieu(EFenêtre.Inscription).Sauvegardes(lieu.ACatégorie)

            ' A site with neither preparations nor teams yields an empty block, so it is left out
            ' of LIEUX and will not be recreated on the next load.
            If Not (String.IsNullOrEmpty(Préparations) AndAlso String.IsNullOrEmpty(Equipes)) Then

                'Info Rassemblement et Paramètres

                Dim T7 As New ClsTable(11)

                T7.Add("[PARAMETRES " & lieu.AName & "]")

                T7.Add(lieu.Sauvegarde_Paramètres)
                If Not String.IsNullOrEmpty(Préparations) Then
                    T7.Add("[PREPARATIONS " & lieu.AName & "]")
                    T7.Add(Préparations)
                End If

                ' U7 sites never write an EQUIPES section, even when their inscription list has
                ' content.
                If lieu.ACatégorie <> ECatégorie.U7 Then
                    If Not String.IsNullOrEmpty(Equipes) Then
                        T7.Add("[EQUIPES " & lieu.AName & "]")
                        T7.Add(Equipes)
                    End If
                End If

                'Construit le fichier :

                P = T7.Join(SCRLF)
                T7 = Nothing
            Else
                P = String.Empty
            End If

            If Not String.IsNullOrEmpty(P) Then
                T6.Add(P)
                T6.Add(String.Empty)
            End If

            'Construit le fichier :

            P = T6.Join(SCRLF)
            T6 = Nothing

            If Not String.IsNullOrEmpty(P) Then
                T3.Add(lieu.AName)
                T5.Add(P)
                T5.Add(String.Empty)
            End If
        Next lieu


        'Construit le fichier :

        P = T5.Join(SCRLF)
        T5 = Nothing

        ' LIEUX lists only the sites whose block was kept, in the key order of the sorted list.
        T4.Add("LIEUX=" & T3.Join("¹"))
        T4.Add(String.Empty)
        T4.Add(P)


        P = T4.Join(SCRLF)
        T4 = Nothing

        AFichier.Ecriture_Fichier(P)

    End Sub

End Class
