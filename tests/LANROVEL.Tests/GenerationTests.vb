Imports System.IO
Imports System.Reflection

''' <summary>
''' Génération du programme CN (Genere_prog), post-processeur (Pross_Processeur), vitesses de coupe
''' (FormVCxml) et éditeur de programme (editprog), sur un dessin neuf de la fenêtre principale dont
''' les opérations sont faites par leurs éditeurs et des clics dans le dessin.
''' </summary>
Public Class GenerationTests

    Private Shared Function Appel(ByVal o As Object, ByVal nom As String, ParamArray ByVal args As Object()) As Object
        Return o.GetType().GetMethod(nom, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(o, args)
    End Function

    Private Shared Sub Clique(ByVal o As Object, ByVal nom As String)
        Appel(o, nom, Nothing, EventArgs.Empty)
    End Sub

    Private Shared Sub ClicDessin(ByVal fd As FormDessin, ByVal x As Single, ByVal y As Single)
        XT = x : YT = y
        fd.traiteFaoAction(New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
    End Sub

    ''' <summary>
    ''' Nouveau dessin : outil 1 (rayon 5, carbure ébauche, 4 dents, 0,15 par dent) ; un perçage
    ''' (2 points cliqués), un contournage (3 points cliqués) et un bloc G-code, validés par leurs
    ''' éditeurs. Rend le générateur ouvert sur ce dessin (Load : .par et matériaux du dossier
    ''' utilisateur).
    ''' </summary>
    Private Shared Function DessinAvecOperations() As Genere_prog
        Fp().NEWdessin()
        Dim fd As FormDessin = FormP.fd
        fd.MagOutils(1, 2) = "5" : fd.MagOutils(1, 5) = "0" : fd.MagOutils(1, 6) = "4" : fd.MagOutils(1, 7) = "0,15"

        fd.AjoutAction(1)
        fd.FonctionFao(0, 20) = 1
        Dim p As New Percage(fd, 0)
        p.Show()
        ClicDessin(fd, 10, 20) : ClicDessin(fd, 30, 20)
        p.depprof.Value = 2 : p.finprof.Value = -5 : p.pastaraud.Value = 1
        Clique(p, "BtnValide_Click")

        fd.AjoutAction(4)
        fd.FonctionFao(1, 20) = 1
        Dim t As New Trajectoire(fd, 1)
        t.Show()
        ClicDessin(fd, 0, 0) : ClicDessin(fd, 40, 0) : ClicDessin(fd, 40, 25)
        t.depprof.Value = 2 : t.finprof.Value = -3
        Clique(t, "BtnValide_Click")

        fd.AjoutAction(12)
        fd.FonctionFaoString(2, 0) = "M08"

        Dim g As New Genere_prog(fd)
        g.Show()
        Return g
    End Function

    Private Shared Function ProgrammeSimule(ByVal g As Genere_prog) As String
        g.generesactions(True)
        Return File.ReadAllText(UserFolder & "\data\prog_temp_adf.txt")
    End Function

    Private Shared Sub Ferme(ByVal g As Genere_prog)
        g.Close()
        FormP.fd.MemSave = True
        FormP.fd.Close()
    End Sub

    <Fact>
    Public Sub GenereLeProgrammeDuDessin()
        Ui(Sub()
               Dim g = DessinAvecOperations()
               Try
                   Assert.Equal(10000, CInt(g.VitesseMaxBroche.Value))   ' nouveau dessin : broche maxi 10000
                   g.FinProgLine.Text = "M30"
                   Dim prog = ProgrammeSimule(g)
                   ' perçage : S = 200 x 318 / (2 x 5) ; F = 6360 x 0,15 x 4
                   Assert.Contains("(PERCAGE)" & vbCrLf & "T1 M06" & vbCrLf & "S6360 M03" & vbCrLf & "G00 X10 Y20", prog)
                   Assert.Contains("G83 Z-5 R2 Q1 F3816 K0" & vbCrLf & "X10 Y20" & vbCrLf & "X30 Y20", prog)
                   ' contournage : plongée à F/2, puis le profil cliqué
                   Assert.Contains("G01 Z-3 F1908" & vbCrLf & "G01 F3816", prog)
                   Assert.Matches("G1 X40 Y0\s+G1 X40 Y25", prog.Replace(",", "."))
                   Assert.Contains("M08", prog)
                   Assert.EndsWith("M30", prog)
                   ' ébauche de tournage et bloc G-code jamais ouverts : « Pas d'outil », puis la génération continue
                   FormP.fd.AjoutAction(10) : FormP.fd.AjoutAction(12)
                   Assert.EndsWith("M30", ProgrammeSimule(g))

                   ' matériau : Aluminium (Vc 400) → S plafonné à la vitesse maxi
                   g.listeVC.SelectedIndex = g.listeVC.Items.IndexOf("Aluminium")
                   Assert.Contains("S10000 M03", ProgrammeSimule(g))

                   ' affichage : editprog avec l'en-tête %<date>
                   g.generesactions()
                   Dim ed = Application.OpenForms.OfType(Of editprog)().Last()
                   Assert.StartsWith("%" & Year(Now), ed.progtxt.Text)
                   ed.Close()
               Finally
                   Ferme(g)
               End Try
           End Sub)
    End Sub

    <Fact>
    Public Sub RefusSansPostProcesseurEtDessinVide()
        Ui(Sub()
               Fp().NEWdessin()
               Dim g As New Genere_prog(FormP.fd)
               g.Show()
               Try
                   ' dessin vide : seulement la ligne de fin
                   g.FinProgLine.Text = "M30"
                   Assert.Equal(vbCrLf & "M30", ProgrammeSimule(g))
                   ' fichier de post-processeur absent : message, la table reste vide
                   Messages.Clear()
                   g.TableauOpScript(1, 0) = Nothing
                   Module_ppc.OuvrirFichierXmlProc(UserFolder & "\config cnc\absent.par", g)
                   Pompe()
                   Assert.Contains("Erreur chargement fichier", Messages)
                   Assert.Null(g.TableauOpScript(1, 0))
               Finally
                   Ferme(g)
               End Try
           End Sub)
    End Sub

    <Fact>
    Public Sub PostProcesseurModifieEnregistreEtUtilise()
        Fp()
        Dim nouveau = UserFolder & "\config cnc\essai.par"
        Ui(Sub()
               Dim g = DessinAvecOperations()
               Dim pp As New Pross_Processeur(g)
               Try
                   pp.Show()
                   Module_ppc.OuvrirFichierXmlProc(UserFolder & "\config cnc\ISO.par", pp)
                   pp.ChoixAction.SelectedItem = "Trajectoire"
                   Assert.Contains("[profil]", pp.Labelsnap.Text)
                   Assert.Contains("(CONTOURNAGE)", pp.Textscript.Text)
                   pp.Textscript.Text = "(DETOURAGE T[tool-num])" & vbCrLf & "M03 S[val-s]" & vbCrLf & "[profil]"
                   Clique(pp, "Enregistrer_Click")
                   Module_ppc.SauvegardeFichierXmlProc(nouveau, pp)
                   g.Lister_configs()
                   Dim i = Enumerable.Range(0, g.boxconfig.Items.Count).First(Function(n) CStr(g.boxconfig.Items(n)).EndsWith("essai"))
                   g.boxconfig.SelectedIndex = i
                   Dim prog = ProgrammeSimule(g)
                   Assert.Contains("(DETOURAGE T1)" & vbCrLf & "M03 S6360", prog)
                   Assert.DoesNotContain("(CONTOURNAGE)", prog)
                   Assert.Contains("(PERCAGE)", prog)     ' les autres opérations gardent leur script
                   pp.enr = False
               Finally
                   pp.Close()
                   Ferme(g)
                   File.Delete(nouveau)
               End Try
           End Sub)
    End Sub

    <Fact>
    Public Sub VitessesDeCoupeModifieesPuisUtilisees()
        Fp()
        Dim fichier = UserFolder & "\data\datavc.xml"
        Dim ancien = File.ReadAllText(fichier)
        Ui(Sub()
               Dim g = DessinAvecOperations()
               Try
                   Dim vc As New FormVCxml(g)
                   vc.Show()
                   vc.listeVC.SelectedIndex = 0
                   Assert.Equal("200", vc.TextVar1.Text)
                   vc.TextVar1.Text = "100"                 ' carbure ébauche de l'acier doux
                   Clique(vc, "BtnSave_Click")
                   vc.Close()
                   Assert.Contains("<carbure_eb>100</carbure_eb>", File.ReadAllText(fichier))
                   g.listeVC.SelectedIndex = 0
                   Dim prog = ProgrammeSimule(g)
                   Assert.Contains("T1 M06" & vbCrLf & "S3180 M03", prog)   ' 100 x 318 / 10
                   Assert.Contains("F1908", prog)
               Finally
                   Ferme(g)
                   File.WriteAllText(fichier, ancien)
                   g.charge_data_vc(fichier)
               End Try
           End Sub)
    End Sub

    <Fact>
    Public Sub OperationsRapidesSurLeProgramme()
        Ui(Sub()
               Dim ed As New editprog(Fp())
               Try
                   ed.Show()
                   ed.newprog("G0 X1,5 Y2" & vbCrLf & "G1 Z-1.5", "M30")
                   Dim entete = ed.progtxt.Text.Substring(0, ed.progtxt.Text.IndexOf(vbCrLf))
                   ' sans licence, les opérations rapides refusent et ne changent rien
                   Messages.Clear()
                   Clique(ed, "MenuItem5_Click")
                   Clique(ed, "MenuItem6_Click")
                   Pompe()
                   Assert.Contains("Cette fonction n'est pas valable sans licence!", Messages)
                   Assert.Contains("X1,5", ed.progtxt.Text)
                   ' routines derrière la licence
                   Appel(ed, "numauto")
                   Assert.Equal("N0001 " & entete & vbCrLf & "N0002 G0 X1,5 Y2" & vbCrLf & "N0003 G1 Z-1.5" & vbCrLf & "N0004 M30", ed.progtxt.Text)
                   Appel(ed, "Virgulesauto")
                   Assert.EndsWith("N0003 G1 Z-1.5;" & vbCrLf & "N0004 M30", ed.progtxt.Text)
               Finally
                   ed.Close()
               End Try
           End Sub)
    End Sub
End Class
