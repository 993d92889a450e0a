<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class gravure
    Inherits System.Windows.Forms.Form

    Dim ForDes As FormDessin
    ''' <summary>
    ''' IDbloc holds the action ID given to the constructor; afficheprog refills gravx, gravy,
    ''' gravech and gravprof from the dialog and resets lgx and longeurtextegrav to zero on every
    ''' call.
    ''' </summary>
    Dim IDbloc, toolID As Integer, gravx, gravy, lgx As Single, gravprof, gravech, longeurtextegrav As Single
    Dim ProgOut As String

    ''' <summary>
    ''' The drawing form and the action ID are stored before the controls are created.
    ''' </summary>
    Public Sub New(ByVal FormDess As FormDessin, ByVal IDaction As Integer)
        ForDes = FormDess
        IDbloc = IDaction
        ' cet appel est requis par le concepteur.
        InitializeComponent()
    End Sub

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose, when disposing is True; the Nothing
        ' check covers a form whose InitializeComponent never finished.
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(gravure))
        Me.LabelDescription = New System.Windows.Forms.Label
        Me.btnchoixliste = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.BtnValide = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.hg = New System.Windows.Forms.Label
        Me.lg = New System.Windows.Forms.Label
        Me.prograv = New System.Windows.Forms.NumericUpDown
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.gravesize = New System.Windows.Forms.NumericUpDown
        Me.ly = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lx = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.TextGrav = New System.Windows.Forms.TextBox
        Me.TimerControlPoint = New System.Windows.Forms.Timer(Me.components)
        Me.Timercalcul = New System.Windows.Forms.Timer(Me.components)
        Me.Infosoutil1 = New LANROVEL.infosoutil
        Me.GroupBox1.SuspendLayout()
        CType(Me.prograv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gravesize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabelDescription
        '
        Me.LabelDescription.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LabelDescription.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelDescription.Location = New System.Drawing.Point(12, 9)
        Me.LabelDescription.Name = "LabelDescription"
        Me.LabelDescription.Size = New System.Drawing.Size(238, 23)
        Me.LabelDescription.TabIndex = 39
        Me.LabelDescription.Text = "Gravure"
        Me.LabelDescription.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnchoixliste
        '
        Me.btnchoixliste.AutoSize = True
        Me.btnchoixliste.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnchoixliste.Location = New System.Drawing.Point(188, 37)
        Me.btnchoixliste.Name = "btnchoixliste"
        Me.btnchoixliste.Size = New System.Drawing.Size(62, 23)
        Me.btnchoixliste.TabIndex = 40
        Me.btnchoixliste.Text = "liste outils"
        Me.btnchoixliste.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnchoixliste.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 37)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 18)
        Me.Label2.TabIndex = 41
        Me.Label2.Text = "Outil : "
        '
        'BtnValide
        '
        Me.BtnValide.Location = New System.Drawing.Point(130, 368)
        Me.BtnValide.Name = "BtnValide"
        Me.BtnValide.Size = New System.Drawing.Size(122, 22)
        Me.BtnValide.TabIndex = 42
        Me.BtnValide.Text = "Valider l'opération"
        Me.BtnValide.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.hg)
        Me.GroupBox1.Controls.Add(Me.lg)
        Me.GroupBox1.Controls.Add(Me.prograv)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.gravesize)
        Me.GroupBox1.Controls.Add(Me.ly)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.lx)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 194)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(240, 168)
        Me.GroupBox1.TabIndex = 53
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Paramètres de gravure"
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.Color.Red
        Me.Label3.Location = New System.Drawing.Point(8, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(216, 16)
        Me.Label3.TabIndex = 37
        Me.Label3.Text = "Sélectionner le point de départ sur l'écran"
        '
        'hg
        '
        Me.hg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.hg.Location = New System.Drawing.Point(8, 141)
        Me.hg.Name = "hg"
        Me.hg.Size = New System.Drawing.Size(224, 16)
        Me.hg.TabIndex = 36
        Me.hg.Text = "Hauteur de la gravure :"
        Me.hg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lg
        '
        Me.lg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lg.Location = New System.Drawing.Point(8, 120)
        Me.lg.Name = "lg"
        Me.lg.Size = New System.Drawing.Size(224, 16)
        Me.lg.TabIndex = 35
        Me.lg.Text = "Longueur de la gravure :"
        Me.lg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'prograv
        '
        Me.prograv.DecimalPlaces = 2
        Me.prograv.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.prograv.Location = New System.Drawing.Point(160, 90)
        Me.prograv.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.prograv.Minimum = New Decimal(New Integer() {3, 0, 0, -2147483648})
        Me.prograv.Name = "prograv"
        Me.prograv.Size = New System.Drawing.Size(56, 20)
        Me.prograv.TabIndex = 34
        Me.prograv.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.prograv.Value = New Decimal(New Integer() {5, 0, 0, 65536})
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(8, 92)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(154, 13)
        Me.Label6.TabIndex = 33
        Me.Label6.Text = "Profondeur de gravure Z :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(8, 64)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(110, 13)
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
        'ly
        '
        Me.ly.AutoSize = True
        Me.ly.Location = New System.Drawing.Point(184, 40)
        Me.ly.Name = "ly"
        Me.ly.Size = New System.Drawing.Size(29, 13)
        Me.ly.TabIndex = 29
        Me.ly.Text = "Y : 0"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(134, 13)
        Me.Label4.TabIndex = 27
        Me.Label4.Text = "Point de départ texte :"
        '
        'lx
        '
        Me.lx.AutoSize = True
        Me.lx.Location = New System.Drawing.Point(141, 40)
        Me.lx.Name = "lx"
        Me.lx.Size = New System.Drawing.Size(29, 13)
        Me.lx.TabIndex = 28
        Me.lx.Text = "X : 0"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(12, 79)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(109, 16)
        Me.Label7.TabIndex = 52
        Me.Label7.Text = "Texte à graver"
        '
        'TextGrav
        '
        Me.TextGrav.Location = New System.Drawing.Point(12, 98)
        Me.TextGrav.Multiline = True
        Me.TextGrav.Name = "TextGrav"
        Me.TextGrav.Size = New System.Drawing.Size(240, 88)
        Me.TextGrav.TabIndex = 51
        '
        'TimerControlPoint
        '
        Me.TimerControlPoint.Enabled = True
        Me.TimerControlPoint.Interval = 200
        '
        'Timercalcul
        '
        Me.Timercalcul.Enabled = True
        Me.Timercalcul.Interval = 1000
        '
        'Infosoutil1
        '
        Me.Infosoutil1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Infosoutil1.Location = New System.Drawing.Point(57, 37)
        Me.Infosoutil1.Name = "Infosoutil1"
        Me.Infosoutil1.Size = New System.Drawing.Size(125, 33)
        Me.Infosoutil1.TabIndex = 50
        '
        'gravure
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(261, 396)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TextGrav)
        Me.Controls.Add(Me.Infosoutil1)
        Me.Controls.Add(Me.BtnValide)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnchoixliste)
        Me.Controls.Add(Me.LabelDescription)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "gravure"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Gravure"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.prograv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gravesize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelDescription As System.Windows.Forms.Label
    Friend WithEvents btnchoixliste As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents BtnValide As System.Windows.Forms.Button
    Friend WithEvents Infosoutil1 As LANROVEL.infosoutil
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents hg As System.Windows.Forms.Label
    Friend WithEvents lg As System.Windows.Forms.Label
    Friend WithEvents prograv As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    ''' <summary>
    ''' Whole numbers only, since DecimalPlaces stays at 0, from 2 to 30 with 5 as the starting
    ''' value.
    ''' </summary>
    Friend WithEvents gravesize As System.Windows.Forms.NumericUpDown
    Friend WithEvents ly As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lx As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextGrav As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Both timers run from creation, at 200 ms and 1000 ms, and belong to components, so Dispose
    ''' stops and frees them.
    ''' </summary>
    Friend WithEvents TimerControlPoint As System.Windows.Forms.Timer
    Friend WithEvents Timercalcul As System.Windows.Forms.Timer

    ''' <summary>
    ''' Rebuilds the whole program from the current dialog values each time it is called.
    ''' </summary>
    Private Function afficheprog() As String
        Dim prog As String
        ' Cleared at every call, so totals from an earlier build never carry into the new one.
        longeurtextegrav = 0
        lgx = 0
        ' The text and height go into shared module fields before retourprog is called, so
        ' anything reading them during that call sees the current dialog values.
        ModuleStructures.textegrav = Me.TextGrav.Text
        ' Engraving scale is a quarter of the text height: a height of 5 gives 1.25, so the 2 to
        ' 30 range of gravesize gives 0.5 to 7.5.
        gravech = gravesize.Value * 0.25
        ' The depth box allows -3 to 3 in steps of 0.1, starting at 0.5.
        gravprof = prograv.Value
        ' The height is stored unscaled: a value of 5 is kept as 5, while gravech holds 1.25.
        ModuleStructures.hautpolice = gravesize.Value
        ' The start point is rounded to one decimal, and Math.Round sends halves to the even
        ' digit, so 12.25 becomes 12.2.
        gravx = Math.Round(ModuleStructures.pointpublic.X, 1)
        gravy = Math.Round(ModuleStructures.pointpublic.Y, 1)
        ' The program is built from the same text just copied into textegrav, and it is returned
        ' as is without being stored in ProgOut.
        prog = retourprog(Me.TextGrav.Text)
        Return prog
    End Function

End Class
