Imports System.Globalization
Imports System.Runtime.Serialization

''' <summary>
''' Opérations d'usinage. Les éditeurs (Poche, Percage, TournageProfilEbauche...) ne peuvent pas
''' encore être construits ici sans leurs .resx : le dessin et l'ébauche sont créés sans
''' constructeur et leurs tables allouées à la main, puis le code du programme est appelé.
''' </summary>
Public Class OperationsTests

    Private Shared Function Dessin() As FormDessin
        radians = Math.PI / 180 : degrées = 180 / Math.PI : sl = vbCrLf
        Dim fd As FormDessin = CType(FormatterServices.GetUninitializedObject(GetType(FormDessin)), FormDessin)
        fd.tableaudessin = New Single(15, 1000) {}
        fd.FonctionFao = New Single(1000, 20) {}
        fd.FonctionFaoString = New String(1000, 20) {}
        fd.fichierfao = New ModuleStructures.CadPoint(1000) {}
        fd.zoom = 1
        fd.Dessin_image = New PictureBox
        Return fd
    End Function

    Private Shared Sub Entite(ByVal fd As FormDessin, ByVal i As Integer, ByVal typ As Integer, ByVal a3 As Single, ByVal a4 As Single, ByVal a5 As Single, ByVal a6 As Single, Optional ByVal a7 As Single = 0)
        fd.tableaudessin(1, i) = typ
        fd.tableaudessin(3, i) = a3 : fd.tableaudessin(4, i) = a4 : fd.tableaudessin(5, i) = a5
        fd.tableaudessin(6, i) = a6 : fd.tableaudessin(7, i) = a7
    End Sub

    'poche 40 x 20, coin haut droit arrondi R10 (arc de (40,10) à (30,20))
    Private Shared Function DessinPoche() As FormDessin
        Dim fd As FormDessin = Dessin()
        Entite(fd, 0, 1, 0, 0, 40, 0)
        Entite(fd, 1, 1, 40, 0, 40, 10)
        Entite(fd, 2, 3, 30, 10, 10, 0, -90)
        Entite(fd, 3, 1, 30, 20, 0, 20)
        Entite(fd, 4, 1, 0, 20, 0, 0)
        Return fd
    End Function

    Private Shared Function Val2(ByVal s As String) As Single
        Return Single.Parse(s.Replace(",", "."), CultureInfo.InvariantCulture)
    End Function

    <Fact>
    Public Sub ClicsFaoDansLeDessin()
        Dim fd As FormDessin = DessinPoche()
        Dim clic As New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)
        ' perçage : Percage_Load fait pointer ZonePoint sur sa zone de points
        faooutil = 14 : indexfao = 0
        ZonePoint = New TextBox
        XT = 12.5 : YT = -3
        fd.traiteFaoAction(clic)
        Assert.Equal("X12.5 Y-3" & vbCrLf, ZonePoint.Text)
        Assert.Equal(12.5F, fd.fichierfao(indexfao).X)
        ' lumières : compteur de clics
        faooutil = 18 : nombrelum = 0
        fd.traiteFaoAction(clic) : fd.traiteFaoAction(clic)
        Assert.Equal(2, CInt(nombrelum))
        ' gravure : point de départ
        faooutil = 40 : XT = 7 : YT = 8
        fd.traiteFaoAction(clic)
        Assert.Equal(New PointF(7, 8), pointpublic)
        faooutil = 0 : ZonePoint = Nothing
    End Sub

    <Fact>
    Public Sub PocheCliqueeDecaleeEtEvidee()
        ' ce que fait le clic 80 puis Poche.CreateDecalage / CreateEvidement / EnregistreDataBloc
        Dim fd As FormDessin = DessinPoche()
        Dim ProfilEnt As CProfilEntity = trouveCProfilEntity(New PointF(10, 10), fd)
        Assert.Equal(5, ProfilEnt.Entitys.Count)
        Dim ProfilDec As CProfilEntity = DecaleProfilEntity.DecaleCProfilEntity(ProfilEnt.PStart, ProfilEnt, 2)
        Dim droites As New List(Of CEntity), arc As CEntity = Nothing
        For i As Integer = 0 To ProfilDec.Entitys.Count - 1
            If ProfilDec.Entitys(i).TypeGeo = 1 Then droites.Add(ProfilDec.Entitys(i)) Else arc = ProfilDec.Entitys(i)
        Next
        ' décalage vers l'intérieur : droites à 2 du bord, arc réduit à R8 (même centre)
        Assert.Contains(droites, Function(d) d.Y = 2 And d.Y1 = 2)
        Assert.Contains(droites, Function(d) d.X = 2 And d.X1 = 2)
        Assert.Contains(droites, Function(d) d.Y = 18 And d.Y1 = 18)
        Assert.NotNull(arc)
        Assert.Equal(8.0F, arc.RAYON, 2)
        Assert.Equal(New PointF(30, 10), New PointF(arc.X, arc.Y))

        ' évidement, outil R3 : chaque point et chaque milieu de segment reste à 3 du bord décalé
        ProfilDec.TrouveTrajectoire(3)
        Dim T() As PointF = ProfilDec.PointTraject
        Assert.True(T.Length > 4)
        Dim dedans = Function(p As PointF) p.X >= 4.99 And p.X <= 35.01 And p.Y >= 4.99 And p.Y <= 15.01 And
                                          (p.X <= 30 Or p.Y <= 10 Or distancepyta(p.X, p.Y, 30, 10) <= 5.01)
        For i As Integer = 0 To T.Length - 1
            Assert.True(dedans(T(i)), "point " & T(i).ToString)
            If i > 0 Then Assert.True(dedans(New PointF((T(i).X + T(i - 1).X) / 2, (T(i).Y + T(i - 1).Y) / 2)))
        Next
        Dim traj As String = ProfilDec.TransformeToTrajectoire
        Assert.StartsWith("G1 X" & Math.Round(T(0).X, 3) & " Y" & Math.Round(T(0).Y, 3) & vbCrLf, traj)

        ' contour : fermé, l'arc R10 parcouru dans le bon sens
        Dim lignes() As String = ProfilEnt.TransformeToProfil(True).Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
        Assert.Equal(6, lignes.Length)
        Assert.EndsWith(lignes(0).Substring(3), lignes(5).Replace(" R10", ""))
        Dim ia As Integer = Array.FindIndex(lignes, Function(l) l.StartsWith("G2") Or l.StartsWith("G3"))
        Assert.EndsWith(" R10", lignes(ia))
        Dim depuis40 As Boolean = lignes(ia - 1).EndsWith("X40 Y10")
        Assert.StartsWith(If(depuis40, "G3 X30 Y20", "G2 X40 Y10"), lignes(ia))

        ' stockage dans la table des opérations, comme EnregistreDataBloc
        fd.FonctionFaoString(1, 0) = ProfilEnt.ConcatToString
        Dim relu As New CProfilEntity
        relu.StringToObjet(fd.FonctionFaoString(1, 0))
        Assert.Equal(ProfilEnt.TransformeToProfil(True), relu.TransformeToProfil(True))
    End Sub

    <Fact>
    Public Sub ProfilAllerRetourChaineSousCultureFrancaise()
        Dim old As CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("fr-FR")
        Try
            radians = Math.PI / 180
            Dim P As New CProfilEntity
            P.PStart = New PointF(1.25, -3.5) : P.PStartProfil = New PointF(0.5, 2.75)
            Dim L As New CEntity(1) With {.X = 1.5, .Y = 2.25, .X1 = -10.75, .Y1 = 3}
            Dim A As New CEntity(3) With {.X = 4.5, .Y = 5.5, .RAYON = 2.5, .AngelDep = 12.5, .AngelEcart = -90.25}
            P.Entitys.Add(L) : P.Entitys.Add(A)
            Dim s As String = P.ConcatToString
            Assert.DoesNotContain(",", s)
            Dim Q As New CProfilEntity
            Q.StringToObjet(s)
            Assert.Equal(2, Q.Entitys.Count)
            Assert.Equal(L.ID, Q.Entitys(0).ID)
            Assert.Equal(A.ID, Q.Entitys(1).ID)
            Assert.Equal(-90.25F, Q.Entitys(1).AngelEcart)
            Assert.Equal(P.PStart, Q.PStart)
            Assert.Equal(P.PStartProfil, Q.PStartProfil)
            Assert.Equal(s, Q.ConcatToString)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = old
        End Try
    End Sub

    <Fact>
    Public Sub GenerateursSurfacageEscargotCarre()
        sl = vbCrLf
        ' surfaçage 100 x 40 centré (10,0), fraise D20, attaque coin +X+Y
        Dim g() As String = Genere_Surfacage(20, New PointF(10, 0), 100, 40, -1, 1, 2).Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
        Assert.Equal("G0 X70 Y10", g(0))
        Assert.Equal("G1 Z-1", g(1))
        Assert.Equal("G0 Z2", g(g.Length - 1))
        Dim ys = g.Where(Function(l) l.StartsWith("G1 Y")).Select(Function(l) Val2(l.Substring(4))).ToList
        Assert.Equal(-10.0F, ys.Last)
        Assert.True(ys.Zip(ys.Skip(1), Function(a, b) a - b).All(Function(d) d > 0 And d < 20))
        Assert.True(g.Where(Function(l) l.StartsWith("G1 X")).All(Function(l) Math.Abs(Val2(l.Substring(4)) - 10) = 60))
        ' escargot : cercles jusqu'à R 20 - 3 - 0.5
        Dim esc As String = genere_escargot(New PointF(0, 0), "3", 20, 0.5D)
        Dim rs = esc.Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries).Where(Function(l) l.StartsWith("G3")).Select(Function(l) Val2(l.Substring(l.IndexOf("R") + 1))).ToList
        Assert.Equal(16.5F, rs.Max)
        Assert.Equal(3.0F, rs.Min)
        ' passes carrées : dernier rectangle 30 x 10 autour de (5,5)
        Dim car() As String = GénèrePasseCarré(4, New PointF(5, 5), 30, 10).Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
        Assert.Contains("G1 X20 Y10", car)
        Assert.Contains("G1 X-10", car)
        Assert.DoesNotContain(car, Function(l) l.Contains("X-11") Or l.Contains("Y11") Or l.Contains("Y-1"))
    End Sub

    <Fact>
    Public Sub TournageProfilEtPassesEbauche()
        ' profil de tournage cliqué dans le dessin (F1 : l'arc passait par le ConvertToEntity vide)
        Dim fd As FormDessin = Dessin()
        Entite(fd, 0, 1, 60, 10, 40, 10)
        Entite(fd, 1, 3, 35, 10, 5, 0, 90)     'arc (40,10) -> (35,5) par le bas
        Entite(fd, 2, 1, 35, 5, 0, 5)
        Dim W As CProfilEntity = trouveTProfilEntity(0, fd)
        Assert.Equal(3, W.Entitys.Count)
        W.SortByProfilTurn()
        Dim turn() As String = W.TransformeToProfilTurn(New PointF(70, 20), False).Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
        Assert.Equal({"G1 Z60 X20", "G1 Z40 X20", "G2 Z35 X10 R5", "G1 Z0 X10"}, turn)

        ' ébauche : sans constructeur (pas de .resx ici), tableaux et contrôles posés à la main
        Dim eb As TournageProfilEbauche = CType(FormatterServices.GetUninitializedObject(GetType(TournageProfilEbauche)), TournageProfilEbauche)
        eb.ecran = New PictureBox : eb.profpasse = New NumericUpDown With {.Value = 2}
        eb.TableauPasse = New Boolean(10001) {} : eb.TableauPasseX1 = New PointF(10001) {} : eb.TableauPasseX2 = New PointF(10001) {}
        eb.Out_CNC_finition = New String(5) {}
        eb.PointStart = New PointF(70, 20)
        eb.WProfil = W : eb.DEC4Profil = W
        GetType(TournageProfilEbauche).GetMethod("CalculPassesSimple", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(eb, Nothing)
        ' passes à Y 18..6 : au-dessus du profil jusqu'au bout gauche, puis arrêt à l'arc
        Dim n As Integer = 0
        While eb.TableauPasse(n) : n += 1 : End While
        Assert.Equal(7, n)
        For t As Integer = 0 To n - 1
            Assert.Equal(70.0F, eb.TableauPasseX1(t).X)
            Dim y As Single = eb.TableauPasseX2(t).Y
            Dim attendu As Single = If(y > 10, 0, If(y = 10, 60, 35 + Math.Sqrt(25 - (y - 10) ^ 2)))
            Assert.Equal(attendu, eb.TableauPasseX2(t).X, 2)
        Next
        Assert.StartsWith("G0 Z70 X36" & vbCrLf & "G1 Z0" & vbCrLf, eb.Out_CNC_finition(1))
    End Sub
End Class
