<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EditTrajectoirePoche
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EditTrajectoirePoche))
        Me.TextBoxEdit = New System.Windows.Forms.TextBox
        Me.BtnSave = New System.Windows.Forms.Button
        Me.BtnCancel = New System.Windows.Forms.Button
        Me.MenuTrajectoire = New System.Windows.Forms.MenuStrip
        Me.PassesTool = New System.Windows.Forms.ToolStripMenuItem
        Me.IntermediaireTool = New System.Windows.Forms.ToolStripMenuItem
        Me.ApprocheTool = New System.Windows.Forms.ToolStripMenuItem
        Me.SemiEbaucheTool = New System.Windows.Forms.ToolStripMenuItem
        Me.EbaucheTool = New System.Windows.Forms.ToolStripMenuItem
        Me.LabelDescription = New System.Windows.Forms.Label
        Me.MenuTrajectoire.SuspendLayout()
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
        'MenuTrajectoire
        '
        Me.MenuTrajectoire.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PassesTool, Me.IntermediaireTool, Me.ApprocheTool, Me.SemiEbaucheTool, Me.EbaucheTool})
        Me.MenuTrajectoire.Location = New System.Drawing.Point(0, 0)
        Me.MenuTrajectoire.Name = "MenuTrajectoire"
        Me.MenuTrajectoire.Size = New System.Drawing.Size(451, 24)
        Me.MenuTrajectoire.TabIndex = 4
        Me.MenuTrajectoire.Text = "MenuStrip1"
        '
        'PassesTool
        '
        Me.PassesTool.Name = "PassesTool"
        Me.PassesTool.Size = New System.Drawing.Size(69, 20)
        Me.PassesTool.Text = "Evidement"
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
        'SemiEbaucheTool
        '
        Me.SemiEbaucheTool.Name = "SemiEbaucheTool"
        Me.SemiEbaucheTool.Size = New System.Drawing.Size(78, 20)
        Me.SemiEbaucheTool.Text = "Semi Finition"
        '
        'EbaucheTool
        '
        Me.EbaucheTool.Name = "EbaucheTool"
        Me.EbaucheTool.Size = New System.Drawing.Size(53, 20)
        Me.EbaucheTool.Text = "Finition"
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
        'EditTrajectoirePoche
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(451, 430)
        Me.Controls.Add(Me.LabelDescription)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.BtnSave)
        Me.Controls.Add(Me.TextBoxEdit)
        Me.Controls.Add(Me.MenuTrajectoire)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuTrajectoire
        Me.MaximizeBox = False
        Me.Name = "EditTrajectoirePoche"
        Me.Text = "Editer les trajectoires"
        Me.TopMost = True
        Me.MenuTrajectoire.ResumeLayout(False)
        Me.MenuTrajectoire.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBoxEdit As System.Windows.Forms.TextBox
    Friend WithEvents BtnSave As System.Windows.Forms.Button
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
    Friend WithEvents MenuTrajectoire As System.Windows.Forms.MenuStrip
    Friend WithEvents EbaucheTool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SemiEbaucheTool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ApprocheTool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IntermediaireTool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PassesTool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabelDescription As System.Windows.Forms.Label
End Class
