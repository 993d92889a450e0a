<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Surfacage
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Surfacage))
        Me.LabelDescription = New System.Windows.Forms.Label
        Me.btnchoixliste = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.BtnValide = New System.Windows.Forms.Button
        Me.depprof = New System.Windows.Forms.NumericUpDown
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.finprof = New System.Windows.Forms.NumericUpDown
        Me.Profpasses = New System.Windows.Forms.NumericUpDown
        Me.Label6 = New System.Windows.Forms.Label
        Me.MsgValid = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.HeightSurfacage = New System.Windows.Forms.NumericUpDown
        Me.WidthSurfacage = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.OP4 = New System.Windows.Forms.RadioButton
        Me.OP3 = New System.Windows.Forms.RadioButton
        Me.OP2 = New System.Windows.Forms.RadioButton
        Me.OP1 = New System.Windows.Forms.RadioButton
        Me.Infosoutil1 = New LANROVEL.infosoutil
        CType(Me.depprof, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.finprof, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Profpasses, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HeightSurfacage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WidthSurfacage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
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
        Me.LabelDescription.Text = "Surfacage"
        Me.LabelDescription.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnchoixliste
        '
        Me.btnchoixliste.AutoSize = True
        Me.btnchoixliste.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnchoixliste.Location = New System.Drawing.Point(188, 37)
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
        Me.BtnValide.Location = New System.Drawing.Point(128, 324)
        Me.BtnValide.Name = "BtnValide"
        Me.BtnValide.Size = New System.Drawing.Size(122, 22)
        Me.BtnValide.TabIndex = 42
        Me.BtnValide.Text = "Valider l'opération"
        Me.BtnValide.UseVisualStyleBackColor = True
        '
        'depprof
        '
        Me.depprof.DecimalPlaces = 1
        Me.depprof.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.depprof.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.depprof.Location = New System.Drawing.Point(119, 73)
        Me.depprof.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.depprof.Minimum = New Decimal(New Integer() {200, 0, 0, -2147483648})
        Me.depprof.Name = "depprof"
        Me.depprof.Size = New System.Drawing.Size(72, 22)
        Me.depprof.TabIndex = 46
        Me.depprof.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label23.Location = New System.Drawing.Point(12, 73)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(88, 22)
        Me.Label23.TabIndex = 45
        Me.Label23.Text = "Départ Z"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label25
        '
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label25.Location = New System.Drawing.Point(12, 99)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(101, 22)
        Me.Label25.TabIndex = 44
        Me.Label25.Text = "Profondeur Z"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'finprof
        '
        Me.finprof.DecimalPlaces = 1
        Me.finprof.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.finprof.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.finprof.Location = New System.Drawing.Point(119, 99)
        Me.finprof.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.finprof.Minimum = New Decimal(New Integer() {200, 0, 0, -2147483648})
        Me.finprof.Name = "finprof"
        Me.finprof.Size = New System.Drawing.Size(72, 22)
        Me.finprof.TabIndex = 43
        Me.finprof.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.finprof.Value = New Decimal(New Integer() {1, 0, 0, -2147483648})
        '
        'Profpasses
        '
        Me.Profpasses.DecimalPlaces = 2
        Me.Profpasses.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Profpasses.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.Profpasses.Location = New System.Drawing.Point(163, 126)
        Me.Profpasses.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.Profpasses.Name = "Profpasses"
        Me.Profpasses.Size = New System.Drawing.Size(72, 22)
        Me.Profpasses.TabIndex = 75
        Me.Profpasses.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Profpasses.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label6.Location = New System.Drawing.Point(13, 125)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(156, 22)
        Me.Label6.TabIndex = 74
        Me.Label6.Text = "Profondeur de passe :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MsgValid
        '
        Me.MsgValid.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.MsgValid.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MsgValid.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MsgValid.ForeColor = System.Drawing.Color.Green
        Me.MsgValid.Location = New System.Drawing.Point(16, 151)
        Me.MsgValid.Name = "MsgValid"
        Me.MsgValid.Size = New System.Drawing.Size(234, 38)
        Me.MsgValid.TabIndex = 76
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(13, 195)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 22)
        Me.Label1.TabIndex = 77
        Me.Label1.Text = "Largeur Y :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'HeightSurfacage
        '
        Me.HeightSurfacage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HeightSurfacage.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.HeightSurfacage.Location = New System.Drawing.Point(107, 195)
        Me.HeightSurfacage.Maximum = New Decimal(New Integer() {20000, 0, 0, 0})
        Me.HeightSurfacage.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.HeightSurfacage.Name = "HeightSurfacage"
        Me.HeightSurfacage.Size = New System.Drawing.Size(72, 22)
        Me.HeightSurfacage.TabIndex = 78
        Me.HeightSurfacage.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.HeightSurfacage.Value = New Decimal(New Integer() {80, 0, 0, 0})
        '
        'WidthSurfacage
        '
        Me.WidthSurfacage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WidthSurfacage.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.WidthSurfacage.Location = New System.Drawing.Point(107, 223)
        Me.WidthSurfacage.Maximum = New Decimal(New Integer() {20000, 0, 0, 0})
        Me.WidthSurfacage.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.WidthSurfacage.Name = "WidthSurfacage"
        Me.WidthSurfacage.Size = New System.Drawing.Size(72, 22)
        Me.WidthSurfacage.TabIndex = 79
        Me.WidthSurfacage.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.WidthSurfacage.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label3.Location = New System.Drawing.Point(12, 223)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 22)
        Me.Label3.TabIndex = 80
        Me.Label3.Text = "Largeur X :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.OP4)
        Me.GroupBox1.Controls.Add(Me.OP3)
        Me.GroupBox1.Controls.Add(Me.OP2)
        Me.GroupBox1.Controls.Add(Me.OP1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 251)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(238, 67)
        Me.GroupBox1.TabIndex = 81
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Point d'attaque de l'outil"
        '
        'OP4
        '
        Me.OP4.AutoSize = True
        Me.OP4.Location = New System.Drawing.Point(13, 42)
        Me.OP4.Name = "OP4"
        Me.OP4.Size = New System.Drawing.Size(105, 17)
        Me.OP4.TabIndex = 3
        Me.OP4.Text = "en bas à gauche"
        Me.OP4.UseVisualStyleBackColor = True
        '
        'OP3
        '
        Me.OP3.AutoSize = True
        Me.OP3.Location = New System.Drawing.Point(128, 42)
        Me.OP3.Name = "OP3"
        Me.OP3.Size = New System.Drawing.Size(95, 17)
        Me.OP3.TabIndex = 2
        Me.OP3.Text = "en bas à droite"
        Me.OP3.UseVisualStyleBackColor = True
        '
        'OP2
        '
        Me.OP2.AutoSize = True
        Me.OP2.Location = New System.Drawing.Point(13, 19)
        Me.OP2.Name = "OP2"
        Me.OP2.Size = New System.Drawing.Size(109, 17)
        Me.OP2.TabIndex = 1
        Me.OP2.Text = "en haut à gauche"
        Me.OP2.UseVisualStyleBackColor = True
        '
        'OP1
        '
        Me.OP1.AutoSize = True
        Me.OP1.Checked = True
        Me.OP1.Location = New System.Drawing.Point(128, 19)
        Me.OP1.Name = "OP1"
        Me.OP1.Size = New System.Drawing.Size(99, 17)
        Me.OP1.TabIndex = 0
        Me.OP1.TabStop = True
        Me.OP1.Text = "en haut à droite"
        Me.OP1.UseVisualStyleBackColor = True
        '
        'Infosoutil1
        '
        Me.Infosoutil1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Infosoutil1.Location = New System.Drawing.Point(57, 37)
        Me.Infosoutil1.Name = "Infosoutil1"
        Me.Infosoutil1.Size = New System.Drawing.Size(125, 33)
        Me.Infosoutil1.TabIndex = 50
        '
        'Surfacage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(262, 353)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.WidthSurfacage)
        Me.Controls.Add(Me.HeightSurfacage)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.MsgValid)
        Me.Controls.Add(Me.Profpasses)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Infosoutil1)
        Me.Controls.Add(Me.depprof)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.finprof)
        Me.Controls.Add(Me.BtnValide)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnchoixliste)
        Me.Controls.Add(Me.LabelDescription)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Surfacage"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Surfacage"
        Me.TopMost = True
        CType(Me.depprof, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.finprof, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Profpasses, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HeightSurfacage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WidthSurfacage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelDescription As System.Windows.Forms.Label
    Friend WithEvents btnchoixliste As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents BtnValide As System.Windows.Forms.Button
    Friend WithEvents depprof As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents finprof As System.Windows.Forms.NumericUpDown
    Friend WithEvents Infosoutil1 As LANROVEL.infosoutil
    Friend WithEvents Profpasses As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents MsgValid As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents HeightSurfacage As System.Windows.Forms.NumericUpDown
    Friend WithEvents WidthSurfacage As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents OP4 As System.Windows.Forms.RadioButton
    Friend WithEvents OP3 As System.Windows.Forms.RadioButton
    Friend WithEvents OP2 As System.Windows.Forms.RadioButton
    Friend WithEvents OP1 As System.Windows.Forms.RadioButton
End Class
