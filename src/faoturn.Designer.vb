Partial Class faoturn
    Inherits System.Windows.Forms.Form

    'La méthode substituée Dispose du formulaire pour nettoyer la liste des composants.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents prog As System.Windows.Forms.TextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button31 As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Profilecran As System.Windows.Forms.TabPage
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Profiltext As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents pointtexte As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents TabPage9 As System.Windows.Forms.TabPage
    Friend WithEvents Buttonvc As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents vligeregl As System.Windows.Forms.Button
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents fonctionfil As System.Windows.Forms.TabPage
    Friend WithEvents fonctext As System.Windows.Forms.TextBox
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents tabcontrol1 As System.Windows.Forms.TabControl
    Friend WithEvents BtnEbaucheProfil As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(faoturn))
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.prog = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button31 = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Profilecran = New System.Windows.Forms.TabPage()
        Me.BtnEbaucheProfil = New System.Windows.Forms.Button()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Profiltext = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.pointtexte = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.Buttonvc = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.vligeregl = New System.Windows.Forms.Button()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.fonctionfil = New System.Windows.Forms.TabPage()
        Me.fonctext = New System.Windows.Forms.TextBox()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.tabcontrol1 = New System.Windows.Forms.TabControl()
        Me.TabPage1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Profilecran.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        Me.fonctionfil.SuspendLayout()
        Me.tabcontrol1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.prog)
        Me.TabPage1.Controls.Add(Me.Button2)
        Me.TabPage1.Controls.Add(Me.Button31)
        Me.TabPage1.Controls.Add(Me.Panel1)
        Me.TabPage1.Controls.Add(Me.Label48)
        Me.TabPage1.Controls.Add(Me.Label26)
        Me.TabPage1.Controls.Add(Me.Button1)
        Me.TabPage1.ForeColor = System.Drawing.Color.Blue
        Me.TabPage1.Location = New System.Drawing.Point(4, 4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(254, 456)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Op générales"
        '
        'prog
        '
        Me.prog.Location = New System.Drawing.Point(216, 440)
        Me.prog.Multiline = True
        Me.prog.Name = "prog"
        Me.prog.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.prog.Size = New System.Drawing.Size(120, 24)
        Me.prog.TabIndex = 8
        Me.prog.Text = ""
        Me.prog.Visible = False
        '
        'Button2
        '
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button2.Location = New System.Drawing.Point(8, 40)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(120, 104)
        Me.Button2.TabIndex = 27
        Me.Button2.Text = "Profils et trajectoires exterieures"
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Button31
        '
        Me.Button31.ForeColor = System.Drawing.Color.Black
        Me.Button31.Location = New System.Drawing.Point(8, 424)
        Me.Button31.Name = "Button31"
        Me.Button31.Size = New System.Drawing.Size(184, 24)
        Me.Button31.TabIndex = 26
        Me.Button31.Text = "Editer et Exporter programme  ..."
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.Label54)
        Me.Panel1.Location = New System.Drawing.Point(8, 184)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(232, 232)
        Me.Panel1.TabIndex = 25
        '
        'Label54
        '
        Me.Label54.BackColor = System.Drawing.Color.White
        Me.Label54.Location = New System.Drawing.Point(0, 0)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(200, 448)
        Me.Label54.TabIndex = 0
        '
        'Label48
        '
        Me.Label48.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.ForeColor = System.Drawing.Color.Blue
        Me.Label48.Location = New System.Drawing.Point(8, 8)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(232, 24)
        Me.Label48.TabIndex = 24
        Me.Label48.Text = "Choisisser une opération"
        Me.Label48.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(8, 160)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(232, 16)
        Me.Label26.TabIndex = 9
        Me.Label26.Text = "Aperçu programme actuel :"
        '
        'Button1
        '
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button1.Location = New System.Drawing.Point(224, 40)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(24, 24)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "Profil "
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Button1.Visible = False
        '
        'Profilecran
        '
        Me.Profilecran.Controls.Add(Me.BtnEbaucheProfil)
        Me.Profilecran.Controls.Add(Me.Button15)
        Me.Profilecran.Controls.Add(Me.Profiltext)
        Me.Profilecran.Controls.Add(Me.Label32)
        Me.Profilecran.Controls.Add(Me.pointtexte)
        Me.Profilecran.Controls.Add(Me.Label29)
        Me.Profilecran.Controls.Add(Me.PictureBox5)
        Me.Profilecran.Controls.Add(Me.Button13)
        Me.Profilecran.Location = New System.Drawing.Point(4, 4)
        Me.Profilecran.Name = "Profilecran"
        Me.Profilecran.Size = New System.Drawing.Size(254, 456)
        Me.Profilecran.TabIndex = 9
        Me.Profilecran.Text = "Profil"
        Me.Profilecran.Visible = False
        '
        'BtnEbaucheProfil
        '
        Me.BtnEbaucheProfil.Location = New System.Drawing.Point(16, 384)
        Me.BtnEbaucheProfil.Name = "BtnEbaucheProfil"
        Me.BtnEbaucheProfil.Size = New System.Drawing.Size(216, 24)
        Me.BtnEbaucheProfil.TabIndex = 88
        Me.BtnEbaucheProfil.Text = "Ebauche sur ce profil"
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(128, 416)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(104, 32)
        Me.Button15.TabIndex = 87
        Me.Button15.Text = "Valider l'opération"
        '
        'Profiltext
        '
        Me.Profiltext.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Profiltext.ForeColor = System.Drawing.Color.Blue
        Me.Profiltext.Location = New System.Drawing.Point(8, 136)
        Me.Profiltext.Multiline = True
        Me.Profiltext.Name = "Profiltext"
        Me.Profiltext.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Profiltext.Size = New System.Drawing.Size(232, 240)
        Me.Profiltext.TabIndex = 86
        Me.Profiltext.Text = ""
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(8, 88)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(232, 16)
        Me.Label32.TabIndex = 85
        Me.Label32.Text = "Point actuel sélectionné :"
        '
        'pointtexte
        '
        Me.pointtexte.BackColor = System.Drawing.Color.White
        Me.pointtexte.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pointtexte.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pointtexte.Location = New System.Drawing.Point(8, 104)
        Me.pointtexte.Name = "pointtexte"
        Me.pointtexte.Size = New System.Drawing.Size(232, 24)
        Me.pointtexte.TabIndex = 84
        Me.pointtexte.Text = "G1 X0 Y0"
        Me.pointtexte.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.Red
        Me.Label29.Location = New System.Drawing.Point(88, 24)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(120, 24)
        Me.Label29.TabIndex = 83
        Me.Label29.Text = "Profil Simple"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox5
        '
        Me.PictureBox5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox5.Location = New System.Drawing.Point(8, 8)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(65, 65)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox5.TabIndex = 82
        Me.PictureBox5.TabStop = False
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(16, 416)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(104, 32)
        Me.Button13.TabIndex = 81
        Me.Button13.Text = "Annuler"
        '
        'TabPage9
        '
        Me.TabPage9.Controls.Add(Me.Buttonvc)
        Me.TabPage9.Controls.Add(Me.PictureBox1)
        Me.TabPage9.Controls.Add(Me.vligeregl)
        Me.TabPage9.Controls.Add(Me.Label28)
        Me.TabPage9.Location = New System.Drawing.Point(4, 4)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Size = New System.Drawing.Size(254, 456)
        Me.TabPage9.TabIndex = 8
        Me.TabPage9.Text = "réglage gen"
        Me.TabPage9.Visible = False
        '
        'Buttonvc
        '
        Me.Buttonvc.Location = New System.Drawing.Point(32, 232)
        Me.Buttonvc.Name = "Buttonvc"
        Me.Buttonvc.Size = New System.Drawing.Size(176, 32)
        Me.Buttonvc.TabIndex = 41
        Me.Buttonvc.Text = "Réglage des fonctions ...."
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(8, 40)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(224, 144)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 40
        Me.PictureBox1.TabStop = False
        '
        'vligeregl
        '
        Me.vligeregl.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vligeregl.ForeColor = System.Drawing.Color.Red
        Me.vligeregl.Location = New System.Drawing.Point(80, 304)
        Me.vligeregl.Name = "vligeregl"
        Me.vligeregl.Size = New System.Drawing.Size(80, 40)
        Me.vligeregl.TabIndex = 39
        Me.vligeregl.Text = "OK"
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.Magenta
        Me.Label28.Location = New System.Drawing.Point(8, 12)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(224, 24)
        Me.Label28.TabIndex = 35
        Me.Label28.Text = "Infos Usinage"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'fonctionfil
        '
        Me.fonctionfil.Controls.Add(Me.fonctext)
        Me.fonctionfil.Controls.Add(Me.ListBox1)
        Me.fonctionfil.Controls.Add(Me.Button4)
        Me.fonctionfil.Controls.Add(Me.Button3)
        Me.fonctionfil.Controls.Add(Me.Label1)
        Me.fonctionfil.Controls.Add(Me.PictureBox2)
        Me.fonctionfil.Location = New System.Drawing.Point(4, 4)
        Me.fonctionfil.Name = "fonctionfil"
        Me.fonctionfil.Size = New System.Drawing.Size(254, 456)
        Me.fonctionfil.TabIndex = 10
        Me.fonctionfil.Text = "TabPage2"
        '
        'fonctext
        '
        Me.fonctext.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fonctext.ForeColor = System.Drawing.Color.Blue
        Me.fonctext.Location = New System.Drawing.Point(8, 368)
        Me.fonctext.Name = "fonctext"
        Me.fonctext.Size = New System.Drawing.Size(240, 22)
        Me.fonctext.TabIndex = 91
        Me.fonctext.Text = ""
        '
        'ListBox1
        '
        Me.ListBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ListBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBox1.ItemHeight = 15
        Me.ListBox1.Items.AddRange(New Object() {"Dépouille à angle constant", "Dépouille à angles vifs", "Dépouille avec rayons constants", "Données d'origine", "Stop inconditionnel", "Stop conditionnel", "Fin de programme", "Enclenchement déroulement du fil", "Déclenchement déroulement du fil", "Enfilage automatique", "Enclenchement arrosage", "Coupure automatique du fil", "Point de marquage pour réenfilage", "Remplissage du bac de travail"})
        Me.ListBox1.Location = New System.Drawing.Point(8, 80)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(240, 274)
        Me.ListBox1.TabIndex = 90
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(16, 408)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(104, 32)
        Me.Button4.TabIndex = 89
        Me.Button4.Text = "Annuler"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(128, 408)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(112, 32)
        Me.Button3.TabIndex = 88
        Me.Button3.Text = "Valider la fonction"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(80, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(152, 24)
        Me.Label1.TabIndex = 85
        Me.Label1.Text = "Fonctions érosion fil"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox2
        '
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox2.Location = New System.Drawing.Point(8, 8)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(65, 65)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 84
        Me.PictureBox2.TabStop = False
        '
        'tabcontrol1
        '
        Me.tabcontrol1.Alignment = System.Windows.Forms.TabAlignment.Right
        Me.tabcontrol1.Controls.Add(Me.TabPage1)
        Me.tabcontrol1.Controls.Add(Me.Profilecran)
        Me.tabcontrol1.Controls.Add(Me.TabPage9)
        Me.tabcontrol1.Controls.Add(Me.fonctionfil)
        Me.tabcontrol1.ItemSize = New System.Drawing.Size(19, 82)
        Me.tabcontrol1.Location = New System.Drawing.Point(0, 0)
        Me.tabcontrol1.Multiline = True
        Me.tabcontrol1.Name = "tabcontrol1"
        Me.tabcontrol1.SelectedIndex = 0
        Me.tabcontrol1.Size = New System.Drawing.Size(344, 464)
        Me.tabcontrol1.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.tabcontrol1.TabIndex = 2
        '
        'faoturn
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(386, 472)
        Me.Controls.Add(Me.tabcontrol1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "faoturn"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "FAO Tournage"
        Me.TopMost = True
        Me.TabPage1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Profilecran.ResumeLayout(False)
        Me.TabPage9.ResumeLayout(False)
        Me.fonctionfil.ResumeLayout(False)
        Me.tabcontrol1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
