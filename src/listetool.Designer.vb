<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class listetool
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.LongOutil = New System.Windows.Forms.NumericUpDown
        Me.RayonOutil = New System.Windows.Forms.NumericUpDown
        Me.DiamOutil = New System.Windows.Forms.NumericUpDown
        Me.LabelLongOutil = New System.Windows.Forms.Label
        Me.LabelRayonOutil = New System.Windows.Forms.Label
        Me.LabelDiamOutil = New System.Windows.Forms.Label
        Me.Numoutil = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.descriptionOutil = New System.Windows.Forms.TextBox
        Me.CommentaireOutil = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.ChoixMat2 = New System.Windows.Forms.RadioButton
        Me.ChoixMat3 = New System.Windows.Forms.RadioButton
        Me.ChoixMat1 = New System.Windows.Forms.RadioButton
        Me.ChoixMat0 = New System.Windows.Forms.RadioButton
        Me.NbDents = New System.Windows.Forms.NumericUpDown
        Me.LabelNbDents = New System.Windows.Forms.Label
        Me.AvanceParDent = New System.Windows.Forms.NumericUpDown
        Me.LabelAvanceParDent = New System.Windows.Forms.Label
        CType(Me.LongOutil, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RayonOutil, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DiamOutil, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NbDents, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AvanceParDent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LongOutil
        '
        Me.LongOutil.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LongOutil.Location = New System.Drawing.Point(362, 19)
        Me.LongOutil.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.LongOutil.Name = "LongOutil"
        Me.LongOutil.Size = New System.Drawing.Size(67, 20)
        Me.LongOutil.TabIndex = 36
        Me.LongOutil.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'RayonOutil
        '
        Me.RayonOutil.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RayonOutil.DecimalPlaces = 2
        Me.RayonOutil.Location = New System.Drawing.Point(283, 19)
        Me.RayonOutil.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.RayonOutil.Name = "RayonOutil"
        Me.RayonOutil.Size = New System.Drawing.Size(64, 20)
        Me.RayonOutil.TabIndex = 35
        Me.RayonOutil.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'DiamOutil
        '
        Me.DiamOutil.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DiamOutil.DecimalPlaces = 2
        Me.DiamOutil.Location = New System.Drawing.Point(209, 19)
        Me.DiamOutil.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.DiamOutil.Name = "DiamOutil"
        Me.DiamOutil.Size = New System.Drawing.Size(60, 20)
        Me.DiamOutil.TabIndex = 34
        Me.DiamOutil.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelLongOutil
        '
        Me.LabelLongOutil.AutoSize = True
        Me.LabelLongOutil.Location = New System.Drawing.Point(359, 1)
        Me.LabelLongOutil.Name = "LabelLongOutil"
        Me.LabelLongOutil.Size = New System.Drawing.Size(52, 13)
        Me.LabelLongOutil.TabIndex = 33
        Me.LabelLongOutil.Text = "Longueur"
        '
        'LabelRayonOutil
        '
        Me.LabelRayonOutil.AutoSize = True
        Me.LabelRayonOutil.Location = New System.Drawing.Point(289, 1)
        Me.LabelRayonOutil.Name = "LabelRayonOutil"
        Me.LabelRayonOutil.Size = New System.Drawing.Size(38, 13)
        Me.LabelRayonOutil.TabIndex = 32
        Me.LabelRayonOutil.Text = "Rayon"
        '
        'LabelDiamOutil
        '
        Me.LabelDiamOutil.AutoSize = True
        Me.LabelDiamOutil.Location = New System.Drawing.Point(214, 1)
        Me.LabelDiamOutil.Name = "LabelDiamOutil"
        Me.LabelDiamOutil.Size = New System.Drawing.Size(49, 13)
        Me.LabelDiamOutil.TabIndex = 31
        Me.LabelDiamOutil.Text = "Diametre"
        '
        'Numoutil
        '
        Me.Numoutil.AutoSize = True
        Me.Numoutil.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Numoutil.Location = New System.Drawing.Point(50, 20)
        Me.Numoutil.Name = "Numoutil"
        Me.Numoutil.Size = New System.Drawing.Size(34, 16)
        Me.Numoutil.TabIndex = 30
        Me.Numoutil.Text = "T11"
        Me.Numoutil.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(50, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(19, 13)
        Me.Label2.TabIndex = 29
        Me.Label2.Text = "N°"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(79, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 13)
        Me.Label1.TabIndex = 28
        Me.Label1.Text = "Description outil"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(3, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(47, 59)
        Me.Button1.TabIndex = 27
        Me.Button1.Text = "Choisir"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'descriptionOutil
        '
        Me.descriptionOutil.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.descriptionOutil.Location = New System.Drawing.Point(82, 19)
        Me.descriptionOutil.Name = "descriptionOutil"
        Me.descriptionOutil.Size = New System.Drawing.Size(119, 20)
        Me.descriptionOutil.TabIndex = 26
        '
        'CommentaireOutil
        '
        Me.CommentaireOutil.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CommentaireOutil.Location = New System.Drawing.Point(130, 42)
        Me.CommentaireOutil.Name = "CommentaireOutil"
        Me.CommentaireOutil.Size = New System.Drawing.Size(299, 20)
        Me.CommentaireOutil.TabIndex = 37
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(56, 45)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(74, 13)
        Me.Label3.TabIndex = 38
        Me.Label3.Text = "Commentaire :"
        '
        'ChoixMat2
        '
        Me.ChoixMat2.AutoSize = True
        Me.ChoixMat2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChoixMat2.Location = New System.Drawing.Point(248, 65)
        Me.ChoixMat2.Name = "ChoixMat2"
        Me.ChoixMat2.Size = New System.Drawing.Size(92, 17)
        Me.ChoixMat2.TabIndex = 39
        Me.ChoixMat2.TabStop = True
        Me.ChoixMat2.Text = "ARS ébauche"
        Me.ChoixMat2.UseVisualStyleBackColor = True
        '
        'ChoixMat3
        '
        Me.ChoixMat3.AutoSize = True
        Me.ChoixMat3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChoixMat3.Location = New System.Drawing.Point(346, 65)
        Me.ChoixMat3.Name = "ChoixMat3"
        Me.ChoixMat3.Size = New System.Drawing.Size(83, 17)
        Me.ChoixMat3.TabIndex = 40
        Me.ChoixMat3.TabStop = True
        Me.ChoixMat3.Text = "ARS Finition"
        Me.ChoixMat3.UseVisualStyleBackColor = True
        '
        'ChoixMat1
        '
        Me.ChoixMat1.AutoSize = True
        Me.ChoixMat1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChoixMat1.Location = New System.Drawing.Point(130, 65)
        Me.ChoixMat1.Name = "ChoixMat1"
        Me.ChoixMat1.Size = New System.Drawing.Size(113, 17)
        Me.ChoixMat1.TabIndex = 42
        Me.ChoixMat1.TabStop = True
        Me.ChoixMat1.Text = "CARBURE Finition"
        Me.ChoixMat1.UseVisualStyleBackColor = True
        '
        'ChoixMat0
        '
        Me.ChoixMat0.AutoSize = True
        Me.ChoixMat0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChoixMat0.Location = New System.Drawing.Point(8, 65)
        Me.ChoixMat0.Name = "ChoixMat0"
        Me.ChoixMat0.Size = New System.Drawing.Size(122, 17)
        Me.ChoixMat0.TabIndex = 41
        Me.ChoixMat0.TabStop = True
        Me.ChoixMat0.Text = "CARBURE ébauche"
        Me.ChoixMat0.UseVisualStyleBackColor = True
        '
        'NbDents
        '
        Me.NbDents.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NbDents.Location = New System.Drawing.Point(208, 83)
        Me.NbDents.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.NbDents.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NbDents.Name = "NbDents"
        Me.NbDents.Size = New System.Drawing.Size(61, 20)
        Me.NbDents.TabIndex = 43
        Me.NbDents.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NbDents.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'LabelNbDents
        '
        Me.LabelNbDents.AutoSize = True
        Me.LabelNbDents.Location = New System.Drawing.Point(117, 86)
        Me.LabelNbDents.Name = "LabelNbDents"
        Me.LabelNbDents.Size = New System.Drawing.Size(88, 13)
        Me.LabelNbDents.TabIndex = 44
        Me.LabelNbDents.Text = "Nombre de dents"
        '
        'AvanceParDent
        '
        Me.AvanceParDent.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AvanceParDent.DecimalPlaces = 2
        Me.AvanceParDent.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.AvanceParDent.Location = New System.Drawing.Point(362, 83)
        Me.AvanceParDent.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.AvanceParDent.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.AvanceParDent.Name = "AvanceParDent"
        Me.AvanceParDent.Size = New System.Drawing.Size(67, 20)
        Me.AvanceParDent.TabIndex = 45
        Me.AvanceParDent.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.AvanceParDent.Value = New Decimal(New Integer() {15, 0, 0, 131072})
        '
        'LabelAvanceParDent
        '
        Me.LabelAvanceParDent.AutoSize = True
        Me.LabelAvanceParDent.Location = New System.Drawing.Point(273, 86)
        Me.LabelAvanceParDent.Name = "LabelAvanceParDent"
        Me.LabelAvanceParDent.Size = New System.Drawing.Size(86, 13)
        Me.LabelAvanceParDent.TabIndex = 46
        Me.LabelAvanceParDent.Text = "Avance par dent"
        '
        'listetool
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LavenderBlush
        Me.Controls.Add(Me.NbDents)
        Me.Controls.Add(Me.LabelAvanceParDent)
        Me.Controls.Add(Me.AvanceParDent)
        Me.Controls.Add(Me.LabelNbDents)
        Me.Controls.Add(Me.ChoixMat1)
        Me.Controls.Add(Me.ChoixMat0)
        Me.Controls.Add(Me.ChoixMat3)
        Me.Controls.Add(Me.ChoixMat2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.CommentaireOutil)
        Me.Controls.Add(Me.descriptionOutil)
        Me.Controls.Add(Me.LongOutil)
        Me.Controls.Add(Me.RayonOutil)
        Me.Controls.Add(Me.DiamOutil)
        Me.Controls.Add(Me.LabelLongOutil)
        Me.Controls.Add(Me.LabelRayonOutil)
        Me.Controls.Add(Me.LabelDiamOutil)
        Me.Controls.Add(Me.Numoutil)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button1)
        Me.Name = "listetool"
        Me.Size = New System.Drawing.Size(441, 105)
        CType(Me.LongOutil, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RayonOutil, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DiamOutil, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NbDents, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AvanceParDent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LongOutil As System.Windows.Forms.NumericUpDown
    Friend WithEvents RayonOutil As System.Windows.Forms.NumericUpDown
    Friend WithEvents DiamOutil As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelLongOutil As System.Windows.Forms.Label
    Friend WithEvents LabelRayonOutil As System.Windows.Forms.Label
    Friend WithEvents LabelDiamOutil As System.Windows.Forms.Label
    Friend WithEvents Numoutil As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents descriptionOutil As System.Windows.Forms.TextBox
    Friend WithEvents CommentaireOutil As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ChoixMat2 As System.Windows.Forms.RadioButton
    Friend WithEvents ChoixMat3 As System.Windows.Forms.RadioButton
    Friend WithEvents ChoixMat1 As System.Windows.Forms.RadioButton
    Friend WithEvents ChoixMat0 As System.Windows.Forms.RadioButton
    Friend WithEvents NbDents As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelNbDents As System.Windows.Forms.Label
    Friend WithEvents AvanceParDent As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelAvanceParDent As System.Windows.Forms.Label

End Class
