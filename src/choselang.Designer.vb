<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class choselang
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ButtonAnglais As System.Windows.Forms.Button
    Friend WithEvents ButtonFrancais As System.Windows.Forms.Button

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.ButtonAnglais = New System.Windows.Forms.Button
        Me.ButtonFrancais = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(236, 30)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Choose your language / Choisissez votre langue"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonAnglais
        '
        Me.ButtonAnglais.BackColor = System.Drawing.Color.LightGray
        Me.ButtonAnglais.Location = New System.Drawing.Point(24, 52)
        Me.ButtonAnglais.Name = "ButtonAnglais"
        Me.ButtonAnglais.Size = New System.Drawing.Size(96, 24)
        Me.ButtonAnglais.TabIndex = 1
        Me.ButtonAnglais.Text = "English"
        Me.ButtonAnglais.UseVisualStyleBackColor = False
        '
        'ButtonFrancais
        '
        Me.ButtonFrancais.BackColor = System.Drawing.Color.LightGray
        Me.ButtonFrancais.Location = New System.Drawing.Point(140, 52)
        Me.ButtonFrancais.Name = "ButtonFrancais"
        Me.ButtonFrancais.Size = New System.Drawing.Size(96, 24)
        Me.ButtonFrancais.TabIndex = 2
        Me.ButtonFrancais.Text = "Français"
        Me.ButtonFrancais.UseVisualStyleBackColor = False
        '
        'choselang
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(260, 90)
        Me.Controls.Add(Me.ButtonFrancais)
        Me.Controls.Add(Me.ButtonAnglais)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "choselang"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Langue / Language"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
End Class
