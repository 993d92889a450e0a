<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EbaucheTurn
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

    Friend WithEvents ecran As System.Windows.Forms.PictureBox
    Friend WithEvents profpasse As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents EpaissLimit As System.Windows.Forms.NumericUpDown
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents VScrollBar1 As System.Windows.Forms.VScrollBar
    Friend WithEvents HScrollBar1 As System.Windows.Forms.HScrollBar
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents NumT As System.Windows.Forms.NumericUpDown

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ecran = New System.Windows.Forms.PictureBox
        Me.profpasse = New System.Windows.Forms.NumericUpDown
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.EpaissLimit = New System.Windows.Forms.NumericUpDown
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.VScrollBar1 = New System.Windows.Forms.VScrollBar
        Me.HScrollBar1 = New System.Windows.Forms.HScrollBar
        Me.NumT = New System.Windows.Forms.NumericUpDown
        Me.Label22 = New System.Windows.Forms.Label
        CType(Me.profpasse, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EpaissLimit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ecran
        '
        Me.ecran.BackColor = System.Drawing.Color.White
        Me.ecran.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ecran.Cursor = System.Windows.Forms.Cursors.Cross
        Me.ecran.Location = New System.Drawing.Point(8, 80)
        Me.ecran.Name = "ecran"
        Me.ecran.Size = New System.Drawing.Size(472, 376)
        Me.ecran.TabIndex = 0
        Me.ecran.TabStop = False
        '
        'profpasse
        '
        Me.profpasse.DecimalPlaces = 2
        Me.profpasse.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.profpasse.Location = New System.Drawing.Point(136, 16)
        Me.profpasse.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.profpasse.Name = "profpasse"
        Me.profpasse.Size = New System.Drawing.Size(48, 20)
        Me.profpasse.TabIndex = 1
        Me.profpasse.Value = New Decimal(New Integer() {25, 0, 0, 65536})
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 32)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Profondeur de passe :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(48, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 32)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Sur-épaisseur  :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EpaissLimit
        '
        Me.EpaissLimit.DecimalPlaces = 2
        Me.EpaissLimit.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.EpaissLimit.Location = New System.Drawing.Point(136, 48)
        Me.EpaissLimit.Minimum = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.EpaissLimit.Name = "EpaissLimit"
        Me.EpaissLimit.Size = New System.Drawing.Size(48, 20)
        Me.EpaissLimit.TabIndex = 4
        Me.EpaissLimit.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(336, 16)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(144, 24)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "Générer l'ébauche"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(256, 16)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(32, 24)
        Me.Button2.TabIndex = 6
        Me.Button2.Text = "+"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(336, 48)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(144, 24)
        Me.Button3.TabIndex = 7
        Me.Button3.Text = "Valider cette ébauche"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(288, 16)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(32, 24)
        Me.Button4.TabIndex = 8
        Me.Button4.Text = "-"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(200, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 24)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Zoom  :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'VScrollBar1
        '
        Me.VScrollBar1.Location = New System.Drawing.Point(480, 80)
        Me.VScrollBar1.Maximum = 2000
        Me.VScrollBar1.Minimum = -2000
        Me.VScrollBar1.Name = "VScrollBar1"
        Me.VScrollBar1.Size = New System.Drawing.Size(16, 376)
        Me.VScrollBar1.TabIndex = 10
        '
        'HScrollBar1
        '
        Me.HScrollBar1.Location = New System.Drawing.Point(8, 456)
        Me.HScrollBar1.Maximum = 2000
        Me.HScrollBar1.Minimum = -2000
        Me.HScrollBar1.Name = "HScrollBar1"
        Me.HScrollBar1.Size = New System.Drawing.Size(472, 16)
        Me.HScrollBar1.TabIndex = 11
        '
        'NumT
        '
        Me.NumT.Location = New System.Drawing.Point(256, 48)
        Me.NumT.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumT.Name = "NumT"
        Me.NumT.Size = New System.Drawing.Size(48, 20)
        Me.NumT.TabIndex = 12
        Me.NumT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumT.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(192, 48)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(56, 24)
        Me.Label22.TabIndex = 31
        Me.Label22.Text = "Outil N° :"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EbaucheTurn
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(506, 480)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.NumT)
        Me.Controls.Add(Me.HScrollBar1)
        Me.Controls.Add(Me.VScrollBar1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.EpaissLimit)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.profpasse)
        Me.Controls.Add(Me.ecran)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "EbaucheTurn"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ebauche Profil"
        Me.TopMost = True
        CType(Me.profpasse, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EpaissLimit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
