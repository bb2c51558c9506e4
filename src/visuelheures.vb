' Builds a form that lists work states, times, notes and people, lets the user filter those rows
' by typed text, and exports the visible rows to a PDF report. The full row set is kept in
' ListeOriginale, and FiltrerListView rebuilds ListView1 from it whenever the filter box changes.
' The export reads ListView1 as it stands, so an active filter also limits which rows reach the
' PDF. Header text in both the label and the report comes from combo boxes on Form1.
Imports System.Diagnostics
Imports System.Globalization
Imports System.IO
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Drawing.Printing


Public Class visuelheures
    ''' <summary>
    ''' FiltrerListView refills ListView1 only from this list, so a row must be here for the filter
    ''' to show it.
    ''' </summary>
    Public ListeOriginale As New List(Of ListViewItem)
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()

    End Sub


    Private Sub visuelheures_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Width = 753
        Me.Height = 620
        ' Shows the text of Form1.ComboBox1 with today's date as day/month/year, followed by the
        ' legend for the state codes.
        Label1.Text = Form1.ComboBox1.Text & "     " & Date.Now.ToString("dd/MM/yyyy") & "  ETAT : EC = en cours, TE = terminé, PC = pas commencé"

    End Sub

    Private Sub RichTextBox1_TextChanged(sender As Object, e As EventArgs)

    End Sub
    ' nb j essaie d ajouter un filtre qui marche dans le listview
    Private Sub FiltrerListView(texte As String)
        ' BeginUpdate and EndUpdate suppress redrawing while the list is cleared and refilled.
        ListView1.BeginUpdate()
        ListView1.Items.Clear()

        ' Empty or whitespace-only text restores every stored row.
        If String.IsNullOrWhiteSpace(texte) Then
            ' Pas de filtre : tout rajouter
            ListView1.Items.AddRange(ListeOriginale.ToArray())
        Else
            ' Both sides are lowercased, so matching ignores case. A row is kept if any of its
            ' columns contains the text, so "ec" matches the state "EC" and also any note or name
            ' containing "ec".
            texte = texte.ToLowerInvariant()
            Dim resultats = ListeOriginale.Where(Function(it)
                                                     Return it.SubItems.Cast(Of ListViewItem.ListViewSubItem)() _
                                    .Any(Function(si) si.Text.ToLowerInvariant().Contains(texte))
                                                 End Function).ToList()
            ListView1.Items.AddRange(resultats.ToArray())
        End If

        ListView1.EndUpdate()
    End Sub
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Try
            ' Ends any running process named "travauxencours" before writing the report. Errors
            ' while listing or stopping these processes are ignored, and generation continues.
            Dim processus() As Process = Process.GetProcessesByName("travauxencours")
            For Each p As Process In processus
                p.Kill()
            Next
        Catch

        End Try


        ' This is a relative path, so the file lands in the current working directory.
        ' FileMode.Create overwrites any earlier report.
        Dim cheminFichierRapport As String = "travauxencours.pdf"
        Dim culture As CultureInfo = CultureInfo.GetCultureInfo("fr-FR")

        Try
            ' A4 page with left and right margins of 40, a top margin of 50 and a bottom margin of
            ' 40 points.
            Dim pdfDoc As New Document(PageSize.A4, 40, 40, 50, 40)

            Using fs As New FileStream(cheminFichierRapport, FileMode.Create, FileAccess.Write, FileShare.None)
                Dim writer = PdfWriter.GetInstance(pdfDoc, fs)
                Dim footer As New PdfFooter()
                writer.PageEvent = footer
                pdfDoc.Open()

                ' Polices
                Dim titreFont As iTextSharp.text.Font = FontFactory.GetFont("Helvetica-Bold", 14)
                Dim normalFont As iTextSharp.text.Font = FontFactory.GetFont("Helvetica", 9)
                Dim headerFont As iTextSharp.text.Font = FontFactory.GetFont("Helvetica-Bold", 10)

                ' En-tête du document
                pdfDoc.Add(New Paragraph("Travail en cours de toutes les personnes du groupe : " & Form1.ComboBox8.Text, titreFont))
                pdfDoc.Add(New Paragraph("Travail :" & Form1.ComboBox1.Text))
                pdfDoc.Add(New Paragraph(DateTime.Now.ToString("dd MMMM yyyy HH:mm:ss", culture), normalFont))
                pdfDoc.Add(New Paragraph("Si, dans la colonne État, vous avez le travail en EC, l’heure et la note seront erronées. Arrêtez les personnes afin que les heures et les notes soient justes."))
                pdfDoc.Add(New Paragraph("Les différents états : EC = en cours; TE = terminé; PC = pas commencé"))


                pdfDoc.Add(New Paragraph(" "))


                ' Création du tableau
                Dim table As New iTextSharp.text.pdf.PdfPTable(4)
                table.WidthPercentage = 100
                ' These are relative widths that sum to 100, so the notes column takes 35% of the
                ' full page width.
                table.SetWidths({20, 20, 35, 25})

                ' En-têtes du tableau
                Dim entetes = {"État", "Temps", "Note(s)", "Personne(s)"}
                For Each texteEnTete In entetes
                    Dim cell As New iTextSharp.text.pdf.PdfPCell(New Phrase(texteEnTete, headerFont))
                    cell.BackgroundColor = New BaseColor(180, 180, 180)
                    cell.HorizontalAlignment = Element.ALIGN_CENTER
                    cell.Padding = 5
                    table.AddCell(cell)
                Next

                ' Remplissage des lignes depuis le ListView
                Dim items = ListView1.Items
                ' With no visible rows, only the message is written, and the table holding just
                ' its header row is never added.
                If items.Count = 0 Then
                    pdfDoc.Add(New Paragraph("Aucune donnée à afficher.", normalFont))
                Else
                    Dim compteur As Integer = 1
                    For Each item As ListViewItem In items
                        ' Rows with fewer than four columns are skipped before compteur is
                        ' incremented, so the row stripes still alternate across the rows that are
                        ' kept.
                        If item.SubItems.Count < 4 Then Continue For

                        Dim etatValue As String = item.SubItems(0).Text.Trim()
                        Dim tempsValue As String = item.SubItems(1).Text.Trim()
                        Dim noteValue As String = item.SubItems(2).Text.Trim()
                        Dim personneValue As String = item.SubItems(3).Text.Trim()

                        ' compteur starts at 1, so the first data row is white, the second light
                        ' grey, and so on.
                        Dim rowColor As BaseColor = If(compteur Mod 2 = 0, New BaseColor(245, 245, 245), BaseColor.WHITE)

                        Dim cell1 As New iTextSharp.text.pdf.PdfPCell(New Phrase(etatValue, normalFont))
                        Dim cell2 As New iTextSharp.text.pdf.PdfPCell(New Phrase(tempsValue, normalFont))
                        Dim cell3 As New iTextSharp.text.pdf.PdfPCell(New Phrase(noteValue, normalFont))
                        Dim cell4 As New iTextSharp.text.pdf.PdfPCell(New Phrase(personneValue, normalFont))

                        For Each cell In {cell1, cell2, cell3, cell4}
                            cell.BackgroundColor = rowColor
                            cell.Padding = 5
                            cell.HorizontalAlignment = iTextSharp.text.Element.ALIGN_CENTER
                            table.AddCell(cell)
                        Next

                        compteur += 1
                    Next

                    pdfDoc.Add(table)
                End If

                ' Fermeture propre
                pdfDoc.Close()
                footer.OnCloseDocument(writer, pdfDoc)
            End Using

            ' Opens the finished report in the program associated with PDF files.
            Process.Start(cheminFichierRapport)
        Catch ex As Exception

            ' Any failure while creating or opening the file ends here. A report still open in a
            ' viewer stops FileMode.Create from replacing it, hence the advice to close it.
            MsgBox("Erreur lors de la création du fichier PDF : " & ex.Message & vbCrLf & "Si un fichier PDF est déjà ouvert, veuillez le fermer, puis recommencer.", MsgBoxStyle.Critical)

        End Try
    End Sub
    Private Sub TextBoxFiltre_TextChanged(sender As Object, e As EventArgs) Handles TextBoxFiltre.TextChanged
        ' The filter is reapplied on every change to the text box.
        FiltrerListView(TextBoxFiltre.Text)

    End Sub

    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged

    End Sub
End Class
