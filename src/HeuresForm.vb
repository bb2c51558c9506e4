Imports System.Data.OleDb
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Friend Class HeuresForm

    ''' <summary>
    ''' Constructor builds the window's controls through InitializeComponent.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ' Les huit heures de la journée, dans l'ordre des clés _heure1 à _heure8.
    Private Function boites() As TextBox()
        Return {TextBox1, TextBox2, TextBox3, TextBox4, TextBox5, TextBox6, TextBox7, TextBox8}
    End Function

    Private Sub HeuresForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ComboBox1.Items.Clear()
        For Each element In Form1.ComboBox2.Items
            ComboBox1.Items.Add(element)
        Next
        ComboBox1.SelectedIndex = Form1.ComboBox2.SelectedIndex
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        For i As Integer = 0 To 7
            boites()(i).Text = lireINI("heuresjournaliere", Form1.ComboBox8.Text & ComboBox1.Text & "_heure" & (i + 1))
        Next
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Form1 relit ces heures à chaque seconde avec TimeSpan.Parse : rien n'est enregistré tant
        ' qu'une heure ne se lit pas.
        Dim h As TimeSpan
        For Each boite In boites()
            If boite.Text <> "" AndAlso Not TimeSpan.TryParse(boite.Text, h) Then
                MsgBox("Vous devez entrer l'heure sous ce format  08:30:00")
                boite.Focus()
                Exit Sub
            End If
        Next
        For i As Integer = 0 To 7
            ecrireINI("heuresjournaliere", Form1.ComboBox8.Text & ComboBox1.Text & "_heure" & (i + 1), boites()(i).Text)
        Next
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

End Class
