Imports System.Reflection
Imports System.Threading
Imports badgeuse

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Prépare les fichiers de données dans le dossier de démarrage du programme (ici celui de l'hôte
''' des tests, qui devient aussi le dossier de travail), ouvre Form1 comme le démarrage l'ouvre et
''' répond aux boîtes de message pour qu'aucun test ne reste bloqué.
''' </summary>
Public Module Outils

    Public ReadOnly Property Dossier As String
        Get
            Return Application.StartupPath
        End Get
    End Property

    ' Les textes des boîtes de message affichées pendant le test, dans l'ordre.
    Public Messages As New List(Of String)

    Public Const IniDepart As String = "[DernierePersonSelect]" & vbLf & "General=0" & vbLf & "[coefficient155]" & vbLf & "coeff=True" & vbLf &
        "[coefficient120]" & vbLf & "coeff=False" & vbLf & "[notemaximum]" & vbLf & "notemaximum=20" & vbLf

    ' Supprime les seuls fichiers que le programme écrit.
    Public Sub Nettoyer()
        For Each f In Directory.GetFiles(Dossier)
            Dim nom = Path.GetFileName(f).ToLower()
            If nom = "groupes.txt" OrElse nom = "badgeuse.ini" OrElse nom = "tencours.txt" OrElse nom = "travauxencours.pdf" OrElse
               nom.EndsWith("employes.txt") OrElse nom.EndsWith("travaux.txt") Then File.Delete(f)
        Next
    End Sub

    ''' Le groupe Atelier avec deux personnes et deux travaux, et les réglages du départ.
    Public Sub Donnees(Optional ini As String = IniDepart, Optional groupes As String = "Atelier" & vbLf)
        Nettoyer()
        Directory.SetCurrentDirectory(Dossier)
        File.WriteAllText("groupes.txt", groupes)
        File.WriteAllText("Atelieremployes.txt", "Alice" & vbLf & "Bernard" & vbLf)
        File.WriteAllText("Ateliertravaux.txt", "Montage" & vbLf & "Soudure" & vbLf)
        File.WriteAllText("badgeuse.ini", ini)
    End Sub

    ''' Lance le corps du test sur un fil à lui : Form1 y est l'instance par défaut de ce fil.
    Public Sub SurFil(corps As Action)
        Dim erreur As Exception = Nothing
        Dim fil As New Thread(Sub()
                                  Dim fermeur As New System.Windows.Forms.Timer With {.Interval = 50}
                                  Dim surErreur As ThreadExceptionEventHandler = Sub(s, e) erreur = e.Exception
                                  Try
                                      AddHandler Application.ThreadException, surErreur
                                      AddHandler fermeur.Tick, AddressOf RepondreMessages
                                      fermeur.Start()
                                      corps()
                                  Catch ex As Exception
                                      erreur = ex
                                  Finally
                                      fermeur.Stop()
                                      RemoveHandler Application.ThreadException, surErreur
                                      For Each f In Application.OpenForms.Cast(Of Form)().ToList()
                                          f.Dispose()
                                      Next
                                  End Try
                              End Sub)
        fil.SetApartmentState(ApartmentState.STA)
        Messages.Clear()
        fil.Start()
        Dim fini = fil.Join(TimeSpan.FromSeconds(120))
        Nettoyer()
        If Not fini Then Throw New TimeoutException("le test ne s'est pas terminé")
        If erreur IsNot Nothing Then Throw New Exception(erreur.ToString())
    End Sub

    ' Répond au premier bouton (OK, Oui) de chaque boîte de message ouverte et garde son texte.
    Private Sub RepondreMessages(sender As Object, e As EventArgs)
        For Each f In Application.OpenForms.Cast(Of Form)().ToList()
            If f.GetType().Name = "MessageBoxForm" Then
                Messages.Add(CStr(Champ(f, "msgbox_text")))
                CType(Champ(f, "buttons"), Button())(0).PerformClick()
            End If
        Next
    End Sub

    Private Function Champ(o As Object, nom As String) As Object
        Return o.GetType().GetField(nom, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(o)
    End Function

    ''' Appelle un gestionnaire privé du formulaire, comme l'événement qu'il traite.
    Public Sub Appeler(f As Form, methode As String)
        f.GetType().GetMethod(methode, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {f, EventArgs.Empty})
    End Sub

    ''' Ouvre Form1 comme le démarrage du programme l'ouvre.
    Public Function Ouvrir() As Form1
        Dim f As Form1 = Fenetres.Form1
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Friend ReadOnly Property Fenetres As Global.badgeuse.My.MyProject.MyForms
        Get
            Return Global.badgeuse.My.MyProject.Forms
        End Get
    End Property

    Public Sub Cliquer(b As Button)
        b.PerformClick()
        Application.DoEvents()
    End Sub

    Public Function Lire(section As String, cle As String) As String
        Return Module1.lireINI(section, cle)
    End Function

    ' Les huit heures de la journée d'une personne, dans [heuresjournaliere].
    Public Sub Horaires(personne As String, ParamArray heures() As String)
        For i = 0 To 7
            Module1.ecrireINI("heuresjournaliere", "Atelier" & personne & "_heure" & (i + 1), heures(i))
        Next
    End Sub

    ' Les demi-journées travaillées (ou non) d'une personne, dans [jtravaille].
    Public Sub Jours(personne As String, valeur As String, ParamArray moments() As String)
        For Each d In moments
            Module1.ecrireINI("jtravaille", "Atelier" & personne & "_" & d, valeur)
        Next
    End Sub

    Public ReadOnly DemiJournees() As String = {"lm", "lam", "mm", "mam", "mem", "meam", "jm", "jam", "vm", "vam", "sm", "sam", "dm", "dam"}

    ' Le matin et l'après-midi du jour de la semaine d'une date : lundi donne lm et lam.
    Public Function DemiJourneesDu(d As Date) As String()
        Dim i = (CInt(d.DayOfWeek) + 6) Mod 7
        Return {DemiJournees(2 * i), DemiJournees(2 * i + 1)}
    End Function

    ''' Déclenche un événement d'un contrôle comme Windows Forms le fait (OnKeyPress, OnLostFocus...).
    Public Sub Evenement(c As Control, methode As String, e As EventArgs)
        GetType(Control).GetMethod(methode, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {e})
    End Sub
End Module
