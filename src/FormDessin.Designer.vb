Partial Class FormDessin
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormDessin))
        Me.MenuItem23 = New System.Windows.Forms.MenuItem()
        Me.MenuItem25 = New System.Windows.Forms.MenuItem()
        Me.MenuItem24 = New System.Windows.Forms.MenuItem()
        Me.MenuItem26 = New System.Windows.Forms.MenuItem()
        Me.PAN_OBLONG = New System.Windows.Forms.Panel()
        Me.tool_86_Rayon_Oblong = New System.Windows.Forms.NumericUpDown()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.tool_86_Rayon = New System.Windows.Forms.NumericUpDown()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Tool86_Valid = New System.Windows.Forms.Button()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Close_PAN_OBLONG = New System.Windows.Forms.Button()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.MenuItem22 = New System.Windows.Forms.MenuItem()
        Me.PAN_PERCAGE_RESEAU = New System.Windows.Forms.Panel()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.tool85_Rayon = New System.Windows.Forms.NumericUpDown()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.tool85_NBelements = New System.Windows.Forms.NumericUpDown()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Tool85_Valid = New System.Windows.Forms.Button()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Close_PAN_PERCAGE_RESEAU = New System.Windows.Forms.Button()
        Me.MenuItem21 = New System.Windows.Forms.MenuItem()
        Me.EditObjet = New System.Windows.Forms.Panel()
        Me.BtnDuplique = New System.Windows.Forms.Button()
        Me.EditApplique = New System.Windows.Forms.Button()
        Me.ID_EDIT = New System.Windows.Forms.Label()
        Me.EditObjetLabel = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.MenuItem11 = New System.Windows.Forms.MenuItem()
        Me.MenuItem12 = New System.Windows.Forms.MenuItem()
        Me.MenuItem13 = New System.Windows.Forms.MenuItem()
        Me.MenuItem14 = New System.Windows.Forms.MenuItem()
        Me.MenuItem15 = New System.Windows.Forms.MenuItem()
        Me.MenuItem16 = New System.Windows.Forms.MenuItem()
        Me.MenuItem17 = New System.Windows.Forms.MenuItem()
        Me.MenuItem18 = New System.Windows.Forms.MenuItem()
        Me.MenuItem19 = New System.Windows.Forms.MenuItem()
        Me.MenuItem20 = New System.Windows.Forms.MenuItem()
        Me.ButtonCancel11 = New System.Windows.Forms.Button()
        Me.ButtonValid12 = New System.Windows.Forms.Button()
        Me.MenuItem27 = New System.Windows.Forms.MenuItem()
        Me.contextevis = New System.Windows.Forms.ContextMenu()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Numericvaleur = New System.Windows.Forms.NumericUpDown()
        Me.Context_Ctexte = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.Ctexte_Supp = New System.Windows.Forms.ToolStripMenuItem()
        Me.accrotempo = New System.Windows.Forms.PictureBox()
        Me.Valeurbox = New System.Windows.Forms.Panel()
        Me.TimerLatence = New System.Windows.Forms.Timer(Me.components)
        Me.NTexteTaille = New System.Windows.Forms.NumericUpDown()
        Me.Close_PAN_TEXTE = New System.Windows.Forms.Button()
        Me.IllustrMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SupprimerCetElement = New System.Windows.Forms.ToolStripMenuItem()
        Me.PAN_TEXTE = New System.Windows.Forms.Panel()
        Me.CTexteAlign = New System.Windows.Forms.ComboBox()
        Me.LTexteAlign = New System.Windows.Forms.Label()
        Me.NTexteAngle = New System.Windows.Forms.NumericUpDown()
        Me.LTexteValue = New System.Windows.Forms.Label()
        Me.TTexteValue = New System.Windows.Forms.TextBox()
        Me.LTexteAngle = New System.Windows.Forms.Label()
        Me.LTexteTaille = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.BtnValid10 = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.taille = New System.Windows.Forms.Label()
        Me.ButtonCancel9 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.BtnCongeValid = New System.Windows.Forms.Button()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.VALC = New System.Windows.Forms.NumericUpDown()
        Me.titrevaleur = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.Fontselect = New System.Windows.Forms.FontDialog()
        Me.anotation = New System.Windows.Forms.Panel()
        Me.fonctionscontextuelle = New System.Windows.Forms.ContextMenu()
        Me.MenuItem10 = New System.Windows.Forms.MenuItem()
        Me.MenuItem9 = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.propent = New System.Windows.Forms.MenuItem()
        Me.MenuItem5 = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.MenuItem4 = New System.Windows.Forms.MenuItem()
        Me.projoption = New System.Windows.Forms.MenuItem()
        Me.Increment1degres = New System.Windows.Forms.MenuItem()
        Me.Annotation = New System.Windows.Forms.Label()
        Me.curseurs = New System.Windows.Forms.ImageList(Me.components)
        Me.TextBoxCommand = New System.Windows.Forms.TextBox()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.accrocherond = New System.Windows.Forms.PictureBox()
        Me.origine = New System.Windows.Forms.PictureBox()
        Me.Valeurspanel = New System.Windows.Forms.Panel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.MenuItem7 = New System.Windows.Forms.MenuItem()
        Me.Nle = New System.Windows.Forms.NumericUpDown()
        Me.MenuItem8 = New System.Windows.Forms.MenuItem()
        Me.MenuItem6 = New System.Windows.Forms.MenuItem()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.MenuItem28 = New System.Windows.Forms.MenuItem()
        Me.ModeDiametre2fois = New System.Windows.Forms.MenuItem()
        Me.ModeDiametre = New System.Windows.Forms.MenuItem()
        Me.HScrollBar1 = New System.Windows.Forms.HScrollBar()
        Me.Panelchangecotation = New System.Windows.Forms.Panel()
        Me.Textcota = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.VScrollBar1 = New System.Windows.Forms.VScrollBar()
        Me.Contextcotation = New System.Windows.Forms.ContextMenu()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.EYR = New System.Windows.Forms.NumericUpDown()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.EXR = New System.Windows.Forms.NumericUpDown()
        Me.Previewdessin = New System.Windows.Forms.PrintPreviewDialog()
        Me.Dessin_imprime = New System.Drawing.Printing.PrintDocument()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Nyr = New System.Windows.Forms.NumericUpDown()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.RectPanel = New System.Windows.Forms.Panel()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Nxr = New System.Windows.Forms.NumericUpDown()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.RPanel = New System.Windows.Forms.Panel()
        Me.AP = New System.Windows.Forms.NumericUpDown()
        Me.Dessin_image = New System.Windows.Forms.PictureBox()
        Me.PanelImage = New System.Windows.Forms.Panel()
        Me.CheckOpac50 = New System.Windows.Forms.CheckBox()
        Me.CheckImageVisible = New System.Windows.Forms.CheckBox()
        Me.DeleteImageFond = New System.Windows.Forms.Button()
        Me.ImageLabel = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.TrackBarZoomImage = New System.Windows.Forms.TrackBar()
        Me.PAN_OBLONG.SuspendLayout()
        CType(Me.tool_86_Rayon_Oblong, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tool_86_Rayon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PAN_PERCAGE_RESEAU.SuspendLayout()
        CType(Me.tool85_Rayon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tool85_NBelements, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.EditObjet.SuspendLayout()
        CType(Me.Numericvaleur, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Context_Ctexte.SuspendLayout()
        CType(Me.accrotempo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Valeurbox.SuspendLayout()
        CType(Me.NTexteTaille, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.IllustrMenu.SuspendLayout()
        Me.PAN_TEXTE.SuspendLayout()
        CType(Me.NTexteAngle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VALC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.anotation.SuspendLayout()
        CType(Me.accrocherond, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.origine, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Valeurspanel.SuspendLayout()
        CType(Me.Nle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panelchangecotation.SuspendLayout()
        CType(Me.EYR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EXR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Nyr, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RectPanel.SuspendLayout()
        CType(Me.Nxr, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RPanel.SuspendLayout()
        CType(Me.AP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Dessin_image, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelImage.SuspendLayout()
        CType(Me.TrackBarZoomImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuItem23
        '
        Me.MenuItem23.Index = 11
        Me.MenuItem23.Text = "M22"
        '
        'MenuItem25
        '
        Me.MenuItem25.Index = 13
        Me.MenuItem25.Text = "M27"
        '
        'MenuItem24
        '
        Me.MenuItem24.Index = 12
        Me.MenuItem24.Text = "M24"
        '
        'MenuItem26
        '
        Me.MenuItem26.Index = 14
        Me.MenuItem26.Text = "M30"
        '
        'PAN_OBLONG
        '
        Me.PAN_OBLONG.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PAN_OBLONG.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PAN_OBLONG.Controls.Add(Me.tool_86_Rayon_Oblong)
        Me.PAN_OBLONG.Controls.Add(Me.Label40)
        Me.PAN_OBLONG.Controls.Add(Me.tool_86_Rayon)
        Me.PAN_OBLONG.Controls.Add(Me.Label41)
        Me.PAN_OBLONG.Controls.Add(Me.Label43)
        Me.PAN_OBLONG.Controls.Add(Me.Tool86_Valid)
        Me.PAN_OBLONG.Controls.Add(Me.Label44)
        Me.PAN_OBLONG.Controls.Add(Me.Close_PAN_OBLONG)
        Me.PAN_OBLONG.Controls.Add(Me.Label42)
        Me.PAN_OBLONG.Location = New System.Drawing.Point(8, 408)
        Me.PAN_OBLONG.Name = "PAN_OBLONG"
        Me.PAN_OBLONG.Size = New System.Drawing.Size(773, 70)
        Me.PAN_OBLONG.TabIndex = 58
        Me.PAN_OBLONG.Visible = False
        '
        'tool_86_Rayon_Oblong
        '
        Me.tool_86_Rayon_Oblong.DecimalPlaces = 3
        Me.tool_86_Rayon_Oblong.Location = New System.Drawing.Point(674, 28)
        Me.tool_86_Rayon_Oblong.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.tool_86_Rayon_Oblong.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.tool_86_Rayon_Oblong.Name = "tool_86_Rayon_Oblong"
        Me.tool_86_Rayon_Oblong.Size = New System.Drawing.Size(56, 20)
        Me.tool_86_Rayon_Oblong.TabIndex = 20
        Me.tool_86_Rayon_Oblong.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.tool_86_Rayon_Oblong.Value = New Decimal(New Integer() {8, 0, 0, 0})
        '
        'Label40
        '
        Me.Label40.ForeColor = System.Drawing.Color.White
        Me.Label40.Location = New System.Drawing.Point(599, 2)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(53, 16)
        Me.Label40.TabIndex = 18
        Me.Label40.Text = "Rayon"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tool_86_Rayon
        '
        Me.tool_86_Rayon.DecimalPlaces = 3
        Me.tool_86_Rayon.Location = New System.Drawing.Point(605, 28)
        Me.tool_86_Rayon.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.tool_86_Rayon.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.tool_86_Rayon.Name = "tool_86_Rayon"
        Me.tool_86_Rayon.Size = New System.Drawing.Size(56, 20)
        Me.tool_86_Rayon.TabIndex = 17
        Me.tool_86_Rayon.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.tool_86_Rayon.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'Label41
        '
        Me.Label41.ForeColor = System.Drawing.Color.White
        Me.Label41.Location = New System.Drawing.Point(519, 2)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(44, 14)
        Me.Label41.TabIndex = 16
        Me.Label41.Text = "Centre"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label43
        '
        Me.Label43.ForeColor = System.Drawing.Color.White
        Me.Label43.Location = New System.Drawing.Point(316, 2)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(115, 14)
        Me.Label43.TabIndex = 12
        Me.Label43.Text = "Angle total"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Tool86_Valid
        '
        Me.Tool86_Valid.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Tool86_Valid.BackColor = System.Drawing.Color.Black
        Me.Tool86_Valid.Image = CType(resources.GetObject("Tool86_Valid.Image"), System.Drawing.Image)
        Me.Tool86_Valid.Location = New System.Drawing.Point(745, 28)
        Me.Tool86_Valid.Name = "Tool86_Valid"
        Me.Tool86_Valid.Size = New System.Drawing.Size(21, 21)
        Me.Tool86_Valid.TabIndex = 11
        Me.Tool86_Valid.UseVisualStyleBackColor = False
        '
        'Label44
        '
        Me.Label44.ForeColor = System.Drawing.Color.White
        Me.Label44.Location = New System.Drawing.Point(52, 2)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(128, 14)
        Me.Label44.TabIndex = 10
        Me.Label44.Text = "Angle de départ"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Close_PAN_OBLONG
        '
        Me.Close_PAN_OBLONG.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Close_PAN_OBLONG.BackColor = System.Drawing.Color.Black
        Me.Close_PAN_OBLONG.ForeColor = System.Drawing.Color.Black
        Me.Close_PAN_OBLONG.Image = CType(resources.GetObject("Close_PAN_OBLONG.Image"), System.Drawing.Image)
        Me.Close_PAN_OBLONG.Location = New System.Drawing.Point(745, 5)
        Me.Close_PAN_OBLONG.Name = "Close_PAN_OBLONG"
        Me.Close_PAN_OBLONG.Size = New System.Drawing.Size(21, 21)
        Me.Close_PAN_OBLONG.TabIndex = 2
        Me.Close_PAN_OBLONG.UseVisualStyleBackColor = False
        '
        'Label42
        '
        Me.Label42.ForeColor = System.Drawing.Color.White
        Me.Label42.Location = New System.Drawing.Point(661, 1)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(82, 16)
        Me.Label42.TabIndex = 19
        Me.Label42.Text = "Rayon oblong"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MenuItem22
        '
        Me.MenuItem22.Index = 10
        Me.MenuItem22.Text = "M20"
        '
        'PAN_PERCAGE_RESEAU
        '
        Me.PAN_PERCAGE_RESEAU.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PAN_PERCAGE_RESEAU.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PAN_PERCAGE_RESEAU.Controls.Add(Me.Label39)
        Me.PAN_PERCAGE_RESEAU.Controls.Add(Me.tool85_Rayon)
        Me.PAN_PERCAGE_RESEAU.Controls.Add(Me.Label38)
        Me.PAN_PERCAGE_RESEAU.Controls.Add(Me.tool85_NBelements)
        Me.PAN_PERCAGE_RESEAU.Controls.Add(Me.Label37)
        Me.PAN_PERCAGE_RESEAU.Controls.Add(Me.Label36)
        Me.PAN_PERCAGE_RESEAU.Controls.Add(Me.Tool85_Valid)
        Me.PAN_PERCAGE_RESEAU.Controls.Add(Me.Label35)
        Me.PAN_PERCAGE_RESEAU.Controls.Add(Me.Close_PAN_PERCAGE_RESEAU)
        Me.PAN_PERCAGE_RESEAU.Location = New System.Drawing.Point(26, 337)
        Me.PAN_PERCAGE_RESEAU.Name = "PAN_PERCAGE_RESEAU"
        Me.PAN_PERCAGE_RESEAU.Size = New System.Drawing.Size(738, 70)
        Me.PAN_PERCAGE_RESEAU.TabIndex = 57
        Me.PAN_PERCAGE_RESEAU.Visible = False
        '
        'Label39
        '
        Me.Label39.ForeColor = System.Drawing.Color.White
        Me.Label39.Location = New System.Drawing.Point(650, 0)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(46, 16)
        Me.Label39.TabIndex = 18
        Me.Label39.Text = "Rayon"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tool85_Rayon
        '
        Me.tool85_Rayon.DecimalPlaces = 3
        Me.tool85_Rayon.Location = New System.Drawing.Point(643, 26)
        Me.tool85_Rayon.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.tool85_Rayon.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.tool85_Rayon.Name = "tool85_Rayon"
        Me.tool85_Rayon.Size = New System.Drawing.Size(66, 20)
        Me.tool85_Rayon.TabIndex = 17
        Me.tool85_Rayon.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.tool85_Rayon.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'Label38
        '
        Me.Label38.ForeColor = System.Drawing.Color.White
        Me.Label38.Location = New System.Drawing.Point(520, 0)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(44, 14)
        Me.Label38.TabIndex = 16
        Me.Label38.Text = "Centre"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tool85_NBelements
        '
        Me.tool85_NBelements.Location = New System.Drawing.Point(593, 26)
        Me.tool85_NBelements.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.tool85_NBelements.Name = "tool85_NBelements"
        Me.tool85_NBelements.Size = New System.Drawing.Size(47, 20)
        Me.tool85_NBelements.TabIndex = 15
        Me.tool85_NBelements.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.tool85_NBelements.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'Label37
        '
        Me.Label37.ForeColor = System.Drawing.Color.White
        Me.Label37.Location = New System.Drawing.Point(600, 0)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(33, 16)
        Me.Label37.TabIndex = 13
        Me.Label37.Text = "Nbr"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label36
        '
        Me.Label36.ForeColor = System.Drawing.Color.White
        Me.Label36.Location = New System.Drawing.Point(317, 0)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(115, 14)
        Me.Label36.TabIndex = 12
        Me.Label36.Text = "Angle total"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Tool85_Valid
        '
        Me.Tool85_Valid.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Tool85_Valid.BackColor = System.Drawing.Color.Black
        Me.Tool85_Valid.Image = CType(resources.GetObject("Tool85_Valid.Image"), System.Drawing.Image)
        Me.Tool85_Valid.Location = New System.Drawing.Point(711, 27)
        Me.Tool85_Valid.Name = "Tool85_Valid"
        Me.Tool85_Valid.Size = New System.Drawing.Size(21, 21)
        Me.Tool85_Valid.TabIndex = 11
        Me.Tool85_Valid.UseVisualStyleBackColor = False
        '
        'Label35
        '
        Me.Label35.ForeColor = System.Drawing.Color.White
        Me.Label35.Location = New System.Drawing.Point(65, 0)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(115, 14)
        Me.Label35.TabIndex = 10
        Me.Label35.Text = "Angle de départ"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Close_PAN_PERCAGE_RESEAU
        '
        Me.Close_PAN_PERCAGE_RESEAU.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Close_PAN_PERCAGE_RESEAU.BackColor = System.Drawing.Color.Black
        Me.Close_PAN_PERCAGE_RESEAU.ForeColor = System.Drawing.Color.Black
        Me.Close_PAN_PERCAGE_RESEAU.Image = CType(resources.GetObject("Close_PAN_PERCAGE_RESEAU.Image"), System.Drawing.Image)
        Me.Close_PAN_PERCAGE_RESEAU.Location = New System.Drawing.Point(711, 0)
        Me.Close_PAN_PERCAGE_RESEAU.Name = "Close_PAN_PERCAGE_RESEAU"
        Me.Close_PAN_PERCAGE_RESEAU.Size = New System.Drawing.Size(21, 21)
        Me.Close_PAN_PERCAGE_RESEAU.TabIndex = 2
        Me.Close_PAN_PERCAGE_RESEAU.UseVisualStyleBackColor = False
        '
        'MenuItem21
        '
        Me.MenuItem21.Index = 9
        Me.MenuItem21.Text = "M18"
        '
        'EditObjet
        '
        Me.EditObjet.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EditObjet.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EditObjet.Controls.Add(Me.BtnDuplique)
        Me.EditObjet.Controls.Add(Me.EditApplique)
        Me.EditObjet.Controls.Add(Me.ID_EDIT)
        Me.EditObjet.Controls.Add(Me.EditObjetLabel)
        Me.EditObjet.Location = New System.Drawing.Point(433, 109)
        Me.EditObjet.Name = "EditObjet"
        Me.EditObjet.Size = New System.Drawing.Size(268, 305)
        Me.EditObjet.TabIndex = 55
        Me.EditObjet.Visible = False
        '
        'BtnDuplique
        '
        Me.BtnDuplique.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnDuplique.Location = New System.Drawing.Point(4, 277)
        Me.BtnDuplique.Name = "BtnDuplique"
        Me.BtnDuplique.Size = New System.Drawing.Size(151, 23)
        Me.BtnDuplique.TabIndex = 8
        Me.BtnDuplique.Text = "Dupliquer et appliquer"
        Me.BtnDuplique.UseVisualStyleBackColor = True
        '
        'EditApplique
        '
        Me.EditApplique.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EditApplique.Location = New System.Drawing.Point(160, 277)
        Me.EditApplique.Name = "EditApplique"
        Me.EditApplique.Size = New System.Drawing.Size(103, 23)
        Me.EditApplique.TabIndex = 7
        Me.EditApplique.Text = "Appliquer"
        Me.EditApplique.UseVisualStyleBackColor = True
        '
        'ID_EDIT
        '
        Me.ID_EDIT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ID_EDIT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ID_EDIT.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ID_EDIT.Location = New System.Drawing.Point(194, 3)
        Me.ID_EDIT.Name = "ID_EDIT"
        Me.ID_EDIT.Size = New System.Drawing.Size(64, 21)
        Me.ID_EDIT.TabIndex = 6
        Me.ID_EDIT.Text = "ID"
        Me.ID_EDIT.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'EditObjetLabel
        '
        Me.EditObjetLabel.BackColor = System.Drawing.Color.LightSteelBlue
        Me.EditObjetLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EditObjetLabel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.EditObjetLabel.Location = New System.Drawing.Point(3, 3)
        Me.EditObjetLabel.Name = "EditObjetLabel"
        Me.EditObjetLabel.Size = New System.Drawing.Size(185, 21)
        Me.EditObjetLabel.TabIndex = 4
        Me.EditObjetLabel.Text = "Edition de l'objet"
        Me.EditObjetLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label26
        '
        Me.Label26.ForeColor = System.Drawing.Color.White
        Me.Label26.Location = New System.Drawing.Point(0, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(94, 16)
        Me.Label26.TabIndex = 2
        Me.Label26.Text = "Valeur"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 1
        Me.MenuItem11.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem12, Me.MenuItem13, Me.MenuItem14, Me.MenuItem15, Me.MenuItem16, Me.MenuItem17, Me.MenuItem18, Me.MenuItem19, Me.MenuItem20, Me.MenuItem21, Me.MenuItem22, Me.MenuItem23, Me.MenuItem24, Me.MenuItem25, Me.MenuItem26})
        Me.MenuItem11.Text = "Taille de la vis"
        '
        'MenuItem12
        '
        Me.MenuItem12.Index = 0
        Me.MenuItem12.Text = "M3"
        '
        'MenuItem13
        '
        Me.MenuItem13.Index = 1
        Me.MenuItem13.Text = "M4"
        '
        'MenuItem14
        '
        Me.MenuItem14.Index = 2
        Me.MenuItem14.Text = "M5"
        '
        'MenuItem15
        '
        Me.MenuItem15.Index = 3
        Me.MenuItem15.Text = "M6"
        '
        'MenuItem16
        '
        Me.MenuItem16.Index = 4
        Me.MenuItem16.Text = "M8"
        '
        'MenuItem17
        '
        Me.MenuItem17.Index = 5
        Me.MenuItem17.Text = "M10"
        '
        'MenuItem18
        '
        Me.MenuItem18.Index = 6
        Me.MenuItem18.Text = "M12"
        '
        'MenuItem19
        '
        Me.MenuItem19.Index = 7
        Me.MenuItem19.Text = "M14"
        '
        'MenuItem20
        '
        Me.MenuItem20.Index = 8
        Me.MenuItem20.Text = "M16"
        '
        'ButtonCancel11
        '
        Me.ButtonCancel11.BackColor = System.Drawing.Color.Black
        Me.ButtonCancel11.ForeColor = System.Drawing.Color.Black
        Me.ButtonCancel11.Image = CType(resources.GetObject("ButtonCancel11.Image"), System.Drawing.Image)
        Me.ButtonCancel11.Location = New System.Drawing.Point(48, 16)
        Me.ButtonCancel11.Name = "ButtonCancel11"
        Me.ButtonCancel11.Size = New System.Drawing.Size(32, 32)
        Me.ButtonCancel11.TabIndex = 1
        Me.ButtonCancel11.UseVisualStyleBackColor = False
        '
        'ButtonValid12
        '
        Me.ButtonValid12.BackColor = System.Drawing.Color.Black
        Me.ButtonValid12.Image = CType(resources.GetObject("ButtonValid12.Image"), System.Drawing.Image)
        Me.ButtonValid12.Location = New System.Drawing.Point(8, 16)
        Me.ButtonValid12.Name = "ButtonValid12"
        Me.ButtonValid12.Size = New System.Drawing.Size(32, 32)
        Me.ButtonValid12.TabIndex = 0
        Me.ButtonValid12.UseVisualStyleBackColor = False
        '
        'MenuItem27
        '
        Me.MenuItem27.Index = 0
        Me.MenuItem27.Text = "Sélectionner"
        '
        'contextevis
        '
        Me.contextevis.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem27, Me.MenuItem11})
        '
        'Label27
        '
        Me.Label27.ForeColor = System.Drawing.Color.White
        Me.Label27.Location = New System.Drawing.Point(40, 88)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(152, 152)
        Me.Label27.TabIndex = 2
        Me.Label27.Text = "Annotation"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Numericvaleur
        '
        Me.Numericvaleur.DecimalPlaces = 2
        Me.Numericvaleur.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.Numericvaleur.Location = New System.Drawing.Point(8, 56)
        Me.Numericvaleur.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.Numericvaleur.Name = "Numericvaleur"
        Me.Numericvaleur.Size = New System.Drawing.Size(72, 20)
        Me.Numericvaleur.TabIndex = 3
        Me.Numericvaleur.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Numericvaleur.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'Context_Ctexte
        '
        Me.Context_Ctexte.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Ctexte_Supp})
        Me.Context_Ctexte.Name = "Context_Ctexte"
        Me.Context_Ctexte.Size = New System.Drawing.Size(170, 26)
        '
        'Ctexte_Supp
        '
        Me.Ctexte_Supp.Name = "Ctexte_Supp"
        Me.Ctexte_Supp.Size = New System.Drawing.Size(169, 22)
        Me.Ctexte_Supp.Text = "Supprimer le texte"
        '
        'accrotempo
        '
        Me.accrotempo.BackColor = System.Drawing.Color.DarkSlateGray
        Me.accrotempo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.accrotempo.Location = New System.Drawing.Point(264, 251)
        Me.accrotempo.Name = "accrotempo"
        Me.accrotempo.Size = New System.Drawing.Size(16, 16)
        Me.accrotempo.TabIndex = 45
        Me.accrotempo.TabStop = False
        Me.accrotempo.Visible = False
        '
        'Valeurbox
        '
        Me.Valeurbox.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Valeurbox.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Valeurbox.Controls.Add(Me.Numericvaleur)
        Me.Valeurbox.Controls.Add(Me.Label26)
        Me.Valeurbox.Controls.Add(Me.ButtonCancel11)
        Me.Valeurbox.Controls.Add(Me.ButtonValid12)
        Me.Valeurbox.Controls.Add(Me.Label27)
        Me.Valeurbox.Location = New System.Drawing.Point(11, 165)
        Me.Valeurbox.Name = "Valeurbox"
        Me.Valeurbox.Size = New System.Drawing.Size(96, 88)
        Me.Valeurbox.TabIndex = 46
        Me.Valeurbox.Visible = False
        '
        'TimerLatence
        '
        Me.TimerLatence.Enabled = True
        Me.TimerLatence.Interval = 200
        '
        'NTexteTaille
        '
        Me.NTexteTaille.Location = New System.Drawing.Point(203, 17)
        Me.NTexteTaille.Maximum = New Decimal(New Integer() {150, 0, 0, 0})
        Me.NTexteTaille.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NTexteTaille.Name = "NTexteTaille"
        Me.NTexteTaille.Size = New System.Drawing.Size(82, 20)
        Me.NTexteTaille.TabIndex = 6
        Me.NTexteTaille.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NTexteTaille.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'Close_PAN_TEXTE
        '
        Me.Close_PAN_TEXTE.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Close_PAN_TEXTE.BackColor = System.Drawing.Color.Black
        Me.Close_PAN_TEXTE.ForeColor = System.Drawing.Color.Black
        Me.Close_PAN_TEXTE.Image = CType(resources.GetObject("Close_PAN_TEXTE.Image"), System.Drawing.Image)
        Me.Close_PAN_TEXTE.Location = New System.Drawing.Point(464, 3)
        Me.Close_PAN_TEXTE.Name = "Close_PAN_TEXTE"
        Me.Close_PAN_TEXTE.Size = New System.Drawing.Size(21, 21)
        Me.Close_PAN_TEXTE.TabIndex = 1
        Me.Close_PAN_TEXTE.UseVisualStyleBackColor = False
        '
        'IllustrMenu
        '
        Me.IllustrMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SupprimerCetElement})
        Me.IllustrMenu.Name = "IllustrMenu"
        Me.IllustrMenu.Size = New System.Drawing.Size(195, 26)
        '
        'SupprimerCetElement
        '
        Me.SupprimerCetElement.Name = "SupprimerCetElement"
        Me.SupprimerCetElement.Size = New System.Drawing.Size(194, 22)
        Me.SupprimerCetElement.Text = "Supprimer cet élément"
        '
        'PAN_TEXTE
        '
        Me.PAN_TEXTE.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PAN_TEXTE.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PAN_TEXTE.Controls.Add(Me.CTexteAlign)
        Me.PAN_TEXTE.Controls.Add(Me.LTexteAlign)
        Me.PAN_TEXTE.Controls.Add(Me.NTexteAngle)
        Me.PAN_TEXTE.Controls.Add(Me.LTexteValue)
        Me.PAN_TEXTE.Controls.Add(Me.TTexteValue)
        Me.PAN_TEXTE.Controls.Add(Me.LTexteAngle)
        Me.PAN_TEXTE.Controls.Add(Me.LTexteTaille)
        Me.PAN_TEXTE.Controls.Add(Me.Close_PAN_TEXTE)
        Me.PAN_TEXTE.Controls.Add(Me.NTexteTaille)
        Me.PAN_TEXTE.Location = New System.Drawing.Point(21, 273)
        Me.PAN_TEXTE.Name = "PAN_TEXTE"
        Me.PAN_TEXTE.Size = New System.Drawing.Size(493, 47)
        Me.PAN_TEXTE.TabIndex = 56
        Me.PAN_TEXTE.Visible = False
        '
        'CTexteAlign
        '
        Me.CTexteAlign.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CTexteAlign.FormattingEnabled = True
        Me.CTexteAlign.Items.AddRange(New Object() {"Centré", "Gauche", "Droite"})
        Me.CTexteAlign.Location = New System.Drawing.Point(379, 17)
        Me.CTexteAlign.Name = "CTexteAlign"
        Me.CTexteAlign.Size = New System.Drawing.Size(84, 21)
        Me.CTexteAlign.TabIndex = 14
        '
        'LTexteAlign
        '
        Me.LTexteAlign.ForeColor = System.Drawing.Color.White
        Me.LTexteAlign.Location = New System.Drawing.Point(385, 0)
        Me.LTexteAlign.Name = "LTexteAlign"
        Me.LTexteAlign.Size = New System.Drawing.Size(68, 16)
        Me.LTexteAlign.TabIndex = 13
        Me.LTexteAlign.Text = "Align"
        Me.LTexteAlign.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'NTexteAngle
        '
        Me.NTexteAngle.Increment = New Decimal(New Integer() {15, 0, 0, 0})
        Me.NTexteAngle.Location = New System.Drawing.Point(291, 17)
        Me.NTexteAngle.Maximum = New Decimal(New Integer() {720, 0, 0, 0})
        Me.NTexteAngle.Name = "NTexteAngle"
        Me.NTexteAngle.Size = New System.Drawing.Size(82, 20)
        Me.NTexteAngle.TabIndex = 12
        Me.NTexteAngle.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LTexteValue
        '
        Me.LTexteValue.ForeColor = System.Drawing.Color.White
        Me.LTexteValue.Location = New System.Drawing.Point(43, -1)
        Me.LTexteValue.Name = "LTexteValue"
        Me.LTexteValue.Size = New System.Drawing.Size(118, 16)
        Me.LTexteValue.TabIndex = 11
        Me.LTexteValue.Text = "Texte"
        Me.LTexteValue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TTexteValue
        '
        Me.TTexteValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TTexteValue.Location = New System.Drawing.Point(3, 17)
        Me.TTexteValue.Name = "TTexteValue"
        Me.TTexteValue.Size = New System.Drawing.Size(194, 20)
        Me.TTexteValue.TabIndex = 10
        Me.TTexteValue.Text = "texte"
        Me.TTexteValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LTexteAngle
        '
        Me.LTexteAngle.ForeColor = System.Drawing.Color.White
        Me.LTexteAngle.Location = New System.Drawing.Point(296, -2)
        Me.LTexteAngle.Name = "LTexteAngle"
        Me.LTexteAngle.Size = New System.Drawing.Size(68, 16)
        Me.LTexteAngle.TabIndex = 9
        Me.LTexteAngle.Text = "Angle"
        Me.LTexteAngle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LTexteTaille
        '
        Me.LTexteTaille.ForeColor = System.Drawing.Color.White
        Me.LTexteTaille.Location = New System.Drawing.Point(207, -2)
        Me.LTexteTaille.Name = "LTexteTaille"
        Me.LTexteTaille.Size = New System.Drawing.Size(68, 16)
        Me.LTexteTaille.TabIndex = 7
        Me.LTexteTaille.Text = "Taille"
        Me.LTexteTaille.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label25
        '
        Me.Label25.ForeColor = System.Drawing.Color.White
        Me.Label25.Location = New System.Drawing.Point(40, 88)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(152, 152)
        Me.Label25.TabIndex = 2
        Me.Label25.Text = "Annotation"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BtnValid10
        '
        Me.BtnValid10.BackColor = System.Drawing.Color.Black
        Me.BtnValid10.Image = CType(resources.GetObject("BtnValid10.Image"), System.Drawing.Image)
        Me.BtnValid10.Location = New System.Drawing.Point(8, 16)
        Me.BtnValid10.Name = "BtnValid10"
        Me.BtnValid10.Size = New System.Drawing.Size(32, 32)
        Me.BtnValid10.TabIndex = 0
        Me.BtnValid10.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(0, 168)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(118, 16)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Texte"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox4
        '
        Me.TextBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox4.Location = New System.Drawing.Point(0, 184)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(112, 20)
        Me.TextBox4.TabIndex = 10
        Me.TextBox4.Text = "texte"
        Me.TextBox4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(0, 128)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(118, 16)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "angle"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'taille
        '
        Me.taille.ForeColor = System.Drawing.Color.White
        Me.taille.Location = New System.Drawing.Point(0, 48)
        Me.taille.Name = "taille"
        Me.taille.Size = New System.Drawing.Size(120, 16)
        Me.taille.TabIndex = 7
        Me.taille.Text = "taille"
        Me.taille.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonCancel9
        '
        Me.ButtonCancel9.BackColor = System.Drawing.Color.Black
        Me.ButtonCancel9.ForeColor = System.Drawing.Color.Black
        Me.ButtonCancel9.Image = CType(resources.GetObject("ButtonCancel9.Image"), System.Drawing.Image)
        Me.ButtonCancel9.Location = New System.Drawing.Point(48, 16)
        Me.ButtonCancel9.Name = "ButtonCancel9"
        Me.ButtonCancel9.Size = New System.Drawing.Size(32, 32)
        Me.ButtonCancel9.TabIndex = 1
        Me.ButtonCancel9.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(-2, 88)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 16)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "police"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(0, 64)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(112, 20)
        Me.TextBox3.TabIndex = 5
        Me.TextBox3.Text = "10"
        Me.TextBox3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'BtnCongeValid
        '
        Me.BtnCongeValid.BackColor = System.Drawing.Color.Black
        Me.BtnCongeValid.Image = CType(resources.GetObject("BtnCongeValid.Image"), System.Drawing.Image)
        Me.BtnCongeValid.Location = New System.Drawing.Point(96, 3)
        Me.BtnCongeValid.Name = "BtnCongeValid"
        Me.BtnCongeValid.Size = New System.Drawing.Size(20, 21)
        Me.BtnCongeValid.TabIndex = 4
        Me.BtnCongeValid.UseVisualStyleBackColor = False
        '
        'TextBox2
        '
        Me.TextBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(0, 104)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(112, 18)
        Me.TextBox2.TabIndex = 4
        Me.TextBox2.Text = "arial black"
        Me.TextBox2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'VALC
        '
        Me.VALC.DecimalPlaces = 2
        Me.VALC.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.VALC.Location = New System.Drawing.Point(16, 19)
        Me.VALC.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.VALC.Name = "VALC"
        Me.VALC.Size = New System.Drawing.Size(72, 20)
        Me.VALC.TabIndex = 3
        Me.VALC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.VALC.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'titrevaleur
        '
        Me.titrevaleur.ForeColor = System.Drawing.Color.White
        Me.titrevaleur.Location = New System.Drawing.Point(0, 0)
        Me.titrevaleur.Name = "titrevaleur"
        Me.titrevaleur.Size = New System.Drawing.Size(94, 16)
        Me.titrevaleur.TabIndex = 2
        Me.titrevaleur.Text = "Congé"
        Me.titrevaleur.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.Black
        Me.Button3.ForeColor = System.Drawing.Color.Black
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.Location = New System.Drawing.Point(72, 16)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(32, 32)
        Me.Button3.TabIndex = 1
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.Black
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.Location = New System.Drawing.Point(16, 16)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(32, 32)
        Me.Button4.TabIndex = 0
        Me.Button4.UseVisualStyleBackColor = False
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Increment = New Decimal(New Integer() {15, 0, 0, 0})
        Me.NumericUpDown1.Location = New System.Drawing.Point(0, 144)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(112, 20)
        Me.NumericUpDown1.TabIndex = 6
        Me.NumericUpDown1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'anotation
        '
        Me.anotation.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.anotation.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.anotation.Controls.Add(Me.Label3)
        Me.anotation.Controls.Add(Me.TextBox4)
        Me.anotation.Controls.Add(Me.Label2)
        Me.anotation.Controls.Add(Me.Label1)
        Me.anotation.Controls.Add(Me.taille)
        Me.anotation.Controls.Add(Me.TextBox3)
        Me.anotation.Controls.Add(Me.TextBox2)
        Me.anotation.Controls.Add(Me.Button3)
        Me.anotation.Controls.Add(Me.Button4)
        Me.anotation.Controls.Add(Me.NumericUpDown1)
        Me.anotation.Location = New System.Drawing.Point(459, 162)
        Me.anotation.Name = "anotation"
        Me.anotation.Size = New System.Drawing.Size(120, 236)
        Me.anotation.TabIndex = 38
        Me.anotation.Visible = False
        '
        'fonctionscontextuelle
        '
        Me.fonctionscontextuelle.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem10, Me.MenuItem9, Me.MenuItem2, Me.MenuItem1, Me.propent, Me.MenuItem5, Me.MenuItem3, Me.MenuItem4, Me.projoption, Me.Increment1degres})
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 0
        Me.MenuItem10.Text = "Plus de précision"
        Me.MenuItem10.Visible = False
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 1
        Me.MenuItem9.Text = "Ok"
        Me.MenuItem9.Visible = False
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 2
        Me.MenuItem2.Text = "Sélectionner"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 3
        Me.MenuItem1.Text = "Zoom étendu"
        '
        'propent
        '
        Me.propent.Index = 4
        Me.propent.Text = "Propriétés de l'objet"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 5
        Me.MenuItem5.Text = "-"
        Me.MenuItem5.Visible = False
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 6
        Me.MenuItem3.Text = "Perpendiculaire a..."
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 7
        Me.MenuItem4.Text = "Tangent a ..."
        '
        'projoption
        '
        Me.projoption.Index = 8
        Me.projoption.Text = "Taraudage + Projection"
        Me.projoption.Visible = False
        '
        'Increment1degres
        '
        Me.Increment1degres.Index = 9
        Me.Increment1degres.Text = "Incrément 1 degré"
        '
        'Annotation
        '
        Me.Annotation.ForeColor = System.Drawing.Color.White
        Me.Annotation.Location = New System.Drawing.Point(40, 88)
        Me.Annotation.Name = "Annotation"
        Me.Annotation.Size = New System.Drawing.Size(152, 152)
        Me.Annotation.TabIndex = 2
        Me.Annotation.Text = "Annotation"
        Me.Annotation.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'curseurs
        '
        Me.curseurs.ImageStream = CType(resources.GetObject("curseurs.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.curseurs.TransparentColor = System.Drawing.Color.Transparent
        Me.curseurs.Images.SetKeyName(0, "")
        '
        'TextBoxCommand
        '
        Me.TextBoxCommand.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TextBoxCommand.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxCommand.Location = New System.Drawing.Point(11, 491)
        Me.TextBoxCommand.Name = "TextBoxCommand"
        Me.TextBoxCommand.Size = New System.Drawing.Size(60, 20)
        Me.TextBoxCommand.TabIndex = 36
        '
        'Button10
        '
        Me.Button10.BackColor = System.Drawing.Color.Black
        Me.Button10.Image = CType(resources.GetObject("Button10.Image"), System.Drawing.Image)
        Me.Button10.Location = New System.Drawing.Point(266, 176)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(32, 32)
        Me.Button10.TabIndex = 32
        Me.Button10.UseVisualStyleBackColor = False
        Me.Button10.Visible = False
        '
        'accrocherond
        '
        Me.accrocherond.BackColor = System.Drawing.Color.Gold
        Me.accrocherond.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.accrocherond.Location = New System.Drawing.Point(160, 370)
        Me.accrocherond.Name = "accrocherond"
        Me.accrocherond.Size = New System.Drawing.Size(16, 16)
        Me.accrocherond.TabIndex = 35
        Me.accrocherond.TabStop = False
        Me.accrocherond.Visible = False
        '
        'origine
        '
        Me.origine.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.origine.Location = New System.Drawing.Point(98, 370)
        Me.origine.Name = "origine"
        Me.origine.Size = New System.Drawing.Size(16, 16)
        Me.origine.TabIndex = 34
        Me.origine.TabStop = False
        Me.origine.Visible = False
        '
        'Valeurspanel
        '
        Me.Valeurspanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Valeurspanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Valeurspanel.Controls.Add(Me.BtnCongeValid)
        Me.Valeurspanel.Controls.Add(Me.VALC)
        Me.Valeurspanel.Controls.Add(Me.titrevaleur)
        Me.Valeurspanel.Controls.Add(Me.Button2)
        Me.Valeurspanel.Controls.Add(Me.Annotation)
        Me.Valeurspanel.Location = New System.Drawing.Point(12, 10)
        Me.Valeurspanel.Name = "Valeurspanel"
        Me.Valeurspanel.Size = New System.Drawing.Size(148, 50)
        Me.Valeurspanel.TabIndex = 37
        Me.Valeurspanel.Visible = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.Black
        Me.Button2.ForeColor = System.Drawing.Color.Black
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.Location = New System.Drawing.Point(120, 3)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(21, 21)
        Me.Button2.TabIndex = 1
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Label16
        '
        Me.Label16.ForeColor = System.Drawing.Color.White
        Me.Label16.Location = New System.Drawing.Point(0, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(120, 16)
        Me.Label16.TabIndex = 12
        Me.Label16.Text = "Reseau polaire"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label14
        '
        Me.Label14.ForeColor = System.Drawing.Color.White
        Me.Label14.Location = New System.Drawing.Point(0, 56)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(120, 16)
        Me.Label14.TabIndex = 11
        Me.Label14.Text = "Nombre de copie"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 2
        Me.MenuItem7.Text = "Supprimer cotation"
        '
        'Nle
        '
        Me.Nle.Location = New System.Drawing.Point(0, 72)
        Me.Nle.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.Nle.Name = "Nle"
        Me.Nle.Size = New System.Drawing.Size(112, 20)
        Me.Nle.TabIndex = 10
        Me.Nle.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Nle.Value = New Decimal(New Integer() {6, 0, 0, 0})
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 1
        Me.MenuItem8.Text = "Modifier texte"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 0
        Me.MenuItem6.Text = "Déplacer cotation"
        '
        'Label15
        '
        Me.Label15.ForeColor = System.Drawing.Color.White
        Me.Label15.Location = New System.Drawing.Point(0, 96)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(120, 16)
        Me.Label15.TabIndex = 9
        Me.Label15.Text = "angle"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.Black
        Me.Button5.ForeColor = System.Drawing.Color.Black
        Me.Button5.Image = CType(resources.GetObject("Button5.Image"), System.Drawing.Image)
        Me.Button5.Location = New System.Drawing.Point(72, 16)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(32, 32)
        Me.Button5.TabIndex = 1
        Me.Button5.UseVisualStyleBackColor = False
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.Color.Black
        Me.Button6.Image = CType(resources.GetObject("Button6.Image"), System.Drawing.Image)
        Me.Button6.Location = New System.Drawing.Point(16, 16)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(32, 32)
        Me.Button6.TabIndex = 0
        Me.Button6.UseVisualStyleBackColor = False
        '
        'MenuItem28
        '
        Me.MenuItem28.Index = 3
        Me.MenuItem28.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ModeDiametre2fois, Me.ModeDiametre})
        Me.MenuItem28.Text = "Mode cotation"
        '
        'ModeDiametre2fois
        '
        Me.ModeDiametre2fois.Index = 0
        Me.ModeDiametre2fois.Text = "Mode diametre 2 X cote"
        '
        'ModeDiametre
        '
        Me.ModeDiametre.Index = 1
        Me.ModeDiametre.Text = "Mode diametre"
        '
        'HScrollBar1
        '
        Me.HScrollBar1.Location = New System.Drawing.Point(71, 491)
        Me.HScrollBar1.Maximum = 20000
        Me.HScrollBar1.Minimum = -20000
        Me.HScrollBar1.Name = "HScrollBar1"
        Me.HScrollBar1.Size = New System.Drawing.Size(134, 20)
        Me.HScrollBar1.SmallChange = 4
        Me.HScrollBar1.TabIndex = 43
        '
        'Panelchangecotation
        '
        Me.Panelchangecotation.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panelchangecotation.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panelchangecotation.Controls.Add(Me.Textcota)
        Me.Panelchangecotation.Controls.Add(Me.Label24)
        Me.Panelchangecotation.Controls.Add(Me.ButtonCancel9)
        Me.Panelchangecotation.Controls.Add(Me.BtnValid10)
        Me.Panelchangecotation.Controls.Add(Me.Label25)
        Me.Panelchangecotation.Location = New System.Drawing.Point(12, 72)
        Me.Panelchangecotation.Name = "Panelchangecotation"
        Me.Panelchangecotation.Size = New System.Drawing.Size(95, 87)
        Me.Panelchangecotation.TabIndex = 44
        Me.Panelchangecotation.Visible = False
        '
        'Textcota
        '
        Me.Textcota.Location = New System.Drawing.Point(3, 56)
        Me.Textcota.Name = "Textcota"
        Me.Textcota.Size = New System.Drawing.Size(85, 20)
        Me.Textcota.TabIndex = 6
        Me.Textcota.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label24
        '
        Me.Label24.ForeColor = System.Drawing.Color.White
        Me.Label24.Location = New System.Drawing.Point(0, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(93, 16)
        Me.Label24.TabIndex = 2
        Me.Label24.Text = "Change texte"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'VScrollBar1
        '
        Me.VScrollBar1.Location = New System.Drawing.Point(226, 481)
        Me.VScrollBar1.Maximum = 20000
        Me.VScrollBar1.Minimum = -20000
        Me.VScrollBar1.Name = "VScrollBar1"
        Me.VScrollBar1.Size = New System.Drawing.Size(18, 54)
        Me.VScrollBar1.SmallChange = 4
        Me.VScrollBar1.TabIndex = 42
        '
        'Contextcotation
        '
        Me.Contextcotation.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem6, Me.MenuItem8, Me.MenuItem7, Me.MenuItem28})
        '
        'EYR
        '
        Me.EYR.DecimalPlaces = 2
        Me.EYR.Location = New System.Drawing.Point(0, 184)
        Me.EYR.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.EYR.Name = "EYR"
        Me.EYR.Size = New System.Drawing.Size(112, 20)
        Me.EYR.TabIndex = 17
        Me.EYR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.EYR.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'Label21
        '
        Me.Label21.ForeColor = System.Drawing.Color.White
        Me.Label21.Location = New System.Drawing.Point(13, 167)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(88, 16)
        Me.Label21.TabIndex = 16
        Me.Label21.Text = "écart en Y"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'EXR
        '
        Me.EXR.DecimalPlaces = 2
        Me.EXR.Location = New System.Drawing.Point(2, 144)
        Me.EXR.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.EXR.Name = "EXR"
        Me.EXR.Size = New System.Drawing.Size(112, 20)
        Me.EXR.TabIndex = 15
        Me.EXR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.EXR.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'Previewdessin
        '
        Me.Previewdessin.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.Previewdessin.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.Previewdessin.ClientSize = New System.Drawing.Size(400, 300)
        Me.Previewdessin.Document = Me.Dessin_imprime
        Me.Previewdessin.Enabled = True
        Me.Previewdessin.Icon = CType(resources.GetObject("Previewdessin.Icon"), System.Drawing.Icon)
        Me.Previewdessin.Name = "Previewdessin"
        Me.Previewdessin.Visible = False
        '
        'Label20
        '
        Me.Label20.ForeColor = System.Drawing.Color.White
        Me.Label20.Location = New System.Drawing.Point(0, 92)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(120, 16)
        Me.Label20.TabIndex = 14
        Me.Label20.Text = "Nombre de copie en Y"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Nyr
        '
        Me.Nyr.Location = New System.Drawing.Point(0, 108)
        Me.Nyr.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.Nyr.Name = "Nyr"
        Me.Nyr.Size = New System.Drawing.Size(112, 20)
        Me.Nyr.TabIndex = 13
        Me.Nyr.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Nyr.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'Label17
        '
        Me.Label17.ForeColor = System.Drawing.Color.White
        Me.Label17.Location = New System.Drawing.Point(0, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(118, 16)
        Me.Label17.TabIndex = 12
        Me.Label17.Text = "Reseau rectangulaire"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RectPanel
        '
        Me.RectPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.RectPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.RectPanel.Controls.Add(Me.EYR)
        Me.RectPanel.Controls.Add(Me.Label21)
        Me.RectPanel.Controls.Add(Me.EXR)
        Me.RectPanel.Controls.Add(Me.Label20)
        Me.RectPanel.Controls.Add(Me.Nyr)
        Me.RectPanel.Controls.Add(Me.Label17)
        Me.RectPanel.Controls.Add(Me.Label18)
        Me.RectPanel.Controls.Add(Me.Nxr)
        Me.RectPanel.Controls.Add(Me.Label19)
        Me.RectPanel.Controls.Add(Me.Button7)
        Me.RectPanel.Controls.Add(Me.Button8)
        Me.RectPanel.Location = New System.Drawing.Point(113, 66)
        Me.RectPanel.Name = "RectPanel"
        Me.RectPanel.Size = New System.Drawing.Size(120, 216)
        Me.RectPanel.TabIndex = 40
        Me.RectPanel.Visible = False
        '
        'Label18
        '
        Me.Label18.ForeColor = System.Drawing.Color.White
        Me.Label18.Location = New System.Drawing.Point(0, 56)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(120, 16)
        Me.Label18.TabIndex = 11
        Me.Label18.Text = "Nombre de copie en X"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Nxr
        '
        Me.Nxr.Location = New System.Drawing.Point(0, 72)
        Me.Nxr.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.Nxr.Name = "Nxr"
        Me.Nxr.Size = New System.Drawing.Size(112, 20)
        Me.Nxr.TabIndex = 10
        Me.Nxr.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Nxr.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'Label19
        '
        Me.Label19.ForeColor = System.Drawing.Color.White
        Me.Label19.Location = New System.Drawing.Point(0, 128)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(120, 16)
        Me.Label19.TabIndex = 9
        Me.Label19.Text = "écart en X"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button7
        '
        Me.Button7.BackColor = System.Drawing.Color.Black
        Me.Button7.ForeColor = System.Drawing.Color.Black
        Me.Button7.Image = CType(resources.GetObject("Button7.Image"), System.Drawing.Image)
        Me.Button7.Location = New System.Drawing.Point(72, 16)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(32, 32)
        Me.Button7.TabIndex = 1
        Me.Button7.UseVisualStyleBackColor = False
        '
        'Button8
        '
        Me.Button8.BackColor = System.Drawing.Color.Black
        Me.Button8.Image = CType(resources.GetObject("Button8.Image"), System.Drawing.Image)
        Me.Button8.Location = New System.Drawing.Point(16, 16)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(32, 32)
        Me.Button8.TabIndex = 0
        Me.Button8.UseVisualStyleBackColor = False
        '
        'RPanel
        '
        Me.RPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.RPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.RPanel.Controls.Add(Me.Label16)
        Me.RPanel.Controls.Add(Me.Label14)
        Me.RPanel.Controls.Add(Me.Nle)
        Me.RPanel.Controls.Add(Me.Label15)
        Me.RPanel.Controls.Add(Me.Button5)
        Me.RPanel.Controls.Add(Me.Button6)
        Me.RPanel.Controls.Add(Me.AP)
        Me.RPanel.Location = New System.Drawing.Point(403, 8)
        Me.RPanel.Name = "RPanel"
        Me.RPanel.Size = New System.Drawing.Size(120, 144)
        Me.RPanel.TabIndex = 41
        Me.RPanel.Visible = False
        '
        'AP
        '
        Me.AP.Location = New System.Drawing.Point(0, 112)
        Me.AP.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.AP.Name = "AP"
        Me.AP.Size = New System.Drawing.Size(112, 20)
        Me.AP.TabIndex = 6
        Me.AP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.AP.Value = New Decimal(New Integer() {360, 0, 0, 0})
        '
        'Dessin_image
        '
        Me.Dessin_image.BackColor = System.Drawing.Color.Black
        Me.Dessin_image.Cursor = System.Windows.Forms.Cursors.Cross
        Me.Dessin_image.Location = New System.Drawing.Point(0, 0)
        Me.Dessin_image.Name = "Dessin_image"
        Me.Dessin_image.Size = New System.Drawing.Size(776, 433)
        Me.Dessin_image.TabIndex = 33
        Me.Dessin_image.TabStop = False
        '
        'PanelImage
        '
        Me.PanelImage.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelImage.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PanelImage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelImage.Controls.Add(Me.TrackBarZoomImage)
        Me.PanelImage.Controls.Add(Me.CheckOpac50)
        Me.PanelImage.Controls.Add(Me.CheckImageVisible)
        Me.PanelImage.Controls.Add(Me.DeleteImageFond)
        Me.PanelImage.Controls.Add(Me.ImageLabel)
        Me.PanelImage.Controls.Add(Me.Label46)
        Me.PanelImage.Location = New System.Drawing.Point(591, 1)
        Me.PanelImage.Name = "PanelImage"
        Me.PanelImage.Size = New System.Drawing.Size(184, 102)
        Me.PanelImage.TabIndex = 59
        Me.PanelImage.Visible = False
        '
        'CheckOpac50
        '
        Me.CheckOpac50.AutoSize = True
        Me.CheckOpac50.ForeColor = System.Drawing.Color.White
        Me.CheckOpac50.Location = New System.Drawing.Point(86, 25)
        Me.CheckOpac50.Name = "CheckOpac50"
        Me.CheckOpac50.Size = New System.Drawing.Size(49, 17)
        Me.CheckOpac50.TabIndex = 5
        Me.CheckOpac50.Text = "50 %"
        Me.CheckOpac50.UseVisualStyleBackColor = True
        '
        'CheckImageVisible
        '
        Me.CheckImageVisible.AutoSize = True
        Me.CheckImageVisible.Checked = True
        Me.CheckImageVisible.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckImageVisible.ForeColor = System.Drawing.Color.White
        Me.CheckImageVisible.Location = New System.Drawing.Point(14, 25)
        Me.CheckImageVisible.Name = "CheckImageVisible"
        Me.CheckImageVisible.Size = New System.Drawing.Size(56, 17)
        Me.CheckImageVisible.TabIndex = 4
        Me.CheckImageVisible.Text = "Visible"
        Me.CheckImageVisible.UseVisualStyleBackColor = True
        '
        'DeleteImageFond
        '
        Me.DeleteImageFond.BackColor = System.Drawing.Color.Black
        Me.DeleteImageFond.Cursor = System.Windows.Forms.Cursors.Hand
        Me.DeleteImageFond.ForeColor = System.Drawing.Color.Black
        Me.DeleteImageFond.Image = CType(resources.GetObject("DeleteImageFond.Image"), System.Drawing.Image)
        Me.DeleteImageFond.Location = New System.Drawing.Point(147, 2)
        Me.DeleteImageFond.Name = "DeleteImageFond"
        Me.DeleteImageFond.Size = New System.Drawing.Size(30, 29)
        Me.DeleteImageFond.TabIndex = 3
        Me.DeleteImageFond.UseVisualStyleBackColor = False
        '
        'ImageLabel
        '
        Me.ImageLabel.ForeColor = System.Drawing.Color.White
        Me.ImageLabel.Location = New System.Drawing.Point(26, 2)
        Me.ImageLabel.Name = "ImageLabel"
        Me.ImageLabel.Size = New System.Drawing.Size(94, 17)
        Me.ImageLabel.TabIndex = 2
        Me.ImageLabel.Text = "Image"
        Me.ImageLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label46
        '
        Me.Label46.ForeColor = System.Drawing.Color.White
        Me.Label46.Location = New System.Drawing.Point(40, 88)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(152, 152)
        Me.Label46.TabIndex = 2
        Me.Label46.Text = "Label46"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TrackBarZoomImage
        '
        Me.TrackBarZoomImage.LargeChange = 1
        Me.TrackBarZoomImage.Location = New System.Drawing.Point(11, 46)
        Me.TrackBarZoomImage.Maximum = 600
        Me.TrackBarZoomImage.Minimum = 1
        Me.TrackBarZoomImage.Name = "TrackBarZoomImage"
        Me.TrackBarZoomImage.Size = New System.Drawing.Size(160, 45)
        Me.TrackBarZoomImage.TabIndex = 6
        Me.TrackBarZoomImage.TickStyle = System.Windows.Forms.TickStyle.Both
        Me.TrackBarZoomImage.Value = 10
        '
        'FormDessin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(817, 539)
        Me.Controls.Add(Me.PanelImage)
        Me.Controls.Add(Me.PAN_OBLONG)
        Me.Controls.Add(Me.PAN_PERCAGE_RESEAU)
        Me.Controls.Add(Me.EditObjet)
        Me.Controls.Add(Me.accrotempo)
        Me.Controls.Add(Me.Valeurbox)
        Me.Controls.Add(Me.PAN_TEXTE)
        Me.Controls.Add(Me.anotation)
        Me.Controls.Add(Me.accrocherond)
        Me.Controls.Add(Me.origine)
        Me.Controls.Add(Me.Button10)
        Me.Controls.Add(Me.Valeurspanel)
        Me.Controls.Add(Me.Panelchangecotation)
        Me.Controls.Add(Me.HScrollBar1)
        Me.Controls.Add(Me.RectPanel)
        Me.Controls.Add(Me.RPanel)
        Me.Controls.Add(Me.TextBoxCommand)
        Me.Controls.Add(Me.Dessin_image)
        Me.Controls.Add(Me.VScrollBar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormDessin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FormDessin2"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.PAN_OBLONG.ResumeLayout(False)
        CType(Me.tool_86_Rayon_Oblong, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tool_86_Rayon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PAN_PERCAGE_RESEAU.ResumeLayout(False)
        CType(Me.tool85_Rayon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tool85_NBelements, System.ComponentModel.ISupportInitialize).EndInit()
        Me.EditObjet.ResumeLayout(False)
        CType(Me.Numericvaleur, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Context_Ctexte.ResumeLayout(False)
        CType(Me.accrotempo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Valeurbox.ResumeLayout(False)
        CType(Me.NTexteTaille, System.ComponentModel.ISupportInitialize).EndInit()
        Me.IllustrMenu.ResumeLayout(False)
        Me.PAN_TEXTE.ResumeLayout(False)
        Me.PAN_TEXTE.PerformLayout()
        CType(Me.NTexteAngle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VALC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.anotation.ResumeLayout(False)
        Me.anotation.PerformLayout()
        CType(Me.accrocherond, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.origine, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Valeurspanel.ResumeLayout(False)
        CType(Me.Nle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panelchangecotation.ResumeLayout(False)
        Me.Panelchangecotation.PerformLayout()
        CType(Me.EYR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EXR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Nyr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RectPanel.ResumeLayout(False)
        CType(Me.Nxr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RPanel.ResumeLayout(False)
        CType(Me.AP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Dessin_image, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelImage.ResumeLayout(False)
        Me.PanelImage.PerformLayout()
        CType(Me.TrackBarZoomImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
