Partial Public Class FormPrincipale
    Inherits System.Windows.Forms.Form

    'NOTE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormPrincipale))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.Fichier = New System.Windows.Forms.MenuItem
        Me.Nouveau = New System.Windows.Forms.MenuItem
        Me.MenuNouveauDessin = New System.Windows.Forms.MenuItem
        Me.MenuGammeUsinage = New System.Windows.Forms.MenuItem
        Me.Ouvrir = New System.Windows.Forms.MenuItem
        Me.Menurecents = New System.Windows.Forms.MenuItem
        Me.MenuRecent1 = New System.Windows.Forms.MenuItem
        Me.MenuRecent2 = New System.Windows.Forms.MenuItem
        Me.MenuRecent3 = New System.Windows.Forms.MenuItem
        Me.MenuRecent4 = New System.Windows.Forms.MenuItem
        Me.MenuRecent5 = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.Enregistrer = New System.Windows.Forms.MenuItem
        Me.Enregistrersous = New System.Windows.Forms.MenuItem
        Me.MenuItem49 = New System.Windows.Forms.MenuItem
        Me.MenuItem50 = New System.Windows.Forms.MenuItem
        Me.I_fichier_dxf = New System.Windows.Forms.MenuItem
        Me.I_file_SVG = New System.Windows.Forms.MenuItem
        Me.I_file_CB = New System.Windows.Forms.MenuItem
        Me.ImageToGCode = New System.Windows.Forms.MenuItem
        Me.MenuItem58 = New System.Windows.Forms.MenuItem
        Me.Export_dxf = New System.Windows.Forms.MenuItem
        Me.Export_cb = New System.Windows.Forms.MenuItem
        Me.ToBibliotheque = New System.Windows.Forms.MenuItem
        Me.MenuItem29 = New System.Windows.Forms.MenuItem
        Me.MenuItem38 = New System.Windows.Forms.MenuItem
        Me.MenuItem35 = New System.Windows.Forms.MenuItem
        Me.MenuItem36 = New System.Windows.Forms.MenuItem
        Me.MenuItem37 = New System.Windows.Forms.MenuItem
        Me.MenuQuitter = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.MenuAfficheXY = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.MenuItem15 = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.MenuItem11 = New System.Windows.Forms.MenuItem
        Me.MenuItem14 = New System.Windows.Forms.MenuItem
        Me.MenuItem12 = New System.Windows.Forms.MenuItem
        Me.MenuItem13 = New System.Windows.Forms.MenuItem
        Me.ToolTexte = New System.Windows.Forms.MenuItem
        Me.MenuItem19 = New System.Windows.Forms.MenuItem
        Me.MenuItem20 = New System.Windows.Forms.MenuItem
        Me.MenuItem21 = New System.Windows.Forms.MenuItem
        Me.MenuItem22 = New System.Windows.Forms.MenuItem
        Me.MenuItem23 = New System.Windows.Forms.MenuItem
        Me.MenuItem24 = New System.Windows.Forms.MenuItem
        Me.MenuItem25 = New System.Windows.Forms.MenuItem
        Me.MenuItem53 = New System.Windows.Forms.MenuItem
        Me.MenuItem54 = New System.Windows.Forms.MenuItem
        Me.MenuItem55 = New System.Windows.Forms.MenuItem
        Me.A4_Portrait = New System.Windows.Forms.MenuItem
        Me.A4_Paysage = New System.Windows.Forms.MenuItem
        Me.MenuItem16 = New System.Windows.Forms.MenuItem
        Me.MenuItem17 = New System.Windows.Forms.MenuItem
        Me.MenuItem18 = New System.Windows.Forms.MenuItem
        Me.MenuItem28 = New System.Windows.Forms.MenuItem
        Me.MenuImageBack = New System.Windows.Forms.MenuItem
        Me.MenuItem33 = New System.Windows.Forms.MenuItem
        Me.MenuItem34 = New System.Windows.Forms.MenuItem
        Me.MenuFaoTournage = New System.Windows.Forms.MenuItem
        Me.MenuItem51 = New System.Windows.Forms.MenuItem
        Me.MenuItem52 = New System.Windows.Forms.MenuItem
        Me.deplaceorigine = New System.Windows.Forms.MenuItem
        Me.MenuItem30 = New System.Windows.Forms.MenuItem
        Me.MenuItem31 = New System.Windows.Forms.MenuItem
        Me.MenuItemCDFADF = New System.Windows.Forms.MenuItem
        Me.MenuItem39 = New System.Windows.Forms.MenuItem
        Me.MenuItem40 = New System.Windows.Forms.MenuItem
        Me.MenuItem41 = New System.Windows.Forms.MenuItem
        Me.MenuItem43 = New System.Windows.Forms.MenuItem
        Me.MenuItem32 = New System.Windows.Forms.MenuItem
        Me.MenuItem42 = New System.Windows.Forms.MenuItem
        Me.MenuItem44 = New System.Windows.Forms.MenuItem
        Me.MenuItem45 = New System.Windows.Forms.MenuItem
        Me.MenuItem46 = New System.Windows.Forms.MenuItem
        Me.MenuItem47 = New System.Windows.Forms.MenuItem
        Me.MenuItem48 = New System.Windows.Forms.MenuItem
        Me.Noteinfo = New System.Windows.Forms.TextBox
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.Accrochebutton = New System.Windows.Forms.ToolBarButton
        Me.grille = New System.Windows.Forms.ToolBarButton
        Me.prolongdroite = New System.Windows.Forms.ToolBarButton
        Me.misvue = New System.Windows.Forms.ToolBarButton
        Me.Imagefonctions = New System.Windows.Forms.ImageList(Me.components)
        Me.outiimages = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageListoffice = New System.Windows.Forms.ImageList(Me.components)
        Me.Imagexpoffice = New System.Windows.Forms.ImageList(Me.components)
        Me.menuzoom = New System.Windows.Forms.ContextMenu
        Me.MenuItem26 = New System.Windows.Forms.MenuItem
        Me.MenuItem27 = New System.Windows.Forms.MenuItem
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.C_OUVRIR = New System.Windows.Forms.OpenFileDialog
        Me.Toolcalque = New System.Windows.Forms.ToolBar
        Me.gestop = New System.Windows.Forms.ToolBarButton
        Me.nouveaucalque = New System.Windows.Forms.ToolBarButton
        Me.visiblecalque = New System.Windows.Forms.ToolBarButton
        Me.blockcalque = New System.Windows.Forms.ToolBarButton
        Me.supprimecalque = New System.Windows.Forms.ToolBarButton
        Me.Imagecalque = New System.Windows.Forms.ImageList(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.Helpdao = New System.Windows.Forms.HelpProvider
        Me.AfficheModeDemo = New System.Windows.Forms.Timer(Me.components)
        Me.toolbiblio = New System.Windows.Forms.ToolBar
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.outildlist = New System.Windows.Forms.ImageList(Me.components)
        Me.toolarcs2 = New System.Windows.Forms.ToolBar
        Me.ToolBarButton14 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton15 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton16 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton19 = New System.Windows.Forms.ToolBarButton
        Me.toolarcs = New System.Windows.Forms.ToolBar
        Me.ToolBarButton17 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton18 = New System.Windows.Forms.ToolBarButton
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.Nouveaudocument = New System.Windows.Forms.ToolStripButton
        Me.ouvrirfichier = New System.Windows.Forms.ToolStripButton
        Me.enregiButton = New System.Windows.Forms.ToolStripButton
        Me.printdocument = New System.Windows.Forms.ToolStripButton
        Me.retourdessin = New System.Windows.Forms.ToolStripButton
        Me.ZoomZone = New System.Windows.Forms.ToolStripButton
        Me.zoomplusmoins = New System.Windows.Forms.ToolStripButton
        Me.zoometendu = New System.Windows.Forms.ToolStripButton
        Me.Deplacedessin = New System.Windows.Forms.ToolStripButton
        Me.Calquestool = New System.Windows.Forms.ToolStripButton
        Me.Combocalque = New System.Windows.Forms.ToolStripComboBox
        Me.Combotrait = New System.Windows.Forms.ToolStripComboBox
        Me.CommentairesEdit = New System.Windows.Forms.ToolStripButton
        Me.ToolBibliotheque = New System.Windows.Forms.ToolStripButton
        Me.Voletcnc = New System.Windows.Forms.ToolStripButton
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip
        Me.outilligne = New System.Windows.Forms.ToolStripButton
        Me.Cercle = New System.Windows.Forms.ToolStripButton
        Me.Arc = New System.Windows.Forms.ToolStripButton
        Me.Rectangle = New System.Windows.Forms.ToolStripButton
        Me.OutilPoint = New System.Windows.Forms.ToolStripButton
        Me.ButtonConge = New System.Windows.Forms.ToolStripButton
        Me.ButtonChanfrein = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ButtonTaraudage = New System.Windows.Forms.ToolStripButton
        Me.ButtonLumiere = New System.Windows.Forms.ToolStripButton
        Me.ButtonCubage = New System.Windows.Forms.ToolStripButton
        Me.ToolFonction = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.outilsPolyligne = New System.Windows.Forms.ToolStripButton
        Me.ToIllustration = New System.Windows.Forms.ToolStripButton
        Me.ToolFiltre = New System.Windows.Forms.ToolStripButton
        Me.ToolStrip3 = New System.Windows.Forms.ToolStrip
        Me.ButtonEffacer = New System.Windows.Forms.ToolStripButton
        Me.BtnAjust = New System.Windows.Forms.ToolStripButton
        Me.BtnParallele = New System.Windows.Forms.ToolStripButton
        Me.BtnProlonge = New System.Windows.Forms.ToolStripButton
        Me.BtnRotation = New System.Windows.Forms.ToolStripButton
        Me.BtnCopier = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.BtnReseaupolaire = New System.Windows.Forms.ToolStripButton
        Me.BtnReseauRectangulaire = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.BtnMirror = New System.Windows.Forms.ToolStripButton
        Me.ToolEchelle = New System.Windows.Forms.ToolStripButton
        Me.BtnDeplace = New System.Windows.Forms.ToolStripButton
        Me.BtnCotation = New System.Windows.Forms.ToolStripButton
        Me.BtnAnnotation = New System.Windows.Forms.ToolStripButton
        Me.BtnGrille = New System.Windows.Forms.ToolStripButton
        Me.BtnOrigine = New System.Windows.Forms.ToolStripButton
        Me.Panelcnc = New System.Windows.Forms.Panel
        Me.ToolStrip5 = New System.Windows.Forms.ToolStrip
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton
        Me.CNCcontain = New System.Windows.Forms.Panel
        Me.ToolStrip4 = New System.Windows.Forms.ToolStrip
        Me.AjoutActionCNCFAO = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.ChoixAction = New System.Windows.Forms.ToolStripComboBox
        Me.PanneauIllustration = New System.Windows.Forms.Panel
        Me.BtnRetourPhase = New System.Windows.Forms.Button
        Me.BtnExportImageToCP = New System.Windows.Forms.Button
        Me.BtnExportImage = New System.Windows.Forms.Button
        Me.PanelDataImages = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.ListBibliotheque = New System.Windows.Forms.ComboBox
        Me.ToolStripFiltres = New System.Windows.Forms.ToolStrip
        Me.FiltreLigne = New System.Windows.Forms.ToolStripButton
        Me.FiltreCercle = New System.Windows.Forms.ToolStripButton
        Me.FiltreArc = New System.Windows.Forms.ToolStripButton
        Me.FiltreCentreLigne = New System.Windows.Forms.ToolStripButton
        Me.FiltreExtremeLigne = New System.Windows.Forms.ToolStripButton
        Me.FiltreCardiLigne = New System.Windows.Forms.ToolStripButton
        Me.FiltreCentreCercle = New System.Windows.Forms.ToolStripButton
        Me.FiltreCardiCercle = New System.Windows.Forms.ToolStripButton
        Me.FiltreExtremeArc = New System.Windows.Forms.ToolStripButton
        Me.FiltreCentreArc = New System.Windows.Forms.ToolStripButton
        Me.ToolFonctionsDessin = New System.Windows.Forms.ToolStrip
        Me.ToolToile = New System.Windows.Forms.ToolStripButton
        Me.ToolPercageReseaux = New System.Windows.Forms.ToolStripButton
        Me.ToolOblong = New System.Windows.Forms.ToolStripButton
        Me.TimerLittleRefresh = New System.Windows.Forms.Timer(Me.components)
        Me.ToolStrip1.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.ToolStrip3.SuspendLayout()
        Me.Panelcnc.SuspendLayout()
        Me.ToolStrip5.SuspendLayout()
        Me.ToolStrip4.SuspendLayout()
        Me.PanneauIllustration.SuspendLayout()
        Me.ToolStripFiltres.SuspendLayout()
        Me.ToolFonctionsDessin.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Fichier, Me.MenuItem2, Me.MenuItem8, Me.MenuItem16, Me.MenuItem33, Me.MenuItem30, Me.MenuItem42, Me.MenuItem44, Me.MenuItem45})
        '
        'Fichier
        '
        Me.Fichier.Index = 0
        Me.Fichier.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Nouveau, Me.Ouvrir, Me.Menurecents, Me.MenuItem1, Me.Enregistrer, Me.Enregistrersous, Me.MenuItem49, Me.MenuItem58, Me.MenuItem29, Me.MenuItem38, Me.MenuItem35, Me.MenuQuitter})
        Me.Fichier.Text = "Fichier"
        '
        'Nouveau
        '
        Me.Nouveau.Index = 0
        Me.Nouveau.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuNouveauDessin, Me.MenuGammeUsinage})
        Me.Nouveau.Text = "Nouveau"
        '
        'MenuNouveauDessin
        '
        Me.MenuNouveauDessin.Index = 0
        Me.MenuNouveauDessin.Text = "Dessin"
        '
        'MenuGammeUsinage
        '
        Me.MenuGammeUsinage.Index = 1
        Me.MenuGammeUsinage.Text = "Gamme d'usinage"
        '
        'Ouvrir
        '
        Me.Ouvrir.Index = 1
        Me.Ouvrir.Text = "Ouvrir"
        '
        'Menurecents
        '
        Me.Menurecents.Index = 2
        Me.Menurecents.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuRecent1, Me.MenuRecent2, Me.MenuRecent3, Me.MenuRecent4, Me.MenuRecent5})
        Me.Menurecents.Text = "Récents"
        '
        'MenuRecent1
        '
        Me.MenuRecent1.Index = 0
        Me.MenuRecent1.Text = "recent1"
        '
        'MenuRecent2
        '
        Me.MenuRecent2.Index = 1
        Me.MenuRecent2.Text = "recent2"
        '
        'MenuRecent3
        '
        Me.MenuRecent3.Index = 2
        Me.MenuRecent3.Text = "recent3"
        '
        'MenuRecent4
        '
        Me.MenuRecent4.Index = 3
        Me.MenuRecent4.Text = "recent4"
        '
        'MenuRecent5
        '
        Me.MenuRecent5.Index = 4
        Me.MenuRecent5.Text = "recent5"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 3
        Me.MenuItem1.Text = "-"
        '
        'Enregistrer
        '
        Me.Enregistrer.Index = 4
        Me.Enregistrer.Text = "Enregistrer"
        '
        'Enregistrersous
        '
        Me.Enregistrersous.Index = 5
        Me.Enregistrersous.Text = "Enregistrer sous .."
        '
        'MenuItem49
        '
        Me.MenuItem49.Index = 6
        Me.MenuItem49.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem50, Me.I_fichier_dxf, Me.I_file_SVG, Me.I_file_CB, Me.ImageToGCode})
        Me.MenuItem49.Text = "Importer"
        '
        'MenuItem50
        '
        Me.MenuItem50.Index = 0
        Me.MenuItem50.Text = "old dxf"
        Me.MenuItem50.Visible = False
        '
        'I_fichier_dxf
        '
        Me.I_fichier_dxf.Index = 1
        Me.I_fichier_dxf.Text = "Fichier .dxf"
        '
        'I_file_SVG
        '
        Me.I_file_SVG.Index = 2
        Me.I_file_SVG.Text = "Fichier SVG"
        '
        'I_file_CB
        '
        Me.I_file_CB.Index = 3
        Me.I_file_CB.Text = "Fichier xml .cb (CamBam)"
        '
        'ImageToGCode
        '
        Me.ImageToGCode.Index = 4
        Me.ImageToGCode.Text = "Fichier Image To G-Code"
        '
        'MenuItem58
        '
        Me.MenuItem58.Index = 7
        Me.MenuItem58.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Export_dxf, Me.Export_cb, Me.ToBibliotheque})
        Me.MenuItem58.Text = "Exporter"
        '
        'Export_dxf
        '
        Me.Export_dxf.Index = 0
        Me.Export_dxf.Text = "Vers un fichier .dxf"
        '
        'Export_cb
        '
        Me.Export_cb.Index = 1
        Me.Export_cb.Text = "Vers un fichier xml .cb (CamBam)"
        '
        'ToBibliotheque
        '
        Me.ToBibliotheque.Index = 2
        Me.ToBibliotheque.Text = "Vers bibliothèque"
        '
        'MenuItem29
        '
        Me.MenuItem29.Index = 8
        Me.MenuItem29.Text = "imprimer"
        '
        'MenuItem38
        '
        Me.MenuItem38.Index = 9
        Me.MenuItem38.Text = "-"
        '
        'MenuItem35
        '
        Me.MenuItem35.Index = 10
        Me.MenuItem35.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem36, Me.MenuItem37})
        Me.MenuItem35.Text = "langage"
        '
        'MenuItem36
        '
        Me.MenuItem36.Index = 0
        Me.MenuItem36.Text = "Anglais"
        '
        'MenuItem37
        '
        Me.MenuItem37.Index = 1
        Me.MenuItem37.Text = "Français"
        '
        'MenuQuitter
        '
        Me.MenuQuitter.Index = 11
        Me.MenuQuitter.Text = "Quitter"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem3, Me.MenuItem6, Me.MenuAfficheXY})
        Me.MenuItem2.Text = "Affichage"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 0
        Me.MenuItem3.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem4, Me.MenuItem5, Me.MenuItem7})
        Me.MenuItem3.Text = "Zoom"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 0
        Me.MenuItem4.Text = "Zoom étendu"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 1
        Me.MenuItem5.Text = "Zoom fenètre"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 2
        Me.MenuItem7.Text = "Zoom +\-"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 1
        Me.MenuItem6.Text = "Déplacer"
        '
        'MenuAfficheXY
        '
        Me.MenuAfficheXY.Index = 2
        Me.MenuAfficheXY.Text = "Afficher les coordonnées"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 2
        Me.MenuItem8.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem15, Me.MenuItem14, Me.MenuItem19, Me.MenuItem53, Me.MenuItem54})
        Me.MenuItem8.Text = "Outils"
        '
        'MenuItem15
        '
        Me.MenuItem15.Index = 0
        Me.MenuItem15.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem9, Me.MenuItem10, Me.MenuItem11})
        Me.MenuItem15.Text = "Ajustage"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 0
        Me.MenuItem9.Text = "Ajuster"
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 1
        Me.MenuItem10.Text = "Congés"
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 2
        Me.MenuItem11.Text = "Chanfrein"
        '
        'MenuItem14
        '
        Me.MenuItem14.Index = 1
        Me.MenuItem14.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem12, Me.MenuItem13, Me.ToolTexte})
        Me.MenuItem14.Text = "Annotation"
        '
        'MenuItem12
        '
        Me.MenuItem12.Index = 0
        Me.MenuItem12.Text = "Texte"
        '
        'MenuItem13
        '
        Me.MenuItem13.Index = 1
        Me.MenuItem13.Text = "Cotation"
        '
        'ToolTexte
        '
        Me.ToolTexte.Index = 2
        Me.ToolTexte.Text = "Texte_2"
        '
        'MenuItem19
        '
        Me.MenuItem19.Index = 2
        Me.MenuItem19.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem20, Me.MenuItem21, Me.MenuItem22, Me.MenuItem23, Me.MenuItem24, Me.MenuItem25})
        Me.MenuItem19.Text = "Fonctions"
        '
        'MenuItem20
        '
        Me.MenuItem20.Index = 0
        Me.MenuItem20.Text = "Déplacer"
        '
        'MenuItem21
        '
        Me.MenuItem21.Index = 1
        Me.MenuItem21.Text = "Copier"
        '
        'MenuItem22
        '
        Me.MenuItem22.Index = 2
        Me.MenuItem22.Text = "Rotation"
        '
        'MenuItem23
        '
        Me.MenuItem23.Index = 3
        Me.MenuItem23.Text = "Reseau polaire"
        '
        'MenuItem24
        '
        Me.MenuItem24.Index = 4
        Me.MenuItem24.Text = "Reseau rectangulaire"
        '
        'MenuItem25
        '
        Me.MenuItem25.Index = 5
        Me.MenuItem25.Text = "Mirroir"
        '
        'MenuItem53
        '
        Me.MenuItem53.Index = 3
        Me.MenuItem53.Text = "Options du dessin"
        '
        'MenuItem54
        '
        Me.MenuItem54.Index = 4
        Me.MenuItem54.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem55})
        Me.MenuItem54.Text = "Editer le format cartouche"
        '
        'MenuItem55
        '
        Me.MenuItem55.Index = 0
        Me.MenuItem55.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.A4_Portrait, Me.A4_Paysage})
        Me.MenuItem55.Text = "A4"
        '
        'A4_Portrait
        '
        Me.A4_Portrait.Index = 0
        Me.A4_Portrait.Text = "Portrait"
        '
        'A4_Paysage
        '
        Me.A4_Paysage.Index = 1
        Me.A4_Paysage.Text = "Paysage"
        '
        'MenuItem16
        '
        Me.MenuItem16.Index = 3
        Me.MenuItem16.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem17, Me.MenuItem28, Me.MenuImageBack})
        Me.MenuItem16.Text = "Dessin"
        '
        'MenuItem17
        '
        Me.MenuItem17.Index = 0
        Me.MenuItem17.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem18})
        Me.MenuItem17.Text = "Cercle"
        '
        'MenuItem18
        '
        Me.MenuItem18.Index = 0
        Me.MenuItem18.Text = "Cercle, deux point de tangence, rayon"
        '
        'MenuItem28
        '
        Me.MenuItem28.Index = 1
        Me.MenuItem28.Text = "Redessine"
        '
        'MenuImageBack
        '
        Me.MenuImageBack.Index = 2
        Me.MenuImageBack.Text = "Image de fond"
        '
        'MenuItem33
        '
        Me.MenuItem33.Index = 4
        Me.MenuItem33.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem34, Me.MenuFaoTournage, Me.MenuItem51, Me.MenuItem52, Me.deplaceorigine})
        Me.MenuItem33.Text = "FAO"
        Me.MenuItem33.Visible = False
        '
        'MenuItem34
        '
        Me.MenuItem34.Index = 0
        Me.MenuItem34.Text = "Fraisage"
        Me.MenuItem34.Visible = False
        '
        'MenuFaoTournage
        '
        Me.MenuFaoTournage.Index = 1
        Me.MenuFaoTournage.Text = "Tournage"
        Me.MenuFaoTournage.Visible = False
        '
        'MenuItem51
        '
        Me.MenuItem51.Index = 2
        Me.MenuItem51.Text = "Erosion fil"
        '
        'MenuItem52
        '
        Me.MenuItem52.Index = 3
        Me.MenuItem52.Text = "Gravure"
        '
        'deplaceorigine
        '
        Me.deplaceorigine.Index = 4
        Me.deplaceorigine.Text = "Déplacer origine"
        '
        'MenuItem30
        '
        Me.MenuItem30.Index = 5
        Me.MenuItem30.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem31, Me.MenuItemCDFADF, Me.MenuItem39, Me.MenuItem41, Me.MenuItem43, Me.MenuItem32})
        Me.MenuItem30.Text = "Aide"
        '
        'MenuItem31
        '
        Me.MenuItem31.Index = 0
        Me.MenuItem31.Text = "Sommaire"
        '
        'MenuItemCDFADF
        '
        Me.MenuItemCDFADF.Index = 1
        Me.MenuItemCDFADF.Text = "Centre de formation LANROVEL FAO"
        '
        'MenuItem39
        '
        Me.MenuItem39.Index = 2
        Me.MenuItem39.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem40})
        Me.MenuItem39.Text = "Tutoriaux"
        Me.MenuItem39.Visible = False
        '
        'MenuItem40
        '
        Me.MenuItem40.Index = 0
        Me.MenuItem40.Text = "Manuel pour commencer"
        '
        'MenuItem41
        '
        Me.MenuItem41.Index = 3
        Me.MenuItem41.Text = "Mes questions en ligne"
        '
        'MenuItem43
        '
        Me.MenuItem43.Index = 4
        Me.MenuItem43.Text = "Infos sur la prochaine version"
        '
        'MenuItem32
        '
        Me.MenuItem32.Index = 5
        Me.MenuItem32.Text = "A propos..."
        '
        'MenuItem42
        '
        Me.MenuItem42.Index = 6
        Me.MenuItem42.Text = "Licence..."
        '
        'MenuItem44
        '
        Me.MenuItem44.Index = 7
        Me.MenuItem44.Text = "pub"
        Me.MenuItem44.Visible = False
        '
        'MenuItem45
        '
        Me.MenuItem45.Index = 8
        Me.MenuItem45.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem46, Me.MenuItem47, Me.MenuItem48})
        Me.MenuItem45.Text = "grave"
        Me.MenuItem45.Visible = False
        '
        'MenuItem46
        '
        Me.MenuItem46.Index = 0
        Me.MenuItem46.Text = "a"
        '
        'MenuItem47
        '
        Me.MenuItem47.Index = 1
        Me.MenuItem47.Text = "b"
        '
        'MenuItem48
        '
        Me.MenuItem48.Index = 2
        Me.MenuItem48.Text = "c"
        '
        'Noteinfo
        '
        Me.Noteinfo.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Noteinfo.Location = New System.Drawing.Point(0, 512)
        Me.Noteinfo.Name = "Noteinfo"
        Me.Noteinfo.Size = New System.Drawing.Size(854, 20)
        Me.Noteinfo.TabIndex = 4
        Me.Noteinfo.Visible = False
        '
        'ToolBar1
        '
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.Accrochebutton, Me.grille, Me.prolongdroite, Me.misvue})
        Me.ToolBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.Imagefonctions
        Me.ToolBar1.Location = New System.Drawing.Point(0, 480)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(854, 32)
        Me.ToolBar1.TabIndex = 3
        '
        'Accrochebutton
        '
        Me.Accrochebutton.ImageIndex = 0
        Me.Accrochebutton.Name = "Accrochebutton"
        Me.Accrochebutton.Pushed = True
        Me.Accrochebutton.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.Accrochebutton.Tag = "Accrochage Objet"
        Me.Accrochebutton.ToolTipText = "Accrochage aux entités"
        '
        'grille
        '
        Me.grille.ImageIndex = 13
        Me.grille.Name = "grille"
        Me.grille.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.grille.Tag = "Grille visible ou non"
        Me.grille.ToolTipText = "Grille visible ou non ?"
        '
        'prolongdroite
        '
        Me.prolongdroite.ImageIndex = 17
        Me.prolongdroite.Name = "prolongdroite"
        Me.prolongdroite.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.prolongdroite.ToolTipText = "Détection intersections"
        '
        'misvue
        '
        Me.misvue.ImageIndex = 16
        Me.misvue.Name = "misvue"
        Me.misvue.Pushed = True
        Me.misvue.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.misvue.ToolTipText = "Calque _cartouche visible ou non"
        '
        'Imagefonctions
        '
        Me.Imagefonctions.ImageStream = CType(resources.GetObject("Imagefonctions.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.Imagefonctions.TransparentColor = System.Drawing.Color.White
        Me.Imagefonctions.Images.SetKeyName(0, "")
        Me.Imagefonctions.Images.SetKeyName(1, "")
        Me.Imagefonctions.Images.SetKeyName(2, "")
        Me.Imagefonctions.Images.SetKeyName(3, "")
        Me.Imagefonctions.Images.SetKeyName(4, "")
        Me.Imagefonctions.Images.SetKeyName(5, "")
        Me.Imagefonctions.Images.SetKeyName(6, "")
        Me.Imagefonctions.Images.SetKeyName(7, "")
        Me.Imagefonctions.Images.SetKeyName(8, "")
        Me.Imagefonctions.Images.SetKeyName(9, "")
        Me.Imagefonctions.Images.SetKeyName(10, "")
        Me.Imagefonctions.Images.SetKeyName(11, "")
        Me.Imagefonctions.Images.SetKeyName(12, "")
        Me.Imagefonctions.Images.SetKeyName(13, "")
        Me.Imagefonctions.Images.SetKeyName(14, "")
        Me.Imagefonctions.Images.SetKeyName(15, "")
        Me.Imagefonctions.Images.SetKeyName(16, "")
        Me.Imagefonctions.Images.SetKeyName(17, "")
        '
        'outiimages
        '
        Me.outiimages.ImageStream = CType(resources.GetObject("outiimages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.outiimages.TransparentColor = System.Drawing.Color.Transparent
        Me.outiimages.Images.SetKeyName(0, "")
        Me.outiimages.Images.SetKeyName(1, "")
        Me.outiimages.Images.SetKeyName(2, "")
        Me.outiimages.Images.SetKeyName(3, "")
        Me.outiimages.Images.SetKeyName(4, "")
        Me.outiimages.Images.SetKeyName(5, "")
        Me.outiimages.Images.SetKeyName(6, "")
        Me.outiimages.Images.SetKeyName(7, "")
        Me.outiimages.Images.SetKeyName(8, "")
        Me.outiimages.Images.SetKeyName(9, "")
        Me.outiimages.Images.SetKeyName(10, "")
        Me.outiimages.Images.SetKeyName(11, "")
        Me.outiimages.Images.SetKeyName(12, "")
        Me.outiimages.Images.SetKeyName(13, "")
        Me.outiimages.Images.SetKeyName(14, "")
        Me.outiimages.Images.SetKeyName(15, "")
        Me.outiimages.Images.SetKeyName(16, "")
        Me.outiimages.Images.SetKeyName(17, "")
        Me.outiimages.Images.SetKeyName(18, "")
        Me.outiimages.Images.SetKeyName(19, "")
        Me.outiimages.Images.SetKeyName(20, "")
        '
        'ImageListoffice
        '
        Me.ImageListoffice.ImageStream = CType(resources.GetObject("ImageListoffice.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListoffice.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListoffice.Images.SetKeyName(0, "")
        Me.ImageListoffice.Images.SetKeyName(1, "")
        Me.ImageListoffice.Images.SetKeyName(2, "")
        Me.ImageListoffice.Images.SetKeyName(3, "")
        Me.ImageListoffice.Images.SetKeyName(4, "")
        Me.ImageListoffice.Images.SetKeyName(5, "")
        Me.ImageListoffice.Images.SetKeyName(6, "")
        Me.ImageListoffice.Images.SetKeyName(7, "")
        Me.ImageListoffice.Images.SetKeyName(8, "")
        Me.ImageListoffice.Images.SetKeyName(9, "")
        '
        'Imagexpoffice
        '
        Me.Imagexpoffice.ImageStream = CType(resources.GetObject("Imagexpoffice.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.Imagexpoffice.TransparentColor = System.Drawing.Color.Transparent
        Me.Imagexpoffice.Images.SetKeyName(0, "")
        Me.Imagexpoffice.Images.SetKeyName(1, "")
        Me.Imagexpoffice.Images.SetKeyName(2, "")
        '
        'menuzoom
        '
        Me.menuzoom.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem26, Me.MenuItem27})
        '
        'MenuItem26
        '
        Me.MenuItem26.Index = 0
        Me.MenuItem26.Text = "Zoom étendu"
        '
        'MenuItem27
        '
        Me.MenuItem27.Index = 1
        Me.MenuItem27.Text = "Zoom +/-"
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.Filter = "Garretro_draw (*.ang)|*.ang"
        '
        'Toolcalque
        '
        Me.Toolcalque.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Toolcalque.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.gestop, Me.nouveaucalque, Me.visiblecalque, Me.blockcalque, Me.supprimecalque})
        Me.Toolcalque.Dock = System.Windows.Forms.DockStyle.None
        Me.Toolcalque.DropDownArrows = True
        Me.Toolcalque.ImageList = Me.Imagecalque
        Me.Toolcalque.Location = New System.Drawing.Point(201, 40)
        Me.Toolcalque.Name = "Toolcalque"
        Me.Toolcalque.ShowToolTips = True
        Me.Toolcalque.Size = New System.Drawing.Size(120, 28)
        Me.Toolcalque.TabIndex = 27
        Me.Toolcalque.Visible = False
        '
        'gestop
        '
        Me.gestop.ImageIndex = 6
        Me.gestop.Name = "gestop"
        Me.gestop.Pushed = True
        Me.gestop.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.gestop.ToolTipText = "masquer"
        '
        'nouveaucalque
        '
        Me.nouveaucalque.ImageIndex = 3
        Me.nouveaucalque.Name = "nouveaucalque"
        Me.nouveaucalque.ToolTipText = "nouveau calque new"
        '
        'visiblecalque
        '
        Me.visiblecalque.ImageIndex = 5
        Me.visiblecalque.Name = "visiblecalque"
        Me.visiblecalque.ToolTipText = "visible ou non ?"
        '
        'blockcalque
        '
        Me.blockcalque.ImageIndex = 1
        Me.blockcalque.Name = "blockcalque"
        Me.blockcalque.ToolTipText = "Blocké ou non ?"
        '
        'supprimecalque
        '
        Me.supprimecalque.ImageIndex = 2
        Me.supprimecalque.Name = "supprimecalque"
        Me.supprimecalque.ToolTipText = "supprimer ce calque "
        '
        'Imagecalque
        '
        Me.Imagecalque.ImageStream = CType(resources.GetObject("Imagecalque.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.Imagecalque.TransparentColor = System.Drawing.Color.Transparent
        Me.Imagecalque.Images.SetKeyName(0, "")
        Me.Imagecalque.Images.SetKeyName(1, "")
        Me.Imagecalque.Images.SetKeyName(2, "")
        Me.Imagecalque.Images.SetKeyName(3, "")
        Me.Imagecalque.Images.SetKeyName(4, "")
        Me.Imagecalque.Images.SetKeyName(5, "")
        Me.Imagecalque.Images.SetKeyName(6, "")
        '
        'AfficheModeDemo
        '
        Me.AfficheModeDemo.Interval = 4000
        '
        'toolbiblio
        '
        Me.toolbiblio.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton2, Me.ToolBarButton3})
        Me.toolbiblio.ButtonSize = New System.Drawing.Size(27, 26)
        Me.toolbiblio.Dock = System.Windows.Forms.DockStyle.None
        Me.toolbiblio.DropDownArrows = True
        Me.toolbiblio.ImageList = Me.outiimages
        Me.toolbiblio.Location = New System.Drawing.Point(93, 151)
        Me.toolbiblio.Name = "toolbiblio"
        Me.toolbiblio.ShowToolTips = True
        Me.toolbiblio.Size = New System.Drawing.Size(56, 32)
        Me.toolbiblio.TabIndex = 34
        Me.toolbiblio.Visible = False
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.ImageIndex = 11
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.ToolTipText = "Tête CHC"
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.ImageIndex = 12
        Me.ToolBarButton3.Name = "ToolBarButton3"
        Me.ToolBarButton3.ToolTipText = "Tête H"
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.White
        Me.ImageList2.Images.SetKeyName(0, "")
        Me.ImageList2.Images.SetKeyName(1, "")
        Me.ImageList2.Images.SetKeyName(2, "")
        Me.ImageList2.Images.SetKeyName(3, "")
        Me.ImageList2.Images.SetKeyName(4, "")
        Me.ImageList2.Images.SetKeyName(5, "")
        Me.ImageList2.Images.SetKeyName(6, "")
        Me.ImageList2.Images.SetKeyName(7, "")
        Me.ImageList2.Images.SetKeyName(8, "")
        Me.ImageList2.Images.SetKeyName(9, "")
        Me.ImageList2.Images.SetKeyName(10, "")
        Me.ImageList2.Images.SetKeyName(11, "")
        Me.ImageList2.Images.SetKeyName(12, "")
        Me.ImageList2.Images.SetKeyName(13, "")
        Me.ImageList2.Images.SetKeyName(14, "")
        Me.ImageList2.Images.SetKeyName(15, "")
        Me.ImageList2.Images.SetKeyName(16, "")
        Me.ImageList2.Images.SetKeyName(17, "")
        Me.ImageList2.Images.SetKeyName(18, "")
        '
        'outildlist
        '
        Me.outildlist.ImageStream = CType(resources.GetObject("outildlist.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.outildlist.TransparentColor = System.Drawing.Color.Transparent
        Me.outildlist.Images.SetKeyName(0, "")
        Me.outildlist.Images.SetKeyName(1, "")
        Me.outildlist.Images.SetKeyName(2, "")
        Me.outildlist.Images.SetKeyName(3, "")
        Me.outildlist.Images.SetKeyName(4, "")
        Me.outildlist.Images.SetKeyName(5, "")
        Me.outildlist.Images.SetKeyName(6, "")
        Me.outildlist.Images.SetKeyName(7, "")
        Me.outildlist.Images.SetKeyName(8, "")
        Me.outildlist.Images.SetKeyName(9, "")
        '
        'toolarcs2
        '
        Me.toolarcs2.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.toolarcs2.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton14, Me.ToolBarButton15, Me.ToolBarButton16, Me.ToolBarButton19})
        Me.toolarcs2.ButtonSize = New System.Drawing.Size(27, 26)
        Me.toolarcs2.Dock = System.Windows.Forms.DockStyle.None
        Me.toolarcs2.DropDownArrows = True
        Me.toolarcs2.ImageList = Me.outiimages
        Me.toolarcs2.Location = New System.Drawing.Point(97, 71)
        Me.toolarcs2.Name = "toolarcs2"
        Me.toolarcs2.ShowToolTips = True
        Me.toolarcs2.Size = New System.Drawing.Size(110, 32)
        Me.toolarcs2.TabIndex = 38
        Me.toolarcs2.Visible = False
        '
        'ToolBarButton14
        '
        Me.ToolBarButton14.ImageIndex = 1
        Me.ToolBarButton14.Name = "ToolBarButton14"
        Me.ToolBarButton14.ToolTipText = "Cercle : centre"
        '
        'ToolBarButton15
        '
        Me.ToolBarButton15.ImageIndex = 17
        Me.ToolBarButton15.Name = "ToolBarButton15"
        Me.ToolBarButton15.ToolTipText = "Cercle : 3 points"
        '
        'ToolBarButton16
        '
        Me.ToolBarButton16.ImageIndex = 18
        Me.ToolBarButton16.Name = "ToolBarButton16"
        Me.ToolBarButton16.ToolTipText = "Cercle : 2 points de tangence + rayon"
        '
        'ToolBarButton19
        '
        Me.ToolBarButton19.ImageIndex = 20
        Me.ToolBarButton19.Name = "ToolBarButton19"
        Me.ToolBarButton19.ToolTipText = "cercle par deux points"
        '
        'toolarcs
        '
        Me.toolarcs.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton17, Me.ToolBarButton18})
        Me.toolarcs.ButtonSize = New System.Drawing.Size(27, 26)
        Me.toolarcs.Dock = System.Windows.Forms.DockStyle.None
        Me.toolarcs.DropDownArrows = True
        Me.toolarcs.ImageList = Me.outiimages
        Me.toolarcs.Location = New System.Drawing.Point(88, 111)
        Me.toolarcs.Name = "toolarcs"
        Me.toolarcs.ShowToolTips = True
        Me.toolarcs.Size = New System.Drawing.Size(56, 32)
        Me.toolarcs.TabIndex = 39
        Me.toolarcs.Visible = False
        '
        'ToolBarButton17
        '
        Me.ToolBarButton17.ImageIndex = 2
        Me.ToolBarButton17.Name = "ToolBarButton17"
        Me.ToolBarButton17.ToolTipText = "arc de cercle : centre rayon départ arrivée"
        '
        'ToolBarButton18
        '
        Me.ToolBarButton18.ImageIndex = 19
        Me.ToolBarButton18.Name = "ToolBarButton18"
        Me.ToolBarButton18.ToolTipText = "Arc de cercle : deux points + rayon au curseur"
        '
        'Timer2
        '
        Me.Timer2.Enabled = True
        Me.Timer2.Interval = 400
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Nouveaudocument, Me.ouvrirfichier, Me.enregiButton, Me.printdocument, Me.retourdessin, Me.ZoomZone, Me.zoomplusmoins, Me.zoometendu, Me.Deplacedessin, Me.Calquestool, Me.Combocalque, Me.Combotrait, Me.CommentairesEdit, Me.ToolBibliotheque, Me.Voletcnc})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(854, 39)
        Me.ToolStrip1.TabIndex = 41
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'Nouveaudocument
        '
        Me.Nouveaudocument.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Nouveaudocument.Image = CType(resources.GetObject("Nouveaudocument.Image"), System.Drawing.Image)
        Me.Nouveaudocument.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Nouveaudocument.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Nouveaudocument.Name = "Nouveaudocument"
        Me.Nouveaudocument.Size = New System.Drawing.Size(36, 36)
        Me.Nouveaudocument.Text = "Nouveau Dessin"
        '
        'ouvrirfichier
        '
        Me.ouvrirfichier.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ouvrirfichier.Image = CType(resources.GetObject("ouvrirfichier.Image"), System.Drawing.Image)
        Me.ouvrirfichier.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ouvrirfichier.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ouvrirfichier.Name = "ouvrirfichier"
        Me.ouvrirfichier.Size = New System.Drawing.Size(36, 36)
        Me.ouvrirfichier.Text = "Ouvrir un fichier"
        '
        'enregiButton
        '
        Me.enregiButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.enregiButton.Image = CType(resources.GetObject("enregiButton.Image"), System.Drawing.Image)
        Me.enregiButton.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.enregiButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.enregiButton.Name = "enregiButton"
        Me.enregiButton.Size = New System.Drawing.Size(36, 36)
        Me.enregiButton.Text = "Enregistrer"
        '
        'printdocument
        '
        Me.printdocument.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.printdocument.Image = CType(resources.GetObject("printdocument.Image"), System.Drawing.Image)
        Me.printdocument.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.printdocument.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.printdocument.Name = "printdocument"
        Me.printdocument.Size = New System.Drawing.Size(36, 36)
        Me.printdocument.Text = "Imprimer"
        '
        'retourdessin
        '
        Me.retourdessin.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.retourdessin.Image = CType(resources.GetObject("retourdessin.Image"), System.Drawing.Image)
        Me.retourdessin.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.retourdessin.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.retourdessin.Name = "retourdessin"
        Me.retourdessin.Size = New System.Drawing.Size(36, 36)
        Me.retourdessin.Text = "Retour dessin"
        '
        'ZoomZone
        '
        Me.ZoomZone.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ZoomZone.Image = CType(resources.GetObject("ZoomZone.Image"), System.Drawing.Image)
        Me.ZoomZone.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ZoomZone.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ZoomZone.Name = "ZoomZone"
        Me.ZoomZone.Size = New System.Drawing.Size(32, 36)
        Me.ZoomZone.Tag = "101"
        Me.ZoomZone.Text = "Zoom Zone"
        '
        'zoomplusmoins
        '
        Me.zoomplusmoins.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.zoomplusmoins.Image = CType(resources.GetObject("zoomplusmoins.Image"), System.Drawing.Image)
        Me.zoomplusmoins.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.zoomplusmoins.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.zoomplusmoins.Name = "zoomplusmoins"
        Me.zoomplusmoins.Size = New System.Drawing.Size(32, 36)
        Me.zoomplusmoins.Tag = "100"
        Me.zoomplusmoins.Text = "Zoom Origine"
        '
        'zoometendu
        '
        Me.zoometendu.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.zoometendu.Image = CType(resources.GetObject("zoometendu.Image"), System.Drawing.Image)
        Me.zoometendu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.zoometendu.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.zoometendu.Name = "zoometendu"
        Me.zoometendu.Size = New System.Drawing.Size(32, 36)
        Me.zoometendu.Text = "Zoom étendu"
        '
        'Deplacedessin
        '
        Me.Deplacedessin.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Deplacedessin.Image = CType(resources.GetObject("Deplacedessin.Image"), System.Drawing.Image)
        Me.Deplacedessin.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Deplacedessin.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Deplacedessin.Name = "Deplacedessin"
        Me.Deplacedessin.Size = New System.Drawing.Size(35, 36)
        Me.Deplacedessin.Tag = "110"
        Me.Deplacedessin.Text = "Déplacer"
        '
        'Calquestool
        '
        Me.Calquestool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Calquestool.Image = CType(resources.GetObject("Calquestool.Image"), System.Drawing.Image)
        Me.Calquestool.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Calquestool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Calquestool.Name = "Calquestool"
        Me.Calquestool.Size = New System.Drawing.Size(36, 36)
        Me.Calquestool.Text = "Calques"
        '
        'Combocalque
        '
        Me.Combocalque.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combocalque.Name = "Combocalque"
        Me.Combocalque.Size = New System.Drawing.Size(121, 39)
        '
        'Combotrait
        '
        Me.Combotrait.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combotrait.Items.AddRange(New Object() {"Trait 0.7", "Trait 0.5", "Trait 0.3", "Trait 0.1", "Trait pointillée 0.5", "Trait d'axe 0.3"})
        Me.Combotrait.Name = "Combotrait"
        Me.Combotrait.Size = New System.Drawing.Size(121, 39)
        '
        'CommentairesEdit
        '
        Me.CommentairesEdit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CommentairesEdit.Image = CType(resources.GetObject("CommentairesEdit.Image"), System.Drawing.Image)
        Me.CommentairesEdit.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.CommentairesEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CommentairesEdit.Name = "CommentairesEdit"
        Me.CommentairesEdit.Size = New System.Drawing.Size(35, 36)
        Me.CommentairesEdit.Text = "Commentaires"
        '
        'ToolBibliotheque
        '
        Me.ToolBibliotheque.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolBibliotheque.Image = CType(resources.GetObject("ToolBibliotheque.Image"), System.Drawing.Image)
        Me.ToolBibliotheque.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolBibliotheque.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolBibliotheque.Name = "ToolBibliotheque"
        Me.ToolBibliotheque.Size = New System.Drawing.Size(36, 36)
        Me.ToolBibliotheque.Text = "Eléments Bibliothèque"
        Me.ToolBibliotheque.Visible = False
        '
        'Voletcnc
        '
        Me.Voletcnc.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Voletcnc.Image = CType(resources.GetObject("Voletcnc.Image"), System.Drawing.Image)
        Me.Voletcnc.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Voletcnc.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Voletcnc.Name = "Voletcnc"
        Me.Voletcnc.Size = New System.Drawing.Size(34, 36)
        Me.Voletcnc.Text = "Fonctions CNC"
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Dock = System.Windows.Forms.DockStyle.Left
        Me.ToolStrip2.GripMargin = New System.Windows.Forms.Padding(0)
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.outilligne, Me.Cercle, Me.Arc, Me.Rectangle, Me.OutilPoint, Me.ButtonConge, Me.ButtonChanfrein, Me.ToolStripSeparator1, Me.ButtonTaraudage, Me.ButtonLumiere, Me.ButtonCubage, Me.ToolFonction, Me.ToolStripButton1, Me.outilsPolyligne, Me.ToIllustration, Me.ToolFiltre})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 39)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Padding = New System.Windows.Forms.Padding(0)
        Me.ToolStrip2.Size = New System.Drawing.Size(35, 441)
        Me.ToolStrip2.TabIndex = 43
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'outilligne
        '
        Me.outilligne.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.outilligne.Image = CType(resources.GetObject("outilligne.Image"), System.Drawing.Image)
        Me.outilligne.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.outilligne.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.outilligne.Name = "outilligne"
        Me.outilligne.Size = New System.Drawing.Size(34, 24)
        Me.outilligne.Text = "Ligne"
        '
        'Cercle
        '
        Me.Cercle.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Cercle.Image = CType(resources.GetObject("Cercle.Image"), System.Drawing.Image)
        Me.Cercle.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Cercle.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Cercle.Name = "Cercle"
        Me.Cercle.Size = New System.Drawing.Size(34, 24)
        Me.Cercle.Text = "ListCercle"
        '
        'Arc
        '
        Me.Arc.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Arc.Image = CType(resources.GetObject("Arc.Image"), System.Drawing.Image)
        Me.Arc.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Arc.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Arc.Name = "Arc"
        Me.Arc.Size = New System.Drawing.Size(34, 24)
        Me.Arc.Text = "ListArc"
        '
        'Rectangle
        '
        Me.Rectangle.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Rectangle.Image = CType(resources.GetObject("Rectangle.Image"), System.Drawing.Image)
        Me.Rectangle.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Rectangle.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Rectangle.Name = "Rectangle"
        Me.Rectangle.Size = New System.Drawing.Size(34, 24)
        Me.Rectangle.Text = "OutilRectangle"
        '
        'OutilPoint
        '
        Me.OutilPoint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.OutilPoint.Image = CType(resources.GetObject("OutilPoint.Image"), System.Drawing.Image)
        Me.OutilPoint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OutilPoint.Name = "OutilPoint"
        Me.OutilPoint.Size = New System.Drawing.Size(34, 20)
        Me.OutilPoint.Text = "Point"
        '
        'ButtonConge
        '
        Me.ButtonConge.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonConge.Image = CType(resources.GetObject("ButtonConge.Image"), System.Drawing.Image)
        Me.ButtonConge.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ButtonConge.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonConge.Name = "ButtonConge"
        Me.ButtonConge.Size = New System.Drawing.Size(34, 24)
        Me.ButtonConge.Text = "Congé"
        '
        'ButtonChanfrein
        '
        Me.ButtonChanfrein.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonChanfrein.Image = CType(resources.GetObject("ButtonChanfrein.Image"), System.Drawing.Image)
        Me.ButtonChanfrein.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ButtonChanfrein.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonChanfrein.Name = "ButtonChanfrein"
        Me.ButtonChanfrein.Size = New System.Drawing.Size(34, 24)
        Me.ButtonChanfrein.Text = "Chanfrein"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.AutoSize = False
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(35, 6)
        '
        'ButtonTaraudage
        '
        Me.ButtonTaraudage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonTaraudage.Image = CType(resources.GetObject("ButtonTaraudage.Image"), System.Drawing.Image)
        Me.ButtonTaraudage.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ButtonTaraudage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonTaraudage.Name = "ButtonTaraudage"
        Me.ButtonTaraudage.Size = New System.Drawing.Size(34, 24)
        Me.ButtonTaraudage.Text = "Taraudage"
        '
        'ButtonLumiere
        '
        Me.ButtonLumiere.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonLumiere.Image = CType(resources.GetObject("ButtonLumiere.Image"), System.Drawing.Image)
        Me.ButtonLumiere.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ButtonLumiere.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonLumiere.Name = "ButtonLumiere"
        Me.ButtonLumiere.Size = New System.Drawing.Size(34, 24)
        Me.ButtonLumiere.Text = "Lumière"
        '
        'ButtonCubage
        '
        Me.ButtonCubage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonCubage.Image = CType(resources.GetObject("ButtonCubage.Image"), System.Drawing.Image)
        Me.ButtonCubage.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ButtonCubage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonCubage.Name = "ButtonCubage"
        Me.ButtonCubage.Size = New System.Drawing.Size(34, 24)
        Me.ButtonCubage.Text = "Cubage Rapide"
        '
        'ToolFonction
        '
        Me.ToolFonction.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolFonction.Image = CType(resources.GetObject("ToolFonction.Image"), System.Drawing.Image)
        Me.ToolFonction.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolFonction.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolFonction.Name = "ToolFonction"
        Me.ToolFonction.Size = New System.Drawing.Size(34, 24)
        Me.ToolFonction.Text = "Fonctions spéciales de dessin"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(34, 24)
        Me.ToolStripButton1.Text = "Vis"
        '
        'outilsPolyligne
        '
        Me.outilsPolyligne.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.outilsPolyligne.Image = CType(resources.GetObject("outilsPolyligne.Image"), System.Drawing.Image)
        Me.outilsPolyligne.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.outilsPolyligne.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.outilsPolyligne.Name = "outilsPolyligne"
        Me.outilsPolyligne.Size = New System.Drawing.Size(34, 24)
        Me.outilsPolyligne.Text = "Polyligne"
        Me.outilsPolyligne.ToolTipText = "Polyligne pour parcours cnc"
        '
        'ToIllustration
        '
        Me.ToIllustration.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToIllustration.Image = CType(resources.GetObject("ToIllustration.Image"), System.Drawing.Image)
        Me.ToIllustration.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToIllustration.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToIllustration.Name = "ToIllustration"
        Me.ToIllustration.Size = New System.Drawing.Size(34, 24)
        Me.ToIllustration.Text = "Mode illustration/travail"
        Me.ToIllustration.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        '
        'ToolFiltre
        '
        Me.ToolFiltre.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolFiltre.Image = CType(resources.GetObject("ToolFiltre.Image"), System.Drawing.Image)
        Me.ToolFiltre.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolFiltre.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolFiltre.Name = "ToolFiltre"
        Me.ToolFiltre.Size = New System.Drawing.Size(34, 24)
        Me.ToolFiltre.Text = "Filtres de selection"
        '
        'ToolStrip3
        '
        Me.ToolStrip3.Dock = System.Windows.Forms.DockStyle.Left
        Me.ToolStrip3.GripMargin = New System.Windows.Forms.Padding(0)
        Me.ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ButtonEffacer, Me.BtnAjust, Me.BtnParallele, Me.BtnProlonge, Me.BtnRotation, Me.BtnCopier, Me.ToolStripSeparator2, Me.BtnReseaupolaire, Me.BtnReseauRectangulaire, Me.ToolStripSeparator3, Me.BtnMirror, Me.ToolEchelle, Me.BtnDeplace, Me.BtnCotation, Me.BtnAnnotation, Me.BtnGrille, Me.BtnOrigine})
        Me.ToolStrip3.Location = New System.Drawing.Point(35, 39)
        Me.ToolStrip3.Name = "ToolStrip3"
        Me.ToolStrip3.Padding = New System.Windows.Forms.Padding(0)
        Me.ToolStrip3.Size = New System.Drawing.Size(35, 441)
        Me.ToolStrip3.TabIndex = 44
        Me.ToolStrip3.Text = "ToolStrip3"
        '
        'ButtonEffacer
        '
        Me.ButtonEffacer.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonEffacer.Image = CType(resources.GetObject("ButtonEffacer.Image"), System.Drawing.Image)
        Me.ButtonEffacer.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ButtonEffacer.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonEffacer.Name = "ButtonEffacer"
        Me.ButtonEffacer.Size = New System.Drawing.Size(34, 24)
        Me.ButtonEffacer.Text = "Effacer"
        '
        'BtnAjust
        '
        Me.BtnAjust.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnAjust.Image = CType(resources.GetObject("BtnAjust.Image"), System.Drawing.Image)
        Me.BtnAjust.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BtnAjust.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnAjust.Name = "BtnAjust"
        Me.BtnAjust.Size = New System.Drawing.Size(34, 24)
        Me.BtnAjust.Text = "Ajuster"
        '
        'BtnParallele
        '
        Me.BtnParallele.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnParallele.Image = CType(resources.GetObject("BtnParallele.Image"), System.Drawing.Image)
        Me.BtnParallele.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BtnParallele.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnParallele.Name = "BtnParallele"
        Me.BtnParallele.Size = New System.Drawing.Size(34, 24)
        Me.BtnParallele.Text = "Parralelle"
        '
        'BtnProlonge
        '
        Me.BtnProlonge.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnProlonge.Image = CType(resources.GetObject("BtnProlonge.Image"), System.Drawing.Image)
        Me.BtnProlonge.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BtnProlonge.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnProlonge.Name = "BtnProlonge"
        Me.BtnProlonge.Size = New System.Drawing.Size(34, 24)
        Me.BtnProlonge.Text = "Prolonger"
        '
        'BtnRotation
        '
        Me.BtnRotation.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnRotation.Image = CType(resources.GetObject("BtnRotation.Image"), System.Drawing.Image)
        Me.BtnRotation.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BtnRotation.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnRotation.Name = "BtnRotation"
        Me.BtnRotation.Size = New System.Drawing.Size(34, 24)
        Me.BtnRotation.Text = "Rotation"
        '
        'BtnCopier
        '
        Me.BtnCopier.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnCopier.Image = CType(resources.GetObject("BtnCopier.Image"), System.Drawing.Image)
        Me.BtnCopier.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BtnCopier.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnCopier.Name = "BtnCopier"
        Me.BtnCopier.Size = New System.Drawing.Size(34, 24)
        Me.BtnCopier.Text = "Copier"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.AutoSize = False
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(35, 6)
        '
        'BtnReseaupolaire
        '
        Me.BtnReseaupolaire.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnReseaupolaire.Image = CType(resources.GetObject("BtnReseaupolaire.Image"), System.Drawing.Image)
        Me.BtnReseaupolaire.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BtnReseaupolaire.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnReseaupolaire.Name = "BtnReseaupolaire"
        Me.BtnReseaupolaire.Size = New System.Drawing.Size(34, 24)
        Me.BtnReseaupolaire.Text = "Réseau polaire"
        '
        'BtnReseauRectangulaire
        '
        Me.BtnReseauRectangulaire.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnReseauRectangulaire.Image = CType(resources.GetObject("BtnReseauRectangulaire.Image"), System.Drawing.Image)
        Me.BtnReseauRectangulaire.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BtnReseauRectangulaire.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnReseauRectangulaire.Name = "BtnReseauRectangulaire"
        Me.BtnReseauRectangulaire.Size = New System.Drawing.Size(34, 24)
        Me.BtnReseauRectangulaire.Text = "Reseau rectangulaire"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(34, 6)
        '
        'BtnMirror
        '
        Me.BtnMirror.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnMirror.Image = CType(resources.GetObject("BtnMirror.Image"), System.Drawing.Image)
        Me.BtnMirror.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BtnMirror.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnMirror.Name = "BtnMirror"
        Me.BtnMirror.Size = New System.Drawing.Size(34, 24)
        Me.BtnMirror.Text = "Miroir"
        '
        'ToolEchelle
        '
        Me.ToolEchelle.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolEchelle.Image = CType(resources.GetObject("ToolEchelle.Image"), System.Drawing.Image)
        Me.ToolEchelle.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolEchelle.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolEchelle.Name = "ToolEchelle"
        Me.ToolEchelle.Size = New System.Drawing.Size(34, 24)
        Me.ToolEchelle.Text = "Echelle"
        '
        'BtnDeplace
        '
        Me.BtnDeplace.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnDeplace.Image = CType(resources.GetObject("BtnDeplace.Image"), System.Drawing.Image)
        Me.BtnDeplace.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BtnDeplace.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnDeplace.Name = "BtnDeplace"
        Me.BtnDeplace.Size = New System.Drawing.Size(34, 24)
        Me.BtnDeplace.Text = "Deplacer"
        '
        'BtnCotation
        '
        Me.BtnCotation.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnCotation.Image = CType(resources.GetObject("BtnCotation.Image"), System.Drawing.Image)
        Me.BtnCotation.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BtnCotation.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnCotation.Name = "BtnCotation"
        Me.BtnCotation.Size = New System.Drawing.Size(34, 24)
        Me.BtnCotation.Tag = "38"
        Me.BtnCotation.Text = "Cotation"
        '
        'BtnAnnotation
        '
        Me.BtnAnnotation.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnAnnotation.Image = CType(resources.GetObject("BtnAnnotation.Image"), System.Drawing.Image)
        Me.BtnAnnotation.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BtnAnnotation.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnAnnotation.Name = "BtnAnnotation"
        Me.BtnAnnotation.Size = New System.Drawing.Size(34, 24)
        Me.BtnAnnotation.Text = "Anotations"
        '
        'BtnGrille
        '
        Me.BtnGrille.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnGrille.Image = CType(resources.GetObject("BtnGrille.Image"), System.Drawing.Image)
        Me.BtnGrille.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BtnGrille.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnGrille.Name = "BtnGrille"
        Me.BtnGrille.Size = New System.Drawing.Size(34, 24)
        Me.BtnGrille.Text = "Grille"
        '
        'BtnOrigine
        '
        Me.BtnOrigine.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnOrigine.Image = CType(resources.GetObject("BtnOrigine.Image"), System.Drawing.Image)
        Me.BtnOrigine.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BtnOrigine.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnOrigine.Name = "BtnOrigine"
        Me.BtnOrigine.Size = New System.Drawing.Size(34, 24)
        Me.BtnOrigine.Tag = "41"
        Me.BtnOrigine.Text = "Déplacer origine"
        '
        'Panelcnc
        '
        Me.Panelcnc.Controls.Add(Me.ToolStrip5)
        Me.Panelcnc.Controls.Add(Me.CNCcontain)
        Me.Panelcnc.Controls.Add(Me.ToolStrip4)
        Me.Panelcnc.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panelcnc.Location = New System.Drawing.Point(624, 39)
        Me.Panelcnc.Name = "Panelcnc"
        Me.Panelcnc.Size = New System.Drawing.Size(230, 441)
        Me.Panelcnc.TabIndex = 46
        '
        'ToolStrip5
        '
        Me.ToolStrip5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip5.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton2})
        Me.ToolStrip5.Location = New System.Drawing.Point(0, 416)
        Me.ToolStrip5.Name = "ToolStrip5"
        Me.ToolStrip5.Size = New System.Drawing.Size(230, 25)
        Me.ToolStrip5.TabIndex = 0
        Me.ToolStrip5.Text = "ToolStrip5"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(63, 22)
        Me.ToolStripButton2.Text = "Générer le programme"
        Me.ToolStripButton2.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        '
        'CNCcontain
        '
        Me.CNCcontain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CNCcontain.AutoScroll = True
        Me.CNCcontain.Location = New System.Drawing.Point(3, 28)
        Me.CNCcontain.Name = "CNCcontain"
        Me.CNCcontain.Size = New System.Drawing.Size(226, 385)
        Me.CNCcontain.TabIndex = 1
        '
        'ToolStrip4
        '
        Me.ToolStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AjoutActionCNCFAO, Me.ToolStripSeparator4, Me.ChoixAction})
        Me.ToolStrip4.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip4.Name = "ToolStrip4"
        Me.ToolStrip4.Size = New System.Drawing.Size(230, 25)
        Me.ToolStrip4.TabIndex = 0
        Me.ToolStrip4.Text = "ToolStrip4"
        '
        'AjoutActionCNCFAO
        '
        Me.AjoutActionCNCFAO.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.AjoutActionCNCFAO.Image = CType(resources.GetObject("AjoutActionCNCFAO.Image"), System.Drawing.Image)
        Me.AjoutActionCNCFAO.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AjoutActionCNCFAO.Name = "AjoutActionCNCFAO"
        Me.AjoutActionCNCFAO.Size = New System.Drawing.Size(23, 22)
        Me.AjoutActionCNCFAO.Text = "Ajout opération"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'ChoixAction
        '
        Me.ChoixAction.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ChoixAction.DropDownWidth = 150
        Me.ChoixAction.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChoixAction.MaxDropDownItems = 20
        Me.ChoixAction.Name = "ChoixAction"
        Me.ChoixAction.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.ChoixAction.Size = New System.Drawing.Size(175, 25)
        Me.ChoixAction.ToolTipText = "Opérations"
        '
        'PanneauIllustration
        '
        Me.PanneauIllustration.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanneauIllustration.Controls.Add(Me.BtnRetourPhase)
        Me.PanneauIllustration.Controls.Add(Me.BtnExportImageToCP)
        Me.PanneauIllustration.Controls.Add(Me.BtnExportImage)
        Me.PanneauIllustration.Controls.Add(Me.PanelDataImages)
        Me.PanneauIllustration.Controls.Add(Me.Label1)
        Me.PanneauIllustration.Controls.Add(Me.ListBibliotheque)
        Me.PanneauIllustration.Dock = System.Windows.Forms.DockStyle.Right
        Me.PanneauIllustration.Location = New System.Drawing.Point(411, 39)
        Me.PanneauIllustration.Name = "PanneauIllustration"
        Me.PanneauIllustration.Size = New System.Drawing.Size(213, 441)
        Me.PanneauIllustration.TabIndex = 88
        Me.PanneauIllustration.Visible = False
        '
        'BtnRetourPhase
        '
        Me.BtnRetourPhase.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnRetourPhase.Location = New System.Drawing.Point(8, 367)
        Me.BtnRetourPhase.Name = "BtnRetourPhase"
        Me.BtnRetourPhase.Size = New System.Drawing.Size(198, 23)
        Me.BtnRetourPhase.TabIndex = 5
        Me.BtnRetourPhase.Text = "Retour contrat de phase"
        Me.BtnRetourPhase.UseVisualStyleBackColor = True
        '
        'BtnExportImageToCP
        '
        Me.BtnExportImageToCP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnExportImageToCP.Image = CType(resources.GetObject("BtnExportImageToCP.Image"), System.Drawing.Image)
        Me.BtnExportImageToCP.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnExportImageToCP.Location = New System.Drawing.Point(8, 291)
        Me.BtnExportImageToCP.Name = "BtnExportImageToCP"
        Me.BtnExportImageToCP.Size = New System.Drawing.Size(198, 73)
        Me.BtnExportImageToCP.TabIndex = 4
        Me.BtnExportImageToCP.Text = "Valider cette illustration pour le contrat de phase"
        Me.BtnExportImageToCP.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnExportImageToCP.UseVisualStyleBackColor = True
        '
        'BtnExportImage
        '
        Me.BtnExportImage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnExportImage.Image = CType(resources.GetObject("BtnExportImage.Image"), System.Drawing.Image)
        Me.BtnExportImage.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnExportImage.Location = New System.Drawing.Point(8, 394)
        Me.BtnExportImage.Name = "BtnExportImage"
        Me.BtnExportImage.Size = New System.Drawing.Size(198, 40)
        Me.BtnExportImage.TabIndex = 3
        Me.BtnExportImage.Text = "Exporter dans une image"
        Me.BtnExportImage.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnExportImage.UseVisualStyleBackColor = True
        '
        'PanelDataImages
        '
        Me.PanelDataImages.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelDataImages.AutoScroll = True
        Me.PanelDataImages.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelDataImages.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelDataImages.Location = New System.Drawing.Point(8, 57)
        Me.PanelDataImages.Name = "PanelDataImages"
        Me.PanelDataImages.Size = New System.Drawing.Size(198, 228)
        Me.PanelDataImages.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Bibliothèques :"
        '
        'ListBibliotheque
        '
        Me.ListBibliotheque.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListBibliotheque.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ListBibliotheque.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ListBibliotheque.FormattingEnabled = True
        Me.ListBibliotheque.Location = New System.Drawing.Point(8, 30)
        Me.ListBibliotheque.Name = "ListBibliotheque"
        Me.ListBibliotheque.Size = New System.Drawing.Size(198, 21)
        Me.ListBibliotheque.TabIndex = 0
        '
        'ToolStripFiltres
        '
        Me.ToolStripFiltres.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStripFiltres.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FiltreLigne, Me.FiltreCercle, Me.FiltreArc, Me.FiltreCentreLigne, Me.FiltreExtremeLigne, Me.FiltreCardiLigne, Me.FiltreCentreCercle, Me.FiltreCardiCercle, Me.FiltreExtremeArc, Me.FiltreCentreArc})
        Me.ToolStripFiltres.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ToolStripFiltres.Location = New System.Drawing.Point(70, 300)
        Me.ToolStripFiltres.Name = "ToolStripFiltres"
        Me.ToolStripFiltres.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.ToolStripFiltres.Size = New System.Drawing.Size(312, 27)
        Me.ToolStripFiltres.TabIndex = 90
        Me.ToolStripFiltres.Text = "ToolStrip6"
        '
        'FiltreLigne
        '
        Me.FiltreLigne.Checked = True
        Me.FiltreLigne.CheckOnClick = True
        Me.FiltreLigne.CheckState = System.Windows.Forms.CheckState.Checked
        Me.FiltreLigne.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FiltreLigne.Image = CType(resources.GetObject("FiltreLigne.Image"), System.Drawing.Image)
        Me.FiltreLigne.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.FiltreLigne.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.FiltreLigne.Margin = New System.Windows.Forms.Padding(0, 1, 2, 2)
        Me.FiltreLigne.Name = "FiltreLigne"
        Me.FiltreLigne.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.FiltreLigne.Size = New System.Drawing.Size(28, 24)
        Me.FiltreLigne.Text = "Selection Ligne"
        '
        'FiltreCercle
        '
        Me.FiltreCercle.Checked = True
        Me.FiltreCercle.CheckOnClick = True
        Me.FiltreCercle.CheckState = System.Windows.Forms.CheckState.Checked
        Me.FiltreCercle.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FiltreCercle.Image = CType(resources.GetObject("FiltreCercle.Image"), System.Drawing.Image)
        Me.FiltreCercle.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.FiltreCercle.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.FiltreCercle.Margin = New System.Windows.Forms.Padding(0, 1, 2, 2)
        Me.FiltreCercle.Name = "FiltreCercle"
        Me.FiltreCercle.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.FiltreCercle.Size = New System.Drawing.Size(28, 24)
        Me.FiltreCercle.Text = "Selection cercle"
        '
        'FiltreArc
        '
        Me.FiltreArc.Checked = True
        Me.FiltreArc.CheckOnClick = True
        Me.FiltreArc.CheckState = System.Windows.Forms.CheckState.Checked
        Me.FiltreArc.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FiltreArc.Image = CType(resources.GetObject("FiltreArc.Image"), System.Drawing.Image)
        Me.FiltreArc.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.FiltreArc.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.FiltreArc.Margin = New System.Windows.Forms.Padding(0, 1, 2, 2)
        Me.FiltreArc.Name = "FiltreArc"
        Me.FiltreArc.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.FiltreArc.Size = New System.Drawing.Size(28, 24)
        Me.FiltreArc.Text = "Selection Arc"
        '
        'FiltreCentreLigne
        '
        Me.FiltreCentreLigne.Checked = True
        Me.FiltreCentreLigne.CheckOnClick = True
        Me.FiltreCentreLigne.CheckState = System.Windows.Forms.CheckState.Checked
        Me.FiltreCentreLigne.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FiltreCentreLigne.Image = CType(resources.GetObject("FiltreCentreLigne.Image"), System.Drawing.Image)
        Me.FiltreCentreLigne.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.FiltreCentreLigne.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.FiltreCentreLigne.Margin = New System.Windows.Forms.Padding(0, 1, 2, 2)
        Me.FiltreCentreLigne.Name = "FiltreCentreLigne"
        Me.FiltreCentreLigne.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.FiltreCentreLigne.Size = New System.Drawing.Size(28, 24)
        Me.FiltreCentreLigne.Text = "Filtre centre ligne"
        '
        'FiltreExtremeLigne
        '
        Me.FiltreExtremeLigne.Checked = True
        Me.FiltreExtremeLigne.CheckOnClick = True
        Me.FiltreExtremeLigne.CheckState = System.Windows.Forms.CheckState.Checked
        Me.FiltreExtremeLigne.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FiltreExtremeLigne.Image = CType(resources.GetObject("FiltreExtremeLigne.Image"), System.Drawing.Image)
        Me.FiltreExtremeLigne.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.FiltreExtremeLigne.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.FiltreExtremeLigne.Margin = New System.Windows.Forms.Padding(0, 1, 2, 2)
        Me.FiltreExtremeLigne.Name = "FiltreExtremeLigne"
        Me.FiltreExtremeLigne.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.FiltreExtremeLigne.Size = New System.Drawing.Size(28, 24)
        Me.FiltreExtremeLigne.Text = "Filtre extremitées ligne"
        '
        'FiltreCardiLigne
        '
        Me.FiltreCardiLigne.Checked = True
        Me.FiltreCardiLigne.CheckOnClick = True
        Me.FiltreCardiLigne.CheckState = System.Windows.Forms.CheckState.Checked
        Me.FiltreCardiLigne.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FiltreCardiLigne.Image = CType(resources.GetObject("FiltreCardiLigne.Image"), System.Drawing.Image)
        Me.FiltreCardiLigne.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.FiltreCardiLigne.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.FiltreCardiLigne.Margin = New System.Windows.Forms.Padding(0, 1, 2, 2)
        Me.FiltreCardiLigne.Name = "FiltreCardiLigne"
        Me.FiltreCardiLigne.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.FiltreCardiLigne.Size = New System.Drawing.Size(28, 24)
        Me.FiltreCardiLigne.Text = "Filtre quart ligne"
        '
        'FiltreCentreCercle
        '
        Me.FiltreCentreCercle.Checked = True
        Me.FiltreCentreCercle.CheckOnClick = True
        Me.FiltreCentreCercle.CheckState = System.Windows.Forms.CheckState.Checked
        Me.FiltreCentreCercle.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FiltreCentreCercle.Image = CType(resources.GetObject("FiltreCentreCercle.Image"), System.Drawing.Image)
        Me.FiltreCentreCercle.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.FiltreCentreCercle.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.FiltreCentreCercle.Margin = New System.Windows.Forms.Padding(0, 1, 2, 2)
        Me.FiltreCentreCercle.Name = "FiltreCentreCercle"
        Me.FiltreCentreCercle.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.FiltreCentreCercle.Size = New System.Drawing.Size(28, 24)
        Me.FiltreCentreCercle.Text = "Filtre centre cercle"
        '
        'FiltreCardiCercle
        '
        Me.FiltreCardiCercle.Checked = True
        Me.FiltreCardiCercle.CheckOnClick = True
        Me.FiltreCardiCercle.CheckState = System.Windows.Forms.CheckState.Checked
        Me.FiltreCardiCercle.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FiltreCardiCercle.Image = CType(resources.GetObject("FiltreCardiCercle.Image"), System.Drawing.Image)
        Me.FiltreCardiCercle.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.FiltreCardiCercle.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.FiltreCardiCercle.Margin = New System.Windows.Forms.Padding(0, 1, 2, 2)
        Me.FiltreCardiCercle.Name = "FiltreCardiCercle"
        Me.FiltreCardiCercle.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.FiltreCardiCercle.Size = New System.Drawing.Size(28, 24)
        Me.FiltreCardiCercle.Text = "Filtre points cardinaux cercle"
        '
        'FiltreExtremeArc
        '
        Me.FiltreExtremeArc.Checked = True
        Me.FiltreExtremeArc.CheckOnClick = True
        Me.FiltreExtremeArc.CheckState = System.Windows.Forms.CheckState.Checked
        Me.FiltreExtremeArc.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FiltreExtremeArc.Image = CType(resources.GetObject("FiltreExtremeArc.Image"), System.Drawing.Image)
        Me.FiltreExtremeArc.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.FiltreExtremeArc.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.FiltreExtremeArc.Margin = New System.Windows.Forms.Padding(0, 1, 2, 2)
        Me.FiltreExtremeArc.Name = "FiltreExtremeArc"
        Me.FiltreExtremeArc.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.FiltreExtremeArc.Size = New System.Drawing.Size(28, 24)
        Me.FiltreExtremeArc.Text = "Filtre extremités arc de cercle"
        '
        'FiltreCentreArc
        '
        Me.FiltreCentreArc.Checked = True
        Me.FiltreCentreArc.CheckOnClick = True
        Me.FiltreCentreArc.CheckState = System.Windows.Forms.CheckState.Checked
        Me.FiltreCentreArc.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FiltreCentreArc.Image = CType(resources.GetObject("FiltreCentreArc.Image"), System.Drawing.Image)
        Me.FiltreCentreArc.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.FiltreCentreArc.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.FiltreCentreArc.Margin = New System.Windows.Forms.Padding(0, 1, 2, 2)
        Me.FiltreCentreArc.Name = "FiltreCentreArc"
        Me.FiltreCentreArc.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.FiltreCentreArc.Size = New System.Drawing.Size(28, 24)
        Me.FiltreCentreArc.Text = "Filtre centre arc de cercle"
        '
        'ToolFonctionsDessin
        '
        Me.ToolFonctionsDessin.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolFonctionsDessin.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolToile, Me.ToolPercageReseaux, Me.ToolOblong})
        Me.ToolFonctionsDessin.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ToolFonctionsDessin.Location = New System.Drawing.Point(70, 238)
        Me.ToolFonctionsDessin.Name = "ToolFonctionsDessin"
        Me.ToolFonctionsDessin.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.ToolFonctionsDessin.Size = New System.Drawing.Size(84, 27)
        Me.ToolFonctionsDessin.TabIndex = 92
        Me.ToolFonctionsDessin.Text = "ToolStrip6"
        '
        'ToolToile
        '
        Me.ToolToile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolToile.Image = CType(resources.GetObject("ToolToile.Image"), System.Drawing.Image)
        Me.ToolToile.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolToile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolToile.Name = "ToolToile"
        Me.ToolToile.Size = New System.Drawing.Size(24, 24)
        Me.ToolToile.Text = "Toile triangulaire"
        '
        'ToolPercageReseaux
        '
        Me.ToolPercageReseaux.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolPercageReseaux.Image = CType(resources.GetObject("ToolPercageReseaux.Image"), System.Drawing.Image)
        Me.ToolPercageReseaux.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolPercageReseaux.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolPercageReseaux.Name = "ToolPercageReseaux"
        Me.ToolPercageReseaux.Size = New System.Drawing.Size(24, 24)
        Me.ToolPercageReseaux.Text = "Percage en réseau"
        '
        'ToolOblong
        '
        Me.ToolOblong.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolOblong.Image = CType(resources.GetObject("ToolOblong.Image"), System.Drawing.Image)
        Me.ToolOblong.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolOblong.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolOblong.Name = "ToolOblong"
        Me.ToolOblong.Size = New System.Drawing.Size(24, 24)
        Me.ToolOblong.Text = "Trou oblong"
        '
        'TimerLittleRefresh
        '
        Me.TimerLittleRefresh.Enabled = True
        Me.TimerLittleRefresh.Interval = 1000
        '
        'FormPrincipale
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(854, 532)
        Me.Controls.Add(Me.ToolFonctionsDessin)
        Me.Controls.Add(Me.ToolStripFiltres)
        Me.Controls.Add(Me.PanneauIllustration)
        Me.Controls.Add(Me.toolbiblio)
        Me.Controls.Add(Me.toolarcs)
        Me.Controls.Add(Me.toolarcs2)
        Me.Controls.Add(Me.Panelcnc)
        Me.Controls.Add(Me.ToolStrip3)
        Me.Controls.Add(Me.ToolStrip2)
        Me.Controls.Add(Me.Toolcalque)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.Noteinfo)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.Menu = Me.MainMenu1
        Me.Name = "FormPrincipale"
        Me.Text = "LANROVEL FAO"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.ToolStrip3.ResumeLayout(False)
        Me.ToolStrip3.PerformLayout()
        Me.Panelcnc.ResumeLayout(False)
        Me.Panelcnc.PerformLayout()
        Me.ToolStrip5.ResumeLayout(False)
        Me.ToolStrip5.PerformLayout()
        Me.ToolStrip4.ResumeLayout(False)
        Me.ToolStrip4.PerformLayout()
        Me.PanneauIllustration.ResumeLayout(False)
        Me.PanneauIllustration.PerformLayout()
        Me.ToolStripFiltres.ResumeLayout(False)
        Me.ToolStripFiltres.PerformLayout()
        Me.ToolFonctionsDessin.ResumeLayout(False)
        Me.ToolFonctionsDessin.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
