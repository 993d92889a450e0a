''' <summary>
''' Fenêtre de dessin : clics, mouvement, accrochage, zoom et peinture par calque.
''' FormPrincipale et FormDessin sont construits directement, sur leur propre fil STA : le Load de
''' FormDessin ne peut pas tourner ici, TheCursor lisant ses .cur dans Application.StartupPath, qui
''' est le dossier de l'hôte de test. Le test fait donc à la main ce que fait Formdessin_Load
''' (InitVariables, Textes, Illustrations). Document neuf : zoom 2, origine écran (100, 400).
''' </summary>
Public Class DessinTests
    Private Shared Sub SurDessin(ByVal action As Action(Of FormDessin))
        Dim erreur As Exception = Nothing
        Dim fil As New Threading.Thread(
            Sub()
                Dim ancien = FormP
                Try
                    If Environment.GetEnvironmentVariable("ALLUSERSPROFILE") Is Nothing Then
                        Environment.SetEnvironmentVariable("ALLUSERSPROFILE", IO.Path.Combine(IO.Path.GetTempPath(), "lanrovel-tests", "allusers"))
                    End If
                    IO.Directory.CreateDirectory(Environment.GetEnvironmentVariable("ALLUSERSPROFILE"))
                    InitialisePathUserMod.InitialisePathUser()
                    ' comme FormPrincipale_Load
                    radians = 0.017453292516666667# : degrées = 57.29577952383886
                    FormP = New FormPrincipale()
                    Dim fd As New FormDessin()
                    FormP.fd = fd
                    fd.InitVariables()
                    fd.Textes = New CTextes()
                    fd.Illustrations = New CIllustrations()
                    fd.zoom = 2
                    fd.origine.Left = 100
                    fd.origine.Top = 400
                    outil = 0 : clickoutil = 0
                    action(fd)
                Catch ex As Exception
                    erreur = ex
                Finally
                    FormP = ancien
                End Try
            End Sub)
        fil.SetApartmentState(Threading.ApartmentState.STA)
        fil.Start()
        fil.Join()
        If erreur IsNot Nothing Then Throw New Exception(erreur.Message, erreur)
    End Sub

    ' point du dessin (x, y) vers la souris
    Private Function Souris(ByVal fd As FormDessin, ByVal x As Single, ByVal y As Single, Optional ByVal b As MouseButtons = MouseButtons.Left) As MouseEventArgs
        Return New MouseEventArgs(b, 1, CInt(fd.origine.Left + x * fd.zoom), CInt(fd.origine.Top - y * fd.zoom), 0)
    End Function

    ' ligne (10,10)-(40,10) tracée par l'outil 1 : deux clics, la souris passant entre les deux
    Private Sub TraceLigne(ByVal fd As FormDessin)
        outil = 1 : clickoutil = 0
        Execute_Click_Down.Dessin_image_Move_mouse(Souris(fd, 10, 10, MouseButtons.None))
        Execute_Click_Down.Dessin_image_Click_Down(Souris(fd, 10, 10))
        Execute_Click_Down.Dessin_image_Move_mouse(Souris(fd, 40, 10, MouseButtons.None))
        Execute_Click_Down.Dessin_image_Click_Down(Souris(fd, 40, 10))
        outil = 0 : clickoutil = 0
    End Sub

    <Fact>
    Public Sub UneLigneParDeuxClicsArriveDansLeTableau()
        SurDessin(Sub(fd)
               Assert.Equal(-1, fd.SuperEdition)
               Assert.Equal(-1, fd.CotationID)
               FormP.Accrochebutton.Pushed = False
               TraceLigne(fd)
               Assert.Equal(40.0F, XT) : Assert.Equal(10.0F, YT)
               Assert.Equal(New PointF(40, 10), fd.pmovef)
               Assert.Equal(1.0F, fd.tableaudessin(1, 0))
               Assert.Equal(10.0F, fd.tableaudessin(3, 0), 3)
               Assert.Equal(10.0F, fd.tableaudessin(4, 0), 3)
               Assert.Equal(40.0F, fd.tableaudessin(5, 0), 3)
               Assert.Equal(10.0F, fd.tableaudessin(6, 0), 3)
               Assert.Equal(0.0F, fd.tableaudessin(1, 1))
           End Sub)
    End Sub

    <Fact>
    Public Sub UnCranDeZoomGardeLePointSousLeCurseur()
        SurDessin(Sub(fd)
               ' le point (30, 50) est à l'écran en (160, 300)
               as_zoom.Effectue_zoom_normal(New Point(30, 50), fd)
               Assert.True(fd.zoom > 2)
               Assert.InRange(fd.origine.Left + 30 * fd.zoom, 159.0F, 161.0F)
               Assert.InRange(fd.origine.Top - 50 * fd.zoom, 299.0F, 301.0F)
               as_zoom.Effectue_zoom_global(New Point(30, 50), fd)
               Assert.Equal(2.0F, fd.zoom, 4)
               Assert.InRange(fd.origine.Left + 30 * fd.zoom, 159.0F, 161.0F)
               ' recentrage : le point vient au milieu de la vue
               as_zoom.zoom_normal(New Point(30, 50), fd)
               Assert.InRange(fd.origine.Left + 30 * fd.zoom, fd.Dessin_image.Width / 2 - 1, fd.Dessin_image.Width / 2 + 1)
               Assert.InRange(fd.origine.Top - 50 * fd.zoom, fd.Dessin_image.Height / 2 - 1, fd.Dessin_image.Height / 2 + 1)
           End Sub)
    End Sub

    <Fact>
    Public Sub LAccrochageDonneLExtremiteDeLigneProcheDuCurseur()
        SurDessin(Sub(fd)
               FormP.Accrochebutton.Pushed = False
               TraceLigne(fd)
               FormP.Accrochebutton.Pushed = True
               ' le curseur passe en (41, 11), près de l'extrémité (40, 10)
               Execute_Click_Down.Dessin_image_Move_mouse(Souris(fd, 41, 11, MouseButtons.None))
               Assert.Equal(40.0F, Selection.accrox, 3) : Assert.Equal(10.0F, Selection.accroy, 3)
               Assert.Equal(40.0F, XT, 3) : Assert.Equal(10.0F, YT, 3)
               ' loin de tout élément, le curseur reste tel quel
               Execute_Click_Down.Dessin_image_Move_mouse(Souris(fd, 70, 60, MouseButtons.None))
               Assert.Equal(70.0F, XT) : Assert.Equal(60.0F, YT)
           End Sub)
    End Sub

    <Fact>
    Public Sub UnCalqueCacheNEstPasDessine()
        SurDessin(Sub(fd)
               FormP.Accrochebutton.Pushed = False
               TraceLigne(fd)
               FormP.Accrochebutton.Pushed = True
               ' la ligne (10,10)-(40,10) passe à l'écran par (100, 230) avec l'origine en (50, 250)
               Dim pixel = Function(fond As Color) As Color
                               Using bmp As New Bitmap(300, 300), g = Graphics.FromImage(bmp)
                                   g.Clear(fond)
                                   Draw_Dessin.DESSINEAlltype(g, fd.zoom, New Point(50, 250), fd)
                                   Return bmp.GetPixel(100, 230)
                               End Using
                           End Function
               Assert.True(pixel(Color.Black).GetBrightness() > 0.5)
               fd.ModeAffichage = 1 ' illustration : fond blanc, trait lisible
               Assert.True(pixel(Color.White).GetBrightness() < 0.5)
               fd.ModeAffichage = 0
               fd.fichiercalque(2, 0) = 0
               Assert.Equal(Color.Black.ToArgb(), pixel(Color.Black).ToArgb())
           End Sub)
    End Sub
End Class
