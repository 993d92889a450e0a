<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PochesCirculaires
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PochesCirculaires))
        Me.LabelDescription = New System.Windows.Forms.Label
        Me.btnchoixliste = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.BtnValide = New System.Windows.Forms.Button
        Me.ecran = New System.Windows.Forms.PictureBox
        Me.TimerAffecte = New System.Windows.Forms.Timer(Me.components)
        Me.Profpasses = New System.Windows.Forms.NumericUpDown
        Me.Label6 = New System.Windows.Forms.Label
        Me.depprof = New System.Windows.Forms.NumericUpDown
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.finprof = New System.Windows.Forms.NumericUpDown
        Me.LabelMessage = New System.Windows.Forms.Label
        Me.EpaisseurSemiFinition = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.RecalculAll = New System.Windows.Forms.Timer(Me.components)
        Me.TimerStart = New System.Windows.Forms.Timer(Me.components)
        Me.ComboTypeDeDescente = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.PasseFinale = New System.Windows.Forms.CheckBox
        Me.BtnOptions = New System.Windows.Forms.Button
        Me.Options = New System.Windows.Forms.GroupBox
        Me.PassesEbauches = New System.Windows.Forms.CheckBox
        Me.Infosoutil1 = New LANROVEL.infosoutil
        Me.BtnEffacer = New System.Windows.Forms.Button
        CType(Me.ecran, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Profpasses, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.depprof, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.finprof, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EpaisseurSemiFinition, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Options.SuspendLayout()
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
        Me.BtnValide.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnValide.Location = New System.Drawing.Point(229, 544)
        Me.BtnValide.Name = "BtnValide"
        Me.BtnValide.Size = New System.Drawing.Size(111, 22)
        Me.BtnValide.TabIndex = 42
        Me.BtnValide.Text = "Valider l'opération"
        Me.BtnValide.UseVisualStyleBackColor = True
        '
        'ecran
        '
        Me.ecran.BackColor = System.Drawing.Color.White
        Me.ecran.Location = New System.Drawing.Point(5, 76)
        Me.ecran.Name = "ecran"
        Me.ecran.Size = New System.Drawing.Size(335, 299)
        Me.ecran.TabIndex = 51
        Me.ecran.TabStop = False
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
        Me.Profpasses.Location = New System.Drawing.Point(160, 407)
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
        Me.Label6.Location = New System.Drawing.Point(6, 405)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(156, 22)
        Me.Label6.TabIndex = 78
        Me.Label6.Text = "Profondeur de passe :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'depprof
        '
        Me.depprof.DecimalPlaces = 2
        Me.depprof.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.depprof.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.depprof.Location = New System.Drawing.Point(90, 380)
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
        Me.Label1.Location = New System.Drawing.Point(6, 378)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 22)
        Me.Label1.TabIndex = 76
        Me.Label1.Text = "Départ Z :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label25
        '
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label25.Location = New System.Drawing.Point(168, 378)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(101, 22)
        Me.Label25.TabIndex = 75
        Me.Label25.Text = "Profondeur Z :"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'finprof
        '
        Me.finprof.DecimalPlaces = 2
        Me.finprof.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.finprof.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.finprof.Location = New System.Drawing.Point(268, 380)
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
        Me.LabelMessage.Size = New System.Drawing.Size(335, 41)
        Me.LabelMessage.TabIndex = 80
        Me.LabelMessage.Text = "Sélectionner une ou plusieures poches circulaires en cliquant à l'intérieur :"
        Me.LabelMessage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'EpaisseurSemiFinition
        '
        Me.EpaisseurSemiFinition.DecimalPlaces = 1
        Me.EpaisseurSemiFinition.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EpaisseurSemiFinition.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.EpaisseurSemiFinition.Location = New System.Drawing.Point(199, 12)
        Me.EpaisseurSemiFinition.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.EpaisseurSemiFinition.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.EpaisseurSemiFinition.Name = "EpaisseurSemiFinition"
        Me.EpaisseurSemiFinition.Size = New System.Drawing.Size(72, 22)
        Me.EpaisseurSemiFinition.TabIndex = 78
        Me.EpaisseurSemiFinition.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.EpaisseurSemiFinition.Value = New Decimal(New Integer() {5, 0, 0, 65536})
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label3.Location = New System.Drawing.Point(7, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(199, 18)
        Me.Label3.TabIndex = 79
        Me.Label3.Text = "Sur-épaisseur avant finition :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        'ComboTypeDeDescente
        '
        Me.ComboTypeDeDescente.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboTypeDeDescente.FormattingEnabled = True
        Me.ComboTypeDeDescente.Items.AddRange(New Object() {"Descente droite", "Descente hélicoïdale"})
        Me.ComboTypeDeDescente.Location = New System.Drawing.Point(135, 78)
        Me.ComboTypeDeDescente.Name = "ComboTypeDeDescente"
        Me.ComboTypeDeDescente.Size = New System.Drawing.Size(190, 21)
        Me.ComboTypeDeDescente.TabIndex = 81
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label5.Location = New System.Drawing.Point(6, 74)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(129, 22)
        Me.Label5.TabIndex = 82
        Me.Label5.Text = "Type de descente :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PasseFinale
        '
        Me.PasseFinale.AutoSize = True
        Me.PasseFinale.Checked = True
        Me.PasseFinale.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PasseFinale.Location = New System.Drawing.Point(10, 58)
        Me.PasseFinale.Name = "PasseFinale"
        Me.PasseFinale.Size = New System.Drawing.Size(197, 17)
        Me.PasseFinale.TabIndex = 83
        Me.PasseFinale.Text = "Passe finition sur toute la profondeur"
        Me.PasseFinale.UseVisualStyleBackColor = True
        '
        'BtnOptions
        '
        Me.BtnOptions.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnOptions.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnOptions.Image = CType(resources.GetObject("BtnOptions.Image"), System.Drawing.Image)
        Me.BtnOptions.Location = New System.Drawing.Point(265, 408)
        Me.BtnOptions.Name = "BtnOptions"
        Me.BtnOptions.Size = New System.Drawing.Size(75, 23)
        Me.BtnOptions.TabIndex = 84
        Me.BtnOptions.UseVisualStyleBackColor = True
        '
        'Options
        '
        Me.Options.Controls.Add(Me.PassesEbauches)
        Me.Options.Controls.Add(Me.EpaisseurSemiFinition)
        Me.Options.Controls.Add(Me.Label3)
        Me.Options.Controls.Add(Me.Label5)
        Me.Options.Controls.Add(Me.ComboTypeDeDescente)
        Me.Options.Controls.Add(Me.PasseFinale)
        Me.Options.Location = New System.Drawing.Point(9, 431)
        Me.Options.Name = "Options"
        Me.Options.Size = New System.Drawing.Size(331, 107)
        Me.Options.TabIndex = 85
        Me.Options.TabStop = False
        Me.Options.Text = "Options"
        Me.Options.Visible = False
        '
        'PassesEbauches
        '
        Me.PassesEbauches.AutoSize = True
        Me.PassesEbauches.Checked = True
        Me.PassesEbauches.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PassesEbauches.Location = New System.Drawing.Point(10, 37)
        Me.PassesEbauches.Name = "PassesEbauches"
        Me.PassesEbauches.Size = New System.Drawing.Size(113, 17)
        Me.PassesEbauches.TabIndex = 84
        Me.PassesEbauches.Text = "Passes d'ébauche"
        Me.PassesEbauches.UseVisualStyleBackColor = True
        '
        'Infosoutil1
        '
        Me.Infosoutil1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Infosoutil1.Location = New System.Drawing.Point(57, 37)
        Me.Infosoutil1.Name = "Infosoutil1"
        Me.Infosoutil1.Size = New System.Drawing.Size(125, 33)
        Me.Infosoutil1.TabIndex = 50
        '
        'BtnEffacer
        '
        Me.BtnEffacer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnEffacer.Location = New System.Drawing.Point(167, 544)
        Me.BtnEffacer.Name = "BtnEffacer"
        Me.BtnEffacer.Size = New System.Drawing.Size(56, 22)
        Me.BtnEffacer.TabIndex = 86
        Me.BtnEffacer.Text = "Effacer"
        Me.BtnEffacer.UseVisualStyleBackColor = True
        '
        'PochesCirculaires
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(344, 569)
        Me.Controls.Add(Me.BtnEffacer)
        Me.Controls.Add(Me.BtnValide)
        Me.Controls.Add(Me.Options)
        Me.Controls.Add(Me.BtnOptions)
        Me.Controls.Add(Me.Profpasses)
        Me.Controls.Add(Me.finprof)
        Me.Controls.Add(Me.depprof)
        Me.Controls.Add(Me.LabelMessage)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.ecran)
        Me.Controls.Add(Me.Infosoutil1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnchoixliste)
        Me.Controls.Add(Me.LabelDescription)
        Me.Controls.Add(Me.Label6)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PochesCirculaires"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Poche"
        Me.TopMost = True
        CType(Me.ecran, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Profpasses, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.depprof, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.finprof, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EpaisseurSemiFinition, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Options.ResumeLayout(False)
        Me.Options.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelDescription As System.Windows.Forms.Label
    Friend WithEvents btnchoixliste As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents BtnValide As System.Windows.Forms.Button
    Friend WithEvents Infosoutil1 As LANROVEL.infosoutil
    Friend WithEvents ecran As System.Windows.Forms.PictureBox
    Friend WithEvents TimerAffecte As System.Windows.Forms.Timer
    Friend WithEvents Profpasses As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents depprof As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents finprof As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelMessage As System.Windows.Forms.Label
    Friend WithEvents EpaisseurSemiFinition As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents RecalculAll As System.Windows.Forms.Timer
    Friend WithEvents TimerStart As System.Windows.Forms.Timer
    Friend WithEvents ComboTypeDeDescente As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents PasseFinale As System.Windows.Forms.CheckBox
    Friend WithEvents BtnOptions As System.Windows.Forms.Button
    Friend WithEvents Options As System.Windows.Forms.GroupBox
    Friend WithEvents PassesEbauches As System.Windows.Forms.CheckBox
    Friend WithEvents BtnEffacer As System.Windows.Forms.Button
End Class
