<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OptionDessin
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
        Me.BtnSave = New System.Windows.Forms.Button
        Me.BtnCancel = New System.Windows.Forms.Button
        Me.cot1 = New System.Windows.Forms.NumericUpDown
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cot2 = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.cot3 = New System.Windows.Forms.NumericUpDown
        Me.BtnAllCotation = New System.Windows.Forms.Button
        CType(Me.cot1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cot2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cot3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BtnSave
        '
        Me.BtnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnSave.Location = New System.Drawing.Point(159, 143)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Size = New System.Drawing.Size(75, 23)
        Me.BtnSave.TabIndex = 0
        Me.BtnSave.Text = "Enregistrer"
        Me.BtnSave.UseVisualStyleBackColor = True
        '
        'BtnCancel
        '
        Me.BtnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnCancel.Location = New System.Drawing.Point(78, 143)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(75, 23)
        Me.BtnCancel.TabIndex = 1
        Me.BtnCancel.Text = "Annuler"
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'cot1
        '
        Me.cot1.Increment = New Decimal(New Integer() {2, 0, 0, 0})
        Me.cot1.Location = New System.Drawing.Point(134, 7)
        Me.cot1.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.cot1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.cot1.Name = "cot1"
        Me.cot1.Size = New System.Drawing.Size(88, 20)
        Me.cot1.TabIndex = 2
        Me.cot1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.cot1.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 20)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Taille des cotations"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 69)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(116, 20)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Angles des flêches"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cot2
        '
        Me.cot2.Location = New System.Drawing.Point(134, 69)
        Me.cot2.Name = "cot2"
        Me.cot2.Size = New System.Drawing.Size(88, 20)
        Me.cot2.TabIndex = 4
        Me.cot2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 105)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(116, 20)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Longueur des flêches"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cot3
        '
        Me.cot3.Location = New System.Drawing.Point(134, 105)
        Me.cot3.Name = "cot3"
        Me.cot3.Size = New System.Drawing.Size(88, 20)
        Me.cot3.TabIndex = 7
        Me.cot3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'BtnAllCotation
        '
        Me.BtnAllCotation.Location = New System.Drawing.Point(15, 30)
        Me.BtnAllCotation.Name = "BtnAllCotation"
        Me.BtnAllCotation.Size = New System.Drawing.Size(207, 22)
        Me.BtnAllCotation.TabIndex = 8
        Me.BtnAllCotation.Text = "Appliquer à toutes les cotations actives"
        Me.BtnAllCotation.UseVisualStyleBackColor = True
        '
        'OptionDessin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(246, 178)
        Me.Controls.Add(Me.BtnAllCotation)
        Me.Controls.Add(Me.cot3)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cot2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cot1)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.BtnSave)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "OptionDessin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Options du dessin"
        CType(Me.cot1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cot2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cot3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BtnSave As System.Windows.Forms.Button
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
    Friend WithEvents cot1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cot2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cot3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents BtnAllCotation As System.Windows.Forms.Button
End Class
