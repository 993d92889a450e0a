''' <summary>
''' Builds a machining program in the prog text box by appending either a hand-edited profile block
''' or a function line picked from a list loaded from fonctionsfil.txt, then mirrors the result into
''' Label54. Each tab switch sets the shared faooutil value: 30 while the profile tab is open, 0
''' after returning to TabPage1. Export hides this form and hands the program text to editprog, and
''' only runs when licvalid is nonzero.
''' </summary>
Public Class filform
    Private fonctionmémory(30) As String


    Private Sub filform_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Width = 256
        Me.tabcontrol1.SelectedTab = TabPage9


    End Sub

    Private Sub vligeregl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vligeregl.Click
        ' Reloads the function table from disk every time before the main tab is shown.
        opengrille()
        Me.tabcontrol1.SelectedTab = TabPage1
        faooutil = 0

    End Sub

    Private Sub Button31_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button31.Click

        If licvalid = 0 Then MessageBox.Show("La fonction éditer exporter n'est pas valable sans licence!") : Exit Sub

        ' The form is hidden rather than closed, so passing Me lets editprog reach it later.
        Me.Visible = False
        Dim masdi As New editprog(Me)
        masdi.Show()
        masdi.newprog(prog.Text, "")


    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Profiltext.Text = "(PROFIL EROSION FIL)" & sl


        Me.tabcontrol1.SelectedTab = Profilecran
        faooutil = 30

    End Sub

    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        ' Commas and semicolons become periods so the pasted profile uses a single decimal and
        ' separator character.
        Profiltext.Text = Replace(Profiltext.Text, ",", ".")
        Profiltext.Text = Replace(Profiltext.Text, ";", ".")

        prog.Text = prog.Text & Profiltext.Text & sl
        ' A G40 line always follows the profile block.
        prog.Text = prog.Text & "G40" & sl

        Me.tabcontrol1.SelectedTab = TabPage1
        faooutil = 0
        Label54.Text = prog.Text

    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        exitone()
    End Sub
    ''' <summary>
    ''' Returns to the main tab and clears the tool-selection globals in one place.
    ''' </summary>
    Private Sub exitone()
        Me.tabcontrol1.SelectedTab = TabPage1
        faooutil = 0
        indexfao = -1
        outil = 0
        clickoutil = 0
    End Sub

    Private Sub Buttonvc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonvc.Click
        Dim f As New Fonctionsfil
        f.Show()

    End Sub
    Private Sub opengrille()
        ' Any I/O error is skipped, so a missing file leaves the previous table contents in place.
        On Error Resume Next
        Dim myreader As System.IO.StreamReader
        Dim myStream As System.IO.Stream

        Dim fichier As String = cheminapply & "\fonctionsfil.txt"

        Dim texte As String
        Dim i As Int16 = -1

        myStream = System.IO.File.OpenRead(fichier)
        ' Bytes outside ASCII are read as question marks.
        myreader = New System.IO.StreamReader(myStream, System.Text.Encoding.ASCII)

        'modif de lecture
        myreader.BaseStream.Seek(0, System.IO.SeekOrigin.Begin)

        While myreader.Peek() > -1

            texte = myreader.ReadLine

            ' Because i starts at -1, the file's first line lands in slot 0.
            fonctionmémory(i + 1) = texte

            i += 1
            If i = 37 Then Exit While

        End While

        myreader.Close()


    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        ' List entry 0 shows slot 1, the file's second line; with nothing selected (index -1) slot
        ' 0 is shown.
        fonctext.Text = fonctionmémory(ListBox1.SelectedIndex + 1)

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        prog.Text = prog.Text & fonctext.Text & sl

        Me.tabcontrol1.SelectedTab = TabPage1
        faooutil = 0

        Label54.Text = prog.Text
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.tabcontrol1.SelectedTab = fonctionfil
    End Sub

    Private Sub filform_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Closing clears faooutil and clickoutil like exitone, but leaves indexfao and outil
        ' untouched.
        faooutil = 0
        clickoutil = 0
    End Sub
End Class
