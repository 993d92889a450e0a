<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Poche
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Poche))
        Me.LabelDescription = New System.Windows.Forms.Label
        Me.btnchoixliste = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.BtnValide = New System.Windows.Forms.Button
        Me.ecran = New System.Windows.Forms.PictureBox
        Me.RayonOutil = New System.Windows.Forms.NumericUpDown
        Me.Label23 = New System.Windows.Forms.Label
        Me.TimerAffecte = New System.Windows.Forms.Timer(Me.components)
        Me.Profpasses = New System.Windows.Forms.NumericUpDown
        Me.Label6 = New System.Windows.Forms.Label
        Me.depprof = New System.Windows.Forms.NumericUpDown
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.finprof = New System.Windows.Forms.NumericUpDown
        Me.LabelMessage = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.Profondeur = New System.Windows.Forms.TabPage
        Me.Finition = New System.Windows.Forms.TabPage
        Me.BtnSemiFinition = New System.Windows.Forms.Button
        Me.BtnFinition = New System.Windows.Forms.Button
        Me.EpaisseurSemiFinition = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.Ebauche = New System.Windows.Forms.TabPage
        Me.BtnIntermediaire = New System.Windows.Forms.Button
        Me.BtnEvidement = New System.Windows.Forms.Button
        Me.BtnApproche = New System.Windows.Forms.Button
        Me.RecalculAll = New System.Windows.Forms.Timer(Me.components)
        Me.TimerStart = New System.Windows.Forms.Timer(Me.components)
        Me.Infosoutil1 = New LANROVEL.infosoutil
        CType(Me.ecran, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RayonOutil, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Profpasses, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.depprof, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.finprof, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.Profondeur.SuspendLayout()
        Me.Finition.SuspendLayout()
        CType(Me.EpaisseurSemiFinition, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Ebauche.SuspendLayout()
        Me.SuspendLayout()
        '
        'LabelDescription
        '
        Me.LabelDescription.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LabelDescription.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelDescription.Location = New System.Drawing.Point(9, 9)
        Me.LabelDescription.Name = "LabelDescription"
        Me.LabelDescription.Size = New System.Drawing.Size(325, 23)
        Me.LabelDescription.TabIndex = 39
        Me.LabelDescription.Text = "Poche"
        Me.LabelDescription.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnchoixliste
        '
        Me.btnchoixliste.AutoSize = True
        Me.btnchoixliste.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnchoixliste.Location = New System.Drawing.Point(188, 35)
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
        Me.Label2.Location = New System.Drawing.Point(12, 37)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 18)
        Me.Label2.TabIndex = 41
        Me.Label2.Text = "Outil : "
        '
        'BtnValide
        '
        Me.BtnValide.Location = New System.Drawing.Point(218, 476)
        Me.BtnValide.Name = "BtnValide"
        Me.BtnValide.Size = New System.Drawing.Size(122, 22)
        Me.BtnValide.TabIndex = 42
        Me.BtnValide.Text = "Valider l'opération"
        Me.BtnValide.UseVisualStyleBackColor = True
        '
        'ecran
        '
        Me.ecran.BackColor = System.Drawing.Color.White
        Me.ecran.Location = New System.Drawing.Point(5, 76)
        Me.ecran.Name = "ecran"
        Me.ecran.Size = New System.Drawing.Size(335, 298)
        Me.ecran.TabIndex = 51
        Me.ecran.TabStop = False
        '
        'RayonOutil
        '
        Me.RayonOutil.DecimalPlaces = 2
        Me.RayonOutil.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RayonOutil.Location = New System.Drawing.Point(262, 36)
        Me.RayonOutil.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.RayonOutil.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.RayonOutil.Name = "RayonOutil"
        Me.RayonOutil.Size = New System.Drawing.Size(62, 22)
        Me.RayonOutil.TabIndex = 53
        Me.RayonOutil.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.RayonOutil.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label23.Location = New System.Drawing.Point(167, 34)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(101, 22)
        Me.Label23.TabIndex = 52
        Me.Label23.Text = "Rayon fraise :"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TimerAffecte
        '
        Me.TimerAffecte.Interval = 1000
        '
        'Profpasses
        '
        Me.Profpasses.DecimalPlaces = 2
        Me.Profpasses.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Profpasses.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.Profpasses.Location = New System.Drawing.Point(164, 31)
        Me.Profpasses.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.Profpasses.Name = "Profpasses"
        Me.Profpasses.Size = New System.Drawing.Size(72, 22)
        Me.Profpasses.TabIndex = 79
        Me.Profpasses.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Profpasses.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label6.Location = New System.Drawing.Point(6, 30)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(156, 22)
        Me.Label6.TabIndex = 78
        Me.Label6.Text = "Profondeur de passe :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'depprof
        '
        Me.depprof.DecimalPlaces = 1
        Me.depprof.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.depprof.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.depprof.Location = New System.Drawing.Point(70, 5)
        Me.depprof.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.depprof.Minimum = New Decimal(New Integer() {200, 0, 0, -2147483648})
        Me.depprof.Name = "depprof"
        Me.depprof.Size = New System.Drawing.Size(72, 22)
        Me.depprof.TabIndex = 77
        Me.depprof.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(3, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 22)
        Me.Label1.TabIndex = 76
        Me.Label1.Text = "Départ Z"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label25
        '
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label25.Location = New System.Drawing.Point(148, 6)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(101, 22)
        Me.Label25.TabIndex = 75
        Me.Label25.Text = "Profondeur Z"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'finprof
        '
        Me.finprof.DecimalPlaces = 1
        Me.finprof.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.finprof.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.finprof.Location = New System.Drawing.Point(249, 6)
        Me.finprof.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.finprof.Minimum = New Decimal(New Integer() {200, 0, 0, -2147483648})
        Me.finprof.Name = "finprof"
        Me.finprof.Size = New System.Drawing.Size(72, 22)
        Me.finprof.TabIndex = 74
        Me.finprof.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.finprof.Value = New Decimal(New Integer() {10, 0, 0, -2147483648})
        '
        'LabelMessage
        '
        Me.LabelMessage.BackColor = System.Drawing.Color.AntiqueWhite
        Me.LabelMessage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelMessage.Location = New System.Drawing.Point(5, 76)
        Me.LabelMessage.Name = "LabelMessage"
        Me.LabelMessage.Size = New System.Drawing.Size(335, 28)
        Me.LabelMessage.TabIndex = 80
        Me.LabelMessage.Text = "Sélectionner une poche en cliquant à l'intérieur :"
        Me.LabelMessage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.Profondeur)
        Me.TabControl1.Controls.Add(Me.Finition)
        Me.TabControl1.Controls.Add(Me.Ebauche)
        Me.TabControl1.Location = New System.Drawing.Point(5, 380)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(335, 90)
        Me.TabControl1.TabIndex = 81
        '
        'Profondeur
        '
        Me.Profondeur.Controls.Add(Me.depprof)
        Me.Profondeur.Controls.Add(Me.finprof)
        Me.Profondeur.Controls.Add(Me.Label6)
        Me.Profondeur.Controls.Add(Me.Profpasses)
        Me.Profondeur.Controls.Add(Me.Label25)
        Me.Profondeur.Controls.Add(Me.Label1)
        Me.Profondeur.Location = New System.Drawing.Point(4, 22)
        Me.Profondeur.Name = "Profondeur"
        Me.Profondeur.Padding = New System.Windows.Forms.Padding(3)
        Me.Profondeur.Size = New System.Drawing.Size(327, 64)
        Me.Profondeur.TabIndex = 0
        Me.Profondeur.Text = "Profondeur"
        Me.Profondeur.UseVisualStyleBackColor = True
        '
        'Finition
        '
        Me.Finition.Controls.Add(Me.BtnSemiFinition)
        Me.Finition.Controls.Add(Me.BtnFinition)
        Me.Finition.Controls.Add(Me.EpaisseurSemiFinition)
        Me.Finition.Controls.Add(Me.Label3)
        Me.Finition.Location = New System.Drawing.Point(4, 22)
        Me.Finition.Name = "Finition"
        Me.Finition.Padding = New System.Windows.Forms.Padding(3)
        Me.Finition.Size = New System.Drawing.Size(327, 64)
        Me.Finition.TabIndex = 1
        Me.Finition.Text = "Trajectoires finitions"
        Me.Finition.UseVisualStyleBackColor = True
        '
        'BtnSemiFinition
        '
        Me.BtnSemiFinition.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnSemiFinition.ForeColor = System.Drawing.Color.Blue
        Me.BtnSemiFinition.Location = New System.Drawing.Point(6, 35)
        Me.BtnSemiFinition.Name = "BtnSemiFinition"
        Me.BtnSemiFinition.Size = New System.Drawing.Size(134, 23)
        Me.BtnSemiFinition.TabIndex = 81
        Me.BtnSemiFinition.Text = "Trajet semi finition"
        Me.BtnSemiFinition.UseVisualStyleBackColor = True
        '
        'BtnFinition
        '
        Me.BtnFinition.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnFinition.ForeColor = System.Drawing.Color.DarkGreen
        Me.BtnFinition.Location = New System.Drawing.Point(6, 7)
        Me.BtnFinition.Name = "BtnFinition"
        Me.BtnFinition.Size = New System.Drawing.Size(134, 23)
        Me.BtnFinition.TabIndex = 80
        Me.BtnFinition.Text = "Trajet finition"
        Me.BtnFinition.UseVisualStyleBackColor = True
        '
        'EpaisseurSemiFinition
        '
        Me.EpaisseurSemiFinition.DecimalPlaces = 1
        Me.EpaisseurSemiFinition.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EpaisseurSemiFinition.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.EpaisseurSemiFinition.Location = New System.Drawing.Point(260, 36)
        Me.EpaisseurSemiFinition.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.EpaisseurSemiFinition.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.EpaisseurSemiFinition.Name = "EpaisseurSemiFinition"
        Me.EpaisseurSemiFinition.Size = New System.Drawing.Size(61, 22)
        Me.EpaisseurSemiFinition.TabIndex = 78
        Me.EpaisseurSemiFinition.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.EpaisseurSemiFinition.Value = New Decimal(New Integer() {5, 0, 0, 65536})
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label3.Location = New System.Drawing.Point(146, 35)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(108, 22)
        Me.Label3.TabIndex = 79
        Me.Label3.Text = "Sur-épaisseur :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Ebauche
        '
        Me.Ebauche.Controls.Add(Me.BtnIntermediaire)
        Me.Ebauche.Controls.Add(Me.BtnEvidement)
        Me.Ebauche.Controls.Add(Me.BtnApproche)
        Me.Ebauche.Controls.Add(Me.RayonOutil)
        Me.Ebauche.Controls.Add(Me.Label23)
        Me.Ebauche.Location = New System.Drawing.Point(4, 22)
        Me.Ebauche.Name = "Ebauche"
        Me.Ebauche.Size = New System.Drawing.Size(327, 64)
        Me.Ebauche.TabIndex = 2
        Me.Ebauche.Text = "Trajectoires ébauches"
        Me.Ebauche.UseVisualStyleBackColor = True
        '
        'BtnIntermediaire
        '
        Me.BtnIntermediaire.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnIntermediaire.ForeColor = System.Drawing.Color.Chocolate
        Me.BtnIntermediaire.Location = New System.Drawing.Point(167, 6)
        Me.BtnIntermediaire.Name = "BtnIntermediaire"
        Me.BtnIntermediaire.Size = New System.Drawing.Size(154, 23)
        Me.BtnIntermediaire.TabIndex = 85
        Me.BtnIntermediaire.Text = "Trajet intermédiaire"
        Me.BtnIntermediaire.UseVisualStyleBackColor = True
        '
        'BtnEvidement
        '
        Me.BtnEvidement.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnEvidement.ForeColor = System.Drawing.Color.Black
        Me.BtnEvidement.Location = New System.Drawing.Point(6, 35)
        Me.BtnEvidement.Name = "BtnEvidement"
        Me.BtnEvidement.Size = New System.Drawing.Size(155, 23)
        Me.BtnEvidement.TabIndex = 84
        Me.BtnEvidement.Text = "Trajet évidement"
        Me.BtnEvidement.UseVisualStyleBackColor = True
        '
        'BtnApproche
        '
        Me.BtnApproche.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnApproche.ForeColor = System.Drawing.Color.Red
        Me.BtnApproche.Location = New System.Drawing.Point(7, 6)
        Me.BtnApproche.Name = "BtnApproche"
        Me.BtnApproche.Size = New System.Drawing.Size(154, 23)
        Me.BtnApproche.TabIndex = 83
        Me.BtnApproche.Text = "Trajet approche"
        Me.BtnApproche.UseVisualStyleBackColor = True
        '
        'RecalculAll
        '
        Me.RecalculAll.Interval = 1000
        '
        'TimerStart
        '
        Me.TimerStart.Enabled = True
        Me.TimerStart.Interval = 2000
        '
        'Infosoutil1
        '
        Me.Infosoutil1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Infosoutil1.Location = New System.Drawing.Point(57, 37)
        Me.Infosoutil1.Name = "Infosoutil1"
        Me.Infosoutil1.Size = New System.Drawing.Size(125, 33)
        Me.Infosoutil1.TabIndex = 50
        '
        'Poche
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(344, 500)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.LabelMessage)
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
        Me.Name = "Poche"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Poche"
        Me.TopMost = True
        CType(Me.ecran, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RayonOutil, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Profpasses, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.depprof, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.finprof, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.Profondeur.ResumeLayout(False)
        Me.Finition.ResumeLayout(False)
        CType(Me.EpaisseurSemiFinition, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Ebauche.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelDescription As System.Windows.Forms.Label
    Friend WithEvents btnchoixliste As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents BtnValide As System.Windows.Forms.Button
    Friend WithEvents Infosoutil1 As LANROVEL.infosoutil
    Friend WithEvents ecran As System.Windows.Forms.PictureBox
    Friend WithEvents RayonOutil As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents TimerAffecte As System.Windows.Forms.Timer
    Friend WithEvents Profpasses As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents depprof As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents finprof As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelMessage As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents Profondeur As System.Windows.Forms.TabPage
    Friend WithEvents Finition As System.Windows.Forms.TabPage
    Friend WithEvents BtnFinition As System.Windows.Forms.Button
    Friend WithEvents EpaisseurSemiFinition As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents BtnSemiFinition As System.Windows.Forms.Button
    Friend WithEvents Ebauche As System.Windows.Forms.TabPage
    Friend WithEvents BtnApproche As System.Windows.Forms.Button
    Friend WithEvents BtnEvidement As System.Windows.Forms.Button
    Friend WithEvents RecalculAll As System.Windows.Forms.Timer
    Friend WithEvents TimerStart As System.Windows.Forms.Timer
    Friend WithEvents BtnIntermediaire As System.Windows.Forms.Button
End Class
