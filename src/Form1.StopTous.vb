' Toggles one timer between start and stop and keeps a running total of scheduled working time in
' an INI store. Each entry is keyed by the texts of ComboBox8, ComboBox2 and ComboBox1 joined
' together. Starting stamps the start date and time, marks the key as running in both the INI
' store and etatTravail, and rewrites tencours.txt from the running list in ComboBox3. Stopping
' stamps the stop time and clears the mark. It counts only the parts of the interval inside the
' job's windows h1..h8 on flagged weekdays, subtracts listed holidays and adds the result to the
' stored htot2. Both branches then write totals, stamps and notes back, so the next call reads
' what this one stored.
Imports System.IO

Partial Public Class Form1
    Inherits Form

    ''' <summary>
    ''' Runs as a start when Button1 reads "Start individuel" and as a stop otherwise, so the button
    ''' caption alone picks the branch; changing that caption elsewhere changes which branch the
    ''' next call takes.
    ''' </summary>
    Private Sub boutonstoptous()

        ' Both guards exit before anything is read or written, so an empty list or an empty
        ' TextBox13 leaves the store and tencours.txt untouched.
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
            Dim tmp As String
            Dim tmp1 As String

            ' heured1d is only replaced by the current time when it is empty. The end of every
            ' call writes TextBox15 back under heured1d, so the first start stamp recorded for a
            ' key is carried forward by every later start.
            tmp = lireINI("heured1d", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text)
            If tmp = "" Then
                TextBox15.Text = Date.Now.ToString("dd/MM/yyyy-------HH:mm:ss")
            Else
                TextBox15.Text = tmp
            End If


            ' Totals are reloaded only when the display is blank, so a value already shown wins
            ' over the stored one; "00:00:00" is a seed that TimeSpan.Parse in the stop branch
            ' accepts.
            If Label3.Text = "" Then
                tmp = lireINI("htot1", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text)
                If tmp <> "" Then
                    Label3.Text = tmp
                Else
                    Label3.Text = "00:00:00"
                End If


            End If
            If TextBox5.Text = "" Then
                tmp1 = lireINI("htot2", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text)
                If tmp1 <> "" Then
                    TextBox5.Text = tmp1
                Else
                    TextBox5.Text = "00:00:00"
                End If


            End If
            ' Checks every ComboBox1 entry, not only the selected one, under the current ComboBox8
            ' and ComboBox2 texts; the first entry marked "vrai" is selected and the call ends.
            ' This exit comes after TextBox15, Label3 and TextBox5 were filled above but before
            ' the INI writes at the end, so nothing is stored.
            For i As Integer = 0 To ComboBox1.Items.Count - 1
                tmp = lireINI("boutonstop", ComboBox8.Text & ComboBox2.Text & ComboBox1.Items(i))
                If tmp = "vrai" Then
                    MsgBox("cette personne a déjà un travail en route...")
                    ComboBox1.Text = ComboBox1.Items(i)
                    Exit Sub
                End If
            Next

            ' The caption change is what sends the next call into the stop branch.
            Button1.Text = "Stop individuel"
            Button1.BackColor = Color.Lime

            ' TextBox3 and TextBox6 are read back by the stop branch as start date and start time,
            ' so they must still hold these values then; TextBox3's dd/MM/yyyy text is also
            ' compared as-is with ComboBox4's holiday entries.
            TextBox1.Text = Date.Now.ToString("dd/MM/yyyy-------HH:mm:ss")
            TextBox3.Text = Date.Now.ToString("dd/MM/yyyy")
            TextBox6.Text = Date.Now.ToString("HH:mm:ss")


            ' The running mark that the check above reads.
            ecrireINI("boutonstop", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text, "vrai")
            ' etatTravail mirrors the INI running mark in memory under the same composite key.
            Dim ss = ComboBox8.Text & ComboBox2.Text & ComboBox1.Text
            etatTravail(ss) = True



            ' The entry is job text, two spaces, then ComboBox1 text; the stop branch removes it
            ' by rebuilding this exact string, so the separator must match in both places. Sorting
            ' means index 0 below is the alphabetically first running entry.
            ComboBox3.Items.Add(ComboBox2.Text & "  " & ComboBox1.Text)
            ComboBox3.Sorted = True


            Dim sw As StreamWriter

            ' Delete, recreate empty, then reopen and write one entry per line, so afterwards the
            ' file holds exactly the current ComboBox3 list. File.Delete does nothing when the
            ' file is absent, and the relative path resolves against the process working
            ' directory.
            File.Delete("tencours.txt")
            sw = New StreamWriter("tencours.txt")
            sw.Close()

            Dim sw1 As StreamWriter
            sw1 = New StreamWriter("tencours.txt")
            For i As Integer = 0 To ComboBox3.Items.Count - 1

                sw1.WriteLine(ComboBox3.Items(i))
            Next
            sw1.Close()



            If ComboBox3.Items.Count > 0 Then ComboBox3.SelectedIndex = 0

            sw.Close()
            If ComboBox3.Items.Count > 0 Then ComboBox3.Text = ComboBox3.Items(0)


        Else
            ' The stop branch relies on TextBox3 and TextBox6 still holding the date and time
            ' written by the matching start.
            heuredecale = 1
            ' With ComboBox3 empty the file is left as it was. Remove matches by value, so an
            ' entry whose text no longer equals the current job and ComboBox1 text stays in both
            ' the list and the file.
            If ComboBox3.Items.Count > 0 Then

                ComboBox3.Items.Remove(ComboBox2.Text & "  " & ComboBox1.Text)

                'fichier pour enregistrer
                Dim sw0 As StreamWriter

                File.Delete("tencours.txt")
                sw0 = New StreamWriter("tencours.txt")
                sw0.Close()

                Dim sw As StreamWriter
                sw = New StreamWriter("tencours.txt")
                For i As Integer = 0 To ComboBox3.Items.Count - 1

                    sw.WriteLine(ComboBox3.Items(i))
                Next
                sw.Close()

            End If

            If ComboBox3.Items.Count > 0 Then ComboBox3.Text = ComboBox3.Items(0)

            Button1.Text = "Start individuel"
            Button1.BackColor = Color.DodgerBlue

            ' TextBox4 and TextBox7 hold the stop date and time parsed below. They use the same
            ' formats as the start stamps, so the day difference and TimeSpan.Parse line up.
            TextBox2.Text = Date.Now.ToString("dd/MM/yyyy-------HH:mm:ss")
            TextBox4.Text = Date.Now.ToString("dd/MM/yyyy")
            TextBox7.Text = Date.Now.ToString("HH:mm:ss")
            TextBox5.Text = Date.Now.ToUniversalTime()

            ' Clearing the mark lets the start-branch scan accept a new start for this key.
            ecrireINI("boutonstop", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text, "faux")

            Dim ss = ComboBox8.Text & ComboBox2.Text & ComboBox1.Text
            etatTravail(ss) = False

            Dim ch1 As String
            ' SelectedItem, not Text, picks the schedule and weekday entries below; with nothing
            ' selected the ToString call throws, so a job must be chosen from the list, not only
            ' typed.
            ch1 = ComboBox2.SelectedItem.ToString

            ' h1..h8 are shared fields overwritten only when the stored value is non-empty, so a
            ' missing entry keeps what an earlier call left. The branches below assume
            ' h1<=h2<=...<=h8. Windows h1-h2 and h3-h4 feed htotm, h5-h6 and h7-h8 feed htotapm,
            ' and gaps between them are not counted.
            If lireINI("heuresjournaliere", ComboBox8.Text & ch1 & "_heure1") <> "" Then h1 = TimeSpan.Parse(lireINI("heuresjournaliere", ComboBox8.Text & ch1 & "_heure1"))
            If lireINI("heuresjournaliere", ComboBox8.Text & ch1 & "_heure2") <> "" Then h2 = TimeSpan.Parse(lireINI("heuresjournaliere", ComboBox8.Text & ch1 & "_heure2"))
            If lireINI("heuresjournaliere", ComboBox8.Text & ch1 & "_heure3") <> "" Then h3 = TimeSpan.Parse(lireINI("heuresjournaliere", ComboBox8.Text & ch1 & "_heure3"))
            If lireINI("heuresjournaliere", ComboBox8.Text & ch1 & "_heure4") <> "" Then h4 = TimeSpan.Parse(lireINI("heuresjournaliere", ComboBox8.Text & ch1 & "_heure4"))

            If lireINI("heuresjournaliere", ComboBox8.Text & ch1 & "_heure5") <> "" Then h5 = TimeSpan.Parse(lireINI("heuresjournaliere", ComboBox8.Text & ch1 & "_heure5"))
            If lireINI("heuresjournaliere", ComboBox8.Text & ch1 & "_heure6") <> "" Then h6 = TimeSpan.Parse(lireINI("heuresjournaliere", ComboBox8.Text & ch1 & "_heure6"))
            If lireINI("heuresjournaliere", ComboBox8.Text & ch1 & "_heure7") <> "" Then h7 = TimeSpan.Parse(lireINI("heuresjournaliere", ComboBox8.Text & ch1 & "_heure7"))
            If lireINI("heuresjournaliere", ComboBox8.Text & ch1 & "_heure8") <> "" Then h8 = TimeSpan.Parse(lireINI("heuresjournaliere", ComboBox8.Text & ch1 & "_heure8"))


            ' heure1 and heure2 are start and stop times of day only; the dates are handled
            ' separately through TextBox3 and TextBox4.
            heure1 = TimeSpan.Parse(TextBox6.Text)
            heure2 = TimeSpan.Parse(TextBox7.Text)


            ' Seeds htot2 so the Parse on the next line never sees an empty string; heure3 is the
            ' total from before this stop and is added into every result below.
            If lireINI("htot2", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text) = "" Then ecrireINI("htot2", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text, "00:00:00")

            heure3 = TimeSpan.Parse(lireINI("htot2", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text))


            ' heurem and heureapm are one full day's scheduled time in each pair of windows and
            ' are used for whole days in the multi-day case. Example: h1..h4 = 08:00, 10:00,
            ' 10:15, 12:00 gives heurem = 2:00 + 1:45 = 3:45.
            heurem = h2 - h1 + (h4 - h3)
            heureapm = h6 - h5 + (h8 - h7)
            htotmapm = heurem + heureapm

            Dim d1 As Date
            Dim d2 As Date
            Dim jour1 As String
            Dim jour2 As String

            If TextBox4.Text <> "" Then
                d1 = TextBox3.Text
                d2 = TextBox4.Text
                ' nbsemaines counts calendar days, not weeks: 0 means start and stop fall on the
                ' same date, positive means a span. A negative value enters neither branch, so
                ' Label3 and TextBox5 are not recomputed here. The implicit string-to-Date
                ' conversion uses the current culture, which must read dd/MM/yyyy.
                Dim nbsemaines As Long = DateDiff("d", d1, d2)

                ' Day names come from the current culture and every comparison below uses French
                ' names, so weekday flags only take effect when the culture formats weekdays in
                ' French.
                jour1 = Format(CDate(TextBox3.Text), "dddd")
                jour2 = Format(CDate(TextBox4.Text), "dddd")


                If nbsemaines = 0 Then


                    ' Clips [heure1, heure2] to the windows h1-h2 and h3-h4; the first test that
                    ' holds wins, so a time exactly on a boundary goes to the earlier branch.
                    ' Example with h1..h4 = 08:00, 10:00, 10:15, 12:00, start 09:00, stop 11:00:
                    ' heure1 is in h1-h2 and heure2 in h3-h4, so htotm = (11:00 - 10:15) + (10:00
                    ' - 09:00) = 1:45.
                    If heure1 <= h1 And heure2 <= h1 Then

                        'rien à calculer on reste dans la période de pause

                        htotm = TimeSpan.Parse("00:00:00")
                    ElseIf heure1 <= h1 And (heure2 >= h1 And heure2 <= h2) Then

                        htotm = heure2 - h1


                    ElseIf heure1 <= h1 And (heure2 >= h2 And heure2 <= h3) Then

                        htotm = h2 - h1

                    ElseIf heure1 <= h1 And (heure2 >= h3 And heure2 <= h4) Then

                        htotm = heure2 - h3 + (h2 - h1)


                    ElseIf heure1 <= h1 And heure2 >= h4 Then
                        htotm = (h4 - h3) + (h2 - h1)


                    ElseIf (heure1 >= h1 And heure1 <= h2) And heure2 <= h2 Then

                        htotm = heure2 - heure1

                    ElseIf (heure1 >= h1 And heure1 <= h2) And (heure2 >= h2 And heure2 <= h3) Then

                        htotm = h2 - heure1

                    ElseIf (heure1 >= h1 And heure1 <= h2) And (heure2 >= h3 And heure2 <= h4) Then

                        htotm = heure2 - h3 + (h2 - heure1)

                    ElseIf (heure1 >= h1 And heure1 <= h2) And heure2 >= h4 Then

                        htotm = (h4 - h3) + (h2 - heure1)

                    ElseIf (heure1 >= h2 And heure1 <= h3) And heure2 <= h3 Then

                        htotm = TimeSpan.Parse("00:00:00")

                    ElseIf (heure1 >= h2 And heure1 <= h3) And (heure2 >= h3 And heure2 <= h4) Then

                        htotm = heure2 - h3

                    ElseIf (heure1 >= h2 And heure1 <= h3) And heure2 >= h4 Then

                        htotm = h4 - h3

                    ElseIf (heure1 >= h3 And heure1 <= h4) And (heure2 >= h3 And heure2 <= h4) Then

                        htotm = heure2 - heure1

                    ElseIf (heure1 >= h3 And heure1 <= h4) And heure2 >= h4 Then
                        htotm = h4 - heure1

                    ElseIf heure1 >= h4 Then
                        htotm = TimeSpan.Parse("00:00:00")
                    End If


                    ' Same clipping against h5..h8 into htotapm. Example with h5..h8 = 13:00,
                    ' 15:00, 15:15, 17:00, start 14:00, stop 18:00: heure1 is in h5-h6 and heure2
                    ' is past h8, so htotapm = (17:00 - 15:15) + (15:00 - 14:00) = 2:45.
                    If heure1 <= h5 And heure2 <= h5 Then
                        htotapm = TimeSpan.Parse("00:00:00")
                    ElseIf heure1 <= h5 And (heure2 >= h5 And heure2 <= h6) Then
                        htotapm = heure2 - h5


                    ElseIf heure1 <= h5 And (heure2 >= h6 And heure2 <= h7) Then
                        htotapm = h6 - h5

                    ElseIf heure1 <= h5 And (heure2 >= h7 And heure2 <= h8) Then
                        htotapm = heure2 - h7 + (h6 - h5)


                    ElseIf heure1 <= h5 And heure2 >= h8 Then
                        htotapm = (h8 - h7) + (h6 - h5)

                    ElseIf (heure1 >= h5 And heure1 <= h6) And heure2 <= h6 Then
                        htotapm = heure2 - heure1


                    ElseIf (heure1 >= h5 And heure1 <= h6) And (heure2 >= h6 And heure2 <= h7) Then

                        htotapm = h6 - heure1

                    ElseIf (heure1 >= h5 And heure1 <= h6) And (heure2 >= h7 And heure2 <= h8) Then

                        htotapm = heure2 - h7 + (h6 - heure1)

                    ElseIf (heure1 >= h5 And heure1 <= h6) And heure2 >= h8 Then

                        htotapm = (h8 - h7) + (h6 - heure1)

                    ElseIf (heure1 >= h6 And heure1 <= h7) And heure2 <= h7 Then

                        htotapm = TimeSpan.Parse("00:00:00")
                    ElseIf (heure1 >= h6 And heure1 <= h7) And (heure2 >= h7 And heure2 <= h8) Then

                        htotapm = heure2 - h7

                    ElseIf (heure1 >= h6 And heure1 <= h7) And heure2 >= h8 Then

                        htotapm = h8 - h7

                    ElseIf (heure1 >= h7 And heure1 <= h8) And (heure2 >= h7 And heure2 <= h8) Then

                        htotapm = heure2 - heure1
                    ElseIf (heure1 >= h7 And heure1 <= h8) And heure2 >= h8 Then

                        htotapm = h8 - heure1

                    ElseIf heure1 >= h8 Then

                        htotapm = TimeSpan.Parse("00:00:00")


                    End If


                    ' Each flag is 1 only when its stored value reads "true"; empty or any other
                    ' text gives 0. The flags pair up by weekday name below, the first of each
                    ' pair scaling htotm and the second htotapm.
                    lm = lireINI("jtravaille", ComboBox8.Text & ch1 & "_lm")
                    If lm = "true" Then lmt = 1 Else lmt = 0

                    lam = lireINI("jtravaille", ComboBox8.Text & ch1 & "_lam")
                    If lam = "true" Then lamt = 1 Else lamt = 0

                    mm = lireINI("jtravaille", ComboBox8.Text & ch1 & "_mm")
                    If mm = "true" Then mmt = 1 Else mmt = 0

                    mam = lireINI("jtravaille", ComboBox8.Text & ch1 & "_mam")
                    If mam = "true" Then mamt = 1 Else mamt = 0

                    mem = lireINI("jtravaille", ComboBox8.Text & ch1 & "_mem")
                    If mem = "true" Then memt = 1 Else memt = 0

                    meam = lireINI("jtravaille", ComboBox8.Text & ch1 & "_meam")
                    If meam = "true" Then meamt = 1 Else meamt = 0

                    jm = lireINI("jtravaille", ComboBox8.Text & ch1 & "_jm")
                    If jm = "true" Then jmt = 1 Else jmt = 0

                    jam = lireINI("jtravaille", ComboBox8.Text & ch1 & "_jam")
                    If jam = "true" Then jamt = 1 Else jamt = 0

                    vm = lireINI("jtravaille", ComboBox8.Text & ch1 & "_vm")
                    If vm = "true" Then vmt = 1 Else vmt = 0

                    vam = lireINI("jtravaille", ComboBox8.Text & ch1 & "_vam")
                    If vam = "true" Then vamt = 1 Else vamt = 0

                    sm = lireINI("jtravaille", ComboBox8.Text & ch1 & "_sm")
                    If sm = "true" Then smt = 1 Else smt = 0

                    sam = lireINI("jtravaille", ComboBox8.Text & ch1 & "_sam")
                    If sam = "true" Then samt = 1 Else samt = 0

                    dm = lireINI("jtravaille", ComboBox8.Text & ch1 & "_dm")
                    If dm = "true" Then dmt = 1 Else dmt = 0

                    dam = lireINI("jtravaille", ComboBox8.Text & ch1 & "_dam")
                    If dam = "true" Then damt = 1 Else damt = 0

                    ' Multiplying ticks by a 0/1 flag keeps or drops each half on days not worked.
                    ' If jour1 matches no name, heuretotal keeps whatever value an earlier call
                    ' left.
                    If jour1 = "lundi" Then
                        htotm = TimeSpan.FromTicks(htotm.Ticks * lmt)
                        htotapm = TimeSpan.FromTicks(htotapm.Ticks * lamt)
                        heuretotal = (htotm + htotapm)

                    ElseIf jour1 = "mardi" Then
                        htotm = TimeSpan.FromTicks(htotm.Ticks * mmt)
                        htotapm = TimeSpan.FromTicks(htotapm.Ticks * mamt)
                        heuretotal = (htotm + htotapm)
                    ElseIf jour1 = "mercredi" Then
                        htotm = TimeSpan.FromTicks(htotm.Ticks * memt)
                        htotapm = TimeSpan.FromTicks(htotapm.Ticks * meamt)
                        heuretotal = (htotm + htotapm)
                    ElseIf jour1 = "jeudi" Then
                        htotm = TimeSpan.FromTicks(htotm.Ticks * jmt)
                        htotapm = TimeSpan.FromTicks(htotapm.Ticks * jamt)
                        heuretotal = (htotm + htotapm)
                    ElseIf jour1 = "vendredi" Then
                        htotm = TimeSpan.FromTicks(htotm.Ticks * vmt)
                        htotapm = TimeSpan.FromTicks(htotapm.Ticks * vamt)
                        heuretotal = (htotm + htotapm)
                    ElseIf jour1 = "samedi" Then
                        htotm = TimeSpan.FromTicks(htotm.Ticks * smt)
                        htotapm = TimeSpan.FromTicks(htotapm.Ticks * samt)
                        heuretotal = (htotm + htotapm)

                    ElseIf jour1 = "dimanche" Then
                        htotm = TimeSpan.FromTicks(htotm.Ticks * dmt)
                        htotapm = TimeSpan.FromTicks(htotapm.Ticks * damt)
                        heuretotal = (htotm + htotapm)
                    End If

                    ' A start date listed in ComboBox4 zeroes the whole day's count; the match is
                    ' on text, so holiday entries must use the same dd/MM/yyyy form as TextBox3.
                    For p = 0 To ComboBox4.Items.Count - 1


                        If TextBox3.Text = ComboBox4.Items(p) Then
                            heuretotal = TimeSpan.Parse("00:00:00")
                            Exit For
                        End If

                    Next

                    text5 = TimeSpan.Parse(lireINI("htot2", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text))
                    ' The day's counted time is added to the earlier total. Example: heure3 =
                    ' 02:00:00 and heuretotal = 1:45 + 2:45 = 4:30 give 06:30:00 in Label3 and
                    ' TextBox5.
                    result1jour = heuretotal + heure3
                    Label3.Text = result1jour.ToString
                    TextBox5.Text = Label3.Text

                ElseIf nbsemaines > 0 Then 'commence ici

                    ' A span of several days is split into a first-day part from heure1 to the end
                    ' of the windows (htotm1, htotapm1) and a last-day part from the start of the
                    ' windows to heure2 (htotm2, htotapm2). Example with h1..h4 = 08:00, 10:00,
                    ' 10:15, 12:00 and start 11:00: heure1 is in h3-h4, so htotm1 = 12:00 - 11:00
                    ' = 1:00.
                    If heure1 <= h1 Then
                        htotm1 = (h4 - h3) + (h2 - h1)
                    ElseIf (heure1 >= h1 And heure1 <= h2) Then
                        htotm1 = (h2 - heure1) + (h4 - h3)
                    ElseIf (heure1 >= h2 And heure1 <= h3) Then
                        htotm1 = h4 - h3
                    ElseIf (heure1 >= h3 And heure1 <= h4) Then
                        htotm1 = h4 - heure1
                    ElseIf heure1 >= h4 Then
                        htotm1 = TimeSpan.Parse("00:00:00")
                    End If
                    If heure1 <= h5 Then
                        htotapm1 = (h8 - h7) + (h6 - h5)
                    ElseIf (heure1 >= h5 And heure1 <= h6) Then
                        htotapm1 = (h8 - h7) + (h6 - heure1)
                    ElseIf (heure1 >= h6 And heure1 <= h7) Then
                        htotapm1 = h8 - h7
                    ElseIf (heure1 >= h7 And heure1 <= h8) Then
                        htotapm1 = h8 - heure1
                    ElseIf heure1 >= h8 Then
                        htotapm1 = TimeSpan.Parse("00:00:00")
                    End If

                    ' Example with the same windows and stop 09:30: heure2 is in h1-h2, so htotm2
                    ' = 09:30 - 08:00 = 1:30.
                    If heure2 <= h1 Then
                        htotm2 = TimeSpan.Parse("00:00:00")
                    ElseIf (heure2 >= h1 And heure2 <= h2) Then
                        htotm2 = heure2 - h1
                    ElseIf (heure2 >= h2 And heure2 <= h3) Then
                        htotm2 = h2 - h1
                    ElseIf (heure2 >= h3 And heure2 <= h4) Then
                        htotm2 = heure2 - h3 + (h2 - h1)
                    ElseIf heure2 >= h4 Then
                        htotm2 = h4 - h3 + (h2 - h1)
                    End If
                    If heure2 <= h5 Then
                        htotapm2 = TimeSpan.Parse("00:00:00")
                    ElseIf (heure2 >= h5 And heure2 <= h6) Then
                        htotapm2 = heure2 - h5
                    ElseIf (heure2 >= h6 And heure2 <= h7) Then
                        htotapm2 = h6 - h5
                    ElseIf (heure2 >= h7 And heure2 <= h8) Then
                        htotapm2 = heure2 - h7 + (h6 - h5)
                    ElseIf heure2 >= h8 Then
                        htotapm2 = h8 - h7 + (h6 - h5)
                    End If


                    lm = lireINI("jtravaille", ComboBox8.Text & ch1 & "_lm")
                    If lm = "true" Then lmt = 1 Else lmt = 0

                    lam = lireINI("jtravaille", ComboBox8.Text & ch1 & "_lam")
                    If lam = "true" Then lamt = 1 Else lamt = 0

                    mm = lireINI("jtravaille", ComboBox8.Text & ch1 & "_mm")
                    If mm = "true" Then mmt = 1 Else mmt = 0

                    mam = lireINI("jtravaille", ComboBox8.Text & ch1 & "_mam")
                    If mam = "true" Then mamt = 1 Else mamt = 0

                    mem = lireINI("jtravaille", ComboBox8.Text & ch1 & "_mem")
                    If mem = "true" Then memt = 1 Else memt = 0

                    meam = lireINI("jtravaille", ComboBox8.Text & ch1 & "_meam")
                    If meam = "true" Then meamt = 1 Else meamt = 0

                    jm = lireINI("jtravaille", ComboBox8.Text & ch1 & "_jm")
                    If jm = "true" Then jmt = 1 Else jmt = 0

                    jam = lireINI("jtravaille", ComboBox8.Text & ch1 & "_jam")
                    If jam = "true" Then jamt = 1 Else jamt = 0

                    vm = lireINI("jtravaille", ComboBox8.Text & ch1 & "_vm")
                    If vm = "true" Then vmt = 1 Else vmt = 0

                    vam = lireINI("jtravaille", ComboBox8.Text & ch1 & "_vam")
                    If vam = "true" Then vamt = 1 Else vamt = 0

                    sm = lireINI("jtravaille", ComboBox8.Text & ch1 & "_sm")
                    If sm = "true" Then smt = 1 Else smt = 0

                    sam = lireINI("jtravaille", ComboBox8.Text & ch1 & "_sam")
                    If sam = "true" Then samt = 1 Else samt = 0

                    dm = lireINI("jtravaille", ComboBox8.Text & ch1 & "_dm")
                    If dm = "true" Then dmt = 1 Else dmt = 0

                    dam = lireINI("jtravaille", ComboBox8.Text & ch1 & "_dam")
                    If dam = "true" Then damt = 1 Else damt = 0

                    ' Separate If blocks rather than ElseIf, because the first-day and last-day
                    ' parts are scaled independently, and jour1 and jour2 can be the same name
                    ' when the span is a multiple of seven days. A part whose day name matches
                    ' nothing stays unscaled, and heuretotal1 or heuretotal2 keeps an earlier
                    ' call's value.
                    If jour1 = "lundi" Then
                        htotm1 = TimeSpan.FromTicks(htotm1.Ticks * lmt)
                        htotapm1 = TimeSpan.FromTicks(htotapm1.Ticks * lamt)
                        heuretotal1 = (htotm1 + htotapm1)

                    End If

                    If jour2 = "lundi" Then
                        htotm2 = TimeSpan.FromTicks(htotm2.Ticks * lmt)
                        htotapm2 = TimeSpan.FromTicks(htotapm2.Ticks * lamt)
                        heuretotal2 = htotm2 + htotapm2


                    End If


                    If jour1 = "mardi" Then
                        htotm1 = TimeSpan.FromTicks(htotm1.Ticks * mmt)
                        htotapm1 = TimeSpan.FromTicks(htotapm1.Ticks * mamt)
                        heuretotal1 = (htotm1 + htotapm1)
                    End If

                    If jour2 = "mardi" Then
                        htotm2 = TimeSpan.FromTicks(htotm2.Ticks * mmt)
                        htotapm2 = TimeSpan.FromTicks(htotapm2.Ticks * mamt)
                        heuretotal2 = htotm2 + htotapm2


                    End If

                    If jour1 = "mercredi" Then
                        htotm1 = TimeSpan.FromTicks(htotm1.Ticks * memt)
                        htotapm1 = TimeSpan.FromTicks(htotapm1.Ticks * meamt)
                        heuretotal1 = (htotm1 + htotapm1)
                    End If

                    If jour2 = "mercredi" Then
                        htotm2 = TimeSpan.FromTicks(htotm2.Ticks * memt)
                        htotapm2 = TimeSpan.FromTicks(htotapm2.Ticks * meamt)
                        heuretotal2 = htotm2 + htotapm2


                    End If

                    If jour1 = "jeudi" Then
                        htotm1 = TimeSpan.FromTicks(htotm1.Ticks * jmt)
                        htotapm1 = TimeSpan.FromTicks(htotapm1.Ticks * jamt)
                        heuretotal1 = (htotm1 + htotapm1)
                    End If

                    If jour2 = "jeudi" Then
                        htotm2 = TimeSpan.FromTicks(htotm2.Ticks * jmt)
                        htotapm2 = TimeSpan.FromTicks(htotapm2.Ticks * jamt)
                        heuretotal2 = htotm2 + htotapm2


                    End If

                    If jour1 = "vendredi" Then
                        htotm1 = TimeSpan.FromTicks(htotm1.Ticks * vmt)
                        htotapm1 = TimeSpan.FromTicks(htotapm1.Ticks * vamt)
                        heuretotal1 = (htotm1 + htotapm1)
                    End If

                    If jour2 = "vendredi" Then
                        htotm2 = TimeSpan.FromTicks(htotm2.Ticks * vmt)
                        htotapm2 = TimeSpan.FromTicks(htotapm2.Ticks * vamt)
                        heuretotal2 = htotm2 + htotapm2


                    End If

                    If jour1 = "samedi" Then
                        htotm1 = TimeSpan.FromTicks(htotm1.Ticks * smt)
                        htotapm1 = TimeSpan.FromTicks(htotapm1.Ticks * samt)
                        heuretotal1 = (htotm1 + htotapm1)
                    End If

                    If jour2 = "samedi" Then
                        htotm2 = TimeSpan.FromTicks(htotm2.Ticks * smt)
                        htotapm2 = TimeSpan.FromTicks(htotapm2.Ticks * samt)
                        heuretotal2 = htotm2 + htotapm2


                    End If

                    If jour1 = "dimanche" Then
                        htotm1 = TimeSpan.FromTicks(htotm1.Ticks * dmt)
                        htotapm1 = TimeSpan.FromTicks(htotapm1.Ticks * damt)
                        heuretotal1 = (htotm1 + htotapm1)
                    End If

                    If jour2 = "dimanche" Then
                        htotm2 = TimeSpan.FromTicks(htotm2.Ticks * dmt)
                        htotapm2 = TimeSpan.FromTicks(htotapm2.Ticks * damt)
                        heuretotal2 = htotm2 + htotapm2


                    End If

                    ' Each weekday count returned by lundi .. dimanche for the span multiplies one
                    ' full scheduled day (heurem or heureapm) and that weekday's flag. A weekday
                    ' flagged off contributes nothing however often it occurs. Example: nlundi =
                    ' 2, heurem = 3:45 and lmt = 1 give tlundim = 7:30.
                    nlundi = lundi(CDate(TextBox3.Text), CDate(TextBox4.Text))
                    nmardi = mardi(CDate(TextBox3.Text), CDate(TextBox4.Text))
                    nmercredi = mercredi(CDate(TextBox3.Text), CDate(TextBox4.Text))
                    njeudi = jeudi(CDate(TextBox3.Text), CDate(TextBox4.Text))
                    nvendredi = vendredi(CDate(TextBox3.Text), CDate(TextBox4.Text))
                    nsamedi = samedi(CDate(TextBox3.Text), CDate(TextBox4.Text))
                    ndimanche = dimanche(CDate(TextBox3.Text), CDate(TextBox4.Text))

                    tlundim = TimeSpan.FromTicks(heurem.Ticks * nlundi * lmt)

                    tlundiapm = TimeSpan.FromTicks((heureapm.Ticks * nlundi * lamt))

                    tmardim = TimeSpan.FromTicks(heurem.Ticks * nmardi * mmt)

                    tmardiapm = TimeSpan.FromTicks((heureapm.Ticks * nmardi * mamt))

                    tmercredim = TimeSpan.FromTicks(heurem.Ticks * nmercredi * memt)

                    tmercrediapm = TimeSpan.FromTicks((heureapm.Ticks * nmercredi * meamt))


                    tjeudim = TimeSpan.FromTicks(heurem.Ticks * njeudi * jmt)

                    tjeudiapm = TimeSpan.FromTicks((heureapm.Ticks * njeudi * jamt))

                    tvendredim = TimeSpan.FromTicks(heurem.Ticks * nvendredi * vmt)

                    tvendrediapm = TimeSpan.FromTicks((heureapm.Ticks * nvendredi * vamt))

                    tsamedim = TimeSpan.FromTicks(heurem.Ticks * nsamedi * smt)

                    tsamediapm = TimeSpan.FromTicks((heureapm.Ticks * nsamedi * samt))

                    tdimanchem = TimeSpan.FromTicks(heurem.Ticks * ndimanche * dmt)

                    tdimancheapm = TimeSpan.FromTicks((heureapm.Ticks * ndimanche * damt))


                    'compte le nombre de jours fériés-------------------------------------
                    ComboBox5.Items.Clear()

                    Dim debut As Date
                    Dim fin As Date

                    ' ComboBox5 is rebuilt from every date between debut and fin inclusive, as
                    ' CStr text in the current culture's short date form; that text must equal a
                    ' ComboBox4 entry for a holiday to be found. Example: debut 01/05 and fin
                    ' 04/05 give four entries at indices 0..3.
                    debut = CDate(TextBox3.Text)
                    fin = CDate(TextBox4.Text)
                    ComboBox5.Items.Add(CStr(debut))

                    Dim nbjj As Integer = DateDiff(DateInterval.Day, debut, fin)
                    For i As Integer = 1 To nbjj
                        ComboBox5.Items.Add(CStr(DateAdd(DateInterval.Day, i, debut)))
                    Next

                    Dim ferier As Long = 0
                    For j = 0 To ComboBox4.Items.Count - 1

                        ' Indices 1 to Count-2 skip the first and last dates, which the t6/t7
                        ' checks below handle. With the four entries above only indices 1 and 2
                        ' are tested; a one-day span has two entries and the loop runs zero times.
                        For i As Integer = 1 To ComboBox5.Items.Count - 2

                            If ComboBox5.Items(i) = ComboBox4.Items(j) Then
                                ferier = ferier + heuresDuJour(CDate(ComboBox5.Items(i))).Ticks
                            End If

                        Next i
                    Next j

                    'heures fériés
                    Dim hferiesapm As New TimeSpan
                    ' Each holiday strictly inside the span removes the hours its weekday's working
                    ' flags counted (heuresDuJour), so a holiday on a day not worked removes nothing.
                    hferiesapm = TimeSpan.FromTicks(ferier)

                    ' t6 and t7 mark whether the start or stop date is itself a listed holiday;
                    ' with ComboBox4 empty the loops do not run and both stay 0.
                    Dim t6 As Integer
                    Dim t7 As Integer
                    For k = 0 To ComboBox4.Items.Count - 1

                        If TextBox3.Text = ComboBox4.Items(k) Then
                            t6 = 1
                            Exit For
                        Else
                            t6 = 0
                        End If

                    Next

                    For k = 0 To ComboBox4.Items.Count - 1

                        If TextBox4.Text = ComboBox4.Items(k) Then
                            t7 = 1
                            Exit For
                        Else
                            t7 = 0
                        End If

                    Next


                    ' A holiday at either end drops that end's partial day. A start holiday keeps
                    ' only the last-day part, a stop holiday keeps only the first-day part, both
                    ' drop both, and neither uses heuretotal1 and heuretotal2. Every case adds the
                    ' weekday totals and heure3 and subtracts inner holidays. Example: heure3
                    ' 2:00, heuretotal1 3:00, heuretotal2 2:00, weekday totals 16:00, no holidays
                    ' give 23:00:00.
                    If t6 = 1 And t7 = 0 Then
                        result1jour = htotm2 + htotapm2 + tlundim + tlundiapm + tmardim + tmardiapm + tmercredim + tmercrediapm + tjeudim + tjeudiapm + tvendredim + tvendrediapm + tsamedim + tsamediapm + tdimanchem + tdimancheapm + heure3 - hferiesapm


                    ElseIf t6 = 0 And t7 = 1 Then
                        result1jour = htotm1 + htotapm1 + tlundim + tlundiapm + tmardim + tmardiapm + tmercredim + tmercrediapm + tjeudim + tjeudiapm + tvendredim + tvendrediapm + tsamedim + tsamediapm + tdimanchem + tdimancheapm + heure3 - hferiesapm

                    ElseIf t6 = 1 And t7 = 1 Then
                        result1jour = tlundim + tlundiapm + tmardim + tmardiapm + tmercredim + tmercrediapm + tjeudim + tjeudiapm + tvendredim + tvendrediapm + tsamedim + tsamediapm + tdimanchem + tdimancheapm + heure3 - hferiesapm

                    Else
                        result1jour = heuretotal1 + heuretotal2 + tlundim + tlundiapm + tmardim + tmardiapm + tmercredim + tmercrediapm + tjeudim + tjeudiapm + tvendredim + tvendrediapm + tsamedim + tsamediapm + tdimanchem + tdimancheapm + heure3 - hferiesapm

                    End If


                    Label3.Text = result1jour.ToString
                    TextBox5.Text = Label3.Text

                End If

            End If
            temps1jour()


            ' Turns result1jour's text d.hh:mm:ss into one number temps, choosing the branch by
            ' length: 10 to 13 characters means a day part of 1 to 4 digits. Days are weighted by
            ' 60*60*60 (216000), hours by 3600, minutes by 60. Example: "1.02:03:04" has length
            ' 10, so temps = 216000 + 7200 + 180 + 4 = 223384. Text of any other length, such as
            ' hh:mm:ss under a day or text with fractional seconds, takes TotalSeconds instead.
            Dim t As String
            Dim jours, heures, minutes, secondes As Single
            t = result1jour.ToString
            Dim s As String
            If Len(t) = 10 Then
                s = t.Substring(t.Length - 10, 1)
                jours = s * 60 * 60 * 60
                s = t.Substring(t.Length - 8, 2)
                heures = s * 60 * 60
                s = t.Substring(t.Length - 5, 2)
                minutes = s * 60
                s = t.Substring(t.Length - 2, 2)
                secondes = s
                temps = jours + heures + minutes + secondes
            ElseIf Len(t) = 11 Then
                s = t.Substring(t.Length - 11, 2)
                jours = s * 60 * 60 * 60
                s = t.Substring(t.Length - 8, 2)
                heures = s * 60 * 60
                s = t.Substring(t.Length - 5, 2)
                minutes = s * 60
                s = t.Substring(t.Length - 2, 2)
                secondes = s
                temps = jours + heures + minutes + secondes
            ElseIf Len(t) = 12 Then
                s = t.Substring(t.Length - 12, 3)
                jours = s * 60 * 60 * 60
                s = t.Substring(t.Length - 8, 2)
                heures = s * 60 * 60
                s = t.Substring(t.Length - 5, 2)
                minutes = s * 60
                s = t.Substring(t.Length - 2, 2)
                secondes = s
                temps = jours + heures + minutes + secondes
            ElseIf Len(t) = 13 Then
                s = t.Substring(t.Length - 13, 4)
                jours = s * 60 * 60 * 60
                s = t.Substring(t.Length - 8, 2)
                heures = s * 60 * 60
                s = t.Substring(t.Length - 5, 2)
                minutes = s * 60
                s = t.Substring(t.Length - 2, 2)
                secondes = s
                temps = jours + heures + minutes + secondes
            Else
                temps = result1jour.TotalSeconds
            End If

            ' Splits temps back into base-60 digits of the same scale; each step keeps the
            ' fraction left after the previous digit and multiplies it by 60. mois2 counts units
            ' of 60^5 (777,600,000), j2 units of 216000, hr2 hours, min2 minutes and sec2 seconds.
            ' With temps = 223384, mois2 = 0, j2 = 1, hr2 = 2, min2 = 3 and sec2 = 4, up to
            ' floating-point rounding.
            mois2 = Int(temps / (60 * 60 * 60 * 60 * 60))
            j2 = Int(((((temps / (60 * 60 * 60 * 60 * 60)) - mois2) * 60) - (Int(((temps / (60 * 60 * 60 * 60 * 60)) - mois2) * 60))) * 60)
            j22 = j2
            ' j2 above is only the 216000-unit count modulo 60. These tests add back whole blocks
            ' of 60 from Int(temps / 216000), up to 360; the thresholds rise, so the last true
            ' test sets j2. j22 keeps the unadjusted value because hr2 is derived from it.
            If Int(((temps / (60 * 60 * 60 * 60 * 60)) * 60) * 60) >= 60 Then j2 = Int(((((temps / (60 * 60 * 60 * 60 * 60)) - mois2) * 60) - (Int(((temps / (60 * 60 * 60 * 60 * 60)) - mois2) * 60))) * 60) + 60
            If Int(((temps / (60 * 60 * 60 * 60 * 60)) * 60) * 60) >= 120 Then j2 = Int(((((temps / (60 * 60 * 60 * 60 * 60)) - mois2) * 60) - (Int(((temps / (60 * 60 * 60 * 60 * 60)) - mois2) * 60))) * 60) + 120
            If Int(((temps / (60 * 60 * 60 * 60 * 60)) * 60) * 60) >= 180 Then j2 = Int(((((temps / (60 * 60 * 60 * 60 * 60)) - mois2) * 60) - (Int(((temps / (60 * 60 * 60 * 60 * 60)) - mois2) * 60))) * 60) + 180
            If Int(((temps / (60 * 60 * 60 * 60 * 60)) * 60) * 60) >= 240 Then j2 = Int(((((temps / (60 * 60 * 60 * 60 * 60)) - mois2) * 60) - (Int(((temps / (60 * 60 * 60 * 60 * 60)) - mois2) * 60))) * 60) + 240
            If Int(((temps / (60 * 60 * 60 * 60 * 60)) * 60) * 60) >= 300 Then j2 = Int(((((temps / (60 * 60 * 60 * 60 * 60)) - mois2) * 60) - (Int(((temps / (60 * 60 * 60 * 60 * 60)) - mois2) * 60))) * 60) + 300
            If Int(((temps / (60 * 60 * 60 * 60 * 60)) * 60) * 60) >= 360 Then j2 = Int(((((temps / (60 * 60 * 60 * 60 * 60)) - mois2) * 60) - (Int(((temps / (60 * 60 * 60 * 60 * 60)) - mois2) * 60))) * 60) + 360

            hr2 = Int(((((((temps / (60 * 60 * 60 * 60 * 60)) - mois2) * 60) - (Int(((temps / (60 * 60 * 60 * 60 * 60)) - mois2) * 60))) * 60) - j22) * 60)
            min2 = Int(((((((((temps / (60 * 60 * 60 * 60 * 60)) - mois2) * 60) - (Int(((temps / (60 * 60 * 60 * 60 * 60)) - mois2) * 60))) * 60) - Int(((((temps / (60 * 60 * 60 * 60 * 60)) - mois2) * 60) - (Int(((temps / (60 * 60 * 60 * 60 * 60)) - mois2) * 60))) * 60)) * 60) - hr2) * 60)
            sec2 = Int(Int((((((((((temps / (60 * 60 * 60 * 60 * 60)) - mois2) * 60) - (Int(((temps / (60 * 60 * 60 * 60 * 60)) - mois2) * 60))) * 60) - Int(((((temps / (60 * 60 * 60 * 60 * 60)) - mois2) * 60) - (Int(((temps / (60 * 60 * 60 * 60 * 60)) - mois2) * 60))) * 60)) * 60) - Int(((((((temps / (60 * 60 * 60 * 60 * 60)) - mois2) * 60) - (Int(((temps / (60 * 60 * 60 * 60 * 60)) - mois2) * 60))) * 60) - Int(((((temps / (60 * 60 * 60 * 60 * 60)) - mois2) * 60) - (Int(((temps / (60 * 60 * 60 * 60 * 60)) - mois2) * 60))) * 60)) * 60)) * 60 - min2) * 60))
            If sec2 = -1 Then sec2 = 0
            ' TextBox8 shows temps on the scale above, e.g. 223384 for "1.02:03:04".
            TextBox8.Text = temps.ToString

        End If



        ' Runs after either branch. After a stop Label3 and TextBox5 hold result1jour, which the
        ' next stop reads back from htot2 as heure3; after a start they write back whatever was
        ' loaded or already shown.
        ecrireINI("htot1", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text, Label3.Text)
        ecrireINI("htot2", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text, TextBox5.Text)


        ' All start stamps (TextBox1, 3, 6) and stop stamps (TextBox2, 4, 7) are written on every
        ' call, so a start re-saves the previous stop's stamps still shown and a stop re-saves the
        ' start's.
        ecrireINI("heured1", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text, TextBox1.Text)
        ecrireINI("heured2", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text, TextBox2.Text)
        ecrireINI("heured3", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text, TextBox6.Text)
        ecrireINI("heured4", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text, TextBox7.Text)
        ecrireINI("dated1", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text, TextBox3.Text)
        ecrireINI("dated2", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text, TextBox4.Text)
        ecrireINI("notes", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text, TextBox14.Text)

        ecrireINI("heured1d", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text, TextBox15.Text)

        ' The stop branch reads ComboBox2.SelectedItem while every INI key uses ComboBox2.Text;
        ' this assignment sets the selection to the entry equal to the current text when the list
        ' contains one.
        ComboBox2.SelectedItem = ComboBox2.Text

    End Sub
End Class
