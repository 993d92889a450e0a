<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Prop_entite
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Prop_entite))
        Me.DataProp = New System.Windows.Forms.DataGridView
        Me.nom = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.valeur = New System.Windows.Forms.DataGridViewTextBoxColumn
        CType(Me.DataProp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataProp
        '
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DataProp.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DataProp.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataProp.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.nom, Me.valeur})
        Me.DataProp.Location = New System.Drawing.Point(-1, 0)
        Me.DataProp.Name = "DataProp"
        Me.DataProp.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DataProp.Size = New System.Drawing.Size(272, 341)
        Me.DataProp.TabIndex = 0
        '
        'nom
        '
        Me.nom.HeaderText = "Nom"
        Me.nom.Name = "nom"
        '
        'valeur
        '
        Me.valeur.HeaderText = "Valeur"
        Me.valeur.Name = "valeur"
        '
        'Prop_entite
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(272, 353)
        Me.Controls.Add(Me.DataProp)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Prop_entite"
        Me.Text = "Prop_entite"
        Me.TopMost = True
        CType(Me.DataProp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DataProp As System.Windows.Forms.DataGridView
    Friend WithEvents nom As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents valeur As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
