Partial Public Class faoform
    Inherits System.Windows.Forms.Form


    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(faoform))
        Me.tabcontrol1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Button3 = New System.Windows.Forms.Button
        Me.prog = New System.Windows.Forms.TextBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button31 = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label54 = New System.Windows.Forms.Label
        Me.Label48 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.Button17 = New System.Windows.Forms.Button
        Me.lama8 = New System.Windows.Forms.TextBox
        Me.lama3 = New System.Windows.Forms.NumericUpDown
        Me.lama2 = New System.Windows.Forms.NumericUpDown
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.lama1 = New System.Windows.Forms.NumericUpDown
        Me.Label22 = New System.Windows.Forms.Label
        Me.lama6 = New System.Windows.Forms.TextBox
        Me.lama7 = New System.Windows.Forms.TextBox
        Me.Button14 = New System.Windows.Forms.Button
        Me.lama5 = New System.Windows.Forms.NumericUpDown
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.lama4 = New System.Windows.Forms.NumericUpDown
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.Button22 = New System.Windows.Forms.Button
        Me.taraubox = New System.Windows.Forms.ComboBox
        Me.tarau = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.pastarau = New System.Windows.Forms.NumericUpDown
        Me.tarau7 = New System.Windows.Forms.TextBox
        Me.tarau2 = New System.Windows.Forms.NumericUpDown
        Me.Label16 = New System.Windows.Forms.Label
        Me.tarau1 = New System.Windows.Forms.NumericUpDown
        Me.Label17 = New System.Windows.Forms.Label
        Me.tarau5 = New System.Windows.Forms.TextBox
        Me.tarau6 = New System.Windows.Forms.TextBox
        Me.Button9 = New System.Windows.Forms.Button
        Me.tarau4 = New System.Windows.Forms.NumericUpDown
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.tarau3 = New System.Windows.Forms.NumericUpDown
        Me.TabPage9 = New System.Windows.Forms.TabPage
        Me.vligeregl = New System.Windows.Forms.Button
        Me.Buttonvc = New System.Windows.Forms.Button
        Me.Label30 = New System.Windows.Forms.Label
        Me.reg2 = New System.Windows.Forms.NumericUpDown
        Me.Label28 = New System.Windows.Forms.Label
        Me.PictureBox6 = New System.Windows.Forms.PictureBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.matilist = New System.Windows.Forms.ComboBox
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.Button24 = New System.Windows.Forms.Button
        Me.pointlist = New System.Windows.Forms.TextBox
        Me.NumericUpDown3 = New System.Windows.Forms.NumericUpDown
        Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown
        Me.Label4 = New System.Windows.Forms.Label
        Me.Textpoint2 = New System.Windows.Forms.TextBox
        Me.Textpoint1 = New System.Windows.Forms.TextBox
        Me.Button8 = New System.Windows.Forms.Button
        Me.pointvalide = New System.Windows.Forms.Button
        Me.point2 = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.point1 = New System.Windows.Forms.NumericUpDown
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Button28 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.Label13 = New System.Windows.Forms.Label
        Me.Button21 = New System.Windows.Forms.Button
        Me.Button12 = New System.Windows.Forms.Button
        Me.Button10 = New System.Windows.Forms.Button
        Me.Button11 = New System.Windows.Forms.Button
        Me.Listperc1 = New System.Windows.Forms.TextBox
        Me.perca7 = New System.Windows.Forms.NumericUpDown
        Me.perca3 = New System.Windows.Forms.NumericUpDown
        Me.perca2 = New System.Windows.Forms.NumericUpDown
        Me.Label8 = New System.Windows.Forms.Label
        Me.perca1 = New System.Windows.Forms.NumericUpDown
        Me.Label9 = New System.Windows.Forms.Label
        Me.Textperc2 = New System.Windows.Forms.TextBox
        Me.Textperc1 = New System.Windows.Forms.TextBox
        Me.perca5 = New System.Windows.Forms.NumericUpDown
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.perca4 = New System.Windows.Forms.NumericUpDown
        Me.Label7 = New System.Windows.Forms.Label
        Me.Profilecran = New System.Windows.Forms.TabPage
        Me.Button15 = New System.Windows.Forms.Button
        Me.Profiltext = New System.Windows.Forms.TextBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.pointtexte = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.Button13 = New System.Windows.Forms.Button
        Me.tabcontrol1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        CType(Me.lama3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lama2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lama1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lama5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lama4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        CType(Me.pastarau, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tarau2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tarau1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tarau4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tarau3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage9.SuspendLayout()
        CType(Me.reg2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.point2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.point1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        CType(Me.perca7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.perca3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.perca2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.perca1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.perca5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.perca4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Profilecran.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabcontrol1
        '
        Me.tabcontrol1.Alignment = System.Windows.Forms.TabAlignment.Right
        Me.tabcontrol1.Controls.Add(Me.TabPage1)
        Me.tabcontrol1.Controls.Add(Me.TabPage6)
        Me.tabcontrol1.Controls.Add(Me.TabPage5)
        Me.tabcontrol1.Controls.Add(Me.TabPage9)
        Me.tabcontrol1.Controls.Add(Me.TabPage3)
        Me.tabcontrol1.Controls.Add(Me.TabPage2)
        Me.tabcontrol1.Controls.Add(Me.TabPage4)
        Me.tabcontrol1.Controls.Add(Me.Profilecran)
        Me.tabcontrol1.Location = New System.Drawing.Point(0, 0)
        Me.tabcontrol1.Multiline = True
        Me.tabcontrol1.Name = "tabcontrol1"
        Me.tabcontrol1.SelectedIndex = 0
        Me.tabcontrol1.Size = New System.Drawing.Size(296, 464)
        Me.tabcontrol1.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.tabcontrol1.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Button3)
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
        Me.TabPage1.Size = New System.Drawing.Size(250, 456)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Op Générales"
        '
        'Button3
        '
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button3.Location = New System.Drawing.Point(8, 136)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(112, 88)
        Me.Button3.TabIndex = 28
        Me.Button3.Text = "Perçages taraudages"
        Me.Button3.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Button3.Visible = False
        '
        'prog
        '
        Me.prog.Location = New System.Drawing.Point(-56, 8)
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
        Me.Button2.Location = New System.Drawing.Point(128, 40)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(112, 88)
        Me.Button2.TabIndex = 27
        Me.Button2.Text = "Profils et trajectoires"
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
        Me.Panel1.Location = New System.Drawing.Point(8, 168)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(232, 248)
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
        Me.Label26.Location = New System.Drawing.Point(8, 144)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(232, 16)
        Me.Label26.TabIndex = 9
        Me.Label26.Text = "Aperçu programme actuel :"
        '
        'Button1
        '
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button1.Location = New System.Drawing.Point(8, 40)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(112, 88)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "Perçages taraudages"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.Button17)
        Me.TabPage6.Controls.Add(Me.lama8)
        Me.TabPage6.Controls.Add(Me.lama3)
        Me.TabPage6.Controls.Add(Me.lama2)
        Me.TabPage6.Controls.Add(Me.Label15)
        Me.TabPage6.Controls.Add(Me.Label21)
        Me.TabPage6.Controls.Add(Me.lama1)
        Me.TabPage6.Controls.Add(Me.Label22)
        Me.TabPage6.Controls.Add(Me.lama6)
        Me.TabPage6.Controls.Add(Me.lama7)
        Me.TabPage6.Controls.Add(Me.Button14)
        Me.TabPage6.Controls.Add(Me.lama5)
        Me.TabPage6.Controls.Add(Me.Label23)
        Me.TabPage6.Controls.Add(Me.Label24)
        Me.TabPage6.Controls.Add(Me.PictureBox4)
        Me.TabPage6.Controls.Add(Me.Label25)
        Me.TabPage6.Controls.Add(Me.lama4)
        Me.TabPage6.Location = New System.Drawing.Point(4, 4)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(250, 456)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "Lamages"
        '
        'Button17
        '
        Me.Button17.Location = New System.Drawing.Point(16, 416)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(96, 32)
        Me.Button17.TabIndex = 80
        Me.Button17.Text = "annuler"
        '
        'lama8
        '
        Me.lama8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lama8.ForeColor = System.Drawing.Color.Blue
        Me.lama8.Location = New System.Drawing.Point(8, 248)
        Me.lama8.Multiline = True
        Me.lama8.Name = "lama8"
        Me.lama8.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.lama8.Size = New System.Drawing.Size(232, 160)
        Me.lama8.TabIndex = 36
        Me.lama8.Text = ""
        '
        'lama3
        '
        Me.lama3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lama3.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.lama3.Location = New System.Drawing.Point(144, 128)
        Me.lama3.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.lama3.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.lama3.Name = "lama3"
        Me.lama3.Size = New System.Drawing.Size(72, 22)
        Me.lama3.TabIndex = 35
        Me.lama3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.lama3.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'lama2
        '
        Me.lama2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lama2.Increment = New Decimal(New Integer() {20, 0, 0, 0})
        Me.lama2.Location = New System.Drawing.Point(144, 104)
        Me.lama2.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.lama2.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.lama2.Name = "lama2"
        Me.lama2.Size = New System.Drawing.Size(72, 22)
        Me.lama2.TabIndex = 34
        Me.lama2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.lama2.Value = New Decimal(New Integer() {1500, 0, 0, 0})
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(32, 128)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(104, 24)
        Me.Label15.TabIndex = 33
        Me.Label15.Text = "Avance"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(32, 104)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(104, 24)
        Me.Label21.TabIndex = 32
        Me.Label21.Text = "Rotation"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lama1
        '
        Me.lama1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lama1.Location = New System.Drawing.Point(144, 80)
        Me.lama1.Name = "lama1"
        Me.lama1.Size = New System.Drawing.Size(72, 22)
        Me.lama1.TabIndex = 31
        Me.lama1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.lama1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(32, 80)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(104, 24)
        Me.Label22.TabIndex = 30
        Me.Label22.Text = "Outil N°"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lama6
        '
        Me.lama6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lama6.ForeColor = System.Drawing.Color.Blue
        Me.lama6.Location = New System.Drawing.Point(8, 200)
        Me.lama6.Name = "lama6"
        Me.lama6.Size = New System.Drawing.Size(232, 20)
        Me.lama6.TabIndex = 29
        Me.lama6.Text = "M6 T1 D1 S1500"
        '
        'lama7
        '
        Me.lama7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lama7.ForeColor = System.Drawing.Color.Blue
        Me.lama7.Location = New System.Drawing.Point(8, 224)
        Me.lama7.Name = "lama7"
        Me.lama7.Size = New System.Drawing.Size(232, 20)
        Me.lama7.TabIndex = 28
        Me.lama7.Text = "G82 Z-2 ER3 F100 EF1"
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(128, 416)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(104, 32)
        Me.Button14.TabIndex = 26
        Me.Button14.Text = "Valider l'opération"
        '
        'lama5
        '
        Me.lama5.DecimalPlaces = 1
        Me.lama5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lama5.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.lama5.Location = New System.Drawing.Point(144, 176)
        Me.lama5.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.lama5.Minimum = New Decimal(New Integer() {200, 0, 0, -2147483648})
        Me.lama5.Name = "lama5"
        Me.lama5.Size = New System.Drawing.Size(72, 22)
        Me.lama5.TabIndex = 25
        Me.lama5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.lama5.Value = New Decimal(New Integer() {30, 0, 0, 65536})
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(32, 176)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(104, 24)
        Me.Label23.TabIndex = 24
        Me.Label23.Text = "Point de remontée"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.Red
        Me.Label24.Location = New System.Drawing.Point(104, 24)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(88, 24)
        Me.Label24.TabIndex = 23
        Me.Label24.Text = "Lamage"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox4
        '
        Me.PictureBox4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(8, 8)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(65, 65)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox4.TabIndex = 22
        Me.PictureBox4.TabStop = False
        '
        'Label25
        '
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(32, 152)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(104, 24)
        Me.Label25.TabIndex = 21
        Me.Label25.Text = "Profondeur en  Z"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lama4
        '
        Me.lama4.DecimalPlaces = 1
        Me.lama4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lama4.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.lama4.Location = New System.Drawing.Point(144, 152)
        Me.lama4.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.lama4.Minimum = New Decimal(New Integer() {200, 0, 0, -2147483648})
        Me.lama4.Name = "lama4"
        Me.lama4.Size = New System.Drawing.Size(72, 22)
        Me.lama4.TabIndex = 20
        Me.lama4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.lama4.Value = New Decimal(New Integer() {2, 0, 0, -2147483648})
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.Button22)
        Me.TabPage5.Controls.Add(Me.taraubox)
        Me.TabPage5.Controls.Add(Me.tarau)
        Me.TabPage5.Controls.Add(Me.Label14)
        Me.TabPage5.Controls.Add(Me.pastarau)
        Me.TabPage5.Controls.Add(Me.tarau7)
        Me.TabPage5.Controls.Add(Me.tarau2)
        Me.TabPage5.Controls.Add(Me.Label16)
        Me.TabPage5.Controls.Add(Me.tarau1)
        Me.TabPage5.Controls.Add(Me.Label17)
        Me.TabPage5.Controls.Add(Me.tarau5)
        Me.TabPage5.Controls.Add(Me.tarau6)
        Me.TabPage5.Controls.Add(Me.Button9)
        Me.TabPage5.Controls.Add(Me.tarau4)
        Me.TabPage5.Controls.Add(Me.Label18)
        Me.TabPage5.Controls.Add(Me.Label19)
        Me.TabPage5.Controls.Add(Me.PictureBox3)
        Me.TabPage5.Controls.Add(Me.Label20)
        Me.TabPage5.Controls.Add(Me.tarau3)
        Me.TabPage5.Location = New System.Drawing.Point(4, 4)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(250, 456)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Taraudage"
        '
        'Button22
        '
        Me.Button22.Location = New System.Drawing.Point(16, 416)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(96, 32)
        Me.Button22.TabIndex = 80
        Me.Button22.Text = "Annuler"
        '
        'taraubox
        '
        Me.taraubox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.taraubox.Items.AddRange(New Object() {"M3 * 0.5", "M4 * 0.7", "M5 * 0.8", "M6 * 1", "M8 * 1.25", "M10 * 1.5", "M12 * 1.75", "M14 * 2", "M16 * 2", "M18 * 2.5", "M20 * 2.5", "M22 * 2.5", "M24 * 3", "M27 * 3", "M30 * 3.5"})
        Me.taraubox.Location = New System.Drawing.Point(136, 128)
        Me.taraubox.Name = "taraubox"
        Me.taraubox.Size = New System.Drawing.Size(80, 21)
        Me.taraubox.TabIndex = 62
        '
        'tarau
        '
        Me.tarau.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tarau.Location = New System.Drawing.Point(40, 128)
        Me.tarau.Name = "tarau"
        Me.tarau.Size = New System.Drawing.Size(96, 24)
        Me.tarau.TabIndex = 61
        Me.tarau.Text = "(taraudage :)"
        Me.tarau.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(40, 104)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(96, 24)
        Me.Label14.TabIndex = 60
        Me.Label14.Text = "Pas"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pastarau
        '
        Me.pastarau.DecimalPlaces = 2
        Me.pastarau.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pastarau.Location = New System.Drawing.Point(136, 104)
        Me.pastarau.Name = "pastarau"
        Me.pastarau.Size = New System.Drawing.Size(80, 22)
        Me.pastarau.TabIndex = 59
        Me.pastarau.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.pastarau.Value = New Decimal(New Integer() {7, 0, 0, 65536})
        '
        'tarau7
        '
        Me.tarau7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tarau7.ForeColor = System.Drawing.Color.Blue
        Me.tarau7.Location = New System.Drawing.Point(8, 272)
        Me.tarau7.Multiline = True
        Me.tarau7.Name = "tarau7"
        Me.tarau7.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tarau7.Size = New System.Drawing.Size(232, 136)
        Me.tarau7.TabIndex = 58
        Me.tarau7.Text = ""
        '
        'tarau2
        '
        Me.tarau2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tarau2.Increment = New Decimal(New Integer() {20, 0, 0, 0})
        Me.tarau2.Location = New System.Drawing.Point(136, 152)
        Me.tarau2.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.tarau2.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.tarau2.Name = "tarau2"
        Me.tarau2.Size = New System.Drawing.Size(80, 22)
        Me.tarau2.TabIndex = 53
        Me.tarau2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.tarau2.Value = New Decimal(New Integer() {200, 0, 0, 0})
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(40, 152)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(96, 24)
        Me.Label16.TabIndex = 51
        Me.Label16.Text = "rotation"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tarau1
        '
        Me.tarau1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tarau1.Location = New System.Drawing.Point(136, 80)
        Me.tarau1.Name = "tarau1"
        Me.tarau1.Size = New System.Drawing.Size(80, 22)
        Me.tarau1.TabIndex = 50
        Me.tarau1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.tarau1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(40, 80)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(96, 24)
        Me.Label17.TabIndex = 49
        Me.Label17.Text = "outil N°"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tarau5
        '
        Me.tarau5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tarau5.ForeColor = System.Drawing.Color.Blue
        Me.tarau5.Location = New System.Drawing.Point(8, 224)
        Me.tarau5.Name = "tarau5"
        Me.tarau5.Size = New System.Drawing.Size(232, 20)
        Me.tarau5.TabIndex = 48
        Me.tarau5.Text = "M6 T1 D1 S1500"
        '
        'tarau6
        '
        Me.tarau6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tarau6.ForeColor = System.Drawing.Color.Blue
        Me.tarau6.Location = New System.Drawing.Point(8, 248)
        Me.tarau6.Name = "tarau6"
        Me.tarau6.Size = New System.Drawing.Size(232, 20)
        Me.tarau6.TabIndex = 47
        Me.tarau6.Text = "G83 Z-10 ER3 P3 F100"
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(128, 416)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(104, 32)
        Me.Button9.TabIndex = 46
        Me.Button9.Text = "Valider l'opération"
        '
        'tarau4
        '
        Me.tarau4.DecimalPlaces = 1
        Me.tarau4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tarau4.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.tarau4.Location = New System.Drawing.Point(136, 200)
        Me.tarau4.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.tarau4.Minimum = New Decimal(New Integer() {200, 0, 0, -2147483648})
        Me.tarau4.Name = "tarau4"
        Me.tarau4.Size = New System.Drawing.Size(80, 22)
        Me.tarau4.TabIndex = 45
        Me.tarau4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.tarau4.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(40, 200)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(96, 24)
        Me.Label18.TabIndex = 44
        Me.Label18.Text = "point de remontée"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Red
        Me.Label19.Location = New System.Drawing.Point(104, 24)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(88, 24)
        Me.Label19.TabIndex = 43
        Me.Label19.Text = "Taraudage"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox3
        '
        Me.PictureBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(6, 7)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(65, 65)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox3.TabIndex = 42
        Me.PictureBox3.TabStop = False
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(40, 176)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(96, 24)
        Me.Label20.TabIndex = 41
        Me.Label20.Text = "profondeur en  Z"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tarau3
        '
        Me.tarau3.DecimalPlaces = 1
        Me.tarau3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tarau3.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.tarau3.Location = New System.Drawing.Point(136, 176)
        Me.tarau3.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.tarau3.Minimum = New Decimal(New Integer() {200, 0, 0, -2147483648})
        Me.tarau3.Name = "tarau3"
        Me.tarau3.Size = New System.Drawing.Size(80, 22)
        Me.tarau3.TabIndex = 40
        Me.tarau3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.tarau3.Value = New Decimal(New Integer() {2, 0, 0, -2147483648})
        '
        'TabPage9
        '
        Me.TabPage9.Controls.Add(Me.vligeregl)
        Me.TabPage9.Controls.Add(Me.Buttonvc)
        Me.TabPage9.Controls.Add(Me.Label30)
        Me.TabPage9.Controls.Add(Me.reg2)
        Me.TabPage9.Controls.Add(Me.Label28)
        Me.TabPage9.Controls.Add(Me.PictureBox6)
        Me.TabPage9.Controls.Add(Me.Label27)
        Me.TabPage9.Controls.Add(Me.matilist)
        Me.TabPage9.Location = New System.Drawing.Point(4, 4)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Size = New System.Drawing.Size(250, 456)
        Me.TabPage9.TabIndex = 8
        Me.TabPage9.Text = "réglage gen"
        '
        'vligeregl
        '
        Me.vligeregl.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vligeregl.ForeColor = System.Drawing.Color.Red
        Me.vligeregl.Location = New System.Drawing.Point(80, 312)
        Me.vligeregl.Name = "vligeregl"
        Me.vligeregl.Size = New System.Drawing.Size(80, 40)
        Me.vligeregl.TabIndex = 39
        Me.vligeregl.Text = "OK"
        '
        'Buttonvc
        '
        Me.Buttonvc.Location = New System.Drawing.Point(24, 224)
        Me.Buttonvc.Name = "Buttonvc"
        Me.Buttonvc.Size = New System.Drawing.Size(192, 32)
        Me.Buttonvc.TabIndex = 38
        Me.Buttonvc.Text = "Vitesses de coupe ...."
        '
        'Label30
        '
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(16, 168)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(124, 28)
        Me.Label30.TabIndex = 37
        Me.Label30.Text = "Outil de pointage par default :"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'reg2
        '
        Me.reg2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.reg2.Location = New System.Drawing.Point(144, 168)
        Me.reg2.Name = "reg2"
        Me.reg2.Size = New System.Drawing.Size(56, 22)
        Me.reg2.TabIndex = 36
        Me.reg2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.reg2.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.Magenta
        Me.Label28.Location = New System.Drawing.Point(16, 12)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(224, 24)
        Me.Label28.TabIndex = 35
        Me.Label28.Text = "Infos Usinage"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(12, 40)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(224, 60)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox6.TabIndex = 34
        Me.PictureBox6.TabStop = False
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(4, 120)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(80, 24)
        Me.Label27.TabIndex = 33
        Me.Label27.Text = "Matière :"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'matilist
        '
        Me.matilist.Items.AddRange(New Object() {"Acier 60-70kg", "Acier 70-80kg", "Acier 80-95kg", "Acier 95-110kg", "Acier 110-140kg", "Fonte", "Laiton", "Bronze", "Aluminium"})
        Me.matilist.Location = New System.Drawing.Point(88, 120)
        Me.matilist.Name = "matilist"
        Me.matilist.Size = New System.Drawing.Size(144, 21)
        Me.matilist.TabIndex = 0
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Button24)
        Me.TabPage3.Controls.Add(Me.pointlist)
        Me.TabPage3.Controls.Add(Me.NumericUpDown3)
        Me.TabPage3.Controls.Add(Me.NumericUpDown2)
        Me.TabPage3.Controls.Add(Me.Label6)
        Me.TabPage3.Controls.Add(Me.Label5)
        Me.TabPage3.Controls.Add(Me.NumericUpDown1)
        Me.TabPage3.Controls.Add(Me.Label4)
        Me.TabPage3.Controls.Add(Me.Textpoint2)
        Me.TabPage3.Controls.Add(Me.Textpoint1)
        Me.TabPage3.Controls.Add(Me.Button8)
        Me.TabPage3.Controls.Add(Me.pointvalide)
        Me.TabPage3.Controls.Add(Me.point2)
        Me.TabPage3.Controls.Add(Me.Label3)
        Me.TabPage3.Controls.Add(Me.Label2)
        Me.TabPage3.Controls.Add(Me.PictureBox1)
        Me.TabPage3.Controls.Add(Me.Label1)
        Me.TabPage3.Controls.Add(Me.point1)
        Me.TabPage3.Location = New System.Drawing.Point(4, 4)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(250, 456)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Pointages"
        '
        'Button24
        '
        Me.Button24.Location = New System.Drawing.Point(184, 416)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(56, 32)
        Me.Button24.TabIndex = 80
        Me.Button24.Text = "Annuler"
        '
        'pointlist
        '
        Me.pointlist.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pointlist.ForeColor = System.Drawing.Color.Blue
        Me.pointlist.Location = New System.Drawing.Point(8, 248)
        Me.pointlist.Multiline = True
        Me.pointlist.Name = "pointlist"
        Me.pointlist.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.pointlist.Size = New System.Drawing.Size(232, 160)
        Me.pointlist.TabIndex = 19
        Me.pointlist.Text = ""
        '
        'NumericUpDown3
        '
        Me.NumericUpDown3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumericUpDown3.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NumericUpDown3.Location = New System.Drawing.Point(144, 128)
        Me.NumericUpDown3.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumericUpDown3.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown3.Name = "NumericUpDown3"
        Me.NumericUpDown3.Size = New System.Drawing.Size(72, 22)
        Me.NumericUpDown3.TabIndex = 17
        Me.NumericUpDown3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDown3.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'NumericUpDown2
        '
        Me.NumericUpDown2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumericUpDown2.Increment = New Decimal(New Integer() {20, 0, 0, 0})
        Me.NumericUpDown2.Location = New System.Drawing.Point(144, 104)
        Me.NumericUpDown2.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.NumericUpDown2.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown2.Name = "NumericUpDown2"
        Me.NumericUpDown2.Size = New System.Drawing.Size(72, 22)
        Me.NumericUpDown2.TabIndex = 16
        Me.NumericUpDown2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDown2.Value = New Decimal(New Integer() {1500, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(32, 128)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(104, 24)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "Avance"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(32, 104)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(104, 24)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Rotation"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumericUpDown1.Location = New System.Drawing.Point(144, 80)
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(72, 22)
        Me.NumericUpDown1.TabIndex = 13
        Me.NumericUpDown1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDown1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(32, 80)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(104, 24)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Outil N°"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Textpoint2
        '
        Me.Textpoint2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Textpoint2.ForeColor = System.Drawing.Color.Blue
        Me.Textpoint2.Location = New System.Drawing.Point(8, 200)
        Me.Textpoint2.Name = "Textpoint2"
        Me.Textpoint2.Size = New System.Drawing.Size(232, 20)
        Me.Textpoint2.TabIndex = 11
        Me.Textpoint2.Text = "M6 T1 D1 S1500"
        '
        'Textpoint1
        '
        Me.Textpoint1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Textpoint1.ForeColor = System.Drawing.Color.Blue
        Me.Textpoint1.Location = New System.Drawing.Point(8, 224)
        Me.Textpoint1.Name = "Textpoint1"
        Me.Textpoint1.Size = New System.Drawing.Size(232, 20)
        Me.Textpoint1.TabIndex = 10
        Me.Textpoint1.Text = "G81 Z-2 ER3 F100"
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(96, 416)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(80, 32)
        Me.Button8.TabIndex = 9
        Me.Button8.Text = "Valider puis perçer"
        '
        'pointvalide
        '
        Me.pointvalide.Location = New System.Drawing.Point(8, 416)
        Me.pointvalide.Name = "pointvalide"
        Me.pointvalide.Size = New System.Drawing.Size(80, 32)
        Me.pointvalide.TabIndex = 8
        Me.pointvalide.Text = "Valider l'opération"
        '
        'point2
        '
        Me.point2.DecimalPlaces = 1
        Me.point2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.point2.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.point2.Location = New System.Drawing.Point(144, 176)
        Me.point2.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.point2.Minimum = New Decimal(New Integer() {200, 0, 0, -2147483648})
        Me.point2.Name = "point2"
        Me.point2.Size = New System.Drawing.Size(72, 22)
        Me.point2.TabIndex = 6
        Me.point2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.point2.Value = New Decimal(New Integer() {30, 0, 0, 65536})
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(32, 176)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 24)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Point de remontée"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(104, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 24)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Pointage"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(8, 8)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(65, 65)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 2
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(32, 152)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 24)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Profondeur en  Z"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'point1
        '
        Me.point1.DecimalPlaces = 1
        Me.point1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.point1.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.point1.Location = New System.Drawing.Point(144, 152)
        Me.point1.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.point1.Minimum = New Decimal(New Integer() {200, 0, 0, -2147483648})
        Me.point1.Name = "point1"
        Me.point1.Size = New System.Drawing.Size(72, 22)
        Me.point1.TabIndex = 0
        Me.point1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.point1.Value = New Decimal(New Integer() {2, 0, 0, -2147483648})
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Button28)
        Me.TabPage2.Controls.Add(Me.Button7)
        Me.TabPage2.Controls.Add(Me.Button6)
        Me.TabPage2.Controls.Add(Me.Button5)
        Me.TabPage2.Controls.Add(Me.Button4)
        Me.TabPage2.ForeColor = System.Drawing.Color.Red
        Me.TabPage2.Location = New System.Drawing.Point(4, 4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(250, 456)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Op Perçages"
        '
        'Button28
        '
        Me.Button28.Image = CType(resources.GetObject("Button28.Image"), System.Drawing.Image)
        Me.Button28.Location = New System.Drawing.Point(32, 376)
        Me.Button28.Name = "Button28"
        Me.Button28.Size = New System.Drawing.Size(72, 72)
        Me.Button28.TabIndex = 10
        '
        'Button7
        '
        Me.Button7.Image = CType(resources.GetObject("Button7.Image"), System.Drawing.Image)
        Me.Button7.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button7.Location = New System.Drawing.Point(128, 120)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(80, 112)
        Me.Button7.TabIndex = 9
        Me.Button7.Text = "Lamages"
        Me.Button7.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Button6
        '
        Me.Button6.Image = CType(resources.GetObject("Button6.Image"), System.Drawing.Image)
        Me.Button6.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button6.Location = New System.Drawing.Point(32, 120)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(80, 112)
        Me.Button6.TabIndex = 8
        Me.Button6.Text = "Taraudages"
        Me.Button6.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Button5
        '
        Me.Button5.Image = CType(resources.GetObject("Button5.Image"), System.Drawing.Image)
        Me.Button5.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button5.Location = New System.Drawing.Point(32, 8)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(80, 104)
        Me.Button5.TabIndex = 0
        Me.Button5.Text = "Pointages"
        Me.Button5.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Button4
        '
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button4.Location = New System.Drawing.Point(128, 8)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(80, 104)
        Me.Button4.TabIndex = 6
        Me.Button4.Text = "Perçages "
        Me.Button4.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Label13)
        Me.TabPage4.Controls.Add(Me.Button21)
        Me.TabPage4.Controls.Add(Me.Button12)
        Me.TabPage4.Controls.Add(Me.Button10)
        Me.TabPage4.Controls.Add(Me.Button11)
        Me.TabPage4.Controls.Add(Me.Listperc1)
        Me.TabPage4.Controls.Add(Me.perca7)
        Me.TabPage4.Controls.Add(Me.perca3)
        Me.TabPage4.Controls.Add(Me.perca2)
        Me.TabPage4.Controls.Add(Me.Label8)
        Me.TabPage4.Controls.Add(Me.perca1)
        Me.TabPage4.Controls.Add(Me.Label9)
        Me.TabPage4.Controls.Add(Me.Textperc2)
        Me.TabPage4.Controls.Add(Me.Textperc1)
        Me.TabPage4.Controls.Add(Me.perca5)
        Me.TabPage4.Controls.Add(Me.Label10)
        Me.TabPage4.Controls.Add(Me.Label11)
        Me.TabPage4.Controls.Add(Me.PictureBox2)
        Me.TabPage4.Controls.Add(Me.Label12)
        Me.TabPage4.Controls.Add(Me.perca4)
        Me.TabPage4.Controls.Add(Me.Label7)
        Me.TabPage4.Location = New System.Drawing.Point(4, 4)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(250, 456)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Perçages"
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(32, 152)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(112, 24)
        Me.Label13.TabIndex = 37
        Me.Label13.Text = "Incrementation passe"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button21
        '
        Me.Button21.Location = New System.Drawing.Point(8, 420)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(104, 32)
        Me.Button21.TabIndex = 80
        Me.Button21.Text = "Annuler"
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(120, 420)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(112, 32)
        Me.Button12.TabIndex = 42
        Me.Button12.Text = "Valider puis lamer"
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(120, 384)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(112, 32)
        Me.Button10.TabIndex = 41
        Me.Button10.Text = "Valider puis tarauder"
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(8, 384)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(104, 32)
        Me.Button11.TabIndex = 40
        Me.Button11.Text = "Valider l'opération"
        '
        'Listperc1
        '
        Me.Listperc1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Listperc1.ForeColor = System.Drawing.Color.Blue
        Me.Listperc1.Location = New System.Drawing.Point(8, 280)
        Me.Listperc1.Multiline = True
        Me.Listperc1.Name = "Listperc1"
        Me.Listperc1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Listperc1.Size = New System.Drawing.Size(232, 96)
        Me.Listperc1.TabIndex = 39
        Me.Listperc1.Text = ""
        '
        'perca7
        '
        Me.perca7.DecimalPlaces = 1
        Me.perca7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.perca7.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.perca7.Location = New System.Drawing.Point(144, 152)
        Me.perca7.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.perca7.Minimum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.perca7.Name = "perca7"
        Me.perca7.Size = New System.Drawing.Size(72, 22)
        Me.perca7.TabIndex = 38
        Me.perca7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.perca7.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'perca3
        '
        Me.perca3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.perca3.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.perca3.Location = New System.Drawing.Point(144, 128)
        Me.perca3.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.perca3.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.perca3.Name = "perca3"
        Me.perca3.Size = New System.Drawing.Size(72, 22)
        Me.perca3.TabIndex = 35
        Me.perca3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.perca3.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'perca2
        '
        Me.perca2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.perca2.Increment = New Decimal(New Integer() {20, 0, 0, 0})
        Me.perca2.Location = New System.Drawing.Point(144, 104)
        Me.perca2.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.perca2.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.perca2.Name = "perca2"
        Me.perca2.Size = New System.Drawing.Size(72, 22)
        Me.perca2.TabIndex = 34
        Me.perca2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.perca2.Value = New Decimal(New Integer() {1500, 0, 0, 0})
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(32, 104)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(112, 24)
        Me.Label8.TabIndex = 32
        Me.Label8.Text = "Rotation"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'perca1
        '
        Me.perca1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.perca1.Location = New System.Drawing.Point(144, 80)
        Me.perca1.Name = "perca1"
        Me.perca1.Size = New System.Drawing.Size(72, 22)
        Me.perca1.TabIndex = 31
        Me.perca1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.perca1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(32, 80)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(112, 24)
        Me.Label9.TabIndex = 30
        Me.Label9.Text = "Outil N°"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Textperc2
        '
        Me.Textperc2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Textperc2.ForeColor = System.Drawing.Color.Blue
        Me.Textperc2.Location = New System.Drawing.Point(8, 232)
        Me.Textperc2.Name = "Textperc2"
        Me.Textperc2.Size = New System.Drawing.Size(232, 20)
        Me.Textperc2.TabIndex = 29
        Me.Textperc2.Text = "M6 T1 D1 S1500"
        '
        'Textperc1
        '
        Me.Textperc1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Textperc1.ForeColor = System.Drawing.Color.Blue
        Me.Textperc1.Location = New System.Drawing.Point(8, 256)
        Me.Textperc1.Name = "Textperc1"
        Me.Textperc1.Size = New System.Drawing.Size(232, 20)
        Me.Textperc1.TabIndex = 28
        Me.Textperc1.Text = "G83 Z-10 ER3 P3 F100"
        '
        'perca5
        '
        Me.perca5.DecimalPlaces = 1
        Me.perca5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.perca5.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.perca5.Location = New System.Drawing.Point(144, 200)
        Me.perca5.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.perca5.Minimum = New Decimal(New Integer() {200, 0, 0, -2147483648})
        Me.perca5.Name = "perca5"
        Me.perca5.Size = New System.Drawing.Size(72, 22)
        Me.perca5.TabIndex = 24
        Me.perca5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.perca5.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(32, 200)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(112, 24)
        Me.Label10.TabIndex = 23
        Me.Label10.Text = "Point de remontée"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Red
        Me.Label11.Location = New System.Drawing.Point(104, 24)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(88, 24)
        Me.Label11.TabIndex = 22
        Me.Label11.Text = "Perçage"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox2
        '
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(6, 6)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(65, 65)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 21
        Me.PictureBox2.TabStop = False
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(32, 176)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(112, 24)
        Me.Label12.TabIndex = 20
        Me.Label12.Text = "Profondeur en  Z"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'perca4
        '
        Me.perca4.DecimalPlaces = 1
        Me.perca4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.perca4.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.perca4.Location = New System.Drawing.Point(144, 176)
        Me.perca4.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.perca4.Minimum = New Decimal(New Integer() {200, 0, 0, -2147483648})
        Me.perca4.Name = "perca4"
        Me.perca4.Size = New System.Drawing.Size(72, 22)
        Me.perca4.TabIndex = 19
        Me.perca4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.perca4.Value = New Decimal(New Integer() {2, 0, 0, -2147483648})
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(32, 128)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(112, 24)
        Me.Label7.TabIndex = 33
        Me.Label7.Text = "Avance"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Profilecran
        '
        Me.Profilecran.Controls.Add(Me.Button15)
        Me.Profilecran.Controls.Add(Me.Profiltext)
        Me.Profilecran.Controls.Add(Me.Label32)
        Me.Profilecran.Controls.Add(Me.pointtexte)
        Me.Profilecran.Controls.Add(Me.Label29)
        Me.Profilecran.Controls.Add(Me.PictureBox5)
        Me.Profilecran.Controls.Add(Me.Button13)
        Me.Profilecran.Location = New System.Drawing.Point(4, 4)
        Me.Profilecran.Name = "Profilecran"
        Me.Profilecran.Size = New System.Drawing.Size(250, 456)
        Me.Profilecran.TabIndex = 9
        Me.Profilecran.Text = "Profil"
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
        Me.Profiltext.Size = New System.Drawing.Size(232, 272)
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
        Me.Label29.Location = New System.Drawing.Point(112, 24)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(88, 24)
        Me.Label29.TabIndex = 83
        Me.Label29.Text = "Profil"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox5
        '
        Me.PictureBox5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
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
        'faoform
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(298, 464)
        Me.Controls.Add(Me.tabcontrol1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "faoform"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "FAO Fraisage"
        Me.TopMost = True
        Me.tabcontrol1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        CType(Me.lama3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lama2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lama1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lama5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lama4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        CType(Me.pastarau, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tarau2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tarau1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tarau4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tarau3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage9.ResumeLayout(False)
        CType(Me.reg2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.point2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.point1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        CType(Me.perca7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.perca3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.perca2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.perca1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.perca5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.perca4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Profilecran.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
