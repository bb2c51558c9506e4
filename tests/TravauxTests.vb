''' <summary>
''' Un test par travail du programme (voir PROJECT.md), à travers Form1 ouvert comme au démarrage.
''' </summary>
Public Class TravauxTests

    ' Le contenu de la première page de travauxencours.pdf, où se lisent les textes écrits.
    Private Shared Function TextePdf() As String
        ' Page 1's content stream is decoded as ASCII. Text drawn with a standard font appears
        ' there as parenthesised strings, which is what the assertions look for.
        Return Text.Encoding.ASCII.GetString(New iTextSharp.text.pdf.PdfReader("travauxencours.pdf").GetPageContent(1))
    End Function

    Private Shared Function Ini(ParamArray lignes() As String) As String
        ' The extra lines follow the starting settings, each ended by a line feed.
        Return IniDepart & String.Join(vbLf, lignes) & vbLf
    End Function

    <Fact>
    Public Sub Demarrage_charge_les_listes_et_restaure_la_personne_et_son_travail_en_cours()
        ' General=1 selects the second person, Bernard, and the boutonstop flag marks him as
        ' running Soudure.
        Donnees(Ini("[boutonstop]", "AtelierBernardSoudure=vrai").Replace("General=0", "General=1"))
        SurFil(Sub()
                   Dim f = Ouvrir()
                   Assert.Equal({"Atelier"}, f.ComboBox8.Items.Cast(Of String)())
                   Assert.Equal({"Alice", "Bernard"}, f.ComboBox2.Items.Cast(Of String)())
                   Assert.Equal({"Montage", "Soudure"}, f.ComboBox1.Items.Cast(Of String)())
                   Assert.Equal("Bernard", f.ComboBox2.Text)
                   Assert.Equal("Soudure", f.ComboBox1.Text)
                   ' A person restored as running shows the button in its stop state.
                   Assert.Equal("Stop individuel", f.Button1.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub Demarrage_sans_bareme_enregistre_et_avec_un_index_de_personne_hors_liste_choisit_la_premiere()
        ' Only General=5 is present, with no scale or maximum-mark keys. Index 5 lies beyond the
        ' two people, so the first person and the first job are expected.
        Donnees("[DernierePersonSelect]" & vbLf & "General=5" & vbLf)
        SurFil(Sub()
                   Dim f = Ouvrir()
                   Assert.Equal("Alice", f.ComboBox2.Text)
                   Assert.Equal("Montage", f.ComboBox1.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub Demarrage_restaure_le_dernier_groupe_et_la_personne_choisie_dans_ce_groupe()
        ' General2=1 selects the second group, Bureau, and General=1 then selects the second
        ' person within that group's list.
        Donnees(Ini("[DernierGroupesSelect]", "General2=1").Replace("General=0", "General=1"), "Atelier" & vbLf & "Bureau" & vbLf)
        ' Donnees writes only Atelier's files, so Bureau's lists are created here.
        File.WriteAllText("Bureauemployes.txt", "Denis" & vbLf & "Emma" & vbLf)
        File.WriteAllText("Bureautravaux.txt", "Saisie" & vbLf)
        SurFil(Sub()
                   Dim f = Ouvrir()
                   Assert.Equal("Bureau", f.ComboBox8.Text)
                   Assert.Equal({"Denis", "Emma"}, f.ComboBox2.Items.Cast(Of String)())
                   Assert.Equal("Emma", f.ComboBox2.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub Demarrage_nettoie_groupes_txt_et_efface_les_donnees_du_groupe_retire()
        ' The groups file has a trailing space after Ancien and a leading space before Bureau.
        ' Keys are group, person and job joined, so Ancien 2 and " Bureau" keys also begin with
        ' text close to the Ancien key.
        Donnees(Ini("[htot1]", "Ancien AliceMontage=01:00:00", "AtelierAliceMontage=02:00:00", "Ancien 2AliceMontage=03:00:00", " BureauDenisSaisie=04:00:00"),
                "Atelier" & vbLf & "Ancien " & vbLf & "Ancien 2" & vbLf & " Bureau" & vbLf)
        File.WriteAllText("Ancien employes.txt", "Alice" & vbLf)
        File.WriteAllText("Ancien 2employes.txt", "Alice" & vbLf)
        File.WriteAllText(" Bureauemployes.txt", "Denis" & vbLf)
        SurFil(Sub()
                   Ouvrir()
                   Assert.Contains("Vous avez tapé des caractères interdits ou des espaces à la fin des lignes, le fichier a été nettoyé.", Messages)
                   ' The trailing space is stripped but the leading space of " Bureau" is kept.
                   Assert.Equal({"Atelier", "Ancien", "Ancien 2", " Bureau"}, File.ReadAllLines("groupes.txt"))
                   ' The group written with a trailing space counts as removed: its person file
                   ' and its htot1 entries are deleted.
                   Assert.False(File.Exists("Ancien employes.txt"))
                   Assert.Equal("", Lire("htot1", "Ancien AliceMontage"))
                   Assert.Equal("02:00:00", Lire("htot1", "AtelierAliceMontage"))
                   ' Un groupe dont le nom prolonge celui du groupe retiré, ou commence par une espace, garde ses données.
                   Assert.Equal("Denis", File.ReadAllText(" Bureauemployes.txt").Trim())
                   Assert.True(File.Exists("Ancien 2employes.txt"))
                   Assert.Equal("03:00:00", Lire("htot1", "Ancien 2AliceMontage"))
                   Assert.Equal("04:00:00", Lire("htot1", " BureauDenisSaisie"))
               End Sub)
    End Sub

    <Fact>
    Public Sub Demarrage_avec_groupes_txt_vide_remet_tout_a_zero()
        ' An empty groups file is expected to trigger a full reset. The extra [coefficient120]
        ' line adds a second header with no keys.
        Donnees(Ini("[coefficient120]", "[htot1]", "AtelierAliceMontage=02:00:00", "[boutonstop]", "AtelierAliceMontage=vrai"), "")
        ' Each running line holds the person, two spaces, then the job.
        File.WriteAllText("tencours.txt", "Alice  Montage" & vbLf)
        SurFil(Sub()
                   Dim f = Ouvrir()
                   Assert.Contains("Vous devez au moins rentrer une personne et un travail...", Messages)
                   Assert.Empty(f.ComboBox8.Items)
                   Assert.False(File.Exists("Atelieremployes.txt"))
                   Assert.False(File.Exists("Ateliertravaux.txt"))
                   Assert.Equal("", File.ReadAllText("tencours.txt"))
                   Assert.Equal("", Lire("htot1", "AtelierAliceMontage"))
                   Assert.Equal("", Lire("boutonstop", "AtelierAliceMontage"))
                   ' After the reset the scale flags are expected back at True for coefficient155
                   ' and False for coefficient120.
                   Assert.Equal("True", Lire("coefficient155", "coeff"))
                   Assert.Equal("False", Lire("coefficient120", "coeff"))
               End Sub)
    End Sub

    <Fact>
    Public Sub Choisir_un_groupe_charge_ses_listes_et_cree_les_fichiers_manquants()
        Donnees(groupes:="Atelier" & vbLf & "Bureau" & vbLf)
        SurFil(Sub()
                   Dim f = Ouvrir()
                   ' Bureau has no list files: choosing it creates both with the single line vide,
                   ' which then fills both lists.
                   f.ComboBox8.SelectedItem = "Bureau"
                   Assert.Equal("vide", File.ReadAllText("Bureauemployes.txt").Trim())
                   Assert.Equal("vide", File.ReadAllText("Bureautravaux.txt").Trim())
                   Assert.Equal({"vide"}, f.ComboBox2.Items.Cast(Of String)())
                   Assert.Equal({"vide"}, f.ComboBox1.Items.Cast(Of String)())
                   ' The chosen group's index is stored as General2 as soon as the selection
                   ' changes.
                   Assert.Equal("1", Lire("DernierGroupesSelect", "General2"))
                   f.ComboBox8.SelectedItem = "Atelier"
                   Assert.Equal({"Alice", "Bernard"}, f.ComboBox2.Items.Cast(Of String)())
               End Sub)
    End Sub

    <Fact>
    Public Sub Choisir_une_personne_liste_ses_conges_et_restaure_son_etat()
        ' _1 and _2 form the period 1-3 March. _3 has an empty partner key, so it stands for a
        ' single day.
        Donnees(Ini("[jfv]", "AtelierBernard_1=01/03/2026", "AtelierBernard_2=03/03/2026", "AtelierBernard_3=10/03/2026",
                    "[htot1]", "AtelierBernardMontage=05:00:00", "[boutonstop]", "AtelierBernardMontage=vrai"))
        SurFil(Sub()
                   Dim f = Ouvrir()
                   ' Alice is selected first. She has no leave and no running flag.
                   Assert.Empty(f.ComboBox4.Items)
                   Assert.Equal("Start individuel", f.Button1.Text)
                   f.ComboBox2.SelectedItem = "Bernard"
                   ' The period is expanded into one entry per day, followed by the single day.
                   Assert.Equal({"01/03/2026", "02/03/2026", "03/03/2026", "10/03/2026"}, f.ComboBox4.Items.Cast(Of Object)().Select(Function(d) CStr(d)))
                   ' Label3 shows Bernard's stored total for the selected job, Montage.
                   Assert.Equal("05:00:00", f.Label3.Text)
                   Assert.Equal("Stop individuel", f.Button1.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub Choisir_un_travail_montre_son_total_et_son_temps_prescrit()
        Donnees(Ini("[htot1]", "AtelierAliceSoudure=03:00:00", "[heurestr]", "AtelierSoudure=001.00:00:00"))
        SurFil(Sub()
                   Dim f = Ouvrir()
                   f.ComboBox1.SelectedItem = "Soudure"
                   Assert.Equal("03:00:00", f.Label3.Text)
                   ' The prescribed time is shown in the ddd.hh:mm:ss layout. Montage has none, so
                   ' its box is empty.
                   Assert.Equal("001.00:00:00", f.TextBox13.Text)
                   f.ComboBox1.SelectedItem = "Montage"
                   Assert.Equal("", f.TextBox13.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub Start_puis_Stop_enregistre_l_etat_que_le_redemarrage_relit()
        Donnees(Ini("[heurestr]", "AtelierMontage=000.03:00:00"))
        SurFil(Sub()
                   Dim f = Ouvrir()
                   Cliquer(f.Button1)
                   Assert.Equal("Stop individuel", f.Button1.Text)
                   Assert.Equal("vrai", Lire("boutonstop", "AtelierAliceMontage"))
                   ' tencours.txt gets the line "person, two spaces, job" on Start and loses it on
                   ' Stop.
                   Assert.Contains("Alice  Montage", File.ReadAllLines("tencours.txt"))
                   Cliquer(f.Button1)
                   Assert.Equal("Start individuel", f.Button1.Text)
                   Assert.Equal("faux", Lire("boutonstop", "AtelierAliceMontage"))
                   Assert.DoesNotContain("Alice  Montage", File.ReadAllLines("tencours.txt"))
                   ' TimeSpan.Parse throws, failing the test, if the stored total is not a time
                   ' span.
                   TimeSpan.Parse(Lire("htot1", "AtelierAliceMontage"))
                   Dim stop1 = f.TextBox2.Text, total = f.TextBox5.Text
                   ' After disposal, My.Forms hands out a new Form1, so the reopened window must
                   ' reload the stop time and total from disk.
                   f.Dispose()
                   f = Ouvrir()
                   Assert.Equal(stop1, f.TextBox2.Text)
                   Assert.Equal(total, f.TextBox5.Text)
                   Assert.Equal("Start individuel", f.Button1.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub Start_tous_puis_Stop_tous_sur_le_travail()
        Donnees(Ini("[heurestr]", "AtelierMontage=000.03:00:00"))
        SurFil(Sub()
                   Dim f = Ouvrir()
                   ' Button15 starts every person of the group on the selected job.
                   Cliquer(f.Button15)
                   Assert.Equal("vrai", Lire("boutonstop", "AtelierAliceMontage"))
                   Assert.Equal("vrai", Lire("boutonstop", "AtelierBernardMontage"))
                   ' Button14 stops every running person and clears both flags.
                   Cliquer(f.Button14)
                   Assert.Equal("faux", Lire("boutonstop", "AtelierAliceMontage"))
                   Assert.Equal("faux", Lire("boutonstop", "AtelierBernardMontage"))
                   TimeSpan.Parse(Lire("htot1", "AtelierBernardMontage"))
                   Assert.Equal("Start individuel", f.Button1.Text)

                   ' Seule Alice travaille au montage, Bernard est à la soudure : Stop tous ne touche pas à Bernard.
                   Module1.ecrireINI("boutonstop", "AtelierBernardSoudure", "vrai")
                   Cliquer(f.Button1)
                   Cliquer(f.Button14)
                   Assert.Equal("faux", Lire("boutonstop", "AtelierAliceMontage"))
                   Assert.Equal("vrai", Lire("boutonstop", "AtelierBernardSoudure"))
                   Assert.Equal("Montage", f.ComboBox1.Text)
                   Assert.DoesNotContain("Bernard  Montage", File.ReadAllLines("tencours.txt"))
               End Sub)
    End Sub

    <Fact>
    Public Sub Le_compteur_avance_chaque_seconde_dans_l_horaire()
        Donnees(Ini("[heurestr]", "AtelierMontage=001.00:00:00"))
        ' The morning covers 00:00-12:00 and the afternoon 12:00-23:59:59, so almost any moment of
        ' the day lies inside a range and the counter should move.
        Horaires("Alice", "00:00:00", "12:00:00", "12:00:00", "12:00:00", "12:00:00", "23:59:59", "23:59:59", "23:59:59")
        Jours("Alice", "true", DemiJournees)
        SurFil(Sub()
                   Dim f = Ouvrir()
                   Cliquer(f.Button1)
                   Dim debut = Date.Now
                   ' Messages are pumped on this thread for 2.5 seconds so the form's timer can
                   ' tick.
                   While (Date.Now - debut).TotalSeconds < 2.5
                       Application.DoEvents()
                       Threading.Thread.Sleep(20)
                   End While
                   Assert.NotEqual("000j 00h 00m 00s", f.TextBox10.Text)
                   ' A few seconds against one prescribed day leaves the mark at the maximum of
                   ' 20.
                   Assert.Equal("20", f.TextBox14.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub Temps_prescrit_masque_de_saisie_controle_et_enregistrement()
        Donnees()
        SurFil(Sub()
                   Dim f = Ouvrir()
                   ' The helper raises KeyPress the way Windows Forms does and returns Handled,
                   ' where True means the key is rejected.
                   Dim touche = Function(c As Char)
                                    Dim e As New KeyPressEventArgs(c)
                                    Evenement(f.TextBox13, "OnKeyPress", e)
                                    Return e.Handled
                                End Function
                   f.TextBox13.Text = ""
                   ' On an empty box a letter is rejected and a digit accepted.
                   Assert.True(touche("a"c))
                   Assert.False(touche("0"c))
                   f.TextBox13.Text = "001"
                   ' After three digits a fourth is rejected and only the dot may follow.
                   ' Backspace is always accepted.
                   Assert.True(touche("5"c))
                   Assert.False(touche("."c))
                   Assert.False(touche(ControlChars.Back))
                   f.TextBox13.Text = "001.07"
                   ' After 001.07 a second dot is rejected and a colon accepted.
                   Assert.True(touche("."c))
                   Assert.False(touche(":"c))

                   f.TextBox13.Text = "12:00"
                   ' Leaving the box with a badly shaped value shows the format message, puts back
                   ' 000.03:00:00 and saves nothing.
                   Evenement(f.TextBox13, "OnLostFocus", EventArgs.Empty)
                   Assert.Contains("Vous devez entrer l'heure sous ce format  001.07:25:45", Messages)
                   Assert.Equal("000.03:00:00", f.TextBox13.Text)
                   Assert.Equal("", Lire("heurestr", "AtelierMontage"))
                   f.TextBox13.Text = "000.00:00:00"
                   ' A zero duration is replaced the same way and is not saved either.
                   Evenement(f.TextBox13, "OnLostFocus", EventArgs.Empty)
                   Assert.Equal("000.03:00:00", f.TextBox13.Text)
                   Assert.Equal("", Lire("heurestr", "AtelierMontage"))
                   ' Digits in the right places but with the separators swapped give the second
                   ' format message.
                   f.TextBox13.Text = "001:07.25:45"
                   Evenement(f.TextBox13, "OnLostFocus", EventArgs.Empty)
                   Assert.Contains("Le format doit être 000.00:00:00", Messages)
                   Assert.Equal("", Lire("heurestr", "AtelierMontage"))
                   f.TextBox13.Text = "001.07:25:45"
                   Evenement(f.TextBox13, "OnLostFocus", EventArgs.Empty)
                   ' A valid value is saved under heurestr with the group and job names joined.
                   Assert.Equal("001.07:25:45", Lire("heurestr", "AtelierMontage"))
               End Sub)
    End Sub

    <Fact>
    Public Sub Bareme_et_note_maximum_sont_enregistres_et_relus()
        Donnees()
        SurFil(Sub()
                   Dim f = Ouvrir()
                   ' RadioButton1 starts checked, matching coeff=True under coefficient155.
                   Assert.True(f.RadioButton1.Checked)
                   f.TextBox13.Text = "00.25:00:00"
                   ' Changing the scale writes both flags at once, and changing the maximum mark
                   ' is saved just as fast, with no save button.
                   f.RadioButton2.Checked = True
                   Assert.Equal("False", Lire("coefficient155", "coeff"))
                   Assert.Equal("True", Lire("coefficient120", "coeff"))
                   f.notemaxi.Text = "10"
                   Assert.Equal("10", Lire("notemaximum", "notemaximum"))
                   f.Dispose()
                   f = Ouvrir()
                   ' Reopening restores the scale and the maximum mark from the file.
                   Assert.True(f.RadioButton2.Checked)
                   Assert.Equal("10", f.notemaxi.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub Fenetre_des_heures_journalieres_enregistre_les_huit_heures_d_une_personne()
        Donnees()
        SurFil(Sub()
                   Dim f = Ouvrir()
                   ' Button3 opens the daily-hours window on the person selected in Form1.
                   Cliquer(f.Button3)
                   Dim h = Fenetres.HeuresForm
                   Assert.True(h.Visible)
                   Assert.Equal("Alice", h.ComboBox1.Text)
                   h.ComboBox1.SelectedItem = "Bernard"
                   Dim heures = {"08:00:00", "10:00:00", "10:15:00", "12:00:00", "13:30:00", "15:30:00", "15:45:00", "17:45:00"}
                   Dim boites = {h.TextBox1, h.TextBox2, h.TextBox3, h.TextBox4, h.TextBox5, h.TextBox6, h.TextBox7, h.TextBox8}
                   For i = 0 To 7
                       boites(i).Text = heures(i)
                   Next
                   ' The eight times are saved for Bernard only. Switching to Alice shows her
                   ' empty boxes, and switching back reloads his times.
                   Cliquer(h.Button1)
                   h.ComboBox1.SelectedItem = "Alice"
                   Assert.Equal("", h.TextBox1.Text)
                   h.ComboBox1.SelectedItem = "Bernard"
                   Assert.Equal(heures, boites.Select(Function(b) b.Text))

                   ' An invalid time gives exactly one message and leaves the stored second time
                   ' at 10:00:00.
                   h.TextBox2.Text = "25:99"
                   Cliquer(h.Button1)
                   Assert.Single(Messages)
                   Assert.Equal("10:00:00", Lire("heuresjournaliere", "AtelierBernard_heure2"))

                   f.ComboBox2.SelectedItem = "Bernard"
                   ' A timer tick loads the selected person's times into Module1, so h5 takes the
                   ' fifth time, 13:30:00.
                   Appeler(f, "Timer1_Tick")
                   Assert.Equal(TimeSpan.Parse("13:30:00"), Module1.h5)
               End Sub)
    End Sub

    <Fact>
    Public Sub Fenetre_des_jours_travailles_enregistre_et_copie_la_premiere_personne()
        Donnees()
        SurFil(Sub()
                   Dim f = Ouvrir()
                   ' Button4 opens the worked-days window on the first person.
                   Cliquer(f.Button4)
                   Dim j = Fenetres.jtravaille
                   Assert.Equal("Alice", j.ComboBox1.Text)
                   ' Ticking CheckBox3 writes the Tuesday-morning flag, mm, as true at once.
                   j.CheckBox3.Checked = True
                   Assert.Equal("true", Lire("jtravaille", "AtelierAlice_mm"))
                   ' Button2 copies the first person's flags to the others, so Bernard's mm and lm
                   ' match Alice's.
                   Cliquer(j.Button2)
                   Assert.Equal("true", Lire("jtravaille", "AtelierBernard_mm"))
                   Assert.Equal(Lire("jtravaille", "AtelierAlice_lm"), Lire("jtravaille", "AtelierBernard_lm"))
                   j.Close()
                   ' Reopening the window reads the ticked box back from the file.
                   Cliquer(f.Button4)
                   Assert.True(Fenetres.jtravaille.CheckBox3.Checked)
               End Sub)
    End Sub

    <Fact>
    Public Sub Fenetre_des_conges_enregistre_une_periode_que_Form1_liste_jour_par_jour()
        Donnees()
        SurFil(Sub()
                   Dim f = Ouvrir()
                   ' Button5 opens the leave window, which copies Form1's person list on load.
                   Cliquer(f.Button5)
                   Dim c = Fenetres.jfv
                   c.ComboBox1.SelectedItem = "Bernard"
                   c.TextBox1.Text = "01/03/2026"
                   c.TextBox2.Text = "03/03/2026"
                   Cliquer(c.Button1)
                   ' 31/02/2026 fails IsDate. The check runs before any write, so one message is
                   ' shown and key _4 stays empty.
                   c.TextBox4.Text = "31/02/2026"
                   Cliquer(c.Button1)
                   Assert.Single(Messages)
                   Assert.Equal("", Lire("jfv", "AtelierBernard_4"))
                   f.ComboBox2.SelectedItem = "Bernard"
                   ' Form1 expands Bernard's saved period into its three days.
                   Assert.Equal({"01/03/2026", "02/03/2026", "03/03/2026"}, f.ComboBox4.Items.Cast(Of Object)().Select(Function(d) CStr(d)))
               End Sub)
    End Sub

    <Fact>
    Public Sub Heures_de_tous_liste_les_etats_et_exporte_le_PDF()
        ' Alice is flagged vrai, and Bernard is flagged faux with a heured1 entry.
        Donnees(Ini("[boutonstop]", "AtelierAliceMontage=vrai", "AtelierBernardMontage=faux", "[heured1]", "AtelierBernardMontage=x",
                    "[htot1]", "AtelierAliceMontage=01:00:00", "AtelierBernardMontage=02:00:00"))
        SurFil(Sub()
                   Dim f = Ouvrir()
                   Cliquer(f.Button6)
                   Dim v = Fenetres.visuelheures
                   ' Each row is read as the first column, the total in column 1 and the person in
                   ' column 3.
                   Dim lignes = v.ListView1.Items.Cast(Of ListViewItem)().Select(Function(it) it.Text & " " & it.SubItems(1).Text & " " & it.SubItems(3).Text)
                   ' The first column is expected to show EC for the running person and TE for the
                   ' stopped one with a heured1 entry.
                   Assert.Equal({"EC 01:00:00 Alice", "TE 02:00:00 Bernard"}, lignes)
                   ' The noteencours window opens along with the hours list.
                   Assert.True(Fenetres.noteencours.Visible)
                   ' The filter ignores case, so bern keeps only Bernard's row.
                   v.TextBoxFiltre.Text = "bern"
                   Assert.Equal(1, v.ListView1.Items.Count)
                   v.TextBoxFiltre.Text = ""
                   ' Button3 writes travauxencours.pdf. The footer handler adds "Page 1" to its
                   ' first page.
                   Cliquer(v.Button3)
                   Dim pdf = TextePdf()
                   Assert.Contains("(Alice)", pdf)
                   Assert.Contains("(Bernard)", pdf)
                   Assert.Contains("(Page 1)", pdf)
               End Sub)
    End Sub

    <Fact>
    Public Sub Travaux_en_cours_liste_et_exporte_le_PDF()
        Donnees(Ini("[boutonstop]", "AtelierAliceMontage=vrai", "AtelierBernardSoudure=vrai"))
        SurFil(Sub()
                   Dim f = Ouvrir()
                   Cliquer(f.Button12)
                   Dim t = Fenetres.travauxencours
                   ' One row per boutonstop entry set to vrai, showing the person and then the
                   ' job.
                   Dim lignes = t.ListView1.Items.Cast(Of ListViewItem)().Select(Function(it) it.Text & " " & it.SubItems(1).Text)
                   Assert.Equal({"Alice Montage", "Bernard Soudure"}, lignes)
                   ' Button2 exports the list to travauxencours.pdf.
                   Cliquer(t.Button2)
                   Dim pdf = TextePdf()
                   Assert.Contains("(Montage)", pdf)
                   Assert.Contains("(Soudure)", pdf)
                   Assert.Contains("(Page 1)", pdf)
               End Sub)
    End Sub

    <Fact>
    Public Sub Avertissement_s_ouvre()
        Donnees()
        SurFil(Sub()
                   ' Button11 opens the warning window.
                   Cliquer(Ouvrir().Button11)
                   Assert.True(Fenetres.attention.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub Connexions_refusees_tant_que_quelqu_un_travaille()
        Donnees(Ini("[boutonstop]", "AtelierAliceMontage=vrai"))
        SurFil(Sub()
                   Dim f = Ouvrir()
                   ' While any flag is vrai, Button9 is refused with a message and the person
                   ' stays running.
                   Cliquer(f.Button9)
                   Assert.Equal({"Il faut d'abord Stopper toutes les personnes..."}, Messages)
                   Assert.Equal("Stop individuel", f.Button1.Text)
                   ' Button2 is refused while the selected person runs. That message starts with a
                   ' space.
                   Cliquer(f.Button2)
                   Assert.Equal(" Vous devez d'abord Stopper le temps en cours de la personne...", Messages(1))
                   ' The flags and the button label are reset by hand because the form is not told
                   ' of changes made directly to the file.
                   Module1.ecrireINI("boutonstop", "AtelierAliceMontage", "faux")
                   Module1.ecrireINI("boutonstop", "AtelierBernardMontage", "faux")
                   f.Button1.Text = "Start individuel"
                   Cliquer(f.Button9)
                   Assert.True(Fenetres.login1.Visible)
                   Cliquer(f.Button2)
                   Assert.True(Fenetres.login2.Visible)
                   ' With nobody running, both login windows open and no further message appears.
                   Assert.Equal(2, Messages.Count)
               End Sub)
    End Sub

    <Fact>
    Public Sub Edition_demonstration_refuse_d_ajouter_et_recharge_les_listes()
        Donnees()
        SurFil(Sub()
                   Dim f = Ouvrir()
                   ' The three add and remove buttons each show the same refusal.
                   For Each b In {f.Button7, f.Button8, f.Button13}
                       Cliquer(b)
                   Next
                   Assert.Equal(3, Messages.Where(Function(m) m = "Avec cette version démonstration, vous ne pouvez pas ajouter ou enlever des items").Count())
                   File.WriteAllText("Atelieremployes.txt", "Alice" & vbLf & "Bernard" & vbLf & "Claire" & vbLf)
                   File.WriteAllText("Ateliertravaux.txt", "Montage" & vbLf)
                   ' The GotFocus handlers reload both lists from the rewritten files.
                   Appeler(f, "Button8_GotFocus")
                   Appeler(f, "Button7_GotFocus")
                   Assert.Equal({"Alice", "Bernard", "Claire"}, f.ComboBox2.Items.Cast(Of String)())
                   Assert.Equal({"Montage"}, f.ComboBox1.Items.Cast(Of String)())
                   File.Delete("Atelieremployes.txt")
                   File.Delete("Ateliertravaux.txt")
                   ' With the files deleted, reloading keeps the lists as they were.
                   Appeler(f, "Button8_GotFocus")
                   Appeler(f, "Button7_GotFocus")
                   Assert.Equal({"Alice", "Bernard", "Claire"}, f.ComboBox2.Items.Cast(Of String)())
                   Assert.Equal({"Montage"}, f.ComboBox1.Items.Cast(Of String)())
               End Sub)
    End Sub

    <Fact>
    Public Sub Quitter_enregistre_la_personne_choisie_et_ferme()
        Donnees()
        SurFil(Sub()
                   Dim f = Ouvrir()
                   f.ComboBox2.SelectedItem = "Bernard"
                   ' Button10 stores the selected person's index (Bernard, 1) under General before
                   ' hiding the form.
                   Cliquer(f.Button10)
                   Assert.Equal("1", Lire("DernierePersonSelect", "General"))
                   Assert.False(f.Visible)
               End Sub)
    End Sub
End Class
