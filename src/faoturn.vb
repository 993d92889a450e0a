Public Class faoturn
    ''' <summary>
    ''' Holds the lines read by opengrille. They are stored from index 1, so ListBox1 entry n
    ''' (zero-based) maps to element n + 1, and index 0 is never filled.
    ''' </summary>
    Private fonctionmémory(30) As String

    Public Sub New()
        MyBase.New()

        'Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()

        'Ajoutez une initialisation quelconque après l'appel InitializeComponent()

    End Sub

    Private Sub filform_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Width = 256

        ' The form opens on TabPage9. Other handlers switch to TabPage1 to return to the program
        ' view.
        tabcontrol1.SelectedTab = TabPage9

    End Sub

    Private Sub vligeregl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vligeregl.Click


        ' Reloads fonctionmémory from the file before showing the program tab.
        opengrille()
        tabcontrol1.SelectedTab = TabPage1
        faooutil = 0
    End Sub
    Private Sub Button31_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button31.Click


        ' Editing and exporting need licvalid to be non-zero. Otherwise only a message is shown.
        If licvalid = 0 Then
            MessageBox.Show("La fonction éditer exporter n'est pas valable sans licence!")
            Exit Sub
        End If
        ' This form is hidden and passed to editprog, which starts from the accumulated program
        ' text in prog.
        Me.Visible = False

        Dim fe As New editprog(Me)
        fe.Show()
        fe.newprog(prog.Text, "")
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        ' Starts a fresh profile with a header line ended by sl. faooutil is set to 30 while the
        ' profile tab is in use and reset to 0 on leaving it.
        Profiltext.Text = "(PROFIL EROSION FIL)" & sl
        tabcontrol1.SelectedTab = Profilecran
        faooutil = 30
    End Sub

    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click



        ' Commas and semicolons both become periods, so "X12,5" becomes "X12.5".
        Profiltext.Text = Replace(Profiltext.Text, ",", ".")
        Profiltext.Text = Replace(Profiltext.Text, ";", ".")

        ' Wraps the profile in a fixed block: header, tool line, spindle line, the profile itself,
        ' then G40.
        prog.Text = prog.Text & "(EXECUTION PROFIL)" & sl
        prog.Text = prog.Text & "M6 T1 " & sl
        prog.Text = prog.Text & "M3 G96 S70" & sl
        prog.Text = prog.Text & Profiltext.Text & sl
        prog.Text = prog.Text & "G40" & sl
        tabcontrol1.SelectedTab = TabPage1
        faooutil = 0



        ' Label54 mirrors the whole program text after each addition.
        Label54.Text = prog.Text


    End Sub

    Private Sub Button13_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button13.Click
        exitone()

    End Sub

    ''' <summary>
    ''' Returns to the program tab and puts faooutil, indexfao, outil and clickoutil back to their
    ''' idle values.
    ''' </summary>
    Private Sub exitone()

        tabcontrol1.SelectedTab = TabPage1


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


        ' Any error, such as a missing file, is skipped, leaving the earlier contents of
        ' fonctionmémory in place.
        On Error Resume Next


        Dim myline2, messageline As String

        Dim myreader As IO.StreamReader
        Dim myfile As IO.Stream
        Dim j As Short = 0

        'Recup des console eros fil
        Dim path As String = cheminapply & "\fonctionsfil.txt"
        myfile = IO.File.OpenRead(path)
        myreader = New IO.StreamReader(myfile, System.Text.Encoding.ASCII)
        myreader.BaseStream.Seek(0, IO.SeekOrigin.Begin)
        ' The first line is read as a header and discarded. The following lines fill
        ' fonctionmémory from index 1 upward.
        messageline = myreader.ReadLine
        While myreader.Peek > -1

            myline2 = myreader.ReadLine

            fonctionmémory(j + 1) = myline2

            j = j + 1

            If j = 37 Then Exit While

        End While
        myreader.Close()


    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged

        ' Selecting entry 0 reads element 1, matching how opengrille stored the lines.
        fonctext.Text = fonctionmémory(ListBox1.SelectedIndex + 1)

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        ' Appends the chosen function text as one new program line and returns to the program tab.
        prog.Text = prog.Text & fonctext.Text & sl

        tabcontrol1.SelectedTab = TabPage1


        faooutil = 0


        Label54.Text = prog.Text

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        tabcontrol1.SelectedTab = fonctionfil

    End Sub

    Private Sub BtnEbaucheProfil_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnEbaucheProfil.Click
        Dim EbaucheTurnDlg As New EbaucheTurn(Me)
        EbaucheTurnDlg.Show()
    End Sub

    Private Sub faoturn_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed

        ' Closing the form resets faooutil and clickoutil to 0.
        faooutil = 0
        clickoutil = 0
    End Sub
End Class
