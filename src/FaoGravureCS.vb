Partial Public Class FaoGravure
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Stores the caller's picture box in pic before InitializeComponent runs, so pic is already
    ''' set when both timers are enabled there.
    ''' </summary>
    Public Sub New(ByVal fi As Object)
        MyBase.New()
        ' fi is typed Object, so any argument compiles; anything other than a PictureBox or
        ' Nothing fails the conversion here at run time.
        pic = fi
        'Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()

    End Sub


    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Owned components are released only on an explicit Dispose call; during finalization
        ' (disposing False) only the base Form cleanup runs.
        If disposing Then
            If Not (components Is Nothing) Then
                ' Also disposes Timer1 and verifpoint, which were created with this container.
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
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Button31 As System.Windows.Forms.Button
    ''' <summary>
    ''' Created with the components container and enabled in InitializeComponent with a 1000 ms
    ''' interval, so it starts ticking once the form's message loop runs.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lx = New System.Windows.Forms.Label()
        Me.ly = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.hg = New System.Windows.Forms.Label()
        Me.lg = New System.Windows.Forms.Label()
        Me.prograv = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.gravesize = New System.Windows.Forms.NumericUpDown()
        Me.Button31 = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.verifpoint = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.prograv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gravesize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(8, 24)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(240, 88)
        Me.TextBox1.TabIndex = 1
        Me.TextBox1.Text = ""
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.Label54)
        Me.Panel1.Location = New System.Drawing.Point(8, 296)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(240, 112)
        Me.Panel1.TabIndex = 26
        '
        'Label54
        '
        Me.Label54.BackColor = System.Drawing.Color.White
        Me.Label54.Location = New System.Drawing.Point(0, 0)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(200, 448)
        Me.Label54.TabIndex = 0
        Me.Label54.Text = "M6 T1 D1"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(115, 16)
        Me.Label1.TabIndex = 27
        Me.Label1.Text = "Point de départ texte :"
        '
        'lx
        '
        Me.lx.AutoSize = True
        Me.lx.Location = New System.Drawing.Point(136, 40)
        Me.lx.Name = "lx"
        Me.lx.Size = New System.Drawing.Size(27, 16)
        Me.lx.TabIndex = 28
        Me.lx.Text = "X : 0"
        '
        'ly
        '
        Me.ly.AutoSize = True
        Me.ly.Location = New System.Drawing.Point(184, 40)
        Me.ly.Name = "ly"
        Me.ly.Size = New System.Drawing.Size(27, 16)
        Me.ly.TabIndex = 29
        Me.ly.Text = "Y : 0"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(77, 16)
        Me.Label4.TabIndex = 30
        Me.Label4.Text = "Texte à graver"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.hg)
        Me.GroupBox1.Controls.Add(Me.lg)
        Me.GroupBox1.Controls.Add(Me.prograv)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.gravesize)
        Me.GroupBox1.Controls.Add(Me.ly)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.lx)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 120)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(240, 168)
        Me.GroupBox1.TabIndex = 31
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Paramètres de gravure"
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(8, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(216, 16)
        Me.Label2.TabIndex = 37
        Me.Label2.Text = "Sélectionner le point de départ sur l'écran"
        '
        'hg
        '
        Me.hg.Location = New System.Drawing.Point(8, 144)
        Me.hg.Name = "hg"
        Me.hg.Size = New System.Drawing.Size(224, 16)
        Me.hg.TabIndex = 36
        Me.hg.Text = "Hauteur de la gravure :"
        Me.hg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lg
        '
        Me.lg.Location = New System.Drawing.Point(8, 128)
        Me.lg.Name = "lg"
        Me.lg.Size = New System.Drawing.Size(224, 16)
        Me.lg.TabIndex = 35
        Me.lg.Text = "Longueur de la gravure :"
        Me.lg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'prograv
        '
        Me.prograv.DecimalPlaces = 1
        Me.prograv.Location = New System.Drawing.Point(160, 96)
        Me.prograv.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.prograv.Name = "prograv"
        Me.prograv.Size = New System.Drawing.Size(56, 20)
        Me.prograv.TabIndex = 34
        Me.prograv.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.prograv.Value = New Decimal(New Integer() {5, 0, 0, 65536})
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 96)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(136, 24)
        Me.Label6.TabIndex = 33
        Me.Label6.Text = "Profondeur de gravure :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 64)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(136, 24)
        Me.Label5.TabIndex = 32
        Me.Label5.Text = "Hauteur du texte :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gravesize
        '
        Me.gravesize.Location = New System.Drawing.Point(160, 64)
        Me.gravesize.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.gravesize.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.gravesize.Name = "gravesize"
        Me.gravesize.Size = New System.Drawing.Size(56, 20)
        Me.gravesize.TabIndex = 31
        Me.gravesize.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.gravesize.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'Button31
        '
        Me.Button31.ForeColor = System.Drawing.Color.Black
        Me.Button31.Location = New System.Drawing.Point(8, 416)
        Me.Button31.Name = "Button31"
        Me.Button31.Size = New System.Drawing.Size(240, 24)
        Me.Button31.TabIndex = 32
        Me.Button31.Text = "Editer et Exporter programme  ..."
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'verifpoint
        '
        Me.verifpoint.Enabled = True
        '
        'FaoGravure
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(258, 448)
        Me.Controls.Add(Me.Button31)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.TextBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "FaoGravure"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Fao Gravure BETA"
        Me.TopMost = True
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.prograv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gravesize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    ''' <summary>
    ''' Enabled in InitializeComponent without an Interval, so it uses the Timer default of 100 ms.
    ''' </summary>
    Friend WithEvents verifpoint As System.Windows.Forms.Timer
    Friend WithEvents Label2 As System.Windows.Forms.Label

End Class
