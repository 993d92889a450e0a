Imports System.IO

''' <summary>
''' Panneaux du menu FAO (caché) : chaque panneau est créé comme son gestionnaire de menu le crée,
''' les clics passent par FormDessin.traiteFaoAction, puis ses boutons de validation.
''' </summary>
Public Class FaoPanneauxTests

    ' Le programme lit vcsave.txt et fonctionsfil.txt dans son dossier de travail (cheminapply),
    ' qui est celui de l'exe une fois installé : on y remet les fichiers livrés.
    Private Shared Sub FichiersLivres()
        For Each f As String In {"vcsave.txt", "fonctionsfil.txt"}
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, f), Path.Combine(cheminapply, f), True)
        Next
    End Sub

    Private Shared Sub Clic(ByVal x As Single, ByVal y As Single)
        XT = x : YT = y
        FormP.fd.traiteFaoAction(New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
    End Sub

    Private Shared Function Lignes(ByVal t As String) As String()
        Return t.Replace(",", ".").Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    <Fact>
    Public Sub Fraisage_CyclesDePercageProfilVitessesEtEditeur()
        Ui(Sub()
               FichiersLivres()
               ' comme MenuItem34_Click
               outil = 0 : videprofilfao()
               Dim f As New faoform
               f.Show() : Fp().jfao = f
               f.vligeregl.PerformClick()              ' réglage gen : OK (lit vcsave.txt)
               Assert.Equal(25, CInt(vctableau(0, 0, 0)))
               Assert.Equal(400, CInt(vctableau(8, 1, 1)))
               ' pointage G81 sur deux trous, puis perçage G83 sur les mêmes points
               f.Button1.PerformClick() : f.Button5.PerformClick()
               Clic(10, 5) : Clic(30.5, -12.25)
               f.Button8.PerformClick()
               Assert.Equal(15, CInt(faooutil))
               Clic(50, 50)
               f.Button11.PerformClick()
               ' taraudage M8 : avance = rotation × pas
               f.Button1.PerformClick() : f.Button6.PerformClick()
               f.taraubox.SelectedIndex = 4 : f.tarau2.Value = 400
               Clic(1, 2)
               f.Button9.PerformClick()
               ' lamage G82
               f.Button1.PerformClick() : f.Button7.PerformClick()
               Clic(3, 4)
               f.Button14.PerformClick()
               ' profil (faooutil 20) : points accrochés
               f.Button2.PerformClick()
               FormP.ToolBar1.Buttons(0).Pushed = False
               Clic(0, 0) : Clic(40, 0) : Clic(40, 20)
               f.Button15.PerformClick()
               Dim p As String() = Lignes(f.prog.Text)
               Assert.Equal({"M6 T1 D1 S1500 (POINTAGE)", "G81 Z-2 ER3.0 F100", "X10 Y5", "X30.5 Y-12.25", "G80",
                             "M6 T1 D1 S1500 (PERCAGE)", "G83 Z-2 ER3 P3Q2 F100", "X10 Y5", "X30.5 Y-12.25", "X50 Y50", "G80",
                             "M6 T1 D1 S400 (TARAUDAGE M8 * 1.25)", "G84 Z-2 ER3 F500.00", "X1 Y2", "G80"}, p.Take(15).ToArray())
               Assert.Equal({"G82 Z-2 ER3.0 F100 EF1", "X3 Y4", "G80", "(PROFIL)", "M6 T1 D1", "M3 S1000",
                             "G1 X0 Y0", "G1 X40 Y0", "G1 X40 Y20", "G40"}, p.Skip(16).Select(Function(l) l.Trim()).ToArray())
               Assert.Equal(f.prog.Text, f.Label54.Text)
               ' sans licence, l'éditeur est refusé ; la routine derrière la porte ouvre editprog
               Messages.Clear()
               f.Button31.PerformClick()
               Assert.Contains("n'est pas valable sans licence", Messages.Last())
               Dim ed As New editprog(f)
               ed.Show() : ed.newprog(f.prog.Text, "M2")
               Assert.StartsWith("%" & Year(Now), ed.progtxt.Text)
               Assert.EndsWith(vbCrLf & "M2", ed.progtxt.Text)
               Assert.Contains("G81 Z-2 ER3", ed.progtxt.Text)
               ' numérotation (routine derrière la porte) d'un programme de plus de 32767 caractères
               ed.progtxt.Text = String.Join(vbCrLf, Enumerable.Repeat("G1 X10.000 Y20.000", 3000))
               GetType(editprog).GetMethod("numauto", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ed, Nothing)
               Assert.Equal("N3000 G1 X10.000 Y20.000", ed.progtxt.Text.Split({vbCrLf}, StringSplitOptions.None).Last())
               ed.Close()
               ' grille des vitesses : une case modifiée est enregistrée dans vcsave.txt à la fermeture
               Dim vc As New Formvc
               vc.Show()
               Assert.Equal("25", vc.c1.Text)
               vc.c1.Text = "27x"
               vc.Close()
               Assert.Equal("27", File.ReadAllLines(Path.Combine(cheminapply, "vcsave.txt"))(0))
               ' une valeur trop grande pour la grille est ramenée à 32767, le reste est enregistré
               vc = New Formvc
               vc.Show()
               vc.c1.Text = "99999"
               vc.Close()
               Assert.Equal("32767", File.ReadAllLines(Path.Combine(cheminapply, "vcsave.txt"))(0))
               f.Close()
               Assert.Equal(0, CInt(faooutil))
               FichiersLivres()
           End Sub)
    End Sub

    <Fact>
    Public Sub Tournage_ProfilEbaucheEtFonctions()
        Ui(Sub()
               FichiersLivres()
               ' comme MenuFaoTournage_Click
               outil = 0 : videprofilfao()
               Dim f As New faoturn
               f.Show() : Fp().Turnfao = f : Fp().modefao = "turn"
               ' « Réglage des fonctions .... » ouvre l'éditeur de fonctionsfil.txt (la liste des fonctions
               ' est cachée dans ce panneau : son bouton Button1 a Visible = False)
               f.Buttonvc.PerformClick()
               Dim reg As Fonctionsfil = Application.OpenForms.OfType(Of Fonctionsfil)().Last()
               Assert.Equal("G28 A1 (DEPOUILLE ANGLE CONSTANT)", reg.PanelFonctions.Controls.OfType(Of TextBox)().First().Text)
               reg.Close()
               f.vligeregl.PerformClick()              ' réglage gen : OK (lit fonctionsfil.txt)
               ' profil extérieur (faooutil 30) : épaulement de Ø60 sur Z100..60, puis Ø100 jusqu'à Z10
               f.Button2.PerformClick()
               FormP.ToolBar1.Buttons(0).Pushed = False
               Clic(100, 0) : Clic(100, 30) : Clic(60, 30) : Clic(60, 50) : Clic(10, 50)
               Assert.Equal({"(PROFIL EROSION FIL)", "G1 Z100 X0", "G1 Z100 X60", "G1 Z60 X60", "G1 Z60 X100", "G1 Z10 X100"}, Lignes(f.Profiltext.Text))
               Dim eb As New EbaucheTurn(f)
               eb.Show()
               eb.Button3.PerformClick()
               f.Button15.PerformClick()
               ' ébauche : départ au coin du brut (Z102, Ø104), passes de 2,5 au rayon arrêtées contre
               ' l'épaulement Z60 (+ sur-épaisseur) au-dessus de Ø60, contre la face Z100 en dessous
               Dim p As String() = Lignes(f.prog.Text)
               Assert.Equal({"(EBAUCHE TOURNAGE)", "M6 T1", "M3 G96 S70", "G0 Z104 X108", "G1 F0.15 Z102 X104", "G1 Z102 X99"}, p.Take(6).ToArray())
               Dim zs = p.TakeWhile(Function(l) l <> "G80").Where(Function(l) l.StartsWith("G1 Z") And l.Contains(" X")).Select(Function(l) Val(l.Substring(4)))
               Assert.All(zs.Where(Function(z) z < 100), Sub(z) Assert.InRange(z, 61.0, 61.7))
               Assert.Equal({"G0 Z104 X108", "G80", "(EXECUTION PROFIL)", "M6 T1", "M3 G96 S70", "(PROFIL EROSION FIL)", "G1 Z100 X0",
                             "G1 Z100 X60", "G1 Z60 X60", "G1 Z60 X100", "G1 Z10 X100", "G40"}, p.Skip(p.Length - 12).Select(Function(l) l.Trim()).ToArray())
               f.Close()
               Assert.Equal(0, CInt(faooutil))
           End Sub)
    End Sub

    <Fact>
    Public Sub Fil_ReglageDesFonctionsProfilEtExport()
        Ui(Sub()
               FichiersLivres()
               ' comme MenuItem51_Click
               outil = 0 : videprofilfao()
               Dim f As New filform
               f.Show() : Fp().Filfao = f : Fp().modefao = "fil"
               ' « Réglage des fonctions .... » : Fonctionsfil enregistre fonctionsfil.txt à la fermeture
               f.Buttonvc.PerformClick()
               Dim reg As Fonctionsfil = Application.OpenForms.OfType(Of Fonctionsfil)().Last()
               Dim cases = reg.PanelFonctions.Controls.OfType(Of TextBox)().ToList()
               Assert.Equal(14, cases.Count)
               Assert.Equal("M00 (STOP INCONDITIONNEL)", cases(4).Text)
               cases(4).Text = "M00 (ARRET)"
               reg.Close()
               Dim fichier As String() = File.ReadAllLines(Path.Combine(cheminapply, "fonctionsfil.txt"))
               Assert.Equal({"FONCTIONS ISO", "M00 (ARRET)", "M86 (REMPLISSAGE DU BAC)"}, {fichier(0), fichier(5), fichier(14)})
               ' OK relit le fichier ; la fonction choisie va dans le programme
               f.vligeregl.PerformClick()
               f.Button1.PerformClick()
               f.ListBox1.SelectedIndex = 4
               Assert.Equal("M00 (ARRET)", f.fonctext.Text)
               f.Button3.PerformClick()
               ' profil cliqué (faooutil 30) en X/Y
               f.Button2.PerformClick()
               FormP.ToolBar1.Buttons(0).Pushed = False
               Clic(0, 0) : Clic(25.5, 0) : Clic(25.5, -10)
               f.Button15.PerformClick()
               Assert.Equal({"M00 (ARRET)", "(PROFIL EROSION FIL)", "G1 X0 Y0", "G1 X25.5 Y0", "G1 X25.5 Y-10", "G40"}, Lignes(f.prog.Text))
               Assert.Equal(f.prog.Text, f.Label54.Text)
               ' sans licence l'export est refusé ; derrière la porte, editprog reçoit le programme
               Messages.Clear()
               f.Button31.PerformClick()
               Assert.Contains("n'est pas valable sans licence", Messages.Last())
               Assert.True(f.Visible)
               Dim ed As New editprog(f)
               ed.Show() : ed.newprog(f.prog.Text, "")
               Assert.StartsWith("%", ed.progtxt.Text)
               Assert.Contains("M00 (ARRET)" & vbCrLf & "(PROFIL EROSION FIL)" & vbCrLf & "G1 X0 Y0", ed.progtxt.Text)
               ed.Close()
               f.Close()
               FichiersLivres()
           End Sub)
    End Sub

    <Fact>
    Public Sub Gravure_TexteEnGCode()
        Ui(Sub()
               ' comme MenuItem52_Click : point de départ cliqué dans le dessin (faooutil 40)
               outil = 0 : videprofilfao() : faooutil = 40
               pointpublic.X = 0 : pointpublic.Y = 0
               Dim g As New FaoGravure(FormP.fd.Dessin_image)
               g.Show()
               Clic(10, 20)
               g.TextBox1.Text = "AB"
               g.gravesize.Value = 8                  ' cellule de 2 mm, profondeur 0,5
               Dim p As String() = Lignes(g.Label54.Text)
               Assert.Equal({"M6 T1 D1", "G0 X10 Y24", "G1 Z-0.5", "G1 X10 Y30", "G2 X14 Y30 R2", "G1 X14 Y24", "G1 Z1",
                             "G0 X10 Y28", "G1 Z-0.5", "G1 X14 Y28", "G0 Z1", "G0 X16 Y24", "G1 Z-0.5", "G1 X16 Y32"}, p.Take(14).ToArray())
               Assert.Equal("G0 Z1", p.Last())
               Assert.Equal(12.0F, largrav) : Assert.Equal(8.0F, hautgrav)
               ' deux lignes : la seconde descend d'une cellule (6 × 2 mm)
               g.TextBox1.Text = "A" & vbCrLf & "A"
               g.gravesize.Value = 9 : g.gravesize.Value = 8
               Assert.Contains("G0 X10 Y12" & vbCrLf & "G1 Z-0.5", g.Label54.Text.Replace(",", "."))
               Assert.Equal(16.0F, hautgrav)
               ' un caractère hors de la police (ç) ne grave rien : seulement la remontée
               g.TextBox1.Text = "ç"
               g.gravesize.Value = 9 : g.gravesize.Value = 8
               Assert.Equal({"M6 T1 D1", "G0 Z1"}, Lignes(g.Label54.Text))
               Messages.Clear()
               g.Button31.PerformClick()
               Assert.Contains("n'est pas valable sans licence", Messages.Last())
               g.Close()
               Assert.Equal(0, CInt(faooutil))
           End Sub)
    End Sub

End Class
