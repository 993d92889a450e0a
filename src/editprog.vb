' Edits a machining program held as text in progtxt. newprog builds the text from a timestamped
' header, the body and an end block. The user can then save it as .iso or .txt, swap commas and
' dots, number every line, or add a semicolon before each line break. Each of these actions except
' select-all is refused while licvalid is 0. The constructor keeps the calling form in fdes, which
' is made visible again when this form closes.
Imports Microsoft
Imports System
Imports System.io
Public Class editprog
    Inherits System.Windows.Forms.Form

    Dim fdes As System.Windows.Forms.Form

    ''' <summary>
    ''' fi is stored so the Closed handler can show it again.
    ''' </summary>
    Public Sub New(ByVal fi As System.Windows.Forms.Form)
        MyBase.New()
        fdes = fi
        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Sub newprog(ByVal t As String, ByVal endProg As String)
        Dim idprog As String
        ' The header is % followed by year, month, a literal 00, hour, minute and second. None of
        ' these parts is zero padded, so its length varies with the time.
        idprog = "%" & Year(DateTime.Now) & Month(DateTime.Now) & "00" & Hour(DateTime.Now) & Minute(DateTime.Now) & Second(DateTime.Now)
        t = idprog & sl & t
        t = t & sl & endProg
        progtxt.Text = t
    End Sub

    Private Sub enregiso()
        If licvalid = 0 Then
            MessageBox.Show("Cette fonction n'est pas valable sans licence!")
            Exit Sub
        End If
        ' Uppercasing and comma-to-dot conversion happen before the dialog, so the editor text
        ' stays changed even if the user cancels.
        progtxt.Text = UCase(progtxt.Text)
        progtxt.Text = Replace(progtxt.Text, ",", ".")
        ' Any error from the dialog or the write jumps to erreur, which closes the file and shows a message.
        On Error GoTo erreur
        SaveFileDialog1.Filter = "Programmes ISO(*.iso)|*.iso"
        SaveFileDialog1.Title = "Enregistrer sous"
        If SaveFileDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        If SaveFileDialog1.FileName = "" Then Exit Sub
        Dim nom As String
        nom = SaveFileDialog1.FileName
        Dim Prog As String
        Prog = progtxt.Text
        FileOpen(1, nom, OpenMode.Output)
        ' PrintLine writes the whole text plus one line ending to channel 1, replacing any
        ' existing file.
        PrintLine(1, Prog)
        FileClose(1)
        Exit Sub
erreur:
        FileClose(1)
        MessageBox.Show("Erreur lors de l'enregistrement : " & Err.Description)
    End Sub

    Private Sub enregtxte()
        If licvalid = 0 Then
            MessageBox.Show("Cette fonction n'est pas valable sans licence!")
            Exit Sub
        End If
        progtxt.Text = UCase(progtxt.Text)
        progtxt.Text = Replace(progtxt.Text, ",", ".")
        On Error GoTo erreur
        ' Same steps as enregiso; only the dialog filter differs.
        SaveFileDialog1.Filter = "Programmes TEXTE(*.txt)|*.txt"
        SaveFileDialog1.Title = "Enregistrer sous"
        If SaveFileDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        If SaveFileDialog1.FileName = "" Then Exit Sub
        Dim nom As String
        nom = SaveFileDialog1.FileName
        Dim Prog As String
        Prog = progtxt.Text
        FileOpen(1, nom, OpenMode.Output)
        PrintLine(1, Prog)
        FileClose(1)
        Exit Sub
erreur:
        FileClose(1)
        MessageBox.Show("Erreur lors de l'enregistrement : " & Err.Description)
    End Sub

    Private Sub isoenreg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles isoenreg.Click
        enregiso()
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        enregtxte()
    End Sub

    ''' <summary>
    ''' Any exception from showing fdes again is ignored, so closing this form never fails on it.
    ''' </summary>
    Private Sub editprog_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Try
            fdes.Visible = True
        Catch exp As Exception

        End Try

    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        progtxt.SelectAll()
    End Sub

    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        If licvalid = 0 Then
            MessageBox.Show("Cette fonction n'est pas valable sans licence!")
            Exit Sub
        End If
        progtxt.Text = progtxt.Text.Replace(",", ".")
    End Sub

    Private Sub MenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem7.Click
        If licvalid = 0 Then
            MessageBox.Show("Cette fonction n'est pas valable sans licence!")
            Exit Sub
        End If
        progtxt.Text = progtxt.Text.Replace(".", ",")
    End Sub


    Private Sub numauto()
        Dim n As Short
        Dim textlen As Long
        Dim debut, i As Integer
        Dim numb, ldn As String
        Dim origtext As String

        origtext = progtxt.Text
        ldn = vbCrLf
        n = 1
        debut = 0
        i = 0
        textlen = origtext.Length
        ' The first line has no preceding CRLF, so it gets its number here. Each later line gets
        ' one after its CRLF. For example, "G0" CRLF "G1" becomes "N0001 G0" CRLF "N0002 G1".
        origtext = "N0001 " & origtext
        debut = origtext.IndexOf(ldn, debut + 1)
        While Not debut = -1
            n = n + 1
            numb = n
            ' Numbers above 9999 stay unpadded. n is Short, so more than 32767 lines raise an
            ' overflow.
            Select Case numb.Length
                Case 0
                    numb = "0000"
                Case 1
                    numb = "000" & numb
                Case 2
                    numb = "00" & numb
                Case 3
                    numb = "0" & numb
                Case Else

            End Select
            numb = "N" & numb
            numb = numb & " "
            ' debut is the 0-based index of CR. Mid is 1-based, so its first debut+2 characters
            ' end with the LF, and the number goes right after it. The next search starts at
            ' debut+2, the start of the inserted number, which moves it past this line break.
            origtext = Mid(origtext, 1, debut + 2) & numb & Mid(origtext, debut + 3)
            debut = origtext.IndexOf(ldn, debut + 2)
        End While
        progtxt.Text = origtext
    End Sub

    Private Sub Virgulesauto()
        Dim n As Short
        Dim textlen As Long
        Dim debut, i As Integer
        Dim ldn As String
        Dim origtext As String

        origtext = progtxt.Text
        ldn = vbCrLf
        n = 5
        debut = 0
        i = 0
        textlen = origtext.Length
        ' The search starts at index 1, so a CRLF at the very start of the text is left unmarked.
        debut = origtext.IndexOf(ldn, debut + 1)
        While Not debut = -1
            ' The semicolon goes before the CR. For example, "G0" CRLF "G1" becomes "G0;" CRLF
            ' "G1". The last line gets no semicolon unless it ends with CRLF.
            origtext = Mid(origtext, 1, debut) & ";" & Mid(origtext, debut + 1)
            ' After the insert, CR sits at debut+1. Searching from debut+2 therefore skips this
            ' CRLF and finds the next one.
            debut = origtext.IndexOf(ldn, debut + 2)
        End While
        progtxt.Text = origtext
    End Sub

    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        If licvalid = 0 Then
            MessageBox.Show("Cette fonction n'est pas valable sans licence!")
            Exit Sub
        End If
        numauto()
    End Sub

    Private Sub MenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
        If licvalid = 0 Then
            MessageBox.Show("Cette fonction n'est pas valable sans licence!")
            Exit Sub
        End If
        Virgulesauto()
    End Sub
End Class
