' Edits one engraving block of ForDes. On load it fills the text, size, depth, position and tool
' controls from the block's FonctionFao slots, and BtnValide writes them back before closing,
' including the program text from afficheprog. retourprog builds a program one character at a time
' through retourneprog and computes the engraving's width and height. Two timers keep the
' coordinate labels, ProgOut and the drawing current.
Partial Public Class gravure
    Inherits System.Windows.Forms.Form

    Private Function retourprog(ByVal st As String) As String
        Dim a As Short = 1
        Dim maximu As Short = 1
        Dim [long] As Short
        Dim prog As String
        Dim ligne As String = vbCrLf
        ' Literal brackets become spaces first so that "[" marks only line breaks; CRLF is
        ' replaced before lone CR and LF so a Windows break counts as one line, not two.
        st = st.Replace("[", " ")
        st = st.Replace(ligne, "[")
        st = st.Replace(Chr(13), "[")
        st = st.Replace(Chr(10), "[")
        [long] = st.Length
        prog = ""
        Do While [long] > 0
            ' maximu starts at 1 and rises once per break marker, so it ends as the number of
            ' lines.
            If Mid(st, a, 1) = "[" Then maximu = maximu + 1
            prog = prog & retourneprog(Mid(st, a, 1))
            ' lgx is read after each retourneprog call, so the width kept is the largest value it
            ' reaches.
            If lgx > longeurtextegrav Then longeurtextegrav = lgx
            a = a + 1
            [long] = [long] - 1
        Loop
        largrav = longeurtextegrav
        ' Height is lines × 4 × gravech; for example, two lines at gravech 5 give 2 × (30 − 10) =
        ' 40 mm.
        hautgrav = maximu * ((6 * gravech) - (2 * gravech))
        textegrav = TextGrav.Text
        lg.Text = "Longueur de la gravure : " & Math.Round(largrav) & "mm"
        hg.Text = "Hauteur de la gravure : " & hautgrav & "mm"

        prog = prog & ligne
        Return prog
    End Function

    Private Sub btnchoixliste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnchoixliste.Click

        Dim foutil As Liste_outils 'Déclaration d'un objet form01.

        foutil = New Liste_outils(Me, ForDes, False)
        ' This form stays disabled while the tool list is shown; Liste_outils receives a reference
        ' to it.
        Me.Enabled = False
        foutil.Show()
    End Sub

    Private Sub Percage_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        faooutil = 0
    End Sub


    Private Sub gravure_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        hautpolice = 5
        indexfao = 0
        TextGrav.Text = ForDes.FonctionFaoString(IDbloc, 0)
        Try
            ' A failed read or a zero value falls back to 5 for the size and −0.2 for the depth.
            gravesize.Value = ForDes.FonctionFao(IDbloc, 2)
        Catch ex As Exception
            gravesize.Value = 5
        End Try
        If gravesize.Value = 0 Then gravesize.Value = 5
        Try
            prograv.Value = ForDes.FonctionFao(IDbloc, 3)
        Catch ex As Exception
            prograv.Value = -0.2D
        End Try
        If prograv.Value = 0 Then prograv.Value = -0.2D
        pointpublic.X = ForDes.FonctionFao(IDbloc, 5)
        pointpublic.Y = ForDes.FonctionFao(IDbloc, 6)
        videprofilfao()
        toolID = ForDes.FonctionFao(IDbloc, 20)
        If toolID <> 0 Then Infosoutil1.chargeinfos(toolID, ForDes)
        LabelDescription.Text = NameFromAction(ForDes.FonctionFao(IDbloc, 1))
        Me.Text = LabelDescription.Text
        outil = 0
        clickoutil = 0
        ' faooutil is 40 while this form is open and is reset to 0 when it closes.
        faooutil = 40
    End Sub

    Sub EnregistreDataBloc()
        ForDes.FonctionFaoString(IDbloc, 0) = TextGrav.Text
        ' Slot 1 stores the generated program and slot 4 is cleared; the point is rounded to one
        ' decimal.
        ForDes.FonctionFaoString(IDbloc, 1) = afficheprog()
        ForDes.FonctionFao(IDbloc, 2) = gravesize.Value
        ForDes.FonctionFao(IDbloc, 3) = prograv.Value
        ForDes.FonctionFao(IDbloc, 4) = 0
        ForDes.FonctionFao(IDbloc, 5) = Math.Round(pointpublic.X, 1)
        ForDes.FonctionFao(IDbloc, 6) = Math.Round(pointpublic.Y, 1)
        ForDes.FonctionFao(IDbloc, 20) = toolID
    End Sub
    Private Sub BtnValide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnValide.Click
        EnregistreDataBloc()
        Me.Close()
    End Sub

    Public Sub changetool(ByVal tid As Integer)
        toolID = tid
        Infosoutil1.chargeinfos(toolID, ForDes)
    End Sub

    Private Sub TimerControlPoint_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerControlPoint.Tick
        lx.Text = "X : " & Math.Round(pointpublic.X, 1)
        ly.Text = "Y : " & Math.Round(pointpublic.Y, 1)
    End Sub

    Private Sub TextGrav_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextGrav.TextChanged
        textegrav = TextGrav.Text
    End Sub

    Private Sub Timercalcul_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timercalcul.Tick
        ' Regenerates the program on every tick so the drawing follows text and parameter edits.
        ProgOut = afficheprog()
        ForDes.Dessin_image.Refresh()
    End Sub


End Class
