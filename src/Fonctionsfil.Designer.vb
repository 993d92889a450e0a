<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Fonctionsfil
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.PanelFonctions = New System.Windows.Forms.Panel
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(400, 32)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Code envoyé au programme pour chaque fonction. Les réglages sont enregistrés à la fermeture de la fenêtre."
        '
        'PanelFonctions
        '
        Me.PanelFonctions.AutoScroll = True
        Me.PanelFonctions.Location = New System.Drawing.Point(0, 44)
        Me.PanelFonctions.Name = "PanelFonctions"
        Me.PanelFonctions.Size = New System.Drawing.Size(416, 372)
        Me.PanelFonctions.TabIndex = 1
        '
        'Fonctionsfil
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(416, 416)
        Me.Controls.Add(Me.PanelFonctions)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "Fonctionsfil"
        Me.Text = "Réglage des fonctions"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PanelFonctions As System.Windows.Forms.Panel
End Class
