''' <summary>
''' A dialog that edits one circular-pocket machining block of a FormDessin and turns its circles
''' into CNC text. The block is addressed by IDbloc: load reads numeric and string slots through
''' FonctionFao and FonctionFaoString, and validation writes them back together with the generated
''' program. ProfilEnt holds the profile entities, which are drawn on ecran and read by the
''' generator. For each circle, the generator builds roughing passes that step down to the final
''' depth, then an optional finishing contour and a final retract. While the form is open it also
''' sets shared values such as faooutil and BlocPocheCirculaire.
''' </summary>
Public Class PochesCirculaires

    Private ForDes As FormDessin
    Private IDbloc As Integer
    Private toolID As Integer
    ''' <summary>
    ''' Replaced by a fresh instance in Poche_Load and in BtnEffacer_Click, so any reference kept
    ''' elsewhere goes stale.
    ''' </summary>
    Friend ProfilEnt As New CProfilEntity
    ''' <summary>
    ''' Stays False until TimerStart first ticks, so TimerAffecte does not repaint before then.
    ''' </summary>
    Friend STARTFORM As Boolean = False
    ''' <summary>
    ''' Only slot 5 is filled in the code shown, from string slot 4 in ChargeOldProfil; the button
    ''' handlers open an editor only for a slot that is not empty.
    ''' </summary>
    Friend Out_CNC_finition(5) As String

    Sub New(ByVal FormDess As FormDessin, ByVal IDaction As Integer)
        ForDes = FormDess
        IDbloc = IDaction
        ' Cet appel est requis par le concepteur.
        InitializeComponent()

    End Sub

    Private Sub btnchoixliste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnchoixliste.Click
        ' This form is disabled while the tool list is open; a chosen tool reaches this form
        ' through changetool.
        Dim Lis As New Liste_outils(Me, ForDes, False)
        Me.Enabled = False
        Lis.Show()
    End Sub

    Private Sub Poche_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Clears the value 81 that Poche_Load set while this dialog was open.
        faooutil = 0
    End Sub

    Private Sub Poche_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        indexfao = 0
        ' Numeric slot 20 holds the block's tool ID, and 0 means no tool yet, so tool info is
        ' loaded only for a non-zero ID.
        toolID = ForDes.FonctionFao(IDbloc, 20)
        If toolID <> 0 Then
            Infosoutil1.chargeinfos(toolID, ForDes)
        End If
        ProfilEnt = New CProfilEntity

        LabelDescription.Text = NameFromAction(ForDes.FonctionFao(IDbloc, 1))
        Me.Text = LabelDescription.Text
        BlocPocheCirculaire = Me
        outil = 0
        clickoutil = 0
        ' Shared state set for the lifetime of this dialog; BlocPocheCirculaire lets other code
        ' reach this form.
        faooutil = 81

        ' Slot 10 can hold a value the combo cannot accept, for example on a new block; the
        ' exception is swallowed and the combo keeps its designer selection.
        Try
            'valeur par défault
            ComboTypeDeDescente.SelectedIndex = ForDes.FonctionFao(IDbloc, 10) '0 descente droite
        Catch ex As Exception

        End Try


        ' An empty string slot 0 means the block has no saved profile, so the controls keep their
        ' defaults.
        If ForDes.FonctionFaoString(IDbloc, 0) <> "" Then
            ChargeOldProfil()
        End If
        ' The Options strip is taken off the laid-out height; BtnOptions_Click gives it back.
        Me.Height -= Options.Height + 4
    End Sub

    Sub ChargeOldProfil()
        ' Rebuilds the entities from the text that EnregistreDataBloc stored with ConcatToString;
        ' centring runs only when at least one entity came back.
        ProfilEnt.StringToObjet(ForDes.FonctionFaoString(IDbloc, 0))
        If ProfilEnt.Entitys.Count > 0 Then
            CentreDessin()
        End If
        depprof.Value = ForDes.FonctionFao(IDbloc, 2)
        finprof.Value = ForDes.FonctionFao(IDbloc, 3)
        Profpasses.Value = ForDes.FonctionFao(IDbloc, 4)
        EpaisseurSemiFinition.Value = ForDes.FonctionFao(IDbloc, 5)
        PasseFinale.Checked = ForDes.FonctionFao(IDbloc, 11)
        PassesEbauches.Checked = ForDes.FonctionFao(IDbloc, 12)


        Out_CNC_finition(5) = ForDes.FonctionFaoString(IDbloc, 4)
    End Sub

    Sub EnregistreDataBloc()
        ' Uses the same slot layout as ChargeOldProfil and Poche_Load. String slot 0 holds the
        ' profile, string slot 2 the generated program, numeric slots 2–5 the depths, step and
        ' allowance, 10–12 the descent type and pass switches, and 20 the tool.
        ForDes.FonctionFaoString(IDbloc, 0) = ProfilEnt.ConcatToString

        ForDes.FonctionFaoString(IDbloc, 2) = GenereAllPasseForTrajectoire()

        ForDes.FonctionFao(IDbloc, 2) = depprof.Value
        ForDes.FonctionFao(IDbloc, 3) = finprof.Value
        ForDes.FonctionFao(IDbloc, 4) = Profpasses.Value
        ForDes.FonctionFao(IDbloc, 5) = EpaisseurSemiFinition.Value
        ForDes.FonctionFao(IDbloc, 10) = ComboTypeDeDescente.SelectedIndex
        ForDes.FonctionFao(IDbloc, 11) = PasseFinale.Checked
        ForDes.FonctionFao(IDbloc, 12) = PassesEbauches.Checked

        ForDes.FonctionFao(IDbloc, 20) = toolID
    End Sub

    Private Function PremiereLigne(ByVal s As String) As String
        Dim i As Integer = 1
        ' Returns the trimmed text before the first CR or LF, and returns "error" once the index
        ' reaches the string length without meeting one.
        Dim maxlength As Integer = s.Length
        Dim rep As String = ""
        While i
            If Mid(s, i, 1) <> vbCr And Mid(s, i, 1) <> vbLf Then
                rep = rep & Mid(s, i, 1)
            Else
                Return Trim(rep)
            End If
            i += 1
            If i >= maxlength Then Return "error"
        End While
        Return Trim(rep)
    End Function

    Private Sub BtnValide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnValide.Click

        ' Saving runs before Close, and FormClosed then resets faooutil.
        EnregistreDataBloc()
        Me.Close()
    End Sub

    Sub changetool(ByVal tid As Integer)
        toolID = tid
        Infosoutil1.chargeinfos(toolID, ForDes)
    End Sub

    Private Sub ecran_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ecran.Paint
        ProfilEnt.Paint(e.Graphics, Color.Green)
    End Sub

    Sub CentreDessin()
        ProfilEnt.CentreDessin(Me.ecran)

        LabelMessage.Visible = False
        ecran.Refresh()
    End Sub

    ''' <summary>
    ''' One-shot timer: it disables itself after its first tick, whether or not it repainted.
    ''' </summary>
    Private Sub TimerAffecte_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerAffecte.Tick
        If STARTFORM = True Then
            ecran.Refresh()
        End If
        TimerAffecte.Enabled = False
    End Sub

    Private Sub RecalculAll_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RecalculAll.Tick
        RecalculAll.Enabled = False
    End Sub

    ''' <summary>
    ''' One-shot timer that unlocks the repaint in TimerAffecte_Tick.
    ''' </summary>
    Private Sub TimerStart_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerStart.Tick
        STARTFORM = True
        TimerStart.Enabled = False
    End Sub

    ''' <summary>
    ''' Same pattern as the four handlers below: each opens EditTrajectoirePoche on its own
    ''' Out_CNC_finition slot, only when that slot holds text, and shows a generic message on any
    ''' exception.
    ''' </summary>
    Private Sub BtnFinition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If Out_CNC_finition(5) <> "" Then
                Dim trajectoire As New EditTrajectoirePoche(Me, 5)
                trajectoire.Show()
            End If
        Catch oerr As Exception
            MsgBox("Erreur")
        End Try
    End Sub

    Private Sub BtnSemiFinition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If Out_CNC_finition(4) <> "" Then
                Dim trajectoire As New EditTrajectoirePoche(Me, 4)
                trajectoire.Show()
            End If
        Catch oerr As Exception
            MsgBox("Erreur")
        End Try
    End Sub

    Private Sub BtnApproche_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If Out_CNC_finition(3) <> "" Then
                Dim trajectoire As New EditTrajectoirePoche(Me, 3)
                trajectoire.Show()
            End If
        Catch oerr As Exception
            MsgBox("Erreur")
        End Try
    End Sub

    Private Sub BtnIntermediaire_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If Out_CNC_finition(2) <> "" Then
                Dim trajectoire As New EditTrajectoirePoche(Me, 2)
                trajectoire.Show()
            End If
        Catch oerr As Exception
            MsgBox("Erreur")
        End Try
    End Sub

    Private Sub BtnEvidement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If Out_CNC_finition(1) <> "" Then
                Dim trajectoire As New EditTrajectoirePoche(Me, 1)
                trajectoire.Show()
            End If
        Catch oerr As Exception
            MsgBox("Erreur")
        End Try
    End Sub

    ''' <summary>
    ''' Only entities with TypeGeo 2 produce output, concatenated in list order; with no such entity
    ''' the result is an empty string.
    ''' </summary>
    Private Function GenereAllPasseForTrajectoire() As String
        Dim str As String = ""
        For i As Integer = 0 To ProfilEnt.Entitys.Count - 1
            Dim E As CEntity = ProfilEnt.Entitys(i)
            If E.TypeGeo = 2 Then 'cercle
                str &= GenereAllPasseForTrajectoire(i)
            End If
        Next
        Return str
    End Function

    Private Function GenereAllPasseForTrajectoire(ByVal ID As Integer) As String
        Dim OutputCNC As String = ""
        Dim E As CEntity = ProfilEnt.Entitys(ID)
        Dim dep As Single = depprof.Value
        Dim fin As Single = finprof.Value
        ' The first roughing depth is one step below the start depth and is clamped to the final
        ' depth. Example: dep 0, fin -5, step 2 gives passes at -2, -4 and -5.
        Dim spasse As Single = depprof.Value
        Dim pp As Single = fin

        'pseudo code sur la trajectoire
        'descente de Z au depart
        'deplacement rapide X,Y Z centre
        'descente helicoidale
        'prise de passe circulaire a chaque pas
        'passe de finition

        spasse -= Profpasses.Value
        ' Holds the previous depth, so each helical descent runs from the last pass level down to
        ' the new one.
        Dim lastpasse As Single = dep
        If spasse < pp Then spasse = pp

        If PassesEbauches.Checked = True Then
            Do While spasse >= pp

                'descente de Z
                OutputCNC &= "G0 G40 Z" & System.Math.Round(dep, 2) & sl

                OutputCNC &= "G0 X" & System.Math.Round(E.X, 2) & " Y" & System.Math.Round(E.Y, 2) & sl

                If ComboTypeDeDescente.SelectedIndex = 0 Then
                    OutputCNC &= "G1 Z" & System.Math.Round(spasse, 2) & sl
                Else
                    OutputCNC &= "(Descente elicoidale)" & sl
                    'descente en helicoidale
                    OutputCNC &= Genere_Descente_Elicoidale(New PointF(E.X, E.Y), lastpasse, ForDes.MagOutils(toolID, 2), spasse)
                End If


                OutputCNC &= "(Prise de passes)" & sl

                'prise de passe avec cycle escargot rep
                OutputCNC &= genere_escargot(New PointF(E.X, E.Y), ForDes.MagOutils(toolID, 2), E.RAYON, EpaisseurSemiFinition.Value) 'prise de passe et mise a cote a chaque passes

                ' With a positive step the depth ends clamped at pp, and the loop exits here.
                ' spasse then equals the final depth for the finishing plunge below.
                If spasse = pp Then Exit Do


                lastpasse = spasse
                spasse -= Profpasses.Value
                If spasse < pp Then spasse = pp


            Loop
        Else
            ' With roughing off, the finishing pass still needs the start-height move to the
            ' centre, and spasse is set to the final depth.
            If PasseFinale.Checked = True Then
                spasse = finprof.Value
                'descente de Z
                OutputCNC &= "G0 G40 Z" & System.Math.Round(dep, 2) & sl

                OutputCNC &= "G0 X" & System.Math.Round(E.X, 2) & " Y" & System.Math.Round(E.Y, 2) & sl


            End If
        End If

        ' With both switches off, the only line produced is the retract to the start height.
        If PasseFinale.Checked = True Then
            OutputCNC &= "G1 Z" & System.Math.Round(spasse, 2) & sl

            'genere la passe de finition
            OutputCNC &= GenerePasseFinale(New PointF(E.X, E.Y), E.RAYON) & sl
        End If

        'remonte a Z debut
        OutputCNC &= "G0 Z" & System.Math.Round(dep, 2) & sl

        Return OutputCNC

    End Function


    Private Function GenerePasseFinale(ByVal pcentre As PointF, ByVal ry As Single) As String
        Dim OutputCNC As String = "(Passe de finition)" & sl
        ' Counter-clockwise arcs with G41: a half-radius arc takes the tool from the centre to the
        ' rim, four quarter arcs of radius ry go round the circle, and another half-radius arc
        ' returns to the centre, where G40 cancels the compensation. Example: centre (10,0), ry 5
        ' goes to (15,0) R2.5, then (10,5), (5,0), (10,-5), (15,0) R5, then back to (10,0) R2.5.
        OutputCNC &= "G3 G41 X" & System.Math.Round(pcentre.X + ry, 3) & "  Y" & System.Math.Round(pcentre.Y, 3) & " R" & ry / 2 & sl
        OutputCNC &= "G3 G41 X" & System.Math.Round(pcentre.X, 3) & "  Y" & System.Math.Round(pcentre.Y + ry, 3) & " R" & ry & sl
        OutputCNC &= "G3 G41 X" & System.Math.Round(pcentre.X - ry, 3) & "  Y" & System.Math.Round(pcentre.Y, 3) & " R" & ry & sl
        OutputCNC &= "G3 G41 X" & System.Math.Round(pcentre.X, 3) & "  Y" & System.Math.Round(pcentre.Y - ry, 3) & " R" & ry & sl
        OutputCNC &= "G3 G41 X" & System.Math.Round(pcentre.X + ry, 3) & "  Y" & System.Math.Round(pcentre.Y, 3) & " R" & ry & sl
        OutputCNC &= "G3 G41 X" & System.Math.Round(pcentre.X, 3) & "  Y" & System.Math.Round(pcentre.Y, 3) & " R" & ry / 2 & sl
        OutputCNC &= "G1 G40 X" & System.Math.Round(pcentre.X, 3) & "  Y" & System.Math.Round(pcentre.Y, 3) & sl
        Return OutputCNC
    End Function

    Private Sub BtnOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOptions.Click
        ' Poche_Load removed this same height, so each toggle adds or removes exactly the Options
        ' strip plus 4 pixels.
        If Not Options.Visible Then
            Me.Height += Options.Height + 4
            Options.Visible = True
        Else
            Me.Height -= Options.Height + 4
            Options.Visible = False
        End If

    End Sub

    Private Sub BtnEffacer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnEffacer.Click
        ' Only the drawing is cleared. The saved block changes only when BtnValide writes this
        ' empty profile back.
        ProfilEnt = New CProfilEntity
        ecran.Refresh()

    End Sub
End Class
