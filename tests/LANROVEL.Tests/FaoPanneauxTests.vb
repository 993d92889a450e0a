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
               ed.Close()
               ' grille des vitesses : une case modifiée est enregistrée dans vcsave.txt à la fermeture
               Dim vc As New Formvc
               vc.Show()
               Assert.Equal("25", vc.c1.Text)
               vc.c1.Text = "27x"
               vc.Close()
               Assert.Equal("27", File.ReadAllLines(Path.Combine(cheminapply, "vcsave.txt"))(0))
               f.Close()
               Assert.Equal(0, CInt(faooutil))
               FichiersLivres()
           End Sub)
    End Sub

End Class
