' Computes the hours worked between a start date and time (TextBox3, TextBox6) and a stop time
' (the current time, or TextBox7), counting only the time that falls inside four daily spans read
' from the INI section "heuresjournaliere". The spans are h1–h2 and h3–h4 (summed as htotm) and
' h5–h6 and h7–h8 (summed as htotapm). A span is counted only when its per-weekday flag from
' "jtravaille" is "true", and dates listed in ComboBox4 are removed. A same-day path and a
' multi-day path both add the stored "htot2" total and leave the sum in result1jour2. Intermediate
' values live in shared fields, so one call's results can carry over into the next.
Imports System.Net.Mail
Imports System.Math
Imports iTextSharp.text.pdf

Partial Public Class Form1
    Inherits Form


    ''' <summary>
    ''' Gives its results through fields such as result1jour2, heuretotal1, heuretotal2 and TextBox9
    ''' and never assigns a return value. Callers read those fields after the call.
    ''' </summary>
    Public Function heure()


        ' An empty ComboBox2 makes the whole call a no-op. Otherwise an item must actually be
        ' selected, because SelectedItem.ToString is called on it.
        If ComboBox2.Text <> "" Then

            Dim nbt As String = ComboBox2.SelectedItem.ToString
            Dim heure2 As Object

            ' Each key is ComboBox8's text plus the selected ComboBox2 item plus "_heureN". An
            ' empty value skips the assignment, so that span bound keeps whatever value it held
            ' before this call, and a non-empty value that TimeSpan.Parse cannot read throws.
            If lireINI("heuresjournaliere", ComboBox8.Text & nbt & "_heure1") <> "" Then
                h1 = TimeSpan.Parse(lireINI("heuresjournaliere", ComboBox8.Text & nbt & "_heure1"))
            End If

            If lireINI("heuresjournaliere", ComboBox8.Text & nbt & "_heure2") <> "" Then
                h2 = TimeSpan.Parse(lireINI("heuresjournaliere", ComboBox8.Text & nbt & "_heure2"))
            End If

            If lireINI("heuresjournaliere", ComboBox8.Text & nbt & "_heure3") <> "" Then
                h3 = TimeSpan.Parse(lireINI("heuresjournaliere", ComboBox8.Text & nbt & "_heure3"))
            End If

            If lireINI("heuresjournaliere", ComboBox8.Text & nbt & "_heure4") <> "" Then
                Module1.h4 = TimeSpan.Parse(lireINI("heuresjournaliere", ComboBox8.Text & nbt & "_heure4"))
            End If

            If lireINI("heuresjournaliere", ComboBox8.Text & nbt & "_heure5") <> "" Then
                Module1.h5 = TimeSpan.Parse(lireINI("heuresjournaliere", ComboBox8.Text & nbt & "_heure5"))
            End If

            If lireINI("heuresjournaliere", ComboBox8.Text & nbt & "_heure6") <> "" Then
                Module1.h6 = TimeSpan.Parse(lireINI("heuresjournaliere", ComboBox8.Text & nbt & "_heure6"))
            End If

            If lireINI("heuresjournaliere", ComboBox8.Text & nbt & "_heure7") <> "" Then
                Module1.h7 = TimeSpan.Parse(lireINI("heuresjournaliere", ComboBox8.Text & nbt & "_heure7"))
            End If

            If lireINI("heuresjournaliere", ComboBox8.Text & nbt & "_heure8") <> "" Then
                Module1.h8 = TimeSpan.Parse(lireINI("heuresjournaliere", ComboBox8.Text & nbt & "_heure8"))

            End If

            ' heure1 is the start time of day. Every case test below compares it, and heure2,
            ' against the eight span bounds.
            heure1 = TimeSpan.Parse(TextBox6.Text)

            ' TextBox4 receives today's date as dd/MM/yyyy. The later checks, the jourfin lookup,
            ' datefin and the end-date holiday test all read this text.
            TextBox4.Text = Date.Now.ToString("dd/MM/yyyy")
            ' Only the exact text "vrai" sets heure2 to the current time; otherwise the job is
            ' stopped and heure2 is its stop time. The key is the same ComboBox8, ComboBox2 and
            ' ComboBox1 combination used for htot2.
            Dim bt As String = lireINI("boutonstop", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text)
            If bt = "vrai" Then
                ' Formatting as "HH:mm:ss" and parsing back drops the fractional seconds, so the
                ' current time takes part in the comparisons at whole-second precision.
                heure2 = TimeSpan.Parse(Date.Now.ToString("HH:mm:ss"))
            Else
                heure2 = TimeSpan.Parse(TextBox7.Text)
            End If
            ' Seeds a missing "htot2" entry with zero so that the parse on the next line always
            ' has a value to read.
            If lireINI("htot2", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text) = "" Then
                ecrireINI("htot2", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text, "00:00:00")
            End If
            heure3 = TimeSpan.Parse(lireINI("htot2", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text))

            ' These are the full lengths of the two span pairs. For example, spans 08:00–10:00 and
            ' 10:15–12:00 give heurem = 02:00 + 01:45 = 03:45. The multi-day path multiplies them
            ' by weekday counts.
            heurem = h2 - h1 + (h4 - h3)
            heureapm = h6 - h5 + (h8 - h7)
            htotmapm = heurem + heureapm

            If TextBox4.Text <> "" Then
                ' The assignment converts TextBox3's text to a Date with the current culture's
                ' rules, so that text must be a date the culture can read.
                Dim debutsemaine As Date = TextBox3.Text
                Dim finsemaine As Date = Date.Now.Date
                ' DateDiff with "d" counts the day boundaries from the start date to today. A
                ' start of 01/03 with today 03/03 gives 2, and 0 means the job started today. A
                ' negative count, meaning a start date after today, matches neither branch below
                ' and leaves result1jour2 unchanged.
                Dim nb_jour = DateDiff("d", debutsemaine, finsemaine)
                ' "dddd" yields the weekday name in the current culture. The If chains below
                ' compare it with French names, so any other name matches no branch and the day
                ' totals keep their earlier values.
                Dim jourdepart As String = Format(CDate(TextBox3.Text), "dddd")
                Dim jourfin As String
                If bt = "vrai" Then
                    jourfin = Format(Date.Now.Date, "dddd")
                Else
                    jourfin = Format(CDate(TextBox4.Text), "dddd")
                End If
                ' TextBox9 shows the weekday name of the end day chosen just above.
                TextBox9.Text = jourfin

                If nb_jour = 0 Then

                    ' The ElseIf chain is tested in order, so at a boundary (heure1 exactly equal
                    ' to h1) the earlier branch wins. For example, with spans 08:00–10:00 and
                    ' 10:15–12:00, a start at 09:00 and a stop at 11:00 reach the "heure1 between
                    ' h1 and h2, heure2 between h3 and h4" branch: 11:00−10:15 + (10:00−09:00) =
                    ' 01:45.
                    If heure1 <= h1 And heure2 <= h1 Then
                        htotm = TimeSpan.Parse("00:00:00")
                    ElseIf heure1 <= h1 And heure2 >= h1 And heure2 <= h2 Then
                        htotm = heure2 - h1
                    ElseIf heure1 <= h1 And heure2 >= h2 And heure2 <= h3 Then
                        htotm = h2 - h1
                    ElseIf heure1 <= h1 And heure2 >= h3 And heure2 <= h4 Then
                        htotm = heure2 - h3 + (h2 - h1)
                    ElseIf heure1 <= h1 And heure2 >= h4 Then
                        htotm = h4 - h3 + (h2 - h1)

                    ElseIf heure1 >= h1 And heure1 <= h2 And heure2 <= h2 Then
                        htotm = heure2 - heure1
                    ElseIf heure1 >= h1 And heure1 <= h2 And heure2 >= h2 And heure2 <= h3 Then
                        htotm = h2 - heure1
                    ElseIf heure1 >= h1 And heure1 <= h2 And heure2 >= h3 And heure2 <= h4 Then
                        htotm = heure2 - h3 + (h2 - heure1)
                    ElseIf heure1 >= h1 And heure1 <= h2 And heure2 >= h4 Then
                        htotm = h4 - h3 + (h2 - heure1)

                    ElseIf heure1 >= h2 And heure1 <= h3 And heure2 <= h3 Then
                        ' Start and stop both fall in the gap between h2 and h3, so no morning
                        ' time overlaps.
                        htotm = TimeSpan.Parse("00:00:00")
                    ElseIf heure1 >= h2 And heure1 <= h3 And heure2 >= h3 And heure2 <= h4 Then
                        htotm = heure2 - h3
                    ElseIf heure1 >= h2 And heure1 <= h3 And heure2 >= h4 Then
                        htotm = h4 - h3

                    ElseIf heure1 >= h3 And heure1 <= h4 And heure2 >= h3 And heure2 <= h4 Then
                        htotm = heure2 - heure1
                    ElseIf heure1 >= h3 And heure1 <= h4 And heure2 >= h4 Then
                        htotm = h4 - heure1
                    ElseIf heure1 >= h4 Then
                        ' A start at or after h4 leaves nothing of the morning spans. When no
                        ' branch matches at all, htotm keeps its previous value.
                        htotm = TimeSpan.Parse("00:00:00")
                    End If


                    ' This is the same overlap scheme applied to h5–h6 and h7–h8, producing
                    ' htotapm. For example, with 13:30–15:30 and 15:45–17:00, a start at 14:00 and
                    ' a stop at 16:00 give 16:00−15:45 + (15:30−14:00) = 01:45.
                    If heure1 <= h5 And heure2 <= h5 Then
                        htotapm = TimeSpan.Parse("00:00:00")
                    ElseIf heure1 <= h5 And heure2 >= h5 And heure2 <= h6 Then
                        htotapm = heure2 - h5
                    ElseIf heure1 <= h5 And heure2 >= h6 And heure2 <= h7 Then
                        htotapm = h6 - h5
                    ElseIf heure1 <= h5 And heure2 >= h7 And heure2 <= h8 Then
                        htotapm = heure2 - h7 + (h6 - h5)
                    ElseIf heure1 <= h5 And heure2 >= h8 Then
                        htotapm = h8 - h7 + (h6 - h5)

                    ElseIf heure1 >= h5 And heure1 <= h6 And heure2 <= h6 Then
                        htotapm = heure2 - heure1
                    ElseIf heure1 >= h5 And heure1 <= h6 And heure2 >= h6 And heure2 <= h7 Then
                        htotapm = h6 - heure1
                    ElseIf heure1 >= h5 And heure1 <= h6 And heure2 >= h7 And heure2 <= h8 Then
                        htotapm = heure2 - h7 + (h6 - heure1)
                    ElseIf heure1 >= h5 And heure1 <= h6 And heure2 >= h8 Then
                        htotapm = h8 - h7 + (h6 - heure1)

                    ElseIf heure1 >= h6 And heure1 <= h7 And heure2 <= h7 Then
                        htotapm = TimeSpan.Parse("00:00:00")
                    ElseIf heure1 >= h6 And heure1 <= h7 And heure2 >= h7 And heure2 <= h8 Then
                        htotapm = heure2 - h7
                    ElseIf heure1 >= h6 And heure1 <= h7 And heure2 >= h8 Then
                        htotapm = h8 - h7

                    ElseIf heure1 >= h7 And heure1 <= h8 And heure2 >= h7 And heure2 <= h8 Then
                        htotapm = heure2 - heure1
                    ElseIf heure1 >= h7 And heure1 <= h8 And heure2 >= h8 Then
                        htotapm = h8 - heure1
                    ElseIf heure1 >= h8 Then
                        htotapm = TimeSpan.Parse("00:00:00")
                    End If
                    ' Only the exact text "true" sets a flag to 1. Any other text, including an
                    ' empty or missing key, sets it to 0. The flags act as multipliers on tick
                    ' counts below.
                    lm = lireINI("jtravaille", ComboBox8.Text & nbt & "_lm")
                    If lm = "true" Then
                        lmt = 1
                    Else
                        lmt = 0
                    End If
                    lam = lireINI("jtravaille", ComboBox8.Text & nbt & "_lam")
                    If lam = "true" Then
                        lamt = 1
                    Else
                        lamt = 0
                    End If
                    mm = lireINI("jtravaille", ComboBox8.Text & nbt & "_mm")
                    If mm = "true" Then
                        mmt = 1
                    Else
                        mmt = 0
                    End If
                    mam = lireINI("jtravaille", ComboBox8.Text & nbt & "_mam")
                    If mam = "true" Then
                        mamt = 1
                    Else
                        mamt = 0
                    End If
                    mem = lireINI("jtravaille", ComboBox8.Text & nbt & "_mem")
                    If mem = "true" Then
                        memt = 1
                    Else
                        memt = 0
                    End If
                    meam = lireINI("jtravaille", ComboBox8.Text & nbt & "_meam")
                    If meam = "true" Then
                        meamt = 1
                    Else
                        meamt = 0
                    End If
                    jm = lireINI("jtravaille", ComboBox8.Text & nbt & "_jm")
                    If jm = "true" Then
                        jmt = 1
                    Else
                        jmt = 0
                    End If
                    jam = lireINI("jtravaille", ComboBox8.Text & nbt & "_jam")
                    If jam = "true" Then
                        jamt = 1
                    Else
                        jamt = 0
                    End If
                    vm = lireINI("jtravaille", ComboBox8.Text & nbt & "_vm")
                    If vm = "true" Then
                        vmt = 1
                    Else
                        vmt = 0
                    End If
                    vam = lireINI("jtravaille", ComboBox8.Text & nbt & "_vam")
                    If vam = "true" Then
                        vamt = 1
                    Else
                        vamt = 0
                    End If
                    sm = lireINI("jtravaille", ComboBox8.Text & nbt & "_sm")
                    If sm = "true" Then
                        smt = 1
                    Else
                        smt = 0
                    End If
                    sam = lireINI("jtravaille", ComboBox8.Text & nbt & "_sam")
                    If sam = "true" Then
                        samt = 1
                    Else
                        samt = 0
                    End If
                    dm = lireINI("jtravaille", ComboBox8.Text & nbt & "_dm")
                    If dm = "true" Then
                        dmt = 1
                    Else
                        dmt = 0
                    End If
                    dam = lireINI("jtravaille", ComboBox8.Text & nbt & "_dam")
                    If dam = "true" Then
                        damt = 1
                    Else
                        damt = 0
                    End If
                    ' The start day's weekday picks its morning and afternoon flags. Multiplying
                    ' the ticks by 1 keeps the overlap and multiplying by 0 erases it. For
                    ' example, htotm 01:45 with flag 1 and htotapm 01:45 with flag 0 give
                    ' heuretotal = 01:45.
                    If jourdepart = "lundi" Then
                        htotm = TimeSpan.FromTicks(htotm.Ticks * lmt)
                        htotapm = TimeSpan.FromTicks(htotapm.Ticks * lamt)
                        heuretotal = htotm + htotapm
                    ElseIf jourdepart = "mardi" Then
                        htotm = TimeSpan.FromTicks(htotm.Ticks * mmt)
                        htotapm = TimeSpan.FromTicks(htotapm.Ticks * mamt)
                        heuretotal = htotm + htotapm
                    ElseIf jourdepart = "mercredi" Then
                        htotm = TimeSpan.FromTicks(htotm.Ticks * memt)
                        htotapm = TimeSpan.FromTicks(htotapm.Ticks * meamt)
                        heuretotal = htotm + htotapm
                    ElseIf jourdepart = "jeudi" Then
                        htotm = TimeSpan.FromTicks(htotm.Ticks * jmt)
                        htotapm = TimeSpan.FromTicks(htotapm.Ticks * jamt)
                        heuretotal = htotm + htotapm
                    ElseIf jourdepart = "vendredi" Then
                        htotm = TimeSpan.FromTicks(htotm.Ticks * vmt)
                        htotapm = TimeSpan.FromTicks(htotapm.Ticks * vamt)
                        heuretotal = htotm + htotapm
                    ElseIf jourdepart = "samedi" Then
                        htotm = TimeSpan.FromTicks(htotm.Ticks * smt)
                        htotapm = TimeSpan.FromTicks(htotapm.Ticks * samt)
                        heuretotal = htotm + htotapm
                    ElseIf jourdepart = "dimanche" Then
                        htotm = TimeSpan.FromTicks(htotm.Ticks * dmt)
                        htotapm = TimeSpan.FromTicks(htotapm.Ticks * damt)
                        heuretotal = htotm + htotapm
                    End If

                    ' If the start date's text equals any entry in ComboBox4, the whole day counts
                    ' as zero. The match is an exact string comparison, so the date formats must
                    ' agree.
                    For a As Integer = 0 To ComboBox4.Items.Count - 1
                        If TextBox3.Text = ComboBox4.Items(a) Then
                            heuretotal = TimeSpan.Parse("00:00:00")
                            Exit For
                        End If
                    Next

                    ' The same-day result is the day's counted time plus the stored "htot2" total.
                    result1jour2 = heuretotal + heure3

                ElseIf nb_jour > 0 Then
                    Dim btstop As String = lireINI("boutonstop", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text)
                    Dim datefin As Object
                    ' datefin holds either today's date as text or TextBox4's date. Each later use
                    ' passes it through CDate.
                    If btstop = "vrai" Then
                        datefin = Date.Now.ToString("dd/MM/yyyy")
                    Else
                        datefin = CDate(TextBox4.Text)
                    End If
                    'Heures Matin Totales Premier jour
                    If heure1 <= h1 Then
                        ' On the first day the work continues past the end of the schedule, so
                        ' only heure1 limits the count. For example, with 08:00–10:00 and
                        ' 10:15–12:00 and a start at 11:00, the "heure1 between h3 and h4" branch
                        ' gives 12:00−11:00 = 01:00.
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
                    'Heures Apres-midi Totales Premier jour
                    If heure1 <= h5 Then
                        ' Afternoon counterpart of the first-day rule: everything from heure1 to
                        ' h8 counts. A start at 14:00 with 13:30–15:30 and 15:45–17:00 gives 01:15
                        ' + 01:30 = 02:45.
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


                    'Heures Matin Totales Dernier Jour
                    If heure2 <= h1 Then
                        ' On the last day the work ran from the start of the schedule, so only
                        ' heure2 limits the count. A stop at 09:30 with h1 = 08:00 gives htotm2 =
                        ' 01:30.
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
                    'Heures Apres-midi Totales Dernier Jour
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




                    ' The flags are read again here because only one of the two branches runs in a
                    ' call.
                    lm = lireINI("jtravaille", ComboBox8.Text & nbt & "_lm")
                    If lm = "true" Then
                        lmt = 1
                    Else
                        lmt = 0
                    End If
                    lam = lireINI("jtravaille", ComboBox8.Text & nbt & "_lam")
                    If lam = "true" Then
                        lamt = 1
                    Else
                        lamt = 0
                    End If
                    mm = lireINI("jtravaille", ComboBox8.Text & nbt & "_mm")
                    If mm = "true" Then
                        mmt = 1
                    Else
                        mmt = 0
                    End If
                    mam = lireINI("jtravaille", ComboBox8.Text & nbt & "_mam")
                    If mam = "true" Then
                        mamt = 1
                    Else
                        mamt = 0
                    End If
                    mem = lireINI("jtravaille", ComboBox8.Text & nbt & "_mem")
                    If mem = "true" Then
                        memt = 1
                    Else
                        memt = 0
                    End If
                    meam = lireINI("jtravaille", ComboBox8.Text & nbt & "_meam")
                    If meam = "true" Then
                        meamt = 1
                    Else
                        meamt = 0
                    End If
                    jm = lireINI("jtravaille", ComboBox8.Text & nbt & "_jm")
                    If jm = "true" Then
                        jmt = 1
                    Else
                        jmt = 0
                    End If
                    jam = lireINI("jtravaille", ComboBox8.Text & nbt & "_jam")
                    If jam = "true" Then
                        jamt = 1
                    Else
                        jamt = 0
                    End If
                    vm = lireINI("jtravaille", ComboBox8.Text & nbt & "_vm")
                    If vm = "true" Then
                        vmt = 1
                    Else
                        vmt = 0
                    End If
                    vam = lireINI("jtravaille", ComboBox8.Text & nbt & "_vam")
                    If vam = "true" Then
                        vamt = 1
                    Else
                        vamt = 0
                    End If
                    sm = lireINI("jtravaille", ComboBox8.Text & nbt & "_sm")
                    If sm = "true" Then
                        smt = 1
                    Else
                        smt = 0
                    End If
                    sam = lireINI("jtravaille", ComboBox8.Text & nbt & "_sam")
                    If sam = "true" Then
                        samt = 1
                    Else
                        samt = 0
                    End If
                    dm = lireINI("jtravaille", ComboBox8.Text & nbt & "_dm")
                    If dm = "true" Then
                        dmt = 1
                    Else
                        dmt = 0
                    End If
                    dam = lireINI("jtravaille", ComboBox8.Text & nbt & "_dam")
                    If dam = "true" Then
                        damt = 1
                    Else
                        damt = 0
                    End If

                    'PREMIER JOUR TRAVAILLE
                    If jourdepart = "lundi" Then
                        ' Separate If blocks, instead of one ElseIf chain, let the start-day and
                        ' end-day adjustments both apply in the same pass. heuretotal1 and
                        ' heuretotal2 are assigned only when a weekday name matches, otherwise
                        ' they keep their previous values.
                        htotm1 = TimeSpan.FromTicks(htotm1.Ticks * lmt)
                        htotapm1 = TimeSpan.FromTicks(htotapm1.Ticks * lamt)
                        heuretotal1 = htotm1 + htotapm1
                    End If

                    If jourfin = "lundi" Then
                        htotm2 = TimeSpan.FromTicks(htotm2.Ticks * lmt)
                        htotapm2 = TimeSpan.FromTicks(htotapm2.Ticks * lamt)
                        heuretotal2 = htotm2 + htotapm2
                    End If


                    If jourdepart = "mardi" Then
                        htotm1 = TimeSpan.FromTicks(htotm1.Ticks * mmt)
                        htotapm1 = TimeSpan.FromTicks(htotapm1.Ticks * mamt)
                        heuretotal1 = htotm1 + htotapm1
                    End If

                    If jourfin = "mardi" Then
                        htotm2 = TimeSpan.FromTicks(htotm2.Ticks * mmt)
                        htotapm2 = TimeSpan.FromTicks(htotapm2.Ticks * mamt)
                        heuretotal2 = htotm2 + htotapm2
                    End If


                    If jourdepart = "mercredi" Then
                        htotm1 = TimeSpan.FromTicks(htotm1.Ticks * memt)
                        htotapm1 = TimeSpan.FromTicks(htotapm1.Ticks * meamt)
                        heuretotal1 = htotm1 + htotapm1
                    End If

                    If jourfin = "mercredi" Then
                        htotm2 = TimeSpan.FromTicks(htotm2.Ticks * memt)
                        htotapm2 = TimeSpan.FromTicks(htotapm2.Ticks * meamt)
                        heuretotal2 = htotm2 + htotapm2
                    End If


                    If jourdepart = "jeudi" Then
                        htotm1 = TimeSpan.FromTicks(htotm1.Ticks * jmt)
                        htotapm1 = TimeSpan.FromTicks(htotapm1.Ticks * jamt)
                        heuretotal1 = htotm1 + htotapm1
                    End If

                    If jourfin = "jeudi" Then
                        htotm2 = TimeSpan.FromTicks(htotm2.Ticks * jmt)
                        htotapm2 = TimeSpan.FromTicks(htotapm2.Ticks * jamt)
                        heuretotal2 = htotm2 + htotapm2
                    End If

                    If jourdepart = "vendredi" Then
                        htotm1 = TimeSpan.FromTicks(htotm1.Ticks * vmt)
                        htotapm1 = TimeSpan.FromTicks(htotapm1.Ticks * vamt)
                        heuretotal1 = htotm1 + htotapm1
                    End If

                    If jourfin = "vendredi" Then
                        htotm2 = TimeSpan.FromTicks(htotm2.Ticks * vmt)
                        htotapm2 = TimeSpan.FromTicks(htotapm2.Ticks * vamt)
                        heuretotal2 = htotm2 + htotapm2
                    End If

                    If jourdepart = "samedi" Then
                        htotm1 = TimeSpan.FromTicks(htotm1.Ticks * smt)
                        htotapm1 = TimeSpan.FromTicks(htotapm1.Ticks * samt)
                        heuretotal1 = htotm1 + htotapm1
                    End If

                    If jourfin = "samedi" Then
                        htotm2 = TimeSpan.FromTicks(htotm2.Ticks * smt)
                        htotapm2 = TimeSpan.FromTicks(htotapm2.Ticks * samt)
                        heuretotal2 = htotm2 + htotapm2

                    End If
                    If jourdepart = "dimanche" Then
                        htotm1 = TimeSpan.FromTicks(htotm1.Ticks * dmt)
                        htotapm1 = TimeSpan.FromTicks(htotapm1.Ticks * damt)
                        heuretotal1 = htotm1 + htotapm1
                    End If

                    If jourfin = "dimanche" Then
                        htotm2 = TimeSpan.FromTicks(htotm2.Ticks * dmt)
                        htotapm2 = TimeSpan.FromTicks(htotapm2.Ticks * damt)
                        heuretotal2 = htotm2 + htotapm2
                    End If
                    'Heures Effectuées PREMIER JOUR
                    nlundi = lundi(CDate(TextBox3.Text), datefin)
                    nmardi = mardi(CDate(TextBox3.Text), datefin)
                    nmercredi = mercredi(CDate(TextBox3.Text), datefin)
                    njeudi = jeudi(CDate(TextBox3.Text), datefin)
                    nvendredi = vendredi(CDate(TextBox3.Text), datefin)
                    nsamedi = samedi(CDate(TextBox3.Text), datefin)
                    ndimanche = dimanche(CDate(TextBox3.Text), datefin)
                    ' Each weekday's contribution is a full span-pair length times that weekday's
                    ' count over the range times its flag. For example, heurem 03:45, nlundi 2 and
                    ' lmt 1 give tlundim = 07:30, and a flag of 0 gives zero however many such
                    ' days occur.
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

                    ' ComboBox5 is rebuilt as the list of every date from the start to datefin
                    ' inclusive, as text. A start of 01/03 and an end of 04/03 give nb_jour = 3
                    ' and four items.
                    ComboBox5.Items.Clear()
                    Dim dateStart As Date = CDate(TextBox3.Text)    ' Date de début'
                    Dim dateEnd As Date = CDate(datefin)     ' Date de fin'
                    ComboBox5.Items.Add(CStr(dateStart)) ''rajoute la premiere date
                    ' nb_jour is recomputed against datefin, which can differ from the today-based
                    ' value tested earlier.
                    nb_jour = DateDiff(DateInterval.Day, dateStart, dateEnd)
                    Dim nb_jour2 As Integer
                    For nb_jour2 = 1 To nb_jour
                        ComboBox5.Items.Add(CStr(DateAdd(DateInterval.Day, nb_jour2, dateStart)))

                    Next
                    ' The inner loop starts at index 1 and stops at Count−2, so the first and last
                    ' dates are not compared here, since their partial days are handled separately
                    ' below. With only two dates the loop runs zero times and n stays 0.
                    Dim n As Long = 0
                    Dim nn As Integer
                    For i As Integer = 0 To ComboBox4.Items.Count - 1
                        For nn = 1 To ComboBox5.Items.Count - 2
                            ' The match compares each ComboBox5 item with a ComboBox4 entry, so a
                            ' holiday counts only when its text matches exactly the
                            ' culture-formatted date added by CStr.
                            If ComboBox5.Items(nn) = ComboBox4.Items(i) Then
                                n = n + heuresDuJour(CDate(ComboBox5.Items(nn))).Ticks
                            End If

                        Next
                    Next
                    ' Each inner holiday removes the morning and afternoon slots that its weekday's
                    ' working flags counted above, so a holiday on a day not worked removes nothing.
                    Dim heurejf As Object = TimeSpan.FromTicks(n)


                    'TRAITEMENT DES JOURS FERIE
                    Dim nbj1 As Integer
                    ' nbj1 becomes 1 only when the start date's text equals a ComboBox4 entry. An
                    ' empty list leaves it at its default of 0.
                    For nb1 As Integer = 0 To ComboBox4.Items.Count - 1
                        If TextBox3.Text = ComboBox4.Items(nb1) Then
                            nbj1 = 1
                            Exit For
                        Else
                            nbj1 = 0
                        End If
                    Next
                    Dim nbj2 As Integer
                    ' This test compares TextBox4, the dd/MM/yyyy text written at the top, so
                    ' ComboBox4 entries must use that form to match the end date.
                    For nb2 As Integer = 0 To ComboBox4.Items.Count - 1
                        If TextBox4.Text = ComboBox4.Items(nb2) Then
                            nbj2 = 1
                            Exit For
                        Else
                            nbj2 = 0
                        End If
                    Next

                    ' The four cases decide which partial days to keep. A holiday start drops the
                    ' first day's partial time, a holiday end drops the last day's, and both drop
                    ' both. Each case still adds the weekday sums and htot2 and subtracts heurejf.
                    If nbj1 = 1 And nbj2 = 0 Then
                        result1jour2 = htotm2 + htotapm2 + tlundim + tlundiapm + tmardim + tmardiapm + tmercredim + tmercrediapm + tjeudim + tjeudiapm + tvendredim + tvendrediapm + tsamedim + tsamediapm + tdimanchem + tdimancheapm + heure3 - heurejf

                    ElseIf nbj1 = 0 And nbj2 = 1 Then
                        ' The first day's time enters here as htotm1 + htotapm1, which the weekday
                        ' block above already multiplied by that day's flags.
                        result1jour2 = htotm1 + htotapm1 + tlundim + tlundiapm + tmardim + tmardiapm + tmercredim + tmercrediapm + tjeudim + tjeudiapm + tvendredim + tvendrediapm + tsamedim + tsamediapm + tdimanchem + tdimancheapm + heure3 - heurejf

                    ElseIf nbj1 = 1 And nbj2 = 1 Then
                        ' When both end dates are holidays, only the weekday sums, the stored
                        ' total and the holiday deduction remain.
                        result1jour2 = tlundim + tlundiapm + tmardim + tmardiapm + tmercredim + tmercrediapm + tjeudim + tjeudiapm + tvendredim + tvendrediapm + tsamedim + tsamediapm + tdimanchem + tdimancheapm + heure3 - heurejf

                    Else
                        ' In the usual case both partial days count. For example, heuretotal1
                        ' 02:00 + heuretotal2 03:00 + weekday sums 07:30 + heure3 01:00 − heurejf
                        ' 00:00 = 13:30.
                        result1jour2 = heuretotal1 + heuretotal2 + tlundim + tlundiapm + tmardim + tmardiapm + tmercredim + tmercrediapm + tjeudim + tjeudiapm + tvendredim + tvendrediapm + tsamedim + tsamediapm + tdimanchem + tdimancheapm + heure3 - heurejf
                    End If

                End If

            End If

        End If


    End Function

End Class
