Imports System.Globalization
Imports System.Runtime.Serialization

''' <summary>
''' Opérations d'usinage : chaque éditeur est ouvert comme BlocCnc l'ouvre, sur le dessin actif,
''' les clics passent par FormDessin.traiteFaoAction, puis sa validation range l'opération dans
''' FonctionFao / FonctionFaoString. Puis la géométrie sur laquelle elles reposent.
''' </summary>
Public Class OperationsTests

    ''' <summary>
    ''' Builds a FormDessin without running its constructor, so no window is created. Only the
    ''' arrays and fields that the geometry routines in these tests touch are allocated.
    ''' </summary>
    Private Shared Function Dessin() As FormDessin
        ' These shared globals (angle conversion factors and line separator) are read by the
        ' geometry code. Tests that skip Dessin set the ones they need themselves.
        radians = Math.PI / 180 : degrées = 180 / Math.PI : sl = vbCrLf
        Dim fd As FormDessin = CType(FormatterServices.GetUninitializedObject(GetType(FormDessin)), FormDessin)
        ' tableaudessin is indexed (attribute, entity). Entite writes attribute 1 as the type and
        ' attributes 3 to 7 as the numbers.
        fd.tableaudessin = New Single(15, 1000) {}
        fd.FonctionFao = New Single(1000, 20) {}
        fd.FonctionFaoString = New String(1000, 20) {}
        fd.fichierfao = New ModuleStructures.CadPoint(1000) {}
        fd.zoom = 1
        fd.Dessin_image = New PictureBox
        Return fd
    End Function

    ''' <summary>
    ''' For a line, a3..a6 are start X, start Y, end X, end Y. For a circle, they are centre X,
    ''' centre Y and radius. For an arc, they are centre X, centre Y, radius, start angle and sweep
    ''' (a7).
    ''' </summary>
    Private Shared Sub Entite(ByVal fd As FormDessin, ByVal i As Integer, ByVal typ As Integer, ByVal a3 As Single, ByVal a4 As Single, ByVal a5 As Single, ByVal a6 As Single, Optional ByVal a7 As Single = 0)
        fd.tableaudessin(1, i) = typ
        fd.tableaudessin(3, i) = a3 : fd.tableaudessin(4, i) = a4 : fd.tableaudessin(5, i) = a5
        fd.tableaudessin(6, i) = a6 : fd.tableaudessin(7, i) = a7
    End Sub

    'poche 40 x 20, coin haut droit arrondi R10 (arc de (40,10) à (30,20))
    Private Shared Function DessinPoche() As FormDessin
        Dim fd As FormDessin = Dessin()
        ' The five entities chain end to end: bottom edge, right edge up to y 10, the R10 arc
        ' centred (30,10), top edge from x 30, and left edge back to the origin. The contour
        ' therefore closes.
        Entite(fd, 0, 1, 0, 0, 40, 0)
        Entite(fd, 1, 1, 40, 0, 40, 10)
        Entite(fd, 2, 3, 30, 10, 10, 0, -90)
        Entite(fd, 3, 1, 30, 20, 0, 20)
        Entite(fd, 4, 1, 0, 20, 0, 0)
        Return fd
    End Function

    ''' <summary>
    ''' Output written under a comma culture such as "49,5" parses to the same number as "49.5",
    ''' whatever the test thread's culture is.
    ''' </summary>
    Private Shared Function Val2(ByVal s As String) As Single
        Return Single.Parse(s.Replace(",", "."), CultureInfo.InvariantCulture)
    End Function

    '--- les éditeurs, ouverts comme BlocCnc les ouvre, sur le dessin actif ---

    Private Shared ReadOnly Inst As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public

    ' rectangle 40 x 20 (entités 0 à 3) et cercle R5 de centre (70,10) (entité 4)
    Private Shared Sub DessinePiece(ByVal fd As FormDessin)
        ' Clearing every attribute first keeps entities left by an earlier test on the shared
        ' drawing out of the contour searches.
        Array.Clear(fd.tableaudessin, 0, fd.tableaudessin.Length)
        Entite(fd, 0, 1, 0, 0, 40, 0)
        Entite(fd, 1, 1, 40, 0, 40, 20)
        Entite(fd, 2, 1, 40, 20, 0, 20)
        Entite(fd, 3, 1, 0, 20, 0, 0)
        Entite(fd, 4, 2, 70, 10, 5, 0)
    End Sub

    ' ajoute l'opération au panneau CNC puis clique « Editer » de son bloc
    Private Shared Function Ouvre(ByVal typ As Integer, ByRef ligne As Integer) As Form
        Dim fd As FormDessin = FormP.fd
        ' The free row is read before AjoutAction adds the operation, and ByRef hands it back so
        ' the caller can check and later clear that row of FonctionFao / FonctionFaoString.
        ligne = fd.TrouveOperationLibre()
        fd.AjoutAction(typ)
        Dim bloc As New BlocCnc(fd, ligne)
        ' The open forms are snapshotted before the Edit click so the editor can be found as the
        ' one form that was not there before.
        Dim avant = Application.OpenForms.Cast(Of Form).ToList()
        GetType(BlocCnc).GetMethod("edit_Click", Inst).Invoke(bloc, {Nothing, EventArgs.Empty})
        Pompe()
        ' l'éditeur ouvert, pas le centre de formation que le mode démo peut afficher entre-temps
        Return Application.OpenForms.Cast(Of Form).Last(Function(f) Not avant.Contains(f) AndAlso Not TypeOf f Is FormationEcran)
    End Function

    Private Shared Sub Valide(ByVal f As Form, Optional ByVal bouton As String = "BtnValide_Click")
        ' Button handlers are private, so they are invoked by name with a null sender. Editors
        ' whose confirm button has another handler pass its name, for example BtnOk_Click or
        ' BtnValidOperation_Click.
        f.GetType().GetMethod(bouton, Inst).Invoke(f, {Nothing, EventArgs.Empty})
        Pompe()
    End Sub

    ' clic dans le dessin au point (x, y) ; accroche : sur le rond d'accroche, bouton d'accroche enfoncé
    Private Shared Sub Clic(ByVal x As Single, ByVal y As Single, Optional ByVal accroche As Boolean = False)
        Dim fd As FormDessin = FormP.fd
        ' The snap button state is set on every click, so a snapped click cannot leave snapping on
        ' for the next unsnapped one.
        FormP.ToolBar1.Buttons(0).Pushed = accroche
        XT = x : YT = y
        ' The drawing point always comes from XT/YT. The pixel position is either one pixel inside
        ' the snap marker or far off at -1000, and that decides whether the click hits the snap
        ' marker.
        Dim ex As Integer = If(accroche, fd.accrocherond.Left + 1, -1000)
        Dim ey As Integer = If(accroche, fd.accrocherond.Top + 1, -1000)
        fd.traiteFaoAction(New MouseEventArgs(MouseButtons.Left, 1, ex, ey, 0))
    End Sub

    Private Shared Sub Efface(ByVal ligne As Integer)
        Dim fd As FormDessin = FormP.fd
        ' All 21 columns (0 to 20) of the row are reset so the next operation opened on the shared
        ' form starts from an empty row.
        For c As Integer = 0 To 20
            fd.FonctionFao(ligne, c) = 0 : fd.FonctionFaoString(ligne, c) = ""
        Next
        FormP.ToolBar1.Buttons(0).Pushed = False
        ' The drawing is wiped as well, so each test's entities do not leak into the next one.
        Array.Clear(fd.tableaudessin, 0, fd.tableaudessin.Length)
    End Sub

    <Fact>
    Public Sub PercagesPointsCliques()
        Ui(Sub()
               Dim fd As FormDessin = FormP.fd
               ' The same editor type (Percage) serves operation types 0 to 3, and each is checked
               ' with the same two clicks.
               For typ As Integer = 0 To 3   'pointage, perçage, taraudage, lamage
                   Dim l As Integer
                   Dim f As Percage = CType(Ouvre(typ, l), Percage)
                   ' While the editor waits for points, faooutil reads 14. After Valide it reads
                   ' 0, as checked below.
                   Assert.Equal(14, CInt(faooutil))
                   Clic(10, 5) : Clic(30.5, 15)
                   f.finprof.Value = -3
                   Valide(f)
                   Assert.Equal(0, CInt(faooutil))
                   Assert.Equal(typ, CInt(fd.FonctionFao(l, 1)))
                   ' Column 0 accumulates every clicked point in fonctionRenvoieXY format. Column
                   ' 1 keeps only the first point, trimmed, and numeric column 3 holds the final
                   ' depth.
                   Assert.Equal(fonctionRenvoieXY(10, 5) & fonctionRenvoieXY(30.5, 15), fd.FonctionFaoString(l, 0))
                   Assert.Equal(fonctionRenvoieXY(10, 5).Trim, fd.FonctionFaoString(l, 1))
                   Assert.Equal(-3.0F, fd.FonctionFao(l, 3))
                   Efface(l)
               Next
               ' points tapés sur une seule ligne, sans retour : cette ligne est le premier point
               Dim l1 As Integer
               Dim f1 As Percage = CType(Ouvre(1, l1), Percage)
               ' A single typed line with no line break must still be taken as the first point.
               f1.PZonePoint.Text = fonctionRenvoieXY(10, 5).Trim
               Valide(f1)
               Assert.Equal(fonctionRenvoieXY(10, 5).Trim, fd.FonctionFaoString(l1, 1))
               Efface(l1)
           End Sub)
    End Sub

    <Fact>
    Public Sub TrajectoiresPointsAccroches()
        Ui(Sub()
               Dim fd As FormDessin = FormP.fd
               DessinePiece(fd)
               Dim l As Integer
               Dim f As Form = Ouvre(4, l)
               ' The snapped clicks land on three rectangle corners, so each becomes a G1 line
               ' followed by sl.
               Clic(0, 0, True) : Clic(40, 0, True) : Clic(40, 20, True)
               Valide(f)
               Assert.Equal("G1 X0 Y0" & sl & "G1 X40 Y0" & sl & "G1 X40 Y20" & sl, fd.FonctionFaoString(l, 0))
               ' Column 1 keeps the first point without its G1 prefix.
               Assert.Equal("X0 Y0", fd.FonctionFaoString(l, 1))
               Efface(l)
               ' tournage : X du dessin en Z, Y en diamètre
               Dim t As Form = Ouvre(11, l)
               ' Turning type 11 maps drawing X to Z and drawing Y to diameter. For example, the
               ' click (60,10) becomes Z60 X20, with 10 doubled.
               Clic(60, 10, True) : Clic(40, 10, True)
               ' outil 2 « Choisir » dans la liste des outils
               Dim lo As New Liste_outils(t, fd, True)
               lo.Show() : Pompe()
               ' Pressing Choisir on the second listetool control selects tool 2, which validation
               ' stores in numeric column 20.
               GetType(listetool).GetMethod("Button1_Click", Inst).Invoke(lo.PanelTool.Controls.OfType(Of listetool)()(1), {Nothing, EventArgs.Empty})
               Valide(t)
               Assert.Equal(2.0F, fd.FonctionFao(l, 20))
               Assert.Equal("G1 Z60 X20" & sl & "G1 Z40 X20" & sl, fd.FonctionFaoString(l, 0))
               Efface(l)
           End Sub)
    End Sub

    <Fact>
    Public Sub GcodeLibre()
        Ui(Sub()
               Dim l As Integer
               Dim f As Gcode = CType(Ouvre(12, l), Gcode)
               f.PZoneProfil.Text = "G0 X10 Y10" & vbCrLf & "G1 Z-2"
               Valide(f)
               ' Free G-code is stored exactly as typed, line breaks included.
               Assert.Equal("G0 X10 Y10" & vbCrLf & "G1 Z-2", FormP.fd.FonctionFaoString(l, 0))
               Efface(l)
           End Sub)
    End Sub

    <Fact>
    Public Sub SurfacageCentreClique()
        Ui(Sub()
               Dim fd As FormDessin = FormP.fd
               Dim l As Integer
               ' The tool file is loaded before the editor opens, so changetool(2) has tool data
               ' to pick up.
               OuvrirFichierXmlTool(InitialisePathUserMod.UserFolder & "\default.lto", fd)
               Dim f As Surfacage = CType(Ouvre(9, l), Surfacage)
               f.changetool(2)   'fraise D10
               Clic(20, 10)
               f.depprof.Value = 0 : f.finprof.Value = -2
               ' An invalid pass depth of 0 does not stay. After validation, column 4 holds the
               ' control's Minimum. A depth of 1 from 0 to -2 then gives passes at Z-1 and Z-2.
               f.Profpasses.Text = "0"   'profondeur de passe 0 : refusée, ramenée au minimum
               Valide(f)
               Assert.Equal(CSng(f.Profpasses.Minimum), fd.FonctionFao(l, 4))
               f.Profpasses.Value = 1
               Valide(f)
               ' The clicked centre (20,10) is stored in numeric columns 8 and 9.
               Assert.Equal(20.0F, fd.FonctionFao(l, 8))
               Assert.Equal(10.0F, fd.FonctionFao(l, 9))
               Dim g As String = fd.FonctionFaoString(l, 0)
               Assert.StartsWith("(SURFACAGE)", g)
               Assert.Contains("G1 Z-1" & sl, g)
               Assert.Contains("G1 Z-2" & sl, g)
               Efface(l)
           End Sub)
    End Sub

    <Fact>
    Public Sub PocheCliqueeEtClicHorsContour()
        Ui(Sub()
               Dim fd As FormDessin = FormP.fd
               DessinePiece(fd)
               Dim l As Integer
               Dim f As Poche = CType(Ouvre(20, l), Poche)
               ' The point (200,200) lies outside every contour, so nothing is chosen. The click
               ' at (10,10) inside the 40 x 20 rectangle picks its four edges and leaves the
               ' circle out.
               Clic(200, 200)            'hors de tout contour : refusé, rien de choisi
               Assert.Equal(0, f.ProfilEnt.Entitys.Count)
               Clic(10, 10)
               Assert.Equal(4, f.ProfilEnt.Entitys.Count)
               Valide(f)
               Dim relu As New CProfilEntity
               ' Column 0 holds the serialized profile. Reading it back must give four entities,
               ' and column 4 must equal the closed contour path that TransformeToProfil(True)
               ' produces from it.
               relu.StringToObjet(fd.FonctionFaoString(l, 0))
               Assert.Equal(4, relu.Entitys.Count)
               Assert.Equal(relu.TransformeToProfil(True), fd.FonctionFaoString(l, 4))
               Assert.StartsWith("G1 X", fd.FonctionFaoString(l, 8))   'évidement
               Assert.NotEqual("", fd.FonctionFaoString(l, 9))
               Efface(l)
               ' clic sous une ligne seule : sa parallèle garde des bouts finis
               Array.Clear(fd.tableaudessin, 0, fd.tableaudessin.Length)
               ' This is a single open line at y 50 from x 0 to x 40, with no closed contour.
               Entite(fd, 0, 1, 0, 50, 40, 50)
               f = CType(Ouvre(20, l), Poche)
               Clic(10, 40)
               ' Even without a closed contour, the click yields an offset line at Y 49,5 that
               ' keeps finite ends at X0 and X40, formatted with the culture's comma.
               Assert.Equal("G1 X0 Y49,5" & vbCrLf & "G1 X40 Y49,5" & vbCrLf, f.Out_CNC_finition(4))
               f.Close()
               Efface(l)
           End Sub)
    End Sub

    <Fact>
    Public Sub PochesCirculairesCercleClique()
        Ui(Sub()
               Dim fd As FormDessin = FormP.fd
               DessinePiece(fd)
               Dim l As Integer
               Dim f As PochesCirculaires = CType(Ouvre(21, l), PochesCirculaires)
               Clic(200, 200)
               ' The point (71,11) lies about 1.4 from the centre (70,10), inside the R5 circle,
               ' so only that circle is picked.
               Clic(71, 11)
               Assert.Equal(1, f.ProfilEnt.Entitys.Count)
               Valide(f)
               Dim relu As New CProfilEntity
               relu.StringToObjet(fd.FonctionFaoString(l, 0))
               ' The radius survives serialization in column 0, and the emitted path in column 2
               ' uses G3 arcs.
               Assert.Equal(5.0F, relu.Entitys(0).RAYON)
               Assert.Contains("G3", fd.FonctionFaoString(l, 2))
               Efface(l)
           End Sub)
    End Sub

    <Fact>
    Public Sub PocheQuelconqueCliquee()
        Ui(Sub()
               Dim fd As FormDessin = FormP.fd
               DessinePiece(fd)
               Dim l As Integer
               Dim f As PocheQuelconque = CType(Ouvre(5, l), PocheQuelconque)
               ' The free-form pocket editor sets faooutil to 50 while it waits for its click.
               Assert.Equal(50, CInt(faooutil))
               OuvrirFichierXmlTool(InitialisePathUserMod.UserFolder & "\default.lto", fd)
               f.changetool(1)
               Messages.Clear()
               Clic(10, 10)
               Valide(f, "BtnValidOperation_Click")
               ' Joining Messages must give an empty string, meaning validation raised no message
               ' box at all.
               Assert.Equal("", String.Join("|", Messages))
               Assert.Equal("PocheQuelconque", fd.FonctionFaoString(l, 2))
               Assert.Contains("G1", fd.FonctionFaoString(l, 0))
               ' The clicked point (10,10) is the entry: a G1 to it comes directly before the
               ' first G41 move.
               Assert.Contains("G1 X10 Y10" & sl & "G1 G41 X10", fd.FonctionFaoString(l, 0))   'entrée depuis le point cliqué
               Assert.NotEqual("", fd.FonctionFaoString(l, 3))
               Efface(l)
           End Sub)
    End Sub

    <Fact>
    Public Sub GravurePointDeDepart()
        Ui(Sub()
               Dim fd As FormDessin = FormP.fd
               Dim l As Integer
               Dim f As Form = Ouvre(6, l)
               Assert.Equal(40, CInt(faooutil))
               ' The engraving text box is a private field, read through reflection.
               CType(f.GetType().GetField("_TextGrav", Inst).GetValue(f), TextBox).Text = "AB"
               Clic(12.34, 5.66)
               Valide(f)
               Assert.Equal("AB", fd.FonctionFaoString(l, 0))
               ' The clicked point is stored rounded to one decimal: 12.34 becomes 12.3 and 5.66
               ' becomes 5.7.
               Assert.Equal(12.3F, fd.FonctionFao(l, 5))
               Assert.Equal(5.7F, fd.FonctionFao(l, 6))
               Assert.Contains("G1", fd.FonctionFaoString(l, 1))
               Efface(l)
           End Sub)
    End Sub

    <Fact>
    Public Sub ParcoursPolyligneCoche()
        Ui(Sub()
               Dim fd As FormDessin = FormP.fd
               Array.Clear(fd.tableaudessin, 0, fd.tableaudessin.Length)
               ' Entity 0 has type 5, and its points are read from TableauParams(0) as X#Y! pairs:
               ' (0,0), (10,0) and (10,5).
               fd.tableaudessin(1, 0) = 5
               fd.TableauParams(0) = "0#0!10#0!10#5!"
               Dim l As Integer
               Dim f As ParcoursPolyligne = CType(Ouvre(7, l), ParcoursPolyligne)
               Assert.Equal(1, f.CheckedPolyligne.Items.Count)
               f.CheckedPolyligne.SetItemChecked(0, True)
               ' BtnOk_Click confirms the checked polyline in the list, then the regular
               ' validation stores the operation.
               Valide(f, "BtnOk_Click")
               Valide(f)
               ' The stored path holds G1 moves to the second and third points only.
               Assert.Equal("G1 X10 Y0" & sl & "G1 X10 Y5" & sl, fd.FonctionFaoString(l, 0))
               ' TableauParams(0) is reset so the polyline does not appear in later tests' lists.
               fd.TableauParams(0) = Nothing
               Efface(l)
           End Sub)
    End Sub

    <Fact>
    Public Sub ListeOutilsChoixEditionEtFichierLto()
        Ui(Sub()
               Dim fd As FormDessin = FormP.fd
               OuvrirFichierXmlTool(InitialisePathUserMod.UserFolder & "\default.lto", fd)
               Assert.Equal("Foret D8", fd.MagOutils(3, 0))
               Dim l As Integer
               Dim f As Percage = CType(Ouvre(1, l), Percage)
               Dim lo As New Liste_outils(f, fd, False)
               lo.Show() : Pompe()
               ' Tool 3 is located by its number text rather than by position in the panel.
               Dim t3 As listetool = lo.PanelTool.Controls.OfType(Of listetool).First(Function(t) t.Numoutil.Text.Contains("3"))
               t3.descriptionOutil.Text = "Foret D6" : t3.DiamOutil.Value = 6
               GetType(listetool).GetMethod("Button1_Click", Inst).Invoke(t3, {Nothing, EventArgs.Empty})   'Choisir
               lo.Close() : Pompe()
               Valide(f)
               Assert.Equal(3.0F, fd.FonctionFao(l, 20))
               ' The description edited in the tool list is written back into MagOutils, and the
               ' chosen tool number is stored in column 20.
               Assert.Equal("Foret D6", fd.MagOutils(3, 0))
               ' enregistrer puis recharger la liste (.lto)
               Dim fich As String = IO.Path.Combine(Dossier, "outils.lto")
               SauvegardeFichierXmlTool(fich, fd)
               ' The entry is blanked before reloading, so the asserts that follow can only pass
               ' if the saved .lto file carried the values back.
               fd.MagOutils(3, 0) = "" : fd.MagOutils(3, 1) = ""
               OuvrirFichierXmlTool(fich, fd)
               Assert.Equal("Foret D6", fd.MagOutils(3, 0))
               Assert.Equal(6.0F, Val2(fd.MagOutils(3, 1)))
               Efface(l)
           End Sub)
    End Sub

    <Fact>
    Public Sub LumiereCliquee()
        Ui(Sub()
               Dim fd As FormDessin = FormP.fd
               Array.Clear(fd.tableaudessin, 0, fd.tableaudessin.Length)
               ' lumière 30 x 10 : deux droites et deux demi-cercles R5
               Entite(fd, 0, 1, 10, 0, 30, 0)
               Entite(fd, 1, 1, 10, 10, 30, 10)
               Entite(fd, 2, 3, 10, 5, 5, 90, 180)
               Entite(fd, 3, 3, 30, 5, 5, -90, 180)
               Dim l As Integer
               Dim f As Lumiere = CType(Ouvre(8, l), Lumiere)
               ' The shared BlocCncLumiere refers to the editor that is open.
               Assert.Same(f, BlocCncLumiere)
               Clic(20, 5)
               ' One click inside the slot yields exactly one slot entry.
               Assert.Equal(1, f.Lumieres.Count)
               f.depprof.Value = 0 : f.finprof.Value = -2 : f.Profpasses.Value = 0.5D
               Valide(f)
               Assert.NotEqual("", fd.FonctionFaoString(l, 1))
               Assert.Contains("G1", fd.FonctionFaoString(l, 0))
               ' rouverte, l'opération garde sa profondeur de passe
               GetType(BlocCnc).GetMethod("edit_Click", Inst).Invoke(New BlocCnc(fd, l), {Nothing, EventArgs.Empty})
               Pompe()
               f = Application.OpenForms.OfType(Of Lumiere)().Last()
               Assert.Equal(0.5D, f.Profpasses.Value)
               Valide(f)
               Assert.Equal(0.5F, fd.FonctionFao(l, 4))
               Efface(l)
           End Sub)
    End Sub

    <Fact>
    Public Sub TournageEbaucheProfilClique()
        Ui(Sub()
               Dim fd As FormDessin = FormP.fd
               Array.Clear(fd.tableaudessin, 0, fd.tableaudessin.Length)
               ' The profile is a line (60,10)-(40,10), an arc centred (35,10) R5 from 0 with
               ' sweep 90, and a line (35,5)-(0,5).
               Entite(fd, 0, 1, 60, 10, 40, 10)
               Entite(fd, 1, 3, 35, 10, 5, 0, 90)
               Entite(fd, 2, 1, 35, 5, 0, 5)
               Dim l As Integer
               Dim f As TournageProfilEbauche = CType(Ouvre(10, l), TournageProfilEbauche)
               Assert.Equal(70, CInt(faooutil))
               Clic(50, 10)
               Assert.Equal(3, f.WProfil.Entitys.Count)
               ' Start and PointStart are set directly, as dragging the stock corner in the
               ' preview would set them.
               f.Start = True : f.PointStart = New PointF(70, 20)   'coin du brut, glissé dans l'aperçu
               GetType(TournageProfilEbauche).GetMethod("ButtonRefresh_Click", Inst).Invoke(f, {Nothing, EventArgs.Empty})   'Actualiser
               ' The tick handler is invoked directly instead of waiting for the timer to fire.
               GetType(TournageProfilEbauche).GetMethod("TimerChangePasse_Tick", Inst).Invoke(f, {Nothing, EventArgs.Empty})
               Valide(f)
               Dim relu As New CProfilEntity
               relu.StringToObjet(fd.FonctionFaoString(l, 1))
               Assert.Equal(3, relu.Entitys.Count)
               ' Column 6 holds finishing moves starting with G1 Z, and column 10 holds roughing
               ' passes starting with G0 Z.
               Assert.StartsWith("G1 Z", fd.FonctionFaoString(l, 6))   'finition
               Assert.StartsWith("G0 Z", fd.FonctionFaoString(l, 10))  'passes d'ébauche
               Efface(l)
           End Sub)
    End Sub

    <Fact>
    Public Sub PocheCliqueeDecaleeEtEvidee()
        ' ce que fait le clic 80 puis Poche.CreateDecalage / CreateEvidement / EnregistreDataBloc
        Dim fd As FormDessin = DessinPoche()
        ' From the inside point (10,10), the search chains all five entities of the pocket into
        ' one profile.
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
        ' The corner test only applies where x exceeds 30 and y exceeds 10. There, a point must
        ' lie within 5.01 of the arc centre.
        Dim dedans = Function(p As PointF) p.X >= 4.99 And p.X <= 35.01 And p.Y >= 4.99 And p.Y <= 15.01 And
                                          (p.X <= 30 Or p.Y <= 10 Or distancepyta(p.X, p.Y, 30, 10) <= 5.01)
        For i As Integer = 0 To T.Length - 1
            Assert.True(dedans(T(i)), "point " & T(i).ToString)
            ' Midpoints are checked as well, so a straight move between two valid points cannot
            ' cut across the rounded corner.
            If i > 0 Then Assert.True(dedans(New PointF((T(i).X + T(i - 1).X) / 2, (T(i).Y + T(i - 1).Y) / 2)))
        Next
        Dim traj As String = ProfilDec.TransformeToTrajectoire
        ' The trajectory text opens with a G1 to the first point, rounded to three decimals.
        Assert.StartsWith("G1 X" & Math.Round(T(0).X, 3) & " Y" & Math.Round(T(0).Y, 3) & vbCrLf, traj)

        ' contour : fermé, l'arc R10 parcouru dans le bon sens
        Dim lignes() As String = ProfilEnt.TransformeToProfil(True).Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
        ' Six lines for five entities. The last line ends on the coordinates that the first line
        ' (minus its 3-character prefix) moves to, so the path closes.
        Assert.Equal(6, lignes.Length)
        Assert.EndsWith(lignes(0).Substring(3), lignes(5).Replace(" R10", ""))
        Dim ia As Integer = Array.FindIndex(lignes, Function(l) l.StartsWith("G2") Or l.StartsWith("G3"))
        Assert.EndsWith(" R10", lignes(ia))
        ' The arc direction depends on the contour order. Arriving from (40,10), it must be G3 to
        ' (30,20); otherwise it must be G2 to (40,10).
        Dim depuis40 As Boolean = lignes(ia - 1).EndsWith("X40 Y10")
        Assert.StartsWith(If(depuis40, "G3 X30 Y20", "G2 X40 Y10"), lignes(ia))

    End Sub

    <Fact>
    Public Sub ProfilAllerRetourChaineSousCultureFrancaise()
        Dim old As CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' Under fr-FR, default number formatting uses a comma. The serialized profile must still
        ' contain none.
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
            ' Reading the string back restores both entities with their IDs, the negative sweep
            ' -90.25, and both start points.
            Q.StringToObjet(s)
            Assert.Equal(2, Q.Entitys.Count)
            Assert.Equal(L.ID, Q.Entitys(0).ID)
            Assert.Equal(A.ID, Q.Entitys(1).ID)
            Assert.Equal(-90.25F, Q.Entitys(1).AngelEcart)
            Assert.Equal(P.PStart, Q.PStart)
            Assert.Equal(P.PStartProfil, Q.PStartProfil)
            ' Serializing the reread profile gives the identical string.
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
        ' Y steps down strictly, each step under the tool diameter of 20, ending at -10. Every X
        ' move lands at 10 ± 60.
        Assert.True(ys.Zip(ys.Skip(1), Function(a, b) a - b).All(Function(d) d > 0 And d < 20))
        Assert.True(g.Where(Function(l) l.StartsWith("G1 X")).All(Function(l) Math.Abs(Val2(l.Substring(4)) - 10) = 60))
        ' escargot : cercles jusqu'à R 20 - 3 - 0.5
        Dim esc As String = genere_escargot(New PointF(0, 0), "3", 20, 0.5D)
        Dim rs = esc.Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries).Where(Function(l) l.StartsWith("G3")).Select(Function(l) Val2(l.Substring(l.IndexOf("R") + 1))).ToList
        Assert.Equal(16.5F, rs.Max)
        Assert.Equal(3.0F, rs.Min)
        ' passes carrées : dernier rectangle 30 x 10 autour de (5,5)
        Dim car() As String = GénèrePasseCarré(4, New PointF(5, 5), 30, 10).Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
        ' The last rectangle spans X -10 to 20 and Y 0 to 10, and no move goes past it.
        Assert.Contains("G1 X20 Y10", car)
        Assert.Contains("G1 X-10", car)
        Assert.DoesNotContain(car, Function(l) l.Contains("X-11") Or l.Contains("Y11") Or l.Contains("Y-1"))
    End Sub

    <Fact>
    Public Sub TournageProfilEtPassesEbauche()
        ' profil de tournage cliqué dans le dessin
        Dim fd As FormDessin = Dessin()
        Entite(fd, 0, 1, 60, 10, 40, 10)
        Entite(fd, 1, 3, 35, 10, 5, 0, 90)     'arc (40,10) -> (35,5) par le bas
        Entite(fd, 2, 1, 35, 5, 0, 5)
        ' Starting from entity 0, the search chains the three connected entities.
        Dim W As CProfilEntity = trouveTProfilEntity(0, fd)
        Assert.Equal(3, W.Entitys.Count)
        W.SortByProfilTurn()
        Dim turn() As String = W.TransformeToProfilTurn(New PointF(70, 20), False).Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
        ' Drawing Y is doubled into diameter X (10 to 20, 5 to 10), and drawing X becomes Z, with
        ' the arc emitted as G2 R5.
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
        ' Passes are counted as the run of True flags from index 0.
        While eb.TableauPasse(n) : n += 1 : End While
        ' Seven passes with a pass depth of 2 below the stock corner at Y 20: 18, 16, 14, 12, 10,
        ' 8 and 6.
        Assert.Equal(7, n)
        For t As Integer = 0 To n - 1
            Assert.Equal(70.0F, eb.TableauPasseX1(t).X)
            Dim y As Single = eb.TableauPasseX2(t).Y
            ' Passes above y 10 run to Z 0. The pass at y 10 stops at 60, where the top line
            ' starts. Below that, a pass stops on the arc; for example, y 6 gives 35 + 3 = 38.
            Dim attendu As Single = If(y > 10, 0, If(y = 10, 60, 35 + Math.Sqrt(25 - (y - 10) ^ 2)))
            Assert.Equal(attendu, eb.TableauPasseX2(t).X, 2)
        Next
        ' The first finishing string starts at Z70 with diameter 36, which is twice the first
        ' pass's Y of 18.
        Assert.StartsWith("G0 Z70 X36" & vbCrLf & "G1 Z0" & vbCrLf, eb.Out_CNC_finition(1))
        ' décalage de 1 : un arc de rayon 0,8 disparaît, les droites de part et d'autre restent
        Dim fd2 As FormDessin = Dessin()
        Entite(fd2, 0, 1, 60, 10, 40, 10)
        ' The arc radius is 0.8, smaller than the offset of 1 used below.
        Entite(fd2, 1, 3, 39.2, 10, 0.8, 0, 90)
        Entite(fd2, 2, 1, 39.2, 9.2, 0, 9.2)
        Dim W2 As CProfilEntity = trouveTProfilEntity(0, fd2)
        Assert.Equal(3, W2.Entitys.Count)
        eb.EpaissLimit = New NumericUpDown
        Dim D As CProfilEntity = GetType(TournageProfilEbauche).GetMethod("CalculInitialProfilDec", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(eb, {New PointF(70, 20), 0.0F, 60.0F, W2.Entitys.MinY(0), W2.Entitys.MaxY(0), W2, 1.0F, True})
        ' After an offset of 1, only the two lines remain, because the 0.8 arc vanishes.
        Assert.Equal({1, 1}, Enumerable.Range(0, D.Entitys.Count).Select(Function(i) CInt(D.Entitys(i).TypeGeo)))
    End Sub
End Class
