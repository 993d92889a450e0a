''' <summary>
''' Fenêtre de dessin : clics, mouvement, accrochage, zoom et peinture par calque, sur la fenêtre
''' de dessin du démarrage remise à neuf (Planche.Neuf : zoom 2, origine écran (100, 400)).
''' </summary>
Public Class DessinTests
    ' ligne (10,10)-(40,10) tracée par l'outil 1 : deux clics, la souris passant entre les deux
    Private Sub TraceLigne()
        Avec(1, 10, 10, 40, 10)
        outil = 0 : clickoutil = 0
    End Sub

    <Fact>
    Public Sub UneLigneParDeuxClicsArriveDansLeTableau()
        Ui(Sub()
               Dim fd = Neuf()
               Assert.Equal(-1, fd.SuperEdition)
               TraceLigne()
               Assert.Equal(40.0F, XT) : Assert.Equal(10.0F, YT)
               Assert.Equal(New PointF(40, 10), fd.pmovef)
               Proche({1, 0, 10, 10, 40, 10, 25, 10}, Ent(0), 3)
               Assert.Equal(10.0F, fd.tableaudessin(6, 0)) ' exactement de niveau
               Assert.Equal(0.0F, fd.tableaudessin(1, 1))
               ' longueur seule tapée après le premier clic : le long de l'élastique vers (30, 40)
               Avec(1, 0, 0)
               Execute_Click_Down.Dessin_image_Move_mouse(Souris(30, 40, MouseButtons.None))
               fd.TextBoxCommand.Text = "10"
               Leve(fd.TextBoxCommand, "OnKeyDown", New KeyEventArgs(Keys.Return))
               Proche({0, 0, 6, 8}, Ent(1).Skip(2).Take(4).ToArray())
           End Sub)
    End Sub

    <Fact>
    Public Sub UnCranDeZoomGardeLePointSousLeCurseur()
        Ui(Sub()
               Dim fd = Neuf()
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
               ' Affichage > Zoom > Zoom fenètre : l'outil de la Zoom Zone
               FormP.MenuItem5.PerformClick()
               Assert.Equal(101, CInt(outil))
           End Sub)
    End Sub

    <Fact>
    Public Sub LAccrochageDonneLExtremiteDeLigneProcheDuCurseur()
        Ui(Sub()
               Neuf()
               TraceLigne()
               FormP.Accrochebutton.Pushed = True
               ' le curseur passe en (41, 11), près de l'extrémité (40, 10)
               Execute_Click_Down.Dessin_image_Move_mouse(Souris(41, 11, MouseButtons.None))
               Assert.Equal(40.0F, Selection.accrox, 3) : Assert.Equal(10.0F, Selection.accroy, 3)
               Assert.Equal(40.0F, XT, 3) : Assert.Equal(10.0F, YT, 3)
               ' loin de tout élément, le curseur reste tel quel
               Execute_Click_Down.Dessin_image_Move_mouse(Souris(70, 60, MouseButtons.None))
               Assert.Equal(70.0F, XT) : Assert.Equal(60.0F, YT)
               ' grille au pas de 5 depuis (0,0), zoom 4 : (15.25, 9.75) va au point (15, 10)
               Dim fd = FormP.fd
               fd.génèregrille(0, 0, 5) : fd.zoom = 4 : FormP.ToolBar1.Buttons(1).Pushed = True
               Execute_Click_Down.Dessin_image_Move_mouse(Souris(15.25, 9.75, MouseButtons.None))
               FormP.ToolBar1.Buttons(1).Pushed = False
               Assert.Equal(15.0F, XT) : Assert.Equal(10.0F, YT)
               FormP.Accrochebutton.Pushed = False
           End Sub)
    End Sub

    <Fact>
    Public Sub UnCalqueCacheNEstPasDessine()
        Ui(Sub()
               Dim fd = Neuf()
               TraceLigne()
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
               fd.fichiercalque(2, 0) = 1
           End Sub)
    End Sub

    <Fact>
    Public Sub LaListeDesCalquesGardeLeursNomsApresUneSuppression()
        Ui(Sub()
               Dim fd = Neuf()
               ModuleCalques.Add_Calque("A", fd)
               ModuleCalques.Add_Calque("B", fd)
               ' suppression du calque A, comme Supprimer_Calque
               Dim a As Integer = ModuleCalques.ReturnIDCalqueByNom("A", fd)
               fd.fichiercalque(1, a) = 0 : fd.fichiercalque(2, a) = 0 : fd.fichiercalque(3, a) = 0
               ModuleCalques.Calque_Chargement(fd)
               Assert.Equal({"calque courant", "B"}, FormP.Combocalque.Items.Cast(Of String).ToArray())
               Assert.Equal(ModuleCalques.ReturnIDCalqueByNom("B", fd), CInt(fd.indexcalque(1)))
               fd.fichiercalque(1, a + 1) = 0
               ModuleCalques.Calque_Chargement(fd)
           End Sub)
    End Sub
End Class
