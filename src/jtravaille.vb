' Keeps fourteen true/false flags per person in the jtravaille section of badgeuse.ini and shows
' them as CheckBox1 to CheckBox14. The person list is copied from Form1.ComboBox2 when the form
' loads. Every key is Form1.ComboBox8.Text, then the person's name, then an underscore and one of
' fourteen suffixes. Loading the form or changing the selected person reads all fourteen keys into
' the boxes, and each box's CheckedChanged handler writes its value back as soon as it changes, so
' reads and writes are tied together through the Checked setters. Button2 copies the first
' person's fourteen stored values onto every other person in the list.
Option Strict On
Option Explicit On
Imports System.Runtime.InteropServices
Imports System.Text

Partial Public Class jtravaille

    Public Class INIHelper
        ''' <summary>
        ''' Declares the Win32 GetPrivateProfileString export; the text it finds is copied into the
        ''' caller's StringBuilder, and the returned character count is ignored by lireINI.
        ''' </summary>
        <DllImport("kernel32.dll", CharSet:=CharSet.Auto)>
        Private Shared Function GetPrivateProfileString(
    ByVal section As String,
    ByVal key As String,
    ByVal defaultValue As String,
    ByVal returnedString As StringBuilder,
    ByVal size As Integer,
    ByVal filePath As String
) As Integer
        End Function
        ''' <summary>
        ''' Returns the value of key in section, or an empty string when the section or key is
        ''' absent, because the default passed to the API is empty. The buffer holds 255 characters
        ''' including the terminating null, so a stored value longer than 254 characters comes back
        ''' truncated.
        ''' </summary>
        Public Shared Function lireINI(ByVal section As String, ByVal key As String) As String
            Dim resultat As New Text.StringBuilder(255)
            Dim fichierINI As String = "./badgeuse.ini"
            GetPrivateProfileString(section, key, "", resultat, 255, fichierINI)
            Return resultat.ToString()
        End Function
    End Class

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' Fills the person list, selects a person and loads that person's fourteen flags into the
    ''' boxes.
    ''' </summary>
    Private Sub jtravaille_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Width = 431
        Me.Height = 468

        ' nom is taken from ComboBox1.SelectedItem: the person chosen on Form1, or the first one
        ' when Form1.ComboBox2 has no selection.
        Dim nom As String

        ' Remplir ComboBox1 avec les éléments de ComboBox2
        ComboBox1.Items.Clear()
        ' Items are copied one by one in order, so an index in ComboBox1 names the same person as
        ' that index in Form1.ComboBox2.
        For Each element In Form1.ComboBox2.Items ' access the combobox of the Form1
            ComboBox1.Items.Add(element)
        Next

        ' Sélectionner le même index dans ComboBox1 que dans ComboBox2 (Form1)
        If Form1.ComboBox2.SelectedIndex >= 0 Then
            ' Assigning SelectedIndex raises ComboBox1_SelectedIndexChanged, which already reads
            ' all fourteen keys; the reads below then repeat that work for the same person.
            ComboBox1.SelectedIndex = Form1.ComboBox2.SelectedIndex
        Else
            ComboBox1.SelectedIndex = 0
        End If

        ' Récupérer le nom de la personne à partir de la combobox du formulaire 
        nom = ComboBox1.SelectedItem.ToString()


        ' The test is exact and case-sensitive: only the string "true" checks the box, so an empty
        ' (missing) value, "True" or " true" leave it unchecked. Example: with ComboBox8 text T1
        ' and person P, the key read here is T1P_lm.
        lm = lireINI("jtravaille", Form1.ComboBox8.Text & nom & "_lm")
        If lm = "true" Then
            ' Setting Checked to a different value raises CheckBox1_CheckedChanged, which writes
            ' the value straight back to the INI under the same key.
            CheckBox1.Checked = True
        Else
            CheckBox1.Checked = False
        End If

        ' Suffixes map to boxes in a fixed order: lm, lam, mm, mam, mem, meam, jm, jam, vm, vam,
        ' sm, sam, dm and dam go to CheckBox1 through CheckBox14. The CheckedChanged handlers and
        ' the array in Button2_Click use the same order, so a change to one must be made in all of
        ' them.
        lam = lireINI("jtravaille", Form1.ComboBox8.Text & nom & "_lam")
        If lam = "true" Then
            CheckBox2.Checked = True
        Else
            CheckBox2.Checked = False
        End If

        mm = lireINI("jtravaille", Form1.ComboBox8.Text & nom & "_mm")
        If mm = "true" Then
            CheckBox3.Checked = True
        Else
            CheckBox3.Checked = False
        End If

        mam = lireINI("jtravaille", Form1.ComboBox8.Text & nom & "_mam")
        If mam = "true" Then
            CheckBox4.Checked = True
        Else
            CheckBox4.Checked = False
        End If

        mem = lireINI("jtravaille", Form1.ComboBox8.Text & nom & "_mem")
        If mem = "true" Then
            CheckBox5.Checked = True
        Else
            CheckBox5.Checked = False
        End If

        meam = lireINI("jtravaille", Form1.ComboBox8.Text & nom & "_meam")
        If meam = "true" Then
            CheckBox6.Checked = True
        Else
            CheckBox6.Checked = False
        End If

        jm = lireINI("jtravaille", Form1.ComboBox8.Text & nom & "_jm")
        If jm = "true" Then
            CheckBox7.Checked = True
        Else
            CheckBox7.Checked = False
        End If

        jam = lireINI("jtravaille", Form1.ComboBox8.Text & nom & "_jam")
        If jam = "true" Then
            CheckBox8.Checked = True
        Else
            CheckBox8.Checked = False
        End If

        vm = lireINI("jtravaille", Form1.ComboBox8.Text & nom & "_vm")
        If vm = "true" Then
            CheckBox9.Checked = True
        Else
            CheckBox9.Checked = False
        End If


        vam = lireINI("jtravaille", Form1.ComboBox8.Text & nom & "_vam")
        If vam = "true" Then
            CheckBox10.Checked = True
        Else
            CheckBox10.Checked = False
        End If

        sm = lireINI("jtravaille", Form1.ComboBox8.Text & nom & "_sm")
        If sm = "true" Then
            CheckBox11.Checked = True
        Else
            CheckBox11.Checked = False
        End If

        sam = lireINI("jtravaille", Form1.ComboBox8.Text & nom & "_sam")
        If sam = "true" Then
            CheckBox12.Checked = True
        Else
            CheckBox12.Checked = False
        End If
        dm = lireINI("jtravaille", Form1.ComboBox8.Text & nom & "_dm")
        If dm = "true" Then
            CheckBox13.Checked = True
        Else
            CheckBox13.Checked = False
        End If

        ' The fields lm through dam are left holding the raw strings read for the person loaded
        ' last.
        dam = lireINI("jtravaille", Form1.ComboBox8.Text & nom & "_dam")
        If dam = "true" Then
            CheckBox14.Checked = True
        Else
            CheckBox14.Checked = False
        End If
    End Sub


    ''' <summary>
    ''' Runs each time Button1 loses focus, not only after a click, so Form1.rafraichir can be
    ''' called more than once while this form is open.
    ''' </summary>
    Private Sub Button1_LostFocus(sender As Object, e As EventArgs) Handles Button1.LostFocus
        Form1.rafraichir()
    End Sub
    ''' <summary>
    ''' Stores the box state as the literal "true" or "false" under the key of the person currently
    ''' selected in ComboBox1. It fires on every change, including the assignments made by the load
    ''' and selection handlers; by then SelectedItem already names the new person, so those writes
    ''' go to that person's keys.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        Dim nom As String = ComboBox1.SelectedItem.ToString()
        Dim jour As String = "lm"
        Dim valeur As String = If(CheckBox1.Checked, "true", "false")
        Dim key As String = Form1.ComboBox8.Text & nom & "_" & jour
        ecrireINI("jtravaille", key, valeur)
    End Sub

    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged
        Dim nom As String = ComboBox1.SelectedItem.ToString()
        Dim jour As String = "lam"
        Dim valeur As String = If(CheckBox2.Checked, "true", "false")
        Dim key As String = Form1.ComboBox8.Text & nom & "_" & jour
        ecrireINI("jtravaille", key, valeur)
    End Sub

    Private Sub CheckBox3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3.CheckedChanged
        Dim nom As String = ComboBox1.SelectedItem.ToString()
        Dim jour As String = "mm"
        Dim valeur As String = If(CheckBox3.Checked, "true", "false")
        Dim key As String = Form1.ComboBox8.Text & nom & "_" & jour
        ecrireINI("jtravaille", key, valeur)
    End Sub
    Private Sub CheckBox4_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox4.CheckedChanged
        Dim nom As String = ComboBox1.SelectedItem.ToString()
        Dim jour As String = "mam"
        Dim valeur As String = If(CheckBox4.Checked, "true", "false")
        Dim key As String = Form1.ComboBox8.Text & nom & "_" & jour
        ecrireINI("jtravaille", key, valeur)

    End Sub

    Private Sub CheckBox5_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox5.CheckedChanged
        Dim nom As String = ComboBox1.SelectedItem.ToString()
        Dim jour As String = "mem"
        Dim valeur As String = If(CheckBox5.Checked, "true", "false")
        Dim key As String = Form1.ComboBox8.Text & nom & "_" & jour
        ecrireINI("jtravaille", key, valeur)
    End Sub

    Private Sub CheckBox6_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox6.CheckedChanged
        Dim nom As String = ComboBox1.SelectedItem.ToString()
        Dim jour As String = "meam"
        Dim valeur As String = If(CheckBox6.Checked, "true", "false")
        Dim key As String = Form1.ComboBox8.Text & nom & "_" & jour
        ecrireINI("jtravaille", key, valeur)


    End Sub

    Private Sub CheckBox7_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox7.CheckedChanged
        Dim nom As String = ComboBox1.SelectedItem.ToString()
        Dim jour As String = "jm"
        Dim valeur As String = If(CheckBox7.Checked, "true", "false")
        Dim key As String = Form1.ComboBox8.Text & nom & "_" & jour
        ecrireINI("jtravaille", key, valeur)
    End Sub

    Private Sub CheckBox8_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox8.CheckedChanged
        Dim nom As String = ComboBox1.SelectedItem.ToString()
        Dim jour As String = "jam"
        Dim valeur As String = If(CheckBox8.Checked, "true", "false")
        Dim key As String = Form1.ComboBox8.Text & nom & "_" & jour
        ecrireINI("jtravaille", key, valeur)

    End Sub

    Private Sub CheckBox9_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox9.CheckedChanged
        Dim nom As String = ComboBox1.SelectedItem.ToString()
        Dim jour As String = "vm"
        Dim valeur As String = If(CheckBox9.Checked, "true", "false")
        Dim key As String = Form1.ComboBox8.Text & nom & "_" & jour
        ecrireINI("jtravaille", key, valeur)
    End Sub

    Private Sub CheckBox10_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox10.CheckedChanged
        Dim nom As String = ComboBox1.SelectedItem.ToString()
        Dim jour As String = "vam"
        Dim valeur As String = If(CheckBox10.Checked, "true", "false")
        Dim key As String = Form1.ComboBox8.Text & nom & "_" & jour
        ecrireINI("jtravaille", key, valeur)
    End Sub

    Private Sub CheckBox11_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox11.CheckedChanged
        Dim nom As String = ComboBox1.SelectedItem.ToString()
        Dim jour As String = "sm"
        Dim valeur As String = If(CheckBox11.Checked, "true", "false")
        Dim key As String = Form1.ComboBox8.Text & nom & "_" & jour
        ecrireINI("jtravaille", key, valeur)
    End Sub

    Private Sub CheckBox12_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox12.CheckedChanged
        Dim nom As String = ComboBox1.SelectedItem.ToString()
        Dim jour As String = "sam"
        Dim valeur As String = If(CheckBox12.Checked, "true", "false")
        Dim key As String = Form1.ComboBox8.Text & nom & "_" & jour
        ecrireINI("jtravaille", key, valeur)
    End Sub

    Private Sub CheckBox13_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox13.CheckedChanged
        Dim nom As String = ComboBox1.SelectedItem.ToString()
        Dim jour As String = "dm"
        Dim valeur As String = If(CheckBox13.Checked, "true", "false")
        Dim key As String = Form1.ComboBox8.Text & nom & "_" & jour
        ecrireINI("jtravaille", key, valeur)
    End Sub

    ''' <summary>
    ''' Follows the CheckBox1_CheckedChanged pattern; only the box and suffix differ, and the suffix
    ''' must match the one the load and selection handlers read into CheckBox14.
    ''' </summary>
    Private Sub CheckBox14_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox14.CheckedChanged
        Dim nom As String = ComboBox1.SelectedItem.ToString()
        Dim jour As String = "dam"
        Dim valeur As String = If(CheckBox14.Checked, "true", "false")
        Dim key As String = Form1.ComboBox8.Text & nom & "_" & jour
        ecrireINI("jtravaille", key, valeur)
    End Sub

    ''' <summary>
    ''' Reloads all fourteen boxes for the newly selected person. The null-conditional read and the
    ''' IsNullOrEmpty check make the handler exit when the selection is cleared.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        Dim personneSelectionnee As String = ComboBox1.SelectedItem?.ToString()
        Dim key As String = ""
        If String.IsNullOrEmpty(personneSelectionnee) Then Exit Sub

        ' Lire le INI pour la personne sélectionnée
        key = Form1.ComboBox8.Text & personneSelectionnee & "_lm"

        ' Mettre à jour les CheckBox
        CheckBox1.Checked = lireINI("jtravaille", key).Trim().Equals("true", StringComparison.OrdinalIgnoreCase)


        ' CheckBox1 was just set from a trimmed, case-insensitive match, and this line overwrites
        ' it with the exact test used everywhere else. For a stored value of "TRUE", the box is
        ' first checked, then unchecked here, and CheckBox1_CheckedChanged ends up writing "false"
        ' for that key.
        lm = lireINI("jtravaille", Form1.ComboBox8.Text & personneSelectionnee & "_lm")
        If lm = "true" Then
            CheckBox1.Checked = True
        Else
            CheckBox1.Checked = False
        End If

        ' The boxes still show the previous person's state, so only boxes that flip raise a write.
        ' A box that was checked and whose new value is not exactly "true" becomes unchecked and
        ' stores "false" for the new person; boxes that keep their state write nothing.
        lam = lireINI("jtravaille", Form1.ComboBox8.Text & personneSelectionnee & "_lam")
        If lam = "true" Then
            CheckBox2.Checked = True
        Else
            CheckBox2.Checked = False
        End If

        mm = lireINI("jtravaille", Form1.ComboBox8.Text & personneSelectionnee & "_mm")
        If mm = "true" Then
            CheckBox3.Checked = True
        Else
            CheckBox3.Checked = False
        End If

        mam = lireINI("jtravaille", Form1.ComboBox8.Text & personneSelectionnee & "_mam")
        If mam = "true" Then
            CheckBox4.Checked = True
        Else
            CheckBox4.Checked = False
        End If

        mem = lireINI("jtravaille", Form1.ComboBox8.Text & personneSelectionnee & "_mem")
        If mem = "true" Then
            CheckBox5.Checked = True
        Else
            CheckBox5.Checked = False
        End If

        meam = lireINI("jtravaille", Form1.ComboBox8.Text & personneSelectionnee & "_meam")
        If meam = "true" Then
            CheckBox6.Checked = True
        Else
            CheckBox6.Checked = False
        End If

        jm = lireINI("jtravaille", Form1.ComboBox8.Text & personneSelectionnee & "_jm")
        If jm = "true" Then
            CheckBox7.Checked = True
        Else
            CheckBox7.Checked = False
        End If

        jam = lireINI("jtravaille", Form1.ComboBox8.Text & personneSelectionnee & "_jam")
        If jam = "true" Then
            CheckBox8.Checked = True
        Else
            CheckBox8.Checked = False
        End If

        vm = lireINI("jtravaille", Form1.ComboBox8.Text & personneSelectionnee & "_vm")
        If vm = "true" Then
            CheckBox9.Checked = True
        Else
            CheckBox9.Checked = False
        End If


        vam = lireINI("jtravaille", Form1.ComboBox8.Text & personneSelectionnee & "_vam")
        If vam = "true" Then
            CheckBox10.Checked = True
        Else
            CheckBox10.Checked = False
        End If

        sm = lireINI("jtravaille", Form1.ComboBox8.Text & personneSelectionnee & "_sm")
        If sm = "true" Then
            CheckBox11.Checked = True
        Else
            CheckBox11.Checked = False
        End If

        sam = lireINI("jtravaille", Form1.ComboBox8.Text & personneSelectionnee & "_sam")
        If sam = "true" Then
            CheckBox12.Checked = True
        Else
            CheckBox12.Checked = False
        End If
        dm = lireINI("jtravaille", Form1.ComboBox8.Text & personneSelectionnee & "_dm")
        If dm = "true" Then
            CheckBox13.Checked = True
        Else
            CheckBox13.Checked = False
        End If

        dam = lireINI("jtravaille", Form1.ComboBox8.Text & personneSelectionnee & "_dam")
        If dam = "true" Then
            CheckBox14.Checked = True
        Else
            CheckBox14.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' Copies the fourteen values of the first person in ComboBox1 onto every other person. It runs
    ''' only after an OK/Cancel confirmation; Cancel does nothing.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim result As DialogResult

        result = MessageBox.Show("Voulez-vous vraiment poursuivre ?", "Confirmation", MessageBoxButtons.OKCancel, MessageBoxIcon.Question)

        If result = DialogResult.OK Then

            ' With fewer than two people there is no one to copy to, so the method stops before
            ' any write.
            If ComboBox1.Items.Count < 2 Then
                MessageBox.Show("Il faut au moins deux personnes dans ComboBox1.", "Attention", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            'Pour que ÇA FONCTIONNE: il faut obligatoirement que la première personne traitée soit la première personne de la combobox. 
            Dim reponse As DialogResult

            ' Choosing Yes selects index 0, which raises ComboBox1_SelectedIndexChanged and
            ' reloads the boxes for the first person; choosing No abandons the copy without
            ' writing.
            If ComboBox1.SelectedIndex <> 0 Then
                reponse = MessageBox.Show(
                "Attention, la personne sélectionnée n’est pas la première de la liste." & vbCrLf &
                "Voulez-vous que je sélectionne automatiquement la première personne avant de continuer ?",
                "Attention",
                MessageBoxButtons.YesNo,
                MessageBoxIcon.Warning)

                If reponse = DialogResult.Yes Then
                    If ComboBox1.Items.Count > 0 Then
                        ComboBox1.SelectedIndex = 0
                        MessageBox.Show("La première personne a été sélectionnée automatiquement.", "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Else
                    MessageBox.Show("Opération annulée.", "Annulation", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If

            Dim fichierINI As String = ".\badgeuse.ini"
            ' The source is always Items(0), whatever was selected before.
            Dim nomRef As String = ComboBox1.Items(0).ToString()
            Dim sections() As String = {"lm", "lam", "mm", "mam", "mem", "meam", "jm", "jam", "vm", "vam", "sm", "sam", "dm", "dam"}
            Dim valeurs(sections.Length - 1) As String

            ' Values are kept exactly as read. A key missing for the first person comes back as an
            ' empty string and is passed to ecrireINI as an empty string for the others, not as
            ' "false".
            For i As Integer = 0 To sections.Length - 1
                Dim cleComplete As String = $"{Form1.ComboBox8.Text}{nomRef}_{sections(i)}"
                valeurs(i) = lireINI("jtravaille", cleComplete)
                ' Debug.WriteLine calls are compiled only into debug builds, so these traces
                ' appear only there.
                Debug.WriteLine($"Lecture [{nomRef}] {cleComplete} = '{valeurs(i)}'")
            Next

            ' Étape 3 : Enregistrer les valeurs pour toutes les autres personnes
            'Écriture sur le INI

            For iperson = 1 To ComboBox1.Items.Count - 1 'on commence à 1 : la première personne sert de référence
                ' Example with three people: index 0 was read once above, then 14 keys are written
                ' for index 1 and 14 for index 2, 28 writes in all.
                Dim nomPersonneCible = ComboBox1.Items(iperson).ToString()

                For j = 0 To sections.Length - 1
                    Dim cleCible As String = $"{Form1.ComboBox8.Text}{nomPersonneCible}_{sections(j)}"
                    ' The boxes on screen are not touched here. They keep showing the selected
                    ' person, who by this point is the first person and whose values this loop
                    ' never changes.
                    ecrireINI("jtravaille", cleCible, valeurs(j))
                    Debug.WriteLine($"Écriture [{nomPersonneCible}] {cleCible} ← '{valeurs(j)}'")
                Next
            Next


            ' Shown only after every target person has received all fourteen values.
            MessageBox.Show("Tous les jours travaillés sont changés selon ceux de la première personne", "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

End Class
