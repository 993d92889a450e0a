''' <summary>
''' Fills three text fields with details of one tool: its number prefixed by "T", the comment from
''' index 0 of MagOutils, and values passed through trouveval. The Load handler blanks the fields
''' first. chargeinfos shows both R and L, while chargeinfosTurn shows only R.
''' </summary>
Public Class infosoutil

    Private Sub infosoutil_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        NumOutil.Text = ""
        Commentaire.Text = ""
        valeurs.Text = ""
    End Sub
    Sub chargeinfos(ByVal IDoutil As Integer, ByVal MyFormdessin As FormDessin)
        Try
            NumOutil.Text = "T" & IDoutil
            Commentaire.Text = MyFormdessin.MagOutils(IDoutil, 0)
            valeurs.Text = "R:" & trouveval(MyFormdessin.MagOutils(IDoutil, 2)) & " L:" & trouveval(MyFormdessin.MagOutils(IDoutil, 3))
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Sub chargeinfosTurn(ByVal IDoutil As Integer, ByVal MyFormdessin As FormDessin)
        Try
            NumOutil.Text = "T" & IDoutil
            Commentaire.Text = MyFormdessin.MagOutils(IDoutil, 0)
            valeurs.Text = "R:" & trouveval(MyFormdessin.MagOutils(IDoutil, 2))
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
