''' <summary>
''' Lets the user edit one trajectory block of a FormDessin drawing, chosen by the block index given
''' to the constructor. On Load it reads the block's G-code text, two depth values and tool id into
''' the controls. It also exposes this form and its text box through the TrajForm and ZoneProfil
''' globals, and sets faooutil to 20 until the form closes. Validation writes the controls back into
''' the same block slots, then closes. The cancel button removes the last profile point, and the
''' radio buttons set ForDes.ModeInterpolation.
''' </summary>
Public Class Trajectoire
    Dim ForDes As FormDessin
    Dim IDbloc, toolID As Integer
    ''' <summary>
    ''' Stays False until Trajectoire_Load ends, so the radio handlers ignore the CheckedChanged
    ''' events raised while Load sets the buttons.
    ''' </summary>
    Dim isLoad As Boolean = False

    Sub New(ByVal FormDess As FormDessin, ByVal IDaction As Integer)
        ForDes = FormDess
        IDbloc = IDaction
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Load also calls this with the id stored in slot 20, so Infosoutil1 shows the block's saved
    ''' tool.
    ''' </summary>
    Sub changetool(ByVal tid As Integer)
        toolID = tid
        Infosoutil1.chargeinfos(toolID, ForDes)
    End Sub

    Private Sub btnchoixliste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnchoixliste.Click
        Dim trchoixoutil As Liste_outils = New Liste_outils(Me, ForDes, False)
        ' Keeps the block from being edited while the tool list, which gets a reference to this
        ' form, is open.
        Me.Enabled = False
        trchoixoutil.Show()
    End Sub

    ''' <summary>
    ''' Load reads slots 0, 2, 3 and 20 back from the same block, so these indices must match there;
    ''' slot 1 is only written here.
    ''' </summary>
    Sub EnregistreDataBloc()
        ForDes.FonctionFaoString(IDbloc, 0) = PZoneProfil.Text ' enregistre ts les ordres G
        ForDes.FonctionFaoString(IDbloc, 1) = PremiereLigne(PZoneProfil.Text) ' enregistre la PREMIERE ligne 
        ForDes.FonctionFao(IDbloc, 2) = depprof.Value
        ForDes.FonctionFao(IDbloc, 3) = finprof.Value ' correspond a la zone profil
        ForDes.FonctionFao(IDbloc, 20) = toolID
    End Sub

    ''' <summary>
    ''' Returns the first line of the profile with every "G1" removed and the result trimmed, e.g.
    ''' "G1 X10 Y5" then CR LF then more lines gives "X10 Y5". Returns "error" for empty text;
    ''' single-line text is returned whole.
    ''' </summary>
    Private Function PremiereLigne(ByVal s As String) As String
        Dim pointeur As Integer = 1
        Dim cpos As Integer = s.Length
        Dim res As String = ""
        While pointeur <> 0
            ' Copies characters up to the first CR or LF; for "G1 X10" then CR LF it stops at
            ' position 7 and returns "X10".
            If Mid(s, pointeur, 1) <> Chr(13) And Mid(s, pointeur, 1) <> Chr(10) Then
                res = res + Mid(s, pointeur, 1)
            Else
                res = res.Replace("G1", "")
                Return Trim(res)
            End If
            pointeur = pointeur + 1
            ' Reaching the end means no line break was found; with empty text Mid returns "", so
            ' one pass runs and then "error" is returned.
            If pointeur > cpos Then
                If cpos = 0 Then Return "error"
                Return Trim(res.Replace("G1", ""))
            End If
        End While
        Return Trim(res)
    End Function

    Private Sub Trajectoire_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        faooutil = 0
    End Sub

    Private Sub Trajectoire_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RadioButton1.Checked = False
        RadioButton2.Checked = False
        RadioButton3.Checked = False
        If ForDes.ModeInterpolation = 0 Then RadioButton1.Checked = True
        If ForDes.ModeInterpolation = 1 Then RadioButton2.Checked = True
        If ForDes.ModeInterpolation = 2 Then RadioButton3.Checked = True
        indexfao = 0
        videprofilfao()

        ' The tool id is read before changetool so the tool display matches the stored block.
        toolID = ForDes.FonctionFao(IDbloc, 20)
        changetool(toolID)

        ZoneProfil = PZoneProfil
        PZoneProfil.Text = ForDes.FonctionFaoString(IDbloc, 0)

        TrajForm = Me
        depprof.Value = ForDes.FonctionFao(IDbloc, 2)
        finprof.Value = ForDes.FonctionFao(IDbloc, 3)

        Try
            ' Puts the caret after the loaded text; any exception from the selection is swallowed.
            PZoneProfil.SelectionStart = PZoneProfil.Text.Length
            PZoneProfil.SelectionLength = 0
        Catch ex As Exception
        End Try
        outil = 0
        clickoutil = 0
        faooutil = 20

        isLoad = True

    End Sub

    Private Sub BtnValide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnValide.Click
        EnregistreDataBloc()
        Me.Close()
    End Sub

    Private Sub BtnAnnul_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAnnul.Click
        ' Does nothing at index 0. From profilindex 3: entry 3's string is cleared, the index
        ' becomes 2, entry 2 is zeroed with -1 in slot 2, and the current point returns to
        ' profilPoint(2) before the redraw.
        If profilindex > 0 Then
            profilString(profilindex) = ""
            profilindex = profilindex - 1
            profilfao(0, profilindex) = 0
            profilfao(1, profilindex) = 0
            profilfao(2, profilindex) = -1 ' attribue un ordre de boucle
            ForDes.pointfaoactuel.X = profilPoint(profilindex).X ' reactualise le point actuel ( rajout 21 03 09 ) 
            ForDes.pointfaoactuel.Y = profilPoint(profilindex).Y ' ( rajout 21 03 09)
            ForDes.ChargeProfilFAO20()
            ForDes.Dessin_image.Refresh()
        End If
    End Sub

    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        If Not isLoad Then Exit Sub
        ' Only the newly checked button writes the mode, so buttons 1, 2 and 3 map to modes 0, 1
        ' and 2.
        If RadioButton1.Checked Then ForDes.ModeInterpolation = 0
    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        If Not isLoad Then Exit Sub
        If RadioButton2.Checked Then ForDes.ModeInterpolation = 1
    End Sub

    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged
        If Not isLoad Then Exit Sub
        If RadioButton3.Checked Then ForDes.ModeInterpolation = 2
    End Sub

End Class
