Imports System.Data.OleDb
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Friend Class HeuresForm

    ''' <summary>
    ''' Constructor initialises nothing, so a new instance holds no state.
    ''' </summary>
    Public Sub New()

    End Sub

End Class
