''' <summary>
''' Edits a turning trajectory for block IDbloc of a FormDessin. Loading clears the shared profile
''' state, reads the tool id from slot 20 and shows that tool, exposes the text box as ZoneProfil
''' and the form as TrajFormT, and sets faooutil to 21. Validating stores the full text in slot 0,
''' its first line without G1 in slot 1 and the tool id in slot 20. The cancel button undoes the
''' last profile point.
''' </summary>
Public Class TrajectoireTournage
    Dim ForDes As FormDessin
    Dim IDbloc As Integer
    Dim toolID As Integer
    Public Sub New(ByVal FormDess As FormDessin, ByVal IDaction As Integer)
        ForDes = FormDess
        IDbloc = IDaction
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Keeps the id so EnregistreDataBloc saves it to slot 20, and reloads the turning-tool info
    ''' panel.
    ''' </summary>
    Public Sub changetool(ByVal tid As Integer)
        toolID = tid
        Me.Infosoutil1.chargeinfosTurn(toolID, ForDes)
    End Sub
    Private Sub btnchoixliste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnchoixliste.Click
        Dim ListeO As New Liste_outils(Me, ForDes, True)
        ' This form stays disabled while the tool list is shown; the list is given this form as
        ' its first argument.
        Me.Enabled = False
        ListeO.Show()
    End Sub
    Public Sub EnregistreDataBloc()
        ForDes.FonctionFaoString(IDbloc, 0) = PZoneProfil.Text
        ForDes.FonctionFaoString(IDbloc, 1) = PremiereLigne(PZoneProfil.Text)
        ForDes.FonctionFao(IDbloc, 20) = toolID
    End Sub
    ''' <summary>
    ''' Returns the first line with every "G1" removed and trimmed: "G1 X10 Z5" &amp; vbCrLf &amp;
    ''' "G1 X12" gives "X10 Z5". Single-line text is returned whole; empty text gives "error".
    ''' </summary>
    Private Function PremiereLigne(ByVal s As String) As String
        Dim i, l As Integer
        Dim lg, aligne As String
        i = 1
        l = s.Length
        aligne = ""
        ' i never becomes 0, so the loop ends only through a Return; Mid is 1-based, and the first
        ' CR or LF ends the line.
        While i <> 0
            lg = Mid(s, i, 1)
            If lg <> vbCr And lg <> vbLf Then
                aligne = aligne & lg
            Else
                aligne = aligne.Replace("G1", "")
                Return Trim(aligne)
            End If
            i = i + 1
            ' Empty text: Mid(s, 1, 1) gives "", i becomes 2, which is greater than 0, so "error"
            ' is returned.
            If i > l Then Return If(l = 0, "error", Trim(aligne.Replace("G1", "")))
        End While
        Return Trim(aligne)
    End Function
    Private Sub Trajectoire_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        faooutil = 0
    End Sub
    Private Sub Trajectoire_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        indexfao = 0
        videprofilfao()
        toolID = CInt(ForDes.FonctionFao(IDbloc, 20))
        changetool(toolID)
        ZoneProfil = PZoneProfil
        PZoneProfil.Text = ForDes.FonctionFaoString(IDbloc, 0)
        TrajFormT = Me
        Try
            ' Puts the caret at the end of the loaded text with nothing selected.
            PZoneProfil.SelectionStart = PZoneProfil.Text.Length
            PZoneProfil.SelectionLength = 0
        Catch ex As Exception

        End Try

        outil = 0 : clickoutil = 0 : faooutil = 21
    End Sub

    Private Sub BtnValide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnValide.Click
        Call EnregistreDataBloc()
        Me.Close()
    End Sub
    Private Sub BtnAnnul_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAnnul.Click
        ' Undoes one point. For example, with profilindex 3, profilString(3) is cleared and the
        ' index drops to 2. profilfao(0..2, 2) is then zeroed, and the current FAO point is reset
        ' to profilPoint(2) before redrawing.
        If profilindex > 0 Then
            profilString(CInt(profilindex)) = ""
            profilindex = profilindex - 1
            profilfao(0, CInt(profilindex)) = 0
            profilfao(1, CInt(profilindex)) = 0
            profilfao(2, CInt(profilindex)) = 0

            ForDes.pointfaoactuel.X = profilPoint(CInt(profilindex)).X
            ForDes.pointfaoactuel.Y = profilPoint(CInt(profilindex)).Y

            ForDes.ChargeProfilFAO20()
            ForDes.Dessin_image.Refresh()
        End If
    End Sub
End Class
