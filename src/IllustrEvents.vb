''' <summary>
''' Handles a click on a gallery thumbnail: reloads the image named by the box's Tag and stores a
''' new CIllustration at 50,50, a fifth of the image's size, as the pending illustration.
''' </summary>
Module IllustrEvents
    Public Sub IllustrationStart(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            outil = 80
            Dim p As PictureBox = CType(sender, PictureBox)
            Dim UrlIll As String = CStr(p.Tag)

            Dim img As Image = Image.FromFile((UserFolder & UrlIll).Replace("\", "/"))
            Dim illu As New CIllustration(0)
            illu.imageUrl = UrlIll
            illu.X = 50
            illu.Y = 50
            illu.Proportion = (img.Width / img.Height)
            illu.Height = img.Height / 5
            illu.Width = img.Width / 5

            FormP.fd.IllustrationTmp = illu

        Catch ex As Exception
            ' On failure, outil is reset to 0.
            outil = 0
            MsgBox("Echec chargement image")
        End Try

    End Sub

End Module
