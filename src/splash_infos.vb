Public NotInheritable Class splash_infos

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub SplashLanroVel_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If licvalid = 0 Then
            FormP.AfficheModeDemo.Enabled = True
        End If
    End Sub

    Private Sub SplashLanroVel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Refresh()
        licvalid = vérif_licence()
        If licvalid = 0 Then
            NewADF2.Enabled = False
            NewADF2.Cursor = Cursors.No
            OpenADF.Cursor = Cursors.No
            OpenADF.Enabled = False
            Label3.Enabled = False
            Label1.Enabled = False
            Help1.Enabled = False
            Help3.Enabled = False
            Label3.Cursor = Cursors.No
            Label1.Cursor = Cursors.No
            Help1.Cursor = Cursors.No
            Help3.Cursor = Cursors.No

            Label6.Enabled = False
            Help4.Cursor = Cursors.No
            Help4.Enabled = False
            NewGAM1.Enabled = False
            NewGAM1.Cursor = Cursors.No


        End If
        Refresh()


    End Sub

    Private Function vérif_licence() As Int16
        Dim er As Int16
        On Error Resume Next

        Dim read1 As System.IO.StreamReader
        Dim Ligne As String

        Dim inStream As IO.Stream

        Dim Measures() As Double
        Dim i As Int16 = 0
        Dim n As Int16 = 1
        Dim stlicence As String = ""
        Dim line As Int16 = 1
        Dim a As Int16
        Dim stlicok As Int16
        a = 1
        Dim fichierrearprog As String

        fichierrearprog = UserFolder & "\rearprog.sto"
        inStream = System.IO.File.OpenRead(fichierrearprog)
        read1 = New System.IO.StreamReader(inStream, System.Text.Encoding.ASCII)
        read1.BaseStream.Seek(0, IO.SeekOrigin.Begin)
        Dim txt As String
        Do While read1.Peek() > -1
            txt = read1.ReadLine
            Select Case a
                Case 1 'On lit la clé LIak59847569 sur la première ligne du fichier
                    Select Case txt
                        Case "liak59847569"
                            stlicok = 5 'stlicok sert de témoins aux lignes suivantes
                    End Select
                Case 2
                    If stlicok = 5 Then 'Si la clé Liak59847569 est OK alors ...
                        'Clé OK
                        Labellicence.Text = "M. " & LCase(txt).ToUpper
                        Return 1
                    Else
                        Labellicence.Text = " VERSION DEMO "
                        Return 0
                    End If

            End Select
            a = a + 1
        Loop
        read1.Close()

    End Function

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Me.Close()
    End Sub

    Private Sub MainLayoutPanel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()

    End Sub

    Private Sub OpenADF_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles OpenADF.MouseEnter
        'deselect items
        deselectall()
        OpenADF.BorderStyle = BorderStyle.FixedSingle

    End Sub

    Private Sub NewADF1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewADF1.MouseEnter
        'deselect items
        deselectall()
        NewADF1.BorderStyle = BorderStyle.FixedSingle
    End Sub

    Private Sub PictureBox2_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewADF2.MouseEnter
        'deselect items
        deselectall()
        NewADF2.BorderStyle = BorderStyle.FixedSingle
    End Sub
    Private Sub NewGAM1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewGAM1.MouseEnter
        'deselect items
        deselectall()
        NewGAM1.BorderStyle = BorderStyle.FixedSingle
    End Sub

    Private Sub OpenADF_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles OpenADF.MouseLeave
        OpenADF.BorderStyle = BorderStyle.None
    End Sub

    Private Sub NewADF1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewADF1.MouseLeave
        NewADF1.BorderStyle = BorderStyle.None
    End Sub
    Private Sub NewADF2_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewADF2.MouseLeave
        NewADF2.BorderStyle = BorderStyle.None
    End Sub
    Private Sub NewGAM1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewGAM1.MouseLeave
        NewGAM1.BorderStyle = BorderStyle.None
    End Sub

    Private Sub deselectall()
        OpenADF.BorderStyle = BorderStyle.None
        NewADF1.BorderStyle = BorderStyle.None
        NewADF2.BorderStyle = BorderStyle.None
        NewGAM1.BorderStyle = BorderStyle.None

    End Sub

    Private Sub LinkClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkClose.Click
        ' Sous Mono, le lien se redessine après le clic : fermer tout de suite le ferait sur une fenêtre détruite.
        Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
    End Sub

    Private Sub NewADF1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewADF1.Click
        Me.Close()
    End Sub

    Private Sub NewADF2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewADF2.Click
        FormP.ModeIllustration()
        Me.Close()
    End Sub

    Private Sub OpenADF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenADF.Click
        Me.Close()
        FormP.FichierOpen()

    End Sub
    Private Sub NewGAM1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewGAM1.Click
        FormP.NewContratPhase()
        Me.Close()
    End Sub

    Private Sub NewADF1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NewADF1.MouseMove
        If NewADF1.BorderStyle = BorderStyle.None Then
            'deselect items
            deselectall()
            'select items
            NewADF1.BorderStyle = BorderStyle.FixedSingle
        End If
    End Sub

    Private Sub NewADF2_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NewADF2.MouseMove
        If NewADF2.BorderStyle = BorderStyle.None Then
            'deselect items
            deselectall()
            'select items
            NewADF2.BorderStyle = BorderStyle.FixedSingle
        End If
    End Sub
    Private Sub NewGAM1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NewGAM1.MouseMove
        If NewGAM1.BorderStyle = BorderStyle.None Then
            'deselect items
            deselectall()
            'select items
            NewGAM1.BorderStyle = BorderStyle.FixedSingle
        End If
    End Sub

    Private Sub OpenADF_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles OpenADF.MouseMove
        If OpenADF.BorderStyle = BorderStyle.None Then
            'deselect items
            deselectall()
            'select items
            OpenADF.BorderStyle = BorderStyle.FixedSingle
        End If
    End Sub


End Class
