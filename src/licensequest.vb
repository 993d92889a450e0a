''' <summary>
''' Fenêtre du menu "Licence..." : état de la licence et marche à suivre pour en demander une. Elle
''' ne fait que lire licvalid, que la fenêtre de démarrage a fixé.
''' </summary>
Public Class licensequest

    Private Sub licensequest_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If licvalid = 0 Then
            LabelEtat.Text = "Version de démonstration : aucune licence valide."
        Else
            LabelEtat.Text = "Licence valide."
        End If
    End Sub

    Private Sub ButtonFermer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonFermer.Click
        Me.Close()
    End Sub
End Class
