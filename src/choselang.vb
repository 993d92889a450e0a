''' <summary>
''' Choix de la langue au premier démarrage (lang.txe absent) : chaque bouton fait ce que fait le
''' menu Fichier > langage correspondant, qui traduit les menus et écrit lang.txe.
''' </summary>
Public Class choselang
    Dim fp As FormPrincipale
    Public Sub New(ByVal fp As FormPrincipale)
        Me.fp = fp
        InitializeComponent()

    End Sub

    Private Sub ButtonAnglais_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAnglais.Click
        fp.MenuItem36.PerformClick()
        Me.Close()
    End Sub

    Private Sub ButtonFrancais_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonFrancais.Click
        fp.MenuItem37.PerformClick()
        Me.Close()
    End Sub
End Class
