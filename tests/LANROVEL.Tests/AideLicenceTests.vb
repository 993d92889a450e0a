Imports System.IO
Imports System.Reflection

''' <summary>
''' Aide, licence, centre de formation, options du dessin et langue, par les menus et boutons de la
''' fenêtre principale, en version de démonstration (pas de fichier de licence).
''' </summary>
Public Class AideLicenceTests
    ''' <summary>
    ''' NonPublic also covers protected members, so Appelle can reach the private handlers and the
    ''' protected On* overrides used below.
    ''' </summary>
    Private Const Prive As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    ''' <summary>
    ''' Gives Nothing when no such form is open, and the last one opened when several are.
    ''' </summary>
    Private Shared Function Ouverte(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().LastOrDefault()
    End Function

    ''' <summary>
    ''' GetMethod gets only a name, so an overloaded name throws AmbiguousMatchException, and an
    ''' unknown one yields Nothing before Invoke.
    ''' </summary>
    Private Shared Sub Appelle(ByVal o As Object, ByVal nom As String, ParamArray args As Object())
        o.GetType().GetMethod(nom, Prive).Invoke(o, args)
    End Sub

    <Fact>
    Public Sub DemoRefusLicenceAproposEtQuestions()
        Ui(Sub()
               Dim fp = Programme.Fp()
               ' Every refusal checked below depends on demonstration mode, so this precondition
               ' comes first.
               Assert.Equal(0, CInt(licvalid))
               ' The file count taken before the save is compared after it, to show the refused
               ' save wrote nothing in the current directory.
               Dim avant = Directory.GetFiles(CurDir()).Length
               Programme.Messages.Clear()
               ' Fichier > Enregistrer : refus, puis l'avis obtlic placé d'après sa largeur avant affichage
               fp.Enregistrer.PerformClick()
               Assert.Contains("La fonction enregistrer n'est pas valable sans licence!", Programme.Messages)
               Dim obt = Ouverte(Of obtlic)()
               ' obtlic sits with its right edge 50 pixels inside the main window; with fp 1000
               ' wide and obtlic 300 wide, Left is 650.
               Assert.Equal(fp.Width - (New obtlic().Width + 50), obt.Left)
               Assert.Contains("licence", obt.Label1.Text)
               obt.ButtonFermer.PerformClick()
               ' After closing the notice, the licence state, the file count and the absence of
               ' rearprog.sto all stay as they were.
               Assert.Equal(0, CInt(licvalid))
               Assert.Equal(avant, Directory.GetFiles(CurDir()).Length)
               Assert.False(File.Exists(InitialisePathUserMod.UserFolder & "/rearprog.sto"))
               ' Licence... : l'état de démonstration
               fp.MenuItem42.PerformClick()
               Dim lic = Ouverte(Of licensequest)()
               Assert.StartsWith("Version de démonstration", lic.LabelEtat.Text)
               lic.ButtonFermer.PerformClick()
               ' Aide > A propos... : nom, version et description de l'assembly
               fp.MenuItem32.PerformClick()
               Dim apr = Ouverte(Of Apropos)()
               Assert.Equal("LANROVEL", apr.LabelProductName.Text)
               Assert.Equal("Version " & GetType(Apropos).Assembly.GetName().Version.ToString(), apr.LabelVersion.Text)
               Assert.Equal("Dessin, usinage et génération de programmes CNC", apr.TextBoxDescription.Text)
               apr.OKButton.PerformClick()
               ' Aide > Mes questions en ligne
               fp.MenuItem41.PerformClick()
               ' The message must appear as one whole element of Messages, leading and trailing
               ' spaces included.
               Assert.Contains(" Ce service est valable seulement avec une version enregistrée , merci ", Programme.Messages)
               ' Each form was closed by its own button, so all three must be disposed by now.
               Assert.True(obt.IsDisposed And lic.IsDisposed And apr.IsDisposed)
           End Sub)
    End Sub

    ' Sous Mono, le lien se redessine après son Click : la fenêtre doit encore exister à ce moment.
    <Fact>
    Public Sub FenetreDeDemarrageSeFermeParSonLien()
        Ui(Sub()
               Dim sp As New splash_infos
               sp.Show()
               Dim clic As New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)
               ' The down, click and up calls are replayed in the order of a real click, and the
               ' form must survive until OnMouseUp has run.
               Appelle(sp.LinkClose, "OnMouseDown", clic)
               Appelle(sp.LinkClose, "OnClick", EventArgs.Empty)
               Appelle(sp.LinkClose, "OnMouseUp", clic)
               Programme.Pompe()
               Assert.True(sp.IsDisposed)
           End Sub)
    End Sub

    <Fact>
    Public Sub AideSommaireAppelleLaVisionneuse()
        ' A GUID-named log keeps a file from an earlier run from ending the wait below too early.
        Dim log As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".log")
        Environment.SetEnvironmentVariable("HELPVIEWER_LOG", log)
        Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../stubs/helpviewer")))
        Programme.Messages.Clear()
        Ui(Sub() Programme.Fp().MenuItem31.PerformClick())
        ' The viewer runs as a separate process, so the loop polls up to 50 times 100 ms, about
        ' five seconds; if no log appears, ReadAllText throws and fails the test.
        For i As Integer = 1 To 50
            If File.Exists(log) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.EndsWith("help/help.chm", File.ReadAllText(log).Trim())
        ' The extra 300 ms gives a late error message time to reach Messages before it is checked
        ' for emptiness.
        Threading.Thread.Sleep(300)
        Assert.Empty(Programme.Messages)
    End Sub

    <Fact>
    Public Sub CentreDeFormationEtapesEtLeconsWeb()
        Ui(Sub()
               Dim fp = Programme.Fp()
               ' montré par la minuterie du mode démo, une seule fois
               fp.AfficheModeDemo.Enabled = True
               ' The handler is invoked directly, and after one tick the timer is disabled, so the
               ' demo screen shows only once.
               Appelle(fp, "Timer1_Tick", fp, EventArgs.Empty)
               Assert.False(fp.AfficheModeDemo.Enabled)
               Ouverte(Of FormationEcran)().Close()
               ' Aide > Centre de formation LANROVEL FAO, leçon "Manuel pour commencer"
               fp.MenuItemCDFADF.PerformClick()
               Dim fe = Ouverte(Of FormationEcran)()
               Assert.StartsWith("Bienvenue", fe.LabelComment.Text)
               ' The handler is called with Nothing as its event arguments.
               Appelle(fe, "LinkLabel1_LinkClicked", fe, Nothing)
               Assert.Equal("Manuel pour commencer." & vbCrLf & "Fichier > Nouveau ouvre un dessin vide.", fe.LabelComment.Text)
               Assert.NotNull(fe.PictureEcran.Image)
               fe.Button1.PerformClick()
               Assert.StartsWith("Choisissez un outil de dessin", fe.LabelComment.Text)
               ' Three more Next clicks lead to the last step, and Button2 then goes back one
               ' step.
               fe.Button1.PerformClick() : fe.Button1.PerformClick() : fe.Button1.PerformClick()
               Assert.StartsWith("Générer le programme", fe.LabelComment.Text)
               fe.Button2.PerformClick()
               Assert.StartsWith("Ajoutez une action CNC", fe.LabelComment.Text)
               ' retour au menu, puis une leçon web : FormationWeb à son adresse, le centre se ferme
               fe.MenuToolStripMenuItem.PerformClick()
               Assert.True(fe.Panel1.Visible)
               Appelle(fe, "LinkLabel3_LinkClicked", fe, Nothing)
               Dim web = Ouverte(Of FormationWeb)()
               Assert.EndsWith("rainure_de_clavette_en_erosion_fil.html", web.URL_FORM)
               Assert.True(fe.IsDisposed)
               web.Close()
           End Sub)
    End Sub

    <Fact>
    Public Sub OptionsDuDessinTailleEtFleches()
        Ui(Sub()
               Dim fd = Programme.Fp().fd
               Dim a As Integer = 0
               ' a is the first free cotation slot, the first whose fichiercotation(1, a) is 0;
               ' the Finally block clears it again.
               While fd.fichiercotation(1, a) <> 0 : a += 1 : End While
               ' une cote horizontale existante, de (10,10) à (90,10), ligne de cote à y = 30
               For i As Integer = 3 To 10
                   ' Element i - 3 of the literal goes to PXYcotation(i), so indices 3 to 10
                   ' receive 10, 10, 90, 10, 0, 30, 40, 35.
                   fd.PXYcotation(i) = New Single() {10, 10, 90, 10, 0, 30, 40, 35}(i - 3)
               Next
               fd.texteprovisoire(3) = "10"
               fd.enregistrecotation(1, "80")
               ' Counts the non-white pixels after the dimension is drawn on a white 120 x 80
               ' bitmap with its origin at (0, 60), so comparing two counts shows the effect of
               ' the options.
               Dim pixels = Function() As Integer
                                Using bmp As New Bitmap(120, 80), g = Graphics.FromImage(bmp)
                                    g.Clear(Color.White)
                                    Draw_cotation.DESSINEcotation(g, 1, New Point(0, 60), fd)
                                    Dim n As Integer = 0
                                    For x As Integer = 0 To 119
                                        For y As Integer = 0 To 79
                                            If bmp.GetPixel(x, y).ToArgb() <> Color.White.ToArgb() Then n += 1
                                        Next
                                    Next
                                    Return n
                                End Using
                            End Function
               Try
                   Programme.Fp().MenuItem53.PerformClick()
                   Dim o = Ouverte(Of OptionDessin)()
                   o.cot2.Value = 30 : o.cot3.Value = 2
                   o.BtnSave.PerformClick()
                   Dim courtes As Integer = pixels()
                   ' flèches plus longues et taille appliquée aux cotes existantes
                   Programme.Fp().MenuItem53.PerformClick()
                   o = Ouverte(Of OptionDessin)()
                   ' Reopening shows 2, so the value saved by BtnSave is read back by the dialog.
                   Assert.Equal(2D, o.cot3.Value)
                   o.cot1.Value = 14 : o.cot3.Value = 15
                   o.BtnAllCotation.PerformClick()
                   o.BtnSave.PerformClick()
                   Assert.Equal("14", fd.textcotation(a, 3))
                   Assert.Equal(15.0F, fd.longueurcotvar)
                   ' The 20-pixel margin requires the size-14 text and the arrow length raised
                   ' from 2 to 15 to add clearly visible ink.
                   Assert.True(pixels() > courtes + 20)
                   ' une nouvelle cote prend la taille des options (outil Cotation, premier clic)
                   outil = 38 : clickoutil = 0
                   Execute_Click_Down.Dessin_image_Click_Down(New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
                   Assert.Equal("14", fd.texteprovisoire(3))
               Finally
                   ' Globals and the used slot are restored even on failure, so later tests start
                   ' from the same state.
                   outil = 0 : clickoutil = 0
                   fd.fichiercotation(1, a) = 0 : fd.textcotation(a, 0) = ""
                   fd.sizevariable = 0 : fd.anglecotvar = 0 : fd.longueurcotvar = 0
               End Try
           End Sub)
    End Sub

    <Fact>
    Public Sub LangueMenusEtLangTxe()
        Ui(Sub()
               Dim fp = Programme.Fp()
               ' lang.txe holds "1" after English is chosen and "2" after French.
               Dim fichier As String = Path.Combine(cheminapply, "lang.txe")
               Try
                   ' Fichier > langage > Anglais
                   fp.MenuItem36.PerformClick()
                   Assert.Equal("File", fp.Fichier.Text)
                   Assert.Equal("Help ", fp.MenuItem30.Text)
                   Assert.Equal("1", File.ReadAllText(fichier).Trim())
                   ' choix du premier démarrage : Français, relu au démarrage suivant
                   Dim ch As New choselang(fp)
                   ch.Show()
                   ch.ButtonFrancais.PerformClick()
                   Assert.True(ch.IsDisposed)
                   Assert.Equal("2", File.ReadAllText(fichier).Trim())
                   Assert.Equal("Fichier", fp.Fichier.Text)
                   Assert.True(fp.MenuItem37.Checked And Not fp.MenuItem36.Checked)
                   ' langue is set to 0 first, so the 2 read afterwards can only come from
                   ' veriflangue.
                   langue = 0
                   Appelle(fp, "veriflangue")
                   Assert.Equal(2, CInt(langue))
               Finally
                   ' French is clicked again even if an assertion fails, leaving French menus and
                   ' lang.txe at "2" for later tests.
                   fp.MenuItem37.PerformClick()
               End Try
           End Sub)
    End Sub
End Class
