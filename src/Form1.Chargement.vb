Imports System.IO
Imports SautDeLigne = System.Environment
Imports System.Drawing.Printing

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Fills the group, employee and job lists from text files named after the selected group. It
    ''' then restores this person's state for the current job from the INI store through lireINI.
    ''' Most keys join group, person and job names with no separator.
    ''' </summary>
    Private Sub Form1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' Both duration boxes are reset together, and only when TextBox9 is not already at zero,
        ' so they always start from the same zero display.
        If Not TextBox9.Text = "000j 00h 00m 00s" Then
            TextBox10.Text = "000j 00h 00m 00s"
            TextBox9.Text = "000j 00h 00m 00s"
        End If

        ' The maximum note is read once here and shown as is; the value is not checked.
        notemax = lireINI("notemaximum", "notemaximum")
        notemaxi.Text = notemax
        '*****   Red mon application  *****
        Me.Width = 965   ' redimentionnement de la forme. . . 
        Me.Height = 513

        ' With DropDownList, Text can only take a value that is already in the list. The job
        ' selection made later by setting ComboBox1.Text relies on this.
        ComboBox1.DropDownStyle = ComboBoxStyle.DropDownList 'empêche utilisateur d'éditer...
        ComboBox1.BackColor = Color.White  'redonne aspect "normal" à la combobox
        ComboBox2.DropDownStyle = ComboBoxStyle.DropDownList 'empêche utilisateur d'éditer...
        ComboBox2.BackColor = Color.White  'redonne aspect "normal" à la combobox

        ComboBox8.Items.Clear()
        ' The name is relative, so it is looked up in the process working directory. Blank lines
        ' are skipped, and a missing file raises before anything else loads.
        Using reader As StreamReader = New StreamReader("groupes.txt")
            While (reader.EndOfStream = False)
                Dim ligne As String = reader.ReadLine
                If ligne <> "" Then
                    ComboBox8.Items.Add(ligne)
                End If
            End While
            ' Sorting happens after all items are added, so a saved index counts positions in
            ' alphabetical order, not file order.
            ComboBox8.Sorted = True
        End Using
        ' Read before ChargerGroupes, which selects the first group and saves its index over this one.
        Dim derniergrpSTR As String = lireINI("DernierGroupesSelect", "General2")
        ChargerGroupes()

        If ComboBox8.Items.Count > 0 Then
            ' This selection must come before the employee file is chosen, because that file name
            ' is built from ComboBox8.Text just below.
            ComboBox8.SelectedIndex = lireINI("DernierGroupesSelect", "General2")
        End If
        '' #############################  charger le dernier groupes selectioné . . .
        Dim nombre As Integer
        ' The saved group index is applied here, parsed and range checked, before its employees are
        ' loaded. A non-number or an index past the end falls back to the first group, and an empty
        ' list leaves no selection.
        If Integer.TryParse(derniergrpSTR, nombre) Then
            ' La conversion en Integer a réussi, utilisez "nombre" dans votre code
            Dim indexDernierGroupe As Integer = nombre
            If indexDernierGroupe >= 0 AndAlso indexDernierGroupe < ComboBox8.Items.Count Then
                ComboBox8.SelectedIndex = indexDernierGroupe
            Else
                If ComboBox8.Items.Count > 0 Then
                    ComboBox8.SelectedIndex = 0
                End If
            End If

        Else
            '"La conversion en Integer a échoué, gérez l'erreur ou effectuez d'autres actions
            If ComboBox8.Items.Count > 0 Then
                ComboBox8.SelectedIndex = 0
            End If
        End If

        '####################charger employés du groupe séléctionné
        ' Only trailing spaces are left out, as in ChargerGroupes: a leading space is part of the name.
        Dim nomgrp As String = ComboBox8.Text.TrimEnd
        Dim folder As String = Application.StartupPath
        ' The file name is the group name glued to the suffix, e.g. group "Atelier" gives
        ' "Atelieremployes.txt".
        Dim relativePath As String = nomgrp & "employes.txt"
        Dim employesPath As String = Path.Combine(folder, relativePath)

        ComboBox2.Items.Clear()
        ' The file is read from the startup folder, where ComboBox8_SelectedIndexChanged creates it.
        Using reader As StreamReader = New StreamReader(employesPath)
            While (reader.EndOfStream = False)
                Dim ligne As String = reader.ReadLine
                If ligne <> "" Then
                    ComboBox2.Items.Add(ligne)
                End If
            End While
            ComboBox2.Sorted = True
        End Using


        If ComboBox2.Items.Count > 0 Then
            ' The saved person index also refers to the sorted order of ComboBox2. A missing index,
            ' or one past the end of the list, falls back to the first person.
            Dim personne As Integer
            If Not Integer.TryParse(lireINI("DernierePersonSelect", "General"), personne) OrElse personne < 0 OrElse personne >= ComboBox2.Items.Count Then personne = 0
            ComboBox2.SelectedIndex = personne
        End If



        ' The timer starts before the guard below, so it runs even when the method exits early.
        Timer1.Start()

        ' ComboBox1 is only filled further down, inside this branch, so this test sees the items
        ' it held before. Or evaluates both sides.
        If ComboBox1.Items.Count = 0 Or ComboBox2.Items.Count = 0 Then
            MsgBox("Vous devez au moins rentrer une personne et un travail...")
            ' Leaving here skips every restore below: hours, dates, running timer, days off and
            ' coefficient.
            Exit Sub
        Else
            '###################### C'est ici que je dois demander (la 1ere fois) le groupe en cours et la page à ouvrir (voir rubriques groupes. )

            ComboBox1.Items.Clear() 'ActuPTM
            Dim nomgroupe As String = ComboBox8.Text.TrimEnd
            Dim folder_ As String = Application.StartupPath
            ' Jobs file for the group, e.g. "Ateliertravaux.txt", also read from the startup folder.
            Dim relativePath_ As String = nomgroupe & "travaux.txt"
            Dim travauxPath As String = Path.Combine(folder_, relativePath_)


            ' Ouvrez le fichier texte pour la lecture


            Dim reader As StreamReader = New StreamReader(travauxPath)
            ' Peek returns -1 at end of stream, which ends the loop.
            While (reader.Peek = -1) = False
                Dim ligne As String = reader.ReadLine()
                If Not ligne = "" Then
                    ComboBox1.Items.Add(ligne)
                End If

            End While
                ' ComboBox1 is not sorted, so index 0 is the first job line in the file.
                If ComboBox1.Items.Count > 0 Then
                    ComboBox1.SelectedIndex = 0
                End If
            reader.Close()

            ' The same job file is read a second time for ComboBox3, which unlike ComboBox1 is
            ' sorted.
            Dim reader2 As StreamReader = New StreamReader(travauxPath)
            While (reader2.Peek = -1) = False
                Dim ligne As String = reader2.ReadLine()
                If Not ligne = "" Then
                    ComboBox3.Items.Add(ligne)
                End If

            End While
            ComboBox3.Sorted = True
            If ComboBox3.Items.Count > 0 Then
                ComboBox3.SelectedIndex = 0
            End If

            reader2.Close()

            Dim personneselect As String = ComboBox2.SelectedItem.ToString


            ComboBox4.Items.Clear()
            ' Days off are stored under "jfv" as up to twelve numbered pairs per group and person:
            ' odd key = start, even key = end. With both, every day from start to end is listed.
            ' With only a start, that single day is listed. An end with no start is ignored.
            If Not lireINI("jfv", ComboBox8.Text & personneselect & "_1") = "" And Not lireINI("jfv", ComboBox8.Text & personneselect & "_2") = "" Then
                Dim date1ere1, date2eme1 As Date
                ' The stored text is turned into a Date by implicit conversion, so it must match
                ' the current culture's date format.
                date1ere1 = lireINI("jfv", ComboBox8.Text & personneselect & "_1") 'charger la 1ere date (début)
                date2eme1 = lireINI("jfv", ComboBox8.Text & personneselect & "_2") 'charger la 2eme date (fin)
                ComboBox4.Items.Add(CStr(date1ere1))
                ' Example: start 03/05, end 06/05 gives 3, so the loop adds 04, 05 and 06 after
                ' 03, four days in all. An end before the start gives a negative count and only
                ' the start is listed.
                Dim nbrejour1 As Integer = DateDiff(DateInterval.Day, date1ere1, date2eme1)
                For i1 As Integer = 1 To nbrejour1
                    Dim monjour1 As Date = DateAdd(DateInterval.Day, i1, date1ere1)
                    ComboBox4.Items.Add(CStr(monjour1))
                Next
            ElseIf Not lireINI("jfv", ComboBox8.Text & personneselect & "_1") = "" And lireINI("jfv", ComboBox8.Text & personneselect & "_2") = "" Then
                Dim date1ere1 As Date
                date1ere1 = lireINI("jfv", ComboBox8.Text & personneselect & "_1") 'charger la 1ere date (unique)
                ComboBox4.Items.Add(date1ere1)

            End If
            If ComboBox4.Items.Count > 0 Then
                ComboBox4.SelectedIndex = 0
            End If


            ' The key is group, person and job in a row, e.g. "A", "P", "J" gives "APJ".
            Dim htot1 As String = lireINI("htot1", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text)
            Label3.Text = htot1
            Dim htot2 As String = lireINI("htot2", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text)
            TextBox5.Text = htot2

            Dim heured1 As String = lireINI("heured1", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text)
            TextBox1.Text = heured1
            Dim heured2 As String = lireINI("heured2", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text)
            TextBox2.Text = heured2
            Dim heured3 As String = lireINI("heured3", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text)
            TextBox6.Text = heured3
            Dim heured4 As String = lireINI("heured4", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text)
            TextBox7.Text = heured4

            Dim dated1 As String = lireINI("dated1", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text)
            TextBox3.Text = dated1
            Dim dated2 As String = lireINI("dated2", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text)
            TextBox4.Text = dated2

            ' Keyed by group and job only, so this value is shared by every person in the group.
            Dim heurestr As String = lireINI("heurestr", ComboBox8.Text & ComboBox1.Text)
            TextBox13.Text = heurestr

            ' Finds the first job whose timer this person left running, selects it and shows the
            ' Stop state. The hours and dates above were read before this switch, using the job
            ' that was selected then.
            For i As Integer = 0 To ComboBox1.Items.Count - 1
                Dim boutonstop As String = lireINI("boutonstop", ComboBox8.Text & ComboBox2.Text & ComboBox1.Items(i))
                If boutonstop = "vrai" Then
                    Button1.Text = "Stop individuel"
                    Button1.BackColor = Color.Lime
                    ComboBox1.Text = ComboBox1.Items(i)
                    Exit For
                Else
                    Button1.Text = "Start individuel"
                    Button1.BackColor = Color.DodgerBlue
                End If
            Next
            '##########################################################

            If Not lireINI("jfv", ComboBox8.Text & personneselect & "_3") = "" And Not lireINI("jfv", ComboBox8.Text & personneselect & "_4") = "" Then
                Dim date1ere1, date2eme1 As Date
                date1ere1 = lireINI("jfv", ComboBox8.Text & personneselect & "_3") 'charger la 1ere date (début)
                date2eme1 = lireINI("jfv", ComboBox8.Text & personneselect & "_4") 'charger la 2eme date (fin)
                ComboBox4.Items.Add(CStr(date1ere1))
                Dim nbrejour1 As Integer = DateDiff(DateInterval.Day, date1ere1, date2eme1)
                For i1 As Integer = 1 To nbrejour1
                    Dim monjour1 As Date = DateAdd(DateInterval.Day, i1, date1ere1)
                    ComboBox4.Items.Add(CStr(monjour1))
                Next
            ElseIf Not lireINI("jfv", ComboBox8.Text & personneselect & "_3") = "" And lireINI("jfv", ComboBox8.Text & personneselect & "_4") = "" Then
                Dim date1ere1 As Date
                date1ere1 = lireINI("jfv", ComboBox8.Text & personneselect & "_3") 'charger la 1ere date (unique)
                ComboBox4.Items.Add(date1ere1)
            End If
            ' The selection is reset after each pair, but only the state after the sort below
            ' matters.
            If ComboBox4.Items.Count > 0 Then
                ComboBox4.SelectedIndex = 0
            End If


            If Not lireINI("jfv", ComboBox8.Text & personneselect & "_5") = "" And Not lireINI("jfv", ComboBox8.Text & personneselect & "_6") = "" Then
                Dim date1ere1, date2eme1 As Date
                date1ere1 = lireINI("jfv", ComboBox8.Text & personneselect & "_5") 'charger la 1ere date (début)
                date2eme1 = lireINI("jfv", ComboBox8.Text & personneselect & "_6") 'charger la 2eme date (fin)
                ComboBox4.Items.Add(CStr(date1ere1))
                Dim nbrejour1 As Integer = DateDiff(DateInterval.Day, date1ere1, date2eme1)
                For i1 As Integer = 1 To nbrejour1
                    Dim monjour1 As Date = DateAdd(DateInterval.Day, i1, date1ere1)
                    ComboBox4.Items.Add(CStr(monjour1))
                Next
            ElseIf Not lireINI("jfv", ComboBox8.Text & personneselect & "_5") = "" And lireINI("jfv", ComboBox8.Text & personneselect & "_6") = "" Then
                Dim date1ere1 As Date
                date1ere1 = lireINI("jfv", ComboBox8.Text & personneselect & "_5") 'charger la 1ere date (unique)
                ComboBox4.Items.Add(date1ere1)

            End If
            If ComboBox4.Items.Count > 0 Then
                ComboBox4.SelectedIndex = 0
            End If

            If Not lireINI("jfv", ComboBox8.Text & personneselect & "_7") = "" And Not lireINI("jfv", ComboBox8.Text & personneselect & "_8") = "" Then
                Dim date1ere1, date2eme1 As Date
                date1ere1 = lireINI("jfv", ComboBox8.Text & personneselect & "_7") 'charger la 1ere date (début)
                date2eme1 = lireINI("jfv", ComboBox8.Text & personneselect & "_8") 'charger la 2eme date (fin)
                ComboBox4.Items.Add(CStr(date1ere1))
                Dim nbrejour1 As Integer = DateDiff(DateInterval.Day, date1ere1, date2eme1)
                For i1 As Integer = 1 To nbrejour1
                    Dim monjour1 As Date = DateAdd(DateInterval.Day, i1, date1ere1)
                    ComboBox4.Items.Add(CStr(monjour1))
                Next
            ElseIf Not lireINI("jfv", ComboBox8.Text & personneselect & "_7") = "" And lireINI("jfv", ComboBox8.Text & personneselect & "_8") = "" Then
                Dim date1ere1 As Date
                date1ere1 = lireINI("jfv", ComboBox8.Text & personneselect & "_7") 'charger la 1ere date (unique)
                ComboBox4.Items.Add(date1ere1)

            End If
            If ComboBox4.Items.Count > 0 Then
                ComboBox4.SelectedIndex = 0
            End If

            If Not lireINI("jfv", ComboBox8.Text & personneselect & "_9") = "" And Not lireINI("jfv", ComboBox8.Text & personneselect & "_10") = "" Then
                Dim date1ere1, date2eme1 As Date
                date1ere1 = lireINI("jfv", ComboBox8.Text & personneselect & "_9") 'charger la 1ere date (début)
                date2eme1 = lireINI("jfv", ComboBox8.Text & personneselect & "_10") 'charger la 2eme date (fin)
                ComboBox4.Items.Add(CStr(date1ere1))
                Dim nbrejour1 As Integer = DateDiff(DateInterval.Day, date1ere1, date2eme1)
                For i1 As Integer = 1 To nbrejour1
                    Dim monjour1 As Date = DateAdd(DateInterval.Day, i1, date1ere1)
                    ComboBox4.Items.Add(CStr(monjour1))
                Next
            ElseIf Not lireINI("jfv", ComboBox8.Text & personneselect & "_9") = "" And lireINI("jfv", ComboBox8.Text & personneselect & "_10") = "" Then
                Dim date1ere1 As Date
                date1ere1 = lireINI("jfv", ComboBox8.Text & personneselect & "_9") 'charger la 1ere date (unique)
                ComboBox4.Items.Add(date1ere1)

            End If
            If ComboBox4.Items.Count > 0 Then
                ComboBox4.SelectedIndex = 0
            End If

            If Not lireINI("jfv", ComboBox8.Text & personneselect & "_11") = "" And Not lireINI("jfv", ComboBox8.Text & personneselect & "_12") = "" Then
                Dim date1ere1, date2eme1 As Date
                date1ere1 = lireINI("jfv", ComboBox8.Text & personneselect & "_11") 'charger la 1ere date (début)
                date2eme1 = lireINI("jfv", ComboBox8.Text & personneselect & "_12") 'charger la 2eme date (fin)
                ComboBox4.Items.Add(CStr(date1ere1))
                Dim nbrejour1 As Integer = DateDiff(DateInterval.Day, date1ere1, date2eme1)
                For i1 As Integer = 1 To nbrejour1
                    Dim monjour1 As Date = DateAdd(DateInterval.Day, i1, date1ere1)
                    ComboBox4.Items.Add(CStr(monjour1))
                Next
            ElseIf Not lireINI("jfv", ComboBox8.Text & personneselect & "_11") = "" And lireINI("jfv", ComboBox8.Text & personneselect & "_12") = "" Then
                Dim date1ere1 As Date
                date1ere1 = lireINI("jfv", ComboBox8.Text & personneselect & "_11") 'charger la 1ere date (unique)
                ComboBox4.Items.Add(date1ere1)

            End If
            If ComboBox4.Items.Count > 0 Then
                ComboBox4.SelectedIndex = 0
            End If

            If Not lireINI("jfv", ComboBox8.Text & personneselect & "_13") = "" And Not lireINI("jfv", ComboBox8.Text & personneselect & "_14") = "" Then
                Dim date1ere1, date2eme1 As Date
                date1ere1 = lireINI("jfv", ComboBox8.Text & personneselect & "_13") 'charger la 1ere date (début)
                date2eme1 = lireINI("jfv", ComboBox8.Text & personneselect & "_14") 'charger la 2eme date (fin)
                ComboBox4.Items.Add(CStr(date1ere1))
                Dim nbrejour1 As Integer = DateDiff(DateInterval.Day, date1ere1, date2eme1)
                For i1 As Integer = 1 To nbrejour1
                    Dim monjour1 As Date = DateAdd(DateInterval.Day, i1, date1ere1)
                    ComboBox4.Items.Add(CStr(monjour1))
                Next
            ElseIf Not lireINI("jfv", ComboBox8.Text & personneselect & "_13") = "" And lireINI("jfv", ComboBox8.Text & personneselect & "_14") = "" Then
                Dim date1ere1 As Date
                date1ere1 = lireINI("jfv", ComboBox8.Text & personneselect & "_13") 'charger la 1ere date (unique)
                ComboBox4.Items.Add(date1ere1)

            End If
            If ComboBox4.Items.Count > 0 Then
                ComboBox4.SelectedIndex = 0
            End If

            If Not lireINI("jfv", ComboBox8.Text & personneselect & "_15") = "" And Not lireINI("jfv", ComboBox8.Text & personneselect & "_16") = "" Then
                Dim date1ere1, date2eme1 As Date
                date1ere1 = lireINI("jfv", ComboBox8.Text & personneselect & "_15") 'charger la 1ere date (début)
                date2eme1 = lireINI("jfv", ComboBox8.Text & personneselect & "_16") 'charger la 2eme date (fin)
                ComboBox4.Items.Add(CStr(date1ere1))
                Dim nbrejour1 As Integer = DateDiff(DateInterval.Day, date1ere1, date2eme1)
                For i1 As Integer = 1 To nbrejour1
                    Dim monjour1 As Date = DateAdd(DateInterval.Day, i1, date1ere1)
                    ComboBox4.Items.Add(CStr(monjour1))
                Next
            ElseIf Not lireINI("jfv", ComboBox8.Text & personneselect & "_15") = "" And lireINI("jfv", ComboBox8.Text & personneselect & "_16") = "" Then
                Dim date1ere1 As Date
                date1ere1 = lireINI("jfv", ComboBox8.Text & personneselect & "_15") 'charger la 1ere date (unique)
                ComboBox4.Items.Add(date1ere1)

            End If
            If ComboBox4.Items.Count > 0 Then
                ComboBox4.SelectedIndex = 0
            End If

            If Not lireINI("jfv", ComboBox8.Text & personneselect & "_17") = "" And Not lireINI("jfv", ComboBox8.Text & personneselect & "_18") = "" Then
                Dim date1ere1, date2eme1 As Date
                date1ere1 = lireINI("jfv", ComboBox8.Text & personneselect & "_17") 'charger la 1ere date (début)
                date2eme1 = lireINI("jfv", ComboBox8.Text & personneselect & "_18") 'charger la 2eme date (fin)
                ComboBox4.Items.Add(CStr(date1ere1))
                Dim nbrejour1 As Integer = DateDiff(DateInterval.Day, date1ere1, date2eme1)
                For i1 As Integer = 1 To nbrejour1
                    Dim monjour1 As Date = DateAdd(DateInterval.Day, i1, date1ere1)
                    ComboBox4.Items.Add(CStr(monjour1))
                Next
            ElseIf Not lireINI("jfv", ComboBox8.Text & personneselect & "_17") = "" And lireINI("jfv", ComboBox8.Text & personneselect & "_18") = "" Then
                Dim date1ere1 As Date
                date1ere1 = lireINI("jfv", ComboBox8.Text & personneselect & "_17") 'charger la 1ere date (unique)
                ComboBox4.Items.Add(date1ere1)

            End If
            If ComboBox4.Items.Count > 0 Then
                ComboBox4.SelectedIndex = 0
            End If

            If Not lireINI("jfv", ComboBox8.Text & personneselect & "_19") = "" And Not lireINI("jfv", ComboBox8.Text & personneselect & "_20") = "" Then
                Dim date1ere1, date2eme1 As Date
                date1ere1 = lireINI("jfv", ComboBox8.Text & personneselect & "_19") 'charger la 1ere date (début)
                date2eme1 = lireINI("jfv", ComboBox8.Text & personneselect & "_20") 'charger la 2eme date (fin)
                ComboBox4.Items.Add(CStr(date1ere1))
                Dim nbrejour1 As Integer = DateDiff(DateInterval.Day, date1ere1, date2eme1)
                For i1 As Integer = 1 To nbrejour1
                    Dim monjour1 As Date = DateAdd(DateInterval.Day, i1, date1ere1)
                    ComboBox4.Items.Add(CStr(monjour1))
                Next
            ElseIf Not lireINI("jfv", ComboBox8.Text & personneselect & "_19") = "" And lireINI("jfv", ComboBox8.Text & personneselect & "_20") = "" Then
                Dim date1ere1 As Date
                date1ere1 = lireINI("jfv", ComboBox8.Text & personneselect & "_19") 'charger la 1ere date (unique)
                ComboBox4.Items.Add(date1ere1)

            End If
            If ComboBox4.Items.Count > 0 Then
                ComboBox4.SelectedIndex = 0
            End If

            If Not lireINI("jfv", ComboBox8.Text & personneselect & "_21") = "" And Not lireINI("jfv", ComboBox8.Text & personneselect & "_22") = "" Then
                Dim date1ere1, date2eme1 As Date
                date1ere1 = lireINI("jfv", ComboBox8.Text & personneselect & "_21") 'charger la 1ere date (début)
                date2eme1 = lireINI("jfv", ComboBox8.Text & personneselect & "_22") 'charger la 2eme date (fin)
                ComboBox4.Items.Add(CStr(date1ere1))
                Dim nbrejour1 As Integer = DateDiff(DateInterval.Day, date1ere1, date2eme1)
                For i1 As Integer = 1 To nbrejour1
                    Dim monjour1 As Date = DateAdd(DateInterval.Day, i1, date1ere1)
                    ComboBox4.Items.Add(CStr(monjour1))
                Next
            ElseIf Not lireINI("jfv", ComboBox8.Text & personneselect & "_21") = "" And lireINI("jfv", ComboBox8.Text & personneselect & "_22") = "" Then
                Dim date1ere1 As Date
                date1ere1 = lireINI("jfv", ComboBox8.Text & personneselect & "_21") 'charger la 1ere date (unique)
                ComboBox4.Items.Add(date1ere1)

            End If
            If ComboBox4.Items.Count > 0 Then
                ComboBox4.SelectedIndex = 0
            End If

            If Not lireINI("jfv", ComboBox8.Text & personneselect & "_23") = "" And Not lireINI("jfv", ComboBox8.Text & personneselect & "_24") = "" Then
                Dim date1ere1, date2eme1 As Date
                date1ere1 = lireINI("jfv", ComboBox8.Text & personneselect & "_23") 'charger la 1ere date (début)
                date2eme1 = lireINI("jfv", ComboBox8.Text & personneselect & "_24") 'charger la 2eme date (fin)
                ComboBox4.Items.Add(CStr(date1ere1))
                Dim nbrejour1 As Integer = DateDiff(DateInterval.Day, date1ere1, date2eme1)
                For i1 As Integer = 1 To nbrejour1
                    Dim monjour1 As Date = DateAdd(DateInterval.Day, i1, date1ere1)
                    ComboBox4.Items.Add(CStr(monjour1))
                Next
            ElseIf Not lireINI("jfv", ComboBox8.Text & personneselect & "_23") = "" And lireINI("jfv", ComboBox8.Text & personneselect & "_24") = "" Then
                Dim date1ere1 As Date
                date1ere1 = lireINI("jfv", ComboBox8.Text & personneselect & "_23") 'charger la 1ere date (unique)
                ComboBox4.Items.Add(date1ere1)

            End If
            If ComboBox4.Items.Count > 0 Then
                ComboBox4.SelectedIndex = 0
            End If
            ' The days are collected from every pair, then parsed back to dates so that they sort
            ' by time rather than as text. Overlapping periods give repeated days, and they are
            ' kept.
            Dim liste As New List(Of Date) 'On va remettre dans l'ordre la combobox

            For i As Integer = 0 To ComboBox4.Items.Count - 1
                ' Items are strings from CStr or Date values, and both are parsed with the current
                ' culture.
                liste.Add(Date.Parse(ComboBox4.Items(i)))
            Next

            ' Clearing drops the selection, and it is not set again after the rebuild.
            ComboBox4.Items.Clear()

            liste.Sort()

            For i As Integer = 0 To liste.Count - 1
                ComboBox4.Items.Add(liste(i).ToShortDateString())
            Next

            ' The test below uses the same key and runs later, so when no value is stored the
            ' colon form set there is what stays in TextBox7.
            If lireINI("heured4", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text) = "" Then
                TextBox7.Text = DateTime.Now.ToString("HH/mm/ss")
            End If
        ' Same condition as below, which sets the same value again.
        If lireINI("dated2", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text) = "" Then
            TextBox4.Text = DateTime.Now.ToString("dd/MM/yyyy")
        End If

            ' Defaults apply only when nothing is stored, so a saved value of zero is kept as
            ' read.
            If lireINI("htot1", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text) = "" Then
                Label3.Text = "00:00:00"
            End If

            If lireINI("htot2", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text) = "" Then
                TextBox5.Text = "00:00:00"
            End If
            If lireINI("heured3", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text) = "" Then
                TextBox6.Text = DateTime.Now.ToString("HH:mm:ss")
            End If
            If lireINI("heured4", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text) = "" Then
                TextBox7.Text = DateTime.Now.ToString("HH:mm:ss")
            End If

            If lireINI("dated1", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text) = "" Then
                TextBox3.Text = DateTime.Now.ToString("dd/MM/yyyy")
            End If
            If lireINI("dated2", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text) = "" Then
                TextBox4.Text = DateTime.Now.ToString("dd/MM/yyyy")
            End If



            ' Both flags are read from section "coeff".
            Dim coefficient155 As String = lireINI("coefficient155", "coeff")
            Dim coefficient120 As String = lireINI("coefficient120", "coeff")

            ' The stored text is converted to Boolean implicitly, so it must read True/False or a
            ' number; a flag never saved is empty and leaves its button as it is. If both flags
            ' are set, RadioButton2 is applied last.
            If coefficient155 <> "" AndAlso coefficient155 Then
                RadioButton1.Checked = True
            End If
            If coefficient120 <> "" AndAlso coefficient120 Then
                RadioButton2.Checked = True
            End If

        End If


    End Sub

End Class
