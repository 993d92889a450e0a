<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TournageProfilEbauche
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TournageProfilEbauche))
		Me.LabelDescription = New System.Windows.Forms.Label
		Me.btnchoixliste = New System.Windows.Forms.Button
		Me.Label2 = New System.Windows.Forms.Label
		Me.BtnValide = New System.Windows.Forms.Button
		Me.TimerAnim = New System.Windows.Forms.Timer(Me.components)
		Me.Label3 = New System.Windows.Forms.Label
		Me.EpaissLimit = New System.Windows.Forms.NumericUpDown
		Me.Label1 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.profpasse = New System.Windows.Forms.NumericUpDown
		Me.TimerChangePasse = New System.Windows.Forms.Timer(Me.components)
		Me.loadingPasse = New System.Windows.Forms.Label
		Me.TimerCalculPasse = New System.Windows.Forms.Timer(Me.components)
		Me.ecran = New System.Windows.Forms.PictureBox
		Me.BtnOptions = New System.Windows.Forms.Button
		Me.Options = New System.Windows.Forms.GroupBox
		Me.ButtonRefresh = New System.Windows.Forms.Button
		Me.BtnEditionTrajectoire = New System.Windows.Forms.Button
		Me.Infosoutil1 = New LANROVEL.infosoutil
		CType(Me.EpaissLimit, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.profpasse, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ecran, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Options.SuspendLayout()
		Me.SuspendLayout()
		'
		'LabelDescription
		'
		Me.LabelDescription.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.LabelDescription.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.LabelDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LabelDescription.Location = New System.Drawing.Point(12, 9)
		Me.LabelDescription.Name = "LabelDescription"
		Me.LabelDescription.Size = New System.Drawing.Size(238, 23)
		Me.LabelDescription.TabIndex = 39
		Me.LabelDescription.Text = "Ebauche tournage"
		Me.LabelDescription.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'btnchoixliste
		'
		Me.btnchoixliste.AutoSize = True
		Me.btnchoixliste.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnchoixliste.Location = New System.Drawing.Point(429, 10)
		Me.btnchoixliste.Name = "btnchoixliste"
		Me.btnchoixliste.Size = New System.Drawing.Size(62, 23)
		Me.btnchoixliste.TabIndex = 40
		Me.btnchoixliste.Text = "liste outils"
		Me.btnchoixliste.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.btnchoixliste.UseVisualStyleBackColor = True
		'
		'Label2
		'
		Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.Location = New System.Drawing.Point(256, 7)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(51, 18)
		Me.Label2.TabIndex = 41
		Me.Label2.Text = "Outil : "
		'
		'BtnValide
		'
		Me.BtnValide.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.BtnValide.Location = New System.Drawing.Point(369, 440)
		Me.BtnValide.Name = "BtnValide"
		Me.BtnValide.Size = New System.Drawing.Size(122, 22)
		Me.BtnValide.TabIndex = 42
		Me.BtnValide.Text = "Valider l'opération"
		Me.BtnValide.UseVisualStyleBackColor = True
		'
		'TimerAnim
		'
		Me.TimerAnim.Enabled = True
		'
		'Label3
		'
		Me.Label3.ForeColor = System.Drawing.Color.Red
		Me.Label3.Location = New System.Drawing.Point(12, 50)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(174, 16)
		Me.Label3.TabIndex = 52
		Me.Label3.Text = "Sélectionner le profil sur l'écran"
		'
		'EpaissLimit
		'
		Me.EpaissLimit.DecimalPlaces = 2
		Me.EpaissLimit.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
		Me.EpaissLimit.Location = New System.Drawing.Point(239, 19)
		Me.EpaissLimit.Minimum = New Decimal(New Integer() {5, 0, 0, 65536})
		Me.EpaissLimit.Name = "EpaissLimit"
		Me.EpaissLimit.Size = New System.Drawing.Size(47, 20)
		Me.EpaissLimit.TabIndex = 56
		Me.EpaissLimit.Value = New Decimal(New Integer() {5, 0, 0, 65536})
		'
		'Label1
		'
		Me.Label1.Location = New System.Drawing.Point(158, 21)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(81, 15)
		Me.Label1.TabIndex = 55
		Me.Label1.Text = "Sur-épaisseur  :"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Label4
		'
		Me.Label4.Location = New System.Drawing.Point(3, 19)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(111, 15)
		Me.Label4.TabIndex = 54
		Me.Label4.Text = "Profondeur de passe :"
		Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'profpasse
		'
		Me.profpasse.DecimalPlaces = 2
		Me.profpasse.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
		Me.profpasse.Location = New System.Drawing.Point(112, 18)
		Me.profpasse.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
		Me.profpasse.Name = "profpasse"
		Me.profpasse.Size = New System.Drawing.Size(48, 20)
		Me.profpasse.TabIndex = 53
		Me.profpasse.Value = New Decimal(New Integer() {2, 0, 0, 0})
		'
		'TimerChangePasse
		'
		Me.TimerChangePasse.Enabled = True
		Me.TimerChangePasse.Interval = 2000
		'
		'loadingPasse
		'
		Me.loadingPasse.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.loadingPasse.ForeColor = System.Drawing.Color.Blue
		Me.loadingPasse.Location = New System.Drawing.Point(312, 50)
		Me.loadingPasse.Name = "loadingPasse"
		Me.loadingPasse.Size = New System.Drawing.Size(174, 16)
		Me.loadingPasse.TabIndex = 57
		Me.loadingPasse.Text = "Veuillez patienter ..."
		Me.loadingPasse.Visible = False
		'
		'TimerCalculPasse
		'
		Me.TimerCalculPasse.Interval = 1000
		'
		'ecran
		'
		Me.ecran.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.ecran.BackColor = System.Drawing.Color.White
		Me.ecran.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.ecran.Location = New System.Drawing.Point(12, 69)
		Me.ecran.Name = "ecran"
		Me.ecran.Size = New System.Drawing.Size(474, 313)
		Me.ecran.TabIndex = 51
		Me.ecran.TabStop = False
		'
		'BtnOptions
		'
		Me.BtnOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.BtnOptions.Cursor = System.Windows.Forms.Cursors.Hand
		Me.BtnOptions.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.BtnOptions.Image = CType(resources.GetObject("BtnOptions.Image"), System.Drawing.Image)
		Me.BtnOptions.Location = New System.Drawing.Point(288, 440)
		Me.BtnOptions.Name = "BtnOptions"
		Me.BtnOptions.Size = New System.Drawing.Size(75, 22)
		Me.BtnOptions.TabIndex = 85
		Me.BtnOptions.UseVisualStyleBackColor = True
		'
		'Options
		'
		Me.Options.Controls.Add(Me.ButtonRefresh)
		Me.Options.Controls.Add(Me.BtnEditionTrajectoire)
		Me.Options.Controls.Add(Me.profpasse)
		Me.Options.Controls.Add(Me.Label4)
		Me.Options.Controls.Add(Me.Label1)
		Me.Options.Controls.Add(Me.EpaissLimit)
		Me.Options.Location = New System.Drawing.Point(12, 388)
		Me.Options.Name = "Options"
		Me.Options.Size = New System.Drawing.Size(479, 48)
		Me.Options.TabIndex = 86
		Me.Options.TabStop = False
		Me.Options.Text = "Options"
		Me.Options.Visible = False
		'
		'ButtonRefresh
		'
		Me.ButtonRefresh.Location = New System.Drawing.Point(289, 18)
		Me.ButtonRefresh.Name = "ButtonRefresh"
		Me.ButtonRefresh.Size = New System.Drawing.Size(69, 22)
		Me.ButtonRefresh.TabIndex = 58
		Me.ButtonRefresh.Text = "Actualiser"
		Me.ButtonRefresh.UseVisualStyleBackColor = True
		'
		'BtnEditionTrajectoire
		'
		Me.BtnEditionTrajectoire.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.BtnEditionTrajectoire.Location = New System.Drawing.Point(362, 18)
		Me.BtnEditionTrajectoire.Name = "BtnEditionTrajectoire"
		Me.BtnEditionTrajectoire.Size = New System.Drawing.Size(112, 22)
		Me.BtnEditionTrajectoire.TabIndex = 57
		Me.BtnEditionTrajectoire.Text = "Editer les trajectoires"
		Me.BtnEditionTrajectoire.UseVisualStyleBackColor = True
		'
		'Infosoutil1
		'
		Me.Infosoutil1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Infosoutil1.Location = New System.Drawing.Point(298, 9)
		Me.Infosoutil1.Name = "Infosoutil1"
		Me.Infosoutil1.Size = New System.Drawing.Size(125, 33)
		Me.Infosoutil1.TabIndex = 50
		'
		'TournageProfilEbauche
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(498, 466)
		Me.Controls.Add(Me.Options)
		Me.Controls.Add(Me.BtnOptions)
		Me.Controls.Add(Me.loadingPasse)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.ecran)
		Me.Controls.Add(Me.Infosoutil1)
		Me.Controls.Add(Me.BtnValide)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.btnchoixliste)
		Me.Controls.Add(Me.LabelDescription)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "TournageProfilEbauche"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Tournage Profil Extérieur Ebauche"
		Me.TopMost = True
		CType(Me.EpaissLimit, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.profpasse, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ecran, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Options.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents LabelDescription As System.Windows.Forms.Label
	Friend WithEvents btnchoixliste As System.Windows.Forms.Button
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents BtnValide As System.Windows.Forms.Button
	Friend WithEvents Infosoutil1 As LANROVEL.infosoutil
	Friend WithEvents ecran As System.Windows.Forms.PictureBox
	Friend WithEvents TimerAnim As System.Windows.Forms.Timer
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents EpaissLimit As System.Windows.Forms.NumericUpDown
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents profpasse As System.Windows.Forms.NumericUpDown
	Friend WithEvents TimerChangePasse As System.Windows.Forms.Timer
	Friend WithEvents loadingPasse As System.Windows.Forms.Label
	Friend WithEvents TimerCalculPasse As System.Windows.Forms.Timer
	Friend WithEvents BtnOptions As System.Windows.Forms.Button
	Friend WithEvents Options As System.Windows.Forms.GroupBox
	Friend WithEvents BtnEditionTrajectoire As System.Windows.Forms.Button
	Friend WithEvents ButtonRefresh As System.Windows.Forms.Button
End Class
