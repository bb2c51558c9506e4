Imports iTextSharp.text
Imports iTextSharp.text.html
Imports iTextSharp.text.pdf
Imports System.Net.Mail
Partial Public Class Form1
    Inherits Form

    ''' <summary>
    ''' Computes the worked time between a start (date in TextBox3, time in TextBox6) and an end
    ''' (TextBox7 or the current clock time, depending on the boutonstop INI value), clipped to the
    ''' configured time slots h1..h8 and the per-weekday half-day flags. It adds the stored htot2
    ''' total and leaves the result in the shared field result1jour. Same-day and multi-day spans
    ''' use separate branches; the multi-day branch also rebuilds ComboBox5 and subtracts hours for
    ''' dates listed in ComboBox4.
    ''' </summary>
    Public Function temps1jour()
        Dim heure2 As Object
        ' j is the selected ComboBox2 item. Together with ComboBox8.Text it forms the key prefix
        ' for every heuresjournaliere and jtravaille lookup, so nothing can be read until
        ' ComboBox2 has a selection.
        Dim j As String = ComboBox2.SelectedItem.ToString
        ' Each slot boundary is parsed only when its key holds a value; an empty key leaves the h
        ' field with whatever it held before. The eight values form four pairs: (h1,h2) and
        ' (h3,h4) make up the morning, (h5,h6) and (h7,h8) the afternoon.
        If Not (lireINI("heuresjournaliere", ComboBox8.Text + j + "_heure1") = "") Then
            h1 = TimeSpan.Parse(lireINI("heuresjournaliere", ComboBox8.Text + j + "_heure1"))
        End If

        If Not (lireINI("heuresjournaliere", ComboBox8.Text + j + "_heure2") = "") Then
            h2 = TimeSpan.Parse(lireINI("heuresjournaliere", ComboBox8.Text + j + "_heure2"))
        End If

        If Not (lireINI("heuresjournaliere", ComboBox8.Text + j + "_heure3") = "") Then
            h3 = TimeSpan.Parse(lireINI("heuresjournaliere", ComboBox8.Text + j + "_heure3"))
        End If
        If Not (lireINI("heuresjournaliere", ComboBox8.Text + j + "_heure4") = "") Then
            h4 = TimeSpan.Parse(lireINI("heuresjournaliere", ComboBox8.Text + j + "_heure4"))
        End If
        If Not (lireINI("heuresjournaliere", ComboBox8.Text + j + "_heure5") = "") Then
            h5 = TimeSpan.Parse(lireINI("heuresjournaliere", ComboBox8.Text + j + "_heure5"))
        End If
        If Not (lireINI("heuresjournaliere", ComboBox8.Text + j + "_heure6") = "") Then
            h6 = TimeSpan.Parse(lireINI("heuresjournaliere", ComboBox8.Text + j + "_heure6"))
        End If
        If Not (lireINI("heuresjournaliere", ComboBox8.Text + j + "_heure7") = "") Then
            h7 = TimeSpan.Parse(lireINI("heuresjournaliere", ComboBox8.Text + j + "_heure7"))
        End If
        If Not (lireINI("heuresjournaliere", ComboBox8.Text + j + "_heure8") = "") Then
            h8 = TimeSpan.Parse(lireINI("heuresjournaliere", ComboBox8.Text + j + "_heure8"))
        End If
        ' heure1 is the start time of day; TimeSpan.Parse throws if TextBox6 does not hold a
        ' parseable time.
        heure1 = TimeSpan.Parse(TextBox6.Text)

        ' TextBox4 is overwritten with today's date before it is used below, so the end-date
        ' checks and the end-day lookups read today's date in dd/MM/yyyy form.
        TextBox4.Text = Date.Now.ToString("dd/MM/yyyy")

        ' The key joins ComboBox8, ComboBox2 and ComboBox1 text. The value "vrai" makes the end
        ' time the current clock time; any other value, or none, makes it the time typed in
        ' TextBox7.
        Dim boutonstop As String = lireINI("boutonstop", ComboBox8.Text + ComboBox2.Text + ComboBox1.Text)

        If boutonstop = "vrai" Then
            ' Formatting to HH:mm:ss and parsing back drops fractions of a second, so heure2
            ' compares cleanly against the whole-second slot boundaries.
            heure2 = TimeSpan.Parse(Date.Now.ToString("HH:mm:ss"))
        Else
            heure2 = TimeSpan.Parse(TextBox7.Text)
        End If


        ' Seeding the key with 00:00:00 keeps the TimeSpan.Parse below from failing on a first
        ' run. heure3 is the previously stored total that every result adds on top of.
        If lireINI("htot2", ComboBox8.Text + ComboBox2.Text + ComboBox1.Text) = "" Then
            ecrireINI("htot2", ComboBox8.Text + ComboBox2.Text + ComboBox1.Text, "00:00:00")

        End If

        heure3 = TimeSpan.Parse(lireINI("htot2", ComboBox8.Text + ComboBox2.Text + ComboBox1.Text))

        ' These are the full scheduled lengths of a morning and an afternoon. For example, with
        ' h1=08:00, h2=10:00, h3=10:15 and h4=12:00, heurem = 2:00 + 1:45 = 3:45. They are
        ' multiplied by weekday counts in the multi-day branch.
        heurem = h2 - h1 + (h4 - h3)
        heureapm = h6 - h5 + (h8 - h7)

        htotmapm = heurem + heureapm

        Dim debut As Date
        Dim finn As Date
        Dim a As Long
        Dim b As String
        Dim c As String
        Dim fin As Object
        Dim exceptionhapm As Object

        If TextBox4.Text <> "" Then

            ' CDate parses using the current culture, so TextBox3 must hold a date in that
            ' culture's format.
            debut = CDate(TextBox3.Text)
            finn = Date.Now.Date
            ' a is the number of calendar days from the start date to today. When a is 0 the
            ' same-day branch runs; when a is positive the multi-day branch runs; when a is
            ' negative neither branch runs and result1jour keeps its previous value.
            a = DateDiff("d", debut, finn, vbSunday)
            ' Format with "dddd" yields the day name in the current culture. The comparisons below
            ' test French lowercase names, so the day-specific flags are applied only when the
            ' culture produces those names.
            b = Format(CDate(TextBox3.Text), "dddd")

            If boutonstop = "vrai" Then
                ' c is the end-day name; it comes from the live date when the stop value is
                ' "vrai", otherwise from TextBox4.
                c = Format(Date.Now.Date, "dddd")
            Else
                c = Format(CDate(TextBox4.Text), "dddd")
            End If
            TextBox9.Text = c

            ' Same-day case: htotm becomes the overlap of [heure1, heure2] with the two morning
            ' slots [h1,h2] and [h3,h4].
            If a = 0 Then

                ' The chain first locates heure1 relative to h1..h4, then heure2, and sums the
                ' clipped pieces. Example: with the slots above, heure1=09:00 and heure2=11:00
                ' match the (h1..h2, h3..h4) case, giving 11:00-10:15 + 10:00-09:00 = 0:45 + 1:00
                ' = 1:45. Because the tests use <= and >=, a time exactly on a boundary takes the
                ' first case listed.
                If heure1 <= h1 And (heure2 <= h1) Then
                    htotm = TimeSpan.Parse("00:00:00")
                ElseIf heure1 <= h1 And (heure2 >= h1 And heure2 <= h2) Then
                    htotm = heure2 - h1
                ElseIf heure1 <= h1 And (heure2 >= h2 And heure2 <= h3) Then
                    htotm = h2 - h1
                ElseIf heure1 <= h1 And (heure2 >= h3 And heure2 <= h4) Then
                    htotm = heure2 - h3 + (h2 - h1)
                ElseIf heure1 <= h1 And heure2 >= h4 Then
                    htotm = h4 - h3 + (h2 - h1)
                ElseIf (heure1 >= h1 And heure1 <= h2) And heure2 <= h2 Then
                    htotm = heure2 - heure1
                ElseIf (heure1 >= h1 And heure1 <= h2) And (heure2 >= h2 And heure2 <= h3) Then
                    htotm = h2 - heure1
                ElseIf (heure1 >= h1 And heure1 <= h2) And (heure2 >= h3 And heure2 <= h4) Then
                    htotm = heure2 - h3 + (h2 - heure1)
                ElseIf (heure1 >= h1 And heure1 <= h2) And heure2 >= h4 Then
                    htotm = h4 - h3 + (h2 - heure1)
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


                ' The same overlap logic is applied to the afternoon slots [h5,h6] and [h7,h8],
                ' giving htotapm.
                If heure1 <= h5 And (heure2 <= h5) Then
                    htotapm = TimeSpan.Parse("00:00:00")
                ElseIf heure1 <= h5 And (heure2 >= h5 And heure2 <= h6) Then
                    htotapm = heure2 - h5
                ElseIf heure1 <= h5 And (heure2 >= h6 And heure2 <= h7) Then
                    htotapm = h6 - h5
                ElseIf heure1 <= h5 And (heure2 >= h7 And heure2 <= h8) Then
                    htotapm = heure2 - h7 + (h6 - h5)
                ElseIf heure1 <= h5 And heure2 >= h8 Then
                    htotapm = h8 - h7 + (h6 - h5)
                ElseIf (heure1 >= h5 And heure1 <= h6) And heure2 <= h6 Then
                    htotapm = heure2 - heure1
                ElseIf (heure1 >= h5 And heure1 <= h6) And (heure2 >= h6 And heure2 <= h7) Then
                    htotapm = h6 - heure1
                ElseIf (heure1 >= h5 And heure1 <= h6) And (heure2 >= h7 And heure2 <= h8) Then
                    htotapm = heure2 - h7 + (h6 - heure1)
                ElseIf (heure1 >= h5 And heure1 <= h6) And heure2 >= h8 Then
                    htotapm = h8 - h7 + (h6 - heure1)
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

                ' Each weekday has a morning flag and an afternoon flag (lm/lam, mm/mam, …,
                ' dm/dam). Only the exact string "true" gives 1; a missing key or any other text
                ' gives 0. These 0/1 values are later multiplied into durations.
                lm = lireINI("jtravaille", ComboBox8.Text + j + "_lm")
                If lm = "true" Then
                    lmt = 1
                Else
                    lmt = 0
                End If

                lam = lireINI("jtravaille", ComboBox8.Text + j + "_lam")
                If lam = "true" Then
                    lamt = 1
                Else
                    lamt = 0
                End If

                mm = lireINI("jtravaille", ComboBox8.Text + j + "_mm")
                If mm = "true" Then
                    mmt = 1
                Else
                    mmt = 0
                End If

                mam = lireINI("jtravaille", ComboBox8.Text + j + "_mam")
                If mam = "true" Then
                    mamt = 1
                Else
                    mamt = 0
                End If

                mem = lireINI("jtravaille", ComboBox8.Text + j + "_mem")
                If mem = "true" Then
                    memt = 1
                Else
                    memt = 0
                End If

                meam = lireINI("jtravaille", ComboBox8.Text + j + "_meam")
                If meam = "true" Then
                    meamt = 1
                Else
                    meamt = 0
                End If

                jm = lireINI("jtravaille", ComboBox8.Text + j + "_jm")
                If jm = "true" Then
                    jmt = 1
                Else
                    jmt = 0
                End If

                jam = lireINI("jtravaille", ComboBox8.Text + j + "_jam")
                If jam = "true" Then
                    jamt = 1
                Else
                    jamt = 0
                End If

                vm = lireINI("jtravaille", ComboBox8.Text + j + "_vm")
                If vm = "true" Then
                    vmt = 1
                Else
                    vmt = 0
                End If

                vam = lireINI("jtravaille", ComboBox8.Text + j + "_vam")
                If vam = "true" Then
                    vamt = 1
                Else
                    vamt = 0
                End If

                sm = lireINI("jtravaille", ComboBox8.Text + j + "_sm")
                If sm = "true" Then
                    smt = 1
                Else
                    smt = 0
                End If

                sam = lireINI("jtravaille", ComboBox8.Text + j + "_sam")
                If sam = "true" Then
                    samt = 1
                Else
                    samt = 0
                End If

                dm = lireINI("jtravaille", ComboBox8.Text + j + "_dm")
                If dm = "true" Then
                    dmt = 1
                Else
                    dmt = 0
                End If

                dam = lireINI("jtravaille", ComboBox8.Text + j + "_dam")
                If dam = "true" Then
                    damt = 1
                Else
                    damt = 0
                End If

                ' Multiplying ticks by the 0/1 flag keeps or zeroes each half-day for the start
                ' day's weekday. If b matches none of the names, heuretotal is not assigned here
                ' and keeps its earlier value.
                If b = "lundi" Then
                    htotm = TimeSpan.FromTicks(htotm.Ticks * lmt)
                    htotapm = TimeSpan.FromTicks(htotapm.Ticks * lamt)
                    heuretotal = htotm + htotapm
                ElseIf b = "mardi" Then
                    htotm = TimeSpan.FromTicks(htotm.Ticks * mmt)
                    htotapm = TimeSpan.FromTicks(htotapm.Ticks * mamt)
                    heuretotal = htotm + htotapm

                ElseIf b = "mercredi" Then
                    htotm = TimeSpan.FromTicks(htotm.Ticks * memt)
                    htotapm = TimeSpan.FromTicks(htotapm.Ticks * meamt)
                    heuretotal = htotm + htotapm
                ElseIf b = "jeudi" Then
                    htotm = TimeSpan.FromTicks(htotm.Ticks * jmt)
                    htotapm = TimeSpan.FromTicks(htotapm.Ticks * jamt)
                    heuretotal = htotm + htotapm
                ElseIf b = "vendredi" Then
                    htotm = TimeSpan.FromTicks(htotm.Ticks * vmt)
                    htotapm = TimeSpan.FromTicks(htotapm.Ticks * vamt)
                    heuretotal = htotm + htotapm

                ElseIf b = "samedi" Then
                    htotm = TimeSpan.FromTicks(htotm.Ticks * smt)
                    htotapm = TimeSpan.FromTicks(htotapm.Ticks * samt)
                    heuretotal = htotm + htotapm
                ElseIf b = "dimanche" Then
                    htotm = TimeSpan.FromTicks(htotm.Ticks * dmt)
                    htotapm = TimeSpan.FromTicks(htotapm.Ticks * damt)
                    heuretotal = htotm + htotapm

                End If

                ' When the start date text equals any ComboBox4 item, the whole day counts as
                ' zero. The loop stops at the first match.
                For i As Integer = 0 To ComboBox4.Items.Count - 1
                    If TextBox3.Text = ComboBox4.Items(i) Then
                        heuretotal = TimeSpan.Parse("00:00:00")
                        Exit For
                    End If
                Next
                ' The same-day result is the clipped, flag-filtered time plus the stored total
                ' heure3.
                result1jour = heuretotal + heure3

            ElseIf a > 0 Then

                ' Multi-day case. The span is split into the first day from heure1 to the end of
                ' the schedule, the last day from the start of the schedule to heure2, and the
                ' weekday counts over the range scaled by the full heurem/heureapm. fin is the end
                ' date used for those counts and for the date list.
                boutonstop = lireINI("boutonstop", ComboBox8.Text + ComboBox2.Text + ComboBox1.Text)
                If boutonstop = "vrai" Then
                    ' When the stop value is "vrai", fin holds a dd/MM/yyyy string, which CDate
                    ' later parses with the current culture; otherwise it is already a Date.
                    fin = Date.Now.ToString("dd/MM/yyyy")
                Else
                    fin = CDate(TextBox4.Text)
                End If

                ' htotm1 is the morning time remaining after heure1 on the first day. Example:
                ' heure1=09:00 with the slots above gives 10:00-09:00 + 1:45 = 2:45; a start at or
                ' after h4 gives zero.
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

                ' The same calculation for the afternoon of the first day, giving htotapm1.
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

                ' htotm2 is the morning time worked up to heure2 on the last day. Example:
                ' heure2=11:00 gives 11:00-10:15 + 2:00 = 2:45; an end at or before h1 gives zero.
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

                ' The same calculation for the afternoon of the last day, giving htotapm2.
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

                ' The flags are read again with the same keys and rules as in the same-day branch.
                lm = lireINI("jtravaille", ComboBox8.Text + j + "_lm")
                If lm = "true" Then
                    lmt = 1
                Else
                    lmt = 0
                End If

                lam = lireINI("jtravaille", ComboBox8.Text + j + "_lam")
                If lam = "true" Then
                    lamt = 1
                Else
                    lamt = 0
                End If

                mm = lireINI("jtravaille", ComboBox8.Text + j + "_mm")
                If mm = "true" Then
                    mmt = 1
                Else
                    mmt = 0
                End If

                mam = lireINI("jtravaille", ComboBox8.Text + j + "_mam")
                If mam = "true" Then
                    mamt = 1
                Else
                    mamt = 0
                End If

                mem = lireINI("jtravaille", ComboBox8.Text + j + "_mem")
                If mem = "true" Then
                    memt = 1
                Else
                    memt = 0
                End If

                meam = lireINI("jtravaille", ComboBox8.Text + j + "_meam")
                If meam = "true" Then
                    meamt = 1
                Else
                    meamt = 0
                End If

                jm = lireINI("jtravaille", ComboBox8.Text + j + "_jm")
                If jm = "true" Then
                    jmt = 1
                Else
                    jmt = 0
                End If

                jam = lireINI("jtravaille", ComboBox8.Text + j + "_jam")
                If jam = "true" Then
                    jamt = 1
                Else
                    jamt = 0
                End If

                vm = lireINI("jtravaille", ComboBox8.Text + j + "_vm")
                If vm = "true" Then
                    vmt = 1
                Else
                    vmt = 0
                End If

                vam = lireINI("jtravaille", ComboBox8.Text + j + "_vam")
                If vam = "true" Then
                    vamt = 1
                Else
                    vamt = 0
                End If

                sm = lireINI("jtravaille", ComboBox8.Text + j + "_sm")
                If sm = "true" Then
                    smt = 1
                Else
                    smt = 0
                End If

                sam = lireINI("jtravaille", ComboBox8.Text + j + "_sam")
                If sam = "true" Then
                    samt = 1
                Else
                    samt = 0
                End If

                dm = lireINI("jtravaille", ComboBox8.Text + j + "_dm")
                If dm = "true" Then
                    dmt = 1
                Else
                    dmt = 0
                End If

                dam = lireINI("jtravaille", ComboBox8.Text + j + "_dam")
                If dam = "true" Then
                    damt = 1
                Else
                    damt = 0
                End If

                ' The first-day partials are filtered by b's flags and the last-day partials by
                ' c's flags. The tests are separate Ifs, not ElseIf, so both are applied when the
                ' start and end fall on the same weekday name. heuretotal1 and heuretotal2 are
                ' assigned only when a name matches.
                If b = "lundi" Then
                    htotm1 = TimeSpan.FromTicks(htotm1.Ticks * lmt)
                    htotapm1 = TimeSpan.FromTicks(htotapm1.Ticks * lamt)
                    heuretotal1 = htotm1 + htotapm1
                End If

                If c = "lundi" Then
                    htotm2 = TimeSpan.FromTicks(htotm2.Ticks * lmt)
                    htotapm2 = TimeSpan.FromTicks(htotapm2.Ticks * lamt)
                    heuretotal2 = htotm2 + htotapm2
                End If

                If b = "mardi" Then
                    htotm1 = TimeSpan.FromTicks(htotm1.Ticks * mmt)
                    htotapm1 = TimeSpan.FromTicks(htotapm1.Ticks * mamt)
                    heuretotal1 = htotm1 + htotapm1

                End If

                If c = "mardi" Then
                    htotm2 = TimeSpan.FromTicks(htotm2.Ticks * mmt)
                    htotapm2 = TimeSpan.FromTicks(htotapm2.Ticks * mamt)
                    heuretotal2 = htotm2 + htotapm2
                End If

                If b = "mercredi" Then
                    htotm1 = TimeSpan.FromTicks(htotm1.Ticks * memt)
                    htotapm1 = TimeSpan.FromTicks(htotapm1.Ticks * meamt)
                    heuretotal1 = htotm1 + htotapm1
                End If

                If c = "mercredi" Then
                    htotm2 = TimeSpan.FromTicks(htotm2.Ticks * memt)
                    htotapm2 = TimeSpan.FromTicks(htotapm2.Ticks * meamt)
                    heuretotal2 = htotm2 + htotapm2
                End If

                If b = "jeudi" Then
                    htotm1 = TimeSpan.FromTicks(htotm1.Ticks * jmt)
                    htotapm1 = TimeSpan.FromTicks(htotapm1.Ticks * jamt)
                    heuretotal1 = htotm1 + htotapm1
                End If

                If c = "jeudi" Then
                    htotm2 = TimeSpan.FromTicks(htotm2.Ticks * jmt)
                    htotapm2 = TimeSpan.FromTicks(htotapm2.Ticks * jamt)
                    heuretotal2 = htotm2 + htotapm2
                End If


                If b = "vendredi" Then
                    htotm1 = TimeSpan.FromTicks(htotm1.Ticks * vmt)
                    htotapm1 = TimeSpan.FromTicks(htotapm1.Ticks * vamt)
                    heuretotal1 = htotm1 + htotapm1
                End If

                If c = "vendredi" Then
                    htotm2 = TimeSpan.FromTicks(htotm2.Ticks * vmt)
                    htotapm2 = TimeSpan.FromTicks(htotapm2.Ticks * vamt)
                    heuretotal2 = htotm2 + htotapm2
                End If

                If b = "samedi" Then
                    htotm1 = TimeSpan.FromTicks(htotm1.Ticks * smt)
                    htotapm1 = TimeSpan.FromTicks(htotapm1.Ticks * samt)
                    heuretotal1 = htotm1 + htotapm1
                End If

                If c = "samedi" Then
                    htotm2 = TimeSpan.FromTicks(htotm2.Ticks * smt)
                    htotapm2 = TimeSpan.FromTicks(htotapm2.Ticks * samt)
                    heuretotal2 = htotm2 + htotapm2
                End If

                If b = "dimanche" Then
                    htotm1 = TimeSpan.FromTicks(htotm1.Ticks * dmt)
                    htotapm1 = TimeSpan.FromTicks(htotapm1.Ticks * damt)
                    heuretotal1 = htotm1 + htotapm1
                End If

                If c = "dimanche" Then
                    htotm2 = TimeSpan.FromTicks(htotm2.Ticks * dmt)
                    htotapm2 = TimeSpan.FromTicks(htotapm2.Ticks * damt)
                    heuretotal2 = htotm2 + htotapm2
                End If

                ' Each helper receives the start date and fin and returns the count for one
                ' weekday. These counts become multipliers below; whether the endpoint days are
                ' counted is decided inside the helpers.
                nlundi = lundi(CDate(TextBox3.Text), (fin))
                nmardi = mardi(CDate(TextBox3.Text), (fin))
                nmercredi = mercredi(CDate(TextBox3.Text), (fin))
                njeudi = jeudi(CDate(TextBox3.Text), (fin))
                nvendredi = vendredi(CDate(TextBox3.Text), (fin))
                nsamedi = samedi(CDate(TextBox3.Text), (fin))
                ndimanche = dimanche(CDate(TextBox3.Text), (fin))

                ' Each weekday contributes its full morning or afternoon length × the number of
                ' such days × its 0/1 flag. Example: heurem=3:45, nlundi=2, lmt=1 gives 7:30;
                ' lmt=0 gives zero.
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

                ' ComboBox5 is rebuilt from scratch on each call as the list of every date from
                ' start to end inclusive, stored as strings.
                ComboBox5.Items.Clear()


                Dim dateS As DateTime
                Dim dateT As DateTime
                Dim jour As Integer

                dateS = CDate(TextBox3.Text)
                dateT = CDate(fin)

                ComboBox5.Items.Add(CStr(dateS))

                ' iNbJours is the day difference; the loop adds dateS+1 through dateS+iNbJours.
                ' For example, a start on the 1st and an end on the 4th gives iNbJours=3 and four
                ' items, with index 0 the start and the last index the end.
                Dim iNbJours As Integer = DateDiff(DateInterval.Day, dateS, dateT, vbSunday)

                For jour = 1 To iNbJours
                    ComboBox5.Items.Add(CStr(DateAdd(DateInterval.Day, jour, dateS)))
                Next

                Dim nombreexception As Long

                nombreexception = 0
                ' k runs from 1 to Count-2, so only the interior dates are checked and the first
                ' and last days are never subtracted here. For each interior date equal to a
                ' ComboBox4 item, heuresDuJour's hours for that date are added in ticks to a Long
                ' accumulator.
                For i As Integer = 0 To ComboBox4.Items.Count - 1
                    For k As Integer = 1 To ComboBox5.Items.Count - 2
                        If ComboBox5.Items(k) = ComboBox4.Items(i) Then

                            nombreexception += heuresDuJour(CDate(ComboBox5.Items(k))).Ticks
                        End If
                    Next
                Next


                ' The summed ticks become a TimeSpan held in an Object, so the final subtraction
                ' is resolved at run time.
                exceptionhapm = TimeSpan.FromTicks(nombreexception)

                ' id1 flags whether the start date text is in ComboBox4, and id2 whether the end
                ' date text is. Each loop stops at its first match; an empty ComboBox4 leaves both
                ' at their default of 0.
                Dim id1 As Integer
                Dim id2 As Integer
                For i As Integer = 0 To ComboBox4.Items.Count - 1
                    If TextBox3.Text = ComboBox4.Items(i) Then
                        id1 = 1
                        Exit For
                    Else
                        id1 = 0
                    End If
                Next
                For i As Integer = 0 To ComboBox4.Items.Count - 1
                    If TextBox4.Text = ComboBox4.Items(i) Then
                        id2 = 1
                        Exit For
                    Else
                        id2 = 0
                    End If
                Next

                ' The listed endpoint days are left out. If only the start is listed, just the
                ' last-day partials are kept; if only the end is listed, just the first-day
                ' partials are kept; if both are listed, neither is kept. Every case adds the
                ' weekday totals and heure3 and subtracts the interior exception hours.
                If id1 = 1 And id2 = 0 Then
                    result1jour = htotm2 + htotapm2 + tlundim + tlundiapm + tmardim + tmardiapm + tmercredim + tmercrediapm + tjeudim + tjeudiapm + tvendredim + tvendrediapm + tsamedim + tsamediapm + tdimanchem + tdimancheapm + heure3 - exceptionhapm

                ElseIf id1 = 0 And id2 = 1 Then
                    result1jour = htotm1 + htotapm1 + tlundim + tlundiapm + tmardim + tmardiapm + tmercredim + tmercrediapm + tjeudim + tjeudiapm + tvendredim + tvendrediapm + tsamedim + tsamediapm + tdimanchem + tdimancheapm + heure3 - exceptionhapm

                ElseIf id1 = 1 And id2 = 1 Then
                    result1jour = tlundim + tlundiapm + tmardim + tmardiapm + tmercredim + tmercrediapm + tjeudim + tjeudiapm + tvendredim + tvendrediapm + tsamedim + tsamediapm + tdimanchem + tdimancheapm + heure3 - exceptionhapm
                Else
                    ' When neither endpoint is listed, both the flag-filtered first-day and
                    ' last-day totals are included along with the full-day weekday totals.
                    result1jour = heuretotal1 + heuretotal2 + tlundim + tlundiapm + tmardim + tmardiapm + tmercredim + tmercrediapm + tjeudim + tjeudiapm + tvendredim + tvendrediapm + tsamedim + tsamediapm + tdimanchem + tdimancheapm + heure3 - exceptionhapm
                End If

            End If
        End If

    End Function

End Class
