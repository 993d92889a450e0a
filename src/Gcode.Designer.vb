<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Gcode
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Gcode))
        Me.PZoneProfil = New System.Windows.Forms.TextBox
        Me.LabelDescription = New System.Windows.Forms.Label
        Me.BtnValide = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'PZoneProfil
        '
        Me.PZoneProfil.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PZoneProfil.ForeColor = System.Drawing.Color.Black
        Me.PZoneProfil.Location = New System.Drawing.Point(9, 40)
        Me.PZoneProfil.Multiline = True
        Me.PZoneProfil.Name = "PZoneProfil"
        Me.PZoneProfil.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.PZoneProfil.Size = New System.Drawing.Size(239, 317)
        Me.PZoneProfil.TabIndex = 39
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
        Me.LabelDescription.Text = "G-code"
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
        'Gcode
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(260, 399)
        Me.Controls.Add(Me.BtnValide)
        Me.Controls.Add(Me.LabelDescription)
        Me.Controls.Add(Me.PZoneProfil)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Gcode"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Gcode"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PZoneProfil As System.Windows.Forms.TextBox
    Friend WithEvents LabelDescription As System.Windows.Forms.Label
    Friend WithEvents BtnValide As System.Windows.Forms.Button
End Class
