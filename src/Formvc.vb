' Keeps 36 numeric text boxes in step with vcsave.txt under cheminapply, one value per line.
' Loading the form fills the boxes from the file, and closing it writes every box back. Both
' directions pass each value through Val and a Short, so non-numeric text becomes 0.
Imports System.IO

Public Class Formvc
    ''' <summary>
    ''' Slots 1 to 36 hold the boxes and slot 0 stays empty, so each index matches its control name.
    ''' </summary>
    Dim casevc(36) As TextBox

    Dim sl As String 'CARACTERE DE SAUT DE LIGNE

    Private Sub Formvc_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        casevc(1) = c1
        casevc(2) = c2
        casevc(3) = c3
        casevc(4) = c4
        casevc(5) = c5
        casevc(6) = c6
        casevc(7) = c7
        casevc(8) = c8
        casevc(9) = c9
        casevc(10) = c10
        casevc(11) = c11
        casevc(12) = c12
        casevc(13) = c13
        casevc(14) = c14
        casevc(15) = c15
        casevc(16) = c16
        casevc(17) = c17
        casevc(18) = c18
        casevc(19) = c19
        casevc(20) = c20
        casevc(21) = c21
        casevc(22) = c22
        casevc(23) = c23
        casevc(24) = c24
        casevc(25) = c25
        casevc(26) = c26
        casevc(27) = c27
        casevc(28) = c28
        casevc(29) = c29
        casevc(30) = c30
        casevc(31) = c31
        casevc(32) = c32
        casevc(33) = c33
        casevc(34) = c34
        casevc(35) = c35
        casevc(36) = c36


        sl = vbNewLine 'CARACTER SAUT DE LIGNE

        Call opengrille()
    End Sub


    Private Sub opengrille()
        ' Errors, such as a missing file, are skipped statement by statement instead of reaching
        ' the form.
        On Error Resume Next

        Dim eofperiode As Short
        Dim valfich As String
        Dim fichier As StreamReader
        Dim wstream As Stream
        Dim valeur As Short
        Dim i As Short
        eofperiode = 1
        i = 1

        wstream = File.OpenRead(cheminapply + "\vcsave.txt")
        fichier = New StreamReader(wstream, System.Text.Encoding.ASCII)

        fichier.BaseStream.Seek(0, SeekOrigin.Begin)
        Do Until fichier.Peek() = -1
            valfich = fichier.ReadLine()
            valeur = Val(valfich)
            casevc(i).Text = CStr(valeur)
            i = i + 1
            ' Only the first 36 lines are read, and a shorter file leaves the remaining boxes as
            ' they were.
            If i = 37 Then
                Exit Do
            End If
        Loop
        fichier.Close()
    End Sub


    Private Sub enregvc()
        Dim i As Short
        Dim valeur As Short
        Dim valstring As String
        Dim ligne As String = ""

        'CONSTRUCTION DE LA LIGNE A ECRIRE
        For i = 1 To 36
            ' Clamping happens before the conversion to Short, so "40000" becomes 32767 and "abc"
            ' becomes 0.
            valeur = Math.Max(Short.MinValue, Math.Min(Short.MaxValue, Val(casevc(i).Text)))
            valstring = CStr(valeur)

            ligne = ligne + valstring
            ligne = ligne + sl
        Next i

        'OPEN DU FICHIER
        FileOpen(1, cheminapply + "\vcsave.txt", OpenMode.Output)
        'ECRITURE DANS LE FICHIER
        PrintLine(1, ligne)

        'CLOSE DU FICHIER
        FileClose(1)
    End Sub

    Private Sub Formvc_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Call enregvc()
    End Sub
End Class
