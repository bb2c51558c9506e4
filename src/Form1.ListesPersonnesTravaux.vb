' Cleans the employee and work text files whose names begin with ComboBox8's text, then removes
' the entries in badgeuse.ini that belong to names found in one combo list but not in its paired
' list. chargerpersonnes cleans "employes.txt" and compares ComboBox2 with ComboBox6;
' chargertravaux cleans "travaux.txt" and compares ComboBox1 with ComboBox7. Both use
' ContenuIdentique to decide whether two lists with the same count still differ. chargerpersonnes
' then writes a default daily time into every blank hour key of each ComboBox2 entry. Neither
' method fills a combo from the cleaned file.
Imports System.IO.Directory
Imports System.IO.Path
Imports System.IO
Imports System.Data.SqlClient
Imports System.Globalization

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub Timer3_Tick(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    ''' <summary>
    ''' Returns True only when both lists have the same count and every item of cb1 matches some
    ''' item of cb2. The check runs one way only, so cb1 {"a","a"} against cb2 {"a","b"} still
    ''' returns True.
    ''' </summary>
    Private Function ContenuIdentique(cb1 As ComboBox, cb2 As ComboBox) As Boolean
        ' Vérifie que les deux ComboBox ont le même nombre d'éléments
        If cb1.Items.Count <> cb2.Items.Count Then Return False

        ' Utilise la casse et les accents insensibles pour une comparaison plus intelligente
        Dim comparer As CompareInfo = CultureInfo.InvariantCulture.CompareInfo

        ' On vérifie que chaque élément de cb1 se trouve aussi dans cb2 (en ignorant casse/accents)
        For Each item1 As String In cb1.Items
            Dim found As Boolean = False
            For Each item2 As String In cb2.Items
                ' IgnoreNonSpace drops diacritic marks from the comparison, so "Élodie" and
                ' "ELODIE" compare as 0 and count as the same item.
                If comparer.Compare(item1, item2, CompareOptions.IgnoreCase Or CompareOptions.IgnoreNonSpace) = 0 Then
                    found = True
                    Exit For
                End If
            Next
            If Not found Then Return False
        Next

        ' Reached only when no item of cb1 failed the search.
        Return True
    End Function


    Private Sub chargerpersonnes()

        ' The path is relative to the current working directory. For example, ComboBox8.Text "A"
        ' gives ".\Aemployes.txt". The StreamReader throws if that file does not exist, and
        ' nothing here catches it.
        Dim Fn As String = ".\" & ComboBox8.Text & "employes.txt" ' Nom du fichier

        'Algortihme de vérifications, corrige le fichier s'il contient des caractères interdits ou des espaces inutiles.
        Dim lignes As New List(Of String)
        ' Removes characters that are invalid in file names from each line, so "Dupont/Jean"
        ' becomes "DupontJean".
        Dim invalidChars = Path.GetInvalidFileNameChars()
        Dim modifie As Boolean = False

        Using sr As New StreamReader(Fn)
            While sr.Peek <> -1
                Dim ligne = sr.ReadLine()
                Dim ligneOriginale = ligne

                For Each c In invalidChars
                    ligne = ligne.Replace(c, "")
                Next

                ' A single Replace only halves a run of spaces, so it is repeated: four spaces
                ' become two, then one.
                While ligne.Contains("  ")
                    ligne = ligne.Replace("  ", " ")
                End While

                ' Only trailing spaces are trimmed. After the collapse above, at most one leading
                ' space can remain.
                ligne = ligne.TrimEnd()

                ' A line that was already empty is dropped without setting modifie, but a line of
                ' only spaces counts as a change and causes a rewrite.
                If ligne <> ligneOriginale Then modifie = True
                If ligne <> "" Then lignes.Add(ligne)
            End While
        End Using

        If modifie Then
            ' The rewrite happens after the Using block has closed the reader, so the file is no
            ' longer held open when it is overwritten.
            File.WriteAllLines(Fn, lignes)
            MessageBox.Show("Vous avez tapé des caractères interdits ou des espaces à la fin des lignes, le fichier a été nettoyé.", "Avertissement", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

        ' The cleanup runs when ComboBox2 has fewer items than ComboBox6, or the same count with
        ' different contents. When ComboBox2 has more items, the whole block is skipped.
        If ComboBox2.Items.Count < ComboBox6.Items.Count OrElse
   (ComboBox2.Items.Count = ComboBox6.Items.Count AndAlso Not ContenuIdentique(ComboBox2, ComboBox6)) Then

            Dim trouve As Integer = 0

            For i As Integer = 0 To ComboBox6.Items.Count - 1
                trouve = 0
                ' The deletions run on the last pass of j when no match was found. If ComboBox2 is
                ' empty this loop never runs, so nothing is deleted for any ComboBox6 entry.
                For j As Integer = 0 To ComboBox2.Items.Count - 1
                    ' This match uses plain =, not the case- and accent-insensitive comparison of
                    ' ContenuIdentique.
                    If ComboBox6.Items(i) = ComboBox2.Items(j) Then
                        trouve = 1
                    End If
                    ' Effacement des fichiers notes individuels
                    If j = ComboBox2.Items.Count - 1 And trouve <> 1 Then
                        ' Keys are built as prefix, then name, then the current ComboBox1 text.
                        ' For example, "A", "Dupont" and "T1" give "ADupontT1", so only the
                        ' entries for the selected ComboBox1 text are removed.
                        DeleteKey(".\badgeuse.ini", "boutonstop", ComboBox8.Text & ComboBox6.Items(i) & ComboBox1.Text)
                        DeleteKey(".\badgeuse.ini", "htot1", ComboBox8.Text & ComboBox6.Items(i) & ComboBox1.Text)
                        DeleteKey(".\badgeuse.ini", "htot2", ComboBox8.Text & ComboBox6.Items(i) & ComboBox1.Text)
                        DeleteKey(".\badgeuse.ini", "heured1", ComboBox8.Text & ComboBox6.Items(i) & ComboBox1.Text)
                        DeleteKey(".\badgeuse.ini", "heured2", ComboBox8.Text & ComboBox6.Items(i) & ComboBox1.Text)
                        DeleteKey(".\badgeuse.ini", "heured3", ComboBox8.Text & ComboBox6.Items(i) & ComboBox1.Text)
                        DeleteKey(".\badgeuse.ini", "heured4", ComboBox8.Text & ComboBox6.Items(i) & ComboBox1.Text)
                        DeleteKey(".\badgeuse.ini", "dated1", ComboBox8.Text & ComboBox6.Items(i) & ComboBox1.Text)
                        DeleteKey(".\badgeuse.ini", "dated2", ComboBox8.Text & ComboBox6.Items(i) & ComboBox1.Text)
                        DeleteKey(".\badgeuse.ini", "notes", ComboBox8.Text & ComboBox6.Items(i) & ComboBox1.Text)
                        DeleteKey(".\badgeuse.ini", "heured1d", ComboBox8.Text & ComboBox6.Items(i) & ComboBox1.Text)

                        ' Effacement des horaires de la journée
                        DeleteKey(".\badgeuse.ini", "heuresjournaliere", ComboBox8.Text & ComboBox6.Items(i) & "_heure1")
                        ' These eight keys have the same form as the ones seeded below:
                        ' ComboBox8.Text & name & "_heure" & n.
                        DeleteKey(".\badgeuse.ini", "heuresjournaliere", ComboBox8.Text & ComboBox6.Items(i) & "_heure2")
                        DeleteKey(".\badgeuse.ini", "heuresjournaliere", ComboBox8.Text & ComboBox6.Items(i) & "_heure3")
                        DeleteKey(".\badgeuse.ini", "heuresjournaliere", ComboBox8.Text & ComboBox6.Items(i) & "_heure4")
                        DeleteKey(".\badgeuse.ini", "heuresjournaliere", ComboBox8.Text & ComboBox6.Items(i) & "_heure5")
                        DeleteKey(".\badgeuse.ini", "heuresjournaliere", ComboBox8.Text & ComboBox6.Items(i) & "_heure6")
                        DeleteKey(".\badgeuse.ini", "heuresjournaliere", ComboBox8.Text & ComboBox6.Items(i) & "_heure7")
                        DeleteKey(".\badgeuse.ini", "heuresjournaliere", ComboBox8.Text & ComboBox6.Items(i) & "_heure8")

                        ' Effacement des jours travaillés
                        DeleteKey(".\badgeuse.ini", "jtravaille", ComboBox8.Text & ComboBox6.Items(i) & "_lm")
                        DeleteKey(".\badgeuse.ini", "jtravaille", ComboBox8.Text & ComboBox6.Items(i) & "_lam")
                        DeleteKey(".\badgeuse.ini", "jtravaille", ComboBox8.Text & ComboBox6.Items(i) & "_mm")
                        DeleteKey(".\badgeuse.ini", "jtravaille", ComboBox8.Text & ComboBox6.Items(i) & "_mam")
                        DeleteKey(".\badgeuse.ini", "jtravaille", ComboBox8.Text & ComboBox6.Items(i) & "_mem")
                        DeleteKey(".\badgeuse.ini", "jtravaille", ComboBox8.Text & ComboBox6.Items(i) & "_meam")
                        DeleteKey(".\badgeuse.ini", "jtravaille", ComboBox8.Text & ComboBox6.Items(i) & "_jm")
                        DeleteKey(".\badgeuse.ini", "jtravaille", ComboBox8.Text & ComboBox6.Items(i) & "_jam")
                        DeleteKey(".\badgeuse.ini", "jtravaille", ComboBox8.Text & ComboBox6.Items(i) & "_vm")
                        DeleteKey(".\badgeuse.ini", "jtravaille", ComboBox8.Text & ComboBox6.Items(i) & "_vam")
                        DeleteKey(".\badgeuse.ini", "jtravaille", ComboBox8.Text & ComboBox6.Items(i) & "_sm")
                        DeleteKey(".\badgeuse.ini", "jtravaille", ComboBox8.Text & ComboBox6.Items(i) & "_sam")
                        DeleteKey(".\badgeuse.ini", "jtravaille", ComboBox8.Text & ComboBox6.Items(i) & "_dm")
                        DeleteKey(".\badgeuse.ini", "jtravaille", ComboBox8.Text & ComboBox6.Items(i) & "_dam")

                        ' Effacement des feuilles de vie
                        DeleteKey(".\badgeuse.ini", "jfv", ComboBox8.Text & ComboBox6.Items(i) & "_1")
                        ' Removes the jfv keys numbered 1 through 24 for this name.
                        DeleteKey(".\badgeuse.ini", "jfv", ComboBox8.Text & ComboBox6.Items(i) & "_2")
                        DeleteKey(".\badgeuse.ini", "jfv", ComboBox8.Text & ComboBox6.Items(i) & "_3")
                        DeleteKey(".\badgeuse.ini", "jfv", ComboBox8.Text & ComboBox6.Items(i) & "_4")
                        DeleteKey(".\badgeuse.ini", "jfv", ComboBox8.Text & ComboBox6.Items(i) & "_5")
                        DeleteKey(".\badgeuse.ini", "jfv", ComboBox8.Text & ComboBox6.Items(i) & "_6")
                        DeleteKey(".\badgeuse.ini", "jfv", ComboBox8.Text & ComboBox6.Items(i) & "_7")
                        DeleteKey(".\badgeuse.ini", "jfv", ComboBox8.Text & ComboBox6.Items(i) & "_8")
                        DeleteKey(".\badgeuse.ini", "jfv", ComboBox8.Text & ComboBox6.Items(i) & "_9")
                        DeleteKey(".\badgeuse.ini", "jfv", ComboBox8.Text & ComboBox6.Items(i) & "_10")
                        DeleteKey(".\badgeuse.ini", "jfv", ComboBox8.Text & ComboBox6.Items(i) & "_11")
                        DeleteKey(".\badgeuse.ini", "jfv", ComboBox8.Text & ComboBox6.Items(i) & "_12")
                        DeleteKey(".\badgeuse.ini", "jfv", ComboBox8.Text & ComboBox6.Items(i) & "_13")
                        DeleteKey(".\badgeuse.ini", "jfv", ComboBox8.Text & ComboBox6.Items(i) & "_14")
                        DeleteKey(".\badgeuse.ini", "jfv", ComboBox8.Text & ComboBox6.Items(i) & "_15")
                        DeleteKey(".\badgeuse.ini", "jfv", ComboBox8.Text & ComboBox6.Items(i) & "_16")
                        DeleteKey(".\badgeuse.ini", "jfv", ComboBox8.Text & ComboBox6.Items(i) & "_17")
                        DeleteKey(".\badgeuse.ini", "jfv", ComboBox8.Text & ComboBox6.Items(i) & "_18")
                        DeleteKey(".\badgeuse.ini", "jfv", ComboBox8.Text & ComboBox6.Items(i) & "_19")
                        DeleteKey(".\badgeuse.ini", "jfv", ComboBox8.Text & ComboBox6.Items(i) & "_20")
                        DeleteKey(".\badgeuse.ini", "jfv", ComboBox8.Text & ComboBox6.Items(i) & "_21")
                        DeleteKey(".\badgeuse.ini", "jfv", ComboBox8.Text & ComboBox6.Items(i) & "_22")
                        DeleteKey(".\badgeuse.ini", "jfv", ComboBox8.Text & ComboBox6.Items(i) & "_23")
                        DeleteKey(".\badgeuse.ini", "jfv", ComboBox8.Text & ComboBox6.Items(i) & "_24")
                    End If

                Next

            Next

        End If

        Dim cleSection As String = "heuresjournaliere"
        ' Eight defaults, one per hour key. Index j-1 maps key heure1 to the first value and
        ' heure8 to the last.
        Dim heures As String() = {"07:30:00", "09:20:00", "09:40:00", "11:35:00", "12:50:00", "14:35:00", "14:50:00", "16:50:00"}

        ' Seeding runs for every ComboBox2 entry, whether or not the deletion block above ran.
        For Each item In ComboBox2.Items
            Dim nomEmploye As String = item.ToString()

            For j As Integer = 1 To heures.Length
                Dim suffixe As String = "heure" & j
                ' For "Dupont", j=3 and prefix "A", the full key is "ADupont_heure3", and it gets
                ' "09:40:00" if it is blank.
                Dim cleINI As String = String.Format("{0}_{1}", nomEmploye, suffixe)

                Dim heure As String = lireINI(cleSection, ComboBox8.Text & cleINI)
                ' A value that is empty or only whitespace counts as unset. Any other existing
                ' value is kept untouched.
                If String.IsNullOrWhiteSpace(heure) Then
                    ecrireINI(cleSection, ComboBox8.Text & cleINI, heures(j - 1))
                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' Runs the same line cleanup on the work file, then removes INI entries for entries of
    ''' ComboBox7 that ComboBox1 lacks.
    ''' </summary>
    Private Sub chargertravaux()

        ' For example, ComboBox8.Text "A" gives ".\Atravaux.txt", and the reader throws if that
        ' file does not exist.
        Dim Fn As String = ".\" & ComboBox8.Text & "travaux.txt" ' Nom du fichier

        'Algortihme de vérifications, corrige le fichier s'il contient des caractères interdits ou des espaces inutiles.
        Dim lignes As New List(Of String)
        Dim invalidChars = Path.GetInvalidFileNameChars()
        Dim modifie As Boolean = False

        Using sr As New StreamReader(Fn)
            While sr.Peek <> -1
                Dim ligne = sr.ReadLine()
                Dim ligneOriginale = ligne

                For Each c In invalidChars
                    ligne = ligne.Replace(c, "")
                Next

                While ligne.Contains("  ")
                    ligne = ligne.Replace("  ", " ")
                End While

                ligne = ligne.TrimEnd()

                If ligne <> ligneOriginale Then modifie = True
                If ligne <> "" Then lignes.Add(ligne)
            End While
        End Using

        If modifie Then
            File.WriteAllLines(Fn, lignes)
            MessageBox.Show("Vous avez tapé des caractères interdits ou des espaces à la fin des lignes, le fichier a été nettoyé.", "Avertissement", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

        ' Same trigger as in chargerpersonnes: ComboBox1 has fewer items than ComboBox7, or the
        ' same count with different contents.
        If ComboBox1.Items.Count < ComboBox7.Items.Count OrElse
   (ComboBox1.Items.Count = ComboBox7.Items.Count AndAlso Not ContenuIdentique(ComboBox1, ComboBox7)) Then

            Dim trouve As Integer = 0

            For i As Integer = 0 To ComboBox7.Items.Count - 1
                trouve = 0

                ' As above, deletion happens only on the last j. An empty ComboBox1 therefore
                ' removes nothing.
                For j As Integer = 0 To ComboBox1.Items.Count - 1
                    If ComboBox7.Items(i) = ComboBox1.Items(j) Then
                        trouve = 1
                    End If

                    ' À la fin, on cherche dans ComboBox1 les éléments manquants (qui sont dans ComboBox7)
                    If j = ComboBox1.Items.Count - 1 And trouve <> 1 Then
                        ' The heurestr key is the prefix followed by the work name.
                        DeleteKey(".\badgeuse.ini", "heurestr", ComboBox8.Text & ComboBox7.Items(i))
                        ' The notes key has the same shape as the one chargerpersonnes deletes
                        ' (prefix, employee, work), but here the employee is only the current
                        ' ComboBox2 text. Notes of other employees for this work stay in the file.
                        DeleteKey(".\badgeuse.ini", "notes", ComboBox8.Text & ComboBox2.Text & ComboBox7.Items(i))
                    End If

                Next
            Next
        End If
    End Sub

End Class
