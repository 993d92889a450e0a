<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class infosoutil
    Inherits System.Windows.Forms.UserControl

    'UserControl1 remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.NumOutil = New System.Windows.Forms.Label()
        Me.Commentaire = New System.Windows.Forms.Label()
        Me.valeurs = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'NumOutil
        '
        Me.NumOutil.AutoSize = True
        Me.NumOutil.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumOutil.Location = New System.Drawing.Point(3, 3)
        Me.NumOutil.Name = "NumOutil"
        Me.NumOutil.Size = New System.Drawing.Size(22, 13)
        Me.NumOutil.TabIndex = 0
        Me.NumOutil.Text = "T0"
        '
        'Commentaire
        '
        Me.Commentaire.AutoSize = True
        Me.Commentaire.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Commentaire.ForeColor = System.Drawing.Color.Blue
        Me.Commentaire.Location = New System.Drawing.Point(31, 3)
        Me.Commentaire.Name = "Commentaire"
        Me.Commentaire.Size = New System.Drawing.Size(20, 13)
        Me.Commentaire.TabIndex = 1
        Me.Commentaire.Text = "T0"
        '
        'valeurs
        '
        Me.valeurs.AutoSize = True
        Me.valeurs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.valeurs.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.valeurs.Location = New System.Drawing.Point(3, 16)
        Me.valeurs.Name = "valeurs"
        Me.valeurs.Size = New System.Drawing.Size(22, 13)
        Me.valeurs.TabIndex = 2
        Me.valeurs.Text = "T0"
        '
        'infosoutil
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.valeurs)
        Me.Controls.Add(Me.Commentaire)
        Me.Controls.Add(Me.NumOutil)
        Me.Name = "infosoutil"
        Me.Size = New System.Drawing.Size(123, 31)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents NumOutil As System.Windows.Forms.Label
    Friend WithEvents Commentaire As System.Windows.Forms.Label
    Friend WithEvents valeurs As System.Windows.Forms.Label

End Class
