<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ValeurAngle
    Inherits System.Windows.Forms.UserControl

    'UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.AngleNumerique = New System.Windows.Forms.NumericUpDown
        Me.Deg = New System.Windows.Forms.NumericUpDown
        Me.degree = New System.Windows.Forms.RadioButton
        Me.MinSec = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.Min = New System.Windows.Forms.NumericUpDown
        Me.Sec = New System.Windows.Forms.NumericUpDown
        Me.Label2 = New System.Windows.Forms.Label
        Me.RadiansC = New System.Windows.Forms.RadioButton
        Me.AngleRadians = New System.Windows.Forms.NumericUpDown
        CType(Me.AngleNumerique, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Deg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Min, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Sec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AngleRadians, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'AngleNumerique
        '
        Me.AngleNumerique.DecimalPlaces = 4
        Me.AngleNumerique.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.AngleNumerique.Location = New System.Drawing.Point(59, 4)
        Me.AngleNumerique.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.AngleNumerique.Minimum = New Decimal(New Integer() {360, 0, 0, -2147483648})
        Me.AngleNumerique.Name = "AngleNumerique"
        Me.AngleNumerique.Size = New System.Drawing.Size(57, 20)
        Me.AngleNumerique.TabIndex = 0
        '
        'Deg
        '
        Me.Deg.Enabled = False
        Me.Deg.Location = New System.Drawing.Point(58, 28)
        Me.Deg.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.Deg.Minimum = New Decimal(New Integer() {360, 0, 0, -2147483648})
        Me.Deg.Name = "Deg"
        Me.Deg.Size = New System.Drawing.Size(52, 20)
        Me.Deg.TabIndex = 1
        '
        'degree
        '
        Me.degree.AutoSize = True
        Me.degree.Checked = True
        Me.degree.Location = New System.Drawing.Point(3, 6)
        Me.degree.Name = "degree"
        Me.degree.Size = New System.Drawing.Size(59, 17)
        Me.degree.TabIndex = 2
        Me.degree.TabStop = True
        Me.degree.Text = "Degrés"
        Me.degree.UseVisualStyleBackColor = True
        '
        'MinSec
        '
        Me.MinSec.AutoSize = True
        Me.MinSec.Location = New System.Drawing.Point(3, 29)
        Me.MinSec.Name = "MinSec"
        Me.MinSec.Size = New System.Drawing.Size(59, 17)
        Me.MinSec.TabIndex = 3
        Me.MinSec.Text = "Degrés"
        Me.MinSec.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(110, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(24, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Min"
        '
        'Min
        '
        Me.Min.Enabled = False
        Me.Min.Location = New System.Drawing.Point(133, 28)
        Me.Min.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.Min.Minimum = New Decimal(New Integer() {60, 0, 0, -2147483648})
        Me.Min.Name = "Min"
        Me.Min.Size = New System.Drawing.Size(47, 20)
        Me.Min.TabIndex = 5
        '
        'Sec
        '
        Me.Sec.Enabled = False
        Me.Sec.Location = New System.Drawing.Point(206, 29)
        Me.Sec.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.Sec.Minimum = New Decimal(New Integer() {60, 0, 0, -2147483648})
        Me.Sec.Name = "Sec"
        Me.Sec.Size = New System.Drawing.Size(38, 20)
        Me.Sec.TabIndex = 6
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(180, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(26, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Sec"
        '
        'RadiansC
        '
        Me.RadiansC.AutoSize = True
        Me.RadiansC.Location = New System.Drawing.Point(118, 7)
        Me.RadiansC.Name = "RadiansC"
        Me.RadiansC.Size = New System.Drawing.Size(64, 17)
        Me.RadiansC.TabIndex = 8
        Me.RadiansC.Text = "Radians"
        Me.RadiansC.UseVisualStyleBackColor = True
        '
        'AngleRadians
        '
        Me.AngleRadians.DecimalPlaces = 5
        Me.AngleRadians.Enabled = False
        Me.AngleRadians.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.AngleRadians.Location = New System.Drawing.Point(181, 6)
        Me.AngleRadians.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.AngleRadians.Minimum = New Decimal(New Integer() {360, 0, 0, -2147483648})
        Me.AngleRadians.Name = "AngleRadians"
        Me.AngleRadians.Size = New System.Drawing.Size(64, 20)
        Me.AngleRadians.TabIndex = 9
        '
        'ValeurAngle
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.AngleRadians)
        Me.Controls.Add(Me.RadiansC)
        Me.Controls.Add(Me.Deg)
        Me.Controls.Add(Me.Min)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Sec)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.MinSec)
        Me.Controls.Add(Me.AngleNumerique)
        Me.Controls.Add(Me.degree)
        Me.Name = "ValeurAngle"
        Me.Size = New System.Drawing.Size(248, 52)
        CType(Me.AngleNumerique, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Deg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Min, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Sec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AngleRadians, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents AngleNumerique As System.Windows.Forms.NumericUpDown
    Friend WithEvents Deg As System.Windows.Forms.NumericUpDown
    Friend WithEvents degree As System.Windows.Forms.RadioButton
    Friend WithEvents MinSec As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Min As System.Windows.Forms.NumericUpDown
    Friend WithEvents Sec As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents RadiansC As System.Windows.Forms.RadioButton
    Friend WithEvents AngleRadians As System.Windows.Forms.NumericUpDown

End Class
