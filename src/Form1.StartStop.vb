' Handles a single button that alternately starts and stops timing one entry, where the entry is
' keyed by the concatenated texts of ComboBox8, ComboBox2 and ComboBox1. Start refuses to run
' while any entry under the same ComboBox8 and ComboBox2 prefix is marked running. Otherwise it
' records the start date and time, marks the entry running in the INI store and in etatTravail,
' and rewrites tencours.txt from the ComboBox3 list. Stop removes the entry from that list and
' file, then computes the time worked between start and stop. It clips that time to the job's
' eight schedule times, weights each half-day by per-weekday flags, subtracts dates listed in
' ComboBox4 and adds the previously stored total. Start must come before Stop, because Stop parses
' the start date and time that Start left in TextBox3 and TextBox6; both paths finish by writing
' every field back to the INI store.
Imports System.Data.OleDb
Imports System.IO
Imports iTextSharp.text
Imports iTextSharp.text.pdf

Partial Public Class Form1
    Inherits Form

    

    ''''''boutons stop & start


    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        ' Either list being empty blocks both Start and Stop; nothing is read from or written to
        ' the INI store in that case.
        If ComboBox1.Items.Count = 0 Or ComboBox2.Items.Count = 0 Then
            MsgBox("Vous devez au moins rentrer une personne et un travail...")

        Else
            ' An empty TextBox13 aborts before any INI write, so the on-screen state and the
            ' stored state stay unchanged.
            If TextBox13.Text = "" Then
                MsgBox("Vous n'avez pas entré d'heure prescrite, corrigez...") : TextBox13.Focus() : Exit Sub

            End If


            ' The button caption is the only running/stopped switch; it must match the exact text
            ' set when toggling below, or a click always takes the Stop path.
            If Button1.Text = "Start individuel" Then


                ' Set to 0 on Start and to 1 on Stop; the value is only stored in the form field
                ' here.
                heuredecale = 0

                ' heured1d holds the first-ever start stamp for this key; once stored it is shown
                ' instead of the current time and written back unchanged at the end, so later
                ' Starts never replace it.
                Dim result3 As String = lireINI("heured1d", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text)

                If result3 = "" Then
                    TextBox15.Text = DateTime.Now.ToString("dd/MM/yyyy-------HH:mm:ss")


                Else
                    TextBox15.Text = result3

                End If


                ' Label3 and TextBox5 are filled from the INI store only when empty, so values
                ' already on screen take priority over stored ones.
                If Label3.Text = "" Then

                    Dim result4 As String = lireINI("htot1", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text)
                    ' Defaulting to "00:00:00" guarantees that TextBox5, and therefore the htot2
                    ' key written at the end of a committed Start, is never empty.
                    If result4 = "" Then
                        Label3.Text = "00:00:00"
                    Else
                        Label3.Text = result4
                    End If
                End If
                If TextBox5.Text = "" Then

                    Dim result5 As String = lireINI("htot2", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text)
                    If result5 = "" Then
                        TextBox5.Text = "00:00:00"
                    Else
                        TextBox5.Text = result5
                    End If
                End If

                ' Checks every ComboBox1 item, including the selected one, against the same
                ' ComboBox8 and ComboBox2 prefix, so a second Start of an already running entry is
                ' refused as well.
                For i As Integer = 0 To ComboBox1.Items.Count - 1
                    Dim result10 As String = lireINI("boutonstop", ComboBox8.Text & ComboBox2.Text & ComboBox1.Items(i))

                    ' Only the exact string "vrai" counts as running; the Stop path writes "faux".
                    If result10 = "vrai" Then
                        MsgBox("cette personne a déjà un travail en route...")
                        ' Jumps the selection to the running item; the Exit Sub skips the INI
                        ' writes at the end, although TextBox15, Label3 and TextBox5 may already
                        ' have been changed on screen.
                        ComboBox1.Text = ComboBox1.Items(i)
                        Exit Sub

                    End If
                Next


                ' From here the Start is committed: caption, colour and timestamps all change
                ' together.
                Button1.Text = "Stop individuel"

                Button1.BackColor = Color.Lime
                ' TextBox3 (dd/MM/yyyy) and TextBox6 (HH:mm:ss) are the start values that the Stop
                ' path later parses with CDate and TimeSpan.Parse, so their formats must stay
                ' parseable.
                TextBox1.Text = DateTime.Now.ToString("dd/MM/yyyy-------HH:mm:ss")
                TextBox3.Text = DateTime.Now.ToString("dd/MM/yyyy")
                TextBox6.Text = DateTime.Now.ToString("HH:mm:ss")


                ' The INI flag is what the running check above reads, while etatTravail keeps the
                ' same state under the same concatenated key.
                ecrireINI("boutonstop", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text, "vrai")
                Dim id1 As String = ComboBox8.Text & ComboBox2.Text & ComboBox1.Text
                etatTravail(id1) = True

                ' The list entry is ComboBox2 text, two spaces, then ComboBox1 text; the Stop path
                ' removes exactly this string, so both must build it the same way.
                ComboBox3.Items.Add(ComboBox2.Text & "  " & ComboBox1.Text)
                ComboBox3.Sorted = True

                ' tencours.txt is a relative path resolved against the current directory; it is
                ' deleted, recreated empty, then reopened and filled with one ComboBox3 item per
                ' line in the list's sorted order.
                File.Delete("tencours.txt")
                Dim objWriter1 As New System.IO.StreamWriter("tencours.txt")
                objWriter1.Close()
                Dim objWriter2 As New System.IO.StreamWriter("tencours.txt")

                For i As Integer = 0 To ComboBox3.Items.Count - 1

                    objWriter2.WriteLine(ComboBox3.Items(i))
                Next

                objWriter2.Close()

                ' Selecting index 0 keeps ComboBox3 showing an entry whenever the list is not
                ' empty.
                If ComboBox3.Items.Count > 0 Then
                    ComboBox3.SelectedIndex = 0
                End If


                objWriter1.Close()

                If ComboBox3.Items.Count > 0 Then

                    ComboBox3.Text = ComboBox3.Items(0)
                End If

            Else
                ' Stop path: it assumes the start values from the matching Start click are still
                ' in TextBox3 and TextBox6.
                heuredecale = 1
                ' Remove does nothing if the string is absent. The file is rewritten only when the
                ' list was non-empty before removal, so removing the last entry leaves an empty
                ' file, while an already-empty list leaves the file untouched.
                If ComboBox3.Items.Count > 0 Then
                    ComboBox3.Items.Remove(ComboBox2.Text & "  " & ComboBox1.Text)
                    File.Delete("tencours.txt")
                    Dim objWriter1 As New System.IO.StreamWriter("tencours.txt")
                    objWriter1.Close()
                    Dim objWriter2 As New System.IO.StreamWriter("tencours.txt")
                    For i As Integer = 0 To ComboBox3.Items.Count - 1
                        objWriter2.WriteLine(ComboBox3.Items(i))
                    Next
                    objWriter2.Close()
                End If

                If ComboBox3.Items.Count > 0 Then
                    ComboBox3.Text = ComboBox3.Items(0)
                End If

                Button1.Text = "Start individuel"
                Button1.BackColor = Color.DodgerBlue
                ' TextBox4 and TextBox7 receive the stop date and time that are compared with
                ' TextBox3 and TextBox6 below.
                TextBox2.Text = DateTime.Now.ToString("dd/MM/yyyy-------HH:mm:ss")
                TextBox4.Text = DateTime.Now.ToString("dd/MM/yyyy")
                TextBox7.Text = DateTime.Now.ToString("HH:mm:ss")
                ' This value is replaced by the computed total in both date branches below; only
                ' when the stop date is before the start date does it survive to be stored as
                ' htot2.
                TextBox5.Text = DateTime.Now.ToUniversalTime()


                ' Marking the entry "faux" lets a later Start pass the running check above.
                ecrireINI("boutonstop", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text, "faux")

                Dim id1 As String = ComboBox8.Text & ComboBox2.Text & ComboBox1.Text
                etatTravail(id1) = False


                ' lecture des heures journalieres en TimeSpan pour leur ajouter ou retirer les heures travaillées pour le travail arrété

                Dim xjt As String = ComboBox2.SelectedItem.ToString

                ' Loads the job's eight schedule times, h1 to h8, forming four intervals: h1–h2
                ' and h3–h4 for the morning, h5–h6 and h7–h8 for the afternoon. A missing key
                ' leaves the corresponding form field at whatever value it already held.
                If lireINI("heuresjournaliere", (ComboBox8.Text & xjt & "_heure1")) <> "" Then h1 = TimeSpan.Parse(lireINI("heuresjournaliere", (ComboBox8.Text & xjt & "_heure1")))
                If lireINI("heuresjournaliere", (ComboBox8.Text & xjt & "_heure2")) <> "" Then h2 = TimeSpan.Parse(lireINI("heuresjournaliere", (ComboBox8.Text & xjt & "_heure2")))
                If lireINI("heuresjournaliere", (ComboBox8.Text & xjt & "_heure3")) <> "" Then h3 = TimeSpan.Parse(lireINI("heuresjournaliere", (ComboBox8.Text & xjt & "_heure3")))
                If lireINI("heuresjournaliere", (ComboBox8.Text & xjt & "_heure4")) <> "" Then h4 = TimeSpan.Parse(lireINI("heuresjournaliere", (ComboBox8.Text & xjt & "_heure4")))
                If lireINI("heuresjournaliere", (ComboBox8.Text & xjt & "_heure5")) <> "" Then h5 = TimeSpan.Parse(lireINI("heuresjournaliere", (ComboBox8.Text & xjt & "_heure5")))
                If lireINI("heuresjournaliere", (ComboBox8.Text & xjt & "_heure6")) <> "" Then h6 = TimeSpan.Parse(lireINI("heuresjournaliere", (ComboBox8.Text & xjt & "_heure6")))
                If lireINI("heuresjournaliere", (ComboBox8.Text & xjt & "_heure7")) <> "" Then h7 = TimeSpan.Parse(lireINI("heuresjournaliere", (ComboBox8.Text & xjt & "_heure7")))
                If lireINI("heuresjournaliere", (ComboBox8.Text & xjt & "_heure8")) <> "" Then h8 = TimeSpan.Parse(lireINI("heuresjournaliere", (ComboBox8.Text & xjt & "_heure8")))


                ' Only the time of day is kept here; the date difference is handled separately
                ' through lng1.
                heure1 = TimeSpan.Parse(TextBox6.Text)
                heure2 = TimeSpan.Parse(TextBox7.Text)


                If lireINI("htot2", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text) = "" Then


                End If
                ' heure3 is the running total accumulated so far; a committed Start always stores
                ' a non-empty htot2 for this key, so after a Start this parse has a value to read.
                heure3 = TimeSpan.Parse(lireINI("htot2", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text))

                ' Full scheduled lengths used for the days in between, e.g. h1=08:00, h2=10:00,
                ' h3=10:15, h4=12:00 gives heurem = 2:00 + 1:45 = 3:45; heureapm is built the same
                ' way from h5 to h8.
                heurem = h2 - h1 + (h4 - h3)

                heureapm = h6 - h5 + (h8 - h7)

                htotmapm = heurem + heureapm

                ' TextBox4 was filled just above, so this branch is taken on every Stop.
                If TextBox4.Text <> "" Then


                    Dim date1, date2 As Date
                    ' The implicit String-to-Date conversions use the current culture, so the
                    ' dd/MM/yyyy text is read day-first only under a culture that orders dates
                    ' that way.
                    date1 = TextBox3.Text
                    date2 = TextBox4.Text

                    Dim lng1 As Long
                    ' lng1 counts calendar-day boundaries crossed: 0 means start and stop fall on
                    ' the same date, a positive value means a multi-day span, and a negative value
                    ' runs neither branch below.
                    lng1 = DateDiff("d", date1, date2)


                    ' The "dddd" names follow the current culture; the comparisons below use
                    ' French weekday names, so under another culture no weekday block matches and
                    ' the weighted totals keep their previous values.
                    Dim day1 As String = Format(CDate(TextBox3.Text), "dddd")
                    Dim day2 As String = Format(CDate(TextBox4.Text), "dddd")

                    'plusieurs jours d'absence:

                    If lng1 = 0 Then


                        'travail 1 jour

                        'matin

                        If heure1 <= h1 And heure2 <= h1 Then
                            ' This chain measures the overlap of the start-to-stop span with the
                            ' two morning intervals, taking the first branch that matches. For
                            ' example, with h1=08:00, h2=10:00, h3=10:15, h4=12:00, a start at
                            ' 09:00 and a stop at 11:00 gives (11:00 − 10:15) + (10:00 − 09:00) =
                            ' 1:45. If no branch matches, for example with unordered schedule
                            ' times, htotm keeps its old value.
                            htotm = TimeSpan.Parse("00:00:00")
                        ElseIf heure1 <= h1 And (heure2 >= h1 And heure2 <= h2) Then
                            htotm = heure2 - h1
                        ElseIf heure1 <= h1 And (heure2 >= h2 And heure2 <= h3) Then
                            htotm = h2 - h1
                        ElseIf heure1 <= h1 And (heure2 >= h3 And heure2 <= h4) Then
                            htotm = heure2 - h3 + (h2 - h1)
                        ElseIf heure1 <= h1 And heure2 >= h4 Then
                            htotm = h4 - h3 + (h2 - h1)
                        ElseIf heure1 >= h1 And heure1 <= h2 And heure2 <= h2 Then
                            htotm = heure2 - heure1
                        ElseIf heure1 >= h1 And heure1 <= h2 And (heure2 >= h2 And heure2 <= h3) Then
                            htotm = h2 - heure1
                        ElseIf heure1 >= h1 And heure1 <= h2 And (heure2 >= h3 And heure2 <= h4) Then
                            htotm = heure2 - h3 + (h2 - heure1)
                        ElseIf heure1 >= h1 And heure1 <= h2 And heure2 >= h4 Then
                            htotm = h4 - h3 + (h2 - heure1)

                        ElseIf heure1 >= h2 And heure1 <= h3 And heure2 <= h3 Then
                            htotm = TimeSpan.Parse("00:00:00")
                        ElseIf heure1 >= h2 And heure1 <= h3 And (heure2 >= h3 And heure2 <= h4) Then
                            htotm = heure2 - h3
                        ElseIf heure1 >= h2 And heure1 <= h3 And heure2 >= h4 Then
                            htotm = h4 - h3
                        ElseIf heure1 >= h3 And heure1 <= h4 And (heure2 >= h3 And heure2 <= h4) Then
                            htotm = heure2 - heure1
                        ElseIf heure1 >= h3 And heure1 <= h4 And heure2 >= h4 Then
                            htotm = h4 - heure1
                        ElseIf heure1 >= h4 Then
                            htotm = TimeSpan.Parse("00:00:00")

                        End If

                        'apm

                        If heure1 <= h5 And heure2 <= h5 Then
                            ' Same overlap logic applied to the two afternoon intervals h5–h6 and
                            ' h7–h8.
                            htotapm = TimeSpan.Parse("00:00:00")
                        ElseIf heure1 <= h5 And (heure2 >= h5 And heure2 <= h6) Then
                            htotapm = heure2 - h5
                        ElseIf heure1 <= h5 And (heure2 >= h6 And heure2 <= h7) Then
                            htotapm = h6 - h5
                        ElseIf heure1 <= h5 And (heure2 >= h7 And heure2 <= h8) Then
                            htotapm = heure2 - h7 + (h6 - h5)
                        ElseIf heure1 <= h5 And heure2 >= h8 Then
                            htotapm = h8 - h7 + (h6 - h5)
                        ElseIf heure1 >= h5 And heure1 <= h6 And heure2 <= h6 Then
                            htotapm = heure2 - heure1
                        ElseIf heure1 >= h5 And heure1 <= h6 And (heure2 >= h6 And heure2 <= h7) Then
                            htotapm = h6 - heure1
                        ElseIf heure1 >= h5 And heure1 <= h6 And (heure2 >= h7 And heure2 <= h8) Then
                            htotapm = heure2 - h7 + (h6 - heure1)
                        ElseIf heure1 >= h5 And heure1 <= h6 And heure2 >= h8 Then
                            htotapm = h8 - h7 + (h6 - heure1)

                        ElseIf heure1 >= h6 And heure1 <= h7 And heure2 <= h7 Then
                            htotapm = TimeSpan.Parse("00:00:00")
                        ElseIf heure1 >= h6 And heure1 <= h7 And (heure2 >= h7 And heure2 <= h8) Then
                            htotapm = heure2 - h7
                        ElseIf heure1 >= h6 And heure1 <= h7 And heure2 >= h8 Then
                            htotapm = h8 - h7
                        ElseIf heure1 >= h7 And heure1 <= h8 And (heure2 >= h7 And heure2 <= h8) Then
                            htotapm = heure2 - heure1
                        ElseIf heure1 >= h7 And heure1 <= h8 And heure2 >= h8 Then
                            htotapm = h8 - heure1
                        ElseIf heure1 >= h8 Then
                            htotapm = TimeSpan.Parse("00:00:00")

                        End If


                        ' on ajoute dans la procedure la lecture des different jours travaillés:

                        lm = lireINI("jtravaille", (ComboBox8.Text & xjt & "_lm"))
                        ' Each of the 14 weekday and half-day flags becomes 1 only when the stored
                        ' text is exactly "true"; a missing key or any other text yields 0.
                        If lm = "true" Then
                            lmt = 1
                        Else
                            lmt = 0
                        End If

                        lam = lireINI("jtravaille", (ComboBox8.Text & xjt & "_lam"))
                        If lam = "true" Then
                            lamt = 1
                        Else
                            lamt = 0
                        End If

                        mm = lireINI("jtravaille", (ComboBox8.Text & xjt & "_mm"))
                        If mm = "true" Then
                            mmt = 1
                        Else
                            mmt = 0
                        End If

                        mam = lireINI("jtravaille", (ComboBox8.Text & xjt & "_mam"))
                        If mam = "true" Then
                            mamt = 1
                        Else
                            mamt = 0
                        End If

                        mem = lireINI("jtravaille", (ComboBox8.Text & xjt & "_mem"))
                        If mem = "true" Then
                            memt = 1
                        Else
                            memt = 0
                        End If

                        meam = lireINI("jtravaille", (ComboBox8.Text & xjt & "_meam"))
                        If meam = "true" Then
                            meamt = 1
                        Else
                            meamt = 0
                        End If

                        jm = lireINI("jtravaille", (ComboBox8.Text & xjt & "_jm"))
                        If jm = "true" Then
                            jmt = 1
                        Else
                            jmt = 0
                        End If

                        jam = lireINI("jtravaille", (ComboBox8.Text & xjt & "_jam"))
                        If jam = "true" Then
                            jamt = 1
                        Else
                            jamt = 0
                        End If

                        vm = lireINI("jtravaille", (ComboBox8.Text & xjt & "_vm"))
                        If vm = "true" Then
                            vmt = 1
                        Else
                            vmt = 0
                        End If

                        vam = lireINI("jtravaille", (ComboBox8.Text & xjt & "_vam"))
                        If vam = "true" Then

                            vamt = 1

                        Else

                            vamt = 0
                        End If

                        sm = lireINI("jtravaille", (ComboBox8.Text & xjt & "_sm"))
                        If sm = "true" Then
                            smt = 1
                        Else
                            smt = 0
                        End If

                        sam = lireINI("jtravaille", (ComboBox8.Text & xjt & "_sam"))
                        If sam = "true" Then
                            samt = 1
                        Else
                            samt = 0
                        End If

                        dm = lireINI("jtravaille", (ComboBox8.Text & xjt & "_dm"))
                        If dm = "true" Then
                            dmt = 1
                        Else
                            dmt = 0
                        End If

                        dam = lireINI("jtravaille", (ComboBox8.Text & xjt & "_dam"))
                        If dam = "true" Then
                            damt = 1
                        Else
                            damt = 0
                        End If

                        If day1 = "lundi" Then
                            ' Multiplying ticks by the 0 or 1 flag cancels a half-day that is not
                            ' worked on that weekday; for example, a Monday afternoon flagged
                            ' false turns htotapm into zero.
                            htotm = TimeSpan.FromTicks(htotm.Ticks * lmt)
                            htotapm = TimeSpan.FromTicks(htotapm.Ticks * lamt)
                            heuretotal = htotm + htotapm
                        ElseIf day1 = "mardi" Then
                            htotm = TimeSpan.FromTicks(htotm.Ticks * mmt)
                            htotapm = TimeSpan.FromTicks(htotapm.Ticks * mamt)
                            heuretotal = htotm + htotapm
                        ElseIf day1 = "mercredi" Then
                            htotm = TimeSpan.FromTicks(htotm.Ticks * memt)
                            htotapm = TimeSpan.FromTicks(htotapm.Ticks * meamt)
                            heuretotal = htotm + htotapm
                        ElseIf day1 = "jeudi" Then
                            htotm = TimeSpan.FromTicks(htotm.Ticks * jmt)
                            htotapm = TimeSpan.FromTicks(htotapm.Ticks * jamt)
                            heuretotal = htotm + htotapm
                        ElseIf day1 = "vendredi" Then
                            htotm = TimeSpan.FromTicks(htotm.Ticks * vmt)
                            htotapm = TimeSpan.FromTicks(htotapm.Ticks * vamt)
                            heuretotal = htotm + htotapm
                        ElseIf day1 = "samedi" Then
                            htotm = TimeSpan.FromTicks(htotm.Ticks * smt)
                            htotapm = TimeSpan.FromTicks(htotapm.Ticks * samt)
                            heuretotal = htotm + htotapm
                        ElseIf day1 = "dimanche" Then
                            htotm = TimeSpan.FromTicks(htotm.Ticks * dmt)
                            htotapm = TimeSpan.FromTicks(htotapm.Ticks * damt)
                            heuretotal = htotm + htotapm
                        End If

                        ' When the start date text matches any ComboBox4 entry, the whole
                        ' single-day result is zeroed; the comparison is on strings, so the entry
                        ' must use the same dd/MM/yyyy form.
                        For j As Integer = 0 To ComboBox4.Items.Count - 1
                            If TextBox3.Text = ComboBox4.Items(j) Then
                                heuretotal = TimeSpan.Parse("00:00:00")
                                Exit For
                            End If
                        Next

                        text5 = TimeSpan.Parse(lireINI("htot2", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text))

                        ' Adds this session to the stored total, e.g. heure3 01:30 plus heuretotal
                        ' 01:45 gives 03:15; the sum is stored as htot1 and htot2 at the end, so
                        ' the total grows with each Stop.
                        result1jour = heuretotal + heure3
                        Label3.Text = result1jour.ToString
                        TextBox5.Text = Label3.Text

                    ElseIf lng1 > 0 Then

                        ' For a multi-day span the first day counts from heure1 to the end of the
                        ' schedule (htotm1, htotapm1), the last day from the start of the schedule
                        ' to heure2 (htotm2, htotapm2), and whole days are added separately.
                        If heure1 <= h1 Then
                            htotm1 = h4 - h3 + (h2 - h1)
                        ElseIf heure1 >= h1 And heure1 <= h2 Then
                            htotm1 = h2 - heure1 + (h4 - h3)
                        ElseIf heure1 >= h2 And heure1 <= h3 Then
                            htotm1 = h4 - h3
                        ElseIf heure1 >= h3 And heure1 <= h4 Then
                            htotm1 = h4 - heure1
                        ElseIf heure1 >= h4 Then
                            htotm1 = TimeSpan.Parse("00:00:00")
                        End If

                        If heure1 <= h5 Then
                            htotapm1 = h8 - h7 + (h6 - h5)
                        ElseIf heure1 >= h5 And heure1 <= h6 Then
                            htotapm1 = h8 - h7 + (h6 - heure1)
                        ElseIf heure1 >= h6 And heure1 <= h7 Then
                            htotapm1 = h8 - h7
                        ElseIf heure1 >= h7 And heure1 <= h8 Then
                            htotapm1 = h8 - heure1
                        ElseIf heure1 >= h8 Then
                            htotapm1 = TimeSpan.Parse("00:00:00")
                        End If



                        ' For the last day only the stop time matters: everything scheduled before
                        ' heure2 is counted.
                        If heure2 <= h1 Then
                            htotm2 = TimeSpan.Parse("00:00:00")
                        ElseIf heure2 >= h1 And heure2 <= h2 Then
                            htotm2 = heure2 - h1
                        ElseIf heure2 >= h2 And heure2 <= h3 Then
                            htotm2 = h2 - h1
                        ElseIf heure2 >= h3 And heure2 <= h4 Then
                            htotm2 = heure2 - h3 + (h2 - h1)
                        ElseIf heure2 >= h4 Then
                            htotm2 = h4 - h3 + (h2 - h1)
                        End If

                        If heure2 <= h5 Then
                            htotapm2 = TimeSpan.Parse("00:00:00")
                        ElseIf heure2 >= h5 And heure2 <= h6 Then
                            htotapm2 = heure2 - h5
                        ElseIf heure2 >= h6 And heure2 <= h7 Then
                            htotapm2 = h6 - h5
                        ElseIf heure2 >= h7 And heure2 <= h8 Then
                            htotapm2 = heure2 - h7 + (h6 - h5)
                        ElseIf heure2 >= h8 Then
                            htotapm2 = h8 - h7 + (h6 - h5)
                        End If

                        ' on ajoute dans la procedure la lecture des different jours travaillés:

                        lm = lireINI("jtravaille", (ComboBox8.Text & xjt & "_lm"))
                        If lm = "true" Then
                            lmt = 1
                        Else
                            lmt = 0
                        End If

                        lam = lireINI("jtravaille", (ComboBox8.Text & xjt & "_lam"))
                        If lam = "true" Then
                            lamt = 1
                        Else
                            lamt = 0
                        End If

                        mm = lireINI("jtravaille", (ComboBox8.Text & xjt & "_mm"))
                        If mm = "true" Then
                            mmt = 1
                        Else
                            mmt = 0
                        End If

                        mam = lireINI("jtravaille", (ComboBox8.Text & xjt & "_mam"))
                        If mam = "true" Then
                            mamt = 1
                        Else
                            mamt = 0
                        End If

                        mem = lireINI("jtravaille", (ComboBox8.Text & xjt & "_mem"))
                        If mem = "true" Then
                            memt = 1
                        Else
                            memt = 0
                        End If

                        meam = lireINI("jtravaille", (ComboBox8.Text & xjt & "_meam"))
                        If meam = "true" Then
                            meamt = 1
                        Else
                            meamt = 0
                        End If

                        jm = lireINI("jtravaille", (ComboBox8.Text & xjt & "_jm"))
                        If jm = "true" Then
                            jmt = 1
                        Else
                            jmt = 0
                        End If

                        jam = lireINI("jtravaille", (ComboBox8.Text & xjt & "_jam"))
                        If jam = "true" Then
                            jamt = 1
                        Else
                            jamt = 0
                        End If

                        vm = lireINI("jtravaille", (ComboBox8.Text & xjt & "_vm"))
                        If vm = "true" Then
                            vmt = 1
                        Else
                            vmt = 0
                        End If

                        vam = lireINI("jtravaille", (ComboBox8.Text & xjt & "_vam"))
                        If vam = "true" Then

                            vamt = 1

                        Else

                            vamt = 0
                        End If

                        sm = lireINI("jtravaille", (ComboBox8.Text & xjt & "_sm"))
                        If sm = "true" Then
                            smt = 1
                        Else
                            smt = 0
                        End If

                        sam = lireINI("jtravaille", (ComboBox8.Text & xjt & "_sam"))
                        If sam = "true" Then
                            samt = 1
                        Else
                            samt = 0
                        End If

                        dm = lireINI("jtravaille", (ComboBox8.Text & xjt & "_dm"))
                        If dm = "true" Then
                            dmt = 1
                        Else
                            dmt = 0
                        End If

                        dam = lireINI("jtravaille", (ComboBox8.Text & xjt & "_dam"))
                        If dam = "true" Then
                            damt = 1
                        Else
                            damt = 0
                        End If

                        ' The day1 and day2 checks are independent, so both run when the two dates
                        ' share a weekday name; heuretotal1 or heuretotal2 is assigned only when
                        ' its name matches, otherwise it keeps an earlier value.
                        If day1 = "lundi" Then
                            htotm1 = TimeSpan.FromTicks(htotm1.Ticks * lmt)
                            htotapm1 = TimeSpan.FromTicks(htotapm1.Ticks * lamt)
                            heuretotal1 = htotm1 + htotapm1
                        End If
                        If day2 = "lundi" Then
                            htotm2 = TimeSpan.FromTicks(htotm2.Ticks * lmt)
                            htotapm2 = TimeSpan.FromTicks(htotapm2.Ticks * lamt)
                            heuretotal2 = htotm2 + htotapm2
                        End If

                        If day1 = "mardi" Then
                            htotm1 = TimeSpan.FromTicks(htotm1.Ticks * mmt)
                            htotapm1 = TimeSpan.FromTicks(htotapm1.Ticks * mamt)
                            heuretotal1 = htotm1 + htotapm1
                        End If
                        If day2 = "mardi" Then
                            htotm2 = TimeSpan.FromTicks(htotm2.Ticks * mmt)
                            htotapm2 = TimeSpan.FromTicks(htotapm2.Ticks * mamt)
                            heuretotal2 = htotm2 + htotapm2
                        End If

                        If day1 = "mercredi" Then
                            htotm1 = TimeSpan.FromTicks(htotm1.Ticks * memt)
                            htotapm1 = TimeSpan.FromTicks(htotapm1.Ticks * meamt)
                            heuretotal1 = htotm1 + htotapm1
                        End If
                        If day2 = "mercredi" Then
                            htotm2 = TimeSpan.FromTicks(htotm2.Ticks * memt)
                            htotapm2 = TimeSpan.FromTicks(htotapm2.Ticks * meamt)
                            heuretotal2 = htotm2 + htotapm2
                        End If

                        If day1 = "jeudi" Then
                            htotm1 = TimeSpan.FromTicks(htotm1.Ticks * jmt)
                            htotapm1 = TimeSpan.FromTicks(htotapm1.Ticks * jamt)
                            heuretotal1 = htotm1 + htotapm1
                        End If
                        If day2 = "jeudi" Then
                            htotm2 = TimeSpan.FromTicks(htotm2.Ticks * jmt)
                            htotapm2 = TimeSpan.FromTicks(htotapm2.Ticks * jamt)
                            heuretotal2 = htotm2 + htotapm2
                        End If

                        If day1 = "vendredi" Then
                            htotm1 = TimeSpan.FromTicks(htotm1.Ticks * vmt)
                            htotapm1 = TimeSpan.FromTicks(htotapm1.Ticks * vamt)
                            heuretotal1 = htotm1 + htotapm1
                        End If
                        If day2 = "vendredi" Then
                            htotm2 = TimeSpan.FromTicks(htotm2.Ticks * vmt)
                            htotapm2 = TimeSpan.FromTicks(htotapm2.Ticks * vamt)
                            heuretotal2 = htotm2 + htotapm2
                        End If

                        If day1 = "samedi" Then
                            htotm1 = TimeSpan.FromTicks(htotm1.Ticks * smt)
                            htotapm1 = TimeSpan.FromTicks(htotapm1.Ticks * samt)
                            heuretotal1 = htotm1 + htotapm1
                        End If
                        If day2 = "samedi" Then
                            htotm2 = TimeSpan.FromTicks(htotm2.Ticks * smt)
                            htotapm2 = TimeSpan.FromTicks(htotapm2.Ticks * samt)
                            heuretotal2 = htotm2 + htotapm2
                        End If

                        If day1 = "dimanche" Then
                            htotm1 = TimeSpan.FromTicks(htotm1.Ticks * dmt)
                            htotapm1 = TimeSpan.FromTicks(htotapm1.Ticks * damt)
                            heuretotal1 = htotm1 + htotapm1
                        End If
                        If day2 = "dimanche" Then
                            htotm2 = TimeSpan.FromTicks(htotm2.Ticks * dmt)
                            htotapm2 = TimeSpan.FromTicks(htotapm2.Ticks * damt)
                            heuretotal2 = htotm2 + htotapm2
                        End If

                        'calcul des lundis, mardis, mercredis, etc

                        nlundi = lundi(CDate(TextBox3.Text), CDate(TextBox4.Text))
                        ' The seven counts are later multiplied by full half-day lengths and by
                        ' the weekday flags.
                        nmardi = mardi(CDate(TextBox3.Text), CDate(TextBox4.Text))
                        nmercredi = mercredi(CDate(TextBox3.Text), CDate(TextBox4.Text))
                        njeudi = jeudi(CDate(TextBox3.Text), CDate(TextBox4.Text))
                        nvendredi = vendredi(CDate(TextBox3.Text), CDate(TextBox4.Text))
                        nsamedi = samedi(CDate(TextBox3.Text), CDate(TextBox4.Text))
                        ndimanche = dimanche(CDate(TextBox3.Text), CDate(TextBox4.Text))


                        ' Each term is the full half-day length times the weekday count times its
                        ' flag, e.g. nlundi = 2, heurem 3:45 and lmt = 1 give tlundim = 7:30; a
                        ' flag of 0 removes that weekday's half-day entirely.
                        tlundim = TimeSpan.FromTicks(heurem.Ticks * nlundi * lmt)
                        tlundiapm = TimeSpan.FromTicks(heureapm.Ticks * nlundi * lamt)
                        tmardim = TimeSpan.FromTicks(heurem.Ticks * nmardi * mmt)
                        tmardiapm = TimeSpan.FromTicks(heureapm.Ticks * nmardi * mamt)
                        tmercredim = TimeSpan.FromTicks(heurem.Ticks * nmercredi * memt)
                        tmercrediapm = TimeSpan.FromTicks(heureapm.Ticks * nmercredi * meamt)
                        tjeudim = TimeSpan.FromTicks(heurem.Ticks * njeudi * jmt)
                        tjeudiapm = TimeSpan.FromTicks(heureapm.Ticks * njeudi * jamt)
                        tvendredim = TimeSpan.FromTicks(heurem.Ticks * nvendredi * vmt)
                        tvendrediapm = TimeSpan.FromTicks(heureapm.Ticks * nvendredi * vamt)
                        tsamedim = TimeSpan.FromTicks(heurem.Ticks * nsamedi * smt)
                        tsamediapm = TimeSpan.FromTicks(heureapm.Ticks * nsamedi * samt)
                        tdimanchem = TimeSpan.FromTicks(heurem.Ticks * ndimanche * dmt)
                        tdimancheapm = TimeSpan.FromTicks(heureapm.Ticks * ndimanche * damt)
                        ' ComboBox5 is rebuilt as every date from start to end inclusive, so nbj +
                        ' 1 entries, e.g. a start on the 1st and an end on the 4th yields four
                        ' dates.
                        ComboBox5.Items.Clear()
                        Dim startdate, enddate As Date
                        startdate = TextBox3.Text
                        enddate = TextBox4.Text

                        ' CStr of a Date uses the current culture's short date pattern; the
                        ' holiday comparison below matches only when that text equals the
                        ' ComboBox4 strings.
                        ComboBox5.Items.Add(CStr(startdate))

                        Dim nbj As Integer
                        nbj = DateDiff(DateInterval.Day, startdate, enddate)


                        For i As Integer = 1 To nbj

                            ComboBox5.Items.Add(CStr(DateAdd(DateInterval.Day, i, startdate)))

                        Next


                        Dim nbjf As Long = 0

                        For i As Integer = 0 To ComboBox4.Items.Count - 1

                            ' Only the inner dates of the span are checked (j from 1 to Count-2).
                            ' The first and last days are handled by debutFerie and
                            ' finFerie instead. Each match here removes the hours its
                            ' weekday counts (heuresDuJour) from the result. A date listed twice in
                            ' ComboBox4 is counted twice.
                            For j As Integer = 1 To ComboBox5.Items.Count - 2

                                If ComboBox5.Items(j) = ComboBox4.Items(i) Then

                                    nbjf = nbjf + heuresDuJour(CDate(ComboBox5.Items(j))).Ticks

                                End If

                            Next

                        Next

                        ' The accumulated ticks become a TimeSpan that is subtracted in every one
                        ' of the four result formulas below.
                        Dim heurejf
                        heurejf = TimeSpan.FromTicks(nbjf)


                        Dim debutFerie As Integer
                        Dim finFerie As Integer

                        ' Both flags start at the Integer default of 0 and stay 0 when ComboBox4
                        ' is empty; each becomes 1 when the start or end date text appears in
                        ' ComboBox4.
                        For i As Integer = 0 To ComboBox4.Items.Count - 1
                            If TextBox3.Text = ComboBox4.Items(i) Then
                                debutFerie = 1
                                Exit For
                            Else
                                debutFerie = 0
                            End If
                        Next
                        For i As Integer = 0 To ComboBox4.Items.Count - 1
                            If TextBox4.Text = ComboBox4.Items(i) Then
                                finFerie = 1
                                Exit For
                            Else
                                finFerie = 0
                            End If
                        Next


                        ' Four cases: a start date in the list drops the first-day portion, an end
                        ' date in the list drops the last-day portion, both drop both, and neither
                        ' keeps both. All four cases add the weekday terms and heure3 and subtract
                        ' heurejf.
                        If debutFerie = 1 And finFerie = 0 Then
                            result1jour = htotm2 + htotapm2 + tlundim + tlundiapm + tmardim + tmardiapm + tmercredim + tmercrediapm + tjeudim + tjeudiapm + tvendredim + tvendrediapm + tsamedim + tsamediapm + tdimanchem + tdimancheapm + heure3 - heurejf
                        ElseIf debutFerie = 0 And finFerie = 1 Then
                            result1jour = htotm1 + htotapm1 + tlundim + tlundiapm + tmardim + tmardiapm + tmercredim + tmercrediapm + tjeudim + tjeudiapm + tvendredim + tvendrediapm + tsamedim + tsamediapm + tdimanchem + tdimancheapm + heure3 - heurejf
                        ElseIf debutFerie = 1 And finFerie = 1 Then
                            result1jour = tlundim + tlundiapm + tmardim + tmardiapm + tmercredim + tmercrediapm + tjeudim + tjeudiapm + tvendredim + tvendrediapm + tsamedim + tsamediapm + tdimanchem + tdimancheapm + heure3 - heurejf
                        Else
                            result1jour = heuretotal1 + heuretotal2 + tlundim + tlundiapm + tmardim + tmardiapm + tmercredim + tmercrediapm + tjeudim + tjeudiapm + tvendredim + tvendrediapm + tsamedim + tsamediapm + tdimanchem + tdimancheapm + heure3 - heurejf
                        End If

                        ' As in the single-day case, the result goes to both Label3 and TextBox5
                        ' for storage at the end.
                        Label3.Text = result1jour.ToString
                        TextBox5.Text = Label3.Text

                    End If

                End If

                'calcul pour changer la variable en secondes dans liste5 et passer en TimeSpan

                temps1jour()

                ' TimeSpan.ToString gives [-][d.]hh:mm:ss, so lengths 10 to 13 mean a day prefix
                ' of 1 to 4 digits. Any other length, including spans under one day (8 characters)
                ' or negative values, falls through to TotalSeconds.
                Dim temps1 As String = result1jour.ToString
                Dim str3 As String

                Dim jours As Single
                Dim heures As Single
                Dim minutes As Single
                Dim secondes As Single

                If Len(temps1) = 10 Then

                    ' Fields are read by fixed offsets from the right, e.g. "1.02:03:04" gives a
                    ' day digit of "1", hours "02" → 7200, minutes "03" → 180 and seconds "04" →
                    ' 4.
                    str3 = temps1.Substring(temps1.Length - 10, 1)
                    jours = CDbl(str3) * 60 * 60 * 60

                    str3 = temps1.Substring(temps1.Length - 8, 2)
                    heures = CDbl(str3) * 60 * 60

                    str3 = temps1.Substring(temps1.Length - 5, 2)
                    minutes = CDbl(str3) * 60

                    str3 = temps1.Substring(temps1.Length - 2, 2)
                    secondes = CSng(str3)

                    temps = jours + heures + minutes + secondes
                ElseIf Len(temps1) = 11 Then
                    str3 = temps1.Substring(temps1.Length - 11, 2)
                    jours = CDbl(str3) * 60 * 60 * 60

                    str3 = temps1.Substring(temps1.Length - 8, 2)
                    heures = CDbl(str3) * 60 * 60

                    str3 = temps1.Substring(temps1.Length - 5, 2)
                    minutes = CDbl(str3) * 60

                    str3 = temps1.Substring(temps1.Length - 2, 2)
                    secondes = CSng(str3)

                    temps = jours + heures + minutes + secondes
                ElseIf Len(temps1) = 12 Then

                    str3 = temps1.Substring(temps1.Length - 12, 3)
                    jours = CDbl(str3) * 60 * 60 * 60

                    str3 = temps1.Substring(temps1.Length - 8, 2)
                    heures = CDbl(str3) * 60 * 60

                    str3 = temps1.Substring(temps1.Length - 5, 2)
                    minutes = CDbl(str3) * 60

                    str3 = temps1.Substring(temps1.Length - 2, 2)
                    secondes = CSng(str3)

                    temps = jours + heures + minutes + secondes

                ElseIf Len(temps1) = 13 Then
                    str3 = temps1.Substring(temps1.Length - 13, 4)
                    jours = CDbl(str3) * 60 * 60 * 60

                    str3 = temps1.Substring(temps1.Length - 8, 2)
                    heures = CDbl(str3) * 60 * 60

                    str3 = temps1.Substring(temps1.Length - 5, 2)
                    minutes = CDbl(str3) * 60

                    str3 = temps1.Substring(temps1.Length - 2, 2)
                    secondes = CSng(str3)

                    temps = jours + heures + minutes + secondes
                Else
                    temps = result1jour.TotalSeconds
                End If

                ' temps is divided by 60^5 and then peeled apart one base-60 digit at a time: each
                ' step multiplies the remaining fraction by 60 and takes Int. For temps = 7384,
                ' mois2 and j22 are 0, and hr2, min2 and sec2 work out to 2, 3 and 4.
                mois2 = Int(temps / (60 * 60 * 60 * 60 * 60))
                j2 = Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60)
                j22 = Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60)

                ' The six Ifs run in order and each one overwrites j2, so j2 gains k × 60 for the
                ' largest k from 1 to 6 with Int(temps / 216000) ≥ k × 60; beyond k = 6 the offset
                ' stays at 360.
                If Int(temps / (60 * 60 * 60 * 60 * 60) * 60 * 60) >= 1 * 60 Then

                    j2 = Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60) + 1 * 60

                End If
                If Int(temps / (60 * 60 * 60 * 60 * 60) * 60 * 60) >= 2 * 60 Then

                    j2 = Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60) + 2 * 60

                End If
                If Int(temps / (60 * 60 * 60 * 60 * 60) * 60 * 60) >= 3 * 60 Then

                    j2 = Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60) + 3 * 60

                End If
                If Int(temps / (60 * 60 * 60 * 60 * 60) * 60 * 60) >= 4 * 60 Then

                    j2 = Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60) + 4 * 60

                End If
                If Int(temps / (60 * 60 * 60 * 60 * 60) * 60 * 60) >= 5 * 60 Then

                    j2 = Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60) + 5 * 60

                End If
                If Int(temps / (60 * 60 * 60 * 60 * 60) * 60 * 60) >= 6 * 60 Then

                    j2 = Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60) + 6 * 60

                End If

                hr2 = Int((((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60 - j22) * 60)

                min2 = Int(((((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60 - Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60)) * 60 - hr2) * 60)

                sec2 = Int(Int((((((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60 - Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60)) * 60 - Int((((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60 - Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60)) * 60)) * 60 - min2) * 60))
                ' A computed value of −1 is clamped to 0.
                If sec2 = -1 Then sec2 = 0

                ' Of these values only temps is shown, in TextBox8; mois2, j2, hr2, min2 and sec2
                ' remain in the form's fields.
                TextBox8.Text = temps.ToString
            End If

            ' Runs after every Start or Stop that gets this far. All ten values are stored under
            ' the same concatenated key, so on a Start TextBox2, TextBox4 and TextBox7 store
            ' whatever they showed before.
            ecrireINI("htot1", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text, Label3.Text)
            ecrireINI("htot2", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text, TextBox5.Text)
            ecrireINI("heured1", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text, TextBox1.Text)
            ecrireINI("heured2", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text, TextBox2.Text)
            ecrireINI("heured3", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text, TextBox6.Text)
            ecrireINI("heured4", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text, TextBox7.Text)
            ecrireINI("dated1", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text, TextBox3.Text)
            ecrireINI("dated2", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text, TextBox4.Text)
            ecrireINI("notes", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text, TextBox14.Text)
            ecrireINI("heured1d", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text, TextBox15.Text)

            Dim text100 As String = ComboBox2.Text

            ' Re-selects the ComboBox2 item equal to its current text after all INI writes are
            ' done.
            ComboBox2.SelectedItem = text100

        End If

    End Sub


End Class
