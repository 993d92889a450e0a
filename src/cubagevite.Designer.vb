<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class cubagevite
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ButtonValid As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents L1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents L2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents L3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.L1 = New System.Windows.Forms.NumericUpDown
        Me.L2 = New System.Windows.Forms.NumericUpDown
        Me.L3 = New System.Windows.Forms.NumericUpDown
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.ButtonValid = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        CType(Me.L1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.L2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.L3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Longueur :"
        '
        'L1
        '
        Me.L1.DecimalPlaces = 2
        Me.L1.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.L1.Location = New System.Drawing.Point(80, 16)
        Me.L1.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.L1.Name = "L1"
        Me.L1.Size = New System.Drawing.Size(75, 20)
        Me.L1.TabIndex = 1
        Me.L1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.L1.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Largeur :"
        '
        'L2
        '
        Me.L2.DecimalPlaces = 2
        Me.L2.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.L2.Location = New System.Drawing.Point(80, 48)
        Me.L2.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.L2.Name = "L2"
        Me.L2.Size = New System.Drawing.Size(75, 20)
        Me.L2.TabIndex = 3
        Me.L2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.L2.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 82)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(51, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Hauteur :"
        '
        'L3
        '
        Me.L3.DecimalPlaces = 2
        Me.L3.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.L3.Location = New System.Drawing.Point(80, 80)
        Me.L3.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.L3.Name = "L3"
        Me.L3.Size = New System.Drawing.Size(75, 20)
        Me.L3.TabIndex = 5
        Me.L3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.L3.Value = New Decimal(New Integer() {40, 0, 0, 0})
        '
        'ButtonValid
        '
        Me.ButtonValid.BackColor = System.Drawing.Color.LightGray
        Me.ButtonValid.Location = New System.Drawing.Point(169, 16)
        Me.ButtonValid.Name = "ButtonValid"
        Me.ButtonValid.Size = New System.Drawing.Size(74, 24)
        Me.ButtonValid.TabIndex = 10
        Me.ButtonValid.Text = "OK"
        Me.ButtonValid.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.LightGray
        Me.Button2.Location = New System.Drawing.Point(169, 48)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(74, 24)
        Me.Button2.TabIndex = 11
        Me.Button2.Text = "Annuler"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'cubagevite
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(252, 114)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.ButtonValid)
        Me.Controls.Add(Me.L3)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.L2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.L1)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "cubagevite"
        Me.Text = "Cubage rapide"
        Me.TopMost = True
        CType(Me.L1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.L2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.L3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
