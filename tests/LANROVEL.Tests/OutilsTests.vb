''' <summary>
''' Outils de dessin, d'édition, de cotation, de texte et d'illustration, sur la fenêtre de dessin
''' ouverte au démarrage (FormP.fd). Document remis à neuf avant chaque test : zoom 2, origine
''' écran (100, 400), accrochage relâché.
''' </summary>
Friend Module Planche
    Friend Function Neuf() As FormDessin
        ' un autre test a pu fermer le dessin courant : le programme en ouvre un neuf
        If FormP.fd Is Nothing OrElse FormP.fd.IsDisposed OrElse FormP.type_fd <> 0 Then FormP.NEWdessin()
        Dim fd = FormP.fd
        fd.end_outil()
        For Each t As Array In {fd.tableaudessin, fd.fichierintersec, fd.fichiercotation, fd.textcotation, fd.memfonction}
            Array.Clear(t, 0, t.Length)
        Next
        fd.fichiercalque(2, 0) = 1 : fd.fichiercalque(3, 0) = 1
        fd.Textes = New CTextes() : fd.Illustrations = New CIllustrations()
        fd.zoom = 2 : fd.origine.Left = 100 : fd.origine.Top = 400
        fd.CotationID = -1 : fd.ModeAffichage = 0
        FormP.Accrochebutton.Pushed = False
        outil = 0 : clickoutil = 0 : faooutil = 0
        Return fd
    End Function

    ' souris au point du dessin (x, y)
    Friend Function Souris(ByVal x As Single, ByVal y As Single, Optional ByVal b As MouseButtons = MouseButtons.Left) As MouseEventArgs
        Return New MouseEventArgs(b, 1, CInt(FormP.fd.origine.Left + x * FormP.fd.zoom), CInt(FormP.fd.origine.Top - y * FormP.fd.zoom), 0)
    End Function

    ' la souris passe en (x, y) puis y clique
    Friend Sub Clic(ByVal x As Single, ByVal y As Single, Optional ByVal b As MouseButtons = MouseButtons.Left)
        Execute_Click_Down.Dessin_image_Move_mouse(Souris(x, y, MouseButtons.None))
        Execute_Click_Down.Dessin_image_Click_Down(Souris(x, y, b))
    End Sub

    ' l'outil t reçoit les clics donnés par paires (x, y)
    Friend Sub Avec(ByVal t As Integer, ParamArray ByVal xy() As Single)
        outil = t : clickoutil = 0
        For i = 0 To xy.Length - 1 Step 2
            Clic(xy(i), xy(i + 1))
        Next
    End Sub

    ' entité i : type, puis lignes 3 à 8 du tableau
    Friend Function Ent(ByVal i As Integer) As Single()
        Return Enumerable.Range(1, 8).Select(Function(r) FormP.fd.tableaudessin(r, i)).ToArray()
    End Function

    ' extrémités de la ligne i, la plus petite (x puis y) d'abord
    Friend Function Seg(ByVal i As Integer) As Single()
        Dim e = Ent(i)
        If e(2) > e(4) + 0.001 Or (Math.Abs(e(2) - e(4)) < 0.001 And e(3) > e(5)) Then Return {e(4), e(5), e(2), e(3)}
        Return {e(2), e(3), e(4), e(5)}
    End Function

    ' extrémités de l'arc i (centre, rayon, départ ligne 6, écart ligne 7, sens horaire à l'écran)
    Friend Function ArcBouts(ByVal i As Integer) As PointF()
        Dim e = Ent(i)
        Return {-e(5), -(e(5) + e(6))}.Select(Function(a) New PointF(e(2) + e(4) * Math.Cos(a * Math.PI / 180), e(3) + e(4) * Math.Sin(a * Math.PI / 180))).ToArray()
    End Function

    ' première entité du type t
    Friend Function Ou(ByVal t As Integer) As Integer
        Dim i = 0
        While FormP.fd.tableaudessin(1, i) <> t : i += 1 : End While
        Return i
    End Function

    ' nombre d'entités du type donné (0 : toutes)
    Friend Function Nb(Optional ByVal t As Integer = 0) As Integer
        Dim n = 0, i = 0
        While FormP.fd.tableaudessin(1, i) <> 0
            If FormP.fd.tableaudessin(1, i) <> 255 And (t = 0 Or FormP.fd.tableaudessin(1, i) = t) Then n += 1
            i += 1
        End While
        Return n
    End Function

    ' événement protégé d'un contrôle (OnMouseUp, OnDoubleClick...), comme le lève Windows Forms
    Friend Sub Leve(ByVal c As Control, ByVal nom As String, ByVal e As EventArgs)
        GetType(Control).GetMethod(nom, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {e})
    End Sub

    ' sélection à la souris sans outil : appui en (x1, y1), relâché en (x2, y2)
    Friend Sub Cadre(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single)
        outil = 0 : clickoutil = 0
        Clic(x1, y1)
        Leve(FormP.fd.Dessin_image, "OnMouseUp", Souris(x2, y2))
    End Sub

    Friend Sub Proche(ByVal attendu As Single(), ByVal vu As Single(), Optional ByVal prec As Integer = 2)
        Assert.Equal(attendu.Length, vu.Length)
        For i = 0 To attendu.Length - 1
            Assert.True(Math.Abs(attendu(i) - vu(i)) < 10 ^ -prec, $"{i}: attendu {attendu(i)}, vu {vu(i)} ({String.Join(" ", vu)})")
        Next
    End Sub
End Module

Public Class OutilsTests
    ' deux lignes en croix à l'origine : (0,0)-(40,0) et (0,0)-(0,40)
    Private Shared Sub Equerre()
        Avec(1, 0, 0, 40, 0) : Avec(1, 0, 0, 0, 40)
        outil = 0 : clickoutil = 0
    End Sub

    <Fact>
    Public Sub CerclesParCentrePar3PointsEtPar2Points()
        Ui(Sub()
               Neuf()
               Avec(2, 10, 10, 15.7, 10)      ' centre (10,10), rayon tronqué à 5
               Avec(53, 0, 0, 10, 0, 5, 5)     ' 3 points : centre (5,0), rayon 5
               Avec(55, 20, 0, 30, 0)          ' diamètre : centre (25,0), rayon 5
               Proche({2, 0, 10, 10, 5, 5, 0, 360}, Ent(0))
               Proche({2, 0, 5, 0, 5, 5, 0, 360}, Ent(1))
               Proche({2, 0, 25, 0, 5, 5, 0, 360}, Ent(2))
           End Sub)
    End Sub

    <Fact>
    Public Sub CercleTangentADeuxLignesEtRayon()
        Ui(Sub()
               Dim fd = Neuf()
               Equerre()
               Avec(52, 20, 0.5, 0.5, 20)
               Assert.True(fd.Valeurspanel.Visible)
               fd.VALC.Value = 5
               fd.BtnCongeValid.PerformClick()
               Assert.Equal(3, CInt(clickoutil))
               ' le candidat de centre (5,5) : clic sur son cercle
               Clic(10, 5)
               Assert.Equal(5, Nb())
               Proche({2, 0, 5, 5, 5, 5, 0, 360}, Ent(2))
               ' ses deux rayons vers les points de tangence (5,0) et (0,5)
               Proche({5, 5, 5, 0}, Ent(3).Skip(2).Take(4).ToArray())
               Proche({5, 5, 0, 5}, Ent(4).Skip(2).Take(4).ToArray())
               ' cercle (20,5) R3 puis ligne : candidat R2 de centre (16,2), rayons vers (17.6,3.2) et (16,0)
               Neuf()
               Avec(1, 0, 0, 40, 0) : Avec(2, 20, 5, 23, 5)
               Avec(52, 23, 5, 30, 0.5)
               fd.VALC.Value = 2
               fd.BtnCongeValid.PerformClick()
               Clic(14, 2)
               Proche({16, 2, 2}, Ent(2).Skip(2).Take(3).ToArray())
               Proche({16, 2, 17.6, 3.2, 16, 2, 16, 0}, Ent(3).Skip(2).Take(4).Concat(Ent(4).Skip(2).Take(4)).ToArray())
               ' deux cercles R3 de centres (0,0) et (8,0), R2 : candidat (4,-3), rayons vers (2.4,-1.8) et (5.6,-1.8)
               Neuf()
               Avec(2, 0, 0, 3, 0) : Avec(2, 8, 0, 11, 0)
               Avec(52, 3, 0, 11, 0)
               fd.VALC.Value = 2
               fd.BtnCongeValid.PerformClick()
               Clic(4, -5)
               Proche({4, -3, 2.4, -1.8, 4, -3, 5.6, -1.8}, Ent(3).Skip(2).Take(4).Concat(Ent(4).Skip(2).Take(4)).ToArray())
           End Sub)
    End Sub

    <Fact>
    Public Sub ArcsParCentreEtParDeuxPoints()
        Ui(Sub()
               Neuf()
               Avec(3, 0, 0, 10, 0, 0, 10)
               Avec(54, 20, 0, 30, 0, 25, 5)
               Assert.Equal(2, Nb(3))
               Dim a = Ent(0)
               Proche({3, 0, 0, 0, 10}, a.Take(5).ToArray())
               Dim b = Ent(1)
               Proche({25, 0, 5}, b.Skip(2).Take(3).ToArray())
               ' corde verticale (60,0)-(60,50), curseur à gauche en (45,25) : grand arc R28 passant à gauche
               Avec(54, 60, 0, 60, 50, 45, 25)
               Proche({28, 126.47}, {Ent(2)(4), Ent(2)(6)})
               MemesPoints({New PointF(60, 0), New PointF(60, 50)}, ArcBouts(2))
               ' corde horizontale tracée de droite à gauche : le même arc, du côté du curseur, que de gauche à droite
               Dim milieu = Function(xa As Single, xb As Single, c As PointF) As Single()
                                Avec(54, xa, 100, xb, 100, c.X, c.Y)
                                Dim e = Ent(Nb() - 1), m = -(e(5) + e(6) / 2) * Math.PI / 180
                                Return {CSng(e(2) + e(4) * Math.Cos(m)), CSng(e(3) + e(4) * Math.Sin(m))}
                            End Function
               For Each c In {New PointF(30, 115), New PointF(30, 85), New PointF(30, 150), New PointF(30, 50)}
                   Proche(milieu(0, 60, c), milieu(60, 0, c), 1)
               Next
           End Sub)
    End Sub

    <Fact>
    Public Sub RectanglePointPolyligne()
        Ui(Sub()
               Dim fd = Neuf()
               Avec(4, 0, 0, 23, 12)   ' pas de 5 : 20 x 10
               Assert.Equal(4, Nb(1)) : Assert.Equal(1, Nb(6))
               Proche({6, 0, 10, 5}, Ent(4).Take(4).ToArray())
               Avec(14, 7, 8) : Avec(14, -3, 2)
               Assert.Equal(3, Nb(6))
               Avec(70, 0, 0, 10, 0, 10, 10, 0, 10)
               Assert.Equal(1, Nb(5))
               Assert.Equal(4, fd.TableauParams(7).Split("!"c).Length - 1)
           End Sub)
    End Sub
    ' fenêtre non modale ouverte par un bouton : valeurs L1..Ln puis Valider
    Private Shared Sub Rapide(ByVal bouton As ToolStripItem, ParamArray ByVal v() As Decimal)
        bouton.PerformClick()
        Dim f = Application.OpenForms.Cast(Of Form).Last(Function(x) Not TypeOf x Is FormationEcran)
        For i = 0 To v.Length - 1
            CType(f.Controls.Find("L" & (i + 1), True)(0), NumericUpDown).Value = v(i)
        Next
        CType(f.Controls.Find("ButtonValid", True)(0), Button).PerformClick()
        Assert.False(f.Visible)
    End Sub

    <Fact>
    Public Sub LumiereTaraudagesEtVis()
        Ui(Sub()
               Dim fd = Neuf()
               Avec(6, 0, 0, 3.6, 0, 20, 0.4)   ' lumière Ø7 de (0,0) à (20,0)
               Dim n = Nb()
               Assert.True(n >= 4)
               Avec(43, 50, 50, 53, 50)       ' taraudage seul : cercle + arc
               Assert.Equal(n + 2, Nb())
               Assert.Equal(1, Nb(2))
               ' taraudage + projection : centre, taille, ligne de projection survolée, profondeur
               Avec(1, 60, 0, 100, 0)
               n = Nb()
               Avec(11, 80, 20, 83, 20, 80, 0.5, 80, -10)
               Assert.True(Nb() > n + 2)
               n = Nb()
               Avec(60, 0, -40) : Avec(61, 30, -40)
               Assert.True(Nb() > n + 4)
               fd.end_outil()
           End Sub)
    End Sub

    <Fact>
    Public Sub PercageEnReseauEtTrouOblong()
        Ui(Sub()
               Dim fd = Neuf()
               FormP.ToolPercageReseaux.PerformClick()
               Assert.True(fd.PAN_PERCAGE_RESEAU.Visible)
               fd.tool_85_Centre1.PosX.Text = "10" : fd.tool_85_Centre1.PosY.Text = "20"
               fd.tool85_Rayon.Value = 30 : fd.tool85_NBelements.Value = 6
               fd.Tool85_Valid.PerformClick()
               Assert.Equal(6, Nb(2)) : Assert.Equal(7, Nb(6))
               ' premier trou au-dessus du centre, puis tous les 60°
               Proche({2, 0, 10, 50, 2}, Ent(1).Take(5).ToArray())
               Proche({10 + 30 * Math.Cos(Math.PI / 6), 20 + 30 * Math.Sin(Math.PI / 6)}, Ent(3).Skip(2).Take(2).ToArray())
               Assert.False(fd.PAN_PERCAGE_RESEAU.Visible)
               Neuf()
               FormP.ToolOblong.PerformClick()
               Assert.True(fd.PAN_OBLONG.Visible)
               fd.tool_86_Rayon.Value = 50 : fd.tool_86_Rayon_Oblong.Value = 5
               fd.Tool86_Valid.PerformClick()
               ' deux demi-cercles R5 et deux arcs R45 et R55 autour du centre
               Assert.Equal(4, Nb(3))
               Proche({5, 5, 45, 55}, Enumerable.Range(0, 4).Select(Function(k) fd.tableaudessin(5, k)).ToArray())
               Assert.False(fd.PAN_OBLONG.Visible)
           End Sub)
    End Sub

    <Fact>
    Public Sub ToileEtCubageRapides()
        Ui(Sub()
               Neuf()
               Rapide(FormP.ToolToile, 30, 40, 50)
               Assert.Equal(3, Nb(1))
               ' voile courbe à 5 %, la souris passée en (300, 300) : trois arcs de flèche 5 %, soit 22,8° chacun
               Neuf()
               Execute_Click_Down.Dessin_image_Move_mouse(Souris(300, 300, MouseButtons.None))
               Rapide(FormP.ToolToile, 180, 155, 130, 5)
               Proche({22.8, 22.8, 22.8}, Enumerable.Range(0, 3).Select(Function(k) Math.Abs(Ent(k)(6))).ToArray(), 0)
               Neuf()
               Dim n = Nb()
               Rapide(FormP.ButtonCubage, 100, 60, 20)
               Assert.True(Nb() > n + 4)
           End Sub)
    End Sub

    <Fact>
    Public Sub GrillePerpendiculaireTangenteParallele()
        Ui(Sub()
               Dim fd = Neuf()
               FormP.BtnGrille.PerformClick()
               Assert.True(fd.Valeurbox.Visible)
               fd.Numericvaleur.Value = 5
               Clic(12, 13)
               Proche({12 - 250, 13 - 250}, {fd.fichiergrille(0, 0).X, fd.fichiergrille(0, 0).Y})
               Proche({17, 13}, {fd.fichiergrille(51, 50).X, fd.fichiergrille(51, 50).Y})
               Assert.True(FormP.ToolBar1.Buttons(1).Pushed)
               FormP.ToolBar1.Buttons(1).Pushed = False
               ' perpendiculaire : ligne commencée en (10,30), outil 50, survol de (0,0)-(40,0)
               Avec(1, 0, 0, 40, 0)
               Avec(1, 10, 30) : outil = 50
               Clic(20, 0.5)
               Proche({1, 0, 10, 0, 10, 30}, Ent(1).Take(6).ToArray())
               Assert.Equal(1, CInt(outil))
               ' tangente à un cercle de centre (0,-40), rayon 10 depuis (30,-40)
               Neuf()
               Avec(2, 0, -40, 10, -40)
               Avec(1, 30, -40) : outil = 51
               Clic(5, -40 + Math.Sqrt(75))
               Assert.Equal(2, Nb())
               Dim t = Ent(1)
               Dim d = Math.Sqrt(t(2) ^ 2 + (t(3) + 40) ^ 2)
               Assert.True(Math.Abs(d - 10) < 0.05, String.Join(" ", t))
               ' parallèle : la ligne puis le point de passage
               Neuf()
               Avec(1, 0, 0, 40, 0)
               Avec(12, 20, 0.5, 5, -8)
               Proche({1, 0, 0, -8, 40, -8}, Ent(1).Take(6).ToArray())
               ' un clic hors ligne ne choisit rien
               Avec(12, 20, 30)
               Assert.Equal(0, CInt(clickoutil))
           End Sub)
    End Sub
    <Fact>
    Public Sub SelectionParClicEtCadreEffacement()
        Ui(Sub()
               Dim fd = Neuf()
               Equerre() : Avec(2, 30, 30, 35, 30)
               Cadre(20, 0.5, 20, 0.5)          ' clic sur la ligne horizontale
               Assert.Equal({1.0F, 0, 0}, {fd.tableaudessin(9, 0), fd.tableaudessin(9, 1), fd.tableaudessin(9, 2)})
               fd.DE_Selectionne()
               Cadre(-5, -5, 45, 10)            ' cadre : la ligne horizontale seule (l'autre dépasse)
               Cadre(25, 25, 36, 36)            ' puis le cercle, par son centre
               Assert.Equal({1.0F, 0, 1}, {fd.tableaudessin(9, 0), fd.tableaudessin(9, 1), fd.tableaudessin(9, 2)})
               fd.Supprimer()                   ' touche Suppr
               Assert.Equal(1, Nb())
               Assert.Equal(255.0F, fd.tableaudessin(1, 0))
               ' outil Effacer : la ligne verticale ; un clic dans le vide ne fait rien
               FormP.ButtonEffacer.PerformClick()
               Clic(20, 20) : Assert.Equal(1, Nb())
               Clic(0, 20) : Assert.Equal(0, Nb())
               ' quart d'arc : un clic sur sa corde, loin de l'arc, ne le prend pas ; un clic sur l'arc le prend
               Neuf()
               Avec(3, 0, 0, 0, 20, 20, 0)
               Cadre(10, 10, 10, 10)
               Assert.Equal(0.0F, fd.tableaudessin(9, 0))
               Cadre(14.14, 14.14, 14.14, 14.14)
               Assert.Equal(1.0F, fd.tableaudessin(9, 0))
           End Sub)
    End Sub

    <Fact>
    Public Sub AjusterALIntersection()
        Ui(Sub()
               Dim fd = Neuf()
               ' croix : (0,10)-(40,10) et (20,0)-(20,30) ; on coupe le bout droit de l'horizontale
               Avec(1, 0, 10, 40, 10) : Avec(1, 20, 0, 20, 30)
               FormP.BtnAjust.PerformClick()
               Clic(30, 10.5)
               Proche({0, 10, 20, 10}, Seg(0))
               ' puis le haut de la verticale
               Clic(20, 25)
               Proche({20, 0, 20, 10}, Seg(1))
               ' cercle coupé par une ligne : il devient un arc
               Neuf()
               Avec(2, 0, 0, 10, 0) : Avec(1, -20, 0, 20, 0)
               FormP.BtnAjust.PerformClick()
               Clic(0, 10)
               Assert.Equal(3.0F, fd.tableaudessin(1, 0))
               ' arc coupé deux fois : seul le morceau cliqué, entre les deux coupes, disparaît ; de même
               ' sur un arc qui passe par 0°, coupé de part et d'autre (départ, fin, coupes : verticales
               ' x = ±5 ou horizontales y = ±5)
               Dim P = Function(a As Double) New PointF(CSng(10 * Math.Cos(a * Math.PI / 180)), CSng(10 * Math.Sin(a * Math.PI / 180)))
               Dim pres = Function(a As PointF, b As PointF) Math.Abs(a.X - b.X) < 0.3 And Math.Abs(a.Y - b.Y) < 0.3
               For Each cas In {({36.87, 143.13, 60, 120, 1}), ({306.87, 53.13, 330, 30, 0})}
                   Neuf()
                   Avec(3, 0, 0, P(cas(1)).X, P(cas(1)).Y, P(cas(0)).X, P(cas(0)).Y)
                   For Each o In {-5, 5}
                       If cas(4) = 1 Then Avec(1, o, -20, o, 20) Else Avec(1, -20, o, 20, o)
                   Next
                   FormP.BtnAjust.PerformClick()
                   Dim milieu = P((cas(0) + cas(1) + If(cas(1) < cas(0), 360, 0)) / 2)
                   Clic(milieu.X, milieu.Y)
                   Assert.Equal(2, Nb(3))
                   Dim paires = {({P(cas(0)), P(cas(2))}), ({P(cas(3)), P(cas(1))})}
                   For Each i In Enumerable.Range(0, 6).Where(Function(k) fd.tableaudessin(1, k) = 3)
                       Dim b = ArcBouts(i)
                       Assert.Contains(paires, Function(q) (pres(q(0), b(0)) And pres(q(1), b(1))) Or (pres(q(0), b(1)) And pres(q(1), b(0))))
                   Next
               Next
           End Sub)
    End Sub

    <Fact>
    Public Sub CongeEtChanfrein()
        Ui(Sub()
               Dim fd = Neuf()
               Equerre()
               FormP.ButtonConge.PerformClick()
               fd.VALC.Value = 5
               Clic(20, 0.5) : Clic(0, 20)
               ' arc R5 centré en (5,5), les lignes partent des points de tangence
               Assert.Equal(1, Nb(3))
               Proche({5, 5, 5}, Ent(2).Skip(2).Take(3).ToArray())
               Dim bouts = {Ent(0), Ent(1)}.Select(Function(l) Math.Min(Math.Abs(l(2)) + Math.Abs(l(3)), Math.Abs(l(4)) + Math.Abs(l(5)))).ToArray()
               Proche({5, 5}, bouts)
               ' deux lignes parallèles : pas de congé
               Neuf()
               Avec(1, 0, 0, 40, 0) : Avec(1, 0, 20, 40, 20)
               FormP.ButtonConge.PerformClick()
               Clic(20, 0.5) : Clic(20, 20.5)
               Assert.Equal(0, Nb(3)) : Assert.Equal(2, Nb(1))
               Proche({0, 0, 40, 0, 0, 20, 40, 20}, Ent(0).Skip(2).Take(4).Concat(Ent(1).Skip(2).Take(4)).ToArray())
               ' chanfrein de 5
               Neuf()
               Equerre()
               FormP.ButtonChanfrein.PerformClick()
               fd.VALC.Value = 5
               Clic(20, 0.5) : Clic(0, 20)
               Assert.Equal(3, Nb(1))
               Dim c = Ent(2)
               Proche({5, 5}, {Math.Abs(c(2) - c(4)), Math.Abs(c(3) - c(5))})
           End Sub)
    End Sub

    <Fact>
    Public Sub ProlongerDeLaValeurDonnee()
        Ui(Sub()
               Dim fd = Neuf()
               Avec(1, 0, 0, 40, 0)
               FormP.BtnProlonge.PerformClick()
               Assert.True(fd.Valeurbox.Visible)
               fd.Numericvaleur.Value = 10
               Clic(35, 0.5)                    ' près du bout (40,0) : il passe à 50
               Proche({0, 0, 50, 0}, Seg(0))
               Clic(5, 0.5)                     ' près de l'autre bout : il passe à -10
               Proche({-10, 0, 50, 0}, Seg(0))
           End Sub)
    End Sub
    ' ligne (0,0)-(10,0) et arc de centre (20,0), R5, d'un quart de tour, tous deux choisis
    Private Shared Sub LigneEtArc()
        Avec(1, 0, 0, 10, 0) : Avec(3, 20, 0, 25, 0, 20, 5)
        FormP.fd.ttselectionne() : outil = 0 : clickoutil = 0
    End Sub

    Private Shared Sub MemesPoints(ByVal a As IEnumerable(Of PointF), ByVal b As IEnumerable(Of PointF))
        Proche(a.OrderBy(Function(p) Math.Round(p.X, 2)).ThenBy(Function(p) p.Y).SelectMany(Function(p) {p.X, p.Y}).ToArray(),
               b.OrderBy(Function(p) Math.Round(p.X, 2)).ThenBy(Function(p) p.Y).SelectMany(Function(p) {p.X, p.Y}).ToArray(), 1)
    End Sub

    <Fact>
    Public Sub DeplacerCopierMiroir()
        Ui(Sub()
               Dim fd = Neuf()
               LigneEtArc()
               Dim arc = ArcBouts(1)
               FormP.BtnDeplace.PerformClick()
               Clic(0, 0) : Clic(5, 10)
               Proche({5, 10, 15, 10}, Seg(0)) : Proche({25, 10}, Ent(1).Skip(2).Take(2).ToArray())
               Proche({10, 10}, Ent(0).Skip(6).ToArray())    ' le milieu de la ligne suit
               fd.ttselectionne()
               FormP.BtnCopier.PerformClick()
               Clic(0, 0) : Clic(0, -10)
               Assert.Equal(4, Nb())
               Proche({5, 0, 15, 0}, Seg(2))
               ' miroir de la ligne, de l'arc et d'un point d'origine par l'axe des Y : copies symétriques
               Neuf()
               Avec(14, 5, 5)
               LigneEtArc()
               FormP.BtnMirror.PerformClick()
               Clic(0, -10) : Clic(0, 10)
               Assert.Equal(6, Nb())
               Proche({-5, 5}, Ent(3).Skip(2).Take(2).ToArray())
               Proche({-10, 0, 0, 0}, Seg(4))
               MemesPoints(arc.Select(Function(p) New PointF(-p.X, p.Y)), ArcBouts(5))
               ' axe oblique y = x
               Neuf()
               LigneEtArc()
               FormP.BtnMirror.PerformClick()
               Clic(-10, -10) : Clic(10, 10)
               Proche({0, 0, 0, 10}, Seg(2))
               MemesPoints(arc.Select(Function(p) New PointF(p.Y, p.X)), ArcBouts(3))
           End Sub)
    End Sub

    <Fact>
    Public Sub RotationEtReseaux()
        Ui(Sub()
               Dim fd = Neuf()
               LigneEtArc()
               Dim arc = ArcBouts(1)
               FormP.BtnRotation.PerformClick()
               Clic(0, 0)
               Assert.True(fd.Valeurspanel.Visible)
               fd.VALC.Value = 90
               fd.BtnCongeValid.PerformClick()
               Assert.Equal(2, Nb())
               Proche({0, 0, 0, 10}, Seg(Ou(1)))
               MemesPoints(arc.Select(Function(p) New PointF(-p.Y, p.X)), ArcBouts(Ou(3)))
               ' réseau polaire : 4 exemplaires sur 360°, deux fois de suite
               For k = 1 To 2
                   Neuf()
                   Avec(1, 10, 0, 20, 0) : fd.ttselectionne()
                   FormP.BtnReseaupolaire.PerformClick()
                   Clic(0, 0)
                   Assert.True(fd.RPanel.Visible)
                   If k = 1 Then fd.Nle.Value = 4 : fd.AP.Value = 360
                   fd.Button6.PerformClick()
                   Assert.Equal(4, Nb())
                   MemesPoints({New PointF(15, 0), New PointF(0, 15), New PointF(-15, 0), New PointF(0, -15)},
                               Enumerable.Range(0, 4).Select(Function(j) New PointF(Ent(j)(6), Ent(j)(7))))
               Next
               ' réseau rectangulaire : 3 x 2 au pas 20 x 10, deux fois de suite
               For k = 1 To 2
                   Neuf()
                   Avec(2, 0, 0, 3, 0) : fd.ttselectionne()
                   FormP.BtnReseauRectangulaire.PerformClick()
                   Clic(0, 0)
                   Assert.True(fd.RectPanel.Visible)
                   If k = 1 Then fd.Nxr.Value = 3 : fd.Nyr.Value = 2 : fd.EXR.Value = 20 : fd.EYR.Value = 10
                   fd.Button8.PerformClick()
                   Assert.False(fd.RectPanel.Visible)
                   ' 3 colonnes vers la droite, 2 rangées vers le bas, l'original compris
                   MemesPoints({0, 20, 40}.SelectMany(Function(x) {New PointF(x, 0), New PointF(x, -10)}),
                               Enumerable.Range(0, Nb()).Select(Function(j) New PointF(Ent(j)(2), Ent(j)(3))))
               Next
           End Sub)
    End Sub

    <Fact>
    Public Sub EchelleEtOrigine()
        Ui(Sub()
               Dim fd = Neuf()
               LigneEtArc()
               FormP.ToolEchelle.PerformClick()
               Assert.True(fd.Valeurbox.Visible)
               fd.Numericvaleur.Value = 2
               fd.ButtonValid12.PerformClick()
               Proche({0, 0, 20, 0}, Seg(0))
               Proche({40, 0, 10}, Ent(1).Skip(2).Take(3).ToArray())
               Assert.False(fd.Valeurbox.Visible)
               ' origine déplacée au point (5, 5) : routine derrière la licence
               Messages.Clear()
               FormP.BtnOrigine.PerformClick()
               If licvalid = 0 Then Assert.Contains("pas valable sans licence", Messages.LastOrDefault() & "") : Assert.Equal(0, CInt(outil))
               For Each f In Application.OpenForms.OfType(Of obtlic).ToArray() : f.Close() : Next
               DeplaceOrigine.DeplacerOrigine(-5, -5, fd)
               Proche({-5, -5, 15, -5}, Seg(0))
               Proche({35, -5, 10}, Ent(1).Skip(2).Take(3).ToArray())
           End Sub)
    End Sub
    <Fact>
    Public Sub EditionNumeriqueEtProprietes()
        Ui(Sub()
               Dim fd = Neuf()
               Avec(1, 0, 0, 40, 0) : Avec(2, 20, 20, 25, 20)
               outil = 0 : clickoutil = 0
               ' double-clic sur la ligne : panneau replié, titre cliqué, valeurs, Appliquer
               Execute_Click_Down.Dessin_image_Move_mouse(Souris(20, 0.5, MouseButtons.None))
               Leve(fd.Dessin_image, "OnDoubleClick", EventArgs.Empty)
               Assert.True(fd.EditObjet.Visible) : Assert.Equal(0, fd.SuperEdition)
               Leve(fd.EditObjetLabel, "OnClick", EventArgs.Empty)
               Assert.True(fd.EditApplique.Visible)
               fd.EditLine.ValeurPoint2.PosX.Text = "30,5" : fd.EditLine.ValeurPoint2.PosY.Text = "10"
               fd.EditApplique.PerformClick()
               Proche({0, 0, 30.5, 10, 15.25, 5}, Ent(0).Skip(2).ToArray())
               ' valeur vide : lue comme 0
               fd.EditLine.ValeurPoint1.PosY.Text = ""
               fd.EditApplique.PerformClick()
               Assert.Equal(0.0F, fd.tableaudessin(4, 0))
               ' le cercle : rayon
               Execute_Click_Down.Dessin_image_Move_mouse(Souris(25, 20, MouseButtons.None))
               Leve(fd.Dessin_image, "OnDoubleClick", EventArgs.Empty)
               Assert.Equal(1, fd.SuperEdition)
               Leve(fd.EditObjetLabel, "OnClick", EventArgs.Empty)
               fd.EditCercle.NumericRayon.Text = "8"
               fd.EditApplique.PerformClick()
               Assert.Equal(8.0F, fd.tableaudessin(5, 1))
               ' propriétés de la ligne
               fd.valentite = 0
               fd.propent.PerformClick()
               Dim p = Application.OpenForms.OfType(Of Prop_entite).Single()
               Dim lignes = p.DataProp.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).ToDictionary(Function(r) CStr(r.Cells(0).Value), Function(r) CStr(r.Cells(1).Value))
               Assert.Equal("0", lignes("ID"))
               Assert.Equal(Math.Sqrt(30.5 ^ 2 + 100), Double.Parse(lignes("Longueur")), 2)
               p.Close()
               fd.end_outil()
           End Sub)
    End Sub

    <Fact>
    Public Sub CotationsPoseTexteModesSuppression()
        Ui(Sub()
               FormP.MenuNouveauDessin.PerformClick()    ' dessin neuf : taille des cotes de départ
               Dim fd = Neuf()
               Avec(1, 0, 0, 40, 0) : Avec(2, 60, 20, 65, 20)
               ' ligne choisie, puis la position de la cote et celle du texte
               FormP.BtnCotation.PerformClick()
               Clic(20, 0.5) : Clic(20, -10) : Clic(20, -12)
               Assert.Equal(3.0F, fd.fichiercotation(1, 0))
               Assert.Equal("40", Trim(fd.textcotation(0, 6)))
               Assert.Equal("10", fd.textcotation(0, 3))
               ' cercle : cote du diamètre
               Clic(65, 20) : Clic(70, 30) : Clic(72, 32)
               Assert.NotEqual(0.0F, fd.fichiercotation(1, 1))
               Assert.Contains("10", fd.textcotation(1, 6))
               ' clic sur la cote : menu de la cote, puis texte modifié, modes diamètre, suppression
               fd.cote_select = 0
               fd.MenuItem8.PerformClick()
               Assert.True(fd.Panelchangecotation.Visible)
               fd.Textcota.Text = "12,5"
               fd.BtnValid10.PerformClick()
               Assert.Equal("12,5", fd.textcotation(0, 6))
               fd.ModeDiametre2fois.PerformClick()
               Assert.Equal("Ø 25  ", fd.textcotation(0, 6))
               fd.ModeDiametre2fois.PerformClick()
               Assert.Equal("Ø 50  ", fd.textcotation(0, 6))
               fd.ModeDiametre.PerformClick() : fd.ModeDiametre.PerformClick()
               Assert.Equal("Ø 50", fd.textcotation(0, 6))
               fd.MenuItem6.PerformClick()          ' déplacer : l'outil cotation reprend
               Assert.Equal(38, CInt(outil))
               fd.MenuItem7.PerformClick()
               Assert.Equal(255.0F, fd.fichiercotation(1, 0))
               fd.end_outil()
               ' point accroché à x négatif, puis la ligne, puis la position : cote du point à la ligne
               Neuf()
               Avec(1, 0, 0, 10, 0)
               fd.cotn = {1, 2, 3, 3}
               fd.cotfonc(0, 1) = -5 : fd.cotfonc(0, 2) = 5 : fd.cotfonc(1, 1) = 0
               fd.cotfonc(2, 1) = -8 : fd.cotfonc(2, 2) = 2 : fd.cotfonc(3, 1) = -8 : fd.cotfonc(3, 2) = 2
               fd.génèrecotation2pointsent_pointligne()
               Assert.Equal({2.0F, -5, 5, -5, 0}, {1, 3, 4, 5, 6}.Select(Function(r) fd.fichiercotation(r, 0)))
               Assert.Equal("5", fd.textcotation(0, 6))
           End Sub)
    End Sub

    <Fact>
    Public Sub TextesPoseEditionDeplacementSuppression()
        Ui(Sub()
               Dim fd = Neuf()
               FormP.BtnAnnotation.PerformClick()
               Clic(10, 10)
               FormP.BtnAnnotation.PerformClick()
               Clic(10, -30)
               Assert.Equal(2, fd.Textes.Count)
               Assert.Equal(0, CInt(outil))
               Dim t = fd.Textes(0)
               Assert.Equal("Votre texte ici", t.Texte)
               ' clic sur le texte : panneau d'édition ; texte, angle, taille
               Clic(t.X + 1, t.Y - 1)
               Assert.True(fd.PAN_TEXTE.Visible)
               fd.latence = 0
               fd.TTexteValue.Text = "Plaque 2" : fd.NTexteAngle.Value = 90
               Assert.Equal("Plaque 2", t.Texte) : Assert.Equal(90.0F, CSng(t.Rotation))
               ' touches fléchées dans la ligne de commande : le texte se déplace
               Dim x0 = t.X
               Leve(fd.TextBoxCommand, "OnKeyDown", New KeyEventArgs(Keys.Right))
               Assert.True(t.X > x0)
               ' Suppr : le texte édité part
               fd.Supprimer()
               Assert.Equal(1, fd.Textes.Count)
               Assert.False(fd.PAN_TEXTE.Visible)
               ' ancien outil Texte : panneau d'annotation puis clic
               FormP.MenuItem12.PerformClick()
               Assert.True(fd.anotation.Visible)
               fd.texteprovisoire(6) = "Repère A"
               Clic(50, 50)
               Assert.Equal(6.0F, fd.fichiercotation(1, 0))
               Assert.Equal("Repère A", fd.textcotation(0, 6))
               Assert.Equal({"50", "50"}, {fd.textcotation(0, 1), fd.textcotation(0, 2)})
               fd.end_outil()
           End Sub)
    End Sub

    <Fact>
    Public Sub IllustrationsImageDeFondExport()
        Ui(Sub()
               Dim fd = Neuf()
               ' image de la bibliothèque (200 x 100 px), rouge
               Dim dossier = IO.Path.Combine(UserFolder.Replace("\", "/"), "bibliotheque", "essai")
               IO.Directory.CreateDirectory(dossier)
               Using b As New Bitmap(200, 100), g = Graphics.FromImage(b)
                   g.Clear(Color.Red) : b.Save(IO.Path.Combine(dossier, "rouge.png"), Imaging.ImageFormat.Png)
               End Using
               FormP.ModeIllustration()
               For Each x In {20, 80}
                   IllustrEvents.IllustrationStart(New PictureBox With {.Tag = "\bibliotheque\essai\rouge.png"}, EventArgs.Empty)
                   Assert.Equal(80, CInt(outil))
                   Clic(x, 60)
               Next
               Assert.Equal(2, fd.Illustrations.Count)
               Dim ill = fd.Illustrations(0)
               Assert.Equal({40.0F, 20.0F}, {ill.Width, ill.Height})
               ' glisser la première de 5 vers la droite
               Dim x0 = ill.X
               Clic(ill.X + 10, ill.Y - 10)
               Execute_Click_Down.Dessin_image_Move_mouse(Souris(ill.X + 15 + 0 * x0, ill.Y - 10, MouseButtons.Left))
               Assert.Equal(x0 + 5, ill.X, 2)
               ' clic droit sur l'autre puis « Supprimer cet élément »
               fd.Illustrations.IllustrationEdit = fd.Illustrations(1)
               fd.SupprimerCetElement.PerformClick()
               Assert.Equal(1, fd.Illustrations.Count)
               ' export de la vue : l'illustration rouge est dans l'image
               Using img As Bitmap = CType(FormP.CreateImageByEcran(fd), Bitmap)
                   Dim p = img.GetPixel(CInt(fd.origine.Left + (ill.X + 5) * fd.zoom), CInt(fd.origine.Top - (ill.Y - 5) * fd.zoom))
                   Assert.Equal(Color.Red.ToArgb(), p.ToArgb())
               End Using
               FormP.ToIllustration.PerformClick() ' retour au mode travail
               ' image de fond copiée dans Temp (routine derrière la boîte d'ouverture), dessinée sous la géométrie
               Dim fond = UserFolder & "\Temp\fond.png"
               AquisitionImage.SimplifieImageByCopie(IO.Path.Combine(dossier, "rouge.png"), fond)
               fd.fileimage = fond : fd.sizeimage = New Point(200, 100)
               Using b As New Bitmap(fd.Dessin_image.Width, fd.Dessin_image.Height), g = Graphics.FromImage(b)
                   Leve(fd.Dessin_image, "OnPaint", New PaintEventArgs(g, New Rectangle(Point.Empty, b.Size)))
                   Assert.Equal(Color.Red.ToArgb(), b.GetPixel(fd.origine.Left + 10, fd.origine.Top - 10).ToArgb())
               End Using
               fd.DeleteImageFond.PerformClick()
               Assert.Equal("", fd.fileimage)
           End Sub)
    End Sub
End Class
