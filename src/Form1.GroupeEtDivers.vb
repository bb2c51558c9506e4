' Handlers for the group selector and a few miscellaneous controls on the main form. Choosing a
' group persists the choice and loads that group's employee and task lists from text files in the
' application folder into two combo boxes. It then shows a stored hour value keyed by group,
' employee and task. Other handlers persist the maximum note, flag every employee of the group
' under "boutonstop", or show a demonstration message.
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub ComboBox3_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox3.SelectedIndexChanged
    End Sub

    Private Sub TextBox1_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox1.TextChanged
    End Sub

    Private Sub TextBox14_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox14.TextChanged
    End Sub

    Private Sub notemaxi_TextChanged(sender As System.Object, e As System.EventArgs) Handles notemaxi.TextChanged
        ' Runs on every keystroke, so the setting under "notemaximum" is rewritten with each
        ' partial value typed.
        ecrireINI("notemaximum", "notemaximum", Me.notemaxi.Text)
    End Sub

    Private Sub ComboBox7_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox7.SelectedIndexChanged
    End Sub

    Private Sub ComboBox6_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox6.SelectedIndexChanged
    End Sub

    Private Sub ComboBox7_MouseHover(sender As Object, e As System.EventArgs) Handles ComboBox7.MouseHover
    End Sub

    Private Sub ComboBox4_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox4.SelectedIndexChanged

    End Sub

    Private Sub Button8_MouseEnter(sender As Object, e As System.EventArgs) Handles Button8.MouseEnter
    End Sub


    Private Sub ComboBox1_Click(sender As Object, e As System.EventArgs) Handles ComboBox1.Click
    End Sub

    Private Sub Button8_FontChanged(sender As Object, e As System.EventArgs) Handles Button8.FontChanged

    End Sub

    Private Sub Button13_Click(sender As System.Object, e As System.EventArgs)
        ' The divisor 30*24*60*60*300 is 777,600,000 and fits in Integer; the quotient is
        ' multiplied by 3600 and Int floors it, so temps = 777,600,000 shows 3600.
        MsgBox(Int(temps / ((30 * 24 * 60 * 60) * 300) * 60 * 60))
    End Sub


    Private Sub Label17_Click(sender As Object, e As System.EventArgs) Handles Label17.Click

    End Sub

    Private Sub TextBox10_TextChanged(sender As Object, e As System.EventArgs) Handles TextBox10.TextChanged

    End Sub

    Private Sub Button13_Click_1(sender As System.Object, e As System.EventArgs) Handles Button13.Click

        MsgBox("Avec cette version démonstration, vous ne pouvez pas ajouter ou enlever des items")

    End Sub

    Private Sub ComboBox8_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox8.SelectedIndexChanged

        ' SelectedIndex is stored as text and is -1 when nothing is selected.
        ecrireINI("DernierGroupesSelect", "General2", ComboBox8.SelectedIndex.ToString)
        Dim categorieEmployes As String = ComboBox8.Text
        ' The file name is the group text plus a suffix, so group "Atelier" reads
        ' "AteliEremployes.txt" from the startup folder.
        Dim fichier As String = categorieEmployes & "employes.txt"
        Dim chemin As String = System.IO.Path.Combine(Application.StartupPath, fichier)
        If Not File.Exists(chemin) Then
            ' A missing file is created with the single line "vide", which then appears as the
            ' only list entry.
            Call File.WriteAllText(chemin, "vide" & Environment.NewLine)
        End If
        ComboBox2.Items.Clear()

        Using Reader As New System.IO.StreamReader(chemin)
            While Not Reader.EndOfStream
                Dim DerniereLigne = Reader.ReadLine()
                ' Empty lines are skipped so the combo box never gets blank entries.
                If Not DerniereLigne = "" Then ComboBox2.Items.Add(DerniereLigne)
            End While
            ComboBox2.Sorted = True
        End Using
        ComboBox2.Sorted = True
        ' With Sorted set, index 0 is the alphabetically first name.
        If ComboBox2.Items.Count > 0 Then ComboBox2.SelectedIndex = 0
        Dim categorie As String = ComboBox8.Text
        ' The task list follows the same steps as the employee list, using the "travaux.txt"
        ' suffix.
        Dim fichier1 As String = categorie & "travaux.txt"


        Dim chemin1 As String = System.IO.Path.Combine(Application.StartupPath, fichier1)
        If Not File.Exists(chemin1) Then
            Call File.WriteAllText(chemin1, "vide" & Environment.NewLine)
        End If


        ComboBox1.Items.Clear()

        Using Reader As New System.IO.StreamReader(chemin1)
            While Not Reader.EndOfStream
                Dim DerniereLigne = Reader.ReadLine()
                If Not DerniereLigne = "" Then ComboBox1.Items.Add(DerniereLigne)
            End While
            ComboBox1.Sorted = True
        End Using
        ComboBox1.Sorted = True
        If ComboBox1.Items.Count > 0 Then ComboBox1.SelectedIndex = 0


        ComboBox8.Sorted = True


        ' The key joins group, employee and task texts with no separator, for example
        ' "A"+"Paul"+"Pose" gives "APaulPose".
        Dim heure As String = lireINI("heured2", ComboBox8.Text & ComboBox2.Text & ComboBox1.Text)
        TextBox2.Text = heure

    End Sub

    Private Sub Button15_Click(sender As Object, e As EventArgs)


        ' Each name in the group's employee list gets "vrai" under "boutonstop", keyed by group +
        ' name + the currently selected task.
        For g = 0 To ComboBox2.Items.Count - 1


            Dim nomPersonne As String = ComboBox2.Items.Item(g).ToString
            ecrireINI("boutonstop", ComboBox8.Text & nomPersonne & ComboBox1.Text, "vrai")
        Next
        Button1.BackColor = Color.Lime
        Button1.Text = "Stop individuel"
        MessageBox.Show("Tous les compteurs ont été relancés.", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

End Class
