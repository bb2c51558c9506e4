' Manages crews (groupes) on the main form and the data files stored next to the program.
' ChargerGroupes cleans groupes.txt, then calls NettoyerGroupesObsoletesEtTravaux, which compares
' the combo's previous entries with the file and purges badgeuse.ini keys, tencours.txt lines and
' per-crew files for crews no longer listed; only then is ComboBox8 refilled. An empty groupes.txt
' triggers a full reset that empties INI sections through ClearSectionKeepHeader and truncates or
' deletes data files. Button6_Click builds a status list from INI keys made by joining the crew, a
' ComboBox2 entry and ComboBox1's text, read through lireINI.
Imports System.IO
Imports System.Drawing.Printing
Imports System.Drawing
Imports Microsoft.Win32
Imports System.Security.AccessControl
Imports System.Text
Imports iTextSharp.text
Imports iTextSharp.text.pdf


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the crew names loaded from groupes.txt; its Text is the first part of every INI key
    ''' built in Button6_Click.
    ''' </summary>
    Friend WithEvents ComboBox8 As System.Windows.Forms.ComboBox
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Private ListeOriginale As List(Of System.Windows.Forms.ListViewItem)


#Region "Utilitaires lecture/écriture robuste"
    ''' <summary>
    ''' Picks an encoding from the first four bytes and hands the open stream to a StreamReader,
    ''' which then owns and closes it. Files with no recognised BOM are read as Windows-1252.
    ''' </summary>
    Private Function OpenReaderSmart(path As String) As StreamReader
        ' Ouvre un StreamReader en essayant de détecter l'encodage via BOM.
        Dim fs As New FileStream(path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
        ' Declaring the upper bound as 3 gives four bytes, enough for a UTF-32 BOM; read can be
        ' smaller for short files, which the length checks below guard.
        Dim bom(3) As Byte
        Dim read = fs.Read(bom, 0, 4)
        ' Rewinding lets the StreamReader see the BOM itself and skip it, so it does not appear as
        ' text.
        fs.Position = 0
        Dim enc As Encoding = Nothing

        ' UTF-8 BOM
        If read >= 3 AndAlso bom(0) = &HEF AndAlso bom(1) = &HBB AndAlso bom(2) = &HBF Then
            enc = New UTF8Encoding(True)
            ' UTF-16 LE BOM
        ElseIf read >= 2 AndAlso bom(0) = &HFF AndAlso bom(1) = &HFE Then
            enc = Encoding.Unicode
            ' UTF-16 BE BOM
        ElseIf read >= 2 AndAlso bom(0) = &HFE AndAlso bom(1) = &HFF Then
            enc = Encoding.BigEndianUnicode
            ' UTF-32 BE BOM
        ElseIf read = 4 AndAlso bom(0) = 0 AndAlso bom(1) = 0 AndAlso bom(2) = &HFE AndAlso bom(3) = &HFF Then
            enc = Encoding.GetEncoding("utf-32BE")
            ' UTF-32 LE BOM
        ElseIf read = 4 AndAlso bom(0) = &HFF AndAlso bom(1) = &HFE AndAlso bom(2) = 0 AndAlso bom(3) = 0 Then
            enc = Encoding.UTF32
        Else
            ' Pas de BOM, fallback vers ANSI Windows-1252
            enc = Encoding.GetEncoding(1252)
        End If

        ' With detection enabled, a BOM found by the reader overrides enc; enc only matters when
        ' no BOM is present.
        Return New StreamReader(fs, enc, True)
    End Function

    ''' <summary>
    ''' StreamWriter writes the BOM only at the start of an empty stream, so appending to an
    ''' existing file adds no second BOM mid-file.
    ''' </summary>
    Private Function OpenWriterUtf8Bom(path As String, append As Boolean) As StreamWriter
        ' Écrit en UTF-8 avec BOM -> meilleur pour re-lecture automatique
        Dim enc As New UTF8Encoding(True)
        Return New StreamWriter(path, append, enc)
    End Function


#End Region



    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        ' Stores the selected index as text before closing; with nothing selected this saves -1.
        Call ecrireINI("DernierePersonSelect", "General", ComboBox2.SelectedIndex.ToString)
        Close()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Either list being empty blocks the form; Or evaluates both sides, which is harmless here
        ' since both are simple counts.
        If ComboBox1.Items.Count = 0 Or ComboBox2.Items.Count = 0 Then
            MsgBox("Vous devez au moins rentrer une personne et un travail...")
        Else
            HeuresForm.Show()
        End If


    End Sub
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If ComboBox1.Items.Count = 0 Or ComboBox2.Items.Count = 0 Then
            MsgBox("Vous devez au moins rentrer une personne et un travail...")
        Else
            jtravaille.Show()
        End If


    End Sub
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        If ComboBox1.Items.Count = 0 Or ComboBox2.Items.Count = 0 Then
            MsgBox("Vous devez au moins rentrer une personne et un travail...")
        Else
            jfv.Show()
        End If


    End Sub
    ''' <summary>
    ''' Fills visuelheures with one row per ComboBox2 entry. The state is EC when boutonstop is
    ''' "vrai", TE when it is "faux" and heured1 has a value, and PC otherwise, which includes a
    ''' missing key.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        visuelheures.Show()
        visuelheures.ListView1.View = View.Details
        ' Création des colonnes
        visuelheures.ListView1.Columns.Clear()
        visuelheures.ListView1.Columns.Add("Etat", 50, HorizontalAlignment.Left)
        visuelheures.ListView1.Columns.Add("Temps", 150, HorizontalAlignment.Left)
        visuelheures.ListView1.Columns.Add("Notes", 100, HorizontalAlignment.Left)
        visuelheures.ListView1.Columns.Add("Personne(s)", 300, HorizontalAlignment.Left)

        visuelheures.ListView1.Items.Clear()
        ' With no text in ComboBox2, the columns are still rebuilt but the list stays empty and no
        ' snapshot is taken.
        If ComboBox2.Text <> "" Then
            For i = 0 To ComboBox2.Items.Count - 1
                Dim nomINItravail As Object = ComboBox8.Text & ComboBox2.Items(i) & ComboBox1.Text
                Dim tencours As String = lireINI("boutonstop", nomINItravail)

                If tencours = "vrai" Then
                    Dim item As New ListViewItem(New String() {
                        "EC",
                        lireINI("htot1", nomINItravail),
                        lireINI("notes", nomINItravail),
                        ComboBox2.Items(i).ToString()
                    })
                    visuelheures.ListView1.Items.Add(item)
                ElseIf tencours = "faux" AndAlso lireINI("heured1", nomINItravail) <> "" Then
                    Dim item As New ListViewItem(New String() {
                        "TE",
                        lireINI("htot1", nomINItravail),
                        lireINI("notes", nomINItravail),
                        ComboBox2.Items(i).ToString()
                    })
                    visuelheures.ListView1.Items.Add(item)
                Else
                    ' Jamais utilisé ou aucune heure travaillée
                    Dim item As New ListViewItem(New String() {
                        "PC",
                        "00:00:00",
                        "_",
                        ComboBox2.Items(i).ToString()
                    })
                    visuelheures.ListView1.Items.Add(item)
                End If

            Next
            ' Stores cloned rows in visuelheures.ListeOriginale, so later changes to the displayed
            ' items do not alter this copy.
            visuelheures.ListeOriginale = visuelheures.ListView1.Items.Cast(Of ListViewItem)().Select(Function(it) CType(it.Clone(), ListViewItem)).ToList()
            ' Runs a second pass after the list is complete and calls noteencours.Show for every
            ' entry whose boutonstop is "vrai".
            For i = 0 To ComboBox2.Items.Count - 1
                If lireINI("boutonstop", ComboBox8.Text & ComboBox2.Items(i) & ComboBox1.Text) = "vrai" Then
                    noteencours.Show()
                End If
            Next
        End If


    End Sub


    ' Supprime tout le contenu d'une section .ini sauf l'en-tête [sectionName]
    Private Sub ClearSectionKeepHeader(ByVal sectionName As String)
        ' Rewrites badgeuse.ini, keeping each section header, trimmed, and dropping only the body
        ' lines of the named section, matched case-insensitively. Lines of other sections are
        ' kept, but every written line loses its trailing whitespace.
        Dim iniPath As String = Path.Combine(Application.StartupPath, "badgeuse.ini")
        If Not File.Exists(iniPath) Then Return

        Dim allLines As List(Of String) = File.ReadAllLines(iniPath, Encoding.UTF8).ToList()
        Dim newLines As New List(Of String)
        Dim inTargetSection As Boolean = False

        For Each line As String In allLines
            Dim trimmed As String = line.Trim()
            If trimmed.StartsWith("[") AndAlso trimmed.EndsWith("]") Then
                ' Nouvelle section trouvée
                If inTargetSection Then
                    inTargetSection = False
                End If
                newLines.Add(trimmed)
                If trimmed.Equals("[" & sectionName & "]", StringComparison.OrdinalIgnoreCase) Then
                    inTargetSection = True
                End If
            Else
                If Not inTargetSection Then newLines.Add(line)
            End If
        Next

        ' Written back as UTF-8 without a BOM, whereas NettoyerGroupesObsoletesEtTravaux writes
        ' the same file with Encoding.UTF8, which adds one.
        Using writer As New StreamWriter(iniPath, False, New UTF8Encoding(False))
            For Each l As String In newLines
                writer.WriteLine(l.TrimEnd())
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Uses ComboBox8's current items as the previous crew list, so it must run before the combo is
    ''' reloaded. The steps run in order: INI keys, then tencours.txt, then deletion of per-crew
    ''' files.
    ''' </summary>
    Private Sub NettoyerGroupesObsoletesEtTravaux()
        Dim basePath As String = Application.StartupPath
        Dim groupesPath As String = Path.Combine(basePath, "groupes.txt")
        Dim iniPath As String = Path.Combine(basePath, "badgeuse.ini")
        Dim enCoursPath As String = Path.Combine(basePath, "tencours.txt")

        ' 1. Liste des groupes réels dans groupes.txt
        Dim groupesValides As New List(Of String)()
        If File.Exists(groupesPath) Then
            ' Blank lines are skipped and trailing spaces removed, which matches the names
            ' ChargerGroupes keeps in the combo.
            groupesValides = File.ReadAllLines(groupesPath).Select(Function(l) l.TrimEnd()).Where(Function(l) l <> "").ToList()
        End If

        ' Si pas de groupes, pas de nettoyage
        If groupesValides.Count = 0 Then Exit Sub


        ' 2. Trouver les obsolètes du combo (ceux absents du fichier .txt)
        Dim groupesObsoletes As New List(Of String)()
        For Each grp As Object In ComboBox8.Items
            ' Matching is exact and case-sensitive against the lines of groupes.txt without their
            ' trailing spaces, the names ChargerGroupes keeps (a leading space stays in the name).
            If Not groupesValides.Contains(CStr(grp)) Then
                groupesObsoletes.Add(CStr(grp))
            End If
        Next
        ' Nothing is rewritten when every combo entry still appears in the file.
        If groupesObsoletes.Count = 0 Then Exit Sub ' Rien à nettoyer

        ' 3. Nettoyer badgeuse.ini
        If File.Exists(iniPath) Then
            ' Only lines inside these sections are filtered. A line is dropped when its key starts
            ' with an obsolete crew name and not with a valid crew name that extends it, so
            ' removing "A 1" keeps the keys of "A 12". Section headers are always kept.
            Dim inis As String() = New String() {"[heuresjournaliere]", "[jfv]", "[jtravaille]", "[heurestr]", "[htot2]", "[htot1]", "[boutonstop]", "[heured1]", "[heured2]", "[heured3]", "[heured4]", "[dated1]", "[dated2]", "[notes]", "[heured1d]", "[coefficient155]", "[coefficient120]"}
            ' Section names are compared verbatim, including case. Lines before the first header
            ' have inSection "" and are always kept.
            Dim lines As List(Of String) = File.ReadAllLines(iniPath).ToList()
            Dim out As New List(Of String)
            Dim inSection As String = ""
            For Each l As String In lines
                Dim trimmed As String = l.Trim()
                If trimmed.StartsWith("[") AndAlso trimmed.EndsWith("]") Then
                    ' Headers reset the current section and are copied unchanged.
                    inSection = trimmed
                    out.Add(l)
                Else
                    If inis.Contains(inSection) Then
                        ' Ne pas écrire la ligne si sa clé commence par un groupe obsolète
                        If groupesObsoletes.Any(Function(g) trimmed.StartsWith(g.TrimStart()) AndAlso
                            Not groupesValides.Any(Function(v) v.StartsWith(g) AndAlso trimmed.StartsWith(v.TrimStart()))) Then
                            Continue For
                        End If
                    End If
                    out.Add(l)
                End If
            Next
            ' Encoding.UTF8 writes a BOM, so the rewritten file starts with one.
            File.WriteAllLines(iniPath, out, Encoding.UTF8)
        End If

        ' 4. Nettoyer tencours.txt
        If File.Exists(enCoursPath) Then
            ' Work names are collected from any .txt whose lowercased name contains both "travaux"
            ' and the lowercased crew name as substrings. This has to happen before step 5 deletes
            ' those files.
            Dim enCoursLines As List(Of String) = File.ReadAllLines(enCoursPath).ToList()
            Dim fichiersTxt As String() = Directory.GetFiles(basePath, "*.txt")
            Dim travauxObsoletes As New List(Of String)()
            For Each grpObsolete As String In groupesObsoletes
                For Each fichierTravaux As String In fichiersTxt
                    Dim nomTravaux As String = Path.GetFileName(fichierTravaux).ToLower()
                    If nomTravaux.Contains("travaux") AndAlso nomTravaux.Contains(grpObsolete.ToLower()) Then
                        Dim lignesTravaux As String() = File.ReadAllLines(fichierTravaux)
                        For Each travail As String In lignesTravaux
                            If travail.Trim() <> "" Then travauxObsoletes.Add(travail.Trim())
                        Next
                    End If
                Next
            Next
            ' A tencours.txt line is removed when its trimmed text equals one of the collected
            ' work names exactly.
            Dim resteEnCours As List(Of String) = enCoursLines.Where(Function(line) Not travauxObsoletes.Contains(line.Trim())).ToList()
            File.WriteAllLines(enCoursPath, resteEnCours, Encoding.UTF8)
        End If

        ' 5. Nettoyer tous les fichiers employés/travaux obsolètes
        For Each fichier As String In Directory.GetFiles(basePath, "*.txt")
            ' Compared in lowercase, so the file-name match below ignores case.
            Dim fname As String = Path.GetFileName(fichier).ToLower()
            ' Ne pas toucher aux fichiers globaux
            If fname = "employes.txt" OrElse fname = "travauxencours.txt" Then Continue For
            ' Nettoyer seulement les fichiers "<groupe>employes.txt" et "<groupe>travaux.txt" des groupes obsolètes
            For Each grp As String In groupesObsoletes
                ' Only exact names such as "a 1employes.txt" for crew "A 1" are deleted here. A
                ' failed deletion is written to the debug output, and the loop continues.
                If fname = grp.ToLower() & "employes.txt" OrElse fname = grp.ToLower() & "travaux.txt" Then
                    Try
                        File.Delete(fichier)
                    Catch ex As Exception
                        Debug.WriteLine("Erreur suppression fichier : " & fichier & " - " & ex.Message)
                    End Try
                End If
            Next
        Next
    End Sub




    ''' <summary>
    ''' Cleans groupes.txt, purges data for removed crews, then refills ComboBox8. If the file has
    ''' no content left, it performs a full reset of the INI sections and data files.
    ''' </summary>
    Private Sub ChargerGroupes()
        ' A relative path is resolved against the current working directory. A missing file makes
        ' the StreamReader below throw.
        Dim cheminFichier As String = ".\groupes.txt"
        Dim lignesNettoyees As New List(Of String)()
        Dim caracteresInterdits As Char() = Path.GetInvalidFileNameChars()
        Dim modifDetectee As Boolean = False

        Using lecteur As New StreamReader(cheminFichier)
            While lecteur.Peek() <> -1
                Dim ligne As String = lecteur.ReadLine()
                Dim original = ligne
                ' Removes every character that is invalid in a file name, because crew names are
                ' later used as prefixes of file names such as "<crew>travaux.txt".
                For Each c In caracteresInterdits
                    ligne = ligne.Replace(c, "")
                Next
                ' Repeats until no double space remains, for example "A    B" becomes "A  B" and
                ' then "A B". A leading single space survives, since only the end is trimmed.
                While ligne.Contains("  ")
                    ligne = ligne.Replace("  ", " ")
                End While
                ligne = ligne.TrimEnd()
                ' A blank line that needs no change does not set the flag, so dropped blank lines
                ' alone do not trigger a rewrite.
                If ligne <> original Then modifDetectee = True

                If ligne <> "" Then lignesNettoyees.Add(ligne)
            End While
        End Using

        If modifDetectee Then
            File.WriteAllLines(cheminFichier, lignesNettoyees)
            MessageBox.Show(
            "Vous avez tapé des caractères interdits ou des espaces à la fin des lignes, le fichier a été nettoyé.",
            "Avertissement",
            MessageBoxButtons.OK,
            MessageBoxIcon.Warning
        )
        End If

        ' Runs while ComboBox8 still holds the previous names; clearing the combo first would make
        ' every crew look valid.
        NettoyerGroupesObsoletesEtTravaux()


        ComboBox8.Items.Clear()
        Using sr As New StreamReader("groupes.txt")
            While Not sr.EndOfStream
                Dim lig As String = sr.ReadLine()
                ' Whitespace-only lines are skipped, matching the blank-line filter applied when
                ' the file was cleaned.
                If Not String.IsNullOrWhiteSpace(lig) Then
                    ComboBox8.Items.Add(lig)
                End If
            End While
        End Using
        ' Setting Sorted after filling sorts the existing items. Selecting index 0 raises
        ' SelectedIndexChanged for the first crew.
        ComboBox8.Sorted = True
        If ComboBox8.Items.Count > 0 Then ComboBox8.SelectedIndex = 0

        ' --- RESET GLOBAL si fichier groupes.txt vide ---
        Dim groupesContent As String = File.ReadAllText("groupes.txt").Trim()
        If groupesContent = "" Then
            ' Déconnecte l'événement pour éviter les actions en cascade
            RemoveHandler ComboBox8.SelectedIndexChanged, AddressOf ComboBox8_SelectedIndexChanged

            ' Vide toutes les listes et champs
            ComboBox2.Items.Clear()
            ComboBox1.Items.Clear()
            ' DataSource is cleared first so the Items collection can be cleared and modified
            ' directly.
            ComboBox8.DataSource = Nothing
            ComboBox8.Items.Clear()
            ComboBox8.Text = ""
            ComboBox8.Refresh()

            ComboBox2.Text = ""
            ComboBox1.Text = ""
            TextBox1.Text = ""
            TextBox2.Text = ""
            TextBox15.Text = ""
            TextBox13.Text = ""
            ClearSectionKeepHeader("heuresjournaliere")
            ClearSectionKeepHeader("jtravaille")
            ClearSectionKeepHeader("jfv")
            ClearSectionKeepHeader("heurestr")
            ClearSectionKeepHeader("htot2")
            ClearSectionKeepHeader("htot1")
            ClearSectionKeepHeader("boutonstop")
            ClearSectionKeepHeader("heured1")
            ClearSectionKeepHeader("heured2")
            ClearSectionKeepHeader("heured3")
            ClearSectionKeepHeader("heured4")
            ClearSectionKeepHeader("dated1")
            ClearSectionKeepHeader("dated2")
            ClearSectionKeepHeader("notes")
            ClearSectionKeepHeader("heured1d")
            ClearSectionKeepHeader("coefficient155")
            ClearSectionKeepHeader("coefficient120")
            ' After the sections are emptied, the coefficient defaults are written back: 155
            ' enabled and 120 disabled.
            ecrireINI("coefficient155", "coeff", CStr(True))
            ecrireINI("coefficient120", "coeff", CStr(False))

            Button1.BackColor = Color.DodgerBlue
            Button1.Text = "Start individuel"

            ' Reconnecte l'événement
            AddHandler ComboBox8.SelectedIndexChanged, AddressOf ComboBox8_SelectedIndexChanged

            ' These files are truncated rather than deleted, so later reads still find them.
            Dim fichiersAVider() As String = {"tencours.txt", "employes.txt", "groupes.txt"}

            For Each nomFichier As String In fichiersAVider
                Try
                    Using sw As New StreamWriter(nomFichier, False, System.Text.Encoding.UTF8)
                        sw.Write("")
                    End Using
                Catch ex As Exception
                    MessageBox.Show("Impossible de vider le fichier : " & nomFichier & vbCrLf & ex.Message, "Erreur", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Next
            Dim dossier As String = Application.StartupPath
            For Each fichier As String In Directory.GetFiles(dossier, "*.txt")
                Dim nomFichier As String = Path.GetFileName(fichier).ToLower()
                ' On supprime tous les fichiers employes/travaux sauf employes.txt et travauxencours.txt
                If (nomFichier.Contains("employes") Or nomFichier.Contains("travaux")) AndAlso
           nomFichier <> "employes.txt" AndAlso
           nomFichier <> "travauxencours.txt" Then
                    Try
                        File.Delete(fichier)
                    Catch ex As Exception
                        MessageBox.Show("Impossible de supprimer " & nomFichier & vbCrLf & ex.Message, "Erreur suppression", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
            Next

        End If
    End Sub

End Class
