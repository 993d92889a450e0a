Imports System.IO
Imports System.Reflection
Imports System.Runtime.Serialization
Imports System.Text.RegularExpressions

''' <summary>
''' Les fichiers livrés (config cnc, data, print_data, formationdata) lus par les routines mêmes du
''' programme. Les fenêtres sont prises sans constructeur : seuls les champs que la routine lit
''' sont posés.
''' </summary>
Public Class DonneesTests
    ''' <summary>
    ''' Test output folder holding the shipped data, config cnc, print_data and formationdata files.
    ''' Every test reads from it, and Generateur copies from it.
    ''' </summary>
    Private Shared ReadOnly Livre As String = AppDomain.CurrentDomain.BaseDirectory

    ''' <summary>
    ''' The object is created without running any constructor, so every field is Nothing or zero
    ''' until it is set here directly or through Champ.
    ''' </summary>
    Private Shared Function SansConstructeur(Of T)() As T
        Return CType(FormatterServices.GetUninitializedObject(GetType(T)), T)
    End Function

    Private Shared Sub Champ(ByVal o As Object, ByVal nom As String, ByVal valeur As Object)
        ' GetField returns Nothing for an unknown name, so a misspelled field throws a
        ' NullReferenceException here instead of being silently skipped.
        o.GetType().GetField(nom, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(o, valeur)
    End Sub

    Private Shared Function Appel(ByVal o As Object, ByVal nom As String, ParamArray ByVal args As Object()) As Object
        ' Arguments go through in order and the result comes back boxed. If two overloads share
        ' the name, GetMethod throws AmbiguousMatchException.
        Return o.GetType().GetMethod(nom, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(o, args)
    End Function

    ''' <summary>
    ''' Genere_prog comme après son Load (Lister_configs, charge_data_vc, chargelistVc), dans un
    ''' dossier utilisateur neuf qui reçoit les fichiers livrés. Outil 1 : rayon 5, carbure
    ''' ébauche, 2 dents, 0,05 par dent.
    ''' </summary>
    Private Shared Function Generateur(ByVal dossier As String) As Genere_prog
        ' The fresh folder receives only datavc.xml and ISO.par. The first test expects boxconfig
        ' to hold exactly one entry after Lister_configs.
        Directory.CreateDirectory(Path.Combine(dossier, "data"))
        Directory.CreateDirectory(Path.Combine(dossier, "config cnc"))
        File.Copy(Path.Combine(Livre, "data", "datavc.xml"), Path.Combine(dossier, "data", "datavc.xml"))
        File.Copy(Path.Combine(Livre, "config cnc", "ISO.par"), Path.Combine(dossier, "config cnc", "ISO.par"))
        ' UserFolder is shared global state, so each test saves it first and restores it in its
        ' Finally block.
        InitialisePathUserMod.UserFolder = dossier

        Dim fd = SansConstructeur(Of FormDessin)()
        fd.FonctionFao = New Single(1000, 20) {}
        ' Every string cell is filled with an empty string rather than left as Nothing.
        fd.FonctionFaoString = New String(1000, 20) {}
        fd.MagOutils = New String(20, 10) {}
        For i = 0 To 1000
            For j = 0 To 20
                fd.FonctionFaoString(i, j) = ""
            Next
        Next
        fd.MagOutils(1, 2) = "5" : fd.MagOutils(1, 5) = "0" : fd.MagOutils(1, 6) = "2" : fd.MagOutils(1, 7) = "0,05"

        Dim g = SansConstructeur(Of Genere_prog)()
        Champ(g, "fordes", fd)
        Champ(g, "AdressFichier", New String(100) {})
        g.TableauOpScript = New String(100, 10) {}
        g.boxconfig = New ComboBox()
        g.listeVC = New ComboBox()
        g.FinProgLine = New TextBox() With {.Text = "M30"}
        ' Maximum is assigned before Value because the initializer runs in order, and 10000 is
        ' above the default Maximum of 100, which would throw. The aluminium case is capped at
        ' this 10000.
        g.VitesseMaxBroche = New NumericUpDown() With {.Maximum = 1000000, .Value = 10000}
        ' Same order as the form's Load: list configs, read datavc.xml, then fill listeVC with the
        ' six materials.
        g.Lister_configs()
        g.charge_data_vc(dossier & "\data\datavc.xml")
        Appel(g, "chargelistVc")
        Return g
    End Function

    Private Shared Function Dossier() As String
        ' The GUID in "N" form (32 hex digits, no dashes) gives each call its own folder, so
        ' File.Copy never finds an existing target.
        Return Path.Combine(Path.GetTempPath(), "lanrovel-donnees-" & Guid.NewGuid().ToString("N"))
    End Function

    <Fact>
    Public Sub LePostProcesseurLivreDonneUnProgrammeSansBaliseRestante()
        Dim ancien = InitialisePathUserMod.UserFolder
        Dim d = Dossier()
        Try
            Dim g = Generateur(d)
            Assert.Equal(1, g.boxconfig.Items.Count)
            ' chaque type traité par generesactions (sauf 12, inséré tel quel) a son modèle
            Dim types = {0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 20, 21}
            ' Loads the ISO.par templates into TableauOpScript, whose column 0 for each type must
            ' carry the [tool-num] tag.
            Module_ppc.OuvrirFichierXmlProc(d & "\config cnc\ISO.par", g)
            For Each t In types
                Assert.Contains("T[tool-num]", g.TableauOpScript(t, 0))
            Next

            Dim fd As FormDessin = g.GetType().GetField("fordes", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(g)
            ' Row n describes one operation of type types(n). Rows 0 to 11 hold types 0 to 11, row
            ' 12 holds 20 and row 13 holds 21. Columns 2 and 3 appear below as R2 and Z-3.
            For n = 0 To types.Length - 1
                fd.FonctionFao(n, 0) = 1 : fd.FonctionFao(n, 1) = types(n) : fd.FonctionFao(n, 20) = 1
                fd.FonctionFao(n, 2) = 2 : fd.FonctionFao(n, 3) = -3 : fd.FonctionFao(n, 4) = 1
                fd.FonctionFaoString(n, 0) = "X10 Y10" & vbCrLf & "X20 Y10" & vbCrLf
                fd.FonctionFaoString(n, 1) = "X10 Y10"
            Next
            ' Row 5 gets the name "PocheCirculaire" and a single G1 path, replacing the two-point
            ' path.
            fd.FonctionFaoString(5, 2) = "PocheCirculaire"
            fd.FonctionFaoString(5, 0) = "G1 X5 Y0" & vbCrLf
            ' Writes the program to data\prog_temp_adf.txt under the user folder, which is read
            ' back next.
            g.generesactions(True)

            Dim prog = File.ReadAllText(Path.Combine(d, "data", "prog_temp_adf.txt"))
            ' Any remaining lowercase bracket tag such as [tool-num] means a template tag was
            ' never replaced.
            Assert.DoesNotMatch(New Regex("\[[a-z0-9/\-]+\]"), prog)
            ' S6360, F636 and F318 are the tool-1 values checked in the next test, with lamage at
            ' 636 / 2 = 318.
            Assert.Contains("(POINTAGE)" & vbCrLf & "T1 M06" & vbCrLf & "S6360 M03", prog)
            Assert.Contains("G81 Z-3 R2 F636", prog)
            Assert.Contains("G84 Z-3 R2 F200", prog)         ' taraudage : S200, F = 200 x pas
            Assert.Contains("G82 Z-3 R2 P500 F318", prog)    ' lamage : avance / 2
            Assert.Contains("G96 S200 M03", prog)            ' tournage : Vc du matériau
            Assert.EndsWith("M30", prog)
        Finally
            InitialisePathUserMod.UserFolder = ancien
        End Try
    End Sub

    <Fact>
    Public Sub LesVitessesDeCoupeDonnentSEtF()
        Dim ancien = InitialisePathUserMod.UserFolder
        Try
            Dim g = Generateur(Dossier())
            Assert.Equal("Acier doux", g.listeVC.Items(0))
            Assert.Equal(6, g.listeVC.Items.Count)
            ' S = Vc x 318 / (2 x rayon) : 200 x 318 / 10 ; F = S x 0,05 x 2 dents
            Assert.Equal(6360, Appel(g, "trouveS", 1))
            Assert.Equal(636, Appel(g, "trouveF", 1))
            Assert.Equal(318, Appel(g, "trouveF2", 1))
            ' Aluminium (400) : S plafonné à la vitesse maxi (12720 calculé), F calculé sur S plafonné
            g.listeVC.SelectedIndex = 5
            ' With the cap, F = 10000 x 0,05 x 2 = 1000.
            Assert.Equal(10000, Appel(g, "trouveS", 1))
            Assert.Equal(1000, Appel(g, "trouveF", 1))
        Finally
            InitialisePathUserMod.UserFolder = ancien
        End Try
    End Sub

    <Fact>
    Public Sub LesTutorielsSeChargentEtseSuivent()
        For Each nom In {"tuto1.xml", "tuto2.xml"}
            Dim f = SansConstructeur(Of FormationEcran)()
            ' The reader fills these three fixed 201-slot arrays, so they must exist before the
            ' call.
            Champ(f, "texteformation", New String(200) {})
            Champ(f, "imageformation", New String(200) {})
            Champ(f, "audio", New String(200) {})
            Appel(f, "OuvrirFichierXmlTutoByVal", Path.Combine(Livre, "formationdata", nom))
            Dim textes As String() = f.GetType().GetField("texteformation", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
            Dim images As String() = f.GetType().GetField("imageformation", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
            ' Slots never written stay Nothing, which IndexOf does not match with "". So n is the
            ' first slot set to an empty string, and -1 fails the check.
            Dim n = Array.IndexOf(images, "")
            Assert.True(n >= 3, nom)
            For i = 0 To n - 1
                Assert.NotEqual("", textes(i))
                ' Each listed image must open as a real image. Using releases the file handle.
                Using img = Image.FromFile(Path.Combine(Livre, "formationdata", images(i)))
                    Assert.True(img.Width > 0)
                End Using
            Next
        Next
    End Sub

    <Fact>
    Public Sub LesCartouchesA4PortentLesNeufChamps()
        For Each nom In {"A4_PORT.adf", "A4_PAYS.adf"}
            Dim fd = SansConstructeur(Of FormDessin)()
            fd.tableaudessin = New Single(15, 1000) {}
            fd.TableauParams = New String(1000) {}
            fd.Textes = New CTextes()
            ' comme imprimeform.charge_m_e_p : échelle 1/2, coin du papier en (100, 50), calque 3
            Ouvrir_2010.OuvrirPartialFichierXml(Path.Combine(Livre, "print_data", nom), 0.5, New Point(100, 50), 3, fd)
            Assert.Equal(18, fd.Textes.Count)
            ' la ligne libre trouvée est marquée 255, les 10 traits suivent, de type 1 (seul type repositionné)
            Assert.Equal(255.0F, fd.tableaudessin(1, 0))
            Assert.All(Enumerable.Range(1, 10), Sub(i) Assert.Equal(1.0F, fd.tableaudessin(1, i)))
            Assert.Equal(0.0F, fd.tableaudessin(1, 11))
            Assert.Equal(140.0F, fd.tableaudessin(3, 1))   ' 20 / 0,5 + 100
            ' The layer argument 3 ends up in row 2 of the first repositioned line.
            Assert.Equal(3.0F, fd.tableaudessin(2, 1))
            Dim champs = {"Dessinateur_", "Date_", "Piece_", "N_plan_", "Repere_", "Nombre_", "Echelle_", "Tolerance_", "Matiere_"}
            For Each c In champs
                ' Fills texts by field name. Exactly nine of the 18 texts must end up starting
                ' with "valeur ".
                fd.Textes.PlaceValeurByName(c, "valeur " & c)
            Next
            Dim remplis = Enumerable.Range(0, fd.Textes.Count).Count(Function(i) fd.Textes.Item(i).Texte.StartsWith("valeur "))
            Assert.Equal(9, remplis)
        Next
    End Sub
End Class
