Imports System.IO
Imports System.Text

''' <summary>
''' État partagé par Form1 et jtravaille, lecture/écriture de badgeuse.ini et comptage des jours
''' de la semaine entre deux dates.
''' </summary>
Module Module1

    ' Horaires de la journée (h1-h2, h3-h4 le matin ; h5-h6, h7-h8 l'après-midi) et calculs d'heures
    Public h1, h2, h3, h4, h5, h6, h7, h8 As TimeSpan
    Public heure1, heure2, heure3, heurem, heureapm, htotmapm As TimeSpan
    Public htotm, htotapm, htotm1, htotapm1, htotm2, htotapm2 As TimeSpan
    Public heuretotal, heuretotal1, heuretotal2, result1jour, result1jour2, text5, heur1, heur2 As TimeSpan
    Public tlundim, tlundiapm, tmardim, tmardiapm, tmercredim, tmercrediapm, tjeudim, tjeudiapm As TimeSpan
    Public tvendredim, tvendrediapm, tsamedim, tsamediapm, tdimanchem, tdimancheapm As TimeSpan

    ' Compteur : temps regroupe jours, heures, minutes et secondes en base 60
    Public temps As Double
    Public mois2, j2, j22, hr2, min2, sec2 As Integer
    Public heuredecale As Integer
    Public debutCompteur As Date

    ' Demi-journées travaillées : texte lu dans [jtravaille] et drapeau 1/0
    Public lm, lam, mm, mam, mem, meam, jm, jam, vm, vam, sm, sam, dm, dam As String
    Public lmt, lamt, mmt, mamt, memt, meamt, jmt, jamt, vmt, vamt, smt, samt, dmt, damt As Integer
    Public nlundi, nmardi, nmercredi, njeudi, nvendredi, nsamedi, ndimanche As Integer

    ' Heures que l'horaire compte pour ce jour : le matin et l'après-midi, s'ils sont travaillés
    ' ce jour de la semaine (drapeaux lus dans [jtravaille]).
    Public Function heuresDuJour(jour As Date) As TimeSpan
        Dim travailles() As Integer = {dmt, damt, lmt, lamt, mmt, mamt, memt, meamt, jmt, jamt, vmt, vamt, smt, samt}
        Dim i As Integer = 2 * jour.DayOfWeek
        Return TimeSpan.FromTicks(heurem.Ticks * travailles(i) + heureapm.Ticks * travailles(i + 1))
    End Function

    Public notemax As String

    '*****   Fichier INI   *****

    Private Function fichierINI() As String
        Return Path.Combine(Application.StartupPath, "badgeuse.ini")
    End Function

    ' Numéro de la ligne "cle=valeur" de [section], ou -1 ; les clés se comparent sans leurs espaces
    ' autour. fin reçoit la ligne où la section se termine (-1 si la section n'existe pas).
    Private Function chercherCle(lignes As List(Of String), section As String, cle As String, ByRef fin As Integer) As Integer
        Dim dansSection As Boolean = False
        fin = -1
        For i As Integer = 0 To lignes.Count - 1
            Dim ligne As String = lignes(i).Trim()
            If ligne.StartsWith("[") AndAlso ligne.EndsWith("]") Then
                If dansSection Then Return -1
                dansSection = String.Equals(ligne.Substring(1, ligne.Length - 2).Trim(), section, StringComparison.OrdinalIgnoreCase)
                If dansSection Then fin = i + 1
            ElseIf dansSection Then
                Dim egal As Integer = ligne.IndexOf("="c)
                If egal > 0 AndAlso String.Equals(ligne.Substring(0, egal).Trim(), cle.Trim(), StringComparison.OrdinalIgnoreCase) Then Return i
                If ligne <> "" Then fin = i + 1
            End If
        Next
        Return -1
    End Function

    Private Function lireLignes(fichier As String) As List(Of String)
        If Not File.Exists(fichier) Then Return New List(Of String)
        ' Encoding.UTF8 lit le fichier avec ou sans BOM
        Return File.ReadAllLines(fichier, Encoding.UTF8).ToList()
    End Function

    Public Function lireINI(section As String, cle As String) As String
        Dim lignes As List(Of String) = lireLignes(fichierINI())
        Dim fin As Integer
        Dim n As Integer = chercherCle(lignes, section, cle, fin)
        If n < 0 Then Return ""
        Return lignes(n).Substring(lignes(n).IndexOf("="c) + 1).Trim()
    End Function

    Public Sub ecrireINI(section As String, cle As String, valeur As String)
        Dim fichier As String = fichierINI()
        Dim lignes As List(Of String) = lireLignes(fichier)
        Dim fin As Integer
        Dim n As Integer = chercherCle(lignes, section, cle, fin)
        If n >= 0 Then
            lignes(n) = cle & "=" & valeur
        ElseIf fin >= 0 Then
            lignes.Insert(fin, cle & "=" & valeur)
        Else
            lignes.Add("[" & section & "]")
            lignes.Add(cle & "=" & valeur)
        End If
        File.WriteAllLines(fichier, lignes, New UTF8Encoding(False))
    End Sub

    Public Sub DeleteKey(fichier As String, section As String, cle As String)
        Dim lignes As List(Of String) = lireLignes(fichier)
        Dim fin As Integer
        Dim n As Integer = chercherCle(lignes, section, cle, fin)
        If n < 0 Then Exit Sub
        lignes.RemoveAt(n)
        File.WriteAllLines(fichier, lignes, New UTF8Encoding(False))
    End Sub

    '*****   Nombre de lundis, mardis... entre deux dates, les deux bouts exclus   *****

    Private Function nombreJours(d1 As Date, d2 As Date, jour As DayOfWeek) As Integer
        Dim n As Integer = 0
        Dim d As Date = d1.Date.AddDays(1)
        While d < d2.Date
            If d.DayOfWeek = jour Then n += 1
            d = d.AddDays(1)
        End While
        Return n
    End Function

    Public Function lundi(d1 As Date, d2 As Date) As Integer
        Return nombreJours(d1, d2, DayOfWeek.Monday)
    End Function

    Public Function mardi(d1 As Date, d2 As Date) As Integer
        Return nombreJours(d1, d2, DayOfWeek.Tuesday)
    End Function

    Public Function mercredi(d1 As Date, d2 As Date) As Integer
        Return nombreJours(d1, d2, DayOfWeek.Wednesday)
    End Function

    Public Function jeudi(d1 As Date, d2 As Date) As Integer
        Return nombreJours(d1, d2, DayOfWeek.Thursday)
    End Function

    Public Function vendredi(d1 As Date, d2 As Date) As Integer
        Return nombreJours(d1, d2, DayOfWeek.Friday)
    End Function

    Public Function samedi(d1 As Date, d2 As Date) As Integer
        Return nombreJours(d1, d2, DayOfWeek.Saturday)
    End Function

    Public Function dimanche(d1 As Date, d2 As Date) As Integer
        Return nombreJours(d1, d2, DayOfWeek.Sunday)
    End Function

End Module
