<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Genere_prog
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Genere_prog))
        Me.Button1 = New System.Windows.Forms.Button()
        Me.boxconfig = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.listeVC = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Options = New System.Windows.Forms.GroupBox()
        Me.VitesseMaxBroche = New System.Windows.Forms.NumericUpDown()
        Me.FinProgLine = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.BtnVC = New System.Windows.Forms.Button()
        Me.BtnOptions = New System.Windows.Forms.Button()
        Me.GoSimulCNC = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.Options.SuspendLayout()
        CType(Me.VitesseMaxBroche, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(9, 19)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(235, 23)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Créer un fichier de génération cnc"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'boxconfig
        '
        Me.boxconfig.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.boxconfig.FormattingEnabled = True
        Me.boxconfig.Location = New System.Drawing.Point(9, 31)
        Me.boxconfig.Name = "boxconfig"
        Me.boxconfig.Size = New System.Drawing.Size(235, 21)
        Me.boxconfig.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.boxconfig)
        Me.GroupBox1.Controls.Add(Me.listeVC)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(494, 62)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Configuration"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(74, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Langage CNC"
        '
        'listeVC
        '
        Me.listeVC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.listeVC.Location = New System.Drawing.Point(256, 31)
        Me.listeVC.Name = "listeVC"
        Me.listeVC.Size = New System.Drawing.Size(223, 21)
        Me.listeVC.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(253, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Matériau usiné :"
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.Location = New System.Drawing.Point(357, 213)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(149, 23)
        Me.Button2.TabIndex = 3
        Me.Button2.Text = "Générer le programme"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Options
        '
        Me.Options.Controls.Add(Me.VitesseMaxBroche)
        Me.Options.Controls.Add(Me.Button1)
        Me.Options.Controls.Add(Me.FinProgLine)
        Me.Options.Controls.Add(Me.Label3)
        Me.Options.Controls.Add(Me.Label2)
        Me.Options.Controls.Add(Me.BtnVC)
        Me.Options.Location = New System.Drawing.Point(12, 94)
        Me.Options.Name = "Options"
        Me.Options.Size = New System.Drawing.Size(494, 99)
        Me.Options.TabIndex = 5
        Me.Options.TabStop = False
        Me.Options.Text = "Options"
        Me.Options.Visible = False
        '
        'VitesseMaxBroche
        '
        Me.VitesseMaxBroche.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.VitesseMaxBroche.Location = New System.Drawing.Point(149, 50)
        Me.VitesseMaxBroche.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.VitesseMaxBroche.Name = "VitesseMaxBroche"
        Me.VitesseMaxBroche.Size = New System.Drawing.Size(79, 20)
        Me.VitesseMaxBroche.TabIndex = 10
        Me.VitesseMaxBroche.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.VitesseMaxBroche.Value = New Decimal(New Integer() {10000, 0, 0, 0})
        '
        'FinProgLine
        '
        Me.FinProgLine.Location = New System.Drawing.Point(149, 75)
        Me.FinProgLine.Name = "FinProgLine"
        Me.FinProgLine.Size = New System.Drawing.Size(110, 20)
        Me.FinProgLine.TabIndex = 9
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(7, 78)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(138, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Ligne de fin de programme :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(144, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Vitesse de broche maximum :"
        '
        'BtnVC
        '
        Me.BtnVC.Location = New System.Drawing.Point(256, 19)
        Me.BtnVC.Name = "BtnVC"
        Me.BtnVC.Size = New System.Drawing.Size(223, 23)
        Me.BtnVC.TabIndex = 6
        Me.BtnVC.Text = "Régler les vitesses de coupe"
        Me.BtnVC.UseVisualStyleBackColor = True
        '
        'BtnOptions
        '
        Me.BtnOptions.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnOptions.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnOptions.Image = CType(resources.GetObject("BtnOptions.Image"), System.Drawing.Image)
        Me.BtnOptions.Location = New System.Drawing.Point(431, 72)
        Me.BtnOptions.Name = "BtnOptions"
        Me.BtnOptions.Size = New System.Drawing.Size(75, 23)
        Me.BtnOptions.TabIndex = 85
        Me.BtnOptions.UseVisualStyleBackColor = True
        '
        'GoSimulCNC
        '
        Me.GoSimulCNC.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GoSimulCNC.Cursor = System.Windows.Forms.Cursors.Hand
        Me.GoSimulCNC.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.GoSimulCNC.Image = CType(resources.GetObject("GoSimulCNC.Image"), System.Drawing.Image)
        Me.GoSimulCNC.Location = New System.Drawing.Point(13, 201)
        Me.GoSimulCNC.Name = "GoSimulCNC"
        Me.GoSimulCNC.Size = New System.Drawing.Size(79, 34)
        Me.GoSimulCNC.TabIndex = 86
        Me.GoSimulCNC.UseVisualStyleBackColor = True
        '
        'Genere_prog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(518, 239)
        Me.Controls.Add(Me.GoSimulCNC)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.BtnOptions)
        Me.Controls.Add(Me.Options)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Genere_prog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Génération du programme"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Options.ResumeLayout(False)
        Me.Options.PerformLayout()
        CType(Me.VitesseMaxBroche, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents boxconfig As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents listeVC As System.Windows.Forms.ComboBox
    Friend WithEvents Options As System.Windows.Forms.GroupBox
    Friend WithEvents BtnVC As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents VitesseMaxBroche As System.Windows.Forms.NumericUpDown
    Friend WithEvents FinProgLine As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents BtnOptions As System.Windows.Forms.Button
    Friend WithEvents GoSimulCNC As System.Windows.Forms.Button
End Class
