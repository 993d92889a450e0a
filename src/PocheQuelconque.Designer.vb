<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PocheQuelconque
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PocheQuelconque))
        Me.ecran = New System.Windows.Forms.PictureBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnchoixliste = New System.Windows.Forms.Button
        Me.LabelDescription = New System.Windows.Forms.Label
        Me.EnCours = New System.Windows.Forms.Label
        Me.instruction = New System.Windows.Forms.Label
        Me.BtnValidOperation = New System.Windows.Forms.Button
        Me.ListValid = New System.Windows.Forms.Label
        Me.NombrePasse = New System.Windows.Forms.NumericUpDown
        Me.depprof = New System.Windows.Forms.NumericUpDown
        Me.finprof = New System.Windows.Forms.NumericUpDown
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.BtnEditTrajectoire = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.surepp = New System.Windows.Forms.NumericUpDown
        Me.PanelProfil = New System.Windows.Forms.Panel
        Me.ComboTypeDeDescente = New System.Windows.Forms.ComboBox
        Me.Profpasses = New System.Windows.Forms.NumericUpDown
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblProgress = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Infosoutil1 = New LANROVEL.infosoutil
        CType(Me.ecran, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NombrePasse, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.depprof, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.finprof, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.surepp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelProfil.SuspendLayout()
        CType(Me.Profpasses, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ecran
        '
        Me.ecran.BackColor = System.Drawing.Color.White
        Me.ecran.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ecran.Location = New System.Drawing.Point(3, 125)
        Me.ecran.Name = "ecran"
        Me.ecran.Size = New System.Drawing.Size(324, 273)
        Me.ecran.TabIndex = 0
        Me.ecran.TabStop = False
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(170, 18)
        Me.Label2.TabIndex = 44
        Me.Label2.Text = "Outil : "
        '
        'btnchoixliste
        '
        Me.btnchoixliste.AutoSize = True
        Me.btnchoixliste.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnchoixliste.Location = New System.Drawing.Point(188, 37)
        Me.btnchoixliste.Name = "btnchoixliste"
        Me.btnchoixliste.Size = New System.Drawing.Size(62, 23)
        Me.btnchoixliste.TabIndex = 43
        Me.btnchoixliste.Text = "liste outils"
        Me.btnchoixliste.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnchoixliste.UseVisualStyleBackColor = True
        '
        'LabelDescription
        '
        Me.LabelDescription.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LabelDescription.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelDescription.Location = New System.Drawing.Point(12, 9)
        Me.LabelDescription.Name = "LabelDescription"
        Me.LabelDescription.Size = New System.Drawing.Size(324, 23)
        Me.LabelDescription.TabIndex = 42
        Me.LabelDescription.Text = "Poche rectangulaire"
        Me.LabelDescription.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'EnCours
        '
        Me.EnCours.AutoSize = True
        Me.EnCours.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnCours.Location = New System.Drawing.Point(4, 398)
        Me.EnCours.Name = "EnCours"
        Me.EnCours.Size = New System.Drawing.Size(103, 13)
        Me.EnCours.TabIndex = 45
        Me.EnCours.Text = "Calcul en cours :"
        Me.EnCours.Visible = False
        '
        'instruction
        '
        Me.instruction.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.instruction.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.instruction.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.instruction.ForeColor = System.Drawing.Color.Red
        Me.instruction.Location = New System.Drawing.Point(12, 73)
        Me.instruction.Name = "instruction"
        Me.instruction.Size = New System.Drawing.Size(324, 39)
        Me.instruction.TabIndex = 53
        Me.instruction.Text = "Profil :"
        '
        'BtnValidOperation
        '
        Me.BtnValidOperation.Location = New System.Drawing.Point(175, 534)
        Me.BtnValidOperation.Name = "BtnValidOperation"
        Me.BtnValidOperation.Size = New System.Drawing.Size(168, 26)
        Me.BtnValidOperation.TabIndex = 54
        Me.BtnValidOperation.Text = "Valider l'opération"
        Me.BtnValidOperation.UseVisualStyleBackColor = True
        '
        'ListValid
        '
        Me.ListValid.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ListValid.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListValid.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListValid.ForeColor = System.Drawing.Color.Green
        Me.ListValid.Location = New System.Drawing.Point(3, 359)
        Me.ListValid.Name = "ListValid"
        Me.ListValid.Size = New System.Drawing.Size(324, 13)
        Me.ListValid.TabIndex = 55
        Me.ListValid.Visible = False
        '
        'NombrePasse
        '
        Me.NombrePasse.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NombrePasse.Location = New System.Drawing.Point(166, 28)
        Me.NombrePasse.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.NombrePasse.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NombrePasse.Name = "NombrePasse"
        Me.NombrePasse.Size = New System.Drawing.Size(72, 22)
        Me.NombrePasse.TabIndex = 58
        Me.NombrePasse.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NombrePasse.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'depprof
        '
        Me.depprof.DecimalPlaces = 1
        Me.depprof.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.depprof.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.depprof.Location = New System.Drawing.Point(85, 0)
        Me.depprof.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.depprof.Minimum = New Decimal(New Integer() {200, 0, 0, -2147483648})
        Me.depprof.Name = "depprof"
        Me.depprof.Size = New System.Drawing.Size(72, 22)
        Me.depprof.TabIndex = 57
        Me.depprof.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'finprof
        '
        Me.finprof.DecimalPlaces = 1
        Me.finprof.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.finprof.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.finprof.Location = New System.Drawing.Point(255, 0)
        Me.finprof.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.finprof.Minimum = New Decimal(New Integer() {200, 0, 0, -2147483648})
        Me.finprof.Name = "finprof"
        Me.finprof.Size = New System.Drawing.Size(72, 22)
        Me.finprof.TabIndex = 56
        Me.finprof.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.finprof.Value = New Decimal(New Integer() {1, 0, 0, -2147483648})
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label23.Location = New System.Drawing.Point(3, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(76, 22)
        Me.Label23.TabIndex = 59
        Me.Label23.Text = "Départ Z"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label25
        '
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label25.Location = New System.Drawing.Point(159, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(90, 22)
        Me.Label25.TabIndex = 60
        Me.Label25.Text = "Profondeur Z"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label3.Location = New System.Drawing.Point(4, 26)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(141, 22)
        Me.Label3.TabIndex = 61
        Me.Label3.Text = "Nombre de passe :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BtnEditTrajectoire
        '
        Me.BtnEditTrajectoire.Location = New System.Drawing.Point(15, 534)
        Me.BtnEditTrajectoire.Name = "BtnEditTrajectoire"
        Me.BtnEditTrajectoire.Size = New System.Drawing.Size(154, 26)
        Me.BtnEditTrajectoire.TabIndex = 64
        Me.BtnEditTrajectoire.Text = "Editer le code trajectoire"
        Me.BtnEditTrajectoire.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label4.Location = New System.Drawing.Point(4, 100)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(187, 22)
        Me.Label4.TabIndex = 66
        Me.Label4.Text = "Sur_épaisseur si ébauche :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'surepp
        '
        Me.surepp.DecimalPlaces = 2
        Me.surepp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.surepp.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.surepp.Location = New System.Drawing.Point(197, 100)
        Me.surepp.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.surepp.Name = "surepp"
        Me.surepp.Size = New System.Drawing.Size(72, 22)
        Me.surepp.TabIndex = 65
        Me.surepp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PanelProfil
        '
        Me.PanelProfil.Controls.Add(Me.ListValid)
        Me.PanelProfil.Controls.Add(Me.ComboTypeDeDescente)
        Me.PanelProfil.Controls.Add(Me.Profpasses)
        Me.PanelProfil.Controls.Add(Me.Label6)
        Me.PanelProfil.Controls.Add(Me.Label5)
        Me.PanelProfil.Controls.Add(Me.lblProgress)
        Me.PanelProfil.Controls.Add(Me.Label23)
        Me.PanelProfil.Controls.Add(Me.Label4)
        Me.PanelProfil.Controls.Add(Me.surepp)
        Me.PanelProfil.Controls.Add(Me.ecran)
        Me.PanelProfil.Controls.Add(Me.EnCours)
        Me.PanelProfil.Controls.Add(Me.Label25)
        Me.PanelProfil.Controls.Add(Me.NombrePasse)
        Me.PanelProfil.Controls.Add(Me.finprof)
        Me.PanelProfil.Controls.Add(Me.depprof)
        Me.PanelProfil.Controls.Add(Me.Label3)
        Me.PanelProfil.Location = New System.Drawing.Point(12, 115)
        Me.PanelProfil.Name = "PanelProfil"
        Me.PanelProfil.Size = New System.Drawing.Size(333, 413)
        Me.PanelProfil.TabIndex = 67
        '
        'ComboTypeDeDescente
        '
        Me.ComboTypeDeDescente.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboTypeDeDescente.FormattingEnabled = True
        Me.ComboTypeDeDescente.Items.AddRange(New Object() {"Descente droite", "Descente hélicoïdale"})
        Me.ComboTypeDeDescente.Location = New System.Drawing.Point(133, 76)
        Me.ComboTypeDeDescente.Name = "ComboTypeDeDescente"
        Me.ComboTypeDeDescente.Size = New System.Drawing.Size(191, 21)
        Me.ComboTypeDeDescente.TabIndex = 68
        '
        'Profpasses
        '
        Me.Profpasses.DecimalPlaces = 3
        Me.Profpasses.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Profpasses.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.Profpasses.Location = New System.Drawing.Point(166, 51)
        Me.Profpasses.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.Profpasses.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.Profpasses.Name = "Profpasses"
        Me.Profpasses.Size = New System.Drawing.Size(72, 22)
        Me.Profpasses.TabIndex = 71
        Me.Profpasses.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Profpasses.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label6.Location = New System.Drawing.Point(4, 51)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(156, 22)
        Me.Label6.TabIndex = 70
        Me.Label6.Text = "Profondeur de passe :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label5.Location = New System.Drawing.Point(4, 74)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(141, 22)
        Me.Label5.TabIndex = 69
        Me.Label5.Text = "Type de descente :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblProgress
        '
        Me.lblProgress.AutoSize = True
        Me.lblProgress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgress.ForeColor = System.Drawing.Color.Blue
        Me.lblProgress.Location = New System.Drawing.Point(109, 399)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.Size = New System.Drawing.Size(11, 13)
        Me.lblProgress.TabIndex = 67
        Me.lblProgress.Text = "."
        Me.lblProgress.Visible = False
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'Infosoutil1
        '
        Me.Infosoutil1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Infosoutil1.Location = New System.Drawing.Point(57, 37)
        Me.Infosoutil1.Name = "Infosoutil1"
        Me.Infosoutil1.Size = New System.Drawing.Size(125, 33)
        Me.Infosoutil1.TabIndex = 51
        '
        'PocheQuelconque
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(349, 565)
        Me.Controls.Add(Me.BtnValidOperation)
        Me.Controls.Add(Me.PanelProfil)
        Me.Controls.Add(Me.instruction)
        Me.Controls.Add(Me.Infosoutil1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnchoixliste)
        Me.Controls.Add(Me.LabelDescription)
        Me.Controls.Add(Me.BtnEditTrajectoire)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "PocheQuelconque"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Poche rectangulaire [Beta]"
        Me.TopMost = True
        CType(Me.ecran, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NombrePasse, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.depprof, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.finprof, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.surepp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelProfil.ResumeLayout(False)
        Me.PanelProfil.PerformLayout()
        CType(Me.Profpasses, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ecran As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnchoixliste As System.Windows.Forms.Button
    Friend WithEvents LabelDescription As System.Windows.Forms.Label
    Friend WithEvents EnCours As System.Windows.Forms.Label
    Friend WithEvents Infosoutil1 As LANROVEL.infosoutil
    Friend WithEvents instruction As System.Windows.Forms.Label
    Friend WithEvents BtnValidOperation As System.Windows.Forms.Button
    Friend WithEvents ListValid As System.Windows.Forms.Label
    Friend WithEvents NombrePasse As System.Windows.Forms.NumericUpDown
    Friend WithEvents depprof As System.Windows.Forms.NumericUpDown
    Friend WithEvents finprof As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents BtnEditTrajectoire As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents surepp As System.Windows.Forms.NumericUpDown
    Friend WithEvents PanelProfil As System.Windows.Forms.Panel
    Friend WithEvents lblProgress As System.Windows.Forms.Label
    Friend WithEvents ComboTypeDeDescente As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Profpasses As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
End Class
