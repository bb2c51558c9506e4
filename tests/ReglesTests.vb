Imports System.Text

''' <summary>
''' Les règles sur lesquelles reposent les travaux : le fichier INI, le compte des jours de la
''' semaine, le calcul des heures à l'arrêt, la note et le refus d'un deuxième travail.
''' </summary>
Public Class ReglesTests

    <Fact>
    Public Sub Ini_lit_ecrit_et_efface_sans_toucher_aux_autres_lignes()
        ' With badgeuse.ini removed, lireLignes sees no file and returns an empty list, so the
        ' first read yields an empty string.
        Nettoyer()
        Assert.Equal("", Lire("htot1", "A"))
        Dim chemin = Path.Combine(Dossier, "badgeuse.ini")
        ' The file starts with a UTF-8 byte order mark and holds a comment line, a key padded with
        ' spaces, a blank line and a section header written Htot1 rather than htot1.
        File.WriteAllText(chemin, "; notes" & vbLf & "[Htot1]" & vbLf & " A = 01:00:00 " & vbLf & "B=02:00:00" & vbLf & vbLf & "[notes]" & vbLf & "A=12" & vbLf,
                          New UTF8Encoding(True))
        ' Section and key names match ignoring case and surrounding spaces, and the value is
        ' trimmed, so " A = 01:00:00 " read as htot1/a gives 01:00:00.
        Assert.Equal("01:00:00", Lire("htot1", "a"))
        Assert.Equal("", Lire("htot1", "C"))
        ' An unknown key in an existing section and an unknown section both give an empty string.
        Assert.Equal("", Lire("htot2", "A"))

        ' B is rewritten in place as B=03:00:00. Éloïse is inserted after the last non-empty line
        ' of [Htot1], so ahead of the blank line. [dated1] does not exist, so its header and key
        ' are appended at the end of the file.
        Module1.ecrireINI("htot1", "B", "03:00:00")
        Module1.ecrireINI("htot1", "Éloïse", "04:00:00")
        Module1.ecrireINI("dated1", "A", "01/03/2026")
        ' The Boolean True is converted implicitly to the text True when it is passed as the
        ' String value.
        Module1.ecrireINI("notes", "Drapeau", True)
        ' The untouched lines, including the comment and the padded A line, must keep their exact
        ' text and their order.
        Assert.Equal({"; notes", "[Htot1]", " A = 01:00:00 ", "B=03:00:00", "Éloïse=04:00:00", "", "[notes]", "A=12", "Drapeau=True", "[dated1]", "A=01/03/2026"},
                     File.ReadAllLines(chemin))
        ' The accented key reads back because the file is written and read as UTF-8.
        Assert.Equal("04:00:00", Lire("htot1", "Éloïse"))

        ' DeleteKey removes only the matching line. For the absent key Z it returns before
        ' writing, so the file stays as it was.
        Module1.DeleteKey(chemin, "htot1", "B")
        Module1.DeleteKey(chemin, "htot1", "Z")
        Assert.Equal({"; notes", "[Htot1]", " A = 01:00:00 ", "Éloïse=04:00:00", "", "[notes]", "A=12", "Drapeau=True", "[dated1]", "A=01/03/2026"},
                     File.ReadAllLines(chemin))
        Nettoyer()
    End Sub

    <Fact>
    Public Sub Jours_de_la_semaine_comptes_entre_deux_dates_bouts_exclus()
        ' 7 December 2026 is a Monday, so the two dates are exactly two weeks apart.
        Dim lundi7 = New Date(2026, 12, 7), lundi21 = New Date(2026, 12, 21)
        ' Only the days from the 8th to the 20th are counted. That range holds one Monday, the
        ' 14th, but two Tuesdays (8th, 15th) and two Sundays (13th, 20th).
        Assert.Equal(1, Module1.lundi(lundi7, lundi21))
        Assert.Equal(2, Module1.mardi(lundi7, lundi21))
        Assert.Equal(2, Module1.dimanche(lundi7, lundi21))
        ' Consecutive dates leave no day strictly between them.
        Assert.Equal(0, Module1.mardi(lundi7, lundi7.AddDays(1)))
        ' When the second date comes first, the loop never runs and the count is zero, not
        ' negative.
        Assert.Equal(0, Module1.lundi(lundi21, lundi7))
    End Sub

    ' Démarre Alice sur Montage, puis fait comme si le départ avait eu lieu à la date et à l'heure données.
    Private Shared Function Demarrer(jour As Date, heure As String) As Form1
        Dim f = Ouvrir()
        Cliquer(f.Button1)
        ' Dates are written dd/MM/yyyy, the layout the leave dates also use.
        f.TextBox3.Text = jour.ToString("dd/MM/yyyy")
        f.TextBox6.Text = heure
        Return f
    End Function

    <Fact>
    Public Sub Stop_le_meme_jour_ne_compte_que_les_plages_de_l_horaire()
        Donnees(IniDepart & "[heurestr]" & vbLf & "AtelierMontage=000.03:00:00" & vbLf)
        ' Each morning has the ranges 00:00:00-00:00:20 and 00:00:40-00:01:00. Each afternoon
        ' range starts and ends at 00:01:00, so it adds nothing.
        Horaires("Alice", "00:00:00", "00:00:20", "00:00:40", "00:01:00", "00:01:00", "00:01:00", "00:01:00", "00:01:00")
        Jours("Alice", "true", DemiJournees)
        SurFil(Sub()
                   ' A start at 00:00:10 clips the first range to 10 seconds and keeps the whole
                   ' 20 seconds of the second, giving 00:00:30 once the stop comes later in the
                   ' day.
                   Dim f = Demarrer(Date.Today, "00:00:10")
                   Cliquer(f.Button1)
                   Assert.Equal("00:00:30", f.Label3.Text)
                   ' The total is stored under htot1 with the group, person and job names joined
                   ' into one key.
                   Assert.Equal("00:00:30", Lire("htot1", "AtelierAliceMontage"))
                   ' Un jour de congé ce jour-là ne compte rien.
                   Cliquer(f.Button1)
                   f.TextBox6.Text = "00:00:10"
                   ' ComboBox4 lists the leave days. Listing today makes the whole second run fall
                   ' on leave, so Label3 stays at 00:00:30.
                   f.ComboBox4.Items.Add(Date.Today.ToString("dd/MM/yyyy"))
                   Cliquer(f.Button1)
                   Assert.Equal("00:00:30", f.Label3.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub Stop_sur_plusieurs_jours_retire_les_conges_et_les_demi_journees_non_travaillees()
        Dim debut = Date.Today.AddDays(-3), avantHier = Date.Today.AddDays(-2), hier = Date.Today.AddDays(-1)
        Donnees(IniDepart & "[heurestr]" & vbLf & "AtelierMontage=000.03:00:00" & vbLf & "[jfv]" & vbLf &
                "AtelierAlice_1=" & avantHier.ToString("dd/MM/yyyy") & vbLf & "AtelierAlice_2=" & hier.ToString("dd/MM/yyyy") & vbLf)
        ' The ranges are 08:00-10:00 and 10:15-12:00 in the morning and 13:00-14:00 in the
        ' afternoon. The fourth range is empty.
        Horaires("Alice", "08:00:00", "10:00:00", "10:15:00", "12:00:00", "13:00:00", "14:00:00", "14:00:00", "14:00:00")
        Jours("Alice", "false", DemiJournees)
        ' Only the morning key of the start day is set to true, so that afternoon is not worked.
        Jours("Alice", "true", DemiJourneesDu(debut)(0))
        Jours("Alice", "true", DemiJourneesDu(hier))
        SurFil(Sub()
                   ' From 09:00 the start day counts 1:00 + 1:45 = 2:45. The day before yesterday
                   ' is not worked. Yesterday is worked but falls inside the leave period _1.._2.
                   ' Today is not worked.
                   Dim f = Demarrer(debut, "09:00:00")
                   Cliquer(f.Button1)
                   ' Premier jour : 09:00-10:00 et 10:15-12:00, après-midi non travaillé ; avant-hier, non travaillé,
                   ' et hier en congé ne retirent que ce qu'ils auraient compté ; aujourd'hui non travaillé.
                   Assert.Equal("02:45:00", f.Label3.Text)
                   ' Le même départ arrêté par Stop tous ajoute autant au total.
                   Cliquer(f.Button1)
                   f.TextBox3.Text = debut.ToString("dd/MM/yyyy")
                   f.TextBox6.Text = "09:00:00"
                   ' Button14 stops the same run again and adds another 02:45, so the stored total
                   ' doubles to 05:30.
                   Cliquer(f.Button14)
                   Assert.Equal("05:30:00", Lire("htot1", "AtelierAliceMontage"))
               End Sub)
    End Sub

    <Fact>
    Public Sub Un_deuxieme_travail_est_refuse_a_une_personne_deja_en_route()
        Donnees(IniDepart & "[heurestr]" & vbLf & "AtelierMontage=000.03:00:00" & vbLf)
        SurFil(Sub()
                   Dim f = Ouvrir()
                   ' Alice is marked as already running Soudure before Start is clicked on
                   ' Montage.
                   Module1.ecrireINI("boutonstop", "AtelierAliceSoudure", "vrai")
                   Cliquer(f.Button1)
                   Assert.Equal({"cette personne a déjà un travail en route..."}, Messages)
                   Assert.Equal("Soudure", f.ComboBox1.Text)
                   ' No running flag is written for the refused job.
                   Assert.Equal("", Lire("boutonstop", "AtelierAliceMontage"))
               End Sub)
    End Sub

    ' La note que donne le compteur pour un total et un temps prescrit, sur le barème choisi.
    Private Shared Function Note(total As String, prescrit As String, Optional bareme120 As Boolean = False) As String
        Dim resultat As String = Nothing
        Donnees(IniDepart & "[htot1]" & vbLf & "AtelierAliceMontage=" & total & vbLf & "[heurestr]" & vbLf & "AtelierMontage=" & prescrit & vbLf)
        SurFil(Sub()
                   Dim f = Ouvrir()
                   ' RadioButton2 selects the scale whose flag is stored under coefficient120.
                   f.RadioButton2.Checked = bareme120
                   ' The tick handler is invoked once directly, so the mark is computed without
                   ' waiting for the timer.
                   Appeler(f, "Timer1_Tick")
                   resultat = f.TextBox14.Text
               End Sub)
        Return resultat
    End Function

    <Fact>
    Public Sub Note_selon_le_depassement_du_temps_prescrit()
        ' One hour against 50 prescribed minutes is 20% over and expects 17,5 on the default scale
        ' and 16,5 on the other. A total equal to the prescribed time gets the full 20, and ten
        ' hours gets 1.
        Assert.Equal("17,5", Note("01:00:00", "000.00:50:00"))
        Assert.Equal("16,5", Note("01:00:00", "000.00:50:00", bareme120:=True))
        Assert.Equal("20", Note("00:50:00", "000.00:50:00"))
        Assert.Equal("1", Note("10:00:00", "000.00:50:00"))
    End Sub
End Class
