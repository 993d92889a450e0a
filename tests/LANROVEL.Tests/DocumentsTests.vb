Imports System.Globalization
Imports System.IO
Imports System.Reflection

''' <summary>
''' Documents : enregistrer, ouvrir, récents, retour arrière, notes, bibliothèque, imports,
''' impression et contrats de phase, par le code du programme (les routines derrière la licence
''' sont appelées directement).
''' </summary>
Public Class DocumentsTests

    ''' <summary>
    ''' Builds a unique path under Programme.Dossier\documents. The folder is created if missing,
    ''' and the name is the first 8 hex digits of a new GUID plus ext. No file is written, so a path
    ''' that is never written to does not exist on disk. Fichier("") gives a path with no extension,
    ''' which is used as an extraction folder.
    ''' </summary>
    Private Shared Function Fichier(ByVal ext As String) As String
        Dim d As String = Path.Combine(Programme.Dossier, "documents")
        Directory.CreateDirectory(d)
        Return Path.Combine(d, Guid.NewGuid().ToString("N").Substring(0, 8) & ext)
    End Function

    ''' <summary>
    ''' Invokes an instance method by name through reflection, public or not, so private handlers
    ''' such as ChargeRecent or ecran_Click can be driven directly. The name must match exactly one
    ''' instance method of the runtime type, since GetMethod throws on overloads and returns Nothing
    ''' when the method is absent. Exceptions raised inside the method arrive wrapped in
    ''' TargetInvocationException.
    ''' </summary>
    Private Shared Function Appelle(ByVal o As Object, ByVal nom As String, ParamArray args As Object()) As Object
        Return o.GetType().GetMethod(nom, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(o, args)
    End Function

    ''' <summary>
    ''' Builds a CEntity of type t at (x, y). Type 1 takes a and b as the end point X1, Y1. Every
    ''' other type takes a as RAYON, b as AngelDep and c as AngelEcart, so Ent(3, 40, 10, 10, 270,
    ''' 180) is an arc of radius 10 starting at 270 and spanning 180.
    ''' </summary>
    Private Shared Function Ent(ByVal t As Integer, ByVal x As Single, ByVal y As Single, ByVal a As Single, ByVal b As Single, Optional ByVal c As Single = 0) As CEntity
        Dim e As New CEntity(t)
        e.X = x : e.Y = y
        ' In a single-line If, every statement after Then up to Else belongs to the Then branch
        ' and every statement after Else belongs to the Else branch, so the colon-separated
        ' assignments stay with their own type.
        If t = 1 Then e.X1 = a : e.Y1 = b Else e.RAYON = a : e.AngelDep = b : e.AngelEcart = c
        Return e
    End Function

    ' Lignes de la table du dessin (type, calque, colonnes 3 à 7), jusqu'à la première vide.
    Private Shared Function Lignes(ByVal fd As FormDessin) As List(Of String)
        Dim l As New List(Of String)
        Dim j As Integer = 0
        ' The scan stops at the first row whose column 1 (the type) is 0, so rows after a gap are
        ' not listed and an empty table gives an empty list. In the expected data, the line
        ' (0,0)-(40.5,0) reads "1;0;0;0;40,5;0;20,25", where the seventh column is its mid x.
        While fd.tableaudessin(1, j) <> 0
            ' Values are rounded to 3 decimals and formatted with the current culture, which is
            ' why the expected strings use a comma separator: 6.25 prints as "6,25".
            l.Add(String.Join(";", Enumerable.Range(1, 7).Select(Function(k) Math.Round(fd.tableaudessin(k, j), 3).ToString())))
            j += 1
        End While
        Return l
    End Function

    ' Un nouveau dessin : calque "percages", ligne, cercle, arc, cote, texte, opération, outil, notes.
    Private Shared Function NouveauDessin() As FormDessin
        Dim fp = Programme.Fp()
        fp.NEWdessin()
        Dim fd As FormDessin = fp.fd
        Assert.Same(fd, fp.ActiveMdiChild)
        ' Calque_Chargement rebuilds the layer combo after the addition; the reload check expects
        ' exactly "calque courant" and "percages" there, so index 1 is the new layer.
        ModuleCalques.Add_Calque("percages", fd)
        ModuleCalques.Calque_Chargement(fd)
        ' The line and the circle are recorded while the second combo entry is selected, and the
        ' arc after going back to the first, so the saved table spans two layer selections.
        fp.Combocalque.SelectedIndex = 1
        fd.enregistre_type(Ent(1, 0, 0, 40.5, 0))
        fd.enregistre_type(Ent(2, 20, 10, 6.25, 0))
        fp.Combocalque.SelectedIndex = 0
        fd.enregistre_type(Ent(3, 40, 10, 10, 270, 180))
        ' PXYcotation slots 3 to 10 and texteprovisoire(3) are filled before enregistrecotation(1,
        ' "40,5"). The reload check then expects type 1 in fichiercotation, the value 40.5 in its
        ' column 5 and the text "40,5" in textcotation(0, 6).
        fd.PXYcotation(3) = 0 : fd.PXYcotation(4) = 0 : fd.PXYcotation(5) = 40.5 : fd.PXYcotation(6) = 0
        fd.PXYcotation(7) = -10 : fd.PXYcotation(8) = -10 : fd.PXYcotation(9) = 20 : fd.PXYcotation(10) = -12
        fd.texteprovisoire(3) = "3"
        fd.enregistrecotation(1, "40,5")
        Dim t As New CTexte
        t.ID = "T1" : t.X = 5 : t.Y = 25 : t.Texte = "Plaque d'appui" : t._Sizetexte = 4 : t.Calque = 1
        fd.Textes.Add(t)
        ' AjoutAction(3) fills operation row 0; after the reload, FonctionFao(0, 1) must be 3,
        ' next to the name and the value 2.5 set on the following lines.
        fd.AjoutAction(3)
        fd.FonctionFaoString(0, 0) = "Contour extérieur"
        fd.FonctionFao(0, 5) = 2.5
        fd.MagOutils(1, 0) = "Fraise 2 tailles D6" : fd.MagOutils(1, 1) = "6"
        fd.commentairesA = "Notes A" : fd.commentairesB = "Notes B"
        Return fd
    End Function

    <Fact>
    Public Sub DessinEnregistreOuvertRecentEtRetour()
        Ui(Sub()
               Dim fp = Programme.Fp()
               Programme.Messages.Clear()
               Dim fd As FormDessin = NouveauDessin()
               Dim avant As List(Of String) = Lignes(fd)
               ' Only the line, the circle and the arc occupy tableaudessin; the cotation and the
               ' text are kept in their own arrays.
               Assert.Equal(3, avant.Count)
               Dim f As String = Fichier(".adf")
               ' enregistrer sous (après le dialogue) = récents + SauvegardeFichierXml
               Save_recent.ajoutrecent(f)
               Enregistrement_2010.SauvegardeFichierXml(f, fd, False)
               ' les récents montrent le nom du fichier, même d'un chemin à « / »
               Appelle(fp, "recentFilesLoad")
               Assert.EndsWith("[..]" & Path.GetFileName(f), fp.MenuRecent1.Text)
               ' Closing before ChargeRecent makes the reload come from the file on disk rather
               ' than from the open form.
               fd.Close()
               ' Fichier > Récents > 1
               Appelle(fp, "ChargeRecent", 0)
               Dim lu As FormDessin = fp.fd
               ' The joined messages must be empty; any message raised while loading fails here
               ' and shows its text.
               Assert.Equal("", String.Join("/", Programme.Messages))
               Assert.Equal(f, lu.Text)
               ' Comparing Lignes before and after checks that columns 1 to 7 of every row survive
               ' the round trip at 3-decimal precision.
               Assert.Equal(avant, Lignes(lu))
               Assert.Equal("percages", lu.calquenom(1))
               Assert.Equal({"calque courant", "percages"}, fp.Combocalque.Items.Cast(Of Object).Select(Function(o) o.ToString()).ToArray())
               Assert.Equal(1, CInt(lu.fichiercotation(1, 0)))
               Assert.Equal(40.5F, lu.fichiercotation(5, 0))
               Assert.Equal("40,5", lu.textcotation(0, 6))
               Assert.Equal(1, lu.Textes.Count)
               Assert.Equal("Plaque d'appui", lu.Textes.Item(0).Texte)
               Assert.Equal(4, lu.Textes.Item(0)._Sizetexte)
               Assert.Equal(3, CInt(lu.FonctionFao(0, 1)))
               Assert.Equal(2.5F, lu.FonctionFao(0, 5))
               Assert.Equal("Contour extérieur", lu.FonctionFaoString(0, 0))
               Assert.Equal("Fraise 2 tailles D6", lu.MagOutils(1, 0))
               Assert.Equal("Notes A", lu.commentairesA)
               Assert.Equal("Notes B", lu.commentairesB)
               lu.Close()
               ' Fichier > Ouvrir puis Annuler : le dernier fichier choisi n'est pas rouvert
               fp.C_OUVRIR.FileName = f
               ' FichierOpen shows the Open dialog modally and blocks, so the Timer is started
               ' first. Its Tick fires inside the dialog's message loop after 100 ms, stops the
               ' timer so it fires only once, and clicks Cancel on the one form titled "Ouvrir un
               ' fichier"; Single throws if there is none or more than one.
               Dim annule As New System.Windows.Forms.Timer With {.Interval = 100, .Enabled = True}
               AddHandler annule.Tick, Sub()
                                           annule.Stop()
                                           Application.OpenForms.Cast(Of Form).Single(Function(o) o.Text = "Ouvrir un fichier").CancelButton.PerformClick()
                                       End Sub
               Dim n As Integer = fp.MdiChildren.Length
               fp.FichierOpen()
               ' An unchanged MDI child count shows that cancelling opened nothing.
               Assert.Equal(n, fp.MdiChildren.Length)
           End Sub)
    End Sub

    <Fact>
    Public Sub RetourDessinNotesEtFichiersRefuses()
        Ui(Sub()
               Dim fp = Programme.Fp()
               fp.NEWdessin()
               Dim fd As FormDessin = fp.fd
               ' The expected row "1;0;0;0;10;0;5" after the undo is this line, whose mid x is 5.
               fd.enregistre_type(Ent(1, 0, 0, 10, 0))
               Dim t As New CTexte
               t.ID = "T1" : t.Texte = "A" : fd.Textes.Add(t)
               ' l'outil garde l'état (E<n>.ang) avant de modifier ; le retour le recharge
               fd.Preserve_Tableau()
               ' The circle added after Preserve_Tableau is what retourdessin must remove, taking
               ' the table from 2 rows back to 1 while the text added earlier stays.
               fd.enregistre_type(Ent(2, 5, 5, 2, 0))
               Assert.Equal(2, Lignes(fd).Count)
               fp.retourdessin.PerformClick()
               Assert.Equal({"1;0;0;0;10;0;5"}, Lignes(fd).ToArray())
               Assert.Equal(1, fd.Textes.Count)
               ' notes du dessin
               fp.CommentairesEdit.PerformClick()
               ' Single requires exactly one Edit_Comments form to be open. The asserts after
               ' Close check that the two boxes are copied into commentairesA and commentairesB.
               Dim ed As Edit_Comments = Application.OpenForms.OfType(Of Edit_Comments).Single()
               ed.CommentsA.Text = "Ebavurer" : ed.CommentsB.Text = "Tremper"
               ed.Close()
               Assert.Equal("Ebavurer", fd.commentairesA)
               Assert.Equal("Tremper", fd.commentairesB)
               ' fichiers refusés : un récent disparu, une adresse absente, un nom sans .adf
               Programme.Messages.Clear()
               ' Fichier creates no file, so this path is in the recents list but not on disk.
               Dim f As String = Fichier(".adf")
               Save_recent.ajoutrecent(f)
               Appelle(fp, "ChargeRecent", 0)
               Appelle(fp, "OpenFileByUrl", f)
               ' The order is fixed: ChargeRecent adds "Fichier introuvable", then OpenFileByUrl
               ' adds "Le fichier n'a pas été trouvé !".
               Assert.Equal({"Fichier introuvable", "Le fichier n'a pas été trouvé !"}, Programme.Messages.ToArray())
               Dim txt As String = Fichier(".txt")
               File.WriteAllText(txt, "<cad><geometrie><var0>0</var0><var1>1</var1></geometrie></cad>")
               ' The .txt file with a minimal cad/geometrie body is still opened as a child titled
               ' with its path, and its table lists no row.
               Appelle(fp, "OpenFileByUrl", txt)
               Assert.Equal(txt, fp.ActiveMdiChild.Text)
               Assert.Empty(Lignes(fp.ActiveMdiChild))
               fp.ActiveMdiChild.Close()
               fd.Close()
           End Sub)
    End Sub

    <Fact>
    Public Sub BibliothequeEnregistreLaSelectionPuisLaDepose()
        Ui(Sub()
               Dim fp = Programme.Fp()
               fp.NEWdessin()
               Dim fd As FormDessin = fp.fd
               fd.enregistre_type(Ent(1, 0, 0, 30, 0))
               fd.enregistre_type(Ent(2, 10, 5, 4, 0))
               fd.enregistre_type(Ent(3, 0, 0, 8, 0, 90))
               ' Rows 0, 1 and 2 hold the line, circle and arc. Setting column 9 to 1 on rows 1
               ' and 2 selects only the circle and the arc, which is why the stored entry holds 2
               ' entities.
               fd.tableaudessin(9, 1) = 1 : fd.tableaudessin(9, 2) = 1
               ' B1 : Fichier > Exporter > Vers bibliothèque
               fp.ToBibliotheque.PerformClick()
               Dim b As Bibliotheque = Application.OpenForms.OfType(Of Bibliotheque).Single()
               ' The GUID suffix keeps the title unique, so Single can find the thumbnail among
               ' entries left by earlier runs.
               Dim titre As String = "Bride " & Guid.NewGuid().ToString("N").Substring(0, 6)
               b.TextTitle.Text = titre : b.TextRubrique.Text = "Brides" : b.TextCommentaire.Text = "bride D8"
               b.BtnSave.PerformClick()
               ' Saving must dispose the library form.
               Assert.True(b.IsDisposed)
               fd.Close()
               ' B2 : panneau de la bibliothèque d'un nouveau dessin, clic sur la vignette, clic de dépose
               fp.NEWdessin()
               fd = fp.fd
               Appelle(fp, "ToolBibliotheque_Click", Nothing, EventArgs.Empty)
               ' Single on LabelDescription needs exactly one thumbnail with this title; the
               ' rubrique "Brides" must also be offered in ComboType.
               Dim vue As ViewBiblio = fd.UserBiblio.PanelControls.Controls.OfType(Of ViewBiblio).Single(Function(v) v.LabelDescription.Text = titre)
               Assert.Contains("Brides", fd.UserBiblio.ComboType.Items.Cast(Of Object).Select(Function(o) o.ToString()))
               Assert.Equal(2, vue.entitys.Count)
               Appelle(vue, "ecran_Click", Nothing, EventArgs.Empty)
               ' The thumbnail click sets the global outil to 87; the next click-down on the
               ' drawing places the stored entities.
               Assert.Equal(87, CInt(outil))
               ' The click is at origine.Left + 100, origine.Top - 50. The expected rows move the
               ' pair by (100, 50): the circle at (10, 5) with radius 4 lands at (110, 55), and
               ' the arc at (0, 0) with radius 8 lands at (100, 50).
               Execute_Click_Down.Dessin_image_Click_Down(New MouseEventArgs(MouseButtons.Left, 1, fd.origine.Left + 100, fd.origine.Top - 50, 0))
               Assert.Equal({"2;0;110;55;4;4;0", "3;0;100;50;8;0;90"}, Lignes(fd).ToArray())
               ' outil is global, so it is reset before the panel is toggled and the drawing is
               ' closed.
               outil = 0
               Appelle(fp, "ToolBibliotheque_Click", Nothing, EventArgs.Empty)
               fd.Close()
           End Sub)
    End Sub

    Private Shared Function Ecrit(ByVal ext As String, ByVal ParamArray lignes As String()) As String
        Dim f As String = Fichier(ext)
        ' Lines are joined by CRLF with a final CRLF, so a DXF written as alternating group-code
        ' and value lines keeps its pairing.
        File.WriteAllText(f, String.Join(vbCrLf, lignes) & vbCrLf)
        Return f
    End Function

    ' DXF à deux calques : PIECE (ligne, cercle, arc 0 à 90, texte) et AXES (une ligne).
    Private Shared Function DxfDeuxCalques() As String
        ' In DXF group codes, 8 is the layer, 10/20 and 11/21 are the start and end points, 40 is
        ' the radius (the height for MTEXT), and 50/51 are the start and end angles. The TABLES
        ' section declares both layers so they can be listed.
        Return Ecrit(".dxf", "  0", "SECTION", "  2", "TABLES", "  0", "TABLE", "  2", "LAYER",
                     "  0", "LAYER", "  2", "PIECE", " 70", "0", "  0", "LAYER", "  2", "AXES", " 70", "0", "  0", "ENDTAB", "  0", "ENDSEC",
                     "  0", "SECTION", "  2", "ENTITIES",
                     "  0", "LINE", "  8", "PIECE", " 10", "0.0", " 20", "0.0", " 30", "0.0", " 11", "40.5", " 21", "0.0", " 31", "0.0",
                     "  0", "CIRCLE", "  8", "PIECE", " 10", "20.0", " 20", "10.0", " 30", "0.0", " 40", "6.25",
                     "  0", "ARC", "  8", "PIECE", " 10", "40.0", " 20", "10.0", " 30", "0.0", " 40", "10.0", " 50", "0.0", " 51", "90.0",
                     "  0", "MTEXT", "  8", "PIECE", " 10", "5.0", " 20", "25.0", " 40", "3.5", " 41", "30.0", "  1", "Bride",
                     "  0", "LINE", "  8", "AXES", " 10", "-5.0", " 20", "10.0", " 30", "0.0", " 11", "50.0", " 21", "10.0", " 31", "0.0",
                     "  0", "ENDSEC", "  0", "EOF")
    End Function

    <Fact>
    Public Sub ImportDxfDuCalqueChoisi()
        Ui(Sub()
               Dim fp = Programme.Fp()
               fp.NEWdessin()
               Dim fd As FormDessin = fp.fd
               ' I1 : Fichier > Importer > Fichier .dxf, puis ce que fait « Sélectionner le fichier dxf »
               Dim imp As New FormImportDxf
               ' f_dessin names the drawing that receives the imported rows.
               imp.f_dessin = fd
               imp.Show()
               Dim f As String = DxfDeuxCalques()
               ' The private chemindxf is set and the private s is read by reflection. Then
               ' chargeFichier, trouveCalques and ListeDesBlocks run on the chosen file, in place
               ' of the file dialog.
               GetType(FormImportDxf).GetField("chemindxf", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(imp, f)
               Dim s As ConvertDxfToLanroVelFao = GetType(FormImportDxf).GetField("s", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(imp)
               s.chargeFichier(f)
               s.trouveCalques(imp.ListeCalques)
               Appelle(imp, "ListeDesBlocks")
               ' The list begins with "Tous les calques", so index 1 is PIECE and index 2 is AXES.
               Assert.Equal({"Tous les calques", "PIECE", "AXES"}, imp.ListeCalques.Items.Cast(Of Object).Select(Function(o) o.ToString()).ToArray())
               imp.ListeCalques.SelectedIndex = 1
               imp.BtnImportCalque.PerformClick()
               ' Only the PIECE entities arrive, and the AXES line is absent. The DXF arc from 0
               ' to 90 becomes AngelDep 270 = 360 - 90 with an extent of 90. The MTEXT goes to
               ' Textes rather than the table.
               Assert.Equal({"1;0;0;0;40,5;0;20,25", "2;0;20;10;6,25;0;0", "3;0;40;10;10;270;90"}, Lignes(fd).ToArray())
               Assert.Equal("Bride", fd.Textes.Item(0).Texte)
               imp.Close()
               fd.Close()
           End Sub)
    End Sub

    <Fact>
    Public Sub ImportSvgEtCamBam()
        Ui(Sub()
               Dim fp = Programme.Fp()
               fp.NEWdessin()
               Dim fd As FormDessin = fp.fd
               ' I2 : Fichier > Importer > Fichier SVG
               Dim svg As String = Ecrit(".svg", "<svg xmlns=""http://www.w3.org/2000/svg""><g>",
                   "<polyline points=""0,0 10,0 10,5"" />", "<path d=""M20,0 30,0 30,10 Z"" />",
                   "<circle cx=""50"" cy=""5"" r=""2.5"" /></g></svg>")
               Dim imp As New FormImportSVG
               imp.f_dessin = fd
               imp.Show()
               ' The private path is set and loadXML is called in place of the file chooser. The
               ' button is enabled by hand because PerformClick does nothing on a disabled button.
               GetType(FormImportSVG).GetField("cheminXML", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(imp, svg)
               Appelle(imp, "loadXML", svg)
               imp.BtnImportFile.Enabled = True
               imp.BtnImportFile.PerformClick()
               ' The 3-point polyline gives 2 segments, and the closed path "M20,0 30,0 30,10 Z"
               ' gives 2 segments with no closing one. The circle with r=2.5 becomes a type-2 row
               ' of radius 2.5, and y values are kept as written.
               Assert.Equal({"1;0;0;0;10;0;5", "1;0;10;0;10;5;10", "1;0;20;0;30;0;25", "1;0;30;0;30;10;30", "2;0;50;5;2,5;0;0"}, Lignes(fd).ToArray())
               ' The SVG import form must dispose itself after importing.
               Assert.True(imp.IsDisposed)
               ' I3 : Fichier > Importer > Fichier xml .cb (CamBam)
               Dim cb As String = Ecrit(".cb", "<CADFile><layers><layer><objects>",
                   "<line id=""1""><pts><p>0,-10,0</p><p>20,-10,0</p><p>20,-20,0</p></pts></line>",
                   "<circle id=""2"" c=""5,-15,0"" d=""4"" />", "<arc id=""3"" p=""0,-30,0"" r=""5"" s=""0"" w=""90"" />",
                   "</objects></layer></layers></CADFile>")
               Dim icb As New FormImportCamBam
               icb.f_dessin = fd
               icb.Show()
               GetType(FormImportCamBam).GetField("cheminXML", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(icb, cb)
               Appelle(icb, "loadXML", cb)
               icb.BtnImportFile.Enabled = True
               icb.BtnImportFile.PerformClick()
               ' Skip(5) passes over the 5 SVG rows already in the drawing. The 3-point CamBam
               ' line gives 2 segments, and the circle with d=4 gets radius 2. The arc with s=0
               ' and w=90 becomes AngelDep 270 = 360 - (0 + 90) with an extent of 90.
               Assert.Equal({"1;0;0;-10;20;-10;10", "1;0;20;-10;20;-20;20", "2;0;5;-15;2;0;0", "3;0;0;-30;5;270;90"}, Lignes(fd).Skip(5).ToArray())
               fd.Close()
           End Sub)
    End Sub

    <Fact>
    Public Sub AncienLecteurDxf()
        Ui(Sub()
               Dim fp = Programme.Fp()
               ' I4 : Fichier > Importer > old dxf : nouveau dessin puis lecture du fichier choisi
               Appelle(fp, "MenuItem50_Click", Nothing, EventArgs.Empty)
               Dim fd As FormDessin = fp.fd
               Dim imp As import_dxf = Application.OpenForms.OfType(Of import_dxf).Single()
               Dim f As String = Ecrit(".dxf", "  0", "SECTION", "  2", "ENTITIES",
                   "  0", "LINE", "  8", "0", " 10", "1.5", " 20", "2.0", " 30", "0.0", " 11", "41.5", " 21", "2.0", " 31", "0.0",
                   "  0", "LINE", "  8", "0", " 10", "41.5", " 20", "2.0", " 30", "0.0", " 11", "41.5", " 21", "22.25", " 31", "0.0",
                   "  0", "ENDSEC", "  0", "EOF")
               ' The file path is passed directly in place of the file choice. Each LINE becomes a
               ' row whose seventh column is the mid x, for example (1.5 + 41.5) / 2 = 21.5.
               Appelle(imp, "lecturefichierdxf", f)
               Assert.Equal({"1;0;1,5;2;41,5;2;21,5", "1;0;41,5;2;41,5;22,25;41,5"}, Lignes(fd).ToArray())
               imp.Close()
               fd.Close()
           End Sub)
    End Sub

    ' Pages qu'afficherait l'aperçu avant impression : (nombre, pixels non blancs de la 1re page).
    Private Shared Function Apercu(ByVal doc As Printing.PrintDocument) As Tuple(Of Integer, Integer)
        ' PreviewPrintController renders each page into an image instead of a printer, so Print
        ' needs no device; pages(0) throws if the document prints no page.
        Dim pc As New Printing.PreviewPrintController
        doc.PrintController = pc
        doc.Print()
        Dim pages = pc.GetPreviewPageInfo()
        Dim bmp As New Bitmap(pages(0).Image)
        Dim encre As Integer = 0
        ' Every second pixel in each direction is sampled, a quarter of the image, and a sample
        ' counts as ink when its brightness is below 0.5. The count is only compared with a
        ' threshold, so the step only scales it.
        For x As Integer = 0 To bmp.Width - 1 Step 2
            For y As Integer = 0 To bmp.Height - 1 Step 2
                If bmp.GetPixel(x, y).GetBrightness() < 0.5 Then encre += 1
            Next
        Next
        Return Tuple.Create(pages.Length, encre)
    End Function

    <Fact>
    Public Sub ImpressionDuDessinAvecCartouche()
        Ui(Sub()
               Dim fp = Programme.Fp()
               fp.NEWdessin()
               Dim fd As FormDessin = fp.fd
               ' A line from x 10 to 150 and a circle of radius 25 give the page visible ink.
               fd.enregistre_type(Ent(1, 10, -10, 150, -10))
               fd.enregistre_type(Ent(2, 80, -60, 25, 0))
               ' PR1 : Fichier > imprimer (routine derrière la licence) puis « Charger les éléments du cartouche »
               fd.imprimecall()
               Dim f As imprimeform = Application.OpenForms.OfType(Of imprimeform).Single()
               f.Textcart0.Text = "J. Martin" : f.Textcart2.Text = "Bride de serrage"
               ' charge_m_e_p loads the cartouche into the drawing. The typed author and title
               ' must appear among the texts, while the "Piece_" text, present in the A4 model
               ' checked below, must not.
               f.charge_m_e_p.PerformClick()
               Dim textes = Enumerable.Range(0, fd.Textes.Count).Select(Function(i) fd.Textes.Item(i).Texte).ToList()
               Assert.Contains("Bride de serrage", textes)
               Assert.Contains("J. Martin", textes)
               Assert.DoesNotContain("Piece_", textes)
               Dim cartouche As Integer = ModuleCalques.ReturnIDCalqueByNom("_cartouche", fd)
               Assert.True(cartouche > 0)
               ' The "_cartouche" layer needs an id above 0 and at least 5 rows; the count covers
               ' only the rows that Lignes lists.
               Assert.True(Enumerable.Range(0, Lignes(fd).Count).Count(Function(j) fd.tableaudessin(2, j) = cartouche) >= 5)
               ' « Imprimer » : l'aperçu montre la page du dessin et de son cartouche
               f.Close()
               ' The print document must give exactly one page with more than 200 dark samples.
               Dim a = Apercu(fd.Dessin_imprime)
               Assert.Equal(1, a.Item1)
               Assert.True(a.Item2 > 200, "page vide")
               ' PR2 : Outils > Editer le format cartouche > A4 > Portrait ouvre le modèle comme un dessin
               fp.A4_Portrait.PerformClick()
               Dim modele As FormDessin = fp.ActiveMdiChild
               Assert.EndsWith("A4_PORT.adf", modele.Text)
               Assert.True(Lignes(modele).Count >= 5)
               Assert.Contains("Piece_", Enumerable.Range(0, modele.Textes.Count).Select(Function(i) modele.Textes.Item(i).Texte))
               modele.Close()
               fd.Close()
           End Sub)
    End Sub

    ' clic de la souris sur la cellule (colonne, ligne) d'une grille
    Private Shared Sub Clique(ByVal g As DataGridView, ByVal c As Integer, ByVal l As Integer, Optional ByVal b As MouseButtons = MouseButtons.Left)
        ' Sends a mouse down and then a mouse up at 5 pixels inside the cell's top-left corner, so
        ' the grid handles them as a click. A cell that is not displayed gives an empty rectangle,
        ' so the click lands near the grid's own corner.
        Dim r As Rectangle = g.GetCellDisplayRectangle(c, l, False)
        Dim m As New MouseEventArgs(b, 1, r.X + 5, r.Y + 5, 0)
        Leve(g, "OnMouseDown", m)
        Leve(g, "OnMouseUp", m)
    End Sub

    ' clic sur la cellule, texte tapé puis validé
    Private Shared Sub Tape(ByVal g As DataGridView, ByVal c As Integer, ByVal l As Integer, ByVal t As String)
        ' The click first makes the cell current, because BeginEdit acts on the current cell.
        ' BeginEdit(True) selects the existing text, the editing control's text is replaced, and
        ' EndEdit commits it before Pompe.
        Clique(g, c, l)
        g.BeginEdit(True)
        g.EditingControl.Text = t
        g.EndEdit()
        Pompe()
    End Sub

    <Fact>
    Public Sub ContratDePhaseEnregistreOuvertImprime()
        Ui(Sub()
               Dim fp = Programme.Fp()
               ' CP1 : Fichier > Nouveau > Gamme d'usinage (routine derrière la licence)
               fp.NewContratPhase()
               Dim cp As FormCP = fp.fd_cp
               ' A new sheet starts with a single phase named "PHASE N°100".
               Assert.Equal("PHASE N°100", cp.ComboPhases.Text)
               ' sous Mono, la fiche agrandie laisse le menu principal (et ses propres boutons) dans la barre
               Assert.NotNull(GetType(Form).GetProperty("ActiveMenu", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(fp))
               ' CP2 : champs de la phase, lignes de la grille, deuxième phase
               cp.pha_piece.Text = "Bride" : cp.pha_matiere.Text = "S235"
               ' The phase fields are stored before any grid row is added.
               cp.BtnEnregistrer.PerformClick()
               cp.GridCp.Rows.Add() : cp.GridCp.Rows.Add()
               cp.GridCp.Item(1, 0).Value = "10" : cp.GridCp.Item(2, 0).Value = "Surfaçage" : cp.GridCp.Item(3, 0).Value = "120"
               cp.GridCp.Item(1, 1).Value = "20" : cp.GridCp.Item(2, 1).Value = "Perçage D8"
               ' clic droit sur la première ligne, Copier, Coller, puis l'original est modifié
               Clique(cp.GridCp, 2, 0, MouseButtons.Right)
               cp.ContextMenuRow.Close()
               cp.CopierToolStripMenuItem.PerformClick()
               cp.CollerToolStripMenuItem.PerformClick()
               cp.GridCp.Item(2, 0).Value = "Surfaçage ébauche"
               cp.AjoutPhase.PerformClick()
               cp.pha_nom.Text = "PHASE N°200" : cp.pha_piece.Text = "Bride"
               ' AjoutPhase and then BtnAjout create "PHASE N°200", and the grid then shows that
               ' phase's rows.
               cp.BtnAjout.PerformClick()
               cp.GridCp.Rows.Add()
               cp.GridCp.Item(2, 0).Value = "Ebavurage"
               ' sous Mono : une ligne tapée dans une seule cellule de la ligne nouvelle est gardée ;
               ' clic puis clic droit sur une ligne, « Supprimer ligne », Oui : la phase change encore
               Tape(cp.GridCp, 2, cp.GridCp.NewRowIndex, "Trempe")
               Tape(cp.GridCp, 2, cp.GridCp.NewRowIndex, "Contrôle")
               ' Row 1 of phase 200 holds "Trempe"; the reload expects only "Ebavurage" and
               ' "Contrôle", so that single row is the one removed.
               Clique(cp.GridCp, 2, 1) : Clique(cp.GridCp, 2, 1, MouseButtons.Right)
               cp.ContextMenuRow.Close()
               ' Oui is set only around the delete click and cleared at once, so it does not carry
               ' into later code.
               Programme.Oui = True
               cp.SupprimerToolStripMenuItem.PerformClick()
               Programme.Oui = False
               ' CP3 : « Editer l'illustration » ouvre un dessin lié, « Valider cette illustration »
               cp.ComboPhases.SelectedIndex = 0
               cp.BtnEditImage.PerformClick()
               Dim ill As FormDessin = fp.fd
               ' The drawing opened for the illustration must keep this sheet in Fd_Cp.
               Assert.Same(cp, ill.Fd_Cp)
               ' le dessin agrandi réduit la fiche (mise en page faite par Mono à l'écran) : sa minuterie,
               ' puis la souris sur elle, laissent le panneau « Valider » ; l'image suit la fiche rendue
               cp.PerformLayout()
               ' TimerRedim_Tick is called directly instead of waiting for the timer.
               Appelle(cp, "TimerRedim_Tick", Nothing, EventArgs.Empty)
               Leve(cp.CP_contain.Panel1, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 5, 5, 0))
               Assert.True(fp.PanneauIllustration.Visible)
               ill.enregistre_type(Ent(2, 0, 0, 20, 0))
               ill.enregistre_type(Ent(1, 10, 10, 80, 10))
               ' The origin and zoom are saved before the export because the export disposes ill.
               Dim vue As New PointF(ill.origine.Left, ill.origine.Top), z As Single = ill.zoom
               fp.type_fd = 0
               Appelle(fp, "BtnExportImageToCP_Click", Nothing, EventArgs.Empty)
               ' l'image est la vue validée agrandie de 1 / ZOOM_CP : la ligne au-dessus de l'origine y est
               Using b As New Bitmap((InitialisePathUserMod.UserFolder & "\TempCp\" & cp.name_folder & "\" & cp.actualPhase.IMAGENAME).Replace("\", "/"))
                   ' The drawing point (45, 10) lies on the line (10,10)-(80,10), at screen (vue.X
                   ' + 45 z, vue.Y - 10 z). Dividing by ZOOM_CP gives its pixel in the image, and
                   ' the rows y - 2 to y + 2 allow for rounding; with vue.Y 400 and z 2, y =
                   ' CInt(380 / ZOOM_CP).
                   Dim y = CInt((vue.Y - 10 * z) / ZOOM_CP)
                   Assert.Contains(Enumerable.Range(y - 2, 5).Select(Function(j) b.GetPixel(CInt((vue.X + 45 * z) / ZOOM_CP), j).ToArgb()), Function(c) c <> Color.White.ToArgb())
               End Using
               Assert.True(ill.IsDisposed)
               Assert.StartsWith("img_", cp.actualPhase.IMAGENAME)
               Assert.NotNull(cp.Img_Phase.Image)
               Assert.True(cp.Img_Phase.Height > 100, "image de " & cp.Img_Phase.Height & " px")
               ' CP4 : enregistrer (routine derrière la licence, après le dialogue) puis rouvrir par les récents
               Dim f As String = Fichier(".adfcp")
               ' name_file is set by reflection so SaveCP writes to f without the save dialog.
               GetType(FormCP).GetField("name_file", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(cp, f)
               cp.SaveCP()
               ' Fichier("") gives a path with no extension, used as the folder T3DFiles extracts
               ' into.
               Dim x As String = Fichier("")
               Dim t3 As New T3DFiles(x)
               t3.Extract(f, x)
               ' The archive must hold data.xml, the phase image and a drawing named after
               ' ID_PHASE with .adf.
               Dim noms = Directory.GetFiles(x).Select(Function(n) Path.GetFileName(n)).ToList()
               Assert.Contains("data.xml", noms)
               Assert.Contains(cp.actualPhase.IMAGENAME, noms)
               Assert.Contains(cp.actualPhase.ID_PHASE & ".adf", noms)
               Save_recent.ajoutrecent(f)
               Appelle(fp, "ChargeRecent", 0)
               Dim lu As FormCP = fp.fd_cp
               ' Loading from the recents must build a new FormCP rather than reuse the open one.
               Assert.NotSame(cp, lu)
               Assert.Equal({"PHASE N°100", "PHASE N°200"}, lu.ComboPhases.Items.Cast(Of Object).Select(Function(o) o.ToString()).ToArray())
               Assert.Equal("S235", lu.pha_matiere.Text)
               ' The new row is skipped; the order shows the pasted copy last.
               Assert.Equal({"Surfaçage ébauche", "Perçage D8", "Surfaçage"}, lu.GridCp.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(2).Value)).ToArray())
               Assert.NotNull(lu.Img_Phase.Image)
               ' Selecting index 1 switches the grid to the rows of phase 200.
               lu.ComboPhases.SelectedIndex = 1
               Assert.Equal("Ebavurage", CStr(lu.GridCp.Item(2, 0).Value))
               Assert.Equal({"Ebavurage", "Contrôle"}, lu.GridCp.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(2).Value)).ToArray())
               ' PR3 : Fichier > Imprimer de la fiche : l'aperçu montre la page de la phase
               lu.ComboPhases.SelectedIndex = 0
               ' Phase 0 is selected again so the preview prints the phase that has the image.
               Dim a = Apercu(lu.PrintCP)
               Assert.Equal(1, a.Item1)
               Assert.True(a.Item2 > 200, "page vide")
               ' Ouvrir du menu de la fiche : le fichier choisi s'ouvre dans une nouvelle fiche
               fp.C_OUVRIR.FileName = f
               ' This uses the same modal-dialog timer as the Cancel case, but AcceptButton
               ' confirms the preset f, so one more FormCP opens.
               Dim choisi As New System.Windows.Forms.Timer With {.Interval = 100, .Enabled = True}
               AddHandler choisi.Tick, Sub()
                                           choisi.Stop()
                                           Application.OpenForms.Cast(Of Form).Single(Function(o) o.Text = "Ouvrir un fichier").AcceptButton.PerformClick()
                                       End Sub
               lu.OuvrirToolStripMenuItem.PerformClick()
               Assert.NotSame(lu, fp.fd_cp)
               Assert.Equal("S235", fp.fd_cp.pha_matiere.Text)
               fp.fd_cp.Close()
               cp.Close() : lu.Close()
               ' type_fd goes back to 0 and affecteFormChild runs once every sheet is closed.
               fp.type_fd = 0
               fp.affecteFormChild()
           End Sub)
    End Sub

    Private Shared Function Blocs(ByVal l As CBlocDXFs) As String()
        ' Each block is formatted as TypeGeo;X;Y;X1;Y1;RAYON;AngelDep;AngelEcart, rounded to 3
        ' decimals in the current culture.
        Return Enumerable.Range(0, l.Count).Select(Function(i) l(i)).Select(Function(b) String.Join(";", {b.TypeGeo, b.X, b.Y, b.X1, b.Y1, b.RAYON, b.AngelDep, b.AngelEcart}.Select(Function(v) Math.Round(CSng(v), 3).ToString()))).ToArray()
    End Function

    <Fact>
    Public Sub ReglesDesLecteurs()
        ' DXF : codes de groupe alignés à droite, décimales à point lues en culture à virgule,
        ' filtre par calque, arc 50/51 dans le sens trigonométrique passant par 0 (300 à 30)
        Dim f As String = Ecrit(".dxf", "  0", "SECTION", "  2", "ENTITIES",
            "  0", "ARC", "  8", "A", " 10", "0.5", " 20", "-2.25", " 40", "3.0", " 50", "300.0", " 51", "30.0",
            "  0", "LINE", "  8", "B", " 10", "1.0", " 20", "2.0", " 11", "3.0", " 21", "4.0",
            "  0", "ENDSEC", "  0", "EOF")
        Dim s As New ConvertDxfToLanroVelFao
        s.chargeFichier(f)
        s.trouveCalques(New ListBox)
        ' Index 0 is the first entry of the layer list, "Tous les calques" in the import form, so
        ' both layers A and B are read.
        s.changeNumCalque(0)
        s.chargeElements()
        ' The LINE comes first although it follows the ARC in the file. The arc from 300 to 30
        ' gives AngelDep 330 = 360 - 30 and an extent of 90 = 30 - 300 + 360.
        Assert.Equal({"1;1;2;3;4;0;0;0", "3;0,5;-2,25;0;0;3;330;90"}, Blocs(s.objetsDXF))
        ' le même fichier lu sous une culture à point
        Dim fr As CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' The invariant culture is set only for the second read and restored in Finally, even if
        ' reading throws. Blocs runs after the restore, so both expected arrays print with the
        ' same commas.
        Threading.Thread.CurrentThread.CurrentCulture = CultureInfo.InvariantCulture
        Try
            s = New ConvertDxfToLanroVelFao
            s.chargeFichier(f)
            s.trouveCalques(New ListBox)
            s.changeNumCalque(0)
            s.chargeElements()
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = fr
        End Try
        Assert.Equal({"1;1;2;3;4;0;0;0", "3;0,5;-2,25;0;0;3;330;90"}, Blocs(s.objetsDXF))
        ' polylignes à l'ancienne (POLYLINE, VERTEX, SEQEND) : un segment par sommet après le premier,
        ' jusqu'au dernier, sans lien d'une polyligne à la suivante
        Dim sommets = Function(xy() As String) xy.SelectMany(Function(v, i) If(i Mod 2 = 0, {"  0", "VERTEX", "  8", "A", " 10", v}, {" 20", v}))
        f = Ecrit(".dxf", {"  0", "SECTION", "  2", "ENTITIES", "  0", "POLYLINE", "  8", "A"}.Concat(sommets({"0.0", "0.0", "10.0", "0.0", "10.0", "10.0"})) _
            .Concat({"  0", "SEQEND", "  0", "POLYLINE", "  8", "A"}).Concat(sommets({"20.0", "0.0", "30.0", "0.0"})).Concat({"  0", "SEQEND", "  0", "ENDSEC", "  0", "EOF"}).ToArray())
        s = New ConvertDxfToLanroVelFao
        s.chargeFichier(f)
        s.trouveCalques(New ListBox)
        s.changeNumCalque(0)
        s.chargeElements()
        ' Each segment stores the current vertex as X, Y and the previous one as X1, Y1:
        ' (10,0)-(0,0), then (10,10)-(10,0), then (30,0)-(20,0) from the second polyline, with no
        ' segment from (10,10) to (20,0).
        Assert.Equal({"1;10;0;0;0;0;0;0", "1;10;10;10;0;0;0;0", "1;30;0;20;0;0;0;0"}, Blocs(s.objetsDXF))
        ' SVG : points « x,y » séparés par des espaces ; M et Z ôtés, sans segment de fermeture ;
        ' un chemin avec L est laissé de côté
        Dim svg As String = Ecrit(".svg", "<svg><g><path d=""M1.5,2 4,2 4,6.5 Z"" /><path d=""M0,0 L5,5"" />",
                                  "<polyline points=""0,0 0,3"" /></g></svg>")
        Dim imp As New FormImportSVG
        ' A fresh CBlocDXFs is given before loadXML, which is called without showing the form.
        imp.objetsDXF = New CBlocDXFs
        Appelle(imp, "loadXML", svg)
        ' Unlike the DXF polylines, SVG segments keep the written order, (1.5,2)-(4,2) and then
        ' (4,2)-(4,6.5); the path using L yields nothing.
        Assert.Equal({"1;1,5;2;4;2;0;0;0", "1;4;2;4;6,5;0;0;0", "1;0;0;0;3;0;0;0"}, Blocs(imp.objetsDXF))
        imp.Dispose()
        ' CamBam : arc de centre p, rayon r, début s et étendue w (degrés, sens trigonométrique)
        Dim cb As String = Ecrit(".cb", "<CADFile><objects>", "<arc p=""1,2,0"" r=""4"" s=""30"" w=""60"" />",
                                 "<arc p=""0,0,0"" r=""2"" s=""300"" w=""90"" />", "<circle c=""3,4,0"" d=""5"" /></objects></CADFile>")
        Dim icb As New FormImportCamBam
        icb.objetsDXF = New CBlocDXFs
        Appelle(icb, "loadXML", cb)
        ' For CamBam arcs, AngelDep = 360 - (s + w) and AngelEcart = w: s 30 with w 60 gives 270,
        ' and s 300 with w 90 gives -30, which is left outside 0 to 360. The circle with d 5 gets
        ' radius 2.5.
        Assert.Equal({"3;1;2;0;0;4;270;60", "3;0;0;0;0;2;-30;90", "2;3;4;0;0;2,5;0;0"}, Blocs(icb.objetsDXF))
        icb.Dispose()
    End Sub

End Class
