' Shows a list of people with work in progress, narrows it as the user types, and exports the rows
' shown to a PDF table that then opens. ListeOriginale holds the full item set, and filtering
' always rebuilds ListView1 from it. Items added only to ListView1 therefore vanish on the next
' filter change. The export reads ListView1.Items, so the PDF contains only the rows that pass the
' current filter.
Imports System.Globalization
Imports System.IO
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Public Class travauxencours
    Public ListeOriginale As New List(Of ListViewItem)()
    Public Property SaveFileDialog1 As Object

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub


    Private Sub FiltrerListView(texte As String)
        ' Vider temporairement la ListView
        ListView1.BeginUpdate()
        ListView1.Items.Clear()

        ' Whitespace-only text counts as empty and restores every original item.
        If String.IsNullOrWhiteSpace(texte) Then
            ' Si le champ de filtre est vide, réaffiche tous les éléments
            ListView1.Items.AddRange(ListeOriginale.ToArray())
            ListView1.EndUpdate()
            Exit Sub
        End If

        ' S'il y a du texte, on filtre
        Dim criteres = texte.ToLowerInvariant()
        ' An item matches when any of its sub-items contains the text, ignoring case on both
        ' sides. For example, "dup" matches a row whose first column is "Dupont".
        Dim resultatsFiltres = ListeOriginale.Where(Function(it)
                                                        Return it.SubItems.Cast(Of ListViewItem.ListViewSubItem)() _
                                               .Any(Function(si) si.Text.ToLowerInvariant().Contains(criteres))
                                                    End Function).ToList()

        ListView1.Items.AddRange(resultatsFiltres.ToArray())
        ListView1.EndUpdate()
    End Sub

    Private Sub TextBoxFiltre_TextChanged(sender As Object, e As EventArgs) Handles TextBoxFiltre.TextChanged
        FiltrerListView(TextBoxFiltre.Text)
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Try
            Try
                ' Any failure while ending these processes is ignored, so the export still goes
                ' ahead.
                Dim procs = Process.GetProcessesByName("travauxencours")
                For Each proc In procs
                    proc.Kill()
                Next
            Catch
            End Try

            ' The relative path resolves against the current working directory. FileMode.Create
            ' overwrites an existing file, and FileShare.None makes the open throw if another
            ' program holds the file. That error reaches the outer handler, whose message asks the
            ' user to close the PDF.
            Dim filePath As String = "travauxencours.pdf"

            Dim culture As CultureInfo = CultureInfo.GetCultureInfo("fr-FR")

            ' Création du document
            Dim doc As New Document(PageSize.A4, 40, 40, 50, 40)
            Using stream As New FileStream(filePath, FileMode.Create, FileAccess.Write, FileShare.None)
                Dim writer As PdfWriter = PdfWriter.GetInstance(doc, stream)

                ' On attache le pied de page
                Dim footer As New PdfFooter()
                ' The footer is attached before doc.Open so that its page events run for every
                ' page.
                writer.PageEvent = footer

                doc.Open()

                ' Polices
                Dim fontTitre As Font = FontFactory.GetFont("Helvetica-Bold", 14)
                Dim fontContenu As Font = FontFactory.GetFont("Helvetica", 9)

                ' Titre
                doc.Add(New Paragraph($"🚨 Personne(s) avec travail en cours : {Form1.ComboBox8.Text}", fontTitre))
                ' The fr-FR culture writes the month name in French.
                doc.Add(New Paragraph("🕒 " & DateTime.Now.ToString("dd MMMM yyyy HH:mm:ss", culture), fontContenu))
                doc.Add(New Paragraph(" "))

                ' Tableau
                Dim table As New PdfPTable(2)
                table.WidthPercentage = 100
                ' The relative widths 40 and 60 give the two columns 40% and 60% of the table
                ' width.
                table.SetWidths(New Integer() {40, 60})

                ' Entêtes
                Dim headers = New String() {"Personne(s)", $"Travail(aux) en cours : {Form1.ComboBox8.Text}"}

                For Each header In headers
                    Dim cellHeader As New PdfPCell(New Phrase(header, FontFactory.GetFont("Helvetica-Bold", 10)))
                    cellHeader.BackgroundColor = New BaseColor(180, 180, 180)
                    cellHeader.HorizontalAlignment = Element.ALIGN_CENTER
                    cellHeader.Padding = 5
                    table.AddCell(cellHeader)
                Next
                ' Remplissage des lignes
                Dim items = ListView1.Items
                ' With no rows, only a notice is added, and the header cells built above never
                ' reach the document.
                If items.Count = 0 Then
                    doc.Add(New Paragraph("Aucune donnée à afficher.", fontContenu))
                Else
                    Dim compteur As Integer = 1
                    For Each item As ListViewItem In items
                        ' Rows with fewer than two sub-items are skipped without advancing
                        ' compteur, so the row shading keeps alternating.
                        If item.SubItems.Count < 2 Then Continue For

                        Dim colonne1 = item.SubItems(0).Text.Trim()
                        Dim colonne2 = item.SubItems(1).Text.Trim()

                        ' compteur starts at 1, so the first row is white, the second light grey,
                        ' and so on.
                        Dim couleurLigne As BaseColor = If(compteur Mod 2 = 0, New BaseColor(240, 240, 240), BaseColor.WHITE)

                        Dim cell1 As New PdfPCell(New Phrase(colonne1, fontContenu))
                        Dim cell2 As New PdfPCell(New Phrase(colonne2, fontContenu))
                        For Each c In {cell1, cell2}
                            c.BackgroundColor = couleurLigne
                            c.Padding = 5
                            c.HorizontalAlignment = Element.ALIGN_CENTER
                        Next
                        table.AddCell(cell1)
                        table.AddCell(cell2)
                        compteur += 1
                    Next

                    doc.Add(table)
                End If

                ' Fermeture du doc
                doc.Close()

                footer.OnCloseDocument(writer, doc)
            End Using

            'Ouverture automatique du PDF
            Process.Start(filePath)
        Catch ex As Exception
            ' Every exception ends up here; the message gives its reason.
            MsgBox("Erreur lors de la création du fichier PDF : " & ex.Message & vbCrLf & "Si un fichier PDF est déjà ouvert, veuillez le fermer, puis recommencer.", MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub travauxencours_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The window size is reset to fixed values on every load.
        Me.Width = 754
        Me.Height = 600
    End Sub
End Class
