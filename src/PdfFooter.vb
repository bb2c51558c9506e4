Imports iTextSharp.text
Imports iTextSharp.text.pdf

''' <summary>
''' Pied de page des rapports PDF : le numéro de la page, centré en bas de chaque page.
''' </summary>
Public Class PdfFooter
    Inherits PdfPageEventHelper

    Public Overrides Sub OnEndPage(writer As PdfWriter, document As Document)
        Dim texte As New Phrase("Page " & writer.PageNumber, FontFactory.GetFont("Helvetica", 8))
        ColumnText.ShowTextAligned(writer.DirectContent, Element.ALIGN_CENTER, texte,
                                   (document.Left + document.Right) / 2, document.Bottom - 20, 0)
    End Sub
End Class
