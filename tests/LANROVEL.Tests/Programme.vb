Imports System.IO
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Démarre la fenêtre principale une seule fois, sur un fil d'interface unique, comme le fait
''' My.Application ; chaque test y exécute son code par Ui(...).
''' </summary>
Public Module Programme
    Private fil As Thread
    Private hote As Form
    Private principale As FormPrincipale
    Public ReadOnly Dossier As String = Path.Combine(Path.GetTempPath(), "lanrovel-tests")
    ''' <summary>Textes des boîtes de message fermées par le fil d'interface, dans l'ordre.</summary>
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>Vrai : la prochaine boîte de message est fermée par « Oui » (puis remis à Faux).</summary>
    Public Oui As Boolean
    Private WithEvents fermeBoites As System.Windows.Forms.Timer

    Public Sub Ui(ByVal action As Action)
        Demarre()
        Dim erreur As Exception = Nothing
        hote.Invoke(New MethodInvoker(Sub()
                                          Try
                                              action()
                                          Catch ex As Exception
                                              erreur = ex
                                          End Try
                                          ' Les objets X11 abandonnés (curseurs, fenêtres) sont finalisés ici, pendant
                                          ' que le fil d'interface attend, et non en même temps que lui.
                                          GC.Collect()
                                          GC.WaitForPendingFinalizers()
                                      End Sub))
        If erreur IsNot Nothing Then Throw New Exception(erreur.Message, erreur)
    End Sub

    Public Function Fp() As FormPrincipale
        Demarre()
        Return principale
    End Function

    ''' <summary>Laisse passer les messages en attente (peinture, minuteries).</summary>
    Public Sub Pompe()
        For i As Integer = 1 To 5
            Application.DoEvents()
        Next
    End Sub

    ' Une boîte de message modale bloquerait le test : son texte est noté, puis elle est fermée.
    Private Sub fermeBoites_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles fermeBoites.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If f.GetType().Name = "MessageBoxForm" Then
                Messages.Add(CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
                If Oui Then Oui = False : f.DialogResult = DialogResult.Yes Else f.Close()
            End If
        Next
    End Sub

    ' Sous Mono, Application.StartupPath vient de argv[0] : on le pointe sur LANROVEL.exe, à côté
    ' duquel la construction copie les données, comme si le programme avait été lancé lui-même.
    <Runtime.InteropServices.DllImport("__Internal")>
    Private Function mono_runtime_set_main_args(ByVal argc As Integer, ByVal argv As String()) As Integer
    End Function

    Private Sub Demarre()
        If fil IsNot Nothing Then Return
        mono_runtime_set_main_args(1, {Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "LANROVEL.exe")})
        Dim pret As New ManualResetEvent(False)
        Directory.CreateDirectory(Dossier)
        If Environment.GetEnvironmentVariable("ALLUSERSPROFILE") Is Nothing Then
            Environment.SetEnvironmentVariable("ALLUSERSPROFILE", Path.Combine(Dossier, "allusers"))
        End If
        Directory.CreateDirectory(Environment.GetEnvironmentVariable("ALLUSERSPROFILE"))
        ' lang.txe est lu dans le dossier courant au démarrage (2 = français)
        File.WriteAllText(Path.Combine(Dossier, "lang.txe"), "2" & vbCrLf)
        Environment.CurrentDirectory = Dossier
        fil = New Thread(Sub()
                             hote = New Form()
                             Dim h = hote.Handle
                             fermeBoites = New System.Windows.Forms.Timer With {.Interval = 100, .Enabled = True}
                             principale = Global.LANROVEL.My.MyProject.Forms.FormPrincipale
                             principale.Show()
                             Pompe()
                             pret.Set()
                             Application.Run()
                         End Sub)
        fil.IsBackground = True
        fil.SetApartmentState(ApartmentState.STA)
        fil.Start()
        pret.WaitOne()
    End Sub
End Module
