<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ViewBiblio
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ViewBiblio))
        Me.LabelDescription = New System.Windows.Forms.Label
        Me.ecran = New System.Windows.Forms.PictureBox
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.BtnDelete = New System.Windows.Forms.PictureBox
        CType(Me.ecran, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BtnDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabelDescription
        '
        Me.LabelDescription.BackColor = System.Drawing.Color.Khaki
        Me.LabelDescription.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelDescription.ForeColor = System.Drawing.Color.Black
        Me.LabelDescription.Location = New System.Drawing.Point(7, 104)
        Me.LabelDescription.Name = "LabelDescription"
        Me.LabelDescription.Size = New System.Drawing.Size(123, 21)
        Me.LabelDescription.TabIndex = 1
        Me.LabelDescription.Text = "Label1"
        Me.LabelDescription.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ecran
        '
        Me.ecran.BackColor = System.Drawing.Color.NavajoWhite
        Me.ecran.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ecran.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ecran.Location = New System.Drawing.Point(7, 6)
        Me.ecran.Name = "ecran"
        Me.ecran.Size = New System.Drawing.Size(123, 76)
        Me.ecran.TabIndex = 0
        Me.ecran.TabStop = False
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'BtnDelete
        '
        Me.BtnDelete.BackColor = System.Drawing.Color.White
        Me.BtnDelete.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.BtnDelete.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnDelete.Image = CType(resources.GetObject("BtnDelete.Image"), System.Drawing.Image)
        Me.BtnDelete.Location = New System.Drawing.Point(107, 6)
        Me.BtnDelete.Name = "BtnDelete"
        Me.BtnDelete.Size = New System.Drawing.Size(23, 20)
        Me.BtnDelete.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.BtnDelete.TabIndex = 2
        Me.BtnDelete.TabStop = False
        '
        'ViewBiblio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGray
        Me.Controls.Add(Me.BtnDelete)
        Me.Controls.Add(Me.LabelDescription)
        Me.Controls.Add(Me.ecran)
        Me.Name = "ViewBiblio"
        Me.Size = New System.Drawing.Size(161, 162)
        CType(Me.ecran, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BtnDelete, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ecran As System.Windows.Forms.PictureBox
    Friend WithEvents LabelDescription As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents BtnDelete As System.Windows.Forms.PictureBox

End Class
