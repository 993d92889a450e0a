<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Formvc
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
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.c1 = New System.Windows.Forms.TextBox
        Me.c2 = New System.Windows.Forms.TextBox
        Me.c3 = New System.Windows.Forms.TextBox
        Me.c4 = New System.Windows.Forms.TextBox
        Me.c5 = New System.Windows.Forms.TextBox
        Me.c6 = New System.Windows.Forms.TextBox
        Me.c7 = New System.Windows.Forms.TextBox
        Me.c8 = New System.Windows.Forms.TextBox
        Me.c9 = New System.Windows.Forms.TextBox
        Me.c10 = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.c12 = New System.Windows.Forms.TextBox
        Me.c11 = New System.Windows.Forms.TextBox
        Me.c14 = New System.Windows.Forms.TextBox
        Me.c13 = New System.Windows.Forms.TextBox
        Me.c16 = New System.Windows.Forms.TextBox
        Me.c15 = New System.Windows.Forms.TextBox
        Me.c18 = New System.Windows.Forms.TextBox
        Me.c17 = New System.Windows.Forms.TextBox
        Me.c20 = New System.Windows.Forms.TextBox
        Me.c19 = New System.Windows.Forms.TextBox
        Me.c24 = New System.Windows.Forms.TextBox
        Me.c23 = New System.Windows.Forms.TextBox
        Me.c22 = New System.Windows.Forms.TextBox
        Me.c21 = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.c28 = New System.Windows.Forms.TextBox
        Me.c27 = New System.Windows.Forms.TextBox
        Me.c26 = New System.Windows.Forms.TextBox
        Me.c25 = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.c36 = New System.Windows.Forms.TextBox
        Me.c35 = New System.Windows.Forms.TextBox
        Me.c34 = New System.Windows.Forms.TextBox
        Me.c33 = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.c32 = New System.Windows.Forms.TextBox
        Me.c31 = New System.Windows.Forms.TextBox
        Me.c30 = New System.Windows.Forms.TextBox
        Me.c29 = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(160, 84)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 32)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "ARS"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(255, 255, 192)
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(240, 84)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 32)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Carbure"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(0, 116)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(156, 28)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Acier 60-70 kg"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(192, 255, 192)
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(0, 144)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(156, 28)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Acier 70-80 kg"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.White
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(0, 172)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(156, 28)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Acier 80-95 kg"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(192, 255, 192)
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(0, 200)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(156, 28)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Acier 95-110 kg"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.White
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(0, 228)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(156, 28)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Acier 110-140 kg"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'c1
        '
        Me.c1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1.ForeColor = System.Drawing.Color.BlueViolet
        Me.c1.Location = New System.Drawing.Point(160, 116)
        Me.c1.Name = "c1"
        Me.c1.Size = New System.Drawing.Size(80, 27)
        Me.c1.TabIndex = 7
        Me.c1.Text = ""
        Me.c1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'c2
        '
        Me.c2.BackColor = System.Drawing.Color.FromArgb(255, 255, 128)
        Me.c2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c2.ForeColor = System.Drawing.Color.BlueViolet
        Me.c2.Location = New System.Drawing.Point(240, 116)
        Me.c2.Name = "c2"
        Me.c2.Size = New System.Drawing.Size(80, 27)
        Me.c2.TabIndex = 8
        Me.c2.Text = ""
        Me.c2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'c3
        '
        Me.c3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c3.ForeColor = System.Drawing.Color.BlueViolet
        Me.c3.Location = New System.Drawing.Point(324, 116)
        Me.c3.Name = "c3"
        Me.c3.Size = New System.Drawing.Size(80, 27)
        Me.c3.TabIndex = 9
        Me.c3.Text = ""
        Me.c3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'c4
        '
        Me.c4.BackColor = System.Drawing.Color.FromArgb(255, 255, 128)
        Me.c4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c4.ForeColor = System.Drawing.Color.BlueViolet
        Me.c4.Location = New System.Drawing.Point(404, 116)
        Me.c4.Name = "c4"
        Me.c4.Size = New System.Drawing.Size(80, 27)
        Me.c4.TabIndex = 10
        Me.c4.Text = ""
        Me.c4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'c5
        '
        Me.c5.BackColor = System.Drawing.Color.FromArgb(192, 255, 192)
        Me.c5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c5.ForeColor = System.Drawing.Color.BlueViolet
        Me.c5.Location = New System.Drawing.Point(160, 144)
        Me.c5.Name = "c5"
        Me.c5.Size = New System.Drawing.Size(80, 27)
        Me.c5.TabIndex = 11
        Me.c5.Text = ""
        Me.c5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'c6
        '
        Me.c6.BackColor = System.Drawing.Color.FromArgb(128, 255, 128)
        Me.c6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c6.ForeColor = System.Drawing.Color.BlueViolet
        Me.c6.Location = New System.Drawing.Point(240, 144)
        Me.c6.Name = "c6"
        Me.c6.Size = New System.Drawing.Size(80, 27)
        Me.c6.TabIndex = 12
        Me.c6.Text = ""
        Me.c6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'c7
        '
        Me.c7.BackColor = System.Drawing.Color.FromArgb(192, 255, 192)
        Me.c7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c7.ForeColor = System.Drawing.Color.BlueViolet
        Me.c7.Location = New System.Drawing.Point(324, 144)
        Me.c7.Name = "c7"
        Me.c7.Size = New System.Drawing.Size(80, 27)
        Me.c7.TabIndex = 13
        Me.c7.Text = ""
        Me.c7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'c8
        '
        Me.c8.BackColor = System.Drawing.Color.FromArgb(128, 255, 128)
        Me.c8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c8.ForeColor = System.Drawing.Color.BlueViolet
        Me.c8.Location = New System.Drawing.Point(404, 144)
        Me.c8.Name = "c8"
        Me.c8.Size = New System.Drawing.Size(80, 27)
        Me.c8.TabIndex = 14
        Me.c8.Text = ""
        Me.c8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'c9
        '
        Me.c9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c9.ForeColor = System.Drawing.Color.BlueViolet
        Me.c9.Location = New System.Drawing.Point(160, 172)
        Me.c9.Name = "c9"
        Me.c9.Size = New System.Drawing.Size(80, 27)
        Me.c9.TabIndex = 15
        Me.c9.Text = ""
        Me.c9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'c10
        '
        Me.c10.BackColor = System.Drawing.Color.FromArgb(255, 255, 128)
        Me.c10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c10.ForeColor = System.Drawing.Color.BlueViolet
        Me.c10.Location = New System.Drawing.Point(240, 172)
        Me.c10.Name = "c10"
        Me.c10.Size = New System.Drawing.Size(80, 27)
        Me.c10.TabIndex = 16
        Me.c10.Text = ""
        Me.c10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.Blue
        Me.Label28.Location = New System.Drawing.Point(232, 12)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(184, 24)
        Me.Label28.TabIndex = 36
        Me.Label28.Text = "vitesses de coupes"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'c12
        '
        Me.c12.BackColor = System.Drawing.Color.FromArgb(255, 255, 128)
        Me.c12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c12.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c12.ForeColor = System.Drawing.Color.BlueViolet
        Me.c12.Location = New System.Drawing.Point(404, 172)
        Me.c12.Name = "c12"
        Me.c12.Size = New System.Drawing.Size(80, 27)
        Me.c12.TabIndex = 38
        Me.c12.Text = ""
        Me.c12.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'c11
        '
        Me.c11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c11.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c11.ForeColor = System.Drawing.Color.BlueViolet
        Me.c11.Location = New System.Drawing.Point(324, 172)
        Me.c11.Name = "c11"
        Me.c11.Size = New System.Drawing.Size(80, 27)
        Me.c11.TabIndex = 37
        Me.c11.Text = ""
        Me.c11.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'c14
        '
        Me.c14.BackColor = System.Drawing.Color.FromArgb(128, 255, 128)
        Me.c14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c14.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c14.ForeColor = System.Drawing.Color.BlueViolet
        Me.c14.Location = New System.Drawing.Point(240, 200)
        Me.c14.Name = "c14"
        Me.c14.Size = New System.Drawing.Size(80, 27)
        Me.c14.TabIndex = 40
        Me.c14.Text = ""
        Me.c14.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'c13
        '
        Me.c13.BackColor = System.Drawing.Color.FromArgb(192, 255, 192)
        Me.c13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c13.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c13.ForeColor = System.Drawing.Color.BlueViolet
        Me.c13.Location = New System.Drawing.Point(160, 200)
        Me.c13.Name = "c13"
        Me.c13.Size = New System.Drawing.Size(80, 27)
        Me.c13.TabIndex = 39
        Me.c13.Text = ""
        Me.c13.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'c16
        '
        Me.c16.BackColor = System.Drawing.Color.FromArgb(128, 255, 128)
        Me.c16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c16.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c16.ForeColor = System.Drawing.Color.BlueViolet
        Me.c16.Location = New System.Drawing.Point(404, 200)
        Me.c16.Name = "c16"
        Me.c16.Size = New System.Drawing.Size(80, 27)
        Me.c16.TabIndex = 42
        Me.c16.Text = ""
        Me.c16.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'c15
        '
        Me.c15.BackColor = System.Drawing.Color.FromArgb(192, 255, 192)
        Me.c15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c15.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c15.ForeColor = System.Drawing.Color.BlueViolet
        Me.c15.Location = New System.Drawing.Point(324, 200)
        Me.c15.Name = "c15"
        Me.c15.Size = New System.Drawing.Size(80, 27)
        Me.c15.TabIndex = 41
        Me.c15.Text = ""
        Me.c15.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'c18
        '
        Me.c18.BackColor = System.Drawing.Color.FromArgb(255, 255, 128)
        Me.c18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c18.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c18.ForeColor = System.Drawing.Color.BlueViolet
        Me.c18.Location = New System.Drawing.Point(240, 228)
        Me.c18.Name = "c18"
        Me.c18.Size = New System.Drawing.Size(80, 27)
        Me.c18.TabIndex = 44
        Me.c18.Text = ""
        Me.c18.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'c17
        '
        Me.c17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c17.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c17.ForeColor = System.Drawing.Color.BlueViolet
        Me.c17.Location = New System.Drawing.Point(160, 228)
        Me.c17.Name = "c17"
        Me.c17.Size = New System.Drawing.Size(80, 27)
        Me.c17.TabIndex = 43
        Me.c17.Text = ""
        Me.c17.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'c20
        '
        Me.c20.BackColor = System.Drawing.Color.FromArgb(255, 255, 128)
        Me.c20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c20.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c20.ForeColor = System.Drawing.Color.BlueViolet
        Me.c20.Location = New System.Drawing.Point(404, 228)
        Me.c20.Name = "c20"
        Me.c20.Size = New System.Drawing.Size(80, 27)
        Me.c20.TabIndex = 46
        Me.c20.Text = ""
        Me.c20.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'c19
        '
        Me.c19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c19.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c19.ForeColor = System.Drawing.Color.BlueViolet
        Me.c19.Location = New System.Drawing.Point(324, 228)
        Me.c19.Name = "c19"
        Me.c19.Size = New System.Drawing.Size(80, 27)
        Me.c19.TabIndex = 45
        Me.c19.Text = ""
        Me.c19.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'c24
        '
        Me.c24.BackColor = System.Drawing.Color.FromArgb(128, 255, 128)
        Me.c24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c24.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c24.ForeColor = System.Drawing.Color.BlueViolet
        Me.c24.Location = New System.Drawing.Point(404, 256)
        Me.c24.Name = "c24"
        Me.c24.Size = New System.Drawing.Size(80, 27)
        Me.c24.TabIndex = 51
        Me.c24.Text = ""
        Me.c24.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'c23
        '
        Me.c23.BackColor = System.Drawing.Color.FromArgb(192, 255, 192)
        Me.c23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c23.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c23.ForeColor = System.Drawing.Color.BlueViolet
        Me.c23.Location = New System.Drawing.Point(324, 256)
        Me.c23.Name = "c23"
        Me.c23.Size = New System.Drawing.Size(80, 27)
        Me.c23.TabIndex = 50
        Me.c23.Text = ""
        Me.c23.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'c22
        '
        Me.c22.BackColor = System.Drawing.Color.FromArgb(128, 255, 128)
        Me.c22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c22.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c22.ForeColor = System.Drawing.Color.BlueViolet
        Me.c22.Location = New System.Drawing.Point(240, 256)
        Me.c22.Name = "c22"
        Me.c22.Size = New System.Drawing.Size(80, 27)
        Me.c22.TabIndex = 49
        Me.c22.Text = ""
        Me.c22.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'c21
        '
        Me.c21.BackColor = System.Drawing.Color.FromArgb(192, 255, 192)
        Me.c21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c21.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c21.ForeColor = System.Drawing.Color.BlueViolet
        Me.c21.Location = New System.Drawing.Point(160, 256)
        Me.c21.Name = "c21"
        Me.c21.Size = New System.Drawing.Size(80, 27)
        Me.c21.TabIndex = 48
        Me.c21.Text = ""
        Me.c21.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(192, 255, 192)
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(0, 256)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(156, 28)
        Me.Label8.TabIndex = 47
        Me.Label8.Text = "Fonte"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'c28
        '
        Me.c28.BackColor = System.Drawing.Color.FromArgb(255, 255, 128)
        Me.c28.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c28.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c28.ForeColor = System.Drawing.Color.BlueViolet
        Me.c28.Location = New System.Drawing.Point(404, 284)
        Me.c28.Name = "c28"
        Me.c28.Size = New System.Drawing.Size(80, 27)
        Me.c28.TabIndex = 56
        Me.c28.Text = ""
        Me.c28.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'c27
        '
        Me.c27.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c27.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c27.ForeColor = System.Drawing.Color.BlueViolet
        Me.c27.Location = New System.Drawing.Point(324, 284)
        Me.c27.Name = "c27"
        Me.c27.Size = New System.Drawing.Size(80, 27)
        Me.c27.TabIndex = 55
        Me.c27.Text = ""
        Me.c27.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'c26
        '
        Me.c26.BackColor = System.Drawing.Color.FromArgb(255, 255, 128)
        Me.c26.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c26.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c26.ForeColor = System.Drawing.Color.BlueViolet
        Me.c26.Location = New System.Drawing.Point(240, 284)
        Me.c26.Name = "c26"
        Me.c26.Size = New System.Drawing.Size(80, 27)
        Me.c26.TabIndex = 54
        Me.c26.Text = ""
        Me.c26.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'c25
        '
        Me.c25.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c25.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c25.ForeColor = System.Drawing.Color.BlueViolet
        Me.c25.Location = New System.Drawing.Point(160, 284)
        Me.c25.Name = "c25"
        Me.c25.Size = New System.Drawing.Size(80, 27)
        Me.c25.TabIndex = 53
        Me.c25.Text = ""
        Me.c25.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.White
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(0, 284)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(156, 28)
        Me.Label9.TabIndex = 52
        Me.Label9.Text = "Laiton"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(255, 255, 192)
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(404, 84)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(80, 32)
        Me.Label10.TabIndex = 58
        Me.Label10.Text = "Carbure"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.White
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(324, 84)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(80, 32)
        Me.Label11.TabIndex = 57
        Me.Label11.Text = "ARS"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'c36
        '
        Me.c36.BackColor = System.Drawing.Color.FromArgb(255, 255, 128)
        Me.c36.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c36.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c36.ForeColor = System.Drawing.Color.BlueViolet
        Me.c36.Location = New System.Drawing.Point(404, 340)
        Me.c36.Name = "c36"
        Me.c36.Size = New System.Drawing.Size(80, 27)
        Me.c36.TabIndex = 68
        Me.c36.Text = ""
        Me.c36.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'c35
        '
        Me.c35.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c35.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c35.ForeColor = System.Drawing.Color.BlueViolet
        Me.c35.Location = New System.Drawing.Point(324, 340)
        Me.c35.Name = "c35"
        Me.c35.Size = New System.Drawing.Size(80, 27)
        Me.c35.TabIndex = 67
        Me.c35.Text = ""
        Me.c35.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'c34
        '
        Me.c34.BackColor = System.Drawing.Color.FromArgb(255, 255, 128)
        Me.c34.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c34.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c34.ForeColor = System.Drawing.Color.BlueViolet
        Me.c34.Location = New System.Drawing.Point(240, 340)
        Me.c34.Name = "c34"
        Me.c34.Size = New System.Drawing.Size(80, 27)
        Me.c34.TabIndex = 66
        Me.c34.Text = ""
        Me.c34.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'c33
        '
        Me.c33.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c33.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c33.ForeColor = System.Drawing.Color.BlueViolet
        Me.c33.Location = New System.Drawing.Point(160, 340)
        Me.c33.Name = "c33"
        Me.c33.Size = New System.Drawing.Size(80, 27)
        Me.c33.TabIndex = 65
        Me.c33.Text = ""
        Me.c33.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.White
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(0, 340)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(156, 28)
        Me.Label12.TabIndex = 64
        Me.Label12.Text = "Aluminium"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'c32
        '
        Me.c32.BackColor = System.Drawing.Color.FromArgb(128, 255, 128)
        Me.c32.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c32.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c32.ForeColor = System.Drawing.Color.BlueViolet
        Me.c32.Location = New System.Drawing.Point(404, 312)
        Me.c32.Name = "c32"
        Me.c32.Size = New System.Drawing.Size(80, 27)
        Me.c32.TabIndex = 63
        Me.c32.Text = ""
        Me.c32.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'c31
        '
        Me.c31.BackColor = System.Drawing.Color.FromArgb(192, 255, 192)
        Me.c31.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c31.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c31.ForeColor = System.Drawing.Color.BlueViolet
        Me.c31.Location = New System.Drawing.Point(324, 312)
        Me.c31.Name = "c31"
        Me.c31.Size = New System.Drawing.Size(80, 27)
        Me.c31.TabIndex = 62
        Me.c31.Text = ""
        Me.c31.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'c30
        '
        Me.c30.BackColor = System.Drawing.Color.FromArgb(128, 255, 128)
        Me.c30.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c30.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c30.ForeColor = System.Drawing.Color.BlueViolet
        Me.c30.Location = New System.Drawing.Point(240, 312)
        Me.c30.Name = "c30"
        Me.c30.Size = New System.Drawing.Size(80, 27)
        Me.c30.TabIndex = 61
        Me.c30.Text = ""
        Me.c30.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'c29
        '
        Me.c29.BackColor = System.Drawing.Color.FromArgb(192, 255, 192)
        Me.c29.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c29.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c29.ForeColor = System.Drawing.Color.BlueViolet
        Me.c29.Location = New System.Drawing.Point(160, 312)
        Me.c29.Name = "c29"
        Me.c29.Size = New System.Drawing.Size(80, 27)
        Me.c29.TabIndex = 60
        Me.c29.Text = ""
        Me.c29.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.FromArgb(192, 255, 192)
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(0, 312)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(156, 28)
        Me.Label13.TabIndex = 59
        Me.Label13.Text = "Bronze"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.White
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(176, 52)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(124, 32)
        Me.Label14.TabIndex = 69
        Me.Label14.Text = "Ebauche"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.White
        Me.Label15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(336, 52)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(120, 32)
        Me.Label15.TabIndex = 70
        Me.Label15.Text = "Finition"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Formvc
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(498, 392)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.c36)
        Me.Controls.Add(Me.c35)
        Me.Controls.Add(Me.c34)
        Me.Controls.Add(Me.c33)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.c32)
        Me.Controls.Add(Me.c31)
        Me.Controls.Add(Me.c30)
        Me.Controls.Add(Me.c29)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.c28)
        Me.Controls.Add(Me.c27)
        Me.Controls.Add(Me.c26)
        Me.Controls.Add(Me.c25)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.c24)
        Me.Controls.Add(Me.c23)
        Me.Controls.Add(Me.c22)
        Me.Controls.Add(Me.c21)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.c20)
        Me.Controls.Add(Me.c19)
        Me.Controls.Add(Me.c18)
        Me.Controls.Add(Me.c17)
        Me.Controls.Add(Me.c16)
        Me.Controls.Add(Me.c15)
        Me.Controls.Add(Me.c14)
        Me.Controls.Add(Me.c13)
        Me.Controls.Add(Me.c12)
        Me.Controls.Add(Me.c11)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.c10)
        Me.Controls.Add(Me.c9)
        Me.Controls.Add(Me.c8)
        Me.Controls.Add(Me.c7)
        Me.Controls.Add(Me.c6)
        Me.Controls.Add(Me.c5)
        Me.Controls.Add(Me.c4)
        Me.Controls.Add(Me.c3)
        Me.Controls.Add(Me.c2)
        Me.Controls.Add(Me.c1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "Formvc"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents c1 As System.Windows.Forms.TextBox
    Friend WithEvents c2 As System.Windows.Forms.TextBox
    Friend WithEvents c3 As System.Windows.Forms.TextBox
    Friend WithEvents c4 As System.Windows.Forms.TextBox
    Friend WithEvents c5 As System.Windows.Forms.TextBox
    Friend WithEvents c6 As System.Windows.Forms.TextBox
    Friend WithEvents c7 As System.Windows.Forms.TextBox
    Friend WithEvents c8 As System.Windows.Forms.TextBox
    Friend WithEvents c9 As System.Windows.Forms.TextBox
    Friend WithEvents c10 As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents c12 As System.Windows.Forms.TextBox
    Friend WithEvents c11 As System.Windows.Forms.TextBox
    Friend WithEvents c14 As System.Windows.Forms.TextBox
    Friend WithEvents c13 As System.Windows.Forms.TextBox
    Friend WithEvents c16 As System.Windows.Forms.TextBox
    Friend WithEvents c15 As System.Windows.Forms.TextBox
    Friend WithEvents c18 As System.Windows.Forms.TextBox
    Friend WithEvents c17 As System.Windows.Forms.TextBox
    Friend WithEvents c20 As System.Windows.Forms.TextBox
    Friend WithEvents c19 As System.Windows.Forms.TextBox
    Friend WithEvents c24 As System.Windows.Forms.TextBox
    Friend WithEvents c23 As System.Windows.Forms.TextBox
    Friend WithEvents c22 As System.Windows.Forms.TextBox
    Friend WithEvents c21 As System.Windows.Forms.TextBox
    Friend WithEvents c28 As System.Windows.Forms.TextBox
    Friend WithEvents c27 As System.Windows.Forms.TextBox
    Friend WithEvents c26 As System.Windows.Forms.TextBox
    Friend WithEvents c25 As System.Windows.Forms.TextBox
    Friend WithEvents c36 As System.Windows.Forms.TextBox
    Friend WithEvents c35 As System.Windows.Forms.TextBox
    Friend WithEvents c34 As System.Windows.Forms.TextBox
    Friend WithEvents c33 As System.Windows.Forms.TextBox
    Friend WithEvents c32 As System.Windows.Forms.TextBox
    Friend WithEvents c31 As System.Windows.Forms.TextBox
    Friend WithEvents c30 As System.Windows.Forms.TextBox
    Friend WithEvents c29 As System.Windows.Forms.TextBox
End Class
