<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormImportSVG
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
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormImportSVG))
        Me.OpenFileXML = New System.Windows.Forms.OpenFileDialog
        Me.BtnOpenDxf = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.BtnImportFile = New System.Windows.Forms.Button
        Me.NumericScale = New System.Windows.Forms.NumericUpDown
        Me.Label2 = New System.Windows.Forms.Label
        Me.TextLogs = New System.Windows.Forms.TextBox
        Me.ListeBlocks = New System.Windows.Forms.ListBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.BtnImportBlock = New System.Windows.Forms.Button
        Me.TextLog = New System.Windows.Forms.TextBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        CType(Me.NumericScale, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OpenFileXML
        '
        Me.OpenFileXML.Filter = "Fichiers SVG|*.svg"
        '
        'BtnOpenDxf
        '
        Me.BtnOpenDxf.Location = New System.Drawing.Point(11, 12)
        Me.BtnOpenDxf.Name = "BtnOpenDxf"
        Me.BtnOpenDxf.Size = New System.Drawing.Size(194, 30)
        Me.BtnOpenDxf.TabIndex = 5
        Me.BtnOpenDxf.Text = "Sélectionner le fichier SVG"
        Me.BtnOpenDxf.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.ForeColor = System.Drawing.Color.Navy
        Me.Label1.Location = New System.Drawing.Point(492, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 31)
        Me.Label1.TabIndex = 7
        Me.Label1.Visible = False
        '
        'BtnImportFile
        '
        Me.BtnImportFile.Enabled = False
        Me.BtnImportFile.Location = New System.Drawing.Point(211, 74)
        Me.BtnImportFile.Name = "BtnImportFile"
        Me.BtnImportFile.Size = New System.Drawing.Size(122, 30)
        Me.BtnImportFile.TabIndex = 8
        Me.BtnImportFile.Text = "Importer les éléments"
        Me.BtnImportFile.UseVisualStyleBackColor = True
        '
        'NumericScale
        '
        Me.NumericScale.Location = New System.Drawing.Point(630, 332)
        Me.NumericScale.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericScale.Name = "NumericScale"
        Me.NumericScale.Size = New System.Drawing.Size(72, 20)
        Me.NumericScale.TabIndex = 9
        Me.NumericScale.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericScale.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(530, 334)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(94, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Facteur d'échelle :"
        '
        'TextLogs
        '
        Me.TextLogs.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextLogs.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextLogs.Location = New System.Drawing.Point(533, 115)
        Me.TextLogs.Multiline = True
        Me.TextLogs.Name = "TextLogs"
        Me.TextLogs.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextLogs.Size = New System.Drawing.Size(159, 153)
        Me.TextLogs.TabIndex = 11
        '
        'ListeBlocks
        '
        Me.ListeBlocks.FormattingEnabled = True
        Me.ListeBlocks.Location = New System.Drawing.Point(455, 115)
        Me.ListeBlocks.Name = "ListeBlocks"
        Me.ListeBlocks.Size = New System.Drawing.Size(69, 160)
        Me.ListeBlocks.TabIndex = 12
        Me.ListeBlocks.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(501, 61)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(83, 13)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Liste des blocks"
        Me.Label4.Visible = False
        '
        'BtnImportBlock
        '
        Me.BtnImportBlock.Location = New System.Drawing.Point(550, 274)
        Me.BtnImportBlock.Name = "BtnImportBlock"
        Me.BtnImportBlock.Size = New System.Drawing.Size(109, 30)
        Me.BtnImportBlock.TabIndex = 15
        Me.BtnImportBlock.Text = "Voir le block"
        Me.BtnImportBlock.UseVisualStyleBackColor = True
        Me.BtnImportBlock.Visible = False
        '
        'TextLog
        '
        Me.TextLog.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextLog.Location = New System.Drawing.Point(11, 48)
        Me.TextLog.Multiline = True
        Me.TextLog.Name = "TextLog"
        Me.TextLog.Size = New System.Drawing.Size(194, 56)
        Me.TextLog.TabIndex = 18
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(211, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(122, 45)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 17
        Me.PictureBox1.TabStop = False
        '
        'FormImportSVG
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(345, 116)
        Me.Controls.Add(Me.TextLog)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.BtnImportBlock)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ListeBlocks)
        Me.Controls.Add(Me.TextLogs)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.NumericScale)
        Me.Controls.Add(Me.BtnImportFile)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.BtnOpenDxf)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormImportSVG"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Import .SVG"
        Me.TopMost = True
        CType(Me.NumericScale, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OpenFileXML As System.Windows.Forms.OpenFileDialog
    Friend WithEvents BtnOpenDxf As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents BtnImportFile As System.Windows.Forms.Button
    Friend WithEvents NumericScale As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextLogs As System.Windows.Forms.TextBox
    Public WithEvents ListeBlocks As System.Windows.Forms.ListBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents BtnImportBlock As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents TextLog As System.Windows.Forms.TextBox
End Class
