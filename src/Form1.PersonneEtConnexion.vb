' Handles three Form1 events that read saved state through lireINI, using names built by
' concatenating the texts of ComboBox8, ComboBox2 and ComboBox1. Choosing an entry in ComboBox2
' (the messages call it a person) rebuilds ComboBox4's date list from up to twelve start/end
' pairs. It also reloads the hour, date and total fields and sets Button1's caption and color from
' the "boutonstop" flags. Button1's caption then serves as a running-state flag that Button2 reads
' before opening login2, while Button9 checks every ComboBox2 entry's flag before opening login1.
Imports System.Data.OleDb

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Rebuilds every field that depends on the ComboBox2 choice, so it must run after ComboBox8
    ''' and ComboBox1 hold the values the saved names were built with.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        ' Timer1 stays stopped until the end of this handler and restarts only after ComboBox4,
        ' the text boxes and Button1 have all been refilled.
        Timer1.Stop()

        ' The list is emptied and deselected first because the pair blocks below only append, so
        ' dates from the previous selection would otherwise remain.
        ComboBox4.Items.Clear()
        ComboBox4.SelectedIndex = -1
        ComboBox4.Text = String.Empty

        Dim selection As String


        ' Every "jfv" lookup below uses ComboBox8.Text followed by this text and a suffix from _1
        ' to _24, where odd suffixes hold a start date and the next even suffix holds its end
        ' date.
        selection = ComboBox2.SelectedItem.ToString


        ' Both dates present: the start is added, then one entry per following day through the end
        ' inclusive. If only the start is present, the ElseIf adds that single date. If the start
        ' is empty, the pair adds nothing.
        If lireINI("jfv", ComboBox8.Text + selection & "_1") <> "" And lireINI("jfv", ComboBox8.Text + selection & "_2") <> "" Then
            Dim x1 As Date = CDate(lireINI("jfv", ComboBox8.Text + selection & "_1"))
            Dim x2 As Date = CDate(lireINI("jfv", ComboBox8.Text + selection & "_2"))

            ComboBox4.Items.Add(CStr(x1))


            Dim NbJr As Integer
            ' With a start of 01/03 and an end of 04/03, DateDiff gives 3, so the loop adds 02/03,
            ' 03/03 and 04/03 after the start, for four entries. An end before the start gives a
            ' negative count, so the loop never runs and only the start is listed.
            NbJr = DateDiff(DateInterval.Day, x1, x2)

            For i As Integer = 1 To NbJr
                ComboBox4.Items.Add(CStr(DateAdd(DateInterval.Day, i, x1)))
            Next

        ElseIf lireINI("jfv", ComboBox8.Text + selection & "_1") <> "" And lireINI("jfv", ComboBox8.Text + selection & "_2") = "" Then
            Dim y1 As Date = CDate(lireINI("jfv", ComboBox8.Text + selection & "_1"))
            ' Unlike the range branch, this adds the Date value itself rather than its CStr text,
            ' so the list can hold a mix of strings and Date objects.
            ComboBox4.Items.Add(y1)

        End If
        ' Resetting to index 0 after each pair means the first date in the list stays selected,
        ' whichever pairs contributed entries.
        If ComboBox4.Items.Count > 0 Then
            ComboBox4.SelectedIndex = 0
        End If

        ' The second pair (_3/_4) appends after the first, so ComboBox4 lists the pairs in suffix
        ' order and is not sorted by date. The ten blocks that follow repeat the same logic for
        ' suffixes _5 through _24.
        If lireINI("jfv", ComboBox8.Text + selection & "_3") <> "" And lireINI("jfv", ComboBox8.Text + selection & "_4") <> "" Then
            Dim x1 As Date = CDate(lireINI("jfv", ComboBox8.Text + selection & "_3"))
            Dim x2 As Date = CDate(lireINI("jfv", ComboBox8.Text + selection & "_4"))

            ComboBox4.Items.Add(CStr(x1))


            Dim NbJr As Integer
            NbJr = DateDiff(DateInterval.Day, x1, x2)

            For i As Integer = 1 To NbJr
                ComboBox4.Items.Add(CStr(DateAdd(DateInterval.Day, i, x1)))
            Next

        ElseIf lireINI("jfv", ComboBox8.Text + selection & "_3") <> "" And lireINI("jfv", ComboBox8.Text + selection & "_4") = "" Then
            Dim y1 As Date = CDate(lireINI("jfv", ComboBox8.Text + selection & "_3"))
            ComboBox4.Items.Add(y1)

        End If
        If ComboBox4.Items.Count > 0 Then
            ComboBox4.SelectedIndex = 0
        End If

        If lireINI("jfv", ComboBox8.Text + selection & "_5") <> "" And lireINI("jfv", ComboBox8.Text + selection & "_6") <> "" Then
            Dim x1 As Date = CDate(lireINI("jfv", ComboBox8.Text + selection & "_5"))
            Dim x2 As Date = CDate(lireINI("jfv", ComboBox8.Text + selection & "_6"))

            ComboBox4.Items.Add(CStr(x1))


            Dim NbJr As Integer
            NbJr = DateDiff(DateInterval.Day, x1, x2)

            For i As Integer = 1 To NbJr
                ComboBox4.Items.Add(CStr(DateAdd(DateInterval.Day, i, x1)))
            Next

        ElseIf lireINI("jfv", ComboBox8.Text + selection & "_5") <> "" And lireINI("jfv", ComboBox8.Text + selection & "_6") = "" Then
            Dim y1 As Date = CDate(lireINI("jfv", ComboBox8.Text + selection & "_5"))
            ComboBox4.Items.Add(y1)

        End If
        If ComboBox4.Items.Count > 0 Then
            ComboBox4.SelectedIndex = 0
        End If


        If lireINI("jfv", ComboBox8.Text + selection & "_7") <> "" And lireINI("jfv", ComboBox8.Text + selection & "_8") <> "" Then
            Dim x1 As Date = CDate(lireINI("jfv", ComboBox8.Text + selection & "_7"))
            Dim x2 As Date = CDate(lireINI("jfv", ComboBox8.Text + selection & "_8"))

            ComboBox4.Items.Add(CStr(x1))


            Dim NbJr As Integer
            NbJr = DateDiff(DateInterval.Day, x1, x2)

            For i As Integer = 1 To NbJr
                ComboBox4.Items.Add(CStr(DateAdd(DateInterval.Day, i, x1)))
            Next

        ElseIf lireINI("jfv", ComboBox8.Text + selection & "_7") <> "" And lireINI("jfv", ComboBox8.Text + selection & "_8") = "" Then
            Dim y1 As Date = CDate(lireINI("jfv", ComboBox8.Text + selection & "_7"))
            ComboBox4.Items.Add(y1)

        End If
        If ComboBox4.Items.Count > 0 Then
            ComboBox4.SelectedIndex = 0
        End If

        If lireINI("jfv", ComboBox8.Text + selection & "_9") <> "" And lireINI("jfv", ComboBox8.Text + selection & "_10") <> "" Then
            Dim x1 As Date = CDate(lireINI("jfv", ComboBox8.Text + selection & "_9"))
            Dim x2 As Date = CDate(lireINI("jfv", ComboBox8.Text + selection & "_10"))

            ComboBox4.Items.Add(CStr(x1))


            Dim NbJr As Integer
            NbJr = DateDiff(DateInterval.Day, x1, x2)

            For i As Integer = 1 To NbJr
                ComboBox4.Items.Add(CStr(DateAdd(DateInterval.Day, i, x1)))
            Next

        ElseIf lireINI("jfv", ComboBox8.Text + selection & "_9") <> "" And lireINI("jfv", ComboBox8.Text + selection & "_10") = "" Then
            Dim y1 As Date = CDate(lireINI("jfv", ComboBox8.Text + selection & "_9"))
            ComboBox4.Items.Add(y1)

        End If
        If ComboBox4.Items.Count > 0 Then
            ComboBox4.SelectedIndex = 0
        End If


        If lireINI("jfv", ComboBox8.Text + selection & "_11") <> "" And lireINI("jfv", ComboBox8.Text + selection & "_12") <> "" Then
            Dim x1 As Date = CDate(lireINI("jfv", ComboBox8.Text + selection & "_11"))
            Dim x2 As Date = CDate(lireINI("jfv", ComboBox8.Text + selection & "_12"))

            ComboBox4.Items.Add(CStr(x1))


            Dim NbJr As Integer
            NbJr = DateDiff(DateInterval.Day, x1, x2)

            For i As Integer = 1 To NbJr
                ComboBox4.Items.Add(CStr(DateAdd(DateInterval.Day, i, x1)))
            Next

        ElseIf lireINI("jfv", ComboBox8.Text + selection & "_11") <> "" And lireINI("jfv", ComboBox8.Text + selection & "_12") = "" Then
            Dim y1 As Date = CDate(lireINI("jfv", ComboBox8.Text + selection & "_11"))
            ComboBox4.Items.Add(y1)

        End If
        If ComboBox4.Items.Count > 0 Then
            ComboBox4.SelectedIndex = 0
        End If

        If lireINI("jfv", ComboBox8.Text + selection & "_13") <> "" And lireINI("jfv", ComboBox8.Text + selection & "_14") <> "" Then
            Dim x1 As Date = CDate(lireINI("jfv", ComboBox8.Text + selection & "_13"))
            Dim x2 As Date = CDate(lireINI("jfv", ComboBox8.Text + selection & "_14"))

            ComboBox4.Items.Add(CStr(x1))


            Dim NbJr As Integer
            NbJr = DateDiff(DateInterval.Day, x1, x2)

            For i As Integer = 1 To NbJr
                ComboBox4.Items.Add(CStr(DateAdd(DateInterval.Day, i, x1)))
            Next

        ElseIf lireINI("jfv", ComboBox8.Text + selection & "_13") <> "" And lireINI("jfv", ComboBox8.Text + selection & "_14") = "" Then
            Dim y1 As Date = CDate(lireINI("jfv", ComboBox8.Text + selection & "_13"))
            ComboBox4.Items.Add(y1)

        End If
        If ComboBox4.Items.Count > 0 Then
            ComboBox4.SelectedIndex = 0
        End If


        If lireINI("jfv", ComboBox8.Text + selection & "_15") <> "" And lireINI("jfv", ComboBox8.Text + selection & "_16") <> "" Then
            Dim x1 As Date = CDate(lireINI("jfv", ComboBox8.Text + selection & "_15"))
            Dim x2 As Date = CDate(lireINI("jfv", ComboBox8.Text + selection & "_16"))

            ComboBox4.Items.Add(CStr(x1))


            Dim NbJr As Integer
            NbJr = DateDiff(DateInterval.Day, x1, x2)

            For i As Integer = 1 To NbJr
                ComboBox4.Items.Add(CStr(DateAdd(DateInterval.Day, i, x1)))
            Next

        ElseIf lireINI("jfv", ComboBox8.Text + selection & "_15") <> "" And lireINI("jfv", ComboBox8.Text + selection & "_16") = "" Then
            Dim y1 As Date = CDate(lireINI("jfv", ComboBox8.Text + selection & "_15"))
            ComboBox4.Items.Add(y1)

        End If
        If ComboBox4.Items.Count > 0 Then
            ComboBox4.SelectedIndex = 0
        End If


        If lireINI("jfv", ComboBox8.Text + selection & "_17") <> "" And lireINI("jfv", ComboBox8.Text + selection & "_18") <> "" Then
            Dim x1 As Date = CDate(lireINI("jfv", ComboBox8.Text + selection & "_17"))
            Dim x2 As Date = CDate(lireINI("jfv", ComboBox8.Text + selection & "_18"))

            ComboBox4.Items.Add(CStr(x1))


            Dim NbJr As Integer
            NbJr = DateDiff(DateInterval.Day, x1, x2)

            For i As Integer = 1 To NbJr
                ComboBox4.Items.Add(CStr(DateAdd(DateInterval.Day, i, x1)))
            Next

        ElseIf lireINI("jfv", ComboBox8.Text + selection & "_17") <> "" And lireINI("jfv", ComboBox8.Text + selection & "_18") = "" Then
            Dim y1 As Date = CDate(lireINI("jfv", ComboBox8.Text + selection & "_17"))
            ComboBox4.Items.Add(y1)

        End If
        If ComboBox4.Items.Count > 0 Then
            ComboBox4.SelectedIndex = 0
        End If

        If lireINI("jfv", ComboBox8.Text + selection & "_19") <> "" And lireINI("jfv", ComboBox8.Text + selection & "_20") <> "" Then
            Dim x1 As Date = CDate(lireINI("jfv", ComboBox8.Text + selection & "_19"))
            Dim x2 As Date = CDate(lireINI("jfv", ComboBox8.Text + selection & "_20"))

            ComboBox4.Items.Add(CStr(x1))


            Dim NbJr As Integer
            NbJr = DateDiff(DateInterval.Day, x1, x2)

            For i As Integer = 1 To NbJr
                ComboBox4.Items.Add(CStr(DateAdd(DateInterval.Day, i, x1)))
            Next

        ElseIf lireINI("jfv", ComboBox8.Text + selection & "_19") <> "" And lireINI("jfv", ComboBox8.Text + selection & "_20") = "" Then
            Dim y1 As Date = CDate(lireINI("jfv", ComboBox8.Text + selection & "_19"))
            ComboBox4.Items.Add(y1)

        End If
        If ComboBox4.Items.Count > 0 Then
            ComboBox4.SelectedIndex = 0
        End If

        If lireINI("jfv", ComboBox8.Text + selection & "_21") <> "" And lireINI("jfv", ComboBox8.Text + selection & "_22") <> "" Then
            Dim x1 As Date = CDate(lireINI("jfv", ComboBox8.Text + selection & "_21"))
            Dim x2 As Date = CDate(lireINI("jfv", ComboBox8.Text + selection & "_22"))

            ComboBox4.Items.Add(CStr(x1))


            Dim NbJr As Integer
            NbJr = DateDiff(DateInterval.Day, x1, x2)

            For i As Integer = 1 To NbJr
                ComboBox4.Items.Add(CStr(DateAdd(DateInterval.Day, i, x1)))
            Next

        ElseIf lireINI("jfv", ComboBox8.Text + selection & "_21") <> "" And lireINI("jfv", ComboBox8.Text + selection & "_22") = "" Then
            Dim y1 As Date = CDate(lireINI("jfv", ComboBox8.Text + selection & "_21"))
            ComboBox4.Items.Add(y1)

        End If
        If ComboBox4.Items.Count > 0 Then
            ComboBox4.SelectedIndex = 0
        End If

        If lireINI("jfv", ComboBox8.Text + selection & "_23") <> "" And lireINI("jfv", ComboBox8.Text + selection & "_24") <> "" Then
            Dim x1 As Date = CDate(lireINI("jfv", ComboBox8.Text + selection & "_23"))
            Dim x2 As Date = CDate(lireINI("jfv", ComboBox8.Text + selection & "_24"))

            ComboBox4.Items.Add(CStr(x1))


            Dim NbJr As Integer
            NbJr = DateDiff(DateInterval.Day, x1, x2)

            For i As Integer = 1 To NbJr
                ComboBox4.Items.Add(CStr(DateAdd(DateInterval.Day, i, x1)))
            Next

        ElseIf lireINI("jfv", ComboBox8.Text + selection & "_23") <> "" And lireINI("jfv", ComboBox8.Text + selection & "_24") = "" Then
            Dim y1 As Date = CDate(lireINI("jfv", ComboBox8.Text + selection & "_23"))
            ComboBox4.Items.Add(y1)

        End If
        If ComboBox4.Items.Count > 0 Then
            ComboBox4.SelectedIndex = 0
        End If

        Dim heured1d As String


        ' This name and the ones below add ComboBox1.Text, so these fields belong to the ComboBox8
        ' + ComboBox2 + ComboBox1 combination rather than to the ComboBox2 entry alone.
        heured1d = lireINI("heured1d", ComboBox8.Text + ComboBox2.Text + ComboBox1.Text)
        ' Both branches leave TextBox15 equal to heured1d, so an empty stored value simply blanks
        ' the box.
        If heured1d = "" Then
            TextBox15.Text = ""
        Else
            TextBox15.Text = heured1d
        End If


        Dim LHtot1 As String

        ' The totals are copied as stored, with no default, so a missing value leaves Label3 or
        ' TextBox5 empty.
        LHtot1 = lireINI("htot1", ComboBox8.Text + ComboBox2.Text + ComboBox1.Text)
        Label3.Text = LHtot1

        Dim LHtot2 As String
        LHtot2 = lireINI("htot2", ComboBox8.Text + ComboBox2.Text + ComboBox1.Text)
        TextBox5.Text = LHtot2


        Dim LH1 As String
        Dim LH2 As String
        Dim LH3 As String
        Dim LH4 As String
        Dim LD1 As String
        Dim LD2 As String
        Dim heurestr As String
        Dim boutonstop As String

        LH1 = lireINI("heured1", ComboBox8.Text + ComboBox2.Text + ComboBox1.Text)
        TextBox1.Text = LH1
        LH2 = lireINI("heured2", ComboBox8.Text + ComboBox2.Text + ComboBox1.Text)
        TextBox2.Text = LH2
        LH3 = lireINI("heured3", ComboBox8.Text + ComboBox2.Text + ComboBox1.Text)
        TextBox6.Text = LH3
        ' A missing third or fourth hour falls back to the current time in 24-hour HH:mm:ss form,
        ' for example 14:05:09, so these boxes are never left blank.
        If LH3 = "" Then
            TextBox6.Text = Date.Now.ToString("HH:mm:ss")
        End If
        LH4 = lireINI("heured4", ComboBox8.Text + ComboBox2.Text + ComboBox1.Text)
        TextBox7.Text = LH4
        If LH4 = "" Then
            TextBox7.Text = Date.Now.ToString("HH:mm:ss")
        End If
        LD1 = lireINI("dated1", ComboBox8.Text + ComboBox2.Text + ComboBox1.Text)
        TextBox3.Text = LD1
        ' Missing dates fall back to today in dd/MM/yyyy form. TextBox4's check reads "dated2"
        ' again instead of testing LD2, with the same outcome.
        If LD1 = "" Then
            TextBox3.Text = Date.Now.ToString("dd/MM/yyyy")
        End If
        LD2 = lireINI("dated2", ComboBox8.Text + ComboBox2.Text + ComboBox1.Text)
        TextBox4.Text = LD2
        If lireINI("dated2", ComboBox8.Text + ComboBox2.Text + ComboBox1.Text) = "" Then
            TextBox4.Text = Date.Now.ToString("dd/MM/yyyy")
        End If
        ' Unlike the other fields, this name leaves out ComboBox2.Text, so every ComboBox2 entry
        ' sees the same heurestr for a given ComboBox8 and ComboBox1 pair.
        heurestr = lireINI("heurestr", ComboBox8.Text + ComboBox1.Text)
        TextBox13.Text = heurestr


        ' Scans each ComboBox1 item for this ComboBox2 entry and stops at the first whose flag is
        ' exactly "vrai", switching ComboBox1 to that item. Any other value, empty included,
        ' leaves or resets Button1 to the start caption. An empty ComboBox1 leaves Button1 as it
        ' was.
        For i = 0 To ComboBox1.Items.Count - 1
            boutonstop = lireINI("boutonstop", ComboBox8.Text + ComboBox2.Text & ComboBox1.Items(i))
            If boutonstop = "vrai" Then
                ' Button2 compares against this exact caption text, so changing the wording here
                ' means changing that comparison too.
                Button1.Text = "Stop individuel"
                Button1.BackColor = Color.Lime
                ComboBox1.Text = ComboBox1.Items(i)
                Exit For

            Else
                Button1.Text = "Start individuel"
                Button1.BackColor = Color.DodgerBlue

            End If
        Next

        Timer1.Start()

        ' Sorting is switched on only after the reload, so ComboBox2's items get ordered
        ' alphabetically once the first selection change has run.
        ComboBox2.Sorted = True
    End Sub



    ''' <summary>
    ''' Opens login2 only when no ComboBox1 item of the current ComboBox2 entry is flagged "vrai"
    ''' and Button1 is not in its stop state.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        Dim boutonstop As String

        ' When a "vrai" item is found while Button1 still shows the start caption, the dialog
        ' moves ComboBox1 to that item and leaves, so no login opens.
        For i = 0 To ComboBox1.Items.Count - 1
            boutonstop = lireINI("boutonstop", ComboBox8.Text + ComboBox2.Text & ComboBox1.Items(i))

            If boutonstop = "vrai" And Button1.Text <> "Stop individuel" Then
                MsgBox("cette personne a déjà un travail en route...")
                ComboBox1.Text = ComboBox1.Items(i)
                Exit Sub
            End If
        Next

        ' Button1's caption, set by the ComboBox2 handler, is the only running-state signal
        ' consulted here. If it reads "Stop individuel", the current timing must be stopped before
        ' a new one starts.
        If Button1.Text = "Stop individuel" Then
            MsgBox(" Vous devez d'abord Stopper le temps en cours de la personne...")
        Else
            login2.Show()

        End If

    End Sub

    ''' <summary>
    ''' Checks the "boutonstop" flag of every ComboBox2 entry for the current ComboBox8 and
    ''' ComboBox1 texts before allowing login1 to open.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        Dim boutonstop As String
        Dim i As Integer
        Dim j As Integer

        For j = 0 To ComboBox2.Items.Count - 1
            ' Here the outer index runs over ComboBox2 items with ComboBox1 fixed, the reverse of
            ' the scans in the two handlers above.
            boutonstop = lireINI("boutonstop", ComboBox8.Text & ComboBox2.Items(j) & ComboBox1.Text)

            ' Only the exact text "faux" counts as stopped, so an empty or missing flag sets i to
            ' 1 and blocks login1. The ComboBox2 handler, by contrast, treats anything but "vrai"
            ' as not running.
            If boutonstop = "faux" Then
                i = 0
            Else
                i = 1
                Exit For
            End If
        Next

        ' If ComboBox2 is empty, the loop never runs and i keeps its initial 0, so login1 opens.
        If i = 1 Then
            MsgBox("Il faut d'abord Stopper toutes les personnes...")

        Else
            login1.Show()


            login1.Show()

        End If
    End Sub


End Class
