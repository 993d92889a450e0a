<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Lumiere
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Lumiere))
        Me.LabelDescription = New System.Windows.Forms.Label
        Me.btnchoixliste = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.BtnValide = New System.Windows.Forms.Button
        Me.depprof = New System.Windows.Forms.NumericUpDown
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.finprof = New System.Windows.Forms.NumericUpDown
        Me.ecran = New System.Windows.Forms.PictureBox
        Me.TimerPaint = New System.Windows.Forms.Timer(Me.components)
        Me.Profpasses = New System.Windows.Forms.NumericUpDown
        Me.Label6 = New System.Windows.Forms.Label
        Me.BtnEffacer = New System.Windows.Forms.Button
        Me.TimerRefreshPaint = New System.Windows.Forms.Timer(Me.components)
        Me.Infosoutil1 = New LANROVEL.infosoutil
        Me.Label1 = New System.Windows.Forms.Label
        CType(Me.depprof, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.finprof, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ecran, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Profpasses, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabelDescription
        '
        Me.LabelDescription.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LabelDescription.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelDescription.Location = New System.Drawing.Point(12, 9)
        Me.LabelDescription.Name = "LabelDescription"
        Me.LabelDescription.Size = New System.Drawing.Size(274, 23)
        Me.LabelDescription.TabIndex = 39
        Me.LabelDescription.Text = "Lumière(s)"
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
        Me.BtnValide.Location = New System.Drawing.Point(171, 431)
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
        Me.depprof.Location = New System.Drawing.Point(171, 73)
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
        Me.finprof.Location = New System.Drawing.Point(171, 99)
        Me.finprof.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.finprof.Minimum = New Decimal(New Integer() {200, 0, 0, -2147483648})
        Me.finprof.Name = "finprof"
        Me.finprof.Size = New System.Drawing.Size(72, 22)
        Me.finprof.TabIndex = 43
        Me.finprof.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.finprof.Value = New Decimal(New Integer() {10, 0, 0, -2147483648})
        '
        'ecran
        '
        Me.ecran.BackColor = System.Drawing.Color.White
        Me.ecran.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ecran.Location = New System.Drawing.Point(15, 192)
        Me.ecran.Name = "ecran"
        Me.ecran.Size = New System.Drawing.Size(274, 233)
        Me.ecran.TabIndex = 51
        Me.ecran.TabStop = False
        '
        'TimerPaint
        '
        Me.TimerPaint.Enabled = True
        Me.TimerPaint.Interval = 20
        '
        'Profpasses
        '
        Me.Profpasses.DecimalPlaces = 2
        Me.Profpasses.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Profpasses.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.Profpasses.Location = New System.Drawing.Point(171, 127)
        Me.Profpasses.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.Profpasses.Name = "Profpasses"
        Me.Profpasses.Size = New System.Drawing.Size(72, 22)
        Me.Profpasses.TabIndex = 73
        Me.Profpasses.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Profpasses.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label6.Location = New System.Drawing.Point(9, 127)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(156, 22)
        Me.Label6.TabIndex = 72
        Me.Label6.Text = "Profondeur de passe :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BtnEffacer
        '
        Me.BtnEffacer.Location = New System.Drawing.Point(109, 431)
        Me.BtnEffacer.Name = "BtnEffacer"
        Me.BtnEffacer.Size = New System.Drawing.Size(56, 22)
        Me.BtnEffacer.TabIndex = 75
        Me.BtnEffacer.Text = "Effacer"
        Me.BtnEffacer.UseVisualStyleBackColor = True
        '
        'TimerRefreshPaint
        '
        Me.TimerRefreshPaint.Enabled = True
        Me.TimerRefreshPaint.Interval = 2000
        '
        'Infosoutil1
        '
        Me.Infosoutil1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Infosoutil1.Location = New System.Drawing.Point(57, 37)
        Me.Infosoutil1.Name = "Infosoutil1"
        Me.Infosoutil1.Size = New System.Drawing.Size(125, 33)
        Me.Infosoutil1.TabIndex = 50
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.AntiqueWhite
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(15, 156)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(274, 36)
        Me.Label1.TabIndex = 76
        Me.Label1.Text = "Sélectionner une ou plusieures lumière(s) en cliquant à l'intérieur :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lumiere
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(298, 465)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.BtnEffacer)
        Me.Controls.Add(Me.Profpasses)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.ecran)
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
        Me.Name = "Lumiere"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lumières"
        Me.TopMost = True
        CType(Me.depprof, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.finprof, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ecran, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Profpasses, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents ecran As System.Windows.Forms.PictureBox
    Friend WithEvents TimerPaint As System.Windows.Forms.Timer
    Friend WithEvents Profpasses As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents BtnEffacer As System.Windows.Forms.Button
    Friend WithEvents TimerRefreshPaint As System.Windows.Forms.Timer
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
