<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class splash_infos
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(splash_infos))
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Labellicence = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.OpenADF = New System.Windows.Forms.PictureBox
        Me.NewADF1 = New System.Windows.Forms.PictureBox
        Me.NewADF2 = New System.Windows.Forms.PictureBox
        Me.Help1 = New System.Windows.Forms.Label
        Me.Help2 = New System.Windows.Forms.Label
        Me.Help3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.LinkClose = New System.Windows.Forms.LinkLabel
        Me.Label4 = New System.Windows.Forms.Label
        Me.Help4 = New System.Windows.Forms.Label
        Me.NewGAM1 = New System.Windows.Forms.PictureBox
        Me.Label6 = New System.Windows.Forms.Label
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OpenADF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NewADF1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NewADF2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NewGAM1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 20000
        '
        'Labellicence
        '
        Me.Labellicence.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Labellicence.BackColor = System.Drawing.Color.Transparent
        Me.Labellicence.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labellicence.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Labellicence.Location = New System.Drawing.Point(335, 4)
        Me.Labellicence.Name = "Labellicence"
        Me.Labellicence.Size = New System.Drawing.Size(197, 24)
        Me.Labellicence.TabIndex = 3
        Me.Labellicence.Text = "VERSION DEMO"
        Me.Labellicence.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(29, 17)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(483, 148)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = False
        '
        'OpenADF
        '
        Me.OpenADF.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.OpenADF.Cursor = System.Windows.Forms.Cursors.Hand
        Me.OpenADF.Image = CType(resources.GetObject("OpenADF.Image"), System.Drawing.Image)
        Me.OpenADF.Location = New System.Drawing.Point(409, 190)
        Me.OpenADF.Name = "OpenADF"
        Me.OpenADF.Size = New System.Drawing.Size(128, 92)
        Me.OpenADF.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.OpenADF.TabIndex = 5
        Me.OpenADF.TabStop = False
        '
        'NewADF1
        '
        Me.NewADF1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.NewADF1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.NewADF1.Image = CType(resources.GetObject("NewADF1.Image"), System.Drawing.Image)
        Me.NewADF1.Location = New System.Drawing.Point(4, 190)
        Me.NewADF1.Name = "NewADF1"
        Me.NewADF1.Size = New System.Drawing.Size(128, 92)
        Me.NewADF1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.NewADF1.TabIndex = 6
        Me.NewADF1.TabStop = False
        '
        'NewADF2
        '
        Me.NewADF2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.NewADF2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.NewADF2.Image = CType(resources.GetObject("NewADF2.Image"), System.Drawing.Image)
        Me.NewADF2.Location = New System.Drawing.Point(139, 190)
        Me.NewADF2.Name = "NewADF2"
        Me.NewADF2.Size = New System.Drawing.Size(128, 92)
        Me.NewADF2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.NewADF2.TabIndex = 7
        Me.NewADF2.TabStop = False
        '
        'Help1
        '
        Me.Help1.Location = New System.Drawing.Point(412, 285)
        Me.Help1.Name = "Help1"
        Me.Help1.Size = New System.Drawing.Size(124, 40)
        Me.Help1.TabIndex = 8
        Me.Help1.Text = "Permet d'ouvrir un fichier déjà existant"
        Me.Help1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Help2
        '
        Me.Help2.Location = New System.Drawing.Point(4, 285)
        Me.Help2.Name = "Help2"
        Me.Help2.Size = New System.Drawing.Size(128, 44)
        Me.Help2.TabIndex = 9
        Me.Help2.Text = "Création d'un dessin technique pour une fabrication"
        Me.Help2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Help3
        '
        Me.Help3.Location = New System.Drawing.Point(140, 285)
        Me.Help3.Name = "Help3"
        Me.Help3.Size = New System.Drawing.Size(128, 46)
        Me.Help3.TabIndex = 10
        Me.Help3.Text = "Création d'une illustration pour un dossier de travail ou un cours"
        Me.Help3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(411, 168)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(124, 20)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Ouvrir"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(5, 168)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(125, 20)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Dessin technique"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(141, 168)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(124, 20)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Illustration"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LinkClose
        '
        Me.LinkClose.AutoSize = True
        Me.LinkClose.LinkColor = System.Drawing.Color.DarkGray
        Me.LinkClose.Location = New System.Drawing.Point(429, 28)
        Me.LinkClose.Name = "LinkClose"
        Me.LinkClose.Size = New System.Drawing.Size(102, 13)
        Me.LinkClose.TabIndex = 14
        Me.LinkClose.TabStop = True
        Me.LinkClose.Text = "Fermer cette fenetre"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Gray
        Me.Label4.Location = New System.Drawing.Point(429, 147)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(109, 13)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Version : 04/11/2013"
        '
        'Help4
        '
        Me.Help4.Location = New System.Drawing.Point(277, 286)
        Me.Help4.Name = "Help4"
        Me.Help4.Size = New System.Drawing.Size(123, 40)
        Me.Help4.TabIndex = 17
        Me.Help4.Text = "Création de contrats de phases avec illustrations"
        Me.Help4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'NewGAM1
        '
        Me.NewGAM1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.NewGAM1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.NewGAM1.Image = CType(resources.GetObject("NewGAM1.Image"), System.Drawing.Image)
        Me.NewGAM1.Location = New System.Drawing.Point(274, 190)
        Me.NewGAM1.Name = "NewGAM1"
        Me.NewGAM1.Size = New System.Drawing.Size(128, 92)
        Me.NewGAM1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.NewGAM1.TabIndex = 16
        Me.NewGAM1.TabStop = False
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(276, 169)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(124, 20)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "Contrats de phases"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'splash_infos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(543, 336)
        Me.ControlBox = False
        Me.Controls.Add(Me.Help4)
        Me.Controls.Add(Me.NewGAM1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.LinkClose)
        Me.Controls.Add(Me.Help3)
        Me.Controls.Add(Me.Help2)
        Me.Controls.Add(Me.Help1)
        Me.Controls.Add(Me.NewADF2)
        Me.Controls.Add(Me.NewADF1)
        Me.Controls.Add(Me.OpenADF)
        Me.Controls.Add(Me.Labellicence)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "splash_infos"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OpenADF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NewADF1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NewADF2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NewGAM1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Labellicence As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents OpenADF As System.Windows.Forms.PictureBox
    Friend WithEvents NewADF1 As System.Windows.Forms.PictureBox
    Friend WithEvents NewADF2 As System.Windows.Forms.PictureBox
    Friend WithEvents Help1 As System.Windows.Forms.Label
    Friend WithEvents Help2 As System.Windows.Forms.Label
    Friend WithEvents Help3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LinkClose As System.Windows.Forms.LinkLabel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Help4 As System.Windows.Forms.Label
    Friend WithEvents NewGAM1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
End Class
