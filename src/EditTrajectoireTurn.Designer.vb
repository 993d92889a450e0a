<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EditTrajectoireTurn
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EditTrajectoireTurn))
        Me.TextBoxEdit = New System.Windows.Forms.TextBox
        Me.BtnSave = New System.Windows.Forms.Button
        Me.BtnCancel = New System.Windows.Forms.Button
        Me.IntermediaireTool = New System.Windows.Forms.ToolStripMenuItem
        Me.ApprocheTool = New System.Windows.Forms.ToolStripMenuItem
        Me.LabelDescription = New System.Windows.Forms.Label
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.PassesTool = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolIntermediaire = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolApproche = New System.Windows.Forms.ToolStripMenuItem
        Me.SemiEbaucheTool = New System.Windows.Forms.ToolStripMenuItem
        Me.EbaucheTool = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TextBoxEdit
        '
        Me.TextBoxEdit.Location = New System.Drawing.Point(12, 42)
        Me.TextBoxEdit.Multiline = True
        Me.TextBoxEdit.Name = "TextBoxEdit"
        Me.TextBoxEdit.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxEdit.Size = New System.Drawing.Size(427, 356)
        Me.TextBoxEdit.TabIndex = 0
        '
        'BtnSave
        '
        Me.BtnSave.Location = New System.Drawing.Point(312, 404)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Size = New System.Drawing.Size(127, 23)
        Me.BtnSave.TabIndex = 1
        Me.BtnSave.Text = "Enregistrer"
        Me.BtnSave.UseVisualStyleBackColor = True
        '
        'BtnCancel
        '
        Me.BtnCancel.Location = New System.Drawing.Point(179, 404)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(127, 23)
        Me.BtnCancel.TabIndex = 2
        Me.BtnCancel.Text = "Annuler"
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'IntermediaireTool
        '
        Me.IntermediaireTool.Name = "IntermediaireTool"
        Me.IntermediaireTool.Size = New System.Drawing.Size(83, 20)
        Me.IntermediaireTool.Text = "Intermédiaire"
        '
        'ApprocheTool
        '
        Me.ApprocheTool.Name = "ApprocheTool"
        Me.ApprocheTool.Size = New System.Drawing.Size(65, 20)
        Me.ApprocheTool.Text = "Approche"
        '
        'LabelDescription
        '
        Me.LabelDescription.AutoSize = True
        Me.LabelDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelDescription.Location = New System.Drawing.Point(12, 26)
        Me.LabelDescription.Name = "LabelDescription"
        Me.LabelDescription.Size = New System.Drawing.Size(45, 13)
        Me.LabelDescription.TabIndex = 5
        Me.LabelDescription.Text = "Label1"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PassesTool, Me.ToolIntermediaire, Me.ToolApproche, Me.SemiEbaucheTool, Me.EbaucheTool})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(451, 24)
        Me.MenuStrip1.TabIndex = 6
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'PassesTool
        '
        Me.PassesTool.Name = "PassesTool"
        Me.PassesTool.Size = New System.Drawing.Size(52, 20)
        Me.PassesTool.Text = "Passes"
        '
        'ToolIntermediaire
        '
        Me.ToolIntermediaire.Name = "ToolIntermediaire"
        Me.ToolIntermediaire.Size = New System.Drawing.Size(83, 20)
        Me.ToolIntermediaire.Text = "Intermédiaire"
        '
        'ToolApproche
        '
        Me.ToolApproche.Name = "ToolApproche"
        Me.ToolApproche.Size = New System.Drawing.Size(65, 20)
        Me.ToolApproche.Text = "Approche"
        '
        'SemiEbaucheTool
        '
        Me.SemiEbaucheTool.Name = "SemiEbaucheTool"
        Me.SemiEbaucheTool.Size = New System.Drawing.Size(85, 20)
        Me.SemiEbaucheTool.Text = "Semi Ebauche"
        '
        'EbaucheTool
        '
        Me.EbaucheTool.Name = "EbaucheTool"
        Me.EbaucheTool.Size = New System.Drawing.Size(60, 20)
        Me.EbaucheTool.Text = "Ebauche"
        '
        'EditTrajectoireTurn
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(451, 430)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.LabelDescription)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.BtnSave)
        Me.Controls.Add(Me.TextBoxEdit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "EditTrajectoireTurn"
        Me.Text = "Editer les trajectoires"
        Me.TopMost = True
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBoxEdit As System.Windows.Forms.TextBox
    Friend WithEvents BtnSave As System.Windows.Forms.Button
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
    Friend WithEvents FinitionTool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SemiFinitionTool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ApprocheTool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IntermediaireTool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EvidementTool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabelDescription As System.Windows.Forms.Label
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents PassesTool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolIntermediaire As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolApproche As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SemiEbaucheTool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EbaucheTool As System.Windows.Forms.ToolStripMenuItem
End Class
