<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class obtlic
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LinkSite As System.Windows.Forms.LinkLabel
    Friend WithEvents ButtonFermer As System.Windows.Forms.Button

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.LinkSite = New System.Windows.Forms.LinkLabel
        Me.ButtonFermer = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(276, 96)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Cette fonction n'est disponible qu'avec une licence." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "Pour obtenir une licence, envoyez votre nom et celui de votre société à support@vendor.example " & _
            "ou passez par le site ci-dessous. La licence reçue est prise en compte au prochain démarrage du programme."
        '
        'LinkSite
        '
        Me.LinkSite.Location = New System.Drawing.Point(12, 112)
        Me.LinkSite.Name = "LinkSite"
        Me.LinkSite.Size = New System.Drawing.Size(276, 17)
        Me.LinkSite.TabIndex = 1
        Me.LinkSite.TabStop = True
        Me.LinkSite.Text = "www.vendor.example"
        '
        'ButtonFermer
        '
        Me.ButtonFermer.BackColor = System.Drawing.Color.LightGray
        Me.ButtonFermer.Location = New System.Drawing.Point(214, 136)
        Me.ButtonFermer.Name = "ButtonFermer"
        Me.ButtonFermer.Size = New System.Drawing.Size(74, 24)
        Me.ButtonFermer.TabIndex = 2
        Me.ButtonFermer.Text = "Fermer"
        Me.ButtonFermer.UseVisualStyleBackColor = False
        '
        'obtlic
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(300, 172)
        Me.Controls.Add(Me.ButtonFermer)
        Me.Controls.Add(Me.LinkSite)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "obtlic"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Obtenir une licence"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
End Class
