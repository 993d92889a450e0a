<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Pross_Processeur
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Pross_Processeur))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FichierToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OuvrirUnFichierToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EnregistrerCeFichierDeConfigurationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ChoixAction = New System.Windows.Forms.ComboBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Enregistrer = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Labelsnap = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Textscript = New System.Windows.Forms.TextBox
        Me.SaveListProc = New System.Windows.Forms.SaveFileDialog
        Me.OpenFileProc = New System.Windows.Forms.OpenFileDialog
        Me.PathFile = New System.Windows.Forms.Label
        Me.BtnSave = New System.Windows.Forms.Button
        Me.MenuStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FichierToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(609, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FichierToolStripMenuItem
        '
        Me.FichierToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OuvrirUnFichierToolStripMenuItem, Me.EnregistrerCeFichierDeConfigurationToolStripMenuItem})
        Me.FichierToolStripMenuItem.Name = "FichierToolStripMenuItem"
        Me.FichierToolStripMenuItem.Size = New System.Drawing.Size(50, 20)
        Me.FichierToolStripMenuItem.Text = "Fichier"
        '
        'OuvrirUnFichierToolStripMenuItem
        '
        Me.OuvrirUnFichierToolStripMenuItem.Name = "OuvrirUnFichierToolStripMenuItem"
        Me.OuvrirUnFichierToolStripMenuItem.Size = New System.Drawing.Size(312, 22)
        Me.OuvrirUnFichierToolStripMenuItem.Text = "Charger un fichier de configuration"
        '
        'EnregistrerCeFichierDeConfigurationToolStripMenuItem
        '
        Me.EnregistrerCeFichierDeConfigurationToolStripMenuItem.Name = "EnregistrerCeFichierDeConfigurationToolStripMenuItem"
        Me.EnregistrerCeFichierDeConfigurationToolStripMenuItem.Size = New System.Drawing.Size(312, 22)
        Me.EnregistrerCeFichierDeConfigurationToolStripMenuItem.Text = "Enregistrer comme fichier de configuration sous"
        '
        'ChoixAction
        '
        Me.ChoixAction.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ChoixAction.FormattingEnabled = True
        Me.ChoixAction.Location = New System.Drawing.Point(6, 19)
        Me.ChoixAction.Name = "ChoixAction"
        Me.ChoixAction.Size = New System.Drawing.Size(213, 21)
        Me.ChoixAction.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Enregistrer)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Textscript)
        Me.GroupBox1.Controls.Add(Me.ChoixAction)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 54)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(587, 429)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Réglage des fonctions"
        '
        'Enregistrer
        '
        Me.Enregistrer.Location = New System.Drawing.Point(263, 402)
        Me.Enregistrer.Name = "Enregistrer"
        Me.Enregistrer.Size = New System.Drawing.Size(168, 21)
        Me.Enregistrer.TabIndex = 5
        Me.Enregistrer.Text = "Appliquer à cette fonction"
        Me.Enregistrer.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Labelsnap)
        Me.GroupBox2.Location = New System.Drawing.Point(437, 19)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(144, 404)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Snap"
        '
        'Labelsnap
        '
        Me.Labelsnap.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Labelsnap.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labelsnap.Location = New System.Drawing.Point(5, 17)
        Me.Labelsnap.Multiline = True
        Me.Labelsnap.Name = "Labelsnap"
        Me.Labelsnap.ReadOnly = True
        Me.Labelsnap.Size = New System.Drawing.Size(133, 381)
        Me.Labelsnap.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 43)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(102, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Script de génération"
        '
        'Textscript
        '
        Me.Textscript.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Textscript.Location = New System.Drawing.Point(6, 59)
        Me.Textscript.Multiline = True
        Me.Textscript.Name = "Textscript"
        Me.Textscript.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Textscript.Size = New System.Drawing.Size(425, 337)
        Me.Textscript.TabIndex = 2
        '
        'SaveListProc
        '
        Me.SaveListProc.Filter = "config (*.par)|*.par"
        Me.SaveListProc.Title = "Sauver une liste d'outils"
        '
        'OpenFileProc
        '
        Me.OpenFileProc.FileName = "OpenFileDialog1"
        Me.OpenFileProc.Filter = "config (*.par)|*.par"
        Me.OpenFileProc.Title = "Charger une liste d'outils"
        '
        'PathFile
        '
        Me.PathFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PathFile.Location = New System.Drawing.Point(12, 29)
        Me.PathFile.Name = "PathFile"
        Me.PathFile.Size = New System.Drawing.Size(587, 22)
        Me.PathFile.TabIndex = 3
        Me.PathFile.Text = "-"
        Me.PathFile.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BtnSave
        '
        Me.BtnSave.Location = New System.Drawing.Point(12, 29)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Size = New System.Drawing.Size(104, 22)
        Me.BtnSave.TabIndex = 4
        Me.BtnSave.Text = "Enregistrer"
        Me.BtnSave.UseVisualStyleBackColor = True
        Me.BtnSave.Visible = False
        '
        'Pross_Processeur
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(609, 485)
        Me.Controls.Add(Me.BtnSave)
        Me.Controls.Add(Me.PathFile)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Pross_Processeur"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Post processeur"
        Me.TopMost = True
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FichierToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChoixAction As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Textscript As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents OuvrirUnFichierToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnregistrerCeFichierDeConfigurationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Enregistrer As System.Windows.Forms.Button
    Friend WithEvents SaveListProc As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileProc As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Labelsnap As System.Windows.Forms.TextBox
    Friend WithEvents PathFile As System.Windows.Forms.Label
    Friend WithEvents BtnSave As System.Windows.Forms.Button
End Class
