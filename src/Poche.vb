''' <summary>
''' Form that edits one pocket-machining block of the drawing form. It reads the block's saved
''' numbers and strings from FonctionFao and FonctionFaoString, rebuilds a finish profile plus three
''' offsets of it and a clearing path, and writes everything back when validated. ProfilEnt is the
''' reference: RecentreProfil copies its origin, zoom and start points onto the other three profiles
''' so all four draw together in ecran. Changes to the allowance or the tool radius arm one-shot
''' timers, whose ticks redo the offsets only once TimerStart has set STARTFORM. Out_CNC_finition
''' indices 5 to 1 hold the text of each pass and feed both the edit buttons and the generated
''' multi-depth program.
''' </summary>
Public Class Poche
    Private ForDes As FormDessin
    ''' <summary>
    ''' Row of FonctionFao and FonctionFaoString that this form reads and writes; it is fixed by the
    ''' constructor.
    ''' </summary>
    Private IDbloc As Integer
    ''' <summary>
    ''' Tool number saved in numeric slot 20; 0 means no tool, and then Load skips chargeinfos.
    ''' </summary>
    Private toolID As Integer
    ''' <summary>
    ''' Reference finish profile. CreateDecalage offsets it three times: semi-finish at the
    ''' allowance, ProfilDec at allowance plus 2, ProfilSemiDec at allowance plus 2 plus tool
    ''' radius.
    ''' </summary>
    Friend ProfilEnt As New CProfilEntity
    Friend ProfilSemiFinition As New CProfilEntity
    Friend ProfilDec As New CProfilEntity
    Friend ProfilSemiDec As New CProfilEntity

    ''' <summary>
    ''' Stays False until TimerStart first ticks. Both recompute timers check it, so their ticks do
    ''' nothing before then, including ticks armed by Load or ChargeOldProfil setting control
    ''' values.
    ''' </summary>
    Friend STARTFORM As Boolean = False
    ''' <summary>
    ''' Index 5 finish, 4 semi-finish, 3 ProfilDec, 2 ProfilSemiDec, 1 clearing path; these are
    ''' saved in string slots 4 to 8 in reverse order. An unset entry is Nothing, which VB compares
    ''' equal to an empty string.
    ''' </summary>
    Friend Out_CNC_finition(5) As String
    Public Sub New(ByVal FormDess As FormDessin, ByVal IDaction As Integer)

        ForDes = FormDess
        IDbloc = IDaction
        ' Cet appel est requis par le concepteur.
        InitializeComponent()

    End Sub
    Private Sub btnchoixliste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnchoixliste.Click
        ' The list is shown modelessly while this form is disabled; nothing in this class enables
        ' it again.
        Dim ocOl As New Liste_outils(Me, ForDes, False)
        Me.Enabled = False
        ocOl.Show()
    End Sub

    Private Sub Poche_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Clears the shared mode that Load set to 80 for as long as this form is open.
        faooutil = 0

    End Sub

    Private Sub Poche_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        indexfao = 0
        toolID = CInt(ForDes.FonctionFao(IDbloc, 20))
        If toolID <> 0 Then
            Infosoutil1.chargeinfos(toolID, ForDes)

        End If
        ' Fresh profiles so the form starts empty; ChargeOldProfil refills them only when string
        ' slot 0 holds a saved profile.
        ProfilEnt = New CProfilEntity
        ProfilDec = New CProfilEntity
        LabelDescription.Text = NameFromAction(CInt(ForDes.FonctionFao(IDbloc, 1)))
        Me.Text = LabelDescription.Text
        ' Publishes this form and resets the shared tool globals.
        BlocPoche = Me
        outil = 0
        clickoutil = 0
        faooutil = 80 'blocpoche
        If ForDes.FonctionFaoString(IDbloc, 0) <> "" Then

            ChargeOldProfil()
        End If


    End Sub

    Public Sub ChargeOldProfil()
        ' ProfilEnt is loaded and centred in ecran before the other three are read from slots 1 to
        ' 3.
        ProfilEnt.StringToObjet(ForDes.FonctionFaoString(IDbloc, 0))
        CentreDessin()
        RecentreProfil()
        ProfilSemiFinition.StringToObjet(ForDes.FonctionFaoString(IDbloc, 1))
        ProfilDec.StringToObjet(ForDes.FonctionFaoString(IDbloc, 2))
        ProfilSemiDec.StringToObjet(ForDes.FonctionFaoString(IDbloc, 3))
        LabelMessage.Visible = False
        ' Setting these values raises ValueChanged and arms the recompute timers; while STARTFORM
        ' is False those ticks do nothing.
        depprof.Value = ForDes.FonctionFao(IDbloc, 2)
        finprof.Value = ForDes.FonctionFao(IDbloc, 3)
        Profpasses.Value = ForDes.FonctionFao(IDbloc, 4)
        EpaisseurSemiFinition.Value = ForDes.FonctionFao(IDbloc, 5)
        RayonOutil.Value = ForDes.FonctionFao(IDbloc, 6)
        ' Reverse of the mapping in EnregistreDataBloc: slot 4 feeds index 5, down to slot 8
        ' feeding index 1.
        Out_CNC_finition(5) = ForDes.FonctionFaoString(IDbloc, 4)
        Out_CNC_finition(4) = ForDes.FonctionFaoString(IDbloc, 5)
        Out_CNC_finition(3) = ForDes.FonctionFaoString(IDbloc, 6)
        Out_CNC_finition(2) = ForDes.FonctionFaoString(IDbloc, 7)
        Out_CNC_finition(1) = ForDes.FonctionFaoString(IDbloc, 8)

    End Sub

    Public Sub EnregistreDataBloc()
        ' String slots 0 to 3 hold the serialised profiles, 4 to 8 the pass texts, 9 the full
        ' multi-depth program, and 10 and 11 the ProfilDec start points as X and Y text.
        ForDes.FonctionFaoString(IDbloc, 0) = ProfilEnt.ConcatToString
        ForDes.FonctionFaoString(IDbloc, 1) = ProfilSemiFinition.ConcatToString
        ForDes.FonctionFaoString(IDbloc, 2) = ProfilDec.ConcatToString
        ForDes.FonctionFaoString(IDbloc, 3) = ProfilSemiDec.ConcatToString
        ForDes.FonctionFaoString(IDbloc, 4) = Out_CNC_finition(5)
        ForDes.FonctionFaoString(IDbloc, 5) = Out_CNC_finition(4)
        ForDes.FonctionFaoString(IDbloc, 6) = Out_CNC_finition(3)
        ForDes.FonctionFaoString(IDbloc, 7) = Out_CNC_finition(2)
        ForDes.FonctionFaoString(IDbloc, 8) = Out_CNC_finition(1)
        ' Built from Out_CNC_finition(1) and ProfilDec.PointTraject, so the clearing path must
        ' already be computed.
        ForDes.FonctionFaoString(IDbloc, 9) = GenereAllPasseForTrajectoire()
        ForDes.FonctionFaoString(IDbloc, 10) = "X" & ProfilDec.PStart.X & " Y" & ProfilDec.PStart.Y
        ForDes.FonctionFaoString(IDbloc, 11) = "X" & ProfilDec.PStartProfil.X & " Y" & ProfilDec.PStartProfil.Y
        ' Numeric slots 2 to 6 mirror the ones ChargeOldProfil reads; CSng narrows the control
        ' decimals to Single.
        ForDes.FonctionFao(IDbloc, 2) = CSng(depprof.Value)
        ForDes.FonctionFao(IDbloc, 3) = CSng(finprof.Value)
        ForDes.FonctionFao(IDbloc, 4) = CSng(Profpasses.Value)
        ForDes.FonctionFao(IDbloc, 5) = CSng(EpaisseurSemiFinition.Value)
        ForDes.FonctionFao(IDbloc, 6) = CSng(RayonOutil.Value)
        ForDes.FonctionFao(IDbloc, 20) = toolID
    End Sub
    ''' <summary>
    ''' Returns the trimmed text before the first CR or LF. It returns "error" once the index
    ''' reaches the length, so a string with no break, or with its only break as the last character,
    ''' gives "error": for "ab" it appends a, moves to 2 and stops.
    ''' </summary>
    Private Function PremiereLigne(ByVal s As String) As String
        Dim i, l As Integer
        Dim UneLigne As String
        i = 1
        l = s.Length
        UneLigne = ""
        Do While i <> 0
            If Mid(s, i, 1) <> vbCr And Mid(s, i, 1) <> vbLf Then UneLigne = UneLigne & Mid(s, i, 1) Else Return Trim(UneLigne)
            i = i + 1
            If i >= l Then Return "error"
        Loop
        Return Trim(UneLigne)
    End Function

    Private Sub BtnValide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnValide.Click
        ' Saves before closing; FormClosed then resets faooutil.
        EnregistreDataBloc()

        Me.Close()
    End Sub
    Public Sub changetool(ByVal tid As Integer)
        toolID = tid
        Infosoutil1.chargeinfos(toolID, ForDes)
        ' Column 2 of the tool magazine gives the radius. Setting it schedules a recompute of the
        ' intermediate offset and the clearing path.
        RayonOutil.Value = CDec(ForDes.MagOutils(toolID, 2))
    End Sub

    Private Sub ecran_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ecran.Paint
        ' Finish green, semi-finish blue, ProfilDec red, ProfilSemiDec chocolate.
        ProfilEnt.Paint(e.Graphics, Color.Green)
        ProfilSemiFinition.Paint(e.Graphics, Color.Blue)
        ProfilDec.Paint(e.Graphics, Color.Red)
        ProfilSemiDec.Paint(e.Graphics, Color.Chocolate)
    End Sub

    Public Sub CentreDessin()
        ' Fits ProfilEnt in ecran; the other profiles receive its origin and zoom through
        ' RecentreProfil.
        ProfilEnt.CentreDessin(ecran)
        ecran.Refresh()
    End Sub

    Public Sub CreateDecalage()
        RecentreProfil()
        ' With allowance 0.5 and radius 3, the offsets are 0.5, 2.5 and 5.5.
        ProfilSemiFinition = LANROVEL.DecaleProfilEntity.DecaleCProfilEntity(ProfilEnt.PStart, ProfilEnt, CSng(EpaisseurSemiFinition.Value))
        ProfilDec = LANROVEL.DecaleProfilEntity.DecaleCProfilEntity(ProfilEnt.PStart, ProfilEnt, CSng(EpaisseurSemiFinition.Value + 2))
        ' Each new object from DecaleCProfilEntity receives ProfilEnt's origin, zoom and start
        ' points here before painting.
        RecentreProfil()
        ProfilSemiDec = LANROVEL.DecaleProfilEntity.DecaleCProfilEntity(ProfilEnt.PStart, ProfilEnt, CSng(EpaisseurSemiFinition.Value + 2 + RayonOutil.Value))
        RecentreProfil()
        ' The clearing path is built on ProfilDec and fills index 1; indices 5 to 2 are filled
        ' below.
        CreateEvidement()
        ecran.Refresh()
        LabelMessage.Visible = False
        Out_CNC_finition(5) = ProfilEnt.TransformeToProfil(True)
        Out_CNC_finition(4) = ProfilSemiFinition.TransformeToProfil(True)
        Out_CNC_finition(3) = ProfilDec.TransformeToProfil(True)
        Out_CNC_finition(2) = ProfilSemiDec.TransformeToProfil(True)
        ecran.Refresh()
    End Sub


    Public Sub RecentreProfil()
        ' Only ProfilEnt is read. The other three are overwritten, so any origin, zoom or start
        ' point set on them separately is lost.
        ProfilDec.Origine.X = ProfilEnt.Origine.X
        ProfilDec.Origine.Y = ProfilEnt.Origine.Y
        ProfilDec.Zoom = ProfilEnt.Zoom
        ProfilSemiFinition.Origine.X = ProfilEnt.Origine.X
        ProfilSemiFinition.Origine.Y = ProfilEnt.Origine.Y
        ProfilSemiFinition.Zoom = ProfilEnt.Zoom

        ProfilDec.PStart.X = ProfilEnt.PStart.X
        ProfilDec.PStart.Y = ProfilEnt.PStart.Y
        ProfilDec.PToucheFirst.X = ProfilEnt.PToucheFirst.X
        ProfilDec.PToucheFirst.Y = ProfilEnt.PToucheFirst.Y
        ProfilSemiFinition.PStart.X = ProfilEnt.PStart.X
        ProfilSemiFinition.PStart.Y = ProfilEnt.PStart.Y
        ProfilSemiFinition.PToucheFirst.X = ProfilEnt.PToucheFirst.X
        ProfilSemiFinition.PToucheFirst.Y = ProfilEnt.PToucheFirst.Y
        ProfilSemiDec.Origine.X = ProfilEnt.Origine.X
        ProfilSemiDec.Origine.Y = ProfilEnt.Origine.Y
        ProfilSemiDec.Zoom = ProfilEnt.Zoom
        ProfilSemiDec.PStart.X = ProfilEnt.PStart.X
        ProfilSemiDec.PStart.Y = ProfilEnt.PStart.Y
        ProfilSemiDec.PToucheFirst.X = ProfilEnt.PToucheFirst.X
        ProfilSemiDec.PToucheFirst.Y = ProfilEnt.PToucheFirst.Y

    End Sub

    Public Sub CreateEvidement()
        ' The tool radius drives TrouveTrajectoire; the result becomes the clearing pass text at
        ' index 1.
        ProfilDec.TrouveTrajectoire(CSng(RayonOutil.Value))
        Out_CNC_finition(1) = ProfilDec.TransformeToTrajectoire

    End Sub

    Private Sub RayonOutil_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RayonOutil.ValueChanged
        ' Disabling then enabling restarts the countdown, so a run of radius changes gives a
        ' single recompute after the last change.
        TimerAffecte.Enabled = False
        TimerAffecte.Enabled = True
    End Sub

    Private Sub TimerAffecte_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerAffecte.Tick
        If STARTFORM = True Then
            ' Same distance as in CreateDecalage, e.g. allowance 0.5 and radius 4 gives 6.5;
            ' ProfilSemiFinition and ProfilDec are kept as they are.
            ProfilSemiDec = LANROVEL.DecaleProfilEntity.DecaleCProfilEntity(ProfilEnt.PStart, ProfilEnt, CSng(EpaisseurSemiFinition.Value + 2 + RayonOutil.Value))
            RecentreProfil()
            Out_CNC_finition(2) = ProfilSemiDec.TransformeToProfil(True)
            CreateEvidement()
            ecran.Refresh()

        End If
        ' One-shot: the timer stops itself whether or not STARTFORM allowed the work.
        TimerAffecte.Enabled = False
    End Sub

    ''' <summary>
    ''' An allowance change rebuilds every offset, while a radius change rebuilds the intermediate
    ''' offset and the clearing path.
    ''' </summary>
    Private Sub EpaisseurSemiFinition_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EpaisseurSemiFinition.ValueChanged
        ' Enabling a timer that is already running does not restart it, so the full rebuild runs
        ' one interval after the first change in a series, not the last.
        RecalculAll.Enabled = True
    End Sub

    Private Sub RecalculAll_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RecalculAll.Tick
        If STARTFORM = True Then
            CreateDecalage()

        End If
        ' One-shot, like TimerAffecte.
        RecalculAll.Enabled = False
    End Sub

    Private Sub TimerStart_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerStart.Tick
        ' Runs once: it sets the flag, then stops itself.
        STARTFORM = True
        TimerStart.Enabled = False
    End Sub

    Private Sub BtnFinition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFinition.Click
        Try
            ' Opens the editor for index 5 only when that text exists; the editor receives this
            ' form and the index.
            If Out_CNC_finition(5) <> "" Then
                Dim ocETF As New EditTrajectoirePoche(Me, 5)
                ocETF.Show()
            End If
        Catch ex As Exception
            MsgBox("Erreur")
        End Try



    End Sub

    Private Sub BtnSemiFinition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSemiFinition.Click
        Try
            ' Same pattern for index 4, the semi-finish text.
            If Out_CNC_finition(4) <> "" Then
                Dim ocETF As New EditTrajectoirePoche(Me, 4)
                ocETF.Show()
            End If
        Catch ex As Exception
            MsgBox("Erreur")
        End Try
    End Sub

    Private Sub BtnApproche_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnApproche.Click
        Try
            ' Index 3, the ProfilDec text.
            If Out_CNC_finition(3) <> "" Then
                Dim ocETF As New EditTrajectoirePoche(Me, 3)
                ocETF.Show()
            End If
        Catch ex As Exception
            MsgBox("Erreur")
        End Try

    End Sub

    Private Sub BtnIntermediaire_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnIntermediaire.Click
        Try
            ' Index 2, the ProfilSemiDec text.
            If Out_CNC_finition(2) <> "" Then
                Dim ocETF As New EditTrajectoirePoche(Me, 2)
                ocETF.Show()
            End If
        Catch ex As Exception
            MsgBox("Erreur")
        End Try
    End Sub

    Private Sub BtnEvidement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnEvidement.Click
        Try
            ' Index 1, the clearing path text.
            If Out_CNC_finition(1) <> "" Then
                Dim ocETF As New EditTrajectoirePoche(Me, 1)
                ocETF.Show()
            End If
        Catch ex As Exception
            MsgBox("Erreur")
        End Try
    End Sub

    Private Function GenereAllPasseForTrajectoire() As String
        ' Emits one block per depth, stepping down by Profpasses from depprof and clamping the
        ' last step to finprof. With depprof 0, finprof -5 and a step of 2, the depths are -2, -4,
        ' then -5 after clamping.
        Dim S_passes As String = ""
        Dim zdepart As Single
        Dim zfin As Single
        Dim zprofinterne As Single
        zdepart = CSng(depprof.Value)
        zprofinterne = CSng(depprof.Value)
        zfin = CSng(finprof.Value)
        zprofinterne -= CSng(Profpasses.Value)
        ' A step deeper than the whole range gives a single pass at finprof: with depprof 0,
        ' finprof -1 and step 2, -2 is clamped to -1.
        If zprofinterne < zfin Then zprofinterne = zfin
        Do While zprofinterne >= zfin

            ' Each block makes a rapid move to the start height with cutter compensation cancelled
            ' (G40) and a rapid to the first PointTraject. It then feeds down, cuts the clearing
            ' path text and rapids back up, with coordinates rounded to 2 decimals.
            S_passes += "G0 G40 Z" & Math.Round(CDbl(zdepart), 2) & sl
            S_passes += "G0 X" & Math.Round(CDbl(ProfilDec.PointTraject(0).X), 2) & " Y" & Math.Round(CDbl(ProfilDec.PointTraject(0).Y), 2) & sl
            S_passes += "G1 Z" & Math.Round(CDbl(zprofinterne), 2) & sl
            S_passes += Out_CNC_finition(1)
            S_passes += "G0 Z" & Math.Round(CDbl(zdepart), 2) & sl
            ' Exact equality holds here because the clamp assigns zfin itself.
            If zprofinterne = zfin Then Exit Do
            zprofinterne -= CSng(Profpasses.Value)
            If zprofinterne < zfin Then zprofinterne = zfin
        Loop
        Return S_passes
    End Function


End Class
