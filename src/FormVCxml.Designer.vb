Partial Class FormVCxml
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents listeVC As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextVar1 As System.Windows.Forms.TextBox
    Friend WithEvents TextVar2 As System.Windows.Forms.TextBox
    Friend WithEvents TextVar3 As System.Windows.Forms.TextBox
    Friend WithEvents Textnom As System.Windows.Forms.TextBox
    Friend WithEvents BtnSave As System.Windows.Forms.Button
    Friend WithEvents TextVar4 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormVCxml))
        Me.listeVC = New System.Windows.Forms.ComboBox
        Me.TextVar1 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.TextVar2 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.TextVar3 = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.TextVar4 = New System.Windows.Forms.TextBox
        Me.BtnSave = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.Textnom = New System.Windows.Forms.TextBox
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'listeVC
        '
        Me.listeVC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.listeVC.Location = New System.Drawing.Point(16, 16)
        Me.listeVC.Name = "listeVC"
        Me.listeVC.Size = New System.Drawing.Size(232, 21)
        Me.listeVC.TabIndex = 0
        '
        'TextVar1
        '
        Me.TextVar1.Location = New System.Drawing.Point(8, 80)
        Me.TextVar1.Name = "TextVar1"
        Me.TextVar1.Size = New System.Drawing.Size(88, 20)
        Me.TextVar1.TabIndex = 1
        Me.TextVar1.Text = "0"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Carbure ébauche"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(104, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 16)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Carbure finition"
        '
        'TextVar2
        '
        Me.TextVar2.Location = New System.Drawing.Point(104, 80)
        Me.TextVar2.Name = "TextVar2"
        Me.TextVar2.Size = New System.Drawing.Size(88, 20)
        Me.TextVar2.TabIndex = 3
        Me.TextVar2.Text = "0"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(200, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 16)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "A.R.S ébauche"
        '
        'TextVar3
        '
        Me.TextVar3.Location = New System.Drawing.Point(200, 80)
        Me.TextVar3.Name = "TextVar3"
        Me.TextVar3.Size = New System.Drawing.Size(96, 20)
        Me.TextVar3.TabIndex = 5
        Me.TextVar3.Text = "0"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.TextVar4)
        Me.GroupBox1.Controls.Add(Me.BtnSave)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Textnom)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.TextVar3)
        Me.GroupBox1.Controls.Add(Me.TextVar1)
        Me.GroupBox1.Controls.Add(Me.TextVar2)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 48)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(424, 120)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(312, 64)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 16)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "A.R.S finition"
        '
        'TextVar4
        '
        Me.TextVar4.Location = New System.Drawing.Point(312, 80)
        Me.TextVar4.Name = "TextVar4"
        Me.TextVar4.Size = New System.Drawing.Size(96, 20)
        Me.TextVar4.TabIndex = 10
        Me.TextVar4.Text = "0"
        '
        'BtnSave
        '
        Me.BtnSave.Location = New System.Drawing.Point(304, 32)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Size = New System.Drawing.Size(104, 24)
        Me.BtnSave.TabIndex = 9
        Me.BtnSave.Text = "Save"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 16)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Nom matériau"
        '
        'Textnom
        '
        Me.Textnom.Location = New System.Drawing.Point(8, 32)
        Me.Textnom.Name = "Textnom"
        Me.Textnom.Size = New System.Drawing.Size(288, 20)
        Me.Textnom.TabIndex = 7
        Me.Textnom.Text = "0"
        '
        'FormVCxml
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(448, 182)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.listeVC)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormVCxml"
        Me.Text = "Edition vitesses de coupes"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
