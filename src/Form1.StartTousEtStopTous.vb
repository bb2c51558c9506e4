' Starts and stops the timing of a job for one person or for all persons, keeping each pair's
' state in an INI store through lireINI and ecrireINI. Keys join ComboBox8, the person in
' ComboBox2 and the job in ComboBox1 with no separator. A boutonstop value of "vrai" marks a pair
' as running: boutonstarttous sets it for the current pair, Button15 sets it for every person not
' yet running the current job, and Button14 sets it back to "faux" after calling boutonstoptous
' for each running person. The bulk handlers work one person at a time by moving ComboBox2's
' selection, then restore the earlier selection. boutonstarttous also lists the started pair in
' ComboBox3 and rewrites tencours.txt from that list.
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to True under the joined ComboBox8, person and job key when boutonstarttous starts that
    ''' pair; no shown code sets it to False or reads it.
    ''' </summary>
    Private etatTravail As New Dictionary(Of String, Boolean)

    ''' <summary>
    ''' Starts the current person on the current job only while Button1 reads "Start individuel";
    ''' with any other caption it returns after the checks without changing anything.
    ''' </summary>
    Private Sub boutonstarttous()
        If ComboBox1.Items.Count = 0 Or ComboBox2.Items.Count = 0 Then
            MsgBox("Vous devez au moins rentrer une personne et un travail...")
            Exit Sub
        End If
        If TextBox13.Text = "" Then
            MsgBox("Vous n'avez pas entré d'heure prescrite, corrigez...")
            TextBox13.Focus()
            Exit Sub
        End If
        If Button1.Text = "Start individuel" Then
            heuredecale = 0
            'teste si hd existe, si elle existe on la ramene dans la textebox15
            Dim trouvehd As String
            ' heured1d holds the pair's first start stamp; when it is present it is shown instead
            ' of the current time, so a restarted pair keeps its original start.
            trouvehd = lireINI("heured1d", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text)


            If trouvehd = "" Then
                TextBox15.Text = DateTime.Now.ToString("dd/MM/yyyy-------HH:mm:ss")
            Else
                TextBox15.Text = trouvehd
            End If

            'si htot1 et htot2 vides, je les initialise à 00:00:00 dans le cas contraire, je ramene la valeur de INI dans label3
            Dim htot1, htot2 As String
            ' Label3 and TextBox5 are filled only when empty, so totals already on screen are not
            ' replaced by the stored htot1 or htot2.
            If Label3.Text = "" Then
                htot1 = lireINI("htot1", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text)

                If htot1 <> "" Then
                    Label3.Text = htot1
                Else
                    Label3.Text = "00:00:00"
                End If
            End If

            If TextBox5.Text = "" Then
                htot2 = lireINI("htot2", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text)
                If htot2 <> "" Then
                    TextBox5.Text = htot2
                Else
                    TextBox5.Text = "00:00:00"
                End If
            End If

            Dim i As Integer
            Dim boutonstop As String
            ' Every job in ComboBox1 is checked for the current person, the selected one included;
            ' for example, if person P runs J2 while J1 is selected, the loop finds "vrai" on J2,
            ' switches ComboBox1 to J2 and returns before anything is written.
            For i = 0 To (ComboBox1.Items.Count - 1) Step 1
                boutonstop = lireINI("boutonstop", (ComboBox8.Text & ComboBox2.Text) & ComboBox1.Items(i))

                If boutonstop = "vrai" Then
                    MsgBox("cette personne a déjà un travail en route...")
                    ComboBox1.Text = ComboBox1.Items(i)
                    Exit Sub
                End If
            Next i


            Button1.Text = "Stop individuel"
            Button1.BackColor = Color.Lime
            TextBox1.Text = DateTime.Now.ToString("dd/MM/yyyy-------HH:mm:ss")
            TextBox3.Text = DateTime.Now.ToString("dd/MM/yyyy")
            TextBox6.Text = DateTime.Now.ToString("HH:mm:ss")
            ' The running mark that the check above reads.
            ecrireINI("boutonstop", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text, "vrai")
            'remplissage du dictionnaire
            Dim cle As String = ComboBox8.Text & ComboBox2.Text & ComboBox1.Text
            etatTravail(cle) = True

            '########################### ENREGISTREMENT DES LIENS PERSONNE/TRAVAIL#############################


            ComboBox3.Items.Add(ComboBox2.Text & "  " & ComboBox1.Text)
            ' Add does not look for an existing entry; a pair already running was refused above.
            ComboBox3.Sorted = True


            Dim sw As StreamWriter
            'enregistre la combobox tencours

            File.Delete("tencours.txt")

            ' Deleting and then creating the file empty means it ends up holding exactly the
            ' current ComboBox3 items, one per line, in sorted order.
            sw = New StreamWriter("tencours.txt")
            sw.Close()


            Dim sw2 = New StreamWriter("tencours.txt")


            For i = 0 To (ComboBox3.Items.Count - 1) Step 1
                sw2.WriteLine(ComboBox3.Items(i))
            Next i


            sw2.Close()

            ' Both the index and the Text show the alphabetically first running pair, which is not
            ' necessarily the pair just started.
            If ComboBox3.Items.Count > 0 Then
                ComboBox3.SelectedIndex = 0
            End If

            'affiche le travail
            sw.Close()

            If ComboBox3.Items.Count > 0 Then
                ComboBox3.Text = ComboBox3.Items(0)

            End If

        End If

    End Sub

    Private Sub Button14_Click_1(sender As Object, e As EventArgs) Handles Button14.Click

        ' The selection is saved because the loop below moves it through every person.
        Dim personneChoisie As String = Nothing
        ' The selection is saved before the checks, but nothing is hidden or moved until they
        ' pass, so an early exit leaves nothing to restore.
        If ComboBox2.SelectedItem IsNot Nothing Then
            personneChoisie = ComboBox2.SelectedItem.ToString()
        End If

        If ComboBox1.Items.Count = 0 Or ComboBox2.Items.Count = 0 Then
            MsgBox("Vous devez au moins rentrer une personne et un travail...")
            Exit Sub
        End If

        If TextBox13.Text = "" Then
            MsgBox("Vous n'avez pas entré d'heure prescrite, corrigez...")
            TextBox13.Focus()
            Exit Sub
        End If

        ComboBox2.Visible = False
        ComboBox4.Visible = False
        Dim n As Integer
        For n = 0 To (ComboBox2.Items.Count - 1) Step 1
            Dim personne As String = ComboBox2.Items(n).ToString()
            ' Only persons running this job are stopped; the others are left as they are.
            If lireINI("boutonstop", ComboBox8.Text & personne & ComboBox1.Text) <> "vrai" Then Continue For
            ' Moving the selection makes ComboBox2 name person n for boutonstoptous, which takes no
            ' person argument.
            ComboBox2.SelectedIndex = n


            boutonstoptous()

            ' DoEvents handles queued window messages before Label3 is read as the total for this
            ' person.
            System.Windows.Forms.Application.DoEvents()



            Dim total As String

            ' An empty Label3 is saved as "00:00:00". The same total goes to both htot1 and htot2,
            ' which boutonstarttous reloads into Label3 and TextBox5 when those are empty.
            total = Label3.Text
            If total = "" Then
                total = "00:00:00"
            End If

            ecrireINI("boutonstop", ComboBox8.Text & personne & ComboBox1.Text, "faux")

            ecrireINI("htot1", ComboBox8.Text & personne & ComboBox1.Text, total)
            ecrireINI("htot2", ComboBox8.Text & personne & ComboBox1.Text, total)

            ' Button1 is reset only when a person is stopped, so after the loop it keeps its
            ' earlier caption if nobody was running the job.
            Button1.BackColor = Color.DodgerBlue
            Button1.Text = "Start individuel"

        Next n

        ' If nothing was selected before the click, ComboBox2 stays on the last person the loop
        ' selected.
        If personneChoisie IsNot Nothing Then
            ComboBox2.SelectedItem = personneChoisie
        End If

        ComboBox2.Visible = True
        ComboBox4.Visible = True

    End Sub

    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBox2.TextChanged

    End Sub

    ''' <summary>
    ''' Unlike Button14, this handler does not check the lists or TextBox13. Only the current job's
    ''' boutonstop is read, so a person running another job is still started on this one.
    ''' </summary>
    Private Sub Button15_Click_1(sender As Object, e As EventArgs) Handles Button15.Click

        Dim personneChoisie As String = Nothing
        If ComboBox2.SelectedItem IsNot Nothing Then
            personneChoisie = ComboBox2.SelectedItem.ToString()
        End If
        ComboBox2.Visible = False
        ComboBox4.Visible = False

        For n As Integer = 0 To (ComboBox2.Items.Count() - 1) Step 1
            Dim personne As String = ComboBox2.Items(n).ToString()
            Dim boutonstop As String

            boutonstop = lireINI("boutonstop", ComboBox8.Text & personne & ComboBox1.Text)

            ' Persons already running the job are skipped, so their start stamps are not overwritten.
            If boutonstop = "vrai" Then
                Continue For
            End If

            ' The selection follows the person whose keys are written, and DoEvents lets queued
            ' window messages be handled before the stamps are taken.
            ComboBox2.SelectedIndex = n

            System.Windows.Forms.Application.DoEvents()

            TextBox1.Text = DateTime.Now.ToString("dd/MM/yyyy-------HH:mm:ss")
            TextBox3.Text = DateTime.Now.ToString("dd/MM/yyyy")
            TextBox6.Text = DateTime.Now.ToString("HH:mm:ss")

            ' heured1 and heured1d get the date-time text, heured3 the time and dated1 the date,
            ' all from the textboxes just filled; heured1d is what boutonstarttous later reads
            ' back into TextBox15. ComboBox3, tencours.txt and etatTravail are not changed here.
            ecrireINI("boutonstop", ComboBox8.Text & personne & ComboBox1.Text, "vrai")
            ecrireINI("heured1", ComboBox8.Text & personne & ComboBox1.Text, TextBox1.Text)
            ecrireINI("heured3", ComboBox8.Text & personne & ComboBox1.Text, TextBox6.Text)
            ecrireINI("dated1", ComboBox8.Text & personne & ComboBox1.Text, TextBox3.Text)
            ecrireINI("heured1d", ComboBox8.Text & personne & ComboBox1.Text, TextBox1.Text)


            Button1.BackColor = Color.Lime
            Button1.Text = "Stop individuel"

        Next n

        ComboBox2.Visible = True
        ComboBox4.Visible = True

        ' The selection is restored after the combos are shown again; if nothing was selected
        ' before, the last started person stays selected.
        If personneChoisie IsNot Nothing Then
            ComboBox2.SelectedItem = personneChoisie
        End If

    End Sub

End Class
