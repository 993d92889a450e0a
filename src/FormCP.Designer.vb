<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormCP
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormCP))
        Me.GridCp = New System.Windows.Forms.DataGridView
        Me.LabelNOM = New System.Windows.Forms.Label
        Me.CP_contain = New System.Windows.Forms.SplitContainer
        Me.Panelboutons = New System.Windows.Forms.Panel
        Me.BtnAddImage = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.BtnEditImage = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.AjoutPhase = New System.Windows.Forms.Button
        Me.GroupPhase = New System.Windows.Forms.GroupBox
        Me.BtnEnregistrer = New System.Windows.Forms.Button
        Me.Label10 = New System.Windows.Forms.Label
        Me.pha_commentaire2 = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.pha_commentaire = New System.Windows.Forms.TextBox
        Me.BtnSupprimer = New System.Windows.Forms.Button
        Me.BtnFermer = New System.Windows.Forms.Button
        Me.pha_materiel = New System.Windows.Forms.TextBox
        Me.pha_designation = New System.Windows.Forms.TextBox
        Me.pha_nombre = New System.Windows.Forms.TextBox
        Me.pha_matiere = New System.Windows.Forms.TextBox
        Me.pha_piece = New System.Windows.Forms.TextBox
        Me.pha_ensemble = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.pha_nom = New System.Windows.Forms.TextBox
        Me.BtnAjout = New System.Windows.Forms.Button
        Me.phalabel1 = New System.Windows.Forms.Label
        Me.ComboPhases = New System.Windows.Forms.ComboBox
        Me.TextLog = New System.Windows.Forms.TextBox
        Me.Img_Phase = New System.Windows.Forms.PictureBox
        Me.ContextMenuRow = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SupprimerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CouperToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CopierToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CollerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PrintCP = New System.Drawing.Printing.PrintDocument
        Me.PrintPreviewCP = New System.Windows.Forms.PrintPreviewDialog
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FichierToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NouveauToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OuvrirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ImprimerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EnregistrerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.QuitterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EditionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ChargerIllustrationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SupprimerLillustrationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AideToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SiteInternetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TimerRedim = New System.Windows.Forms.Timer(Me.components)
        CType(Me.GridCp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CP_contain.Panel1.SuspendLayout()
        Me.CP_contain.Panel2.SuspendLayout()
        Me.CP_contain.SuspendLayout()
        Me.Panelboutons.SuspendLayout()
        Me.GroupPhase.SuspendLayout()
        CType(Me.Img_Phase, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuRow.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GridCp
        '
        Me.GridCp.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridCp.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridCp.Location = New System.Drawing.Point(6, 37)
        Me.GridCp.Name = "GridCp"
        Me.GridCp.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GridCp.Size = New System.Drawing.Size(716, 273)
        Me.GridCp.TabIndex = 0
        '
        'LabelNOM
        '
        Me.LabelNOM.AutoSize = True
        Me.LabelNOM.BackColor = System.Drawing.Color.White
        Me.LabelNOM.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelNOM.Location = New System.Drawing.Point(8, 6)
        Me.LabelNOM.Name = "LabelNOM"
        Me.LabelNOM.Padding = New System.Windows.Forms.Padding(5)
        Me.LabelNOM.Size = New System.Drawing.Size(109, 26)
        Me.LabelNOM.TabIndex = 1
        Me.LabelNOM.Text = "PHASE N° 10"
        '
        'CP_contain
        '
        Me.CP_contain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CP_contain.Location = New System.Drawing.Point(12, 2)
        Me.CP_contain.Name = "CP_contain"
        Me.CP_contain.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'CP_contain.Panel1
        '
        Me.CP_contain.Panel1.Controls.Add(Me.Panelboutons)
        Me.CP_contain.Panel1.Controls.Add(Me.Label1)
        Me.CP_contain.Panel1.Controls.Add(Me.AjoutPhase)
        Me.CP_contain.Panel1.Controls.Add(Me.GroupPhase)
        Me.CP_contain.Panel1.Controls.Add(Me.phalabel1)
        Me.CP_contain.Panel1.Controls.Add(Me.ComboPhases)
        Me.CP_contain.Panel1.Controls.Add(Me.TextLog)
        Me.CP_contain.Panel1.Controls.Add(Me.Img_Phase)
        '
        'CP_contain.Panel2
        '
        Me.CP_contain.Panel2.Controls.Add(Me.GridCp)
        Me.CP_contain.Panel2.Controls.Add(Me.LabelNOM)
        Me.CP_contain.Size = New System.Drawing.Size(725, 666)
        Me.CP_contain.SplitterDistance = 349
        Me.CP_contain.TabIndex = 2
        '
        'Panelboutons
        '
        Me.Panelboutons.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panelboutons.Controls.Add(Me.BtnAddImage)
        Me.Panelboutons.Controls.Add(Me.Button1)
        Me.Panelboutons.Controls.Add(Me.BtnEditImage)
        Me.Panelboutons.Location = New System.Drawing.Point(371, 317)
        Me.Panelboutons.Name = "Panelboutons"
        Me.Panelboutons.Size = New System.Drawing.Size(351, 29)
        Me.Panelboutons.TabIndex = 16
        '
        'BtnAddImage
        '
        Me.BtnAddImage.Location = New System.Drawing.Point(3, 3)
        Me.BtnAddImage.Name = "BtnAddImage"
        Me.BtnAddImage.Size = New System.Drawing.Size(110, 23)
        Me.BtnAddImage.TabIndex = 13
        Me.BtnAddImage.Text = "Charger illustration"
        Me.BtnAddImage.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(223, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(122, 23)
        Me.Button1.TabIndex = 15
        Me.Button1.Text = "Supprimer l'illustration"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'BtnEditImage
        '
        Me.BtnEditImage.Location = New System.Drawing.Point(118, 3)
        Me.BtnEditImage.Name = "BtnEditImage"
        Me.BtnEditImage.Size = New System.Drawing.Size(101, 23)
        Me.BtnEditImage.TabIndex = 14
        Me.BtnEditImage.Text = "Editer l'illustration"
        Me.BtnEditImage.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(368, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 13)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Illustration"
        '
        'AjoutPhase
        '
        Me.AjoutPhase.Location = New System.Drawing.Point(225, 11)
        Me.AjoutPhase.Name = "AjoutPhase"
        Me.AjoutPhase.Size = New System.Drawing.Size(109, 21)
        Me.AjoutPhase.TabIndex = 9
        Me.AjoutPhase.Text = "Ajouter une phase"
        Me.AjoutPhase.UseVisualStyleBackColor = True
        '
        'GroupPhase
        '
        Me.GroupPhase.Controls.Add(Me.BtnEnregistrer)
        Me.GroupPhase.Controls.Add(Me.Label10)
        Me.GroupPhase.Controls.Add(Me.pha_commentaire2)
        Me.GroupPhase.Controls.Add(Me.Label9)
        Me.GroupPhase.Controls.Add(Me.pha_commentaire)
        Me.GroupPhase.Controls.Add(Me.BtnSupprimer)
        Me.GroupPhase.Controls.Add(Me.BtnFermer)
        Me.GroupPhase.Controls.Add(Me.pha_materiel)
        Me.GroupPhase.Controls.Add(Me.pha_designation)
        Me.GroupPhase.Controls.Add(Me.pha_nombre)
        Me.GroupPhase.Controls.Add(Me.pha_matiere)
        Me.GroupPhase.Controls.Add(Me.pha_piece)
        Me.GroupPhase.Controls.Add(Me.pha_ensemble)
        Me.GroupPhase.Controls.Add(Me.Label8)
        Me.GroupPhase.Controls.Add(Me.Label7)
        Me.GroupPhase.Controls.Add(Me.Label6)
        Me.GroupPhase.Controls.Add(Me.Label5)
        Me.GroupPhase.Controls.Add(Me.Label4)
        Me.GroupPhase.Controls.Add(Me.Label3)
        Me.GroupPhase.Controls.Add(Me.Label2)
        Me.GroupPhase.Controls.Add(Me.pha_nom)
        Me.GroupPhase.Controls.Add(Me.BtnAjout)
        Me.GroupPhase.Location = New System.Drawing.Point(11, 39)
        Me.GroupPhase.Name = "GroupPhase"
        Me.GroupPhase.Size = New System.Drawing.Size(354, 273)
        Me.GroupPhase.TabIndex = 8
        Me.GroupPhase.TabStop = False
        Me.GroupPhase.Text = "Détail de la phase"
        '
        'BtnEnregistrer
        '
        Me.BtnEnregistrer.Location = New System.Drawing.Point(223, 244)
        Me.BtnEnregistrer.Name = "BtnEnregistrer"
        Me.BtnEnregistrer.Size = New System.Drawing.Size(121, 23)
        Me.BtnEnregistrer.TabIndex = 20
        Me.BtnEnregistrer.Text = "Modifier les données"
        Me.BtnEnregistrer.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(5, 225)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(94, 13)
        Me.Label10.TabIndex = 25
        Me.Label10.Text = "Commentaire bas :"
        '
        'pha_commentaire2
        '
        Me.pha_commentaire2.Location = New System.Drawing.Point(114, 222)
        Me.pha_commentaire2.Name = "pha_commentaire2"
        Me.pha_commentaire2.Size = New System.Drawing.Size(230, 20)
        Me.pha_commentaire2.TabIndex = 24
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(5, 199)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(103, 13)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "Commentaire droite :"
        '
        'pha_commentaire
        '
        Me.pha_commentaire.Location = New System.Drawing.Point(114, 196)
        Me.pha_commentaire.Name = "pha_commentaire"
        Me.pha_commentaire.Size = New System.Drawing.Size(230, 20)
        Me.pha_commentaire.TabIndex = 13
        '
        'BtnSupprimer
        '
        Me.BtnSupprimer.Location = New System.Drawing.Point(142, 244)
        Me.BtnSupprimer.Name = "BtnSupprimer"
        Me.BtnSupprimer.Size = New System.Drawing.Size(75, 23)
        Me.BtnSupprimer.TabIndex = 23
        Me.BtnSupprimer.Text = "Supprimer"
        Me.BtnSupprimer.UseVisualStyleBackColor = True
        '
        'BtnFermer
        '
        Me.BtnFermer.Location = New System.Drawing.Point(184, 244)
        Me.BtnFermer.Name = "BtnFermer"
        Me.BtnFermer.Size = New System.Drawing.Size(75, 23)
        Me.BtnFermer.TabIndex = 22
        Me.BtnFermer.Text = "Fermer"
        Me.BtnFermer.UseVisualStyleBackColor = True
        Me.BtnFermer.Visible = False
        '
        'pha_materiel
        '
        Me.pha_materiel.Location = New System.Drawing.Point(114, 170)
        Me.pha_materiel.Name = "pha_materiel"
        Me.pha_materiel.Size = New System.Drawing.Size(230, 20)
        Me.pha_materiel.TabIndex = 19
        '
        'pha_designation
        '
        Me.pha_designation.Location = New System.Drawing.Point(114, 145)
        Me.pha_designation.Name = "pha_designation"
        Me.pha_designation.Size = New System.Drawing.Size(230, 20)
        Me.pha_designation.TabIndex = 18
        '
        'pha_nombre
        '
        Me.pha_nombre.Location = New System.Drawing.Point(114, 120)
        Me.pha_nombre.Name = "pha_nombre"
        Me.pha_nombre.Size = New System.Drawing.Size(230, 20)
        Me.pha_nombre.TabIndex = 17
        '
        'pha_matiere
        '
        Me.pha_matiere.Location = New System.Drawing.Point(114, 94)
        Me.pha_matiere.Name = "pha_matiere"
        Me.pha_matiere.Size = New System.Drawing.Size(230, 20)
        Me.pha_matiere.TabIndex = 16
        '
        'pha_piece
        '
        Me.pha_piece.Location = New System.Drawing.Point(114, 68)
        Me.pha_piece.Name = "pha_piece"
        Me.pha_piece.Size = New System.Drawing.Size(230, 20)
        Me.pha_piece.TabIndex = 15
        '
        'pha_ensemble
        '
        Me.pha_ensemble.Location = New System.Drawing.Point(114, 42)
        Me.pha_ensemble.Name = "pha_ensemble"
        Me.pha_ensemble.Size = New System.Drawing.Size(230, 20)
        Me.pha_ensemble.TabIndex = 14
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(5, 174)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(50, 13)
        Me.Label8.TabIndex = 13
        Me.Label8.Text = "Matériel :"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(5, 152)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(69, 13)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Désignation :"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(5, 121)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(50, 13)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Nombre :"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(5, 93)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Matière :"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(5, 67)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Pièce :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(5, 42)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Ensemble :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(93, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Nom de le phase :"
        '
        'pha_nom
        '
        Me.pha_nom.AutoCompleteCustomSource.AddRange(New String() {"PHASE N° 100", "PHASE N° 200", "PHASE N° 300", "PHASE N° 400", "PHASE N° 500", "PHASE N° 600", "PHASE N° 700", "PHASE N° 800", "PHASE N° 900"})
        Me.pha_nom.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.pha_nom.Location = New System.Drawing.Point(114, 17)
        Me.pha_nom.Name = "pha_nom"
        Me.pha_nom.Size = New System.Drawing.Size(230, 20)
        Me.pha_nom.TabIndex = 6
        '
        'BtnAjout
        '
        Me.BtnAjout.ForeColor = System.Drawing.Color.Red
        Me.BtnAjout.Location = New System.Drawing.Point(265, 244)
        Me.BtnAjout.Name = "BtnAjout"
        Me.BtnAjout.Size = New System.Drawing.Size(75, 23)
        Me.BtnAjout.TabIndex = 21
        Me.BtnAjout.Text = "Ajouter"
        Me.BtnAjout.UseVisualStyleBackColor = True
        Me.BtnAjout.Visible = False
        '
        'phalabel1
        '
        Me.phalabel1.AutoSize = True
        Me.phalabel1.Location = New System.Drawing.Point(22, 14)
        Me.phalabel1.Name = "phalabel1"
        Me.phalabel1.Size = New System.Drawing.Size(56, 13)
        Me.phalabel1.TabIndex = 5
        Me.phalabel1.Text = "PHASES :"
        '
        'ComboPhases
        '
        Me.ComboPhases.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboPhases.FormattingEnabled = True
        Me.ComboPhases.Location = New System.Drawing.Point(84, 11)
        Me.ComboPhases.Name = "ComboPhases"
        Me.ComboPhases.Size = New System.Drawing.Size(135, 21)
        Me.ComboPhases.TabIndex = 4
        '
        'TextLog
        '
        Me.TextLog.Location = New System.Drawing.Point(656, 44)
        Me.TextLog.Multiline = True
        Me.TextLog.Name = "TextLog"
        Me.TextLog.Size = New System.Drawing.Size(50, 21)
        Me.TextLog.TabIndex = 3
        Me.TextLog.Visible = False
        '
        'Img_Phase
        '
        Me.Img_Phase.BackColor = System.Drawing.Color.Gainsboro
        Me.Img_Phase.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Img_Phase.Location = New System.Drawing.Point(487, 117)
        Me.Img_Phase.Name = "Img_Phase"
        Me.Img_Phase.Size = New System.Drawing.Size(120, 109)
        Me.Img_Phase.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Img_Phase.TabIndex = 2
        Me.Img_Phase.TabStop = False
        '
        'ContextMenuRow
        '
        Me.ContextMenuRow.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SupprimerToolStripMenuItem, Me.CouperToolStripMenuItem, Me.CopierToolStripMenuItem, Me.CollerToolStripMenuItem})
        Me.ContextMenuRow.Name = "ContextMenuRow"
        Me.ContextMenuRow.Size = New System.Drawing.Size(159, 114)
        '
        'SupprimerToolStripMenuItem
        '
        Me.SupprimerToolStripMenuItem.Name = "SupprimerToolStripMenuItem"
        Me.SupprimerToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.SupprimerToolStripMenuItem.Text = "Supprimer ligne"
        '
        'CouperToolStripMenuItem
        '
        Me.CouperToolStripMenuItem.Name = "CouperToolStripMenuItem"
        Me.CouperToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.CouperToolStripMenuItem.Text = "Couper ligne"
        '
        'CopierToolStripMenuItem
        '
        Me.CopierToolStripMenuItem.Name = "CopierToolStripMenuItem"
        Me.CopierToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.CopierToolStripMenuItem.Text = "Copier ligne"
        '
        'CollerToolStripMenuItem
        '
        Me.CollerToolStripMenuItem.Name = "CollerToolStripMenuItem"
        Me.CollerToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.CollerToolStripMenuItem.Text = "Coller ligne"
        '
        'PrintPreviewCP
        '
        Me.PrintPreviewCP.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewCP.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewCP.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewCP.Enabled = True
        Me.PrintPreviewCP.Icon = CType(resources.GetObject("PrintPreviewCP.Icon"), System.Drawing.Icon)
        Me.PrintPreviewCP.Name = "PrintPreviewCP"
        Me.PrintPreviewCP.Visible = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FichierToolStripMenuItem, Me.EditionToolStripMenuItem, Me.AideToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(749, 24)
        Me.MenuStrip1.TabIndex = 3
        Me.MenuStrip1.Text = "MenuStrip1"
        Me.MenuStrip1.Visible = False
        '
        'FichierToolStripMenuItem
        '
        Me.FichierToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NouveauToolStripMenuItem, Me.OuvrirToolStripMenuItem, Me.ImprimerToolStripMenuItem, Me.EnregistrerToolStripMenuItem, Me.QuitterToolStripMenuItem})
        Me.FichierToolStripMenuItem.Name = "FichierToolStripMenuItem"
        Me.FichierToolStripMenuItem.Size = New System.Drawing.Size(50, 20)
        Me.FichierToolStripMenuItem.Text = "Fichier"
        '
        'NouveauToolStripMenuItem
        '
        Me.NouveauToolStripMenuItem.Name = "NouveauToolStripMenuItem"
        Me.NouveauToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.NouveauToolStripMenuItem.Text = "Nouveau"
        '
        'OuvrirToolStripMenuItem
        '
        Me.OuvrirToolStripMenuItem.Name = "OuvrirToolStripMenuItem"
        Me.OuvrirToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.OuvrirToolStripMenuItem.Text = "Ouvrir"
        '
        'ImprimerToolStripMenuItem
        '
        Me.ImprimerToolStripMenuItem.Name = "ImprimerToolStripMenuItem"
        Me.ImprimerToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.ImprimerToolStripMenuItem.Text = "Imprimer"
        '
        'EnregistrerToolStripMenuItem
        '
        Me.EnregistrerToolStripMenuItem.Name = "EnregistrerToolStripMenuItem"
        Me.EnregistrerToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.EnregistrerToolStripMenuItem.Text = "Enregistrer"
        '
        'QuitterToolStripMenuItem
        '
        Me.QuitterToolStripMenuItem.Name = "QuitterToolStripMenuItem"
        Me.QuitterToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.QuitterToolStripMenuItem.Text = "Quitter"
        '
        'EditionToolStripMenuItem
        '
        Me.EditionToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ChargerIllustrationToolStripMenuItem, Me.SupprimerLillustrationToolStripMenuItem})
        Me.EditionToolStripMenuItem.Name = "EditionToolStripMenuItem"
        Me.EditionToolStripMenuItem.Size = New System.Drawing.Size(51, 20)
        Me.EditionToolStripMenuItem.Text = "Edition"
        '
        'ChargerIllustrationToolStripMenuItem
        '
        Me.ChargerIllustrationToolStripMenuItem.Name = "ChargerIllustrationToolStripMenuItem"
        Me.ChargerIllustrationToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.ChargerIllustrationToolStripMenuItem.Text = "Charger illustration"
        '
        'SupprimerLillustrationToolStripMenuItem
        '
        Me.SupprimerLillustrationToolStripMenuItem.Name = "SupprimerLillustrationToolStripMenuItem"
        Me.SupprimerLillustrationToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.SupprimerLillustrationToolStripMenuItem.Text = "Supprimer l'illustration"
        '
        'AideToolStripMenuItem
        '
        Me.AideToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SiteInternetToolStripMenuItem})
        Me.AideToolStripMenuItem.Name = "AideToolStripMenuItem"
        Me.AideToolStripMenuItem.Size = New System.Drawing.Size(40, 20)
        Me.AideToolStripMenuItem.Text = "Aide"
        '
        'SiteInternetToolStripMenuItem
        '
        Me.SiteInternetToolStripMenuItem.Name = "SiteInternetToolStripMenuItem"
        Me.SiteInternetToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.SiteInternetToolStripMenuItem.Text = "Site internet"
        '
        'TimerRedim
        '
        Me.TimerRedim.Enabled = True
        Me.TimerRedim.Interval = 500
        '
        'FormCP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(749, 680)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.CP_contain)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormCP"
        Me.Text = "Contrat"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.GridCp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CP_contain.Panel1.ResumeLayout(False)
        Me.CP_contain.Panel1.PerformLayout()
        Me.CP_contain.Panel2.ResumeLayout(False)
        Me.CP_contain.Panel2.PerformLayout()
        Me.CP_contain.ResumeLayout(False)
        Me.Panelboutons.ResumeLayout(False)
        Me.GroupPhase.ResumeLayout(False)
        Me.GroupPhase.PerformLayout()
        CType(Me.Img_Phase, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuRow.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GridCp As System.Windows.Forms.DataGridView
    Friend WithEvents LabelNOM As System.Windows.Forms.Label
    Friend WithEvents CP_contain As System.Windows.Forms.SplitContainer
    Friend WithEvents Img_Phase As System.Windows.Forms.PictureBox
    Friend WithEvents TextLog As System.Windows.Forms.TextBox
    Friend WithEvents ContextMenuRow As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SupprimerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CouperToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopierToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CollerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents phalabel1 As System.Windows.Forms.Label
    Friend WithEvents ComboPhases As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pha_nom As System.Windows.Forms.TextBox
    Friend WithEvents GroupPhase As System.Windows.Forms.GroupBox
    Friend WithEvents pha_materiel As System.Windows.Forms.TextBox
    Friend WithEvents pha_designation As System.Windows.Forms.TextBox
    Friend WithEvents pha_nombre As System.Windows.Forms.TextBox
    Friend WithEvents pha_matiere As System.Windows.Forms.TextBox
    Friend WithEvents pha_piece As System.Windows.Forms.TextBox
    Friend WithEvents pha_ensemble As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents BtnEnregistrer As System.Windows.Forms.Button
    Friend WithEvents AjoutPhase As System.Windows.Forms.Button
    Friend WithEvents BtnFermer As System.Windows.Forms.Button
    Friend WithEvents BtnAjout As System.Windows.Forms.Button
    Friend WithEvents BtnSupprimer As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PrintCP As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreviewCP As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents pha_commentaire As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents pha_commentaire2 As System.Windows.Forms.TextBox
    Friend WithEvents BtnAddImage As System.Windows.Forms.Button
    Friend WithEvents BtnEditImage As System.Windows.Forms.Button
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FichierToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NouveauToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OuvrirToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnregistrerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QuitterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AideToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImprimerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ChargerIllustrationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SupprimerLillustrationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SiteInternetToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TimerRedim As System.Windows.Forms.Timer
    Friend WithEvents Panelboutons As System.Windows.Forms.Panel

End Class
