''' <summary>
''' Avis montré par pub() chaque fois qu'une fonction est refusée sans licence. L'appelant le
''' place d'après sa largeur, d'où sa taille fixe.
''' </summary>
Public Class obtlic

    Private Sub LinkSite_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkSite.LinkClicked
        ' Même adresse que le menu d'aide du site.
        Try
            System.Diagnostics.Process.Start("http://www.vendor.example/index.htm")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ButtonFermer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonFermer.Click
        Me.Close()
    End Sub
End Class
