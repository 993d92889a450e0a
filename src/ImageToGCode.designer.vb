<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImageToGCode
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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
    'Elle peut etre modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ImageToGCode))
        Me.BtnChargerImage = New System.Windows.Forms.Button
        Me.OpenFileImg = New System.Windows.Forms.OpenFileDialog
        Me.PanelContain = New System.Windows.Forms.Panel
        Me.ProgressGlobal2 = New System.Windows.Forms.ProgressBar
        Me.PanelChoseTool = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.Tool1_bis = New System.Windows.Forms.Label
        Me.Tool3 = New System.Windows.Forms.PictureBox
        Me.Tool1 = New System.Windows.Forms.PictureBox
        Me.LabelFont = New System.Windows.Forms.Label
        Me.btnMoins = New System.Windows.Forms.PictureBox
        Me.ProgressGlobal = New System.Windows.Forms.ProgressBar
        Me.btnPlus = New System.Windows.Forms.PictureBox
        Me.ProfilManuel = New System.Windows.Forms.Button
        Me.LabelColor = New System.Windows.Forms.Label
        Me.ecran = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TimerPlaceTools = New System.Windows.Forms.Timer(Me.components)
        Me.TimerRelance = New System.Windows.Forms.Timer(Me.components)
        Me.TimertrouveProfilRPhoto = New System.Windows.Forms.Timer(Me.components)
        Me.PanelGCode = New System.Windows.Forms.Panel
        Me.RealWidth = New System.Windows.Forms.NumericUpDown
        Me.Label6 = New System.Windows.Forms.Label
        Me.BtnSaveFile = New System.Windows.Forms.Button
        Me.LabelNumberBlocs = New System.Windows.Forms.Label
        Me.ZEnd = New System.Windows.Forms.NumericUpDown
        Me.ZDepart = New System.Windows.Forms.NumericUpDown
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.BtnAnnul = New System.Windows.Forms.PictureBox
        Me.BulleInfos = New System.Windows.Forms.PictureBox
        Me.GoSimulCNC = New System.Windows.Forms.Button
        Me.PanelContain.SuspendLayout()
        Me.PanelChoseTool.SuspendLayout()
        CType(Me.Tool3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tool1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnMoins, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnPlus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ecran, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelGCode.SuspendLayout()
        CType(Me.RealWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ZEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ZDepart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BtnAnnul, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BulleInfos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BtnChargerImage
        '
        Me.BtnChargerImage.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.BtnChargerImage.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnChargerImage.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnChargerImage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnChargerImage.Location = New System.Drawing.Point(300, 286)
        Me.BtnChargerImage.Name = "BtnChargerImage"
        Me.BtnChargerImage.Size = New System.Drawing.Size(189, 33)
        Me.BtnChargerImage.TabIndex = 1
        Me.BtnChargerImage.Text = "Charger une image ..."
        Me.BtnChargerImage.UseVisualStyleBackColor = False
        '
        'OpenFileImg
        '
        Me.OpenFileImg.FileName = "OpenImgDialog"
        Me.OpenFileImg.Filter = "Fichiers JPG|*.jpg|Fichiers GIF|*.gif|Tous les fichiers|*.*"
        '
        'PanelContain
        '
        Me.PanelContain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelContain.BackColor = System.Drawing.Color.White
        Me.PanelContain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelContain.Controls.Add(Me.ProgressGlobal2)
        Me.PanelContain.Controls.Add(Me.PanelChoseTool)
        Me.PanelContain.Controls.Add(Me.LabelFont)
        Me.PanelContain.Controls.Add(Me.BtnChargerImage)
        Me.PanelContain.Controls.Add(Me.btnMoins)
        Me.PanelContain.Controls.Add(Me.ProgressGlobal)
        Me.PanelContain.Controls.Add(Me.btnPlus)
        Me.PanelContain.Controls.Add(Me.ProfilManuel)
        Me.PanelContain.Controls.Add(Me.LabelColor)
        Me.PanelContain.Controls.Add(Me.ecran)
        Me.PanelContain.Controls.Add(Me.Label1)
        Me.PanelContain.Location = New System.Drawing.Point(12, 92)
        Me.PanelContain.Name = "PanelContain"
        Me.PanelContain.Size = New System.Drawing.Size(753, 530)
        Me.PanelContain.TabIndex = 2
        '
        'ProgressGlobal2
        '
        Me.ProgressGlobal2.Location = New System.Drawing.Point(3, 32)
        Me.ProgressGlobal2.Name = "ProgressGlobal2"
        Me.ProgressGlobal2.Size = New System.Drawing.Size(302, 23)
        Me.ProgressGlobal2.TabIndex = 33
        Me.ProgressGlobal2.Visible = False
        '
        'PanelChoseTool
        '
        Me.PanelChoseTool.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelChoseTool.Controls.Add(Me.Label2)
        Me.PanelChoseTool.Controls.Add(Me.Tool1_bis)
        Me.PanelChoseTool.Controls.Add(Me.Tool3)
        Me.PanelChoseTool.Controls.Add(Me.Tool1)
        Me.PanelChoseTool.Location = New System.Drawing.Point(216, 84)
        Me.PanelChoseTool.Name = "PanelChoseTool"
        Me.PanelChoseTool.Size = New System.Drawing.Size(223, 149)
        Me.PanelChoseTool.TabIndex = 32
        Me.PanelChoseTool.Visible = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(114, 114)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(102, 26)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Image niveau de gris"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Tool1_bis
        '
        Me.Tool1_bis.Location = New System.Drawing.Point(6, 114)
        Me.Tool1_bis.Name = "Tool1_bis"
        Me.Tool1_bis.Size = New System.Drawing.Size(102, 26)
        Me.Tool1_bis.TabIndex = 2
        Me.Tool1_bis.Text = "Noir / Blanc"
        Me.Tool1_bis.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Tool3
        '
        Me.Tool3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Tool3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Tool3.Image = CType(resources.GetObject("Tool3.Image"), System.Drawing.Image)
        Me.Tool3.Location = New System.Drawing.Point(114, 5)
        Me.Tool3.Name = "Tool3"
        Me.Tool3.Size = New System.Drawing.Size(102, 102)
        Me.Tool3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Tool3.TabIndex = 1
        Me.Tool3.TabStop = False
        '
        'Tool1
        '
        Me.Tool1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Tool1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Tool1.Image = CType(resources.GetObject("Tool1.Image"), System.Drawing.Image)
        Me.Tool1.Location = New System.Drawing.Point(6, 5)
        Me.Tool1.Name = "Tool1"
        Me.Tool1.Size = New System.Drawing.Size(102, 102)
        Me.Tool1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Tool1.TabIndex = 0
        Me.Tool1.TabStop = False
        '
        'LabelFont
        '
        Me.LabelFont.AutoSize = True
        Me.LabelFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelFont.Location = New System.Drawing.Point(3, 380)
        Me.LabelFont.Name = "LabelFont"
        Me.LabelFont.Size = New System.Drawing.Size(51, 18)
        Me.LabelFont.TabIndex = 28
        Me.LabelFont.Text = "Label1"
        Me.LabelFont.Visible = False
        '
        'btnMoins
        '
        Me.btnMoins.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMoins.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnMoins.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnMoins.Image = CType(resources.GetObject("btnMoins.Image"), System.Drawing.Image)
        Me.btnMoins.Location = New System.Drawing.Point(645, 479)
        Me.btnMoins.Name = "btnMoins"
        Me.btnMoins.Size = New System.Drawing.Size(40, 40)
        Me.btnMoins.TabIndex = 2
        Me.btnMoins.TabStop = False
        Me.btnMoins.Visible = False
        '
        'ProgressGlobal
        '
        Me.ProgressGlobal.Location = New System.Drawing.Point(3, 3)
        Me.ProgressGlobal.Name = "ProgressGlobal"
        Me.ProgressGlobal.Size = New System.Drawing.Size(164, 23)
        Me.ProgressGlobal.TabIndex = 31
        Me.ProgressGlobal.Visible = False
        '
        'btnPlus
        '
        Me.btnPlus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPlus.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnPlus.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPlus.Image = CType(resources.GetObject("btnPlus.Image"), System.Drawing.Image)
        Me.btnPlus.Location = New System.Drawing.Point(691, 479)
        Me.btnPlus.Name = "btnPlus"
        Me.btnPlus.Size = New System.Drawing.Size(40, 40)
        Me.btnPlus.TabIndex = 1
        Me.btnPlus.TabStop = False
        Me.btnPlus.Visible = False
        '
        'ProfilManuel
        '
        Me.ProfilManuel.Location = New System.Drawing.Point(3, 354)
        Me.ProfilManuel.Name = "ProfilManuel"
        Me.ProfilManuel.Size = New System.Drawing.Size(118, 23)
        Me.ProfilManuel.TabIndex = 5
        Me.ProfilManuel.Text = "Tracer un profil"
        Me.ProfilManuel.UseVisualStyleBackColor = True
        Me.ProfilManuel.Visible = False
        '
        'LabelColor
        '
        Me.LabelColor.AutoSize = True
        Me.LabelColor.Location = New System.Drawing.Point(3, 338)
        Me.LabelColor.Name = "LabelColor"
        Me.LabelColor.Size = New System.Drawing.Size(39, 13)
        Me.LabelColor.TabIndex = 4
        Me.LabelColor.Text = "Label2"
        Me.LabelColor.Visible = False
        '
        'ecran
        '
        Me.ecran.BackColor = System.Drawing.Color.White
        Me.ecran.Cursor = System.Windows.Forms.Cursors.Cross
        Me.ecran.Location = New System.Drawing.Point(3, 3)
        Me.ecran.Name = "ecran"
        Me.ecran.Size = New System.Drawing.Size(302, 310)
        Me.ecran.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.ecran.TabIndex = 0
        Me.ecran.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 316)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Label1"
        Me.Label1.Visible = False
        '
        'TimerPlaceTools
        '
        Me.TimerPlaceTools.Enabled = True
        Me.TimerPlaceTools.Interval = 500
        '
        'TimerRelance
        '
        Me.TimerRelance.Interval = 30
        '
        'TimertrouveProfilRPhoto
        '
        Me.TimertrouveProfilRPhoto.Interval = 10
        '
        'PanelGCode
        '
        Me.PanelGCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelGCode.Controls.Add(Me.GoSimulCNC)
        Me.PanelGCode.Controls.Add(Me.RealWidth)
        Me.PanelGCode.Controls.Add(Me.Label6)
        Me.PanelGCode.Controls.Add(Me.BtnSaveFile)
        Me.PanelGCode.Controls.Add(Me.LabelNumberBlocs)
        Me.PanelGCode.Controls.Add(Me.ZEnd)
        Me.PanelGCode.Controls.Add(Me.ZDepart)
        Me.PanelGCode.Controls.Add(Me.Label5)
        Me.PanelGCode.Controls.Add(Me.Label4)
        Me.PanelGCode.Controls.Add(Me.Label3)
        Me.PanelGCode.Location = New System.Drawing.Point(12, 9)
        Me.PanelGCode.Name = "PanelGCode"
        Me.PanelGCode.Size = New System.Drawing.Size(753, 74)
        Me.PanelGCode.TabIndex = 31
        Me.PanelGCode.Visible = False
        '
        'RealWidth
        '
        Me.RealWidth.DecimalPlaces = 2
        Me.RealWidth.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.RealWidth.Location = New System.Drawing.Point(287, 8)
        Me.RealWidth.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.RealWidth.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.RealWidth.Name = "RealWidth"
        Me.RealWidth.Size = New System.Drawing.Size(66, 20)
        Me.RealWidth.TabIndex = 8
        Me.RealWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.RealWidth.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(148, 10)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(133, 13)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "Largeur de l'image en mm :"
        '
        'BtnSaveFile
        '
        Me.BtnSaveFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnSaveFile.Location = New System.Drawing.Point(544, 33)
        Me.BtnSaveFile.Name = "BtnSaveFile"
        Me.BtnSaveFile.Size = New System.Drawing.Size(119, 34)
        Me.BtnSaveFile.TabIndex = 6
        Me.BtnSaveFile.Text = "Enregistrer le fichier G-Code"
        Me.BtnSaveFile.UseVisualStyleBackColor = True
        '
        'LabelNumberBlocs
        '
        Me.LabelNumberBlocs.ForeColor = System.Drawing.Color.Red
        Me.LabelNumberBlocs.Location = New System.Drawing.Point(530, 6)
        Me.LabelNumberBlocs.Name = "LabelNumberBlocs"
        Me.LabelNumberBlocs.Size = New System.Drawing.Size(215, 17)
        Me.LabelNumberBlocs.TabIndex = 5
        Me.LabelNumberBlocs.Text = "--"
        Me.LabelNumberBlocs.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ZEnd
        '
        Me.ZEnd.DecimalPlaces = 2
        Me.ZEnd.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.ZEnd.Location = New System.Drawing.Point(227, 36)
        Me.ZEnd.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.ZEnd.Minimum = New Decimal(New Integer() {10, 0, 0, -2147483648})
        Me.ZEnd.Name = "ZEnd"
        Me.ZEnd.Size = New System.Drawing.Size(66, 20)
        Me.ZEnd.TabIndex = 4
        Me.ZEnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ZEnd.Value = New Decimal(New Integer() {2, 0, 0, -2147483648})
        '
        'ZDepart
        '
        Me.ZDepart.DecimalPlaces = 2
        Me.ZDepart.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.ZDepart.Location = New System.Drawing.Point(75, 36)
        Me.ZDepart.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.ZDepart.Minimum = New Decimal(New Integer() {10, 0, 0, -2147483648})
        Me.ZDepart.Name = "ZDepart"
        Me.ZDepart.Size = New System.Drawing.Size(66, 20)
        Me.ZDepart.TabIndex = 3
        Me.ZDepart.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ZDepart.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(148, 39)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(74, 13)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Z profondeur :"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(17, 39)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Z départ :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(119, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Génération du G-Code :"
        '
        'BtnAnnul
        '
        Me.BtnAnnul.BackColor = System.Drawing.Color.White
        Me.BtnAnnul.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.BtnAnnul.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnAnnul.Image = CType(resources.GetObject("BtnAnnul.Image"), System.Drawing.Image)
        Me.BtnAnnul.Location = New System.Drawing.Point(480, 104)
        Me.BtnAnnul.Name = "BtnAnnul"
        Me.BtnAnnul.Size = New System.Drawing.Size(44, 45)
        Me.BtnAnnul.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.BtnAnnul.TabIndex = 30
        Me.BtnAnnul.TabStop = False
        Me.BtnAnnul.Visible = False
        '
        'BulleInfos
        '
        Me.BulleInfos.BackColor = System.Drawing.Color.Transparent
        Me.BulleInfos.Image = CType(resources.GetObject("BulleInfos.Image"), System.Drawing.Image)
        Me.BulleInfos.Location = New System.Drawing.Point(771, -1)
        Me.BulleInfos.Name = "BulleInfos"
        Me.BulleInfos.Size = New System.Drawing.Size(370, 90)
        Me.BulleInfos.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.BulleInfos.TabIndex = 27
        Me.BulleInfos.TabStop = False
        '
        'GoSimulCNC
        '
        Me.GoSimulCNC.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GoSimulCNC.Cursor = System.Windows.Forms.Cursors.Hand
        Me.GoSimulCNC.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.GoSimulCNC.Image = CType(resources.GetObject("GoSimulCNC.Image"), System.Drawing.Image)
        Me.GoSimulCNC.Location = New System.Drawing.Point(667, 33)
        Me.GoSimulCNC.Name = "GoSimulCNC"
        Me.GoSimulCNC.Size = New System.Drawing.Size(79, 34)
        Me.GoSimulCNC.TabIndex = 87
        Me.GoSimulCNC.UseVisualStyleBackColor = True
        '
        'ImageToGCode
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(777, 662)
        Me.Controls.Add(Me.BtnAnnul)
        Me.Controls.Add(Me.BulleInfos)
        Me.Controls.Add(Me.PanelContain)
        Me.Controls.Add(Me.PanelGCode)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ImageToGCode"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Générer un parcours G-Code à partir d'une image"
        Me.PanelContain.ResumeLayout(False)
        Me.PanelContain.PerformLayout()
        Me.PanelChoseTool.ResumeLayout(False)
        Me.PanelChoseTool.PerformLayout()
        CType(Me.Tool3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Tool1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnMoins, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnPlus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ecran, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelGCode.ResumeLayout(False)
        Me.PanelGCode.PerformLayout()
        CType(Me.RealWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ZEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ZDepart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BtnAnnul, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BulleInfos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ecran As System.Windows.Forms.PictureBox
    Friend WithEvents BtnChargerImage As System.Windows.Forms.Button
    Friend WithEvents OpenFileImg As System.Windows.Forms.OpenFileDialog
    Friend WithEvents PanelContain As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LabelColor As System.Windows.Forms.Label
    Friend WithEvents ProfilManuel As System.Windows.Forms.Button
    Friend WithEvents btnMoins As System.Windows.Forms.PictureBox
    Friend WithEvents btnPlus As System.Windows.Forms.PictureBox
    Friend WithEvents BulleInfos As System.Windows.Forms.PictureBox
    Friend WithEvents LabelFont As System.Windows.Forms.Label
    Friend WithEvents TimerPlaceTools As System.Windows.Forms.Timer
    Friend WithEvents BtnAnnul As System.Windows.Forms.PictureBox
    Friend WithEvents ProgressGlobal As System.Windows.Forms.ProgressBar
    Friend WithEvents TimerRelance As System.Windows.Forms.Timer
    Friend WithEvents PanelChoseTool As System.Windows.Forms.Panel
    Friend WithEvents Tool3 As System.Windows.Forms.PictureBox
    Friend WithEvents Tool1 As System.Windows.Forms.PictureBox
    Friend WithEvents Tool1_bis As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TimertrouveProfilRPhoto As System.Windows.Forms.Timer
    Friend WithEvents PanelGCode As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ProgressGlobal2 As System.Windows.Forms.ProgressBar
    Friend WithEvents ZEnd As System.Windows.Forms.NumericUpDown
    Friend WithEvents ZDepart As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LabelNumberBlocs As System.Windows.Forms.Label
    Friend WithEvents BtnSaveFile As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents RealWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GoSimulCNC As System.Windows.Forms.Button
End Class
