Partial Public Class FaoGravure
    Inherits System.Windows.Forms.Form

    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents gravesize As System.Windows.Forms.NumericUpDown
    Friend WithEvents prograv As System.Windows.Forms.NumericUpDown
    Friend WithEvents lx As System.Windows.Forms.Label
    Friend WithEvents ly As System.Windows.Forms.Label
    Friend WithEvents lg As System.Windows.Forms.Label
    Friend WithEvents hg As System.Windows.Forms.Label

    Private gravx As Single, gravy As Single, lgx As Single, gravprof As Single, gravech As Single, longeurtextegrav As Single
    Private pic As PictureBox


    Private Function retourprog(ByVal st As String) As String
        'affichage sur la fenetre de la prog CN
        'sur la position réelle
        Dim debut As Short = 1, ligne As Short = 1, lgst As Short, progsortie As String, ret As String = vbCrLf
        ' "[" marks a line break below, so any "[" typed by the user becomes a space first and is
        ' not counted as an extra line.
        st = st.Replace("[", " ")
        ' CRLF is replaced before lone CR or LF, so one Windows line break counts as one line, not
        ' two.
        st = st.Replace(ret, "[")
        st = st.Replace(vbCr, "[")
        st = st.Replace(vbLf, "[")
        lgst = st.Length 'longueur de la chaine
        progsortie = "M6 T1 D1" & ret
        While lgst > 0
            ' ligne starts at 1, so empty text still reports one line of height.
            If Mid$(st, debut, 1) = "[" Then ligne += 1 'recherches des sauts de lignes
            progsortie &= retourneprog(Mid$(st, debut, 1))
            ' The reported length is the widest line, not the sum of the lines.
            If lgx > longeurtextegrav Then longeurtextegrav = lgx
            'incrémentation du compteur de la chaine
            debut += 1
            lgst -= 1
        End While

        largrav = longeurtextegrav 'longeur gravure en cours

        ' Each line is 4 * gravech, which equals the chosen size. For example, size 5 on 2 lines
        ' gives 2 * (7.5 - 2.5) = 10mm.
        hautgrav = ligne * (6 * gravech - 2 * gravech)  'hauteur de gravure
        textegrav = TextBox1.Text 'récup du texte de la page
        lg.Text = "Longueur de la gravure : " & Math.Round(largrav) & "mm" 'affichage largeur texte  arrondie au mm
        hg.Text = "Hauteur de la gravure : " & hautgrav & "mm" 'affichage hauteur gravure

        'ajout du saut de ligne final
        progsortie &= ret
        Return progsortie
    End Function

    Private Sub afficheprog() 'affichage de la prog à sa valeur
        ' Reset before each pass, because retourprog only raises this maximum.
        longeurtextegrav = 0
        lgx = 0
        textegrav = TextBox1.Text 'récup du texte de la page
        gravech = gravesize.Value * 0.25
        ' The depth is negated so the cut goes below the surface.
        gravprof = prograv.Value * -1
        hautpolice = gravesize.Value 'hauteur de la police de la gravure
        gravx = Math.Round(pointpublic.X, 1)
        gravy = Math.Round(pointpublic.Y, 1)
        Label54.Text = retourprog(TextBox1.Text)
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        afficheprog()
        pic.Refresh() 'arafrachir la photo
    End Sub
    Private Sub verifpoint_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles verifpoint.Tick
        lx.Text = "X : " & pointpublic.X
        ly.Text = "Y : " & pointpublic.Y
    End Sub

    Private Sub FaoGravure_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        faooutil = 0
        outil = 0
    End Sub

    Private Sub Button31_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button31.Click
        If licvalid = 0 Then
            MessageBox.Show("La fonction éditer exporter n'est pas valable sans licence!")
            Exit Sub
        End If
        ' Regenerate so the editor gets the current text, size and pointer position.
        afficheprog()
        Me.Visible = False
        Dim editer As New LANROVEL.editprog(Me)
        editer.Show()
        editer.newprog(Label54.Text, "")
    End Sub


    Private Sub FaoGravure_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        hautpolice = 5 'caler  à 5mm par defaut
        Label54.Height = 3000
        pic.Refresh() 'arafrachir la photo
    End Sub

    Private Sub gravesize_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gravesize.ValueChanged
        afficheprog()
        pic.Refresh() 'arafrachir la photo
    End Sub

End Class
