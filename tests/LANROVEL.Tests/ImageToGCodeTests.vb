Imports System.IO
Imports System.Reflection
Imports System.Text.RegularExpressions

Public Class ImageToGCodeTests
    Private Const Prive As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    Private Shared Function Appel(ByVal f As Object, ByVal nom As String, ByVal ParamArray args() As Object) As Object
        Return f.GetType().GetMethod(nom, Prive).Invoke(f, args)
    End Function

    ''' <summary>Image faite ici, ouverte comme BtnChargerImage_Click une fois le fichier choisi (zoom 1).</summary>
    Private Shared Function Ouvre(ByVal dessin As Action(Of Graphics), ByVal nom As String) As ImageToGCode
        Dim fichier = Path.Combine(Dossier, nom)
        Using img As New Bitmap(64, 48), g = Graphics.FromImage(img)
            g.Clear(Color.White)
            dessin(g)
            img.Save(fichier, Imaging.ImageFormat.Png)
        End Using
        Dim f As New ImageToGCode()
        f.Show()
        f.fileImage = fichier
        GetType(ImageToGCode).GetField("zoomIB", Prive).SetValue(f, 1.0F)
        Appel(f, "paintImage")
        Appel(f, "StartTools")
        Return f
    End Function

    Private Shared Sub Clic(ByVal f As ImageToGCode, ByVal x As Integer, ByVal y As Integer)
        Appel(f.ecran, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
    End Sub

    ''' <summary>Laisse tourner les minuteries de relance jusqu'au panneau G-code.</summary>
    Private Shared Sub AttendFin(ByVal f As ImageToGCode)
        Dim limite = Now.AddSeconds(60)
        While Not f.PanelGCode.Visible And Now < limite
            Application.DoEvents()
        End While
        Assert.True(f.PanelGCode.Visible)
    End Sub

    ''' <summary>Largeur 50 mm, Z départ 1, Z profondeur -2 ; enregistre et relit les mouvements (X, Y, Z, ligne).</summary>
    Private Shared Function Enregistre(ByVal f As ImageToGCode, ByVal nom As String) As List(Of Tuple(Of Single, Single, Single, String))
        f.RealWidth.Value = 50
        f.ZDepart.Value = 1
        f.ZEnd.Value = -2
        Dim fichier = Path.Combine(Dossier, nom)
        Appel(f, "saveProg", fichier)
        Dim lignes = File.ReadAllLines(fichier).Where(Function(l) l.Trim() <> "").ToList()
        Assert.Equal("M02", lignes.Last())
        Dim mvts As New List(Of Tuple(Of Single, Single, Single, String))
        For Each l In lignes
            Dim m = Regex.Match(l, "X(\S+) Y(\S+) Z(\S+)")
            If m.Success Then mvts.Add(Tuple.Create(CSng(m.Groups(1).Value), CSng(m.Groups(2).Value), CSng(m.Groups(3).Value), l))
        Next
        For Each v In mvts
            Assert.InRange(v.Item1, 0, 50) : Assert.InRange(v.Item2, 0, 50 * 48 / 64) : Assert.InRange(v.Item3, -2, 1)
        Next
        Return mvts
    End Function

    <Fact>
    Public Sub TraceNoirBlancProfilALaMainEtNiveauxDeGris()
        Ui(Sub()
               Const s As Single = 50 / 64 ' mm par pixel
               ' Noir / blanc : rectangles noirs x 16..39 y 12..31 et x 46..55 y 4..7 ; clic sous le premier
               Dim f = Ouvre(Sub(g)
                                 g.FillRectangle(Brushes.Black, 16, 12, 24, 20)
                                 g.FillRectangle(Brushes.Black, 46, 4, 10, 4)
                             End Sub, "rect.png")
               Assert.False(f.PanelGCode.Visible) ' refus : pas de panneau d'enregistrement avant un parcours
               Appel(f, "saveProg", Path.Combine(Dossier, "vide.nc"))
               Assert.Equal("", File.ReadAllText(Path.Combine(Dossier, "vide.nc")))
               Appel(f.Tool1, "OnClick", EventArgs.Empty)
               Clic(f, 20, 40)
               AttendFin(f)
               Dim bw = Enregistre(f, "rect.nc")
               ' départ : premier pixel noir en remontant depuis le clic, coin bas gauche du grand rectangle
               Assert.Equal(16 * s, bw(0).Item1, 2) : Assert.Equal((48 - 31) * s, bw(0).Item2, 2)
               ' une passe s'arrête au premier pixel blanc, d'où un pixel de plus de chaque côté
               Dim dansRect = Function(x As Single, y As Single, x0 As Integer, x1 As Integer, y0 As Integer, y1 As Integer) _
                   x >= (x0 - 1) * s - 0.01 And x <= (x1 + 1) * s + 0.01 And y >= (48 - y1) * s - 0.01 And y <= (48 - y0) * s + 0.01
               Dim coupes = bw.Where(Function(v) v.Item3 = -2 And Not v.Item4.Contains("(D)")).ToList()
               Assert.All(coupes, Sub(v) Assert.True(dansRect(v.Item1, v.Item2, 16, 39, 12, 31) Or dansRect(v.Item1, v.Item2, 46, 55, 4, 7), v.Item4))
               ' chaque rangée des deux rectangles est coupée une fois, sur toute sa largeur
               Assert.Equal(24, coupes.Select(Function(v) v.Item2).Distinct().Count())
               Assert.Equal(2 * 24, coupes.Count) ' printParcours a effacé ce qui était tracé : rien n'est repris
               Assert.Equal(40 * s, coupes.Where(Function(v) v.Item1 < 41 * s).Max(Function(v) v.Item1), 2)
               Assert.Equal(56 * s, coupes.Max(Function(v) v.Item1), 2)
               ' on passe au petit rectangle en rapide à Z départ, par son coin bas gauche
               Assert.Contains(bw, Function(v) v.Item4.EndsWith("(R)") And Math.Abs(v.Item1 - 46 * s) < 0.01 And Math.Abs(v.Item2 - (48 - 7) * s) < 0.01 And v.Item3 = 1)
               f.Close()

               ' rectangles contre les bords gauche et droit de l'image : chaque rangée est coupée jusqu'au bord
               f = Ouvre(Sub(g)
                             g.FillRectangle(Brushes.Black, 0, 12, 12, 20)
                             g.FillRectangle(Brushes.Black, 52, 12, 12, 20)
                         End Sub, "bords.png")
               Appel(f.Tool1, "OnClick", EventArgs.Empty)
               Clic(f, 4, 40)
               AttendFin(f)
               Dim bords = Enregistre(f, "bords.nc").Where(Function(v) v.Item3 = -2 And Not v.Item4.Contains("(D)")).ToList()
               Assert.Equal(0, bords.Min(Function(v) v.Item1), 2)
               Assert.Equal(64 * s, bords.Max(Function(v) v.Item1), 2)
               Assert.Equal(20, bords.Select(Function(v) v.Item2).Distinct().Count())
               f.Close()

               ' Profil tracé à la main : trois clics (écran = image au zoom 1), deux segments coupés
               f = Ouvre(Sub(g) g.FillRectangle(Brushes.Black, 16, 12, 24, 20), "main.png")
               Appel(f, "ProfilManuel_Click", Nothing, EventArgs.Empty)
               Clic(f, 8, 8) : Clic(f, 40, 8) : Clic(f, 40, 32)
               Dim pm = Enregistre(f, "main.nc").Where(Function(v) v.Item4.StartsWith("G1")).Select(Function(v) New PointF(v.Item1 / s, 48 - v.Item2 / s)).ToList()
               Assert.Equal({New PointF(8, 8), New PointF(40, 8), New PointF(40, 8), New PointF(40, 32)}, pm)
               f.Close()

               ' Niveaux de gris : six bandes de 0 (noir) à 250 ; Z va de Z profondeur (noir) à Z départ (blanc)
               f = Ouvre(Sub(g)
                             For b As Integer = 0 To 5
                                 Using br As New SolidBrush(Color.FromArgb(b * 50, b * 50, b * 50))
                                     g.FillRectangle(br, b * 10, 0, 10, 48)
                                 End Using
                             Next
                         End Sub, "gris.png")
               Appel(f.Tool3, "OnClick", EventArgs.Empty)
               AttendFin(f)
               Dim gr = Enregistre(f, "gris.nc").Where(Function(v) v.Item4.StartsWith("G1")).ToList()
               For Each v In gr.Where(Function(w) w.Item1 < 9 * s)
                   Assert.Equal(-2, v.Item3, 2)
               Next
               Dim zs = gr.Select(Function(v) v.Item3).Distinct().OrderBy(Function(z) z).ToList()
               Assert.Equal(7, zs.Count) ' six bandes et le fond blanc (x 60..63), qui reste à Z départ
               Assert.Equal(1, zs(6), 2)
               Assert.Equal(Math.Round((1 - Color.FromArgb(250, 250, 250).GetBrightness()) * -3 + 1, 2), zs(5), 2)
               Assert.Equal(47, gr.Select(Function(v) v.Item2).Distinct().Count()) ' rangées 47 à 1
               f.Close()
           End Sub)
    End Sub
    <Fact>
    Public Sub GeometrieIBPixelsYVersLeBasToucheBornesEtCle()
        Dim l As New CGeometrieIB(1) With {.X = 10, .Y = 20, .X1 = 30, .Y1 = 5}
        Dim h As New CGeometrieIB(1) With {.X = 5, .Y = 10, .X1 = 30, .Y1 = 10}
        Dim v As New CGeometrieIB(1) With {.X = 10, .Y = 0, .X1 = 10, .Y1 = 40}
        Dim c As New CGeometrieIB(CGeometrieIB.GeometrieType.Cercle) With {.X = 50, .Y = 40, .RAYON = 10}
        Dim a As New CGeometrieIB(CGeometrieIB.GeometrieType.Annotation) With {.X = 5, .Y = 5}
        ' Paint : Origine + (X,Y) * zoom sans inverser Y, trait de 2 px qui efface la rangée tracée
        Using img As New Bitmap(80, 60), g = Graphics.FromImage(img)
            g.Clear(Color.Black)
            h.Paint(g, New PointF(0, 0), 1, Color.White)
            For x = 6 To 29
                Assert.Equal(255, img.GetPixel(x, 10).R)
            Next
            Assert.Equal(0, img.GetPixel(15, 12).R) : Assert.Equal(0, img.GetPixel(15, 8).R) : Assert.Equal(0, img.GetPixel(3, 10).R)
            h.Paint(g, New PointF(10, 20), 2, Color.White)
            Assert.Equal(255, img.GetPixel(10 + 2 * 20, 20 + 2 * 10).R)
        End Using
        ' MouseOnLine : 4 pixels d'écran autour du segment, ramenés à l'image par le zoom
        Assert.True(h.MouseOnLine(New PointF(20, 13), 1)) : Assert.False(h.MouseOnLine(New PointF(20, 13), 2))
        Assert.True(h.MouseOnLine(New PointF(33, 10), 1)) : Assert.False(h.MouseOnLine(New PointF(36, 10), 1))
        Assert.True(v.MouseOnLine(New PointF(12, 20), 1)) : Assert.False(v.MouseOnLine(New PointF(15, 20), 1))
        Assert.True(l.MouseOnLine(New PointF(20, 12.5), 4)) : Assert.False(l.MouseOnLine(New PointF(20, 18), 1))
        ' cercle (et arc, sans angles gardés) : |distance au centre - RAYON| < snap ; annotation : ±4 px
        Assert.True(c.MouseOnCercle(New PointF(65, 40), 6)) : Assert.False(c.MouseOnCercle(New PointF(65, 40), 4))
        Assert.False(c.MouseOnCercle(New PointF(50, 40), 6)) : Assert.True(c.MouseOnArc(New PointF(50, 31), 2))
        Assert.True(a.MouseOnAnnotation(New PointF(8, 9))) : Assert.False(a.MouseOnAnnotation(New PointF(10, 5)))
        ' bornes en pixels de l'image, élargies de dec
        Assert.Equal({10.0F, 5.0F, 30.0F, 20.0F}, {l.MinX, l.MinY, l.MaxX, l.MaxY})
        Assert.Equal({8.0F, 3.0F, 32.0F, 22.0F}, {l.MinX(2), l.MinY(2), l.MaxX(2), l.MaxY(2)})
        Assert.Equal({40.0F, 30.0F, 60.0F, 50.0F}, {c.MinX, c.MinY, c.MaxX, c.MaxY})
        Assert.Equal({5.0F, 5.0F, 5.0F, 5.0F}, {a.MinX, a.MinY, a.MaxX, a.MaxY})
        Dim geos As New CGeometriesIB()
        For Each e In {l, h, c, a}
            geos.Add(e)
        Next
        Assert.Equal({5.0F, 5.0F, 60.0F, 50.0F}, {geos.MinX, geos.MinY, geos.MaxX, geos.MaxY})
        ' clé tirée de la géométrie : Remove et getByID la retrouvent, EntityClickDown sélectionne
        Assert.Equal(New CGeometrieIB(1) With {.X = 10, .Y = 20, .X1 = 30, .Y1 = 5}.ID, l.ID)
        Assert.NotEqual(h.ID, l.ID)
        Assert.Same(c, geos.getByID(c.ID))
        Assert.True(geos.EntityClickDown(New PointF(60, 41), 1)) : Assert.True(c.isSelect) : Assert.Equal(c.ID, geos.LastIntTouch)
        geos.Remove(h.ID)
        Assert.Equal(3, geos.Count) : Assert.Null(geos.getByID(h.ID))
    End Sub
End Class
