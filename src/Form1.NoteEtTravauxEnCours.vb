' Grades a timed task against a target duration and lists work in progress. The two radio handlers
' share one grading computation: they compare the elapsed seconds in result1jour2 with the target
' typed in TextBox13, then write a note to TextBox14 scaled from notemaxi by a tolerance of 155 or
' 120. They also save the selected tolerance through ecrireINI. Button12 checks every pairing of
' ComboBox2 and ComboBox1 items for a "vrai" boutonstop entry and lists the matches in the
' travauxencours window. rafraichir turns either result1jour or Label3 into a seconds count on a
' scale where a day is 60 hours, then splits that count back into days, hours, minutes and seconds
' for TextBox10.
Imports Microsoft.Win32
Imports System.Security.Cryptography
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Recomputes the note when this button changes and stores the coefficient choice; its body
    ''' matches RadioButton1_CheckedChanged except for the two values it stores.
    ''' </summary>
    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        ' Only an 11-character target that reads as a duration, such as "01.02:03:04", is graded.
        ' Any other text leaves TextBox14 as it was, but the coefficient flags below are still saved.
        Dim cible As TimeSpan
        ' Once TryParse succeeds here, the second parse of the same text below cannot fail.
        If Not (TextBox13.Text = "") And Len(TextBox13.Text) = 11 AndAlso TimeSpan.TryParse(TextBox13.Text, cible) Then
            ' Label3 must hold text for a grade to be written, although its value takes no part in
            ' the computation.
            If Not (Label3.Text = "") And Not (TextBox13.Text = "") Then
                Dim temps1, poucentage1, val2, val3 As Single
                Dim bareme As Integer
                ' The tolerance comes from RadioButton1's state at the moment this handler runs,
                ' not from which button raised the event: 155 when RadioButton1 is checked,
                ' otherwise 120.
                If Me.RadioButton1.Checked Then
                    bareme = 155
                Else
                    bareme = 120
                End If
                ' The elapsed side of the comparison comes from result1jour2; val3 is the target
                ' in seconds.
                val2 = result1jour2.TotalSeconds
                val3 = TimeSpan.Parse(TextBox13.Text).TotalSeconds
                temps1 = val2 - val3
                ' Overrun as a percentage of the target: a target of 3600 s with 4320 s elapsed
                ' gives temps1 = 720 and poucentage1 = 20.
                poucentage1 = (temps1 / val3) * 100
                ' Finishing at or under the target earns the full note from notemaxi.
                If temps1 < 0 Or temps1 = 0 Then
                    TextBox14.Text = notemaxi.Text
                Else

                    ' Each percent of overrun removes notemaxi/bareme points. Dividing by 5,
                    ' rounding to one decimal and multiplying by 5 snaps the result to the nearest
                    ' half point. With notemaxi 20, a 20 % overrun and bareme 120: 20 - 3.33 =
                    ' 16.67, /5 = 3.33, which rounds to 3.3 and gives 16.5. With bareme 155 the
                    ' same overrun gives 17.5. notemaxi.Text is converted to a number implicitly,
                    ' so non-numeric text raises a conversion error.
                    TextBox14.Text = Math.Round((notemaxi.Text - ((notemaxi.Text * poucentage1) / bareme)) / 5, 1) * 5
                End If

            End If
        End If
        ' Both flags are written on every change, whether the button was checked or unchecked.
        ' They are keyed "coeff", the key Form1_Load reads back, and whichever of the two handlers
        ' runs last decides the stored pair.
        ecrireINI("coefficient155", "coeff", False)
        ecrireINI("coefficient120", "coeff", True)
    End Sub


    Private Sub TextBox13_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox13.TextChanged


    End Sub


    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        attention.Show()
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        ' Rebuilds the window's list from the stored flags on every click, clearing the earlier
        ' columns and rows first.
        travauxencours.Show()
        travauxencours.ListView1.View = View.Details
        travauxencours.ListView1.Columns.Clear()
        ' Each row holds the two combo item texts, in the same order as these column headers.
        travauxencours.ListView1.Columns.Add("Personne(s)", 300, HorizontalAlignment.Left)
        travauxencours.ListView1.Columns.Add("Travail(aux) en cours...", 300, HorizontalAlignment.Left)
        travauxencours.ListView1.Items.Clear()
        Dim boutonstopmodifier As Boolean
        boutonstopmodifier = False
        ' Every ComboBox2 item is paired with every ComboBox1 item, in this nesting order. The
        ' lookup key is ComboBox8's text followed by the two item texts, with no separator. A pair
        ' is listed only when lireINI returns exactly "vrai".
        For a = 0 To ComboBox2.Items.Count - 1
            For b = 0 To ComboBox1.Items.Count - 1
                If lireINI("boutonstop", ComboBox8.Text & ComboBox2.Items(a) & ComboBox1.Items(b)) = "vrai" Then
                    Dim itemTachesStop1 As New ListViewItem(New String() {ComboBox2.Items(a).ToString, ComboBox1.Items(b).ToString})
                    travauxencours.ListView1.Items.Add(itemTachesStop1)
                    boutonstopmodifier = True
                End If
            Next
        Next
        ' The snapshot is taken before the placeholder row is added, so ListeOriginale holds only
        ' real pairs and is empty when none were found. The items are cloned, so later changes to
        ' the ListView rows do not alter the snapshot.
        travauxencours.ListeOriginale = travauxencours.ListView1.Items.Cast(Of ListViewItem)().Select(Function(it) DirectCast(it.Clone(), ListViewItem)).ToList()
        ' When either combo box is empty or no pair is flagged, a single-column message row is
        ' shown instead.
        If boutonstopmodifier = False Then
            Dim itemTachesStop1 As New ListViewItem("Personne n'a un travail en cours")
            travauxencours.ListView1.Items.Add(itemTachesStop1)
        End If
    End Sub

    ''' <summary>
    ''' Refreshes TextBox8 and TextBox10 for the items currently selected in ComboBox2 and
    ''' ComboBox1. It returns no value and works through form fields: temps, mois2, j2, j22, hr2,
    ''' min2 and sec2.
    ''' </summary>
    Function rafraichir()
        Dim str_a As String
        Dim str_d As String
        Dim mois_4 As Single
        Dim mois As Single
        ' The boutonstop flag picks the source of the time: "vrai" reads result1jour, and "faux"
        ' reads Label3.
        str_a = lireINI("boutonstop", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text)
        If str_a = "vrai" Then

            ' temps1jour is called first, and result1jour is read right after it.
            temps1jour()

            Dim txt1a As String
            txt1a = result1jour.ToString
            Dim str_b1 As String
            ' TimeSpan text has the form "d.hh:mm:ss" with one to four day digits, so lengths 10
            ' to 13 differ only in the width of the day field at the front. Hours, minutes and
            ' seconds always sit 8, 5 and 2 characters from the end. Days are weighted 60*60*60 =
            ' 216000 seconds, a 60-hour day, which the split below undoes. Example: "1.02:03:04"
            ' gives 216000 + 7200 + 180 + 4 = 223384.
            If Len(txt1a) = 10 Then
                str_b1 = txt1a.Substring(txt1a.Length - 10, 1)
                Dim day_4 As Single
                day_4 = str_b1 * 60 * 60 * 60
                str_b1 = txt1a.Substring(txt1a.Length - 8, 2)
                Dim hr_4 As Single
                hr_4 = str_b1 * 60 * 60
                str_b1 = txt1a.Substring(txt1a.Length - 5, 2)
                Dim min_4 As Single
                min_4 = str_b1 * 60
                str_b1 = txt1a.Substring(txt1a.Length - 2, 2)
                Dim sec_4 As Single
                sec_4 = str_b1
                temps = day_4 + hr_4 + min_4 + sec_4
            ElseIf Len(txt1a) = 11 Then
                str_b1 = txt1a.Substring(txt1a.Length - 11, 2)
                Dim day_4 As Single
                day_4 = str_b1 * 60 * 60 * 60
                str_b1 = txt1a.Substring(txt1a.Length - 8, 2)
                Dim hr_4 As Single
                hr_4 = str_b1 * 60 * 60
                str_b1 = txt1a.Substring(txt1a.Length - 5, 2)
                Dim min_4 As Single
                min_4 = str_b1 * 60
                str_b1 = txt1a.Substring(txt1a.Length - 2, 2)
                Dim sec_4 As Single
                sec_4 = str_b1
                temps = day_4 + hr_4 + min_4 + sec_4
            ElseIf Len(txt1a) = 12 Then
                str_b1 = txt1a.Substring(txt1a.Length - 12, 3)
                Dim day_4 As Single
                day_4 = str_b1 * 60 * 60 * 60
                str_b1 = txt1a.Substring(txt1a.Length - 8, 2)
                Dim hr_4 As Single
                hr_4 = str_b1 * 60 * 60
                str_b1 = txt1a.Substring(txt1a.Length - 5, 2)
                Dim min_4 As Single
                min_4 = str_b1 * 60
                str_b1 = txt1a.Substring(txt1a.Length - 2, 2)
                Dim sec_4 As Single
                sec_4 = str_b1
                temps = mois_4 + day_4 + hr_4 + min_4 + sec_4
            ElseIf Len(txt1a) = 13 Then
                str_b1 = txt1a.Substring(txt1a.Length - 13, 4)
                Dim day_4 As Single
                day_4 = str_b1 * 60 * 60 * 60
                str_b1 = txt1a.Substring(txt1a.Length - 8, 2)
                Dim hr_4 As Single
                hr_4 = str_b1 * 60 * 60
                str_b1 = txt1a.Substring(txt1a.Length - 5, 2)
                Dim min_4 As Single
                min_4 = str_b1 * 60
                str_b1 = txt1a.Substring(txt1a.Length - 2, 2)
                Dim sec_4 As Single
                sec_4 = str_b1
                temps = mois_4 + day_4 + hr_4 + min_4 + sec_4
            Else
                ' Any other length, such as "hh:mm:ss" with no day part, falls back to the real
                ' TotalSeconds; below one day both scales agree.
                temps = result1jour.TotalSeconds
            End If
            ' 777600000 is 3600 units of 216000 seconds, so mois2 counts blocks of 3600 such days,
            ' and the expressions below work on the fraction left over.
            mois2 = Int(temps / 777600000)
            ' j22 is the day within the current 60-day group: the leftover fraction times 60
            ' counts 60-day groups, and the fractional part of that, times 60 and truncated, gives
            ' days.
            j2 = Int(((temps / 777600000 - mois2) * 60 - Int((temps / 777600000 - mois2) * 60)) * 60)
            j22 = Int(((temps / 777600000 - mois2) * 60 - Int((temps / 777600000 - mois2) * 60)) * 60)
            ' Int(temps / 777600000 * 3600) is the total number of 216000-second days. Each
            ' threshold of 60 it reaches adds another 60 to j2, so below 420 days j2 ends equal to
            ' that total. From 360 days on, only 360 is added.
            If Int(temps / 777600000 * 60 * 60) >= 60 Then
                j2 = Int(((temps / 777600000 - mois2) * 60 - Int((temps / 777600000 - mois2) * 60)) * 60) + 60
            End If
            If Int(temps / 777600000 * 60 * 60) >= 120 Then
                j2 = Int(((temps / 777600000 - mois2) * 60 - Int((temps / 777600000 - mois2) * 60)) * 60) + 120
            End If
            If Int(temps / 777600000 * 60 * 60) >= 180 Then
                j2 = Int(((temps / 777600000 - mois2) * 60 - Int((temps / 777600000 - mois2) * 60)) * 60) + 180
            End If
            If Int(temps / 777600000 * 60 * 60) >= 240 Then
                j2 = Int(((temps / 777600000 - mois2) * 60 - Int((temps / 777600000 - mois2) * 60)) * 60) + 240
            End If
            If Int(temps / 777600000 * 60 * 60) >= 300 Then
                j2 = Int(((temps / 777600000 - mois2) * 60 - Int((temps / 777600000 - mois2) * 60)) * 60) + 300
            End If
            If Int(temps / 777600000 * 60 * 60) >= 360 Then
                j2 = Int(((temps / 777600000 - mois2) * 60 - Int((temps / 777600000 - mois2) * 60)) * 60) + 360
            End If
            ' hr2 multiplies the fractional day left after j22 by 60, so hours run from 0 to 59 on
            ' this scale; min2 and sec2 repeat the same step on each remainder. For 223384 this
            ' yields 1 day, 2 h, 3 m and 4 s.
            hr2 = Int((((temps / 777600000 - mois2) * 60 - Int((temps / 777600000 - mois2) * 60)) * 60 - j22) * 60)
            min2 = Int(((((temps / 777600000 - mois2) * 60 - Int((temps / 777600000 - mois2) * 60)) * 60 - Int(((temps / 777600000 - mois2) * 60 - Int((temps / 777600000 - mois2) * 60)) * 60)) * 60 - hr2) * 60)
            sec2 = Int(Int((((((temps / 777600000 - mois2) * 60 - Int((temps / 777600000 - mois2) * 60)) * 60 - Int(((temps / 777600000 - mois2) * 60 - Int((temps / 777600000 - mois2) * 60)) * 60)) * 60 - Int((((temps / 777600000 - mois2) * 60 - Int((temps / 777600000 - mois2) * 60)) * 60 - Int(((temps / 777600000 - mois2) * 60 - Int((temps / 777600000 - mois2) * 60)) * 60)) * 60)) * 60 - min2) * 60))
            ' A floating residue just below zero in the last step truncates to -1, which is shown
            ' as 0.
            If sec2 = -1 Then
                sec2 = 0
            End If
            ' TextBox8 shows the raw scaled count and TextBox10 shows the split, for example "001j
            ' 02h 03m 04s".
            TextBox8.Text = temps.ToString
            TextBox10.Text = String.Format("{0:000}j {1:00}h {2:00}m {3:00}s", j2, hr2, min2, sec2)

        ElseIf str_a = "faux" And Not (TextBox3.Text = "") Then
            ' This branch also calls temps1jour, but it converts Label3 instead of result1jour,
            ' with the same slicing and weights.
            temps1jour()

            Dim txt As String
            txt = Label3.Text
            Dim str_b As String
            If Len(txt) = 10 Then
                str_b = txt.Substring(txt.Length - 10, 1)
                Dim day As Single
                day = str_b * 60 * 60 * 60
                str_b = txt.Substring(txt.Length - 8, 2)
                Dim hr As Single
                hr = str_b * 60 * 60
                str_b = txt.Substring(txt.Length - 5, 2)
                Dim min As Single
                min = str_b * 60
                str_b = txt.Substring(txt.Length - 2, 2)
                Dim sec As Single
                sec = str_b
                temps = day + hr + min + sec
            ElseIf Len(txt) = 11 Then
                str_b = txt.Substring(txt.Length - 11, 2)
                Dim day As Single
                day = str_b * 60 * 60 * 60
                str_b = txt.Substring(txt.Length - 8, 2)
                Dim hr As Single
                hr = str_b * 60 * 60
                str_b = txt.Substring(txt.Length - 5, 2)
                Dim min As Single
                min = str_b * 60
                str_b = txt.Substring(txt.Length - 2, 2)
                Dim sec As Single
                sec = str_b
                temps = day + hr + min + sec
            ElseIf Len(txt) = 12 Then
                str_b = txt.Substring(txt.Length - 12, 3)
                Dim day As Single
                day = str_b * 60 * 60 * 60
                str_b = txt.Substring(txt.Length - 8, 2)
                Dim hr As Single
                hr = str_b * 60 * 60
                str_b = txt.Substring(txt.Length - 5, 2)
                Dim min As Single
                min = str_b * 60
                str_b = txt.Substring(txt.Length - 2, 2)
                Dim sec As Single
                sec = str_b
                temps = mois + day + hr + min + sec
            ElseIf Len(txt) = 13 Then
                str_b = txt.Substring(txt.Length - 13, 4)
                Dim day As Single
                day = str_b * 60 * 60 * 60
                str_b = txt.Substring(txt.Length - 8, 2)
                Dim hr As Single
                hr = str_b * 60 * 60
                str_b = txt.Substring(txt.Length - 5, 2)
                Dim min As Single
                min = str_b * 60
                str_b = txt.Substring(txt.Length - 2, 2)
                Dim sec As Single
                sec = str_b
                temps = mois + day + hr + min + sec
            Else
                ' TimeSpan.Parse raises a FormatException for text it cannot read. That includes
                ' an empty Label3, which reaches this line when the flag is "faux" and TextBox3
                ' has text, because the empty-Label3 branch is tested only afterwards.
                temps = TimeSpan.Parse(Label3.Text).TotalSeconds
            End If
            mois2 = Int(temps / 777600000)
            j2 = Int(((temps / 777600000 - mois2) * 60 - Int((temps / 777600000 - mois2) * 60)) * 60)
            j22 = Int(((temps / 777600000 - mois2) * 60 - Int((temps / 777600000 - mois2) * 60)) * 60)
            If Int(temps / 777600000 * 60 * 60) >= 60 Then
                j2 = Int(((temps / 777600000 - mois2) * 60 - Int((temps / 777600000 - mois2) * 60)) * 60) + 60
            End If
            If Int(temps / 777600000 * 60 * 60) >= 120 Then
                j2 = Int(((temps / 777600000 - mois2) * 60 - Int((temps / 777600000 - mois2) * 60)) * 60) + 120
            End If
            If Int(temps / 777600000 * 60 * 60) >= 180 Then
                j2 = Int(((temps / 777600000 - mois2) * 60 - Int((temps / 777600000 - mois2) * 60)) * 60) + 180
            End If
            If Int(temps / 777600000 * 60 * 60) >= 240 Then
                j2 = Int(((temps / 777600000 - mois2) * 60 - Int((temps / 777600000 - mois2) * 60)) * 60) + 240
            End If
            If Int(temps / 777600000 * 60 * 60) >= 300 Then
                j2 = Int(((temps / 777600000 - mois2) * 60 - Int((temps / 777600000 - mois2) * 60)) * 60) + 300
            End If
            If Int(temps / 777600000 * 60 * 60) >= 360 Then
                j2 = Int(((temps / 777600000 - mois2) * 60 - Int((temps / 777600000 - mois2) * 60)) * 60) + 360
            End If
            hr2 = Int((((temps / 777600000 - mois2) * 60 - Int((temps / 777600000 - mois2) * 60)) * 60 - j22) * 60)
            min2 = Int(((((temps / 777600000 - mois2) * 60 - Int((temps / 777600000 - mois2) * 60)) * 60 - Int(((temps / 777600000 - mois2) * 60 - Int((temps / 777600000 - mois2) * 60)) * 60)) * 60 - hr2) * 60)
            sec2 = Int(Int((((((temps / 777600000 - mois2) * 60 - Int((temps / 777600000 - mois2) * 60)) * 60 - Int(((temps / 777600000 - mois2) * 60 - Int((temps / 777600000 - mois2) * 60)) * 60)) * 60 - Int((((temps / 777600000 - mois2) * 60 - Int((temps / 777600000 - mois2) * 60)) * 60 - Int(((temps / 777600000 - mois2) * 60 - Int((temps / 777600000 - mois2) * 60)) * 60)) * 60)) * 60 - min2) * 60))
            If sec2 = -1 Then
                sec2 = 0
            End If
            TextBox8.Text = temps.ToString
            TextBox10.Text = String.Format("{0:000}j {1:00}h {2:00}m {3:00}s", j2, hr2, min2, sec2)
        ElseIf Label3.Text = "" Then
            ' Reached only when neither earlier branch applied. temps becomes 0, so every field is
            ' zero and TextBox10 reads "000j 00h 00m 00s". When no branch applies at all, both
            ' text boxes keep their previous contents.
            temps = TimeSpan.Parse("00:00:00").TotalSeconds
            mois2 = Int(temps / 777600000)
            j2 = Int(((temps / 777600000 - mois2) * 60 - Int((temps / 777600000 - mois2) * 60)) * 60)
            j22 = Int(((temps / 777600000 - mois2) * 60 - Int((temps / 777600000 - mois2) * 60)) * 60)
            If Int(temps / 777600000 * 60 * 60) >= 60 Then
                j2 = Int(((temps / 777600000 - mois2) * 60 - Int((temps / 777600000 - mois2) * 60)) * 60) + 60
            End If
            If Int(temps / 777600000 * 60 * 60) >= 120 Then
                j2 = Int(((temps / 777600000 - mois2) * 60 - Int((temps / 777600000 - mois2) * 60)) * 60) + 120
            End If
            If Int(temps / 777600000 * 60 * 60) >= 180 Then
                j2 = Int(((temps / 777600000 - mois2) * 60 - Int((temps / 777600000 - mois2) * 60)) * 60) + 180
            End If
            If Int(temps / 777600000 * 60 * 60) >= 240 Then
                j2 = Int(((temps / 777600000 - mois2) * 60 - Int((temps / 777600000 - mois2) * 60)) * 60) + 240
            End If
            If Int(temps / 777600000 * 60 * 60) >= 300 Then
                j2 = Int(((temps / 777600000 - mois2) * 60 - Int((temps / 777600000 - mois2) * 60)) * 60) + 300
            End If
            If Int(temps / 777600000 * 60 * 60) >= 360 Then
                j2 = Int(((temps / 777600000 - mois2) * 60 - Int((temps / 777600000 - mois2) * 60)) * 60) + 360
            End If
            hr2 = Int((((temps / 777600000 - mois2) * 60 - Int((temps / 777600000 - mois2) * 60)) * 60 - j22) * 60)
            min2 = Int(((((temps / 777600000 - mois2) * 60 - Int((temps / 777600000 - mois2) * 60)) * 60 - Int(((temps / 777600000 - mois2) * 60 - Int((temps / 777600000 - mois2) * 60)) * 60)) * 60 - hr2) * 60)
            sec2 = Int(Int((((((temps / 777600000 - mois2) * 60 - Int((temps / 777600000 - mois2) * 60)) * 60 - Int(((temps / 777600000 - mois2) * 60 - Int((temps / 777600000 - mois2) * 60)) * 60)) * 60 - Int((((temps / 777600000 - mois2) * 60 - Int((temps / 777600000 - mois2) * 60)) * 60 - Int(((temps / 777600000 - mois2) * 60 - Int((temps / 777600000 - mois2) * 60)) * 60)) * 60)) * 60 - min2) * 60))
            If sec2 = -1 Then
                sec2 = 0
            End If
            TextBox8.Text = temps.ToString
            TextBox10.Text = String.Format("{0:000}j {1:00}h {2:00}m {3:00}s", j2, hr2, min2, sec2)

        End If
        str_d = lireINI("notes", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text)
        ' Clearing the target also clears the note, since the radio handlers leave TextBox14
        ' untouched without an 11-character target.
        If TextBox13.Text = "" Then
            TextBox14.Text = ""
        End If
    End Function

    Private Sub TextBox15_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox15.TextChanged

    End Sub

    ''' <summary>
    ''' Same grading as RadioButton2_CheckedChanged; only the stored flags differ.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        Dim cible As TimeSpan
        If Not (TextBox13.Text = "") And Len(TextBox13.Text) = 11 AndAlso TimeSpan.TryParse(TextBox13.Text, cible) Then
            If Not (Label3.Text = "") And Not (TextBox13.Text = "") Then
                Dim temps1, poucentage1, val2, val3 As Single
                Dim bareme As Integer
                If Me.RadioButton1.Checked Then
                    bareme = 155
                Else
                    bareme = 120
                End If
                val2 = result1jour2.TotalSeconds
                val3 = TimeSpan.Parse(TextBox13.Text).TotalSeconds
                temps1 = val2 - val3
                poucentage1 = (temps1 / val3) * 100
                If temps1 < 0 Or temps1 = 0 Then
                    TextBox14.Text = notemaxi.Text
                Else

                    TextBox14.Text = Math.Round((notemaxi.Text - ((notemaxi.Text * poucentage1) / bareme)) / 5, 1) * 5
                End If
            End If
        End If
        ' Stores the opposite pair to RadioButton2's handler: coefficient155 True and
        ' coefficient120 False, both under "coeff".
        ecrireINI("coefficient155", "coeff", True)
        ecrireINI("coefficient120", "coeff", False)
    End Sub

End Class
