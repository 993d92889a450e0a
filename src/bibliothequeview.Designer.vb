<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class bibliothequeview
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
        Me.PanelControls = New System.Windows.Forms.Panel
        Me.ComboType = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'PanelControls
        '
        Me.PanelControls.BackColor = System.Drawing.Color.LightGray
        Me.PanelControls.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelControls.Location = New System.Drawing.Point(4, 28)
        Me.PanelControls.Name = "PanelControls"
        Me.PanelControls.Size = New System.Drawing.Size(197, 341)
        Me.PanelControls.TabIndex = 0
        '
        'ComboType
        '
        Me.ComboType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboType.FormattingEnabled = True
        Me.ComboType.Location = New System.Drawing.Point(4, 3)
        Me.ComboType.Name = "ComboType"
        Me.ComboType.Size = New System.Drawing.Size(197, 21)
        Me.ComboType.TabIndex = 1
        '
        'bibliothequeview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGray
        Me.Controls.Add(Me.ComboType)
        Me.Controls.Add(Me.PanelControls)
        Me.Name = "bibliothequeview"
        Me.Size = New System.Drawing.Size(204, 403)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelControls As System.Windows.Forms.Panel
    Friend WithEvents ComboType As System.Windows.Forms.ComboBox

End Class
