''' <summary>
''' Les douze périodes de jours non travaillés d'une personne : la clé impaire est le premier jour,
''' la clé paire le dernier, vide pour un seul jour.
''' </summary>
Public Class jfv

    ' Les vingt-quatre dates, dans l'ordre des clés _1 à _24.
    Private Function boites() As TextBox()
        Return {TextBox1, TextBox2, TextBox3, TextBox4, TextBox5, TextBox6, TextBox7, TextBox8, TextBox9, TextBox10, TextBox11, TextBox12,
                TextBox13, TextBox14, TextBox15, TextBox16, TextBox17, TextBox18, TextBox19, TextBox20, TextBox21, TextBox22, TextBox23, TextBox24}
    End Function

    Private Sub jfv_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ComboBox1.Items.Clear()
        For Each element In Form1.ComboBox2.Items
            ComboBox1.Items.Add(element)
        Next
        ComboBox1.SelectedIndex = Form1.ComboBox2.SelectedIndex
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        For i As Integer = 0 To 23
            boites()(i).Text = lireINI("jfv", Form1.ComboBox8.Text & ComboBox1.Text & "_" & (i + 1))
        Next
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Form1 lit ces dates avec CDate : rien n'est enregistré tant qu'une date ne se lit pas.
        For Each boite In boites()
            If boite.Text <> "" AndAlso Not IsDate(boite.Text) Then
                MsgBox("Vous devez entrer la date sous ce format  25/12/2026")
                boite.Focus()
                Exit Sub
            End If
        Next
        For i As Integer = 0 To 23
            ecrireINI("jfv", Form1.ComboBox8.Text & ComboBox1.Text & "_" & (i + 1), boites()(i).Text)
        Next
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
