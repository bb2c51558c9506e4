' Keeps two lists in step with per-area text files each time their buttons gain focus. The area
' name in ComboBox8 is prefixed to employes.txt or travaux.txt in the startup folder, and the
' file's non-empty lines fill ComboBox2 or ComboBox1. Entries found in ComboBox6 or ComboBox7 but
' not in the reloaded list then have their stored values removed from badgeuse.ini through
' DeleteKey. Clicking either button only shows a notice.
Option Strict Off
Option Explicit On

Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The click changes no file and no list; only the focus handlers below read the files.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        MsgBox("Avec cette version démonstration, vous ne pouvez pas ajouter ou enlever des items")

    End Sub


    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        MsgBox("Avec cette version démonstration, vous ne pouvez pas ajouter ou enlever des items")

    End Sub

    Private Sub Button8_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Button8.DragOver

    End Sub


    Private Sub Button8_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.GotFocus

        Dim srm2 As StreamReader
        Dim ligne As String
        Dim AreaName As [String]
        ligne = ""
        TextBox15.Text = ""
        AreaName = ComboBox8.Text


        ' No separator is inserted, so an area named Nord gives Nordemployes.txt beside the
        ' executable.
        Dim fichier As String = AreaName + "employes.txt"
        Dim key As String = Path.Combine(Application.StartupPath, fichier)


        ' A missing or zero-length file skips the load, so ComboBox2 keeps its previous items, and
        ' those still drive the cleanup below.
        If Not System.IO.File.Exists(key) OrElse New FileInfo(key).Length = 0 Then

        Else
            ComboBox2.Items.Clear()
            srm2 = New StreamReader(key)
            Do While srm2.Peek <> -1
                ligne = srm2.ReadLine
                If ligne = "" Then
                Else
                    ComboBox2.Items.Add(ligne)
                End If
            Loop
            ' Setting Sorted after the items are added sorts them, so index 0 is the
            ' alphabetically first name.
            ComboBox2.Sorted = True
            If ComboBox2.Items.Count > 0 Then ComboBox2.SelectedIndex = 0
            srm2.Close()
        End If

        Dim i, j As Integer
        j = 0
        ' Cleanup runs only when ComboBox2 is shorter than ComboBox6; with equal counts, a renamed
        ' entry is not cleaned.
        If ComboBox2.Items.Count < ComboBox6.Items.Count Then
            For i = 0 To ComboBox6.Items.Count - 1
                j = 0
                ' j marks a match for ComboBox6 item i, and the test at the last k decides removal
                ' only after every entry has been compared. For example, ComboBox6 A,B,C against
                ' ComboBox2 A,C leaves j=0 only for B. An empty ComboBox2 never enters this loop,
                ' so nothing is deleted.
                For k As Integer = 0 To ComboBox2.Items.Count - 1
                    ' With Option Strict Off, the two Object items are compared late-bound.
                    If ComboBox6.Items(i) = ComboBox2.Items(k) Then j = 1
                    If k = ComboBox2.Items.Count - 1 And j <> 1 Then
                        ' Eleven entries are deleted, each named by the missing item joined to the
                        ' current ComboBox1 text, so only that combination loses its stored
                        ' values.
                        DeleteKey(".\badgeuse.ini", "boutonstop", ComboBox6.Items(i) & ComboBox1.Text)
                        DeleteKey(".\badgeuse.ini", "htot1", ComboBox6.Items(i) & ComboBox1.Text)
                        DeleteKey(".\badgeuse.ini", "htot2", ComboBox6.Items(i) & ComboBox1.Text)
                        DeleteKey(".\badgeuse.ini", "heured1", ComboBox6.Items(i) & ComboBox1.Text)
                        DeleteKey(".\badgeuse.ini", "heured2", ComboBox6.Items(i) & ComboBox1.Text)
                        DeleteKey(".\badgeuse.ini", "heured3", ComboBox6.Items(i) & ComboBox1.Text)
                        DeleteKey(".\badgeuse.ini", "heured4", ComboBox6.Items(i) & ComboBox1.Text)
                        DeleteKey(".\badgeuse.ini", "dated1", ComboBox6.Items(i) & ComboBox1.Text)
                        DeleteKey(".\badgeuse.ini", "dated2", ComboBox6.Items(i) & ComboBox1.Text)
                        DeleteKey(".\badgeuse.ini", "notes", ComboBox6.Items(i) & ComboBox1.Text)
                        DeleteKey(".\badgeuse.ini", "heured1d", ComboBox6.Items(i) & ComboBox1.Text)
                    End If
                Next k
            Next i
        End If
        ' This second load makes ComboBox2 reflect the file after cleanup and selects its first
        ' entry. A missing or empty file still leaves the list untouched.
        If ComboBox2.Items.Count > 0 Then ComboBox2.SelectedIndex = 0
        If Not System.IO.File.Exists(key) OrElse New FileInfo(key).Length = 0 Then Exit Sub
        ComboBox2.Items.Clear()
        srm2 = New StreamReader(key)
        Do While srm2.Peek <> -1
            ligne = srm2.ReadLine
            If ligne = "" Then
            Else
                ComboBox2.Items.Add(ligne)
            End If
        Loop
        ComboBox2.Sorted = True
        If ComboBox2.Items.Count > 0 Then ComboBox2.SelectedIndex = 0
        srm2.Close()

    End Sub

    Private Sub Button7_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Button7.DragOver

    End Sub


    Private Sub Button7_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.GotFocus

        Dim srm2 As StreamReader
        Dim ligne As String
        Dim AreaName As [String]

        ligne = ""
        AreaName = ComboBox8.Text

        Dim fichier As String = AreaName + "travaux.txt"
        Dim key As String = Path.Combine(Application.StartupPath, fichier)

        ' As with the employee file, a missing or empty file leaves ComboBox1 and its old items in
        ' place for the comparison.
        If Not System.IO.File.Exists(key) OrElse New FileInfo(key).Length = 0 Then
        Else
            ComboBox1.Items.Clear()
            srm2 = New StreamReader(key)
            Do While srm2.Peek <> -1
                ligne = srm2.ReadLine
                If ligne = "" Then
                Else
                    ComboBox1.Items.Add(ligne)
                End If
            Loop
            ' Sorted is never set here, so ComboBox1 keeps the file's line order.
            If ComboBox1.Items.Count > 0 Then ComboBox1.SelectedIndex = 0
            srm2.Close()
        End If

        Dim i, j As Integer
        j = 0
        If ComboBox1.Items.Count < ComboBox7.Items.Count Then
            For i = 0 To ComboBox7.Items.Count - 1
                j = 0
                For k As Integer = 0 To ComboBox1.Items.Count - 1
                    If ComboBox7.Items(i) = ComboBox1.Items(k) Then j = 1
                    If k = ComboBox1.Items.Count - 1 And j <> 1 Then
                        ' heurestr is named by the job item alone, while notes puts the current
                        ' ComboBox2 text before it, the same name-then-job form used by the
                        ' employee cleanup.
                        DeleteKey(".\badgeuse.ini", "heurestr", ComboBox7.Items(i))
                        DeleteKey(".\badgeuse.ini", "notes", ComboBox2.Text & ComboBox7.Items(i))

                    End If
                Next k
            Next i
        End If
        ' This reselects the first employee before ComboBox1 is reloaded.
        If ComboBox2.Items.Count > 0 Then ComboBox2.SelectedIndex = 0
        ' This second load makes ComboBox1 reflect the file after cleanup; a missing or empty file
        ' leaves the list untouched, as above.
        If Not System.IO.File.Exists(key) OrElse New FileInfo(key).Length = 0 Then Exit Sub
        ' The reload repeats the first pass, keeping file order with blank lines skipped.
        ComboBox1.Items.Clear()
        srm2 = New StreamReader(key)
        Do While srm2.Peek <> -1
            ligne = srm2.ReadLine
            If ligne = "" Then
            Else
                ComboBox1.Items.Add(ligne)
            End If
        Loop
        If ComboBox1.Items.Count > 0 Then ComboBox1.SelectedIndex = 0
        srm2.Close()


    End Sub
End Class
