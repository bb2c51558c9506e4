' Loads the values stored for the current ComboBox8, ComboBox2 and ComboBox1 choice into the form
' through lireINI, and filters and validates the duration typed in TextBox13 before saving it with
' ecrireINI. Each value lives in a section named by joining the combo texts. The duration's
' section leaves out ComboBox2, both when read and when written. TextBox13 is checked key by key,
' then as a whole when it loses focus, and only a well-formed, non-zero value is stored.
Imports System.Text.RegularExpressions

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' Timer1 stays stopped for the whole reload and is started again only after every field
        ' and the button state are set.
        Timer1.Stop()


        ' The section name is the plain concatenation of the three combo texts, for example "A",
        ' "B" and "C" give section "ABC".
        Dim HeureD1dnow As String = lireINI("heured1d", ComboBox8.Text + ComboBox2.Text + ComboBox1.Text)
        If HeureD1dnow = "" Then
            TextBox15.Text = ""
        Else
            TextBox15.Text = HeureD1dnow

        End If


        Dim htotal As String = lireINI("htot1", ComboBox8.Text + ComboBox2.Text + ComboBox1.Text)
        Label3.Text = htotal
        Dim htot2 As String = lireINI("htot2", ComboBox8.Text + ComboBox2.Text + ComboBox1.Text)
        TextBox5.Text = htot2
        Dim lireheure1 = lireINI("heured1", ComboBox8.Text + ComboBox2.Text + ComboBox1.Text)
        TextBox1.Text = lireheure1
        Dim lireheure2 = lireINI("heured2", ComboBox8.Text + ComboBox2.Text + ComboBox1.Text)
        TextBox2.Text = lireheure2
        Dim boutonstop As String
        Dim lireheure3 = lireINI("heured3", ComboBox8.Text + ComboBox2.Text + ComboBox1.Text)
        TextBox6.Text = lireheure3
        ' An empty stored time or date is replaced by the current clock value, so these boxes are
        ' not left blank after a selection.
        If lireheure3 = "" Then
            TextBox6.Text = Date.Now.ToString("HH:mm:ss")
        End If
        Dim lireheure4 = lireINI("heured4", ComboBox8.Text + ComboBox2.Text + ComboBox1.Text)
        TextBox7.Text = lireheure4
        If lireheure4 = "" Then
            TextBox7.Text = Date.Now.ToString("HH:mm:ss")
        End If
        Dim datedebut As String = lireINI("dated1", ComboBox8.Text + ComboBox2.Text + ComboBox1.Text)
        TextBox3.Text = datedebut
        If datedebut = "" Then
            TextBox3.Text = Date.Now.ToString("dd/MM/yyyy")
        End If
        Dim datefin As String = lireINI("dated2", ComboBox8.Text + ComboBox2.Text + ComboBox1.Text)
        TextBox4.Text = datefin
        If lireINI("dated2", ComboBox8.Text + ComboBox2.Text + ComboBox1.Text) = "" Then
            TextBox4.Text = Date.Now.ToString("dd/MM/yyyy")
        End If
        ' This section omits ComboBox2, so every ComboBox2 choice under the same ComboBox8 and
        ' ComboBox1 shares one duration; the save in LostFocus writes to this same section.
        Dim heurestr As String = lireINI("heurestr", ComboBox8.Text + ComboBox1.Text)
        TextBox13.Text = heurestr

        ' Every ComboBox1 item is scanned, not just the selected one. The first whose boutonstop
        ' flag is "vrai" becomes selected and the button shows the stop state; if none is, the
        ' last pass leaves the start state.
        For i As Integer = 0 To ComboBox1.Items.Count - 1
            boutonstop = lireINI("boutonstop", ComboBox8.Text + ComboBox2.Text & ComboBox1.Items(i))
            If boutonstop = "vrai" Then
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
        ComboBox1.Sorted = True

    End Sub
    ''' <summary>
    ''' This enforces the mask 000.00:00:00 one position at a time, for example "001.07:25:45".
    ''' Positions 0-2, 4-5, 7-8 and 10-11 take digits, position 3 takes '.', and positions 6 and 9
    ''' take ':'. Control keys such as Backspace are let through everywhere.
    ''' </summary>
    Private Sub TextBox13_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox13.KeyPress
        ' Anything other than a digit, '.', ':' or a control key is refused before the position
        ' checks below.
        If Not Char.IsDigit(e.KeyChar) AndAlso Not e.KeyChar = "."c AndAlso Not e.KeyChar = ":"c AndAlso Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
        ' The position checked is the current text length, not the caret position, so a character
        ' inserted mid-text is judged as if typed at the end; at 12 characters or more only the
        ' first filter applies.
        If Len(TextBox13.Text) = 0 Then
            If Not (char.IsNumber(e.KeyChar) Or char.IsControl(e.KeyChar)) Then
                e.Handled = True

            End If
        End If
        If Len(TextBox13.Text) = 1 Then
            If Not (char.IsNumber(e.KeyChar) Or char.IsControl(e.KeyChar)) Then
                e.Handled = True

            End If
        End If
        If Len(TextBox13.Text) = 2 Then
            If Not (char.IsNumber(e.KeyChar) Or char.IsControl(e.KeyChar)) Then
                e.Handled = True

            End If
        End If
        If Len(TextBox13.Text) = 3 Then
            ' Code 46 is '.', and 58 in the later checks is ':'.
            If Not (Asc(e.KeyChar) = 46 Or char.IsControl(e.KeyChar)) Then
                e.Handled = True

            End If
        End If
        If Len(TextBox13.Text) = 4 Then
            If Not (char.IsNumber(e.KeyChar) Or char.IsControl(e.KeyChar)) Then
                e.Handled = True

            End If
        End If
        If Len(TextBox13.Text) = 5 Then
            If Not (char.IsNumber(e.KeyChar) Or char.IsControl(e.KeyChar)) Then
                e.Handled = True

            End If
        End If
        If Len(TextBox13.Text) = 6 Then
            If Not (Asc(e.KeyChar) = 58 Or char.IsControl(e.KeyChar)) Then
                e.Handled = True

            End If
        End If
        If Len(TextBox13.Text) = 7 Then
            If Not (char.IsNumber(e.KeyChar) Or char.IsControl(e.KeyChar)) Then
                e.Handled = True

            End If
        End If
        If Len(TextBox13.Text) = 8 Then
            If Not (char.IsNumber(e.KeyChar) Or char.IsControl(e.KeyChar)) Then
                e.Handled = True

            End If
        End If
        If Len(TextBox13.Text) = 9 Then
            If Not (Asc(e.KeyChar) = 58 Or char.IsControl(e.KeyChar)) Then
                e.Handled = True

            End If
        End If

        If Len(TextBox13.Text) = 10 Then
            If Not (char.IsNumber(e.KeyChar) Or char.IsControl(e.KeyChar)) Then
                e.Handled = True

            End If
        End If
        If Len(TextBox13.Text) = 11 Then
            If Not (char.IsNumber(e.KeyChar) Or char.IsControl(e.KeyChar)) Then
                e.Handled = True

            End If
        End If
    End Sub
    Private Sub TextBox13_LostFocus(sender As Object, e As EventArgs) Handles TextBox13.LostFocus

        ' A wrong length shows the expected format, restores the default "000.03:00:00" and
        ' returns focus without saving.
        If Len(TextBox13.Text) <> 12 Then

            MsgBox("Vous devez entrer l'heure sous ce format  001.07:25:45")
            TextBox13.Text = ("000.03:00:00")

            TextBox13.Focus()
            Exit Sub
        End If

        ' The pattern spans exactly 12 characters (3+1+2+1+2+1+2), so once the length is 12 an
        ' unanchored match must cover the whole text.
        Dim regex As New Regex("\d{3}\.\d{2}:\d{2}:\d{2}")
        If Not regex.IsMatch(TextBox13.Text) Then
            ' Afficher un message d'erreur indiquant que le format est incorrect
            MessageBox.Show("Le format doit être 000.00:00:00", "Format incorrect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TextBox13.Focus()
            TextBox13.SelectAll() ' Sélectionner tout le texte dans le champ pour faciliter la correction
            Exit Sub
        End If
        ' An all-zero duration gets the same default as a wrong length and is not saved.
        If TextBox13.Text = "000.00:00:00" Then
            TextBox13.Text = "000.03:00:00"
            TextBox13.Focus()
            Exit Sub
        Else
            Call ecrireINI("heurestr", ComboBox8.Text + ComboBox1.Text, TextBox13.Text)
        End If
    End Sub

End Class
