''' <summary>
''' Edits one turning roughing operation, stored at index IDbloc in ForDes's FonctionFao and
''' FonctionFaoString tables. Load restores a workpiece profile (WProfil), four offset profiles
''' (DEC1 to DEC4), the start point and the tool from those tables, and EnregistreDataBloc writes
''' them back. CalculProfils builds the profiles as a chain, each offset from the previous one.
''' CalculPassesSimple then cuts horizontal passes against DEC4Profil, fills the TableauPasse arrays
''' that ecran_Paint draws, and writes G-code into Out_CNC_finition(1). Dragging the start point and
''' ButtonRefresh only raise ChangePasse; TimerChangePasse does the recalculation, so the passes
''' update on its next tick rather than at once.
''' </summary>
Public Class TournageProfilEbauche
    Friend ForDes As FormDessin
    ''' <summary>
    ''' Row index into ForDes's FonctionFao and FonctionFaoString tables; every read and write of
    ''' this block goes through it.
    ''' </summary>
    Dim IDbloc As Integer
    ''' <summary>
    ''' Kept in numeric slot 20. A value of 0 at Load means no tool, and the info panel is not
    ''' loaded.
    ''' </summary>
    Dim toolID As Integer
    ''' <summary>
    ''' Source profile. The paint handler, recadreZoom, CalculProfils and CalculPassesSimple all
    ''' return early while it is Nothing.
    ''' </summary>
    Friend WProfil As CProfilEntity
    ''' <summary>
    ''' DEC1 is offset from WProfil by EpaissLimit, and DEC2 to DEC4 each by 1.0 from the one
    ''' before; CalculProfils sets all four together.
    ''' </summary>
    Friend DEC1Profil As CProfilEntity
    Friend DEC2Profil As CProfilEntity
    Friend DEC3Profil As CProfilEntity
    Friend DEC4Profil As CProfilEntity
    ''' <summary>
    ''' Screen pixel of the model origin. Screen Y grows downward, so model Y is (origine.Y - pixel
    ''' Y) / zoom.
    ''' </summary>
    Friend origine As Point
    ''' <summary>
    ''' Pixels per model unit, set only in recadreZoom. While it is still 0, the mouse handlers
    ''' divide by zero and get infinite or NaN coordinates, so the start point cannot be grabbed.
    ''' </summary>
    Friend zoom As Single
    Friend PointStart As PointF
    ''' <summary>
    ''' True from a MouseDown near PointStart until the next MouseUp.
    ''' </summary>
    Friend PointStartMove As Boolean
    Friend PointStartEcran As PointF
    ''' <summary>
    ''' Pass slots must be filled from index 0 without gaps, because ecran_Paint stops at the first
    ''' False.
    ''' </summary>
    Friend TableauPasse As Boolean()
    Friend TableauPasseX1 As PointF()
    Friend TableauPasseX2 As PointF()
    Friend TableauTouche As PointF()

    Friend PointTouche As Integer
    ''' <summary>
    ''' Dirty flag for the passes. It is raised by a finished drag or by ButtonRefresh, consumed by
    ''' TimerChangePasse, and shown through loadingPasse while raised.
    ''' </summary>
    Friend ChangePasse As Boolean
    ''' <summary>
    ''' Stays False until TimerChangePasse first ticks; ButtonRefresh ignores clicks until then.
    ''' </summary>
    Friend Start As Boolean


    ''' <summary>
    ''' Index 1 holds the pass G-code, and indices 5 down to 2 hold the turn output of DEC1 to DEC4.
    ''' EnregistreDataBloc saves indices 5 to 1 in string slots 6 to 10.
    ''' </summary>
    Friend Out_CNC_finition() As String

    Public Sub New(ByVal FormDess As FormDessin, ByVal IDaction As Integer)
        ForDes = FormDess
        IDbloc = IDaction
        ' Arrays are 10002 long, but passes are only written at indices up to 9999. Indices 10000
        ' and 10001 therefore stay False, and the paint loop always finds a stop before the end.
        ReDim TableauPasse(10001), TableauPasseX1(10001), TableauPasseX2(10001), TableauTouche(10001)
        ReDim Out_CNC_finition(5)
        InitializeComponent()
    End Sub


    Private Sub btnchoixliste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnchoixliste.Click
        Dim ListOutils As New Liste_outils(Me, ForDes, True)
        ' Disabled before the list appears, so only the tool list can be used; changetool is the
        ' public way in for a new tool ID.
        Me.Enabled = False
        ListOutils.Show()
    End Sub

    Private Sub EbaucheTournage_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Undoes the faooutil = 70 set in Load.
        faooutil = 0
    End Sub

    Private Sub EbaucheTournage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Must match the Options.Height + 10 added back in BtnOptions_Click, or the form height
        ' drifts on each toggle.
        Me.Height -= Options.Height + 10
        indexfao = 0
        videprofilfao()
        toolID = ForDes.FonctionFao(IDbloc, 20)
        If toolID <> 0 Then Infosoutil1.chargeinfosTurn(toolID, ForDes)

        LabelDescription.Text = NameFromAction(ForDes.FonctionFao(IDbloc, 1))


        ' A non-empty string slot 1 means the block was saved before. Otherwise every profile
        ' stays Nothing and nothing is drawn or calculated.
        If ForDes.FonctionFaoString(IDbloc, 1) <> "" Then

            ' Numeric slots 6 and 7 are the same ones EnregistreDataBloc writes PointStart to.
            PointStart.X = ForDes.FonctionFao(IDbloc, 6)
            PointStart.Y = ForDes.FonctionFao(IDbloc, 7)


            WProfil = New CProfilEntity
            WProfil.StringToObjet(ForDes.FonctionFaoString(IDbloc, 1))
            ecran.Refresh()

            DEC1Profil = New CProfilEntity
            DEC1Profil.StringToObjet(ForDes.FonctionFaoString(IDbloc, 2))
            ' The turn output is regenerated from the restored profile and the current PointStart.
            ' Out_CNC_finition(1) is not restored here; TimerCalculPasse rebuilds it.
            Out_CNC_finition(5) = DEC1Profil.TransformeToProfilTurn(PointStart, False)
            ecran.Refresh()

            DEC2Profil = New CProfilEntity
            DEC2Profil.StringToObjet(ForDes.FonctionFaoString(IDbloc, 3))
            Out_CNC_finition(4) = DEC2Profil.TransformeToProfilTurn(PointStart, False)
            ecran.Refresh()

            DEC3Profil = New CProfilEntity
            DEC3Profil.StringToObjet(ForDes.FonctionFaoString(IDbloc, 4))
            Out_CNC_finition(3) = DEC3Profil.TransformeToProfilTurn(PointStart, False)
            ecran.Refresh()

            DEC4Profil = New CProfilEntity
            DEC4Profil.StringToObjet(ForDes.FonctionFaoString(IDbloc, 5))
            Out_CNC_finition(2) = DEC4Profil.TransformeToProfilTurn(PointStart, False)
            ecran.Refresh()

            Me.Refresh()
            ' One-shot timer, so the first pass calculation runs after Load has returned.
            TimerCalculPasse.Enabled = True
        End If
        Me.Text = LabelDescription.Text

        ' Puts the origin 10 px in from the bottom-left corner until recadreZoom moves X.
        origine.Y = ecran.Height - 10
        origine.X = 10


        outil = 0
        clickoutil = 0
        ' Stays 70 while this form is open and goes back to 0 in FormClosed.
        faooutil = 70

    End Sub

    ''' <summary>
    ''' String slot mapping: slot 0 is cleared, slots 1 to 5 hold WProfil and DEC1 to DEC4, and
    ''' slots 6 to 10 hold Out_CNC_finition(5) down to (1). If a profile is Nothing, ConcatToString
    ''' throws, and slots 6 to 10 keep whatever values they had before.
    ''' </summary>
    Public Sub EnregistreDataBloc()
        ForDes.FonctionFaoString(IDbloc, 0) = ""
        Try
            ForDes.FonctionFaoString(IDbloc, 1) = WProfil.ConcatToString
            ForDes.FonctionFaoString(IDbloc, 2) = DEC1Profil.ConcatToString
            ForDes.FonctionFaoString(IDbloc, 3) = DEC2Profil.ConcatToString
            ForDes.FonctionFaoString(IDbloc, 4) = DEC3Profil.ConcatToString
            ForDes.FonctionFaoString(IDbloc, 5) = DEC4Profil.ConcatToString
            ForDes.FonctionFaoString(IDbloc, 6) = Out_CNC_finition(5)
            ForDes.FonctionFaoString(IDbloc, 7) = Out_CNC_finition(4)
            ForDes.FonctionFaoString(IDbloc, 8) = Out_CNC_finition(3)
            ForDes.FonctionFaoString(IDbloc, 9) = Out_CNC_finition(2)
            ForDes.FonctionFaoString(IDbloc, 10) = Out_CNC_finition(1)

        Catch ex As Exception

            ' For example, with WProfil still Nothing all five profile slots are blanked, so the
            ' next Load sees "" in slot 1 and skips the restore.
            ForDes.FonctionFaoString(IDbloc, 1) = ""

            ForDes.FonctionFaoString(IDbloc, 2) = ""

            ForDes.FonctionFaoString(IDbloc, 3) = ""

            ForDes.FonctionFaoString(IDbloc, 4) = ""

            ForDes.FonctionFaoString(IDbloc, 5) = ""

        End Try


        ' Outside the Try, so the start point and tool are saved even when the profiles are not.
        ForDes.FonctionFao(IDbloc, 6) = PointStart.X
        ForDes.FonctionFao(IDbloc, 7) = PointStart.Y
        ForDes.FonctionFao(IDbloc, 20) = toolID

    End Sub


    ''' <summary>
    ''' Returns the trimmed characters before the first CR or LF. For "ab" + CR + LF + "cd", it sees
    ''' 'a', 'b', then CR, and returns "ab". Without a line break it returns "error" once i reaches
    ''' the length, so for "abc" the third character is never examined; "" also gives "error".
    ''' </summary>
    Private Function PremiereLigne(ByVal s As String) As String
        Dim i As Integer = 1
        Dim l As Integer = s.Length
        Dim chaine As String = ""
        Do While i
            If Mid(s, i, 1) <> Chr(13) And Mid(s, i, 1) <> Chr(10) Then
                chaine &= Mid(s, i, 1)
            Else
                Return Trim(chaine)
            End If
            i = i + 1
            If i >= l Then Return "error"
        Loop
        Return Trim(chaine)
    End Function

    Private Sub BtnValide_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnValide.Click
        ' Saves before closing; the close then resets faooutil through FormClosed.
        EnregistreDataBloc()
        Me.Close()

    End Sub
    Sub changetool(ByVal tid As Integer)
        ' The new tool reaches the tables only when EnregistreDataBloc runs.
        toolID = tid
        Infosoutil1.chargeinfosTurn(toolID, ForDes)
    End Sub

    Private Sub ecran_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ecran.MouseDown
        ' Screen-to-model conversion. With origine (10, 390), zoom 2 and a click at (30, 370), the
        ' model point is (10, 10).
        Dim X As Single = (e.X - origine.X) / zoom
        Dim Y As Single = (origine.Y - e.Y) / zoom

        ' The grab radius is 5 model units, so its size in pixels scales with zoom: at zoom 2 it
        ' is 10 px.
        If distancepyta(X, Y, PointStart.X, PointStart.Y) < 5 Then
            PointStartMove = True
        End If


    End Sub

    Private Sub ecran_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ecran.MouseMove
        Dim X As Single = (e.X - origine.X) / zoom
        Dim Y As Single = (origine.Y - e.Y) / zoom

        If distancepyta(X, Y, PointStart.X, PointStart.Y) < 5 Then
            ecran.Cursor = Cursors.SizeAll
        Else
            ecran.Cursor = Cursors.Default
        End If

        If PointStartMove Then
            ' Snaps to whole units while dragging. Math.Round rounds half to even, so 12.4 and
            ' 12.5 both give 12.
            PointStart.X = Math.Round(X)
            PointStart.Y = Math.Round(Y)
        End If

        ecran.Refresh()
    End Sub

    Private Sub ecran_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ecran.MouseUp

        ' Only a finished drag marks the passes dirty; the work itself waits for TimerChangePasse.
        If PointStartMove Then ChangePasse = True
        PointStartMove = False
    End Sub

    Private Sub ecran_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ecran.Paint

        If WProfil Is Nothing Then Return
        Dim t As Integer
        ' Draws each pass from X1 to X2. From the second pass on, a vertical segment rises by
        ' profpasse at X2; passes step down by that amount, so it reaches the level of the pass
        ' above when the two are consecutive.
        Do While TableauPasse(t)
            dessine(e, TableauPasseX1(t).X * zoom, TableauPasseX1(t).Y * zoom, TableauPasseX2(t).X * zoom, TableauPasseX2(t).Y * zoom, 0, 0, 1, 10, origine.X, origine.Y, "", 0)

            If t > 0 Then
                dessine(e, TableauPasseX2(t).X * zoom, TableauPasseX2(t).Y * zoom, TableauPasseX2(t).X * zoom, (TableauPasseX2(t).Y + profpasse.Value) * zoom, 0, 0, 1, 10, origine.X, origine.Y, "", 0)
            End If
            t = t + 1
            If t > 10000 Then Exit Do
        Loop


        ' Profiles are drawn after the passes so they sit on top: the workpiece in black, then
        ' DEC1 to DEC4 in blue, purple, coral and red.
        WProfil.Entitys.Paint(e.Graphics, origine, zoom, Color.Black)
        If Not DEC1Profil Is Nothing Then DEC1Profil.Entitys.Paint(e.Graphics, origine, zoom, Color.Blue)
        If Not DEC2Profil Is Nothing Then DEC2Profil.Entitys.Paint(e.Graphics, origine, zoom, Color.Purple)
        If Not DEC3Profil Is Nothing Then DEC3Profil.Entitys.Paint(e.Graphics, origine, zoom, Color.Coral)
        If Not DEC4Profil Is Nothing Then DEC4Profil.Entitys.Paint(e.Graphics, origine, zoom, Color.Red)
        DESSINEorigine(e)

        ' The 450 is subtracted after scaling, so these two guide lines from the start point keep
        ' a fixed length whatever the zoom.
        dessine(e, PointStart.X * zoom, PointStart.Y * zoom, PointStart.X * zoom - 450, PointStart.Y * zoom, 0, 0, 1, 5, origine.X, origine.Y, "", 0)
        dessine(e, PointStart.X * zoom, PointStart.Y * zoom, PointStart.X * zoom, PointStart.Y * zoom - 450, 0, 0, 1, 5, origine.X, origine.Y, "", 0)
        DESSINEpoint(e, New PointF(PointStart.X * zoom, PointStart.Y * zoom))
        ' Inverse of the conversion used in the mouse handlers.
        PointStartEcran.X = origine.X + PointStart.X * zoom
        PointStartEcran.Y = origine.Y - PointStart.Y * zoom
        If ChangePasse Then loadingPasse.Visible = True Else loadingPasse.Visible = False
    End Sub

    ''' <summary>
    ''' Fits the view. A profile wider than (height - 10) is fitted by width as ecran.Width /
    ''' (rect.Width - 10); otherwise by height as ecran.Height / PointStart.Y. The result is then
    ''' reduced to 90%. For example, a 400-wide ecran and a rect 110 wide by 50 high give 400 / 100
    ''' = 4, then 3.6. Single division by zero gives infinity, not an exception.
    ''' </summary>
    Private Sub recadreZoom()
        If WProfil Is Nothing Then Return

        origine.X = WProfil.Entitys.MinX(5) + 10

        origine.Y = ecran.Height - 10

        Dim rect As RectangleF
        rect = WProfil.RectDessin
        zoom = (ecran.Height) / PointStart.Y
        Dim x1 As Single = (ecran.Width) / (rect.Width - 10)
        Dim y1 As Single = (ecran.Height) / (PointStart.Y)

        If rect.Width > rect.Height - 10 Then
            zoom = x1
        Else
            zoom = y1

        End If
        zoom = zoom * 0.9
    End Sub
    Private Sub TimerAnim_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerAnim.Tick
        ' Re-run on every tick, so the framing follows resizes and start-point moves.
        recadreZoom()
        ecran.Refresh()
    End Sub

    Private Sub DESSINEorigine(ByVal e As System.Windows.Forms.PaintEventArgs)

        ' Origin marker in unscaled coordinates, so it keeps the same size at every zoom.
        dessine(e, 0, 0, 10, 0, 0, 0, 2, 4, origine.X, origine.Y, "", 0)
        dessine(e, 0, 0, 9.5, 0, 0, 0, 2, 4, origine.X, origine.Y, "", 0)
        dessine(e, 0, 0, 9.3, 0, 0, 0, 2, 4, origine.X, origine.Y, "", 0)
        dessine(e, 0, 0, 0, 9, 0, 0, 1, 4, origine.X, origine.Y, "", 0)
        dessine(e, 0, 0, 0, -9, 0, 0, 1, 4, origine.X, origine.Y, "", 0)
        dessine(e, 0, 0, 9, 0, 0, 0, 1, 4, origine.X, origine.Y, "", 0)
        dessine(e, 0, 0, -9, 0, 0, 0, 1, 4, origine.X, origine.Y, "", 0)

    End Sub

    Private Sub DESSINEpoint(ByVal e As System.Windows.Forms.PaintEventArgs, ByVal p As PointF)
        ' The cross arms are 9 unscaled units, independent of zoom.
        dessine(e, p.X, p.Y, 10, 0, 0, 0, 2, 5, origine.X, origine.Y, "", 0)
        dessine(e, p.X, p.Y, p.X, p.Y + 9, 0, 0, 1, 18, origine.X, origine.Y, "", 0)
        dessine(e, p.X, p.Y, p.X, p.Y - 9, 0, 0, 1, 18, origine.X, origine.Y, "", 0)
        dessine(e, p.X, p.Y, p.X + 9, p.Y, 0, 0, 1, 18, origine.X, origine.Y, "", 0)
        dessine(e, p.X, p.Y, p.X - 9, p.Y, 0, 0, 1, 18, origine.X, origine.Y, "", 0)

    End Sub

    Private Sub DESSINEpointSingle(ByVal e As System.Windows.Forms.PaintEventArgs, ByVal p As PointF)
        dessine(e, p.X, p.Y, p.X, p.Y + 1, 0, 0, 1, 18, origine.X, origine.Y, "", 0)
        dessine(e, p.X, p.Y, p.X, p.Y - 1, 0, 0, 1, 18, origine.X, origine.Y, "", 0)
        dessine(e, p.X, p.Y, p.X + 1, p.Y, 0, 0, 1, 18, origine.X, origine.Y, "", 0)
        dessine(e, p.X, p.Y, p.X - 1, p.Y, 0, 0, 1, 18, origine.X, origine.Y, "", 0)
    End Sub


    ''' <summary>
    ''' Each profile's turn output is stored as soon as it is built, and ecran is refreshed after
    ''' each one. Pass recalculation is not started here; ButtonRefresh raises ChangePasse for that.
    ''' </summary>
    Private Sub CalculProfils()

        If WProfil Is Nothing Then Exit Sub
        videTableauPasse()
        Dim NbPasse As Integer = 0
        PointTouche = 0



        Dim PasseSup As Single = profpasse.Value
        Dim MinZ As Single = WProfil.Entitys.MinX(0)
        Dim MaxZ As Single = WProfil.Entitys.MinX(0)
        Dim MaxX As Single = trouvepointY(PointStart, WProfil).Y

        DEC1Profil = CalculInitialProfilDec(PointStart, MinZ, MaxZ, WProfil.Entitys.MinY(0), WProfil.Entitys.MaxY(0), WProfil, EpaissLimit.Value, True)
        Out_CNC_finition(5) = DEC1Profil.TransformeToProfilTurn(PointStart, False)
        ecran.Refresh()
        DEC2Profil = CalculInitialProfilDec(PointStart, MinZ, MaxZ, WProfil.Entitys.MinY(0), WProfil.Entitys.MaxY(0), DEC1Profil, 1.0, True)
        Out_CNC_finition(4) = DEC2Profil.TransformeToProfilTurn(PointStart, False)
        ecran.Refresh()
        DEC3Profil = CalculInitialProfilDec(PointStart, MinZ, MaxZ, WProfil.Entitys.MinY(0), WProfil.Entitys.MaxY(0), DEC2Profil, 1.0, True)
        Out_CNC_finition(3) = DEC3Profil.TransformeToProfilTurn(PointStart, False)
        ecran.Refresh()
        DEC4Profil = CalculInitialProfilDec(PointStart, MinZ, MaxZ, WProfil.Entitys.MinY(0), WProfil.Entitys.MaxY(0), DEC3Profil, 1.0, True)
        Out_CNC_finition(2) = DEC4Profil.TransformeToProfilTurn(PointStart, False)
        ecran.Refresh()

    End Sub
    ''' <summary>
    ''' Returns clones of the WProfil entities whose Touche is set. Type-1 entities with both Y ends
    ''' rounding to 0 are unflagged first, which drops lines lying on the axis.
    ''' </summary>
    Private Function CalculInitialProfil(ByVal p As PointF, ByVal MinZ As Single) As CProfilEntity
        Dim t As Integer
        Dim NP As New PointF
        NP.X = p.X
        NP.Y = p.Y
        ' Probes at X steps of 1 from p.X down to MinZ. With p.X 50 and MinZ 0 that is 50 probes;
        ' with p.X at or below MinZ there are none.
        Do While NP.X > MinZ

            RayonObliqueY(NP, WProfil)

            trouvepointY(NP, WProfil)
            NP.X = NP.X - 1
            t += 1
        Loop
        Dim ND As New CProfilEntity
        Dim c As CEntity
        For i As Integer = 0 To WProfil.Entitys.Count - 1
            c = WProfil.Entitys(i)
            If c.TypeGeo = 1 Then
                If Math.Round(c.Y1, 1) = 0 And Math.Round(c.Y, 1) = 0 Then c.Touche = False
            End If
            If c.Touche Then ND.Entitys.Add(c.Clone)


        Next
        Return ND
    End Function
    ''' <summary>
    ''' Works in three phases: choose the touched entities of MProfil, offset each one by dec, then
    ''' simplify intersections. parrallesupp = False skips the axis and end-face filtering.
    ''' </summary>
    Private Function CalculInitialProfilDec(ByVal p As PointF, ByVal MinZ As Single, ByVal MaxZ As Single, ByVal MinX As Single, ByVal MaxX As Single, ByVal MProfil As CProfilEntity, ByVal dec As Single, Optional ByVal parrallesupp As Boolean = True) As CProfilEntity
        Dim t As Integer
        Dim NP As New PointF
        NP.X = p.X
        NP.Y = p.Y
        Do While NP.X > MinZ
            RayonObliqueY(NP, MProfil)
            RayonObliqueY2(NP, MProfil)
            trouvepointY(NP, MProfil)
            NP.X = NP.X - 1
            t += 1
        Loop
        Dim ND As New CProfilEntity
        Dim prec As New CEntity(0)
        Dim maxX2 As Single = MProfil.Entitys.MaxX(0)
        Dim c As CEntity
        For i As Integer = 0 To MProfil.Entitys.Count - 1
            c = MProfil.Entitys(i)
            If c.TypeGeo = 1 And parrallesupp Then


                If Math.Round(c.Y1, 1) = 0 And Math.Round(c.Y, 1) = 0 Then c.Touche = False


                ' A type-1 entity with one end on Y = 0 is also dropped when both its X ends sit
                ' at MinZ or at the profile's max X. For example, with MinZ 0, the line
                ' (0,0)-(0,20) is dropped as an end face.
                If Math.Round(c.Y1, 1) = 0 Or Math.Round(c.Y, 1) = 0 Then
                    If Math.Round(c.X, 1) = Math.Round(MinZ, 1) And Math.Round(c.X1, 1) = Math.Round(MinZ, 1) Then c.Touche = False


                    If Math.Round(c.X, 1) = Math.Round(maxX2, 1) And Math.Round(c.X1, 1) = Math.Round(maxX2, 1) Then c.Touche = False


                End If

            End If

            If c.Touche Then ND.Entitys.Add(c.Clone)

        Next

        ' Sorting comes first because each offset step compares the entity with prec, the one
        ' before it in this order.
        ND.SortByProfilTurn()

        For i As Integer = 0 To ND.Entitys.Count - 1
            ' Needed because an arc removal below shortens the list while the For bound stays
            ' fixed.
            If i >= ND.Entitys.Count Then Exit For
            c = ND.Entitys(i)
            If c.TypeGeo = 1 Then
                ' A horizontal line is shifted in Y by dec: Y = 10 with dec 1 becomes 11.
                If c.Y = c.Y1 Then
                    c.Y += dec
                    c.Y1 += dec
                Else
                    ' The two candidates lie on opposite sides of the line, at +dec and -dec.
                    Dim l1 As CadLine = RenvoieParrallele(c.X, c.Y, c.X1, c.Y1, c.TouchePointf, dec)
                    Dim l2 As CadLine = RenvoieParrallele(c.X, c.Y, c.X1, c.Y1, c.TouchePointf, -dec)
                    c.X = l1.p1.X
                    c.Y = l1.p1.Y
                    c.X1 = l1.p2.X
                    c.Y1 = l1.p2.Y
                    ' The +dec side is kept unless the previous entity is an arc whose ends meet
                    ' neither end of the shifted line.
                    If prec.TypeGeo = 3 And c.TypeGeo = 1 Then
                        If Not TrouveCorrespondance(c, prec) Then

                            c.X = l2.p1.X
                            c.Y = l2.p1.Y
                            c.X1 = l2.p2.X
                            c.Y1 = l2.p2.Y

                        End If
                    End If
                End If
            End If
            ' The arc radius grows by dec; if that breaks the join, it shrinks instead. Radius 5
            ' with dec 1 gives 6, or 4 when the join fails. Radius 0.8 with dec 1 means the arc is
            ' removed, and i is stepped back to revisit the entity that slid into this index.
            ' Since TrouveCorrespondance returns True only for a line followed by an arc, an arc
            ' whose predecessor is not a line always takes the shrink or remove path.
            If c.TypeGeo = 3 Then
                Dim rayonorigineorigine As Single = c.RAYON
                c.RAYON += dec
                If Not TrouveCorrespondance(prec, c) Then
                    If rayonorigineorigine > dec Then
                        c.RAYON = rayonorigineorigine - dec
                    Else
                        ND.Entitys.Remove(c.ID)
                        i -= 1
                        Continue For
                    End If
                End If
            End If
            ' prec is cloned after offsetting, so the next comparison uses the offset geometry.
            prec = c.Clone
        Next


        ND.SimplyProfilWithIntersection() 'Elimination des intersections

        Return ND
    End Function

    ''' <summary>
    ''' True only when Oobj is a line and Aobj an arc, and an end of the line matches an end of the
    ''' arc. Coordinates are divided by 3 and rounded to 1 decimal before comparing, so the match is
    ''' by bucket rather than by distance. 10.0 and 10.1 give 3.3 and 3.4 and do not match, while
    ''' 10.1 and 10.2 both give 3.4 and do.
    ''' </summary>
    Private Function TrouveCorrespondance(ByVal Oobj As CEntity, ByVal Aobj As CEntity) As Boolean
        Dim detectprecisionextremite As Integer
        Dim deom As Boolean = False
        detectprecisionextremite = 3

        If Oobj.TypeGeo = 1 And Aobj.TypeGeo = 3 Then


            If Math.Round(Oobj.X / detectprecisionextremite, 1) = Math.Round(Aobj.Extrem1.X / detectprecisionextremite, 1) And Math.Round(Oobj.Y / detectprecisionextremite, 1) = Math.Round(Aobj.Extrem1.Y / detectprecisionextremite, 1) Then deom = True


            If Math.Round(Oobj.X / detectprecisionextremite, 1) = Math.Round(Aobj.Extrem2.X / detectprecisionextremite, 1) And Math.Round(Oobj.Y / detectprecisionextremite, 1) = Math.Round(Aobj.Extrem2.Y / detectprecisionextremite, 1) Then deom = True


            If Math.Round(Oobj.X1 / detectprecisionextremite, 1) = Math.Round(Aobj.Extrem1.X / detectprecisionextremite, 1) And Math.Round(Oobj.Y1 / detectprecisionextremite, 1) = Math.Round(Aobj.Extrem1.Y / detectprecisionextremite, 1) Then deom = True


            If Math.Round(Oobj.X1 / detectprecisionextremite, 1) = Math.Round(Aobj.Extrem2.X / detectprecisionextremite, 1) And Math.Round(Oobj.Y1 / detectprecisionextremite, 1) = Math.Round(Aobj.Extrem2.Y / detectprecisionextremite, 1) Then deom = True

        End If


        Return deom

    End Function
    ''' <summary>
    ''' np3 is M projected onto the line. l is converted to degrees and truncated toward zero to a
    ''' multiple of 5, so 37 gives 35 and -37 gives -35. The offset point lies dec away from np3 in
    ''' that direction, and parral_ligne builds the parallel through it.
    ''' </summary>
    Private Function RenvoieParrallele(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal M As PointF, ByVal dec As Single) As CadLine
        Dim l1, l2 As CadLine
        Dim np3 As CadPoint
        Prenvoie(x1, y1, x2, y2, M.X, M.Y, np3)
        Dim norm As Single = Fix(Math.Round(distancepyta(np3.X, np3.Y, M.X, M.Y), 2))
        If norm < 0 Then norm = dec * -1 Else norm = dec
        Dim l As Single = distancerayon(M.X, M.Y, np3.X, np3.Y, 0)
        l = l * degrées
        l = Fix(l / 5)
        l = l * 5
        l = l * radians
        Dim ax, ay As Single
        ax = np3.X + norm * Math.Cos(l)
        ay = np3.Y + norm * Math.Sin(l)
        parral_ligne(x1, y1, x2, y2, ax, ay, l1)

        ' Only the endpoints of l1 are copied into the returned line.
        l2.p1.X = l1.p1.X
        l2.p1.Y = l1.p1.Y
        l2.p2.X = l1.p2.X
        l2.p2.Y = l1.p2.Y
        Return l2

    End Function
    ''' <summary>
    ''' Projects (x3, y3) onto the line. A vertical line gives (x1, y3) and a horizontal one gives
    ''' (x3, y2); only other lines go through the helper functions.
    ''' </summary>
    Private Sub Prenvoie(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal x3 As Single, ByVal y3 As Single, ByRef po As CadPoint)
        Dim pente As Double, pente1 As Double, pente2 As Double, ord As Double, perx As Double, pery As Double
        Dim xint As Double, yint As Double, perun As Double, perdeux As Double, xx As Double, yy As Double
        Dim t As Short


        '*** recherche du cas particulier perpendiculaire ********
        If x1 = x2 Then
            perx = x1
            pery = y3
            t = 1
        End If
        ' When both ends coincide, this branch runs second and wins: (x3, y2).
        If y1 = y2 Then
            perx = x3
            pery = y2
            t = 1
        End If

        '*** recherche du cas general ****************************
        If t = 0 Then

            Dim p1 As CadPoint
            p1.X = x3
            p1.Y = y3

            Dim ll1 As CadLine
            ll1.p1.X = x1
            ll1.p1.Y = y1

            ll1.p2.X = x2
            ll1.p2.Y = y2

            perun = droiteperpen(ll1, p1, 1)
            perdeux = droiteperpen(ll1, p1, 2)

            pente1 = TROUVEAB(x1, y1, x2, y2, 1)
            pente2 = TROUVEAB(x1, y1, x2, y2, 2)

            perx = TROUVECOORXYINTER(perun, perdeux, pente1, pente2, 2)
            pery = TROUVECOORXYINTER(perun, perdeux, pente1, pente2, 1)

        End If
        po.X = perx
        po.Y = pery

    End Sub

    ''' <summary>
    ''' Steps down 0.1 at a time until the profile is touched, then returns that point raised by
    ''' EpaissLimit + 0.1. A hit near 12.0 with EpaissLimit 0.5 returns about 12.6. With no hit
    ''' after 10000 steps, the point returned is 1000 units lower.
    ''' </summary>
    Private Function trouvepointY(ByVal p As PointF, ByVal MProfil As CProfilEntity) As PointF
        Dim t As Integer
        Dim NP As New PointF
        NP.X = p.X
        NP.Y = p.Y
        Do While t < 10000

            If MProfil.Entitys.IsToucheProfilPrecis(New PointF(NP.X, NP.Y)) Then
                NP.Y = NP.Y + EpaissLimit.Value + 0.1
                Return NP
            End If
            t += 1
            NP.Y = NP.Y - 0.1
        Loop
        Return NP
    End Function

    ''' <summary>
    ''' Probes diagonally, 0.05 in X per 0.02 down, stopping on contact or after 10000 steps; it
    ''' returns nothing.
    ''' </summary>
    Private Sub RayonY(ByVal p As PointF)
        Dim t As Integer
        Dim NP As New PointF
        NP.X = p.X
        NP.Y = p.Y
        Do While t < 10000

            If WProfil.Entitys.IsToucheProfilPrecis(New PointF(NP.X, NP.Y)) Then
                Exit Sub

            End If
            t = t + 1
            NP.Y = NP.Y - 0.02
            NP.X = NP.X + 0.05
        Loop

    End Sub


    ''' <summary>
    ''' Each step lowers Y by 0.105 in total and leaves X unchanged. On contact, X moves by
    ''' EpaissLimit + 0.005 and Y by EpaissLimit + 0.1.
    ''' </summary>
    Private Function RayonObliqueY(ByVal p As PointF, ByVal MProfil As CProfilEntity) As PointF
        Dim t As Integer
        Dim NP As New PointF
        NP.X = p.X
        NP.Y = p.Y
        Do While t < 10000

            If MProfil.Entitys.IsToucheProfilPrecis(New PointF(NP.X, NP.Y)) Then
                NP.X = NP.X + EpaissLimit.Value + 0.005
                NP.Y = NP.Y + EpaissLimit.Value + 0.1
                Return NP
            End If
            t += 1
            NP.Y = NP.Y - 0.005
            NP.Y = NP.Y - 0.1
        Loop
        Return NP
    End Function

    ''' <summary>
    ''' Each step lowers Y by a net 0.095. On contact, X moves by EpaissLimit - 0.005 and Y by
    ''' EpaissLimit + 0.1.
    ''' </summary>
    Private Function RayonObliqueY2(ByVal p As PointF, ByVal MProfil As CProfilEntity) As PointF
        Dim t As Integer
        Dim NP As New PointF
        NP.X = p.X
        NP.Y = p.Y
        Do While t < 10000

            If MProfil.Entitys.IsToucheProfilPrecis(New PointF(NP.X, NP.Y)) Then
                NP.X = NP.X + EpaissLimit.Value - 0.005
                NP.Y = NP.Y + EpaissLimit.Value + 0.1
                Return NP
            End If
            t += 1
            NP.Y = NP.Y + 0.005
            NP.Y = NP.Y - 0.1
        Loop
        Return NP
    End Function

    ''' <summary>
    ''' Passes d'ébauche horizontales, de PointStart.Y vers le bas par profpasse : chacune part de
    ''' PointStart.X vers -X et s'arrête au premier contact avec DEC4Profil (ou au bout gauche du
    ''' profil). G-code de tournage (Z = X, X = 2*Y) dans Out_CNC_finition(1).
    ''' </summary>
    Private Sub CalculPassesSimple()
        ' Both profiles are needed, so nothing happens until Load has restored them or
        ' CalculProfils has run.
        If WProfil Is Nothing Or DEC4Profil Is Nothing Then Exit Sub
        videTableauPasse()
        Dim t As Integer
        Dim prof As Single = profpasse.Value
        Dim s As String = ""
        Dim Y As Single = PointStart.Y - prof
        ' The prof > 0 test stops a zero pass depth from looping in place. With PointStart.Y 20,
        ' prof 2 and a DEC4 MinY of 5, the levels are 18, 16 and so on down to 6: seven levels.
        Do While Y > DEC4Profil.Entitys.MinY(0) And t < 10000 And prof > 0
            ' Defaults to the left end of the workpiece. The largest crossing at or left of
            ' PointStart.X wins, which is the first contact when moving in -X.
            Dim x2 As Single = WProfil.Entitys.MinX(0)
            For i As Integer = 0 To DEC4Profil.Entitys.Count - 1
                For Each xc As Single In CoupeHorizontale(DEC4Profil.Entitys(i), Y)
                    If xc <= PointStart.X And xc > x2 Then x2 = xc
                Next
            Next
            ' A level whose contact is exactly at PointStart.X gets no pass. t does not advance,
            ' so the slots stay contiguous.
            If x2 < PointStart.X Then
                TableauPasse(t) = True
                TableauPasseX1(t) = New PointF(PointStart.X, Y)
                TableauPasseX2(t) = New PointF(x2, Y)
                s &= "G0 Z" & Math.Round(PointStart.X, 3) & " X" & Math.Round(Y * 2, 3) & sl
                s &= "G1 Z" & Math.Round(x2, 3) & sl
                ' Retracts by half a pass depth in diameter terms: with Y 18 and prof 2 this gives
                ' X 38.
                s &= "G0 X" & Math.Round((Y + prof / 2) * 2, 3) & sl
                t += 1
            End If
            Y -= prof
        Loop
        ' Returns to the start point only when at least one pass was written.
        If s <> "" Then s &= "G0 Z" & Math.Round(PointStart.X, 3) & " X" & Math.Round(PointStart.Y * 2, 3) & sl
        Out_CNC_finition(1) = s
        ecran.Refresh()
    End Sub

    'abscisses où l'entité coupe l'horizontale Y
    Private Function CoupeHorizontale(ByVal c As CEntity, ByVal Y As Single) As List(Of Single)
        Dim l As New List(Of Single)
        If c.TypeGeo = 1 Then
            If c.Y = c.Y1 Then
                ' A non-coincident horizontal line adds nothing, which also keeps it out of the
                ' division below.
                If c.Y = Y Then l.Add(Math.Max(c.X, c.X1))
            ElseIf (c.Y - Y) * (c.Y1 - Y) <= 0 Then
                l.Add(c.X + (Y - c.Y) * (c.X1 - c.X) / (c.Y1 - c.Y))
            End If
        ElseIf c.TypeGeo = 3 And Math.Abs(Y - c.Y) <= c.RAYON Then
            ' At a tangent, dx is 0 and the same x is tested twice.
            Dim dx As Single = Math.Sqrt(c.RAYON * c.RAYON - (Y - c.Y) * (Y - c.Y))
            For Each x As Single In {c.X - dx, c.X + dx}
                'angle écran (sens GDI+) du point, comparé au balayage de l'arc
                Dim a As Double = (360 - Math.Atan2(Y - c.Y, x - c.X) * 180 / Math.PI) Mod 360
                ' d is the offset from AngelDep in [0, 360), moved to (-360, 0] for a negative
                ' sweep. With AngelDep 30 and AngelEcart 90, a point at 100° gives d = 70 and is
                ' kept; one at 150° gives 120 and is rejected.
                Dim d As Double = ((a - c.AngelDep) Mod 360 + 360) Mod 360
                If c.AngelEcart < 0 Then d = d - 360
                If Math.Abs(d) <= Math.Abs(c.AngelEcart) + 0.01 Or Math.Abs(d) < 0.01 Or Math.Abs(d) > 359.99 Then l.Add(x)
            Next
        End If
        Return l
    End Function

    ''' <summary>
    ''' Clears only indices 0 to 9999, which covers every slot CalculPassesSimple can fill.
    ''' </summary>
    Private Sub videTableauPasse()
        Dim i As Integer
        Do While i < 10000
            TableauPasse(i) = False
            i += 1
        Loop
    End Sub


    Private Sub TimerChangePasse_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerChangePasse.Tick
        Start = True
        If ChangePasse Then
            ' Running on the timer lets several drags or refreshes between ticks collapse into one
            ' recalculation.
            CalculPassesSimple()
            ChangePasse = False
        End If
    End Sub


    Private Sub TimerCalculPasse_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerCalculPasse.Tick
        ' Disabled first, so the timer fires only once.
        TimerCalculPasse.Enabled = False
        CalculPassesSimple()
    End Sub


    Private Sub BtnOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOptions.Click
        ' Load takes the Options strip off the laid-out height; the toggle gives it back.
        If Not Options.Visible Then
            Me.Height += Options.Height + 10
            Options.Visible = True
        Else
            Me.Height -= Options.Height + 10
            Options.Visible = False
        End If
    End Sub

    Private Sub BtnEditionTrajectoire_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnEditionTrajectoire.Click
        Dim EdittrajectoireForm As New EditTrajectoireTurn(Me, 1)
        EdittrajectoireForm.Show()
    End Sub

    Private Sub ButtonRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRefresh.Click
        ' Rebuilds the offset chain now; the passes follow on the next TimerChangePasse tick.
        If Start Then
            CalculProfils()
            ChangePasse = True
        End If
    End Sub


End Class
