' Remplaçant de l'écran de connexion : la connexion n'est pas reconstruite ici. La fenêtre ne
' demande aucun mot de passe, ne vérifie aucune clé et ne débloque rien ; elle se ferme seulement.
Public Class login2

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
