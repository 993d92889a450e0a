<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TrajectoireTournage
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TrajectoireTournage))
        Me.Label1 = New System.Windows.Forms.Label
        Me.PZoneProfil = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnchoixliste = New System.Windows.Forms.Button
        Me.LabelDescription = New System.Windows.Forms.Label
        Me.BtnValide = New System.Windows.Forms.Button
        Me.BtnAnnul = New System.Windows.Forms.Button
        Me.pointtexte = New System.Windows.Forms.Label
        Me.Infosoutil1 = New infosoutil
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 96)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 16)
        Me.Label1.TabIndex = 40
        Me.Label1.Text = "Profil :"
        '
        'PZoneProfil
        '
        Me.PZoneProfil.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PZoneProfil.ForeColor = System.Drawing.Color.Blue
        Me.PZoneProfil.Location = New System.Drawing.Point(9, 115)
        Me.PZoneProfil.Multiline = True
        Me.PZoneProfil.Name = "PZoneProfil"
        Me.PZoneProfil.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.PZoneProfil.Size = New System.Drawing.Size(239, 244)
        Me.PZoneProfil.TabIndex = 39
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(10, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(170, 18)
        Me.Label2.TabIndex = 52
        Me.Label2.Text = "Outil : "
        '
        'btnchoixliste
        '
        Me.btnchoixliste.AutoSize = True
        Me.btnchoixliste.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnchoixliste.Location = New System.Drawing.Point(186, 37)
        Me.btnchoixliste.Name = "btnchoixliste"
        Me.btnchoixliste.Size = New System.Drawing.Size(62, 23)
        Me.btnchoixliste.TabIndex = 51
        Me.btnchoixliste.Text = "liste outils"
        Me.btnchoixliste.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnchoixliste.UseVisualStyleBackColor = True
        '
        'LabelDescription
        '
        Me.LabelDescription.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LabelDescription.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelDescription.Location = New System.Drawing.Point(10, 9)
        Me.LabelDescription.Name = "LabelDescription"
        Me.LabelDescription.Size = New System.Drawing.Size(238, 23)
        Me.LabelDescription.TabIndex = 50
        Me.LabelDescription.Text = "Trajectoire"
        Me.LabelDescription.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BtnValide
        '
        Me.BtnValide.Location = New System.Drawing.Point(126, 365)
        Me.BtnValide.Name = "BtnValide"
        Me.BtnValide.Size = New System.Drawing.Size(122, 22)
        Me.BtnValide.TabIndex = 57
        Me.BtnValide.Text = "Valider l'opération"
        Me.BtnValide.UseVisualStyleBackColor = True
        '
        'BtnAnnul
        '
        Me.BtnAnnul.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnAnnul.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnAnnul.Image = CType(resources.GetObject("BtnAnnul.Image"), System.Drawing.Image)
        Me.BtnAnnul.Location = New System.Drawing.Point(214, 83)
        Me.BtnAnnul.Name = "BtnAnnul"
        Me.BtnAnnul.Size = New System.Drawing.Size(34, 29)
        Me.BtnAnnul.TabIndex = 59
        Me.BtnAnnul.UseVisualStyleBackColor = True
        '
        'pointtexte
        '
        Me.pointtexte.AutoSize = True
        Me.pointtexte.Location = New System.Drawing.Point(12, 79)
        Me.pointtexte.Name = "pointtexte"
        Me.pointtexte.Size = New System.Drawing.Size(10, 13)
        Me.pointtexte.TabIndex = 60
        Me.pointtexte.Text = "-"
        '
        'Infosoutil1
        '
        Me.Infosoutil1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Infosoutil1.Location = New System.Drawing.Point(55, 39)
        Me.Infosoutil1.Name = "Infosoutil1"
        Me.Infosoutil1.Size = New System.Drawing.Size(125, 33)
        Me.Infosoutil1.TabIndex = 58
        '
        'TrajectoireTournage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(258, 399)
        Me.Controls.Add(Me.BtnAnnul)
        Me.Controls.Add(Me.pointtexte)
        Me.Controls.Add(Me.Infosoutil1)
        Me.Controls.Add(Me.BtnValide)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnchoixliste)
        Me.Controls.Add(Me.LabelDescription)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PZoneProfil)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TrajectoireTournage"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Trajectoire"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PZoneProfil As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnchoixliste As System.Windows.Forms.Button
    Friend WithEvents LabelDescription As System.Windows.Forms.Label
    Friend WithEvents BtnValide As System.Windows.Forms.Button
    Friend WithEvents Infosoutil1 As infosoutil
    Friend WithEvents BtnAnnul As System.Windows.Forms.Button
    Friend WithEvents pointtexte As System.Windows.Forms.Label
End Class
