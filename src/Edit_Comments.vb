Public Class Edit_Comments

    'Si fermeture de la fenetre > je met a jour dans le module
    Private Sub Edit_Comments_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Any close writes both notes back, so closing never discards edits.
        With FormP.fd
            .commentairesA = CommentsA.Text
            .commentairesB = CommentsB.Text
        End With
    End Sub

    'Si lancement de la fenetre > MAJ paneau comment
    Private Sub Edit_Comments_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Read once at load; outside changes made meanwhile are overwritten on close.
        With FormP.fd
            CommentsA.Text = .commentairesA
            CommentsB.Text = .commentairesB
        End With
    End Sub

End Class
