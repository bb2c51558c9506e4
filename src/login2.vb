' Remplaçant de l'écran de connexion : la connexion n'est pas reconstruite ici. La fenêtre est celle
' de login1 ; elle ne demande aucun mot de passe, ne vérifie aucune clé et ne débloque rien.
Public Class login2
    Inherits login1

    Public Sub New()
        Text = "Connexion 2"
    End Sub
End Class
