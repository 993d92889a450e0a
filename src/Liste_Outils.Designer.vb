<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Liste_outils
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Liste_outils))
        Me.PanelTool = New System.Windows.Forms.Panel()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FichierToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChargerUnFichierOutilToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnregistrerCeFichierToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnregistrerCeFichierCommeFichierParDefaultToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChargerLeFichierParDéfautToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveListTool = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileTool = New System.Windows.Forms.OpenFileDialog()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboListe = New System.Windows.Forms.ComboBox()
        Me.BtnLoadListe = New System.Windows.Forms.Button()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelTool
        '
        Me.PanelTool.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelTool.AutoScroll = True
        Me.PanelTool.Location = New System.Drawing.Point(7, 29)
        Me.PanelTool.Name = "PanelTool"
        Me.PanelTool.Size = New System.Drawing.Size(479, 445)
        Me.PanelTool.TabIndex = 0
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FichierToolStripMenuItem, Me.ChargerLeFichierParDéfautToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(490, 24)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FichierToolStripMenuItem
        '
        Me.FichierToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ChargerUnFichierOutilToolStripMenuItem, Me.EnregistrerCeFichierToolStripMenuItem, Me.EnregistrerCeFichierCommeFichierParDefaultToolStripMenuItem})
        Me.FichierToolStripMenuItem.Name = "FichierToolStripMenuItem"
        Me.FichierToolStripMenuItem.Size = New System.Drawing.Size(50, 20)
        Me.FichierToolStripMenuItem.Text = "Fichier"
        '
        'ChargerUnFichierOutilToolStripMenuItem
        '
        Me.ChargerUnFichierOutilToolStripMenuItem.Name = "ChargerUnFichierOutilToolStripMenuItem"
        Me.ChargerUnFichierOutilToolStripMenuItem.Size = New System.Drawing.Size(328, 22)
        Me.ChargerUnFichierOutilToolStripMenuItem.Text = "Charger un fichier outils"
        '
        'EnregistrerCeFichierToolStripMenuItem
        '
        Me.EnregistrerCeFichierToolStripMenuItem.Name = "EnregistrerCeFichierToolStripMenuItem"
        Me.EnregistrerCeFichierToolStripMenuItem.Size = New System.Drawing.Size(328, 22)
        Me.EnregistrerCeFichierToolStripMenuItem.Text = "Enregistrer ce fichier outils"
        '
        'EnregistrerCeFichierCommeFichierParDefaultToolStripMenuItem
        '
        Me.EnregistrerCeFichierCommeFichierParDefaultToolStripMenuItem.Name = "EnregistrerCeFichierCommeFichierParDefaultToolStripMenuItem"
        Me.EnregistrerCeFichierCommeFichierParDefaultToolStripMenuItem.Size = New System.Drawing.Size(328, 22)
        Me.EnregistrerCeFichierCommeFichierParDefaultToolStripMenuItem.Text = "Enregistrer ce fichier outils comme celui par default"
        '
        'ChargerLeFichierParDéfautToolStripMenuItem
        '
        Me.ChargerLeFichierParDéfautToolStripMenuItem.Name = "ChargerLeFichierParDéfautToolStripMenuItem"
        Me.ChargerLeFichierParDéfautToolStripMenuItem.Size = New System.Drawing.Size(155, 20)
        Me.ChargerLeFichierParDéfautToolStripMenuItem.Text = "Charger le fichier par défaut"
        '
        'SaveListTool
        '
        Me.SaveListTool.Filter = "Liste d'outil (*.lto)|*.lto"
        Me.SaveListTool.Title = "Sauver une liste d'outils"
        '
        'OpenFileTool
        '
        Me.OpenFileTool.FileName = "OpenFileDialog1"
        Me.OpenFileTool.Filter = "Liste d'outil (*.lto)|*.lto"
        Me.OpenFileTool.Title = "Charger une liste d'outils"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(4, 486)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(237, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Listes du logiciel Cutting tools manager :"
        '
        'ComboListe
        '
        Me.ComboListe.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboListe.FormattingEnabled = True
        Me.ComboListe.Location = New System.Drawing.Point(237, 483)
        Me.ComboListe.Name = "ComboListe"
        Me.ComboListe.Size = New System.Drawing.Size(185, 21)
        Me.ComboListe.TabIndex = 3
        '
        'BtnLoadListe
        '
        Me.BtnLoadListe.Location = New System.Drawing.Point(426, 483)
        Me.BtnLoadListe.Name = "BtnLoadListe"
        Me.BtnLoadListe.Size = New System.Drawing.Size(60, 21)
        Me.BtnLoadListe.TabIndex = 4
        Me.BtnLoadListe.Text = "Charger"
        Me.BtnLoadListe.UseVisualStyleBackColor = True
        '
        'Liste_outils
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(490, 511)
        Me.Controls.Add(Me.BtnLoadListe)
        Me.Controls.Add(Me.ComboListe)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PanelTool)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Liste_outils"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "liste_outils"
        Me.TopMost = True
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PanelTool As System.Windows.Forms.Panel
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FichierToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChargerUnFichierOutilToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnregistrerCeFichierToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnregistrerCeFichierCommeFichierParDefaultToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveListTool As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileTool As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ChargerLeFichierParDéfautToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboListe As System.Windows.Forms.ComboBox
    Friend WithEvents BtnLoadListe As System.Windows.Forms.Button
End Class
