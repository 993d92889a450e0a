<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ParcoursPolyligne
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ParcoursPolyligne))
        Me.PZonePoint = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.LabelDescription = New System.Windows.Forms.Label
        Me.btnchoixliste = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.BtnValide = New System.Windows.Forms.Button
        Me.depprof = New System.Windows.Forms.NumericUpDown
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.finprof = New System.Windows.Forms.NumericUpDown
        Me.CheckedPolyligne = New System.Windows.Forms.CheckedListBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.BtnOk = New System.Windows.Forms.Button
        Me.Infosoutil1 = New LANROVEL.infosoutil
        CType(Me.depprof, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.finprof, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PZonePoint
        '
        Me.PZonePoint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PZonePoint.ForeColor = System.Drawing.Color.Blue
        Me.PZonePoint.Location = New System.Drawing.Point(11, 283)
        Me.PZonePoint.Multiline = True
        Me.PZonePoint.Name = "PZonePoint"
        Me.PZonePoint.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.PZonePoint.Size = New System.Drawing.Size(239, 87)
        Me.PZonePoint.TabIndex = 37
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 264)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(105, 16)
        Me.Label1.TabIndex = 38
        Me.Label1.Text = "Parcours CNC"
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
        Me.LabelDescription.Text = "Parcours Polyligne"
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
        Me.BtnValide.Location = New System.Drawing.Point(128, 376)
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
        'CheckedPolyligne
        '
        Me.CheckedPolyligne.FormattingEnabled = True
        Me.CheckedPolyligne.Location = New System.Drawing.Point(11, 148)
        Me.CheckedPolyligne.Name = "CheckedPolyligne"
        Me.CheckedPolyligne.Size = New System.Drawing.Size(239, 79)
        Me.CheckedPolyligne.TabIndex = 52
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 129)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(203, 16)
        Me.Label3.TabIndex = 53
        Me.Label3.Text = "Sélectionnez la ou les polylignes"
        '
        'BtnOk
        '
        Me.BtnOk.Location = New System.Drawing.Point(128, 233)
        Me.BtnOk.Name = "BtnOk"
        Me.BtnOk.Size = New System.Drawing.Size(122, 22)
        Me.BtnOk.TabIndex = 54
        Me.BtnOk.Text = "Générer"
        Me.BtnOk.UseVisualStyleBackColor = True
        '
        'Infosoutil1
        '
        Me.Infosoutil1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Infosoutil1.Location = New System.Drawing.Point(57, 37)
        Me.Infosoutil1.Name = "Infosoutil1"
        Me.Infosoutil1.Size = New System.Drawing.Size(125, 33)
        Me.Infosoutil1.TabIndex = 50
        '
        'ParcoursPolyligne
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(262, 404)
        Me.Controls.Add(Me.BtnOk)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.CheckedPolyligne)
        Me.Controls.Add(Me.Infosoutil1)
        Me.Controls.Add(Me.depprof)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.finprof)
        Me.Controls.Add(Me.BtnValide)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnchoixliste)
        Me.Controls.Add(Me.LabelDescription)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PZonePoint)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ParcoursPolyligne"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Parcours Polyligne"
        Me.TopMost = True
        CType(Me.depprof, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.finprof, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PZonePoint As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LabelDescription As System.Windows.Forms.Label
    Friend WithEvents btnchoixliste As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents BtnValide As System.Windows.Forms.Button
    Friend WithEvents depprof As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents finprof As System.Windows.Forms.NumericUpDown
    Friend WithEvents Infosoutil1 As LANROVEL.infosoutil
    Friend WithEvents CheckedPolyligne As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents BtnOk As System.Windows.Forms.Button
End Class
