Imports System
Imports System.Timers
Imports Microsoft
Imports itextsharp
Partial Public Class Form1
    Inherits Form

    ''' <summary>
    ''' Runs on every timer tick. It decides whether the current moment counts as worked time,
    ''' advances or rebuilds the total shown in TextBox10 and TextBox8, then grades the total
    ''' against the expected duration in TextBox13.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

        ' debutCompteur is overwritten at the start of every tick, so once this handler has run it
        ' holds the moment of the latest tick, whichever branch follows.
        debutCompteur = DateTime.Now

        ' With no expected duration there is no grade, so the grade box is cleared.
        If TextBox13.Text = "" Then
            TextBox14.Text = ""
        End If
        ' Label9 shows the current date and time in the culture's default format, and it is
        ' refreshed on every tick whatever the counting state.
        Label9.Text = DateTime.Now.ToString
        ' jourFerie stays 0 unless today's text equals one of the listed days off. Nothing below
        ' resets it within the tick.
        Dim jourFerie As Integer = 0
        ' Form1_Load fills ComboBox4 with ToShortDateString text, so a listed day matches only
        ' when the short date pattern gives the same text as the dd/MM/yyyy form built here.
        For z = 0 To ComboBox4.Items.Count - 1
            ' In a custom format, "/" is the culture's date separator, so holiday entries must use
            ' that separator and the day-month-year order. A match anywhere in the list sets
            ' jourFerie, which stops counting for the whole day.
            If DateTime.Now.ToString("dd/MM/yyyy") = ComboBox4.Items(z) Then
                ' One match is enough, and the loop still runs to the end of the list, so later
                ' entries cannot clear the flag.
                jourFerie = 1
            End If
        Next
        ' The full day name comes from the current culture, and the checks below compare it as
        ' plain text.
        Dim jour As String = Format(DateTime.Now.Date, "dddd")
        ' It starts at 1 on every tick. Any single matching half-day check below sets it to 0, and
        ' nothing sets it back to 1.
        Dim demiJourneeTravaillee As Integer = 1
        ' With no person selected, the half-day checks and the schedule reload are both skipped,
        ' so h1 to h8 keep the values from the last tick that had a person.
        If ComboBox2.Text <> "" Then
            ' ComboBox2 must have a selected item whenever its text is not empty, because
            ' SelectedItem.ToString is called here.
            Dim personne As String = ComboBox2.SelectedItem.ToString
            ' The day names are French, so Format "dddd" only matches them when the current
            ' culture yields French names. Otherwise demiJourneeTravaillee stays 1 and no half-day
            ' is blocked. Up to h4 counts as morning and from h5 as afternoon; a key set to "false"
            ' blocks that half. And does not short-circuit, so every check reads the INI file on
            ' every tick.
            If jour = "lundi" And TimeSpan.Parse(DateTime.Now.ToString("HH:mm:ss")) <= h4 And lireINI("jtravaille", ComboBox8.Text & personne & "_lm") = "false" Then
                ' Each key joins group, person and a suffix: a day code plus "m" for the morning
                ' or "am" for the afternoon. Monday uses "l", which gives "_lm" and "_lam".
                demiJourneeTravaillee = 0
            End If
            ' This check applies from h5 onward. A moment strictly after h4 and before h5 meets
            ' neither check for the day, so no half-day block applies to it.
            If jour = "lundi" And TimeSpan.Parse(DateTime.Now.ToString("HH:mm:ss")) >= h5 And lireINI("jtravaille", ComboBox8.Text & personne & "_lam") = "false" Then
                demiJourneeTravaillee = 0
            End If
            ' Tuesday uses "m", so its keys are "_mm" and "_mam". Wednesday below uses "me", which
            ' gives "_mem" and "_meam" and keeps the two days apart.
            If jour = "mardi" And TimeSpan.Parse(DateTime.Now.ToString("HH:mm:ss")) <= h4 And lireINI("jtravaille", ComboBox8.Text & personne & "_mm") = "false" Then
                demiJourneeTravaillee = 0
            End If
            If jour = "mardi" And TimeSpan.Parse(DateTime.Now.ToString("HH:mm:ss")) >= h5 And lireINI("jtravaille", ComboBox8.Text & personne & "_mam") = "false" Then
                demiJourneeTravaillee = 0
            End If
            If jour = "mercredi" And TimeSpan.Parse(DateTime.Now.ToString("HH:mm:ss")) <= h4 And lireINI("jtravaille", ComboBox8.Text & personne & "_mem") = "false" Then
                demiJourneeTravaillee = 0
            End If
            If jour = "mercredi" And TimeSpan.Parse(DateTime.Now.ToString("HH:mm:ss")) >= h5 And lireINI("jtravaille", ComboBox8.Text & personne & "_meam") = "false" Then
                demiJourneeTravaillee = 0
            End If
            ' Thursday uses "j", Friday "v", Saturday "s" and Sunday "d", each with the same "m"
            ' and "am" endings.
            If jour = "jeudi" And TimeSpan.Parse(DateTime.Now.ToString("HH:mm:ss")) <= h4 And lireINI("jtravaille", ComboBox8.Text & personne & "_jm") = "false" Then
                demiJourneeTravaillee = 0
            End If
            If jour = "jeudi" And TimeSpan.Parse(DateTime.Now.ToString("HH:mm:ss")) >= h5 And lireINI("jtravaille", ComboBox8.Text & personne & "_jam") = "false" Then
                demiJourneeTravaillee = 0
            End If
            If jour = "vendredi" And TimeSpan.Parse(DateTime.Now.ToString("HH:mm:ss")) <= h4 And lireINI("jtravaille", ComboBox8.Text & personne & "_vm") = "false" Then
                demiJourneeTravaillee = 0
            End If
            If jour = "vendredi" And TimeSpan.Parse(DateTime.Now.ToString("HH:mm:ss")) >= h5 And lireINI("jtravaille", ComboBox8.Text & personne & "_vam") = "false" Then
                demiJourneeTravaillee = 0
            End If
            If jour = "samedi" And TimeSpan.Parse(DateTime.Now.ToString("HH:mm:ss")) <= h4 And lireINI("jtravaille", ComboBox8.Text & personne & "_sm") = "false" Then
                demiJourneeTravaillee = 0
            End If
            If jour = "samedi" And TimeSpan.Parse(DateTime.Now.ToString("HH:mm:ss")) >= h5 And lireINI("jtravaille", ComboBox8.Text & personne & "_sam") = "false" Then
                demiJourneeTravaillee = 0
            End If
            If jour = "dimanche" And TimeSpan.Parse(DateTime.Now.ToString("HH:mm:ss")) <= h4 And lireINI("jtravaille", ComboBox8.Text & personne & "_dm") = "false" Then
                demiJourneeTravaillee = 0
            End If
            If jour = "dimanche" And TimeSpan.Parse(DateTime.Now.ToString("HH:mm:ss")) >= h5 And lireINI("jtravaille", ComboBox8.Text & personne & "_dam") = "false" Then
                demiJourneeTravaillee = 0
            End If
            ' The half-day checks above run before these reloads, so they compare against h4 and
            ' h5 from the previous tick. An empty value keeps the previous bound. Any other value
            ' must parse as a TimeSpan.
            If lireINI("heuresjournaliere", ComboBox8.Text & personne & "_heure1") <> "" Then
                ' Keys "_heure1" to "_heure8" feed h1 to h8 in order, and each key is read twice:
                ' once for the test and once for the parse. TimeSpan.Parse reads "08:30" as 8 h 30
                ' min, but a bare number such as "8" as eight days.
                h1 = TimeSpan.Parse(lireINI("heuresjournaliere", ComboBox8.Text & personne & "_heure1"))
            End If
            If lireINI("heuresjournaliere", ComboBox8.Text & personne & "_heure2") <> "" Then
                ' h1 and h2 bound the first window of the counting test below.
                h2 = TimeSpan.Parse(lireINI("heuresjournaliere", ComboBox8.Text & personne & "_heure2"))
            End If
            If lireINI("heuresjournaliere", ComboBox8.Text & personne & "_heure3") <> "" Then
                ' h3 and h4 bound the second window. h4 also marks the end of the morning for the
                ' half-day checks on the next tick.
                h3 = TimeSpan.Parse(lireINI("heuresjournaliere", ComboBox8.Text & personne & "_heure3"))
            End If
            If lireINI("heuresjournaliere", ComboBox8.Text & personne & "_heure4") <> "" Then
                h4 = TimeSpan.Parse(lireINI("heuresjournaliere", ComboBox8.Text & personne & "_heure4"))
            End If
            If lireINI("heuresjournaliere", ComboBox8.Text & personne & "_heure5") <> "" Then
                ' h5 opens the third window and also marks the start of the afternoon for the
                ' half-day checks.
                h5 = TimeSpan.Parse(lireINI("heuresjournaliere", ComboBox8.Text & personne & "_heure5"))
            End If
            If lireINI("heuresjournaliere", ComboBox8.Text & personne & "_heure6") <> "" Then
                h6 = TimeSpan.Parse(lireINI("heuresjournaliere", ComboBox8.Text & personne & "_heure6"))
            End If
            If lireINI("heuresjournaliere", ComboBox8.Text & personne & "_heure7") <> "" Then
                ' h7 and h8 bound the fourth and last window. A time after h8 falls in no window,
                ' so nothing is counted then.
                h7 = TimeSpan.Parse(lireINI("heuresjournaliere", ComboBox8.Text & personne & "_heure7"))
            End If
            If lireINI("heuresjournaliere", ComboBox8.Text & personne & "_heure8") <> "" Then
                h8 = TimeSpan.Parse(lireINI("heuresjournaliere", ComboBox8.Text & personne & "_heure8"))
            End If
        End If
        ' The key joins ComboBox8, ComboBox2 and ComboBox1 with no separator. Only "vrai" lets the
        ' counter advance; "faux" selects the Label3 branches below.
        Dim bouton_stop = lireINI("boutonstop", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text)

        ' And binds tighter than Or, so this tests four windows: h1 to h2, h3 to h4, h5 to h6 and
        ' h7 to h8, each inclusive at both ends. Time counts only inside a window, on a day not in
        ' ComboBox4, in an allowed half-day, and with the flag at "vrai". Parsing the HH:mm:ss
        ' text keeps only the time of day.
        If (TimeSpan.Parse(DateTime.Now.ToString("HH:mm:ss")) >= h1 _
         And TimeSpan.Parse(DateTime.Now.ToString("HH:mm:ss")) <= h2 _
         Or TimeSpan.Parse(DateTime.Now.ToString("HH:mm:ss")) >= h3 _
         And TimeSpan.Parse(DateTime.Now.ToString("HH:mm:ss")) <= h4 _
         Or TimeSpan.Parse(DateTime.Now.ToString("HH:mm:ss")) >= h5 _
         And TimeSpan.Parse(DateTime.Now.ToString("HH:mm:ss")) <= h6 _
         Or TimeSpan.Parse(DateTime.Now.ToString("HH:mm:ss")) >= h7 _
         And TimeSpan.Parse(DateTime.Now.ToString("HH:mm:ss")) <= h8) _
         And jourFerie = 0 And demiJourneeTravaillee = 1 And bouton_stop = "vrai" Then

            ' This block runs on every tick that passed the outer test, because that test already
            ' required this same value.
            If bouton_stop = "vrai" Then
                ' One tick adds one second. Seconds roll into minutes at 60, minutes into hours at
                ' 60, hours into days at 24, and days into mois2 at 10000, and each rollover
                ' clears the fields below it.
                sec2 += 1
                ' sec2 is reset as soon as it reaches 60, so it shows 0 to 59. Example: 00h 00m
                ' 59s plus one tick shows 00h 01m 00s.
                If sec2 = 60 Then
                    sec2 = 0
                    If Not sec2 = 0 Then
                        sec2 = 0
                    End If
                    min2 += 1
                End If
                If min2 = 60 Then
                    min2 = 0
                    If Not min2 = 0 Then
                        min2 = 0
                    End If
                    hr2 += 1
                End If
                ' hr2 rolls over at 24, so between rollovers the display shows hours 0 to 23. This
                ' rollover also clears min2 and sec2.
                If hr2 = 24 Then
                    hr2 = 0
                    If Not hr2 = 0 Then
                        hr2 = 0
                    End If
                    min2 = 0
                    If Not min2 = 0 Then
                        min2 = 0
                    End If
                    sec2 = 0
                    If Not sec2 = 0 Then
                        sec2 = 0
                    End If
                    j2 += 1
                End If
                ' j2 is printed with at least three digits, and up to 9999 days fit before this
                ' rollover moves the count into mois2.
                If j2 = 10000 Then
                    j2 = 0
                    If Not j2 = 0 Then
                        j2 = 0
                    End If
                    hr2 = 0
                    If Not hr2 = 0 Then
                        hr2 = 0
                    End If
                    min2 = 0
                    If Not min2 = 0 Then
                        min2 = 0
                    End If
                    sec2 = 0
                    If Not sec2 = 0 Then
                        sec2 = 0
                    End If
                    ' Here mois2 counts each 10000 days of j2. The rebuild below derives it
                    ' instead as Int(temps / 60^5).
                    mois2 += 1
                End If
                ' Example: j2 = 5, hr2 = 3, min2 = 4 and sec2 = 9 give "005j 03h 04m 09s", the
                ' same layout as the zero text set at load.
                TextBox10.Text = String.Format("{0:000}j {1:00}h {2:00}m {3:00}s", j2, hr2, min2, sec2)
                ' The increment above counts one second per tick, so this interval sets the
                ' counting speed.
                Timer1.Interval = 1000
            End If

            ' If the value is still "vrai", the fields incremented above are replaced below by
            ' values rebuilt from result1jour. TextBox10 then ends the tick showing that total,
            ' not the incremented one.
            bouton_stop = lireINI("boutonstop", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text)

            If bouton_stop = "vrai" Then
                ' The conversion below reads result1jour after this call returns.
                temps1jour()
                Dim texteResultat As String = result1jour.ToString
                Dim t1 As String
                Dim jours As Single
                Dim heures As Single
                Dim minutes As Single
                Dim secondes As Single

                ' result1jour.ToString has the form [d.]hh:mm:ss. Lengths 10 to 13 mean 1 to 4 day
                ' digits, and hours, minutes and seconds then sit at fixed offsets from the end
                ' (-8, -5, -2). Under one day the text is hh:mm:ss, 8 characters, and falls
                ' through to TotalSeconds. That equals the packed value because the day digit is
                ' zero.
                If Len(texteResultat) = 10 Then
                    ' Example: "2.03:04:05" has length 10, so t1 is "2" and jours is 2 × 216000 =
                    ' 432000.
                    t1 = texteResultat.Substring(texteResultat.Length - 10, 1)
                    ' t1 is a String. Multiplying converts it to a number implicitly, so a
                    ' non-numeric field raises InvalidCastException.
                    jours = t1 * 60 * 60 * 60
                    ' For the same text, offset Length - 8 is index 2. The two characters there
                    ' are "03", which gives heures = 10800.
                    t1 = texteResultat.Substring(texteResultat.Length - 8, 2)
                    heures = t1 * 60 * 60
                    t1 = texteResultat.Substring(texteResultat.Length - 5, 2)
                    ' Offset Length - 5 picks "04", which gives 240, and Length - 2 below picks
                    ' "05".
                    minutes = t1 * 60
                    t1 = texteResultat.Substring(texteResultat.Length - 2, 2)
                    secondes = t1
                    temps = jours + heures + minutes + secondes
                Else
                    If Len(texteResultat) = 11 Then
                        ' Example: "12.03:04:05" has length 11, so t1 is "12" and jours is
                        ' 2,592,000.
                        t1 = texteResultat.Substring(texteResultat.Length - 11, 2)
                        jours = t1 * 60 * 60 * 60
                        t1 = texteResultat.Substring(texteResultat.Length - 8, 2)
                        heures = t1 * 60 * 60
                        t1 = texteResultat.Substring(texteResultat.Length - 5, 2)
                        minutes = t1 * 60
                        t1 = texteResultat.Substring(texteResultat.Length - 2, 2)
                        secondes = t1
                        temps = jours + heures + minutes + secondes
                    Else
                        If Len(texteResultat) = 12 Then
                            ' Example: "123.04:05:06" has length 12, so t1 is "123" and jours is
                            ' 26,568,000.
                            t1 = texteResultat.Substring(texteResultat.Length - 12, 3)
                            jours = t1 * 60 * 60 * 60
                            t1 = texteResultat.Substring(texteResultat.Length - 8, 2)
                            heures = t1 * 60 * 60
                            t1 = texteResultat.Substring(texteResultat.Length - 5, 2)
                            minutes = t1 * 60
                            t1 = texteResultat.Substring(texteResultat.Length - 2, 2)
                            secondes = t1
                            temps = jours + heures + minutes + secondes
                        Else
                            If Len(texteResultat) = 13 Then
                                ' Four day digits, up to 9999 days, is the longest form this chain
                                ' splits by hand.
                                t1 = texteResultat.Substring(texteResultat.Length - 13, 4)
                                jours = t1 * 60 * 60 * 60
                                t1 = texteResultat.Substring(texteResultat.Length - 8, 2)
                                heures = t1 * 60 * 60
                                t1 = texteResultat.Substring(texteResultat.Length - 5, 2)
                                minutes = t1 * 60
                                t1 = texteResultat.Substring(texteResultat.Length - 2, 2)
                                secondes = t1
                                temps = jours + heures + minutes + secondes
                            Else
                                ' Under a day, for example "03:04:05", TotalSeconds is 11045,
                                ' which is also 3 × 3600 + 4 × 60 + 5 in the packed layout.
                                temps = result1jour.TotalSeconds
                            End If
                        End If
                    End If
                End If

                ' temps packs the fields as base-60 digits: seconds count 1, minutes 60, hours
                ' 3600 and days 216000 (60 cubed), which is why the day field is multiplied by 60
                ' three times. The divisor 60^5 is 777,600,000, which still fits an Integer
                ' constant. One more factor of 60 would overflow it. Worked example: 2.03:04:05
                ' packs to 432000 + 10800 + 240 + 5 = 443045, and the lines below recover 2 days,
                ' 3 h, 4 m and 5 s.
                mois2 = Int(temps / (60 * 60 * 60 * 60 * 60))
                ' Dividing by 60^5 and subtracting mois2 keeps only the fraction. Multiplying by
                ' 60, removing the Int, then multiplying by 60 again gives the total days modulo
                ' 60. For 443045 this is 443045 / 216000 = 2.0511, so j2 is 2.
                j2 = Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60)
                ' j22 gets the same day count modulo 60, and the threshold tests below never raise
                ' it.
                j22 = Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60)
                ' Int(temps / 216000) is the day count. Each threshold adds back one block of 60
                ' days that the fraction above drops. The tests must stay in ascending order,
                ' because the last true test sets j2. Example: 130 days gives a base of 10, and
                ' the 120 test adds 120 to make 130.
                If Int(temps / (60 * 60 * 60 * 60 * 60) * 60 * 60) >= 60 Then
                    j2 = Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60) + 60
                End If
                If Int(temps / (60 * 60 * 60 * 60 * 60) * 60 * 60) >= 120 Then
                    j2 = Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60) + 120
                End If
                If Int(temps / (60 * 60 * 60 * 60 * 60) * 60 * 60) >= 180 Then
                    j2 = Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60) + 180
                End If
                If Int(temps / (60 * 60 * 60 * 60 * 60) * 60 * 60) >= 240 Then
                    j2 = Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60) + 240
                End If
                If Int(temps / (60 * 60 * 60 * 60 * 60) * 60 * 60) >= 300 Then
                    j2 = Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60) + 300
                End If
                If Int(temps / (60 * 60 * 60 * 60 * 60) * 60 * 60) >= 360 Then
                    ' The thresholds stop at 360, so j2 stays below 420 however large the day
                    ' count grows.
                    j2 = Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60) + 360
                End If
                ' j22 keeps the day count before the 60-day blocks were added. This expression
                ' subtracts it from that same fractional form, so using j2 here would mix the two.
                ' What remains, times 60, is the hour digit.
                hr2 = Int((((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60 - j22) * 60)
                ' For 443045 the part left after 2 days is 11045 s. The inner value is 3.0681
                ' hours; removing hr2 = 3 leaves 0.0681, times 60 gives 4.083, so min2 is 4.
                min2 = Int(((((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60 - Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60)) * 60 - hr2) * 60)
                ' The seconds repeat the same steps one level down. 4.083 minutes less min2 = 4
                ' leaves 0.0833, and times 60 gives 5.
                sec2 = Int(Int((((((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60 - Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60)) * 60 - Int((((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60 - Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60)) * 60)) * 60 - min2) * 60))

                ' Int rounds toward negative infinity, so a result just below zero comes out as
                ' -1. This maps that case to 0.
                If sec2 = -1 Then
                    sec2 = 0
                End If
                ' TextBox8 shows the packed value, not elapsed seconds. 2.03:04:05 shows 443045,
                ' while the same span holds 183845 real seconds; under one day the two agree.
                TextBox8.Text = temps.ToString
                ' TextBox10 receives the rebuilt fields in the same layout as the counting display
                ' above.
                TextBox10.Text = String.Format("{0:000}j {1:00}h {2:00}m {3:00}s", j2, hr2, min2, sec2)
            Else
                ' With the flag at "faux", the total comes from Label3 instead of result1jour,
                ' provided TextBox3 holds text.
                If bouton_stop = "faux" And TextBox3.Text <> "" Then
                    ' The total below is taken from Label3, and result1jour is not read in this
                    ' branch.
                    temps1jour()
                    Dim texteTotal, t1 As String
                    Dim jours As Single
                    Dim heures As Single
                    Dim minutes As Single
                    Dim secondes As Single
                    ' Label3 is filled at load from the "htot1" key, or set to "00:00:00" when
                    ' that key is empty.
                    texteTotal = Label3.Text

                    ' Label3.Text is split the same way as result1jour above, so it must use the
                    ' same [d.]hh:mm:ss layout.
                    If Len(texteTotal) = 10 Then
                        ' Example: a Label3 of "1.00:00:00" gives jours = 216000 and temps =
                        ' 216000, which displays as 001j 00h 00m 00s.
                        t1 = texteTotal.Substring(texteTotal.Length - 10, 1)
                        jours = t1 * 60 * 60 * 60
                        t1 = texteTotal.Substring(texteTotal.Length - 8, 2)
                        heures = t1 * 60 * 60
                        t1 = texteTotal.Substring(texteTotal.Length - 5, 2)
                        minutes = t1 * 60
                        t1 = texteTotal.Substring(texteTotal.Length - 2, 2)
                        secondes = t1
                        temps = jours + heures + minutes + secondes
                    Else
                        If Len(texteTotal) = 11 Then
                            t1 = texteTotal.Substring(texteTotal.Length - 11, 2)
                            jours = t1 * 60 * 60 * 60
                            t1 = texteTotal.Substring(texteTotal.Length - 8, 2)
                            heures = t1 * 60 * 60
                            t1 = texteTotal.Substring(texteTotal.Length - 5, 2)
                            minutes = t1 * 60
                            t1 = texteTotal.Substring(texteTotal.Length - 2, 2)
                            secondes = t1
                            temps = jours + heures + minutes + secondes
                        Else
                            If Len(texteTotal) = 12 Then
                                t1 = texteTotal.Substring(texteTotal.Length - 12, 3)
                                jours = t1 * 60 * 60 * 60
                                t1 = texteTotal.Substring(texteTotal.Length - 8, 2)
                                heures = t1 * 60 * 60
                                t1 = texteTotal.Substring(texteTotal.Length - 5, 2)
                                minutes = t1 * 60
                                t1 = texteTotal.Substring(texteTotal.Length - 2, 2)
                                secondes = t1
                                temps = jours + heures + minutes + secondes
                            Else
                                ' The load default "00:00:00" is 8 characters long, so it fails
                                ' every length test and is parsed to 0 below.
                                If Len(texteTotal) = 13 Then
                                    t1 = texteTotal.Substring(texteTotal.Length - 13, 4)
                                    jours = t1 * 60 * 60 * 60
                                    t1 = texteTotal.Substring(texteTotal.Length - 8, 2)
                                    heures = t1 * 60 * 60
                                    t1 = texteTotal.Substring(texteTotal.Length - 5, 2)
                                    minutes = t1 * 60
                                    t1 = texteTotal.Substring(texteTotal.Length - 2, 2)
                                    secondes = t1
                                    temps = jours + heures + minutes + secondes
                                Else
                                    ' Label3.Text must parse as a TimeSpan whenever its length is
                                    ' outside 10 to 13.
                                    temps = TimeSpan.Parse(Label3.Text).TotalSeconds
                                End If
                            End If
                        End If
                    End If

                    ' Same base-60 decomposition as in the counting branch.
                    mois2 = Int(temps / (60 * 60 * 60 * 60 * 60))
                    j2 = Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60)
                    j22 = Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60)
                    If Int(temps / (60 * 60 * 60 * 60 * 60) * 60 * 60) >= 60 Then
                        j2 = Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60) + 60
                    End If
                    If Int(temps / (60 * 60 * 60 * 60 * 60) * 60 * 60) >= 120 Then
                        j2 = Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60) + 120
                    End If
                    If Int(temps / (60 * 60 * 60 * 60 * 60) * 60 * 60) >= 180 Then
                        j2 = Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60) + 180
                    End If
                    If Int(temps / (60 * 60 * 60 * 60 * 60) * 60 * 60) >= 240 Then
                        j2 = Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60) + 240
                    End If
                    If Int(temps / (60 * 60 * 60 * 60 * 60) * 60 * 60) >= 300 Then
                        j2 = Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60) + 300
                    End If
                    If Int(temps / (60 * 60 * 60 * 60 * 60) * 60 * 60) >= 360 Then
                        j2 = Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60) + 360
                    End If
                    hr2 = Int((((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60 - j22) * 60)
                    min2 = Int(((((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60 - Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60)) * 60 - hr2) * 60)
                    sec2 = Int(Int((((((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60 - Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60)) * 60 - Int((((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60 - Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60)) * 60)) * 60 - min2) * 60))

                    If sec2 = -1 Then
                        sec2 = 0
                    End If
                    TextBox8.Text = temps.ToString
                    TextBox10.Text = String.Format("{0:000}j {1:00}h {2:00}m {3:00}s", j2, hr2, min2, sec2)
                Else
                    ' Reached when the flag is neither "vrai" nor "faux", or is "faux" with
                    ' TextBox3 empty. A non-empty Label3 then leaves TextBox8 and TextBox10 as the
                    ' last tick left them.
                    If Label3.Text = "" Then
                        ' An empty Label3 shows a zero total; with temps at 0, every field below
                        ' comes out 0.
                        temps = TimeSpan.Parse("00:00:00").TotalSeconds
                        mois2 = Int(temps / (60 * 60 * 60 * 60 * 60))
                        j2 = Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60)
                        j22 = Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60)
                        If Int(temps / (60 * 60 * 60 * 60 * 60) * 60 * 60) >= 60 Then
                            j2 = Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60) + 60
                        End If
                        If Int(temps / (60 * 60 * 60 * 60 * 60) * 60 * 60) >= 120 Then
                            j2 = Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60) + 120
                        End If
                        If Int(temps / (60 * 60 * 60 * 60 * 60) * 60 * 60) >= 180 Then
                            j2 = Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60) + 180
                        End If
                        If Int(temps / (60 * 60 * 60 * 60 * 60) * 60 * 60) >= 240 Then
                            j2 = Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60) + 240
                        End If
                        If Int(temps / (60 * 60 * 60 * 60 * 60) * 60 * 60) >= 300 Then
                            j2 = Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60) + 300
                        End If
                        If Int(temps / (60 * 60 * 60 * 60 * 60) * 60 * 60) >= 360 Then
                            j2 = Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60) + 360
                        End If
                        hr2 = Int((((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60 - j22) * 60)
                        min2 = Int(((((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60 - Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60)) * 60 - hr2) * 60)
                        sec2 = Int(Int((((((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60 - Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60)) * 60 - Int((((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60 - Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60)) * 60)) * 60 - min2) * 60))

                        If sec2 = -1 Then
                            sec2 = 0
                        End If
                        TextBox8.Text = temps.ToString
                        TextBox10.Text = String.Format("{0:000}j {1:00}h {2:00}m {3:00}s", j2, hr2, min2, sec2)
                    End If
                End If
            End If
        Else

            ' Outside counting time the total is still redisplayed through the same branches as
            ' above, but the counters do not advance.
            bouton_stop = lireINI("boutonstop", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text)

            ' This branch covers the case where the flag is "vrai" but the clock is outside every
            ' window, on a listed day off, or in a blocked half-day. The total is still rebuilt
            ' from result1jour here.
            If bouton_stop = "vrai" Then
                temps1jour()
                Dim texteResultat As String = result1jour.ToString
                Dim t1 As String
                Dim jours As Single
                Dim heures As Single
                Dim minutes As Single
                Dim secondes As Single

                If Len(texteResultat) = 10 Then
                    t1 = texteResultat.Substring(texteResultat.Length - 10, 1)
                    ' These are the same offsets as in the counting branch. For example,
                    ' "1.00:00:00" packs to 216000.
                    jours = t1 * 60 * 60 * 60
                    t1 = texteResultat.Substring(texteResultat.Length - 8, 2)
                    heures = t1 * 60 * 60
                    t1 = texteResultat.Substring(texteResultat.Length - 5, 2)
                    minutes = t1 * 60
                    t1 = texteResultat.Substring(texteResultat.Length - 2, 2)
                    secondes = t1
                    temps = jours + heures + minutes + secondes
                Else
                    If Len(texteResultat) = 11 Then
                        t1 = texteResultat.Substring(texteResultat.Length - 11, 2)
                        jours = t1 * 60 * 60 * 60
                        t1 = texteResultat.Substring(texteResultat.Length - 8, 2)
                        heures = t1 * 60 * 60
                        t1 = texteResultat.Substring(texteResultat.Length - 5, 2)
                        minutes = t1 * 60
                        t1 = texteResultat.Substring(texteResultat.Length - 2, 2)
                        secondes = t1
                        temps = jours + heures + minutes + secondes
                    Else
                        If Len(texteResultat) = 12 Then
                            t1 = texteResultat.Substring(texteResultat.Length - 12, 3)
                            jours = t1 * 60 * 60 * 60
                            t1 = texteResultat.Substring(texteResultat.Length - 8, 2)
                            heures = t1 * 60 * 60
                            t1 = texteResultat.Substring(texteResultat.Length - 5, 2)
                            minutes = t1 * 60
                            t1 = texteResultat.Substring(texteResultat.Length - 2, 2)
                            secondes = t1
                            temps = jours + heures + minutes + secondes
                        Else
                            If Len(texteResultat) = 13 Then
                                t1 = texteResultat.Substring(texteResultat.Length - 13, 4)
                                jours = t1 * 60 * 60 * 60
                                t1 = texteResultat.Substring(texteResultat.Length - 8, 2)
                                heures = t1 * 60 * 60
                                t1 = texteResultat.Substring(texteResultat.Length - 5, 2)
                                minutes = t1 * 60
                                t1 = texteResultat.Substring(texteResultat.Length - 2, 2)
                                secondes = t1
                                temps = jours + heures + minutes + secondes
                            Else
                                temps = result1jour.TotalSeconds
                            End If
                        End If
                    End If
                End If

                ' Same base-60 decomposition as in the counting branch.
                mois2 = Int(temps / (60 * 60 * 60 * 60 * 60))
                ' With the flag at "vrai", this gives the same display as the counting branch, so
                ' the shown total does not jump when a window opens or closes.
                j2 = Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60)
                j22 = Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60)
                If Int(temps / (60 * 60 * 60 * 60 * 60) * 60 * 60) >= 60 Then
                    j2 = Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60) + 60
                End If
                If Int(temps / (60 * 60 * 60 * 60 * 60) * 60 * 60) >= 120 Then
                    j2 = Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60) + 120
                End If
                If Int(temps / (60 * 60 * 60 * 60 * 60) * 60 * 60) >= 180 Then
                    j2 = Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60) + 180
                End If
                If Int(temps / (60 * 60 * 60 * 60 * 60) * 60 * 60) >= 240 Then
                    j2 = Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60) + 240
                End If
                If Int(temps / (60 * 60 * 60 * 60 * 60) * 60 * 60) >= 300 Then
                    j2 = Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60) + 300
                End If
                If Int(temps / (60 * 60 * 60 * 60 * 60) * 60 * 60) >= 360 Then
                    j2 = Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60) + 360
                End If
                hr2 = Int((((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60 - j22) * 60)
                min2 = Int(((((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60 - Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60)) * 60 - hr2) * 60)
                sec2 = Int(Int((((((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60 - Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60)) * 60 - Int((((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60 - Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60)) * 60)) * 60 - min2) * 60))

                If sec2 = -1 Then
                    sec2 = 0
                End If
                ' The display keeps following result1jour outside the windows, while sec2 and the
                ' other fields are never incremented on this path.
                TextBox8.Text = temps.ToString
                TextBox10.Text = String.Format("{0:000}j {1:00}h {2:00}m {3:00}s", j2, hr2, min2, sec2)

            Else
                ' This is the same "faux" test as in the counting branch. TextBox3 is filled at
                ' load from "dated1", or from today's date when that key is empty.
                If bouton_stop = "faux" And TextBox3.Text <> "" Then
                    temps1jour()
                    Dim texteTotal, t1 As String
                    Dim jours As Single
                    Dim heures As Single
                    Dim minutes As Single
                    Dim secondes As Single
                    ' The text tested is TextBox3, but the total is read from Label3. At load the
                    ' two come from different keys, "dated1" and "htot1".
                    texteTotal = Label3.Text

                    If Len(texteTotal) = 10 Then
                        t1 = texteTotal.Substring(texteTotal.Length - 10, 1)
                        jours = t1 * 60 * 60 * 60
                        t1 = texteTotal.Substring(texteTotal.Length - 8, 2)
                        heures = t1 * 60 * 60
                        t1 = texteTotal.Substring(texteTotal.Length - 5, 2)
                        minutes = t1 * 60
                        t1 = texteTotal.Substring(texteTotal.Length - 2, 2)
                        secondes = t1
                        temps = jours + heures + minutes + secondes
                    Else
                        If Len(texteTotal) = 11 Then
                            t1 = texteTotal.Substring(texteTotal.Length - 11, 2)
                            jours = t1 * 60 * 60 * 60
                            t1 = texteTotal.Substring(texteTotal.Length - 8, 2)
                            heures = t1 * 60 * 60
                            t1 = texteTotal.Substring(texteTotal.Length - 5, 2)
                            minutes = t1 * 60
                            t1 = texteTotal.Substring(texteTotal.Length - 2, 2)
                            secondes = t1
                            temps = jours + heures + minutes + secondes
                        Else
                            If Len(texteTotal) = 12 Then
                                t1 = texteTotal.Substring(texteTotal.Length - 12, 3)
                                jours = t1 * 60 * 60 * 60
                                t1 = texteTotal.Substring(texteTotal.Length - 8, 2)
                                heures = t1 * 60 * 60
                                t1 = texteTotal.Substring(texteTotal.Length - 5, 2)
                                minutes = t1 * 60
                                t1 = texteTotal.Substring(texteTotal.Length - 2, 2)
                                secondes = t1
                                temps = jours + heures + minutes + secondes
                            Else
                                If Len(texteTotal) = 13 Then
                                    t1 = texteTotal.Substring(texteTotal.Length - 13, 4)
                                    jours = t1 * 60 * 60 * 60
                                    t1 = texteTotal.Substring(texteTotal.Length - 8, 2)
                                    heures = t1 * 60 * 60
                                    t1 = texteTotal.Substring(texteTotal.Length - 5, 2)
                                    minutes = t1 * 60
                                    t1 = texteTotal.Substring(texteTotal.Length - 2, 2)
                                    secondes = t1
                                    temps = jours + heures + minutes + secondes
                                Else
                                    ' An empty label leaves temps at its value from the last tick.
                                    If Label3.Text <> "" Then
                                        temps = TimeSpan.Parse(Label3.Text).TotalSeconds
                                    End If
                                End If
                            End If
                        End If
                    End If

                    ' Same base-60 decomposition as in the counting branch.
                    mois2 = Int(temps / (60 * 60 * 60 * 60 * 60))

                    j2 = Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60)
                    j22 = Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60)
                    If Int(temps / (60 * 60 * 60 * 60 * 60) * 60 * 60) >= 60 Then
                        j2 = Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60) + 60
                    End If
                    If Int(temps / (60 * 60 * 60 * 60 * 60) * 60 * 60) >= 120 Then
                        j2 = Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60) + 120
                    End If
                    If Int(temps / (60 * 60 * 60 * 60 * 60) * 60 * 60) >= 180 Then
                        j2 = Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60) + 180
                    End If
                    If Int(temps / (60 * 60 * 60 * 60 * 60) * 60 * 60) >= 240 Then
                        j2 = Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60) + 240
                    End If
                    If Int(temps / (60 * 60 * 60 * 60 * 60) * 60 * 60) >= 300 Then
                        j2 = Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60) + 300
                    End If
                    If Int(temps / (60 * 60 * 60 * 60 * 60) * 60 * 60) >= 360 Then
                        j2 = Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60) + 360
                    End If
                    hr2 = Int((((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60 - j22) * 60)
                    min2 = Int(((((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60 - Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60)) * 60 - hr2) * 60)
                    sec2 = Int(Int((((((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60 - Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60)) * 60 - Int((((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60 - Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60)) * 60)) * 60 - min2) * 60))

                    If sec2 = -1 Then
                        sec2 = 0
                    End If
                    TextBox8.Text = temps.ToString
                    TextBox10.Text = String.Format("{0:000}j {1:00}h {2:00}m {3:00}s", j2, hr2, min2, sec2)

                Else
                    If Label3.Text = "" Then
                        temps = TimeSpan.Parse("00:00:00").TotalSeconds
                        mois2 = Int(temps / (60 * 60 * 60 * 60 * 60))
                        j2 = Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60)
                        j22 = Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60)
                        If Int(temps / (60 * 60 * 60 * 60 * 60) * 60 * 60) >= 60 Then
                            j2 = Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60) + 60
                        End If
                        If Int(temps / (60 * 60 * 60 * 60 * 60) * 60 * 60) >= 120 Then
                            j2 = Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60) + 120
                        End If
                        If Int(temps / (60 * 60 * 60 * 60 * 60) * 60 * 60) >= 180 Then
                            j2 = Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60) + 180
                        End If
                        If Int(temps / (60 * 60 * 60 * 60 * 60) * 60 * 60) >= 240 Then
                            j2 = Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60) + 240
                        End If
                        If Int(temps / (60 * 60 * 60 * 60 * 60) * 60 * 60) >= 300 Then
                            j2 = Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60) + 300
                        End If
                        If Int(temps / (60 * 60 * 60 * 60 * 60) * 60 * 60) >= 360 Then
                            j2 = Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60) + 360
                        End If
                        hr2 = Int((((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60 - j22) * 60)
                        min2 = Int(((((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60 - Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60)) * 60 - hr2) * 60)
                        sec2 = Int(Int((((((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60 - Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60)) * 60 - Int((((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60 - Int(((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60 - Int((temps / (60 * 60 * 60 * 60 * 60) - mois2) * 60)) * 60)) * 60)) * 60 - min2) * 60))

                        If sec2 = -1 Then
                            sec2 = 0
                        End If
                        TextBox8.Text = temps.ToString
                        TextBox10.Text = String.Format("{0:000}j {1:00}h {2:00}m {3:00}s", j2, hr2, min2, sec2)

                    End If
                End If
            End If
            ' This runs only when the tick did not count. The same clearing also runs at the start
            ' of every tick.
            If TextBox13.Text = "" Then
                TextBox14.Text = ""
            End If
        End If

        ' heure is called on every tick, after the display update and before the grade.
        heure()
        ' The expected duration must be exactly 12 characters, as in ddd.hh:mm:ss, and not the
        ' zero duration. This keeps secondesPrescrites from being zero in the division below.
        If Label3.Text <> "" And TextBox13.Text <> "" And Len(TextBox13.Text) = 12 And TextBox13.Text <> "000.00:00:00" Then
            ' bareme is the divisor applied to the overrun percentage. Because "/" is floating
            ' division, the mark below keeps its fraction even though bareme is an Integer.
            Dim bareme As Integer
            ' bareme sets how steeply an overrun lowers the mark. The overrun percentage is
            ' divided by 155 or by 120, so 155 is the milder scale.
            If RadioButton1.Checked Then
                bareme = 155
            Else
                ' Any state other than RadioButton1 checked uses 120, including when neither
                ' button is checked.
                bareme = 120
            End If
            ' The graded total comes from result1jour2 only when heuredecale is 0 and Button1
            ' reads "Stop individuel". Otherwise it comes from Label3, which must then parse as a
            ' TimeSpan.
            If heuredecale = 0 And Button1.Text = "Stop individuel" Then
                ' result1jour2 is used directly as a TimeSpan, with none of the length splitting
                ' applied above.
                heur1 = result1jour2
            Else
                ' Label3 holds TimeSpan text such as "2.03:04:05" here, so this gives the real
                ' span, not the packed value shown in TextBox8.
                heur1 = TimeSpan.Parse(Label3.Text)
            End If
            ' Example: "001.02:00:00" passes the 12-character test and parses to one day and two
            ' hours, which is 93600 seconds.
            heur2 = TimeSpan.Parse(TextBox13.Text)
            ' Assigning the Double TotalSeconds to an Integer rounds to the nearest whole second.
            Dim secondesFaites As Integer = heur1.TotalSeconds
            Dim secondesPrescrites As Integer = heur2.TotalSeconds
            ' depassement is negative when the work took less than expected. For example, 2400 s
            ' against 3000 s gives -600.
            Dim depassement As Integer = secondesFaites - secondesPrescrites
            ' "/" is floating division, and the overrun percentage is then rounded to an Integer.
            ' Example: 3600 s spent against 3000 s expected gives depassement = 600 and
            ' pourcentageDepassement = 20.
            Dim pourcentageDepassement As Integer = depassement / secondesPrescrites * 100
            ' Finishing on time or early earns the full mark from notemaxi.
            If depassement < 0 Or depassement = 0 Then
                ' notemaxi.Text is copied as text, so the mark reads exactly as the maximum was
                ' written at load.
                TextBox14.Text = notemaxi.Text
            Else
                ' The mark moves in steps of 0.5: divide by 5, round to one decimal, multiply
                ' back. Example with notemaxi 20, pourcentageDepassement 20 and the 155 scale:
                ' 20 - 20*20/155 = 17.42, divided by 5 is 3.48, which rounds to 3.5, and times 5
                ' gives 17.5. On the 120 scale the same overrun gives 16.5. notemaxi.Text must hold
                ' a number.
                TextBox14.Text = Math.Round(((notemaxi.Text - notemaxi.Text * pourcentageDepassement / bareme) / 5), 1) * 5
            End If
            ' This floor is tested on every pass, so a large overrun never shows a mark below 1.
            If Math.Round(((notemaxi.Text - notemaxi.Text * pourcentageDepassement / bareme) / 5), 1) * 5 <= 1 Then
                ' The floor reuses the mark formula. Example with notemaxi 20 and a 200 percent
                ' overrun on the 120 scale: 20 - 33.33 = -13.33; divided by 5 that is -2.67, which
                ' rounds to -2.7, and times 5 gives -13.5, so the mark becomes 1. Math.Round with
                ' no mode rounds exact midpoints to the even digit.
                TextBox14.Text = 1
            End If
            If TextBox13.Text = "" Then
                TextBox14.Text = ""
            End If
            If Label3.Text = "" Then
                TextBox14.Text = 6
            End If
            ' TextBox16 shows the graded duration as TimeSpan text, so the duration the mark was
            ' based on can be seen.
            TextBox16.Text = heur1.ToString
            ' TextBox11 shows heuredecale, the value that chose between result1jour2 and Label3
            ' for the graded total.
            TextBox11.Text = heuredecale
        End If
    End Sub

End Class
