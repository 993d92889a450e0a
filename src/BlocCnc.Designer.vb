<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BlocCnc
    Inherits System.Windows.Forms.UserControl

    'UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BlocCnc))
        Me.ImgAction = New System.Windows.Forms.PictureBox
        Me.Labelaction = New System.Windows.Forms.Label
        Me.edit = New System.Windows.Forms.Button
        Me.supp = New System.Windows.Forms.Button
        Me.bas = New System.Windows.Forms.Button
        Me.haut = New System.Windows.Forms.Button
        CType(Me.ImgAction, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ImgAction
        '
        Me.ImgAction.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ImgAction.Image = CType(resources.GetObject("ImgAction.Image"), System.Drawing.Image)
        Me.ImgAction.Location = New System.Drawing.Point(6, 26)
        Me.ImgAction.Name = "ImgAction"
        Me.ImgAction.Size = New System.Drawing.Size(67, 67)
        Me.ImgAction.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.ImgAction.TabIndex = 0
        Me.ImgAction.TabStop = False
        '
        'Labelaction
        '
        Me.Labelaction.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Labelaction.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Labelaction.Location = New System.Drawing.Point(3, 7)
        Me.Labelaction.Name = "Labelaction"
        Me.Labelaction.Size = New System.Drawing.Size(199, 16)
        Me.Labelaction.TabIndex = 1
        Me.Labelaction.Text = "Opération Pointage"
        '
        'edit
        '
        Me.edit.Location = New System.Drawing.Point(106, 26)
        Me.edit.Name = "edit"
        Me.edit.Size = New System.Drawing.Size(96, 20)
        Me.edit.TabIndex = 2
        Me.edit.Text = "Editer"
        Me.edit.UseVisualStyleBackColor = True
        '
        'supp
        '
        Me.supp.Location = New System.Drawing.Point(106, 52)
        Me.supp.Name = "supp"
        Me.supp.Size = New System.Drawing.Size(96, 20)
        Me.supp.TabIndex = 3
        Me.supp.Text = "Supprimer"
        Me.supp.UseVisualStyleBackColor = True
        '
        'bas
        '
        Me.bas.Image = CType(resources.GetObject("bas.Image"), System.Drawing.Image)
        Me.bas.Location = New System.Drawing.Point(107, 77)
        Me.bas.Name = "bas"
        Me.bas.Size = New System.Drawing.Size(42, 20)
        Me.bas.TabIndex = 4
        Me.bas.UseVisualStyleBackColor = True
        '
        'haut
        '
        Me.haut.Image = CType(resources.GetObject("haut.Image"), System.Drawing.Image)
        Me.haut.Location = New System.Drawing.Point(156, 77)
        Me.haut.Name = "haut"
        Me.haut.Size = New System.Drawing.Size(44, 20)
        Me.haut.TabIndex = 5
        Me.haut.UseVisualStyleBackColor = True
        '
        'BlocCnc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.haut)
        Me.Controls.Add(Me.bas)
        Me.Controls.Add(Me.supp)
        Me.Controls.Add(Me.edit)
        Me.Controls.Add(Me.Labelaction)
        Me.Controls.Add(Me.ImgAction)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "BlocCnc"
        Me.Size = New System.Drawing.Size(205, 100)
        CType(Me.ImgAction, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ImgAction As System.Windows.Forms.PictureBox
    Friend WithEvents Labelaction As System.Windows.Forms.Label
    Friend WithEvents edit As System.Windows.Forms.Button
    Friend WithEvents supp As System.Windows.Forms.Button
    Friend WithEvents bas As System.Windows.Forms.Button
    Friend WithEvents haut As System.Windows.Forms.Button

End Class
