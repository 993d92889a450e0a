<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Imports_dxf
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Imports_dxf))
        Me.OpenFileDxf = New System.Windows.Forms.OpenFileDialog
        Me.ButtonSuivant = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.ListeCalques = New System.Windows.Forms.ListBox
        Me.BtnOpenDxf = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Labeldesignation = New System.Windows.Forms.Label
        Me.BtnFermer = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OpenFileDxf
        '
        Me.OpenFileDxf.Filter = "Fichiers DXF|*.dxf"
        '
        'ButtonSuivant
        '
        Me.ButtonSuivant.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonSuivant.Location = New System.Drawing.Point(242, 180)
        Me.ButtonSuivant.Name = "ButtonSuivant"
        Me.ButtonSuivant.Size = New System.Drawing.Size(182, 33)
        Me.ButtonSuivant.TabIndex = 0
        Me.ButtonSuivant.Text = "Importer le calque sélectionné"
        Me.ButtonSuivant.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.BtnFermer)
        Me.GroupBox1.Controls.Add(Me.ListeCalques)
        Me.GroupBox1.Controls.Add(Me.BtnOpenDxf)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Controls.Add(Me.Labeldesignation)
        Me.GroupBox1.Controls.Add(Me.ButtonSuivant)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(430, 258)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Assistant dxf"
        '
        'ListeCalques
        '
        Me.ListeCalques.FormattingEnabled = True
        Me.ListeCalques.Location = New System.Drawing.Point(6, 104)
        Me.ListeCalques.Name = "ListeCalques"
        Me.ListeCalques.Size = New System.Drawing.Size(230, 147)
        Me.ListeCalques.TabIndex = 5
        '
        'BtnOpenDxf
        '
        Me.BtnOpenDxf.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnOpenDxf.Location = New System.Drawing.Point(242, 105)
        Me.BtnOpenDxf.Name = "BtnOpenDxf"
        Me.BtnOpenDxf.Size = New System.Drawing.Size(182, 30)
        Me.BtnOpenDxf.TabIndex = 4
        Me.BtnOpenDxf.Text = "Sélectionner le fichier dxf"
        Me.BtnOpenDxf.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.ForeColor = System.Drawing.Color.Navy
        Me.Label1.Location = New System.Drawing.Point(92, 71)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(332, 31)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Bienvenue dans l'assistant "
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Image = Global.LANROVEL.My.Resources.Resources.importdxf
        Me.PictureBox1.Location = New System.Drawing.Point(6, 16)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(80, 86)
        Me.PictureBox1.TabIndex = 2
        Me.PictureBox1.TabStop = False
        '
        'Labeldesignation
        '
        Me.Labeldesignation.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Labeldesignation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Labeldesignation.Location = New System.Drawing.Point(92, 16)
        Me.Labeldesignation.Name = "Labeldesignation"
        Me.Labeldesignation.Size = New System.Drawing.Size(332, 48)
        Me.Labeldesignation.TabIndex = 1
        Me.Labeldesignation.Text = "Bienvenue dans l'assistant DXF (Recomandé R14 ou <)"
        '
        'BtnFermer
        '
        Me.BtnFermer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnFermer.Location = New System.Drawing.Point(242, 219)
        Me.BtnFermer.Name = "BtnFermer"
        Me.BtnFermer.Size = New System.Drawing.Size(182, 33)
        Me.BtnFermer.TabIndex = 6
        Me.BtnFermer.Text = "Fermer"
        Me.BtnFermer.UseVisualStyleBackColor = True
        '
        'Imports_dxf
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(452, 275)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Imports_dxf"
        Me.Text = "Importer un fichier dxf"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OpenFileDxf As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ButtonSuivant As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Labeldesignation As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents BtnOpenDxf As System.Windows.Forms.Button
    Public WithEvents ListeCalques As System.Windows.Forms.ListBox
    Friend WithEvents BtnFermer As System.Windows.Forms.Button
End Class
