''' <summary>
''' Builds the tool path for one operation block of a FormDessin. A saved profile is loaded into the
''' tableaudessin entity table. From the start point a small probe follows the walls, and walls it
''' touches are copied or offset into tableaudessin_calcul in the order it meets them. Each contour
''' becomes G-code text in ProfilCNC and is added to tableaudessin, so the next pass follows it and
''' ends one offset further in. Passes stop once the farthest wall seen from the start point is
''' within 2.5 times RayonFraise; a lone code-2 profile goes to genere_escargot instead.
''' </summary>
Public Class PocheQuelconque

    ''' <summary>
    ''' Index of the chosen tool in ForDes.MagOutils. 0 means none: afficheetape then hides
    ''' PanelProfil, and calculs_Go builds no passes.
    ''' </summary>
    Dim toolID As Integer
    ''' <summary>
    ''' Entity tables addressed as (field, slot). Field 1 is the type code: most scans stop at the
    ''' first slot whose code is 0, and 255 marks a freed slot that both enregistre_ routines reuse.
    ''' Fields 3 to 8 hold geometry (line ends in 3-6; centre, radius, start angle and sweep in
    ''' degrees for arcs). Field 15 marks a wall already handled by a pass, 19 is passed through to
    ''' dessine, and 20 holds the source id checked by dejaselect. The second table holds the
    ''' contour of the pass being built.
    ''' </summary>
    Friend tableaudessin(20, 10000), tableaudessin_calcul(20, 1000) As Single
    ''' <summary>
    ''' Screen offset handed to every dessine call; both Load and zoom_etendu set it.
    ''' </summary>
    Dim origine As PointF

    ''' <summary>
    ''' Probe positions recorded by the wall follower; EvolTrajectoire is the next free index.
    ''' calculparcours2 resets the count and stores PtDepart at index 0, the point that ecran_Paint
    ''' circles.
    ''' </summary>
    Friend tableau_trajectoire(100000) As PointF
    Friend EvolTrajectoire As Integer

    ''' <summary>
    ''' Display scale; model lengths are multiplied by it before each dessine call. zoom_etendu
    ''' replaces the 0.5 start value with 80 % of the fit-to-box scale.
    ''' </summary>
    Dim zoom As Double = 0.5
    Dim ForDes As FormDessin
    Dim IDbloc As Integer

    ''' <summary>
    ''' Start of every pass, read from and saved to block string slot 4 as "X|Y"; also the point the
    ''' roughing stop test measures from and the base of the entry line in trouvePointDepProfil.
    ''' </summary>
    Friend PtDepart As PointF
    ''' <summary>
    ''' Current centre of the probe: calculparcours2 resets it to PtDepart, avancego moves it to the
    ''' first wall and avancego2 steps it along the walls.
    ''' </summary>
    Friend PtUsinage As PointF
    ''' <summary>
    ''' Where wall following began in this pass; getting back within one step of it ends the pass.
    ''' </summary>
    Friend PtBoucle As PointF

    ''' <summary>
    ''' Steps taken by avancego2 in the current pass; closing the loop is refused until it exceeds
    ''' 5, so the probe cannot stop right where it started.
    ''' </summary>
    Friend calcul As Integer
    ''' <summary>
    ''' Back-off distance applied by avancego after a collision; calculparcours2 sets it to 0.5 at
    ''' each pass.
    ''' </summary>
    Friend surepaisseur As Single
    Friend nbpasse As Integer
    ''' <summary>
    ''' Current heading in degrees; avancego2 starts each scan 110 degrees above it and stores the
    ''' chosen direction back here.
    ''' </summary>
    Friend GlobalAngle As Single
    ''' <summary>
    ''' Step length of the wall follower, set to 2 at each pass. trouvecollision2 puts its probe
    ''' base this far ahead, and avancego2 uses it as the loop-closing distance.
    ''' </summary>
    Friend PasCalcul As Single
    ''' <summary>
    ''' Probe size, set to 1 at each pass; trouve_full_collide_90 looks for walls 1.2 times this far
    ''' beside the probe base.
    ''' </summary>
    Friend rayon As Single

    Dim ptsmini As PointF
    ''' <summary>
    ''' Largest first-hit distance found by the rays of trouve_distance_max; 0 means none found yet.
    ''' </summary>
    Dim ptsrayon As Single

    Dim rectangle_evidement(20) As RectangleF
    Dim rectcount(20) As Integer

    ''' <summary>
    ''' Longest distance walked by any lance_rayon call, with its angle in radians in anglerayon.
    ''' </summary>
    Dim longrayon As Single
    Dim anglerayon As Single

    Dim var_point As Short
    Dim P2_rectangle As PointF

    Dim rayon_max As Single = 5
    ''' <summary>
    ''' Tool value read in calculs_Go. Roughing passes offset by it, roughing stops when the
    ''' farthest wall is within 2.5 times it, and ValidEntite refuses to offset lines shorter than
    ''' it or arcs with a smaller radius.
    ''' </summary>
    Dim RayonFraise As Single = 5
    ''' <summary>
    ''' Slots in tableaudessin_calcul of the first, previous and latest entries of the pass.
    ''' enregistre_type_calcul updates them; decale_entité uses the last two to join consecutive
    ''' lines, and calculparcours2 uses the first and latest to close the contour.
    ''' </summary>
    Dim First_entite As Integer
    Dim Boucle_entite As Integer
    Dim actual_entite As Integer
    Dim last_entite As Integer

    ''' <summary>
    ''' valP(0) keeps the circular profile radius, stored into block number slot 9.
    ''' </summary>
    Friend valP(10) As Single

    ''' <summary>
    ''' Distance at which avancego starts its search. calculs_Go does not reset it, so each call
    ''' starts from the value the previous call left.
    ''' </summary>
    Dim nouveaudep As Single
    ''' <summary>
    ''' Final G-code text. Empty means nothing is computed yet: the Validate button then computes
    ''' before saving, and the Edit button does nothing.
    ''' </summary>
    Friend Out_CNC_trajectoire As String
    Friend NomOperation As String
    Friend TypeOperation As String
    Dim PointPocheCentre As PointF

    ''' <summary>
    ''' Set when transforme_en_passe hands a rectangular contour to GénèrePasseCarré; it ends the
    ''' roughing loop in calculs_Go.
    ''' </summary>
    Dim SortieProfil As Boolean
    ''' <summary>
    ''' One block of G-code text per contour, ProfilNb being the next free index. calculs_Go joins
    ''' the entries from index 100 down to 0, so the contour produced last comes first in the
    ''' output.
    ''' </summary>
    Dim ProfilCNC(100) As String
    Dim ProfilNb As Integer

    ''' <summary>
    ''' Offset distance applied by decale_entité; avancego also uses it to set nouveaudep.
    ''' </summary>
    Dim decal As Single

    ''' <summary>
    ''' Pass mode read by trouve_full_collide_90, decale_entité and the G-code writers. 1 copies
    ''' touched walls unchanged and ends with a G1 G40 back to PtDepart; 2 offsets by decal and
    ''' drops arcs whose new radius is below RayonFraise; 0 is the roughing mode. Modes 1 and 2 add
    ''' G41 on the entry move.
    ''' </summary>
    Dim ModeProfilFinit As Integer
    ''' <summary>
    ''' Roughing passes done in the current calculation; the first one gets 1 extra unit of offset,
    ''' and the rectangle shortcut in transforme_en_passe needs this above 0.
    ''' </summary>
    Dim deccount As Integer
    ''' <summary>
    ''' Set to 1 at the very end of Load, so the recalculation warnings in changetool and
    ''' surepp_ValueChanged stay silent while Load fills the controls.
    ''' </summary>
    Dim chargeforms As Short
    Dim ETAPE As Short

    ''' <summary>
    ''' Keeps the drawing form and the block index that key every FonctionFao and FonctionFaoString
    ''' access; Load relies on both.
    ''' </summary>
    Public Sub New(ByVal FormDess As FormDessin, ByVal IDaction As Integer)
        ForDes = FormDess
        IDbloc = IDaction
        InitializeComponent()
    End Sub


    ''' <summary>
    ''' The warning appears only after Load has finished and only when a different tool replaces a
    ''' non-zero one. Out_CNC_trajectoire is left as it is.
    ''' </summary>
    Sub changetool(ByVal tid As Integer)
        If toolID <> tid And toolID <> 0 And chargeforms = 1 Then
            ListValid.Text = "Changer le rayon de l'outil nécessite un re-calcul de la trajectoire !"
        End If
        toolID = tid
        Infosoutil1.chargeinfos(toolID, ForDes)
        afficheetape()

    End Sub

    ''' <summary>
    ''' Draws tableaudessin in two sweeps so that the code-4 lines from trouve_boite_englobante are
    ''' painted first and lie under the profile. Lines, code-5 entries and circles have all six
    ''' geometry values scaled by zoom; arcs scale only centre and radius, because fields 6 to 8 are
    ''' angles. Drawing errors go to the title bar instead of stopping the paint.
    ''' </summary>
    Private Sub DESSINEtype(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim i As Short
        Try
            i = 0
            Do While tableaudessin(1, i) <> 0
                Select Case tableaudessin(1, i)
                    Case 4
                        dessine(e, tableaudessin(3, i) * zoom, tableaudessin(4, i) * zoom, tableaudessin(5, i) * zoom, tableaudessin(6, i) * zoom, tableaudessin(7, i) * zoom, tableaudessin(8, i) * zoom, 1, tableaudessin(19, i), origine.X, origine.Y, "", 0)
                End Select
                i = i + 1
            Loop


            i = 0
            Do While tableaudessin(1, i) <> 0
                Select Case tableaudessin(1, i)
                    Case LIGNE, 5
                        dessine(e, tableaudessin(3, i) * zoom, tableaudessin(4, i) * zoom, tableaudessin(5, i) * zoom, tableaudessin(6, i) * zoom, tableaudessin(7, i) * zoom, tableaudessin(8, i) * zoom, 1, tableaudessin(19, i), origine.X, origine.Y, "", 0)
                    Case CERCLE
                        dessine(e, tableaudessin(3, i) * zoom, tableaudessin(4, i) * zoom, tableaudessin(5, i) * zoom, tableaudessin(6, i) * zoom, tableaudessin(7, i) * zoom, tableaudessin(8, i) * zoom, 2, tableaudessin(19, i), origine.X, origine.Y, "", 0)
                    Case ARC
                        dessine(e, tableaudessin(3, i) * zoom, tableaudessin(4, i) * zoom, tableaudessin(5, i) * zoom, tableaudessin(6, i), tableaudessin(7, i), tableaudessin(8, i), ARC, tableaudessin(19, i), origine.X, origine.Y, "", 0)
                End Select
                i = i + 1
            Loop

        Catch ex As Exception
            Me.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Same drawing as DESSINEtype for the contour under construction; code-4 and code-5 entries
    ''' are not drawn from this table.
    ''' </summary>
    Private Sub DESSINEtype_calcul(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim i As Short
        Try

        i = 0
            Do While tableaudessin_calcul(1, i) <> 0
                Select Case tableaudessin_calcul(1, i)
                    Case LIGNE
                        dessine(e, tableaudessin_calcul(3, i) * zoom, tableaudessin_calcul(4, i) * zoom, tableaudessin_calcul(5, i) * zoom, tableaudessin_calcul(6, i) * zoom, tableaudessin_calcul(7, i) * zoom, tableaudessin_calcul(8, i) * zoom, 1, tableaudessin_calcul(19, i), origine.X, origine.Y, "", 0)
                    Case CERCLE
                        dessine(e, tableaudessin_calcul(3, i) * zoom, tableaudessin_calcul(4, i) * zoom, tableaudessin_calcul(5, i) * zoom, tableaudessin_calcul(6, i) * zoom, tableaudessin_calcul(7, i) * zoom, tableaudessin_calcul(8, i) * zoom, 2, tableaudessin_calcul(19, i), origine.X, origine.Y, "", 0)
                    Case ARC
                        dessine(e, tableaudessin_calcul(3, i) * zoom, tableaudessin_calcul(4, i) * zoom, tableaudessin_calcul(5, i) * zoom, tableaudessin_calcul(6, i), tableaudessin_calcul(7, i), tableaudessin_calcul(8, i), ARC, tableaudessin_calcul(19, i), origine.X, origine.Y, "", 0)
                End Select
                i = i + 1
            Loop

        Catch ex As Exception
            Me.Text = ex.Message
        End Try
    End Sub


    ''' <summary>
    ''' Paint order: drawing, contour in progress, a start-point circle of fixed radius 5 not scaled
    ''' by zoom, then a probe-sized circle. The local i is never assigned, so that circle sits at
    ''' tableau_trajectoire(0), the start of the latest pass.
    ''' </summary>
    Private Sub ecran_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ecran.Paint
        Dim i As Integer
        DESSINEtype(e)
        DESSINEtype_calcul(e)
        dessine(e, PtDepart.X * zoom, PtDepart.Y * zoom, 5, 0 * zoom, 0 * zoom, 0 * zoom, 2, 18, origine.X, origine.Y, "", 0)
        dessine(e, tableau_trajectoire(i).X * zoom, tableau_trajectoire(i).Y * zoom, rayon * zoom, 0, 0, 0, 2, 20, origine.X, origine.Y, "", 0)

    End Sub

    ''' <summary>
    ''' Marker at the model origin: three close concentric circles and short spokes, all with fixed
    ''' sizes that are not multiplied by zoom.
    ''' </summary>
    Private Sub DESSINEorigine(ByVal e As System.Windows.Forms.PaintEventArgs)

        dessine(e, 0, 0, 10, 0, 0, 0, 2, 4, origine.X, origine.Y, "", 0)
        dessine(e, 0, 0, 9.5, 0, 0, 0, 2, 4, origine.X, origine.Y, "", 0)
        dessine(e, 0, 0, 9.3, 0, 0, 0, 2, 4, origine.X, origine.Y, "", 0)

        dessine(e, 0, 0, 0, 9, 0, 0, 1, 4, origine.X, origine.Y, "", 0)
        dessine(e, 0, 0, 0, -9, 0, 0, 1, 4, origine.X, origine.Y, "", 0)

        dessine(e, 0, 0, 9, 0, 0, 0, 1, 4, origine.X, origine.Y, "", 0)
        dessine(e, 0, 0, -9, 0, 0, 0, 1, 4, origine.X, origine.Y, "", 0)

        dessine(e, 0, 0, 7.07, 7.07, 0, 0, 1, 4, origine.X, origine.Y, "", 0)
        dessine(e, 0, 0, 9.23, 3.82, 0, 0, 1, 4, origine.X, origine.Y, "", 0)

        dessine(e, 0, 0, 3.82, 9.23, 0, 0, 1, 6, origine.X, origine.Y, "", 0)
        dessine(e, 0, 0, 9.8, 1.95, 0, 0, 1, 6.0!, origine.X, origine.Y, "", 0)

        dessine(e, 0, 0, 1.95, 9.8, 0, 0, 1, 6.0!, origine.X, origine.Y, "", 0)
        dessine(e, 0, 0, 8.31, 5.55, 0, 0, 1, 6.0!, origine.X, origine.Y, "", 0)

        dessine(e, 0, 0, 5.55, 8.31, 0, 0, 1, 6.0!, origine.X, origine.Y, "", 0)

        dessine(e, 0, 0, -7.07, -7.07, 0, 0, 1, 4.0!, origine.X, origine.Y, "", 0)
        dessine(e, 0, 0, -9.23, -3.82, 0, 0, 1, 4.0!, origine.X, origine.Y, "", 0)

        dessine(e, 0, 0, -3.82, -9.23, 0, 0, 1, 6.0!, origine.X, origine.Y, "", 0)
        dessine(e, 0, 0, -9.8, -1.95, 0, 0, 1, 6.0!, origine.X, origine.Y, "", 0)

        dessine(e, 0, 0, -1.95, -9.8, 0, 0, 1, 6.0!, origine.X, origine.Y, "", 0)
        dessine(e, 0, 0, -8.31, -5.55, 0, 0, 1, 6.0!, origine.X, origine.Y, "", 0)

        dessine(e, 0, 0, -5.55, -8.31, 0, 0, 1, 6.0!, origine.X, origine.Y, "", 0)
    End Sub

    ''' <summary>
    ''' Undoes the faooutil value set by Load and asks the parent form to refresh its list of
    ''' actions.
    ''' </summary>
    Private Sub PocheQuelconque_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        faooutil = 0
        ForDes.afficheActions()
    End Sub

    ''' <summary>
    ''' Reads the block in fixed slots, the same ones EnregistreDataBloc writes: numbers 20 tool, 10
    ''' descent index, 2 start depth, 3 end depth, 4 pass count, 5 allowance; strings 0 path, 1
    ''' name, 3 profile, 4 start point. Each control value sits in its own Try, so one failing read
    ''' or assignment falls back to a default instead of stopping the load.
    ''' </summary>
    Private Sub PocheQuelconque_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        toolID = ForDes.FonctionFao(IDbloc, 20)
        changetool(toolID)
        Infosoutil1.chargeinfos(toolID, ForDes)
        Out_CNC_trajectoire = ForDes.FonctionFaoString(IDbloc, 0)
        NomOperation = ForDes.FonctionFaoString(IDbloc, 1)

        ' Rebuilds tableaudessin from the saved profile text and fits the view to it, then
        ' restores the start point.
        ConcatStringToProfil(ForDes.FonctionFaoString(IDbloc, 3))
        ConcatStringToDepart(ForDes.FonctionFaoString(IDbloc, 4))
        Try
            ComboTypeDeDescente.SelectedIndex = ForDes.FonctionFao(IDbloc, 10)
        Catch ex As Exception
            ComboTypeDeDescente.SelectedIndex = 0
        End Try
        Try
            depprof.Value = ForDes.FonctionFao(IDbloc, 2)
        Catch ex As Exception
            depprof.Value = 1
        End Try

        Try
            finprof.Value = ForDes.FonctionFao(IDbloc, 3)
        Catch ex As Exception
            finprof.Value = -10
        End Try
        Try
            NombrePasse.Value = ForDes.FonctionFao(IDbloc, 4)
        Catch ex As Exception
            NombrePasse.Value = 1
        End Try
        Try
            surepp.Value = ForDes.FonctionFao(IDbloc, 5)
        Catch ex As Exception
            surepp.Value = 0
        End Try
        ' An empty saved path is treated as a new block, so the depths are forced to 3 and -10;
        ' each change goes through calculNBpasse via the ValueChanged handlers.
        If Out_CNC_trajectoire = "" Then
            depprof.Value = 3
            finprof.Value = -10
        End If
        Try
        If ForDes.FonctionFaoString(IDbloc, 1) <> "" Then
                LabelDescription.Text = ForDes.FonctionFaoString(IDbloc, 1)
        End If
        Catch ex As Exception
        End Try
        afficheetape()

        ' Origin 10 units in from the left and bottom edges of ecran.
        origine.X = 10
        origine.Y = ecran.Height - 10
        ' Values declared outside this class are set here; chargeforms comes last so the change
        ' warnings start only now.
        PqProfil = Me
        outil = 0
        clickoutil = 0
        faooutil = 50
        chargeforms = 1
    End Sub

    ''' <summary>
    ''' Pass count is the depth span divided by the depth per pass, rounded. Example: start 3, end
    ''' -10, depth 2 gives 13 / 2 = 6.5, and Math.Round's default to-even rounding gives 6. A zero
    ''' depth or a value the control rejects lands in the Catch, which sets 1.
    ''' </summary>
    Private Sub calculNBpasse()
        Try
        NombrePasse.Value = Fix(Math.Round((depprof.Value - finprof.Value) / Profpasses.Value))
        Catch ex As Exception
            NombrePasse.Value = 1
        End Try
    End Sub

    ''' <summary>
    ''' Depth per pass is the span divided by the pass count, to 3 decimals: 13 / 6 gives 2.167. A
    ''' zero count or a rejected value leaves the field unchanged.
    ''' </summary>
    Private Sub calculProfpasse()
        Try
            Profpasses.Value = Math.Round((depprof.Value - finprof.Value) / NombrePasse.Value, 3)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Instruction text and panel visibility depend only on whether a tool is chosen.
    ''' </summary>
    Private Sub afficheetape()
        If toolID = 0 Then
            instruction.Text = "Sélectionner un outil (en cliquant sur liste d'outil)"
            PanelProfil.Visible = False
        Else
            PanelProfil.Visible = True
            instruction.Text = "Sélectionner un point à l'intérieur d'une poche du dessin"
        End If
    End Sub

    ''' <summary>
    ''' Zeroes only the type code, up to the first empty slot. Since scans stop at code 0 this
    ''' empties the table, while the other fields keep old values until enregistre_type overwrites
    ''' them. Freed 255 slots become 0 too.
    ''' </summary>
    Friend Sub supprimtableau()
        Dim i As Short
        Do While tableaudessin(1, i) <> 0
            tableaudessin(1, i) = 0
            i += 1
        Loop
    End Sub

    ''' <summary>
    ''' Stores one entity in tableaudessin and repaints. A non -1 id already held by a live entry is
    ''' ignored, so a profile record cannot be stored twice; id -1 skips that test. The entry goes
    ''' into the last 255 slot found, or else into the first empty slot: with codes [x, 255, y, 255,
    ''' 0] it lands in slot 3. A code matching no Case writes nothing.
    ''' </summary>
    Sub enregistre_type(ByRef t As Short, ByVal val() As Single, ByVal id As Integer, Optional ByVal typ As Integer = 17)
        Dim ind, i2 As Short
        ind = 0
        i2 = -1
        If id <> -1 Then
            If dejaselect(id) = True Then Exit Sub
        End If


        Do While tableaudessin(1, ind) <> 0
            If tableaudessin(1, ind) = 255 Then
                i2 = ind
            End If
            ind += 1
        Loop
        If i2 <> -1 Then
            ind = i2
        End If

        Select Case t
            Case LIGNE
                tableaudessin(1, ind) = LIGNE
                tableaudessin(2, ind) = 0
                tableaudessin(3, ind) = val(3)
                tableaudessin(4, ind) = val(4)

                tableaudessin(5, ind) = val(5)
                tableaudessin(6, ind) = val(6)
                ' Fields 7 and 8 are not written for lines, so a reused slot keeps its previous
                ' values there.
                tableaudessin(10, ind) = 0
                tableaudessin(19, ind) = typ

                tableaudessin(20, ind) = id


            Case 5
                tableaudessin(1, ind) = 5
                tableaudessin(2, ind) = 0
                tableaudessin(3, ind) = val(3)
                tableaudessin(4, ind) = val(4)

                tableaudessin(5, ind) = val(5)
                tableaudessin(6, ind) = val(6)
                tableaudessin(10, ind) = 0
                tableaudessin(19, ind) = typ

                tableaudessin(20, ind) = id

            Case CERCLE
                tableaudessin(1, ind) = CERCLE
                tableaudessin(2, ind) = 0
                tableaudessin(3, ind) = val(3)
                tableaudessin(4, ind) = val(4)

                tableaudessin(5, ind) = val(5)
                tableaudessin(6, ind) = val(6)
                tableaudessin(7, ind) = val(7)
                tableaudessin(8, ind) = val(8)

                tableaudessin(10, ind) = 0
                tableaudessin(19, ind) = typ
                tableaudessin(20, ind) = id

            Case ARC
                tableaudessin(1, ind) = ARC
                tableaudessin(2, ind) = 0
                tableaudessin(3, ind) = val(3)
                tableaudessin(4, ind) = val(4)

                tableaudessin(5, ind) = val(5)
                tableaudessin(6, ind) = val(6)
                tableaudessin(7, ind) = val(7)
                tableaudessin(8, ind) = 0

                tableaudessin(10, ind) = 0
                tableaudessin(19, ind) = typ
                tableaudessin(20, ind) = id

            ' Code-4 entries ignore typ and are always stored with 18 in field 19.
            Case 4
                tableaudessin(1, ind) = 4
                tableaudessin(2, ind) = 0
                tableaudessin(3, ind) = val(3)
                tableaudessin(4, ind) = val(4)
                tableaudessin(5, ind) = val(5)
                tableaudessin(6, ind) = val(6)
                tableaudessin(10, ind) = 0
                tableaudessin(19, ind) = 18
                tableaudessin(20, ind) = id
        End Select
        ecran.Refresh()
    End Sub

    ''' <summary>
    ''' Appends one entity to the contour table, reusing the last 255 slot if any, and shifts the
    ''' slot trackers: last_entite takes the previous actual_entite, and First_entite is set once
    ''' per pass. There is no duplicate check here; callers avoid repeats through field 15 of
    ''' tableaudessin.
    ''' </summary>
    Sub enregistre_type_calcul(ByRef t As Short, ByVal val() As Single, ByVal id As Integer, Optional ByVal typ As Integer = 17)
        Dim ind, i2 As Short
        ind = 0
        i2 = -1

        Do While tableaudessin_calcul(1, ind) <> 0
            If tableaudessin_calcul(1, ind) = 255 Then
                i2 = ind
            End If
            ind += 1
        Loop
        If i2 <> -1 Then
            ind = i2
        End If


        last_entite = actual_entite
        actual_entite = ind

        If First_entite = -1 Then
            First_entite = ind
        End If


        Select Case t

            Case LIGNE
                tableaudessin_calcul(1, ind) = LIGNE
                tableaudessin_calcul(2, ind) = 0

                tableaudessin_calcul(3, ind) = val(3)
                tableaudessin_calcul(4, ind) = val(4)
                tableaudessin_calcul(5, ind) = val(5)
                tableaudessin_calcul(6, ind) = val(6)

                ' Line midpoint, kept in rows 7 and 8. The sum is halved without rounding. Example:
                ' ends 3.4 and 6.3 give 9.7 / 2 = 4.85.
                tableaudessin_calcul(7, ind) = (tableaudessin_calcul(3, ind) + tableaudessin_calcul(5, ind)) / 2
                tableaudessin_calcul(8, ind) = (tableaudessin_calcul(4, ind) + tableaudessin_calcul(6, ind)) / 2

                tableaudessin_calcul(10, ind) = 0
                tableaudessin_calcul(19, ind) = typ
                tableaudessin_calcul(20, ind) = id

            Case CERCLE
                tableaudessin_calcul(1, ind) = CERCLE
                tableaudessin_calcul(2, ind) = 0
                tableaudessin_calcul(3, ind) = val(3)
                tableaudessin_calcul(4, ind) = val(4)

                tableaudessin_calcul(5, ind) = val(5)
                tableaudessin_calcul(6, ind) = val(6)
                tableaudessin_calcul(7, ind) = val(7)
                tableaudessin_calcul(8, ind) = val(8)

                tableaudessin_calcul(10, ind) = 0
                tableaudessin_calcul(19, ind) = typ
                tableaudessin_calcul(20, ind) = id

            Case ARC
                tableaudessin_calcul(1, ind) = ARC
                tableaudessin_calcul(2, ind) = 0
                tableaudessin_calcul(3, ind) = val(3)
                tableaudessin_calcul(4, ind) = val(4)
                tableaudessin_calcul(5, ind) = val(5)
                tableaudessin_calcul(6, ind) = val(6)
                tableaudessin_calcul(7, ind) = val(7)
                tableaudessin_calcul(8, ind) = 0

                tableaudessin_calcul(10, ind) = 0
                tableaudessin_calcul(19, ind) = typ
                tableaudessin_calcul(20, ind) = id
        End Select

        ecran.Refresh()
    End Sub

    ''' <summary>
    ''' True when a live entry (code not 255) already carries the id in field 20; the scan stops at
    ''' the first empty slot.
    ''' </summary>
    Private Function dejaselect(ByVal id As Integer) As Boolean
        Dim ind, i2 As Short
        Dim decolor As Boolean
        decolor = False
        i2 = -1

        Do While tableaudessin(1, ind) <> 0
            If tableaudessin(1, ind) <> 255 Then
                If tableaudessin(20, ind) = id Then
                    decolor = True
                End If
            End If

            ind += 1
        Loop
        Return decolor

    End Function

    ''' <summary>
    ''' Fits the view to the drawing. trouve_boite_englobante rebuilds the four code-4 box lines,
    ''' their extent gives a scale per axis, and the smaller is kept. Example: ecran 400 x 300 and
    ''' box X 0..100, Y 0..50 give 4 and 6, so 4; the origin becomes (0·4 + 3, 50·4 + 3) = (3, 203)
    ''' and zoom 4 × 0.8 = 3.2. The origin uses the scale before the 0.8 factor.
    ''' </summary>
    Friend Sub zoom_etendu()
        On Error Resume Next
        Dim ind As Short
        Dim Ftaillex, Ftailley, Fnewzoom, FnewX, FnewY As Single
        Dim deb As Byte
        Dim Fmaxx, Fmaxy, Fminx, Fminy As Single

        trouve_boite_englobante()

        ind = 0
        Do While tableaudessin(1, ind) <> 0

            ' Only code-4 entries count; after trouve_boite_englobante they are just the fresh
            ' box, because the old ones became 255.
            If tableaudessin(1, ind) = 4 Then
                If deb = 0 Then
                    Fmaxx = tableaudessin(3, ind)
                    Fmaxy = tableaudessin(4, ind)
                    Fminx = tableaudessin(3, ind)
                    Fminy = tableaudessin(4, ind)
                    deb = 1
                End If

                If tableaudessin(3, ind) > Fmaxx Then
                    Fmaxx = tableaudessin(3, ind)
                End If
                If tableaudessin(5, ind) > Fmaxx Then
                    Fmaxx = tableaudessin(5, ind)
                End If

                If tableaudessin(3, ind) < Fminx Then
                    Fminx = tableaudessin(3, ind)
                End If
                If tableaudessin(5, ind) < Fminx Then
                    Fminx = tableaudessin(5, ind)
                End If

                If tableaudessin(4, ind) > Fmaxy Then
                    Fmaxy = tableaudessin(4, ind)
                End If
                If tableaudessin(6, ind) > Fmaxy Then
                    Fmaxy = tableaudessin(6, ind)
                End If

                If tableaudessin(4, ind) < Fminy Then
                    Fminy = tableaudessin(4, ind)
                End If
                If tableaudessin(6, ind) < Fminy Then
                    Fminy = tableaudessin(6, ind)
                End If
            End If
            ind += 1
        Loop

        Ftaillex = ecran.Width / (Fmaxx - Fminx)
        Ftailley = ecran.Height / (Fmaxy - Fminy)
        If Ftaillex <= Ftailley Then
            Fnewzoom = Math.Round((Ftaillex), 3)
        Else
            Fnewzoom = Math.Round((Ftailley), 3)
        End If


        FnewX = Fminx * Fnewzoom * -1
        FnewY = Fmaxy * Fnewzoom
        origine.X = FnewX
        origine.Y = FnewY

        origine.X = origine.X + 3
        origine.Y = origine.Y + 3

        zoom = Fnewzoom
        zoom = zoom * 0.8
        ecran.Refresh()
    End Sub

    ''' <summary>
    ''' True when every LIGNE and ARC entry has both ends touching another entity, as judged by
    ''' fao_trouve_entitée_FQ. Returns False at the first loose end, and True for an empty table.
    ''' </summary>
    Function control_finit() As Boolean
        Dim a As Short
        control_finit = True

        While tableaudessin(1, a) <> 0
            If correspondance_entitée(a) = False Then
                Return False
            End If
            a += 1
        End While
    End Function

    ''' <summary>
    ''' True when slot 0 holds a code-2 entity and slot 1 is empty or a code-4 box line. Loading a
    ''' profile made of one code-2 entity gives exactly that, because zoom_etendu appends the box
    ''' after it.
    ''' </summary>
    Function control_Is_pochecilyndrique() As Boolean
        If tableaudessin(1, 0) = 2 And (tableaudessin(1, 1) = 0 Or tableaudessin(1, 1) = 4) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Checks that the ends of entity ta touch another entity. Line ends are fields 3-4 and 5-6.
    ''' Arc ends use angles mirrored as 360 minus the angle: start 30 and sweep 90 put the ends at
    ''' 330 and 240 degrees around the centre at the arc radius. Other codes pass.
    ''' </summary>
    Private Function correspondance_entitée(ByVal ta As Integer) As Boolean
        Dim vt As Boolean
        vt = True

        Select Case tableaudessin(1, ta)
            Case LIGNE
                If fao_trouve_entitée_FQ(tableaudessin(3, ta), tableaudessin(4, ta), ta) = -1 Then
                    vt = False
                End If
                If fao_trouve_entitée_FQ(tableaudessin(5, ta), tableaudessin(6, ta), ta) = -1 Then
                    vt = False
                End If

            Case ARC
                Dim angledep, lg As Single
                Dim sens As Short
                Dim cf, pt As PointF
                Dim sx, sy, Angl As Single
                angledep = tableaudessin(6, ta)
                lg = tableaudessin(7, ta)
                If tableaudessin(7, ta) > 0 Then
                    sens = 1
                Else
                    sens = 2
                End If
                Angl = angledep * radians + lg * radians
                If Angl > 360.0# * radians Then Angl = Angl - 360.0# * radians
                lg = angledep * radians
                angledep = Angl
                lg = 360.0# * radians - lg
                angledep = (360.0# * radians) - angledep

                sy = (System.Math.Sin(lg) * tableaudessin(5, ta)) + tableaudessin(4, ta)
                sx = (System.Math.Cos(lg) * tableaudessin(5, ta)) + tableaudessin(3, ta)
                cf.X = sx
                cf.Y = sy
                If fao_trouve_entitée_FQ(cf.X, cf.Y, ta) = -1 Then
                    vt = False
                End If

                sy = (System.Math.Sin(angledep) * tableaudessin(5, ta)) + tableaudessin(4, ta)
                sx = (System.Math.Cos(angledep) * tableaudessin(5, ta)) + tableaudessin(3, ta)
                pt.X = sx
                pt.Y = sy
                If fao_trouve_entitée_FQ(pt.X, pt.Y, ta) = -1 Then
                    vt = False
                End If
        End Select

        Return vt
    End Function

    ''' <summary>
    ''' Returns the first entity other than extent with an end at (sx, sy), or -1. decimal1 is 0, so
    ''' coordinates match when they round to the same whole number: (10.4, 20.3) matches a line end
    ''' at (9.6, 19.8), both giving (10, 20). For arcs the point must round to the radius from the
    ''' centre, and its mirrored angle is compared with the start and end angles in radians, rounded
    ''' the same way.
    ''' </summary>
    Private Function fao_trouve_entitée_FQ(ByVal sx As Single, ByVal sy As Single, ByVal extent As Short) As Integer
        Dim i As Short
        Dim sansdec2, sansdec, angled2, angled As Single
        Dim decimal1 As Short
        Dim dtc As Single
        decimal1 = 0
        fao_trouve_entitée_FQ = 0

        On Error Resume Next
        fao_trouve_entitée_FQ = -1

        Do While tableaudessin(1, i) <> 0

            Select Case tableaudessin(1, i)
                Case ARC
                    dtc = ((sx - tableaudessin(3, i)) * (sx - tableaudessin(3, i)))
                    dtc = dtc + ((tableaudessin(4, i) - sy) * (tableaudessin(4, i) - sy))
                    dtc = System.Math.Sqrt(dtc)
                    dtc = Math.Round(dtc)
                    If dtc = Math.Round(tableaudessin(5, i)) Then
                        angled2 = agl2L(sx - tableaudessin(3, i), sy - tableaudessin(4, i))
                        angled2 = (360.0# * radians) - angled2
                        angled = tableaudessin(6, i) * radians
                        sansdec2 = angled2
                        ' An angle that rounds to 6.28 is taken as 0, so a full turn and zero
                        ' compare equal.
                        If Math.Round(sansdec2, 2) = 6.28 Then sansdec2 = 0
                        sansdec = angled
                        If Math.Round(sansdec, 2) = 6.28 Then sansdec = 0
                        If sansdec < 0 Then
                            sansdec = (360.0# * radians) + sansdec
                        End If
                        If Math.Round(sansdec2, decimal1) = Math.Round(sansdec, decimal1) Then
                            If i <> extent Then
                                fao_trouve_entitée_FQ = i
                                Return fao_trouve_entitée_FQ
                            End If
                        End If
                        angled = tableaudessin(6, i) * radians + tableaudessin(7, i) * radians
                        If angled > 360.0# * radians Then angled = angled - (360 * radians)
                        sansdec = angled
                        If Math.Round(sansdec, 2) = 6.28 Then sansdec = 0
                        If sansdec < 0 Then
                            sansdec = (360.0# * radians) + sansdec
                        End If
                        If Math.Round(sansdec2, decimal1) = Math.Round(sansdec, decimal1) Then
                            angled = 360.0# * radians - angled
                            If i <> extent Then
                                fao_trouve_entitée_FQ = i
                                Return fao_trouve_entitée_FQ
                            End If
                        End If
                    End If
                Case LIGNE
                    If Math.Round(sx, decimal1) = Math.Round(tableaudessin(3, i), decimal1) And Math.Round(sy, decimal1) = Math.Round(tableaudessin(4, i), decimal1) Then
                        If i <> extent Then
                            fao_trouve_entitée_FQ = i
                            Return fao_trouve_entitée_FQ
                        End If
                    End If
                    If Math.Round(sx, decimal1) = Math.Round(tableaudessin(5, i), decimal1) And Math.Round(sy, decimal1) = Math.Round(tableaudessin(6, i), decimal1) Then
                        If i <> extent Then
                            fao_trouve_entitée_FQ = i
                            Return fao_trouve_entitée_FQ
                        End If
                    End If
            End Select
            i = i + 1
        Loop

        ' Rien trouvé
        Return -1
    End Function

    ''' <summary>
    ''' Replaces the bounding box. Old code-4 entries are freed as 255; extents are taken over
    ''' code-1 line ends and, for codes 2 and 3, the centre plus or minus field 5 on both axes; four
    ''' code-4 lines are stored along the edges. Example: one code-2 entity centred at (50, 50) with
    ''' radius 20 gives a box from 30 to 70 on both axes. Because enregistre_type reuses the last
    ''' 255 slot, the new lines take over the old ones' slots.
    ''' </summary>
    Private Sub trouve_boite_englobante()
        Dim i As Short
        Do While tableaudessin(1, i) <> 0
            If tableaudessin(1, i) = 4 Then
                tableaudessin(1, i) = 255
            End If
            i += 1
        Loop
        i = 0
        Dim act As Byte
        Dim coul(20) As Single
        Dim yt, xt, yt2, xt2 As Single

        Do While tableaudessin(1, i) <> 0

            If tableaudessin(1, i) = 1 Then

                If act = 0 Then
                    xt = tableaudessin(3, i)
                    yt2 = tableaudessin(4, i)
                    xt2 = tableaudessin(3, i)
                    yt = tableaudessin(4, i)
                    act = 1
                End If

                If tableaudessin(3, i) > xt Then
                    xt = tableaudessin(3, i)
                End If

                If tableaudessin(5, i) > xt Then
                    xt = tableaudessin(5, i)
                End If

                If tableaudessin(3, i) < xt2 Then
                    xt2 = tableaudessin(3, i)
                End If

                If tableaudessin(5, i) < xt2 Then
                    xt2 = tableaudessin(5, i)
                End If

                If tableaudessin(4, i) > yt2 Then
                    yt2 = tableaudessin(4, i)
                End If

                If tableaudessin(6, i) > yt2 Then
                    yt2 = tableaudessin(6, i)
                End If

                If tableaudessin(4, i) < yt Then
                    yt = tableaudessin(4, i)
                End If

                If tableaudessin(6, i) < yt Then
                    yt = tableaudessin(6, i)
                End If

            End If

            If tableaudessin(1, i) = 2 Or tableaudessin(1, i) = 3 Then

                If act = 0 Then
                    xt = tableaudessin(3, i) + tableaudessin(5, i)
                    yt2 = tableaudessin(4, i) + tableaudessin(5, i)
                    xt2 = tableaudessin(3, i) - tableaudessin(5, i)
                    yt = tableaudessin(4, i) - tableaudessin(5, i)
                    act = 1
                End If

                If tableaudessin(3, i) + tableaudessin(5, i) > xt Then
                    xt = tableaudessin(3, i) + tableaudessin(5, i)
                End If

                If tableaudessin(3, i) - tableaudessin(5, i) > xt Then
                    xt = tableaudessin(3, i) - tableaudessin(5, i)
                End If

                If tableaudessin(4, i) + tableaudessin(5, i) > yt2 Then
                    yt2 = tableaudessin(4, i) + tableaudessin(5, i)
                End If

                If tableaudessin(4, i) - tableaudessin(5, i) > yt2 Then
                    yt2 = tableaudessin(4, i) - tableaudessin(5, i)
                End If

                If tableaudessin(4, i) + tableaudessin(5, i) < yt Then
                    yt = tableaudessin(4, i) + tableaudessin(5, i)
                End If
                If tableaudessin(4, i) - tableaudessin(5, i) < yt Then
                    yt = tableaudessin(4, i) - tableaudessin(5, i)
                End If

                If tableaudessin(3, i) + tableaudessin(5, i) < xt2 Then
                    xt2 = tableaudessin(3, i) + tableaudessin(5, i)
                End If

                If tableaudessin(3, i) - tableaudessin(5, i) < xt2 Then
                    xt2 = tableaudessin(3, i) - tableaudessin(5, i)
                End If

            End If
            i += 1
        Loop

        ' Left edge at the smallest X, right edge, bottom at the smallest Y, then top; each is
        ' stored with id -1 so no duplicate check applies.
        coul(3) = xt2
        coul(4) = yt
        coul(5) = xt2
        coul(6) = yt2

        enregistre_type(4, coul, -1)

        coul(3) = xt
        coul(4) = yt
        coul(5) = xt
        coul(6) = yt2
        enregistre_type(4, coul, -1)

        coul(3) = xt2
        coul(4) = yt
        coul(5) = xt
        coul(6) = yt


        enregistre_type(4, coul, -1)
        coul(3) = xt2
        coul(4) = yt2
        coul(5) = xt
        coul(6) = yt2


        enregistre_type(4, coul, -1)

    End Sub

    ''' <summary>
    ''' Walks outward from p at the given angle in degrees, from rayon - 0.2 to below rayon + 3 in
    ''' 0.1 steps, and returns the first distance that lands on an entity, or 1000 when none does.
    ''' With rayon 1 the tested distances run 0.8, 0.9, … up to about 3.9.
    ''' </summary>
    Private Function lance_rayon2(ByVal p As PointF, ByVal angle As Single) As Single
        Dim decik As Integer = -1
        angle = angle * radians
        Dim newp As PointF
        Dim dist As Double
        dist = rayon - 0.2
        Do While dist < rayon + 3
            newp.X = (p.X + dist * Math.Cos(angle))
            newp.Y = (p.Y + dist * Math.Sin(angle))
            decik = -1
            decik = survole_entitée(newp.X, newp.Y)
            If decik <> -1 Then
                Return dist
            End If
            dist += 0.1
        Loop
        Return 1000
    End Function

    ''' <summary>
    ''' Takes lance_rayon values at 0 degrees and at 1, 11, … 351 degrees, returns early once a
    ''' value is less than 2 above rayon, and otherwise returns the smallest value minus rayon.
    ''' </summary>
    Private Function trouve_distance_min(ByVal p As PointF) As Single
        Dim i As Integer
        Dim dist As Single
        Dim mini As Single
        mini = lance_rayon(p, 0)
        For i = 1 To 359 Step 10
            dist = lance_rayon(p, i)
            If dist - rayon < 2 Then Return dist - rayon
            If dist < mini Then mini = dist
        Next

        Return mini - rayon
    End Function

    ''' <summary>
    ''' Tests 360 points at distance rayon around p with survole_entitée and returns True at the
    ''' first one that lies on an entity.
    ''' </summary>
    Private Function trouve_full_collide(ByVal p As PointF) As Boolean
        Dim i, angs As Integer
        trouve_full_collide = False
        Dim np As PointF
        For i = 0 To 359
            angs = i * radians
            np.X = (p.X + rayon * Math.Cos(i))
            np.Y = (p.Y + rayon * Math.Sin(i))
            If survole_entitée(np.X, np.Y) <> -1 Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Hit test: returns the index of an entity that (sx, sy) lies on, or -1. Line and code-5
    ''' entries are tried first, then arcs, then circles, so a point touching several reports a
    ''' line. The result is untyped and callers compare it with -1. Any exception shows a message
    ''' box and returns -1.
    ''' </summary>
    Public Function survole_entitée(ByVal sx As Single, ByRef sy As Single)
        ' Code=1 Ligne;2 cercle;3 arc
        Dim i As Short
        Try


            Dim sansdec As Single

            Dim x1, y1, x2, y2 As Single
            Dim dec As Short
            Dim m As Double
            Dim newdecimal As Short
            If zoom > 15 Then
                newdecimal = 0
            Else
                newdecimal = 0
            End If
            i = 0
            Do While tableaudessin(1, i) <> 0
                x1 = tableaudessin(3, i)
                y1 = tableaudessin(4, i)
                x2 = tableaudessin(5, i)
                y2 = tableaudessin(6, i)
                Select Case tableaudessin(1, i)

                    Case LIGNE, 5
                        dec = 1
                        ' m is the slope with its sign flipped, so (sx - x1)·m is the expected y1
                        ' - sy for a point on the line; its truncated value must be within 1 of
                        ' the actual one, with sx strictly between the ends. Example: line
                        ' (0,0)-(10,10), point (4, 4.3): m = -1, Int(-4) = -4, and -5.3 < -4 <
                        ' -3.3, so it hits.
                        m = (y1 - y2) / (x2 - x1)
                        If Int((sx - tableaudessin(3, i)) * m) < (tableaudessin(4, i) - sy + dec) And Int((sx - tableaudessin(3, i)) * m) > (tableaudessin(4, i) - sy - dec) And sx < tableaudessin(5, i) And sx > tableaudessin(3, i) Then
                            Return i
                        End If
                        ' Same test for a line whose end lies left of its start.
                        If Int((sx - tableaudessin(3, i)) * m) < (tableaudessin(4, i) - sy + dec) And Int(((sx - tableaudessin(3, i)) * m)) > (tableaudessin(4, i) - sy - dec) And sx > tableaudessin(5, i) And sx < tableaudessin(3, i) Then
                            Return i
                        End If
                        If i = 12 Then
                            Dim vt As String
                            vt = ""
                        End If
                        Dim trouve As Boolean
                        dec = 2
                        Dim dec1, dec2 As Single
                        dec1 = 0
                        dec2 = 0
                        trouve = False
                        dec = 2
                        dec1 = 0
                        dec2 = 0
                        ' A vertical line cannot pass the tests above, since sx cannot lie
                        ' strictly between equal X values. Here sx must equal both end X values at
                        ' 2 or at 1 decimal, and sy must lie strictly between the end Y values.
                        If Math.Round(sx, dec) = Math.Round(tableaudessin(3, i) + dec1, dec) And Math.Round(sx, dec) = Math.Round(tableaudessin(5, i) + dec1, dec) Then
                            trouve = True
                        End If

                        dec = 1
                        dec1 = 0
                        dec2 = 0
                        If Math.Round(sx, dec) = Math.Round(tableaudessin(3, i) + dec1, dec) And Math.Round(sx, dec) = Math.Round(tableaudessin(5, i) + dec1, dec) Then
                            trouve = True
                        End If

                        If trouve = True Then
                            If tableaudessin(4, i) > tableaudessin(6, i) Then
                                If sy < tableaudessin(4, i) And sy > tableaudessin(6, i) Then Return i
                            Else
                                If sy > tableaudessin(4, i) And sy < tableaudessin(6, i) Then Return i
                            End If
                        End If
                End Select
                i += 1
            Loop


            ' Arcs are tested by CEntity.MouseOnArc with 2 as its last argument, after
            ' ConvertToEntityPoche copies the fields.
            i = 0
            Do While tableaudessin(1, i) <> 0

                Select Case tableaudessin(1, i)
                    Case ARC
                        Dim vm As CEntity
                        vm = ConvertToEntityPoche(i)
                        If vm.MouseOnArc(New PointF(sx, sy), 2) Then
                            Return i
                        End If
                End Select

                i += 1
            Loop
            i = 0
            Do While tableaudessin(1, i) <> 0
                x1 = tableaudessin(3, i)
                y1 = tableaudessin(4, i)
                x2 = tableaudessin(5, i)
                y2 = tableaudessin(6, i)

                Select Case tableaudessin(1, i)
                    Case CERCLE
                        ' Circle hit when the distance to the centre and the radius round to the
                        ' same whole number (newdecimal is 0 on both branches): radius 20 accepts
                        ' a distance of 20.4 but not 20.6.
                        sansdec = (sx - tableaudessin(3, i)) * (sx - tableaudessin(3, i))
                        sansdec = sansdec + ((tableaudessin(4, i) - sy) * (tableaudessin(4, i) - sy))
                        sansdec = System.Math.Sqrt(sansdec)
                        sansdec = Math.Round(sansdec, newdecimal)
                        If sansdec = Math.Round(tableaudessin(5, i), newdecimal) Then
                            Return i
                        End If

                End Select
                i += 1
            Loop
            Return -1
        Catch ex As Exception
            MsgBox(ex)
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Copies the code and fields 3 to 7 into a new CEntity; field 8 is not carried over.
    ''' </summary>
    Public Function ConvertToEntityPoche(ByVal IdEnt As Integer) As CEntity
        Dim tmpEnt As CEntity
        tmpEnt = New CEntity(tableaudessin(1, IdEnt))
        tmpEnt.X = tableaudessin(3, IdEnt)
        tmpEnt.Y = tableaudessin(4, IdEnt)
        tmpEnt.RAYON = tableaudessin(5, IdEnt)
        tmpEnt.AngelDep = tableaudessin(6, IdEnt)
        tmpEnt.AngelEcart = tableaudessin(7, IdEnt)

        Return tmpEnt
    End Function

    ''' <summary>
    ''' Line-only variant of survole_entitée: same sloped test, and vertical lines match when sx and
    ''' both end X values round to the same whole number.
    ''' </summary>
    Public Function survole_entitée_lignes(ByVal sx As Single, ByRef sy As Single)

        ' Code=1 Ligne;2 cercle;3 arc
        Dim i As Short
        Try


            Dim sansdec As Single

            Dim x1, y1, x2, y2 As Single
            Dim dec As Short
            Dim m As Double
            Dim newdecimal As Short
            If zoom > 15 Then
                newdecimal = 0
            Else
                newdecimal = 0
            End If
            i = 0
            Do While tableaudessin(1, i) <> 0
                x1 = tableaudessin(3, i)
                y1 = tableaudessin(4, i)
                x2 = tableaudessin(5, i)
                y2 = tableaudessin(6, i)
                Select Case tableaudessin(1, i)

                    Case LIGNE, 5
                        dec = 1
                        m = (y1 - y2) / (x2 - x1)
                        If Int((sx - tableaudessin(3, i)) * m) < (tableaudessin(4, i) - sy + dec) And Int((sx - tableaudessin(3, i)) * m) > (tableaudessin(4, i) - sy - dec) And sx < tableaudessin(5, i) And sx > tableaudessin(3, i) Then
                            Return i
                        End If
                        If Int((sx - tableaudessin(3, i)) * m) < (tableaudessin(4, i) - sy + dec) And Int(((sx - tableaudessin(3, i)) * m)) > (tableaudessin(4, i) - sy - dec) And sx > tableaudessin(5, i) And sx < tableaudessin(3, i) Then
                            Return i
                        End If
                        If Math.Round(sx) = Math.Round(tableaudessin(3, i)) And Math.Round(sx) = Math.Round(tableaudessin(5, i)) Then
                            If tableaudessin(4, i) > tableaudessin(6, i) Then
                                If sy < tableaudessin(4, i) And sy > tableaudessin(6, i) Then Return i
                            Else
                                If sy > tableaudessin(4, i) And sy < tableaudessin(6, i) Then Return i
                            End If
                        End If

                End Select
                i += 1
            Loop

            Return -1

        Catch ex As Exception
            MsgBox(ex)
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Variant limited to code-5 entries, with the vertical test at whole-number precision. It has
    ''' no Try, so errors reach the caller.
    ''' </summary>
    Public Function survole_entitée_passe(ByVal sx As Single, ByRef sy As Single)

        Dim i As Short
        Dim sansdec As Double
        Dim x1, y1, x2, y2 As Single
        Dim dec As Short
        Dim m As Double
        Dim newdecimal As Short
        If zoom > 15 Then
            newdecimal = 0
        Else
            newdecimal = 0
        End If

        i = 0
        Do While tableaudessin(1, i) <> 0
            x1 = tableaudessin(3, i)
            y1 = tableaudessin(4, i)
            x2 = tableaudessin(5, i)
            y2 = tableaudessin(6, i)
            Select Case tableaudessin(1, i)

                Case 5
                    dec = 1
                    m = (y1 - y2) / (x2 - x1)
                    If Int((sx - tableaudessin(3, i)) * m) < (tableaudessin(4, i) - sy + dec) And Int((sx - tableaudessin(3, i)) * m) > (tableaudessin(4, i) - sy - dec) And sx < tableaudessin(5, i) And sx > tableaudessin(3, i) Then
                        Return i
                    End If
                    If Int((sx - tableaudessin(3, i)) * m) < (tableaudessin(4, i) - sy + dec) And Int(((sx - tableaudessin(3, i)) * m)) > (tableaudessin(4, i) - sy - dec) And sx > tableaudessin(5, i) And sx < tableaudessin(3, i) Then
                        Return i
                    End If
                    If Math.Round(sx) = Math.Round(tableaudessin(3, i)) And Math.Round(sx) = Math.Round(tableaudessin(5, i)) Then
                        If tableaudessin(4, i) > tableaudessin(6, i) Then
                            If sy < tableaudessin(4, i) And sy > tableaudessin(6, i) Then Return i
                        Else
                            If sy > tableaudessin(4, i) And sy < tableaudessin(6, i) Then Return i
                        End If
                    End If
            End Select
            i += 1
        Loop
        Return -1
    End Function

    ''' <summary>
    ''' Chooses the kind of path. A drawing with two code-1 and two code-3 entities and no code-2
    ''' one is refused; a lone code-2 entity, with or without its box, goes to genere_escargot;
    ''' anything else runs calculs_Go. Returns True when a path was produced and False after an
    ''' error, which lets the Validate button enable itself again.
    ''' </summary>
    Private Function CalculTrajectoire() As Boolean
        Dim m As String
        Dim NomAction As String
        CalculTrajectoire = False
        NomAction = ""
        Try
            If IsLumiere() Then
                MsgBox("Lumière détecté ! Utiliser l'outil lumière !")
                Return False
            End If
            If control_Is_pochecilyndrique() Then
                m = "genere_escargot(New PointF(" & tableaudessin(3, 0).ToString.Replace(",", ".") & "," & tableaudessin(4, 0).ToString.Replace(",", ".") & ")," & ForDes.MagOutils(toolID, 2).ToString.Replace(",", ".") & "," & tableaudessin(5, 0).ToString.Replace(",", ".") & "," & surepp.Value & ")"
                ' genere_escargot gets the centre, the tool value from MagOutils, the radius from
                ' field 5 and the allowance; centre and radius are kept for EnregistreDataBloc.
                Out_CNC_trajectoire = genere_escargot(New PointF(tableaudessin(3, 0), tableaudessin(4, 0)), ForDes.MagOutils(toolID, 2), tableaudessin(5, 0), surepp.Value)
                PointPocheCentre.X = tableaudessin(3, 0)
                PointPocheCentre.Y = tableaudessin(4, 0)
                valP(0) = tableaudessin(5, 0)

                ListValid.Text = "Poche circulaire diametre : " & (tableaudessin(5, 0) * 2).ToString & "mm Calculé." & vbNewLine & " Avec une sur-épaisseur de : " & surepp.Value.ToString & "mm" & vbNewLine & "Vous pouvez Valider l'opération"
                NomOperation = "Poche circulaire Dia:" & (tableaudessin(5, 0) * 2).ToString & "mm"
                TypeOperation = "PocheCirculaire"
                instruction.Text = ""
                BtnValidOperation.Enabled = True
                Return True
            End If
            ListValid.Text = "Poche Quelconque Calculé." & vbNewLine & " Avec une sur-épaisseur de : " & surepp.Value.ToString & "mm" & vbNewLine & "Vous pouvez Valider l'opération"
            calculs_Go()
            NomOperation = "Poche Quelconque"
            TypeOperation = "PocheQuelconque"
            instruction.Text = ""
            ' A lower-cased path text containing "non" replaces the success message with "!!".
            If Out_CNC_trajectoire.ToLower.IndexOf("Non") <> -1 Or Out_CNC_trajectoire.ToLower.IndexOf("non") <> -1 Then
                ListValid.Text = "!!"
            End If
            CalculTrajectoire = True
        Catch
            MsgBox("Une erreur a été rencontré lors de la création de la trajectoire !")
            Return False
        End Try
        Return CalculTrajectoire
    End Function

    Public Sub calculs_passes()
        afficheetape()
    End Sub

    ''' <summary>
    ''' Runs the passes in order. With allowance 0, a mode-1 pass first copies the walls as they
    ''' are, the field-15 markers are cleared and decal becomes 0.5; otherwise decal is the
    ''' allowance. A mode-2 pass then offsets the walls by decal. Mode-0 roughing passes follow
    ''' while trouve_distance_max from PtDepart exceeds 2.5 times RayonFraise. Each pass adds its
    ''' contour to tableaudessin, so the next one follows the newest contour.
    ''' </summary>
    Sub calculs_Go()
        If toolID <> 0 Then
            RayonFraise = trouveval(ForDes.MagOutils(toolID, 2))
            SortieProfil = False
            ProfilNb = 0
            nbpasse = 0
            rectcount(0) = 0
            rectcount(1) = 0
            last_entite = -1
            actual_entite = -1
            If surepp.Value = 0 Then
                ModeProfilFinit = 1
                calculparcours2(21)
                re_initialise_profilfinit()

                decal = 0.5
            Else
                decal = surepp.Value
            End If

            ModeProfilFinit = 2
            calculparcours2(18)

            ModeProfilFinit = 0

            deccount = 0
            Dim dist, lastdist As Single
            dist = trouve_distance_max(PtDepart)
            lastdist = dist
            ' With RayonFraise 5 this runs while the farthest first hit exceeds 12.5; the first
            ' roughing pass offsets by 6, later ones by 5. It also stops when the distance no
            ' longer changes, which would otherwise loop forever, or when a rectangle went to the
            ' square pass.
            Do While dist > RayonFraise * 2.5
                decal = RayonFraise
                deccount = deccount + 1
                If deccount = 1 Then decal = decal + 1
                calculparcours2(21)
                dist = trouve_distance_max(PtDepart)
                If lastdist = dist Then
                    Exit Do
                Else
                    lastdist = dist
                End If

                If SortieProfil = True Then
                    Exit Do
                End If
            Loop
            If SortieProfil = True Then
            End If

        End If

        ' Builds the output text from ProfilCNC, last contour first. This runs even when no tool
        ' is chosen, and then joins whatever ProfilCNC holds.
        Dim v_ind As Integer
        v_ind = 100
        Out_CNC_trajectoire = ""
        Do While v_ind > -1
            Try
                If Trim(ProfilCNC(v_ind)) <> "" Then
                    Out_CNC_trajectoire = Out_CNC_trajectoire & ProfilCNC(v_ind)
                End If
            Catch ex As Exception

            End Try

            v_ind -= 1
        Loop
    End Sub

    ''' <summary>
    ''' One wall-following pass. It starts from PtDepart, resets probe size, step and back-off,
    ''' moves at 90 degrees to the first wall with avancego, then calls avancego2 for up to 500
    ''' steps until the probe comes back near PtBoucle. Walls touched on the way fill
    ''' tableaudessin_calcul; the first and latest entries are joined, and the contour goes to
    ''' transforme_en_passe with typ as its field-19 value. Errors during the walk are swallowed,
    ''' and the pass goes on with what was built.
    ''' </summary>
    Sub calculparcours2(ByVal typ As Integer)
        Dim ind As Integer
        First_entite = -1
        Boucle_entite = -1
        Try
            nbpasse = nbpasse + 1
            calcul = 0
            ' An empty drawing ends the pass at once, skipping transforme_en_passe.
            If tableaudessin(1, 0) = 0 Then Exit Sub

            EvolTrajectoire = 0
            PtUsinage = PtDepart
            PasCalcul = 2
            rayon = 1
            surepaisseur = 0.5

            tableau_trajectoire(EvolTrajectoire).X = PtUsinage.X
            tableau_trajectoire(EvolTrajectoire).Y = PtUsinage.Y
            EvolTrajectoire = EvolTrajectoire + 1

            avancego(90, 100)
            PtBoucle.X = PtUsinage.X
            PtBoucle.Y = PtUsinage.Y
            GlobalAngle = 180
            ' ind is local and starts at 0, so the 500-step cap applies per pass; reaching it ends
            ' the walk without closing the loop.
            While ind < 500
                Dim ret As Integer

                ret = avancego2(GlobalAngle)
                calcul += 1
                If ret = 2 Then
                    ecran.Refresh()
                    Exit While
                End If

                ind += 1


                ecran.Refresh()
            End While
        Catch ex As Exception
        End Try


        ' Closes the contour when the first and latest entries are both lines: their intersection
        ' replaces the nearer end of each. Example: first line (0,5)-(40,5) and latest line
        ' (5,50)-(5,2) meet at (5,5); the latest line's end (5,2) and the first line's start (0,5)
        ' are nearer, so both move to (5,5).
        If First_entite <> -1 And actual_entite <> -1 Then
            If tableaudessin_calcul(1, First_entite) = LIGNE And tableaudessin_calcul(1, actual_entite) = LIGNE Then
                Dim vv As PointF
                Dim cd1, cd2 As Single
                vv = intersectionrenvoie(tableaudessin_calcul(3, First_entite), tableaudessin_calcul(4, First_entite), tableaudessin_calcul(5, First_entite), tableaudessin_calcul(6, First_entite), tableaudessin_calcul(3, actual_entite), tableaudessin_calcul(4, actual_entite), tableaudessin_calcul(5, actual_entite), tableaudessin_calcul(6, actual_entite))
                cd1 = distancepyta(tableaudessin_calcul(3, actual_entite), tableaudessin_calcul(4, actual_entite), vv.X, vv.Y)
                cd2 = distancepyta(tableaudessin_calcul(5, actual_entite), tableaudessin_calcul(6, actual_entite), vv.X, vv.Y)

                If cd1 < cd2 Then
                    tableaudessin_calcul(3, actual_entite) = Math.Round(vv.X, 3)
                    tableaudessin_calcul(4, actual_entite) = Math.Round(vv.Y, 3)
                Else
                    tableaudessin_calcul(5, actual_entite) = Math.Round(vv.X, 3)
                    tableaudessin_calcul(6, actual_entite) = Math.Round(vv.Y, 3)
                End If


                cd1 = distancepyta(tableaudessin_calcul(3, First_entite), tableaudessin_calcul(4, First_entite), vv.X, vv.Y)
                cd2 = distancepyta(tableaudessin_calcul(5, First_entite), tableaudessin_calcul(6, First_entite), vv.X, vv.Y)
                If cd1 < cd2 Then
                    tableaudessin_calcul(3, First_entite) = Math.Round(vv.X, 3)
                    tableaudessin_calcul(4, First_entite) = Math.Round(vv.Y, 3)
                Else
                    tableaudessin_calcul(5, First_entite) = Math.Round(vv.X, 3)
                    tableaudessin_calcul(6, First_entite) = Math.Round(vv.Y, 3)
                End If

            End If
        End If
        transforme_en_passe(typ)
        ecran.Refresh()
        lblProgress.Text = ""
        lblProgress.Refresh()
    End Sub

    ''' <summary>
    ''' One wall-following step. Directions are tried with falling angle from 110 degrees above the
    ''' heading, in 0.05-degree steps, and the first one for which trouvecollision2 finds a wall
    ''' beside the probe is taken: heading 180 gives tries at 290, 289.95, … The current point is
    ''' recorded, the probe moves PasCalcul that way and the heading is updated. Returns 2 when the
    ''' new point is within PasCalcul of PtBoucle after more than 5 steps, otherwise 0, also when no
    ''' direction is found.
    ''' </summary>
    Private Function avancego2(ByVal angl As Double) As Integer
        Dim angs, vt, angl0 As Single
        angl0 = angl + 110
        Dim ret As Integer

        While angs < 360
            vt = angl0 - angs
            If trouvecollision2(PtUsinage, vt, rayon) Then
                If angs > surepaisseur Then

                    angs = angs - surepaisseur
                End If
                Dim newp As PointF
                newp.X = (PtUsinage.X + PasCalcul * Math.Cos(vt * radians))
                newp.Y = (PtUsinage.Y + PasCalcul * Math.Sin(vt * radians))

                tableau_trajectoire(EvolTrajectoire).X = PtUsinage.X
                tableau_trajectoire(EvolTrajectoire).Y = PtUsinage.Y
                EvolTrajectoire = EvolTrajectoire + 1
                PtUsinage.X = newp.X
                PtUsinage.Y = newp.Y
                GlobalAngle = vt
                Dim dis As Single

                dis = Distancepyta(PtBoucle.X, PtBoucle.Y, newp.X, newp.Y)

                ' A bar of '|' marks shows progress and starts over once it passes 25 characters.
                lblProgress.Text = lblProgress.Text & "|"
                lblProgress.Refresh()
                If lblProgress.Text.Length > 25 Then
                    lblProgress.Text = ""
                End If
                If dis < PasCalcul And calcul > 5 Then
                    Return 2
                End If
                Return ret
            End If
            angs = angs + 0.05

        End While
    End Function

    ''' <summary>
    ''' Moves the probe along angle (degrees) until a probe circle at distance g touches a wall,
    ''' testing g from nouveaudep upward in 0.05 steps below lg. On a hit the probe stops
    ''' surepaisseur short and nouveaudep becomes g - (decal + 0.1). Example: nouveaudep 0, hit at
    ''' 12.3, back-off 0.5 and decal 5 put the probe 11.8 out and leave nouveaudep at 6.7 for the
    ''' next call. With no hit the probe moves the full lg.
    ''' </summary>
    Private Function avancego(ByVal angle As Double, ByVal lg As Double) As Integer
        Dim g As Single
        Dim Verifcollision As Short
        Dim lgt As Single
        Dim angs As Single
        Try
            g = Me.nouveaudep
            Do While g < lg
                If trouvecollision(PtUsinage, g, angle, rayon) = True Then
                    If g > surepaisseur Then
                        g = g - surepaisseur
                    End If
                    Dim newp As PointF

                    newp.X = (PtUsinage.X + g * Math.Cos(angle * radians))
                    newp.Y = (PtUsinage.Y + g * Math.Sin(angle * radians))

                    PtUsinage.X = newp.X
                    PtUsinage.Y = newp.Y
                    Verifcollision = 1
                    If g > decal + 0.1 Then
                        nouveaudep = g - (decal + 0.1)
                        Exit Do

                    Else
                        Exit Do
                    End If
                End If
                g = g + 0.05
            Loop
        Catch ex As Exception
            MsgBox(EvolTrajectoire)
            MsgBox(ex.Message)
        End Try
        If Verifcollision = 0 Then
            Dim newp As PointF
            newp.X = (PtUsinage.X + lg * Math.Cos(angle * radians))
            newp.Y = (PtUsinage.Y + lg * Math.Sin(angle * radians))

            PtUsinage.X = newp.X
            PtUsinage.Y = newp.Y
            Return 0
        End If

        Return avancego
    End Function

    ''' <summary>
    ''' True when trouve_full_collide finds a wall around the point lg along angle (degrees) from p.
    ''' </summary>
    Function trouvecollision(ByVal p As PointF, ByVal lg As Single, ByVal angle As Single, ByVal ray As Single) As Boolean
        Dim angs As Single
        Dim cercle As PointF
        Dim valangl As Single
        Trouvecollision = False
        Try
            lg = lg
            angle = angle * radians
            cercle.X = (p.X + lg * Math.Cos(angle))
            cercle.Y = (p.Y + lg * Math.Sin(angle))
            If trouve_full_collide(cercle) Then
                Trouvecollision = True
                Return Trouvecollision
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Places a base point PasCalcul ahead of p along angle, then asks trouve_full_collide_90 for a
    ''' wall 1.2·rayon from that point at angle - 90 degrees. Example: heading 90 with PasCalcul 2
    ''' and rayon 1 tests 2 ahead, then 1.2 further toward heading 0.
    ''' </summary>
    Function trouvecollision2(ByVal p As PointF, ByVal angle As Single, ByVal ray As Single) As Boolean
        Dim angs As Single
        Dim cercle As PointF
        Dim valangl As Single
        Trouvecollision2 = False
        Try
            Dim lg As Single
            lg = PasCalcul
            Dim angles As Single
            angles = angle * radians
            cercle.X = (p.X + lg * Math.Cos(angles))
            cercle.Y = (p.Y + lg * Math.Sin(angles))
            If trouve_full_collide_90(cercle, angle - 90) Then
                Trouvecollision2 = True
                Return Trouvecollision2
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Besides answering, this collects the contour. In mode 1 a wall it hits is copied unchanged
    ''' into tableaudessin_calcul once, with field 15 as the marker; in other modes decale_entité
    ''' adds its offset copy. The calc table is therefore filled in the order the probe meets the
    ''' walls.
    ''' </summary>
    Private Function trouve_full_collide_90(ByVal p As PointF, ByVal angles As Single) As Boolean
        Dim np As PointF
        trouve_full_collide_90 = False

        Dim angs As Single
        angs = angles * radians
        np.X = (p.X + rayon * 1.2 * Math.Cos(angs))
        np.Y = (p.Y + rayon * 1.2 * Math.Sin(angs))
        Dim ind As Integer
        ind = survole_entitée(np.X, np.Y)
        If ind <> -1 Then
            If ModeProfilFinit <> 1 Then
                decale_entité(ind, np)
            Else
                If tableaudessin(15, ind) <> 0 Then
                Else
                    tableaudessin(15, ind) = 1
                    Dim ft(20) As Single
                    ft(1) = tableaudessin(1, ind)
                    ft(3) = tableaudessin(3, ind)
                    ft(4) = tableaudessin(4, ind)
                    ft(5) = tableaudessin(5, ind)
                    ft(6) = tableaudessin(6, ind)
                    ft(7) = tableaudessin(7, ind)
                    enregistre_type_calcul(ft(1), ft, -1)
                End If

            End If
            trouve_full_collide_90 = True
            Return trouve_full_collide_90

        Else
            Return trouve_full_collide_90
        End If
    End Function

    ''' <summary>
    ''' Turns the built contour into G-code. A contour of four axis-aligned lines met during
    ''' roughing goes to GénèrePasseCarré around its centre with each side enlarged by 2, sets
    ''' SortieProfil and returns without emptying the calc table. Otherwise each contour entry is
    ''' copied, rounded to 3 decimals, into tableaudessin with typ in field 19, so it is drawn and
    ''' becomes a wall for the next pass; calcul_trajectoire_by_profil then writes the moves and the
    ''' calc table is emptied.
    ''' </summary>
    Sub transforme_en_passe(ByVal typ As Integer)
        Dim ind As Integer
        EvolTrajectoire = 0
        Dim trt As Integer
        trt = 0
        If IsRectangleProfil() And deccount > 0 Then
            trt = 1
            SortieProfil = True
            Dim [long]() As Single
            ReDim [long](1)
            [long] = Longeurs_Rectangle()
            [long](0) = [long](0) + 2
            [long](1) = [long](1) + 2
            Dim cent As PointF
            cent = Centre_Rectangle()
            PointPocheCentre = cent
            ' The block opens with a G1 to the rectangle's centre, which is also kept as
            ' PointPocheCentre.
            ProfilCNC(ProfilNb) = "G1 X" & Math.Round(cent.X, 2) & " Y" & Math.Round(cent.Y, 2) & sl
            ProfilCNC(ProfilNb) = ProfilCNC(ProfilNb) & GénèrePasseCarré(RayonFraise, cent, [long](0), [long](1))
            ProfilNb = ProfilNb + 1
            Exit Sub
        End If
        If trt = 0 Then

            Dim ft(20) As Single
            For i As Short = 0 To 1000 - 1
                If tableaudessin_calcul(1, i) <> 0 And tableaudessin_calcul(1, i) <> 255 Then
                    ft(1) = tableaudessin_calcul(1, i)

                    ft(3) = Math.Round(tableaudessin_calcul(3, i), 3)
                    ft(4) = Math.Round(tableaudessin_calcul(4, i), 3)

                    ft(5) = Math.Round(tableaudessin_calcul(5, i), 3)
                    ft(6) = Math.Round(tableaudessin_calcul(6, i), 3)
                    ft(7) = Math.Round(tableaudessin_calcul(7, i), 3)
                    ft(8) = Math.Round(tableaudessin_calcul(8, i), 3)

                    ft(15) = 0
                    enregistre_type(ft(1), ft, -1, typ)
                End If
            Next

            calcul_trajectoire_by_profil()
        End If
        ' Zeroing field 1 empties the table; the other fields keep their values until reused.
        For ind = 0 To 1000 - 1
            tableaudessin_calcul(0, ind) = 0
            tableaudessin_calcul(1, ind) = 0
            tableaudessin_calcul(2, ind) = 0
        Next
    End Sub

    ''' <summary>
    ''' Writes one contour into ProfilCNC(ProfilNb). Slots are filled from 0 without gaps, so v - 1
    ''' is the entity met just before v. First entity: G1 to PtDepart, then G1 (with G41 in modes 1
    ''' and 2) to OutP, where the line from PtDepart to PtDepart + (0.01, 20) crosses it. Second
    ''' entity: traite_profil with typetape 1, which adds a G1 to its joining end. Later ones: plain
    ''' traite_profil.
    ''' </summary>
    Sub calcul_trajectoire_by_profil()
        Dim v As Short
        Dim typtape As Integer
        Dim OutP As PointF
        Dim ft(20) As Single
        For v = 0 To 1000 - 1
            If tableaudessin_calcul(1, v) <> 0 And tableaudessin_calcul(1, v) <> 255 Then
                Select Case typtape
                    Case 0
                        ProfilCNC(ProfilNb) = "G1 X" & Math.Round(PtDepart.X, 2) & " Y" & Math.Round(PtDepart.Y, 2) & sl
                        OutP = trouvePointDepProfil(v, PtDepart)
                        Dim g41 As String = ""
                        If ModeProfilFinit = 2 Or ModeProfilFinit = 1 Then g41 = "G41"
                        ProfilCNC(ProfilNb) = ProfilCNC(ProfilNb) & "G1 " & g41 & " X" & Math.Round(OutP.X, 2) & " Y" & Math.Round(OutP.Y, 2) & sl
                        typtape = 1
                    Case 1
                        traite_profil(v - 1, v, 1)
                        typtape = 2
                    Case 2
                        traite_profil(v - 1, v)
                End Select
            End If
        Next
        ProfilCNC(ProfilNb) = ProfilCNC(ProfilNb) & "G1 X" & Math.Round(OutP.X, 2) & " Y" & Math.Round(OutP.Y, 2) & sl
        ' Closing: after the G1 back to OutP, mode 1 cancels compensation with a G1 G40 back to
        ' PtDepart; other modes write a bare G40.
        If ModeProfilFinit = 1 Then
            ProfilCNC(ProfilNb) = ProfilCNC(ProfilNb) & "G1 G40 X" & Math.Round(PtDepart.X, 2) & " Y" & Math.Round(PtDepart.Y, 2) & sl
        Else
            ProfilCNC(ProfilNb) = ProfilCNC(ProfilNb) & "G40" & sl
        End If
        ProfilNb = ProfilNb + 1
    End Sub

    ''' <summary>
    ''' Writes the move for entity ActualID. The end joining the previous entity is found by
    ''' comparing ends at 1 decimal: a match at point 0 makes it the start (tr) and point 1 the
    ''' finish (ft), a match at point 1 the reverse, and later checks win. Example: previous end
    ''' (40, 20), current line (40.04, 20)-(40, 60): point 0 rounds to (40.0, 20.0), giving G1 X40
    ''' Y60. With no match both indices stay 0.
    ''' </summary>
    Sub traite_profil(ByVal LastID As Integer, ByVal ActualID As Integer, Optional ByVal typetape As Integer = 0)
        Dim tr, ft As Short

        Dim ActualPoints(), lastpoints() As PointF
        lastpoints = Trouve_points_entités(LastID)
        ActualPoints = Trouve_points_entités(ActualID)
        If Math.Round(ActualPoints(0).X, 1) = Math.Round(lastpoints(0).X, 1) And Math.Round(ActualPoints(0).Y, 1) = Math.Round(lastpoints(0).Y, 1) Then
            tr = 0
            ft = 1
        End If
        If Math.Round(ActualPoints(0).X, 1) = Math.Round(lastpoints(1).X, 1) And Math.Round(ActualPoints(0).Y, 1) = Math.Round(lastpoints(1).Y, 1) Then
            tr = 0
            ft = 1
        End If
        If Math.Round(ActualPoints(1).X, 1) = Math.Round(lastpoints(0).X, 1) And Math.Round(ActualPoints(1).Y, 1) = Math.Round(lastpoints(0).Y, 1) Then
            tr = 1
            ft = 0
        End If

        If Math.Round(ActualPoints(1).X, 1) = Math.Round(lastpoints(1).X, 1) And Math.Round(ActualPoints(1).Y, 1) = Math.Round(lastpoints(1).Y, 1) Then
            tr = 1
            ft = 0
        End If

        Dim cr As Single
        Select Case tableaudessin_calcul(1, ActualID)
            Case ARC
                If typetape = 1 Then
                    ProfilCNC(ProfilNb) = ProfilCNC(ProfilNb) & "G1 X" & Math.Round(ActualPoints(tr).X, 2) & " Y" & Math.Round(ActualPoints(tr).Y, 2) & sl
                End If

                ' Arc radius for R, to 2 decimals; in mode 1 a radius below RayonFraise is raised
                ' to it.
                cr = Math.Round(tableaudessin_calcul(5, ActualID), 2)
                If cr < RayonFraise And ModeProfilFinit = 1 Then
                    cr = RayonFraise
                End If

                ProfilCNC(ProfilNb) = ProfilCNC(ProfilNb) & trouve_G2_G3(ActualID, ActualPoints(tr)) & " X" & Math.Round(ActualPoints(ft).X, 2) & " Y" & Math.Round(ActualPoints(ft).Y, 2) & " R" & cr & sl
            Case LIGNE
                If typetape = 1 Then
                    ProfilCNC(ProfilNb) = ProfilCNC(ProfilNb) & "G1 X" & Math.Round(ActualPoints(tr).X, 2) & " Y" & Math.Round(ActualPoints(tr).Y, 2) & sl
                End If
                ProfilCNC(ProfilNb) = ProfilCNC(ProfilNb) & "G1 X" & Math.Round(ActualPoints(ft).X, 2) & " Y" & Math.Round(ActualPoints(ft).Y, 2) & sl
        End Select
    End Sub

    ''' <summary>
    ''' Returns the two end points of a calc-table entity. Lines give fields 3-4 and 5-6. Arc angles
    ''' are mirrored as 360 minus the angle: centre (0,0), radius 10, start 0, sweep 90 give (10, 0)
    ''' and then the point at 270 degrees, (0, -10). Other codes give two (0, 0) points.
    ''' </summary>
    Function Trouve_points_entités(ByVal id As Integer) As PointF()
        Dim pointsEnt(1) As PointF
        Select Case tableaudessin_calcul(1, id)
            Case LIGNE
                pointsEnt(0).X = tableaudessin_calcul(3, id)
                pointsEnt(0).Y = tableaudessin_calcul(4, id)
                pointsEnt(1).X = tableaudessin_calcul(5, id)
                pointsEnt(1).Y = tableaudessin_calcul(6, id)
            Case ARC
                pointsEnt(0).X = 0
                pointsEnt(0).Y = 0
                Dim ap, cf As Single
                Dim pt As PointF
                Dim sx, sy, Angl As Single
                Dim sens As Short
                ap = tableaudessin_calcul(6, id)
                cf = tableaudessin_calcul(7, id)
                If tableaudessin(7, id) > 0 Then
                    sens = 1
                Else
                    sens = 2
                End If
                Angl = ap * radians + cf * radians
                If Angl > 360.0# * radians Then Angl = Angl - 360.0# * radians
                cf = ap * radians
                ap = Angl
                cf = 360.0# * radians - cf
                ap = (360.0# * radians) - ap
                sy = (System.Math.Sin(cf) * tableaudessin_calcul(5, id)) + tableaudessin_calcul(4, id)
                sx = (System.Math.Cos(cf) * tableaudessin_calcul(5, id)) + tableaudessin_calcul(3, id)
                pointsEnt(0).X = sx
                pointsEnt(0).Y = sy

                sy = (System.Math.Sin(ap) * tableaudessin_calcul(5, id)) + tableaudessin_calcul(4, id)
                sx = (System.Math.Cos(ap) * tableaudessin_calcul(5, id)) + tableaudessin_calcul(3, id)
                pointsEnt(1).X = sx
                pointsEnt(1).Y = sy
        End Select
        Return pointsEnt
    End Function

    ''' <summary>
    ''' Entry point of a contour: the intersection of the line through fields 3-6 of the entity with
    ''' the line from p to p + (0.01, 20). The 0.01 keeps the second line's X values different at 3
    ''' decimals, so intersectionrenvoie does not take its vertical-line case for that line.
    ''' </summary>
    Function trouvePointDepProfil(ByVal idelement As Integer, ByVal p As PointF) As PointF
        Dim p1 As PointF
        p1.X = p.X
        p1.Y = p.Y
        Dim p2 As PointF
        p2.X = p.X + 0.01
        p2.Y = p.Y + 20
        Return intersectionrenvoie(tableaudessin_calcul(3, idelement), tableaudessin_calcul(4, idelement), tableaudessin_calcul(5, idelement), tableaudessin_calcul(6, idelement), p1.X, p1.Y, p2.X, p2.Y)
    End Function

    ''' <summary>
    ''' Returns G2 when p matches the arc's first point and G3 when it matches the second (to 1
    ''' decimal), for a positive sweep in tableaudessin_calcul row 7; otherwise the two are swapped.
    ''' When p matches neither point it returns the text "Error", which then goes into the G-code line.
    ''' </summary>
    Function trouve_G2_G3(ByVal idelement As Integer, ByVal p As PointF) As String
        Dim PtsEnt() As PointF
        Dim sens As Short
        trouve_G2_G3 = "Error"

        PtsEnt = Trouve_points_entités(idelement)

        If tableaudessin_calcul(7, idelement) > 0 Then
            sens = 1
        Else
            sens = 2
        End If
        Dim tipoint As Short

        If Math.Round(p.X, 1) = Math.Round(PtsEnt(0).X, 1) And Math.Round(p.Y, 1) = Math.Round(PtsEnt(0).Y, 1) Then
            tipoint = 1
        End If
        If Math.Round(p.X, 1) = Math.Round(PtsEnt(1).X, 1) And Math.Round(p.Y, 1) = Math.Round(PtsEnt(1).Y, 1) Then
            tipoint = 2
        End If
        If tipoint = 1 And sens = 1 Then
            trouve_G2_G3 = "G2"
        End If
        If tipoint = 2 And sens = 1 Then
            trouve_G2_G3 = "G3"
        End If
        If tipoint = 1 And sens = 2 Then
            trouve_G2_G3 = "G3"
        End If
        If tipoint = 2 And sens = 2 Then
            trouve_G2_G3 = "G2"
        End If
    End Function

    ''' <summary>
    ''' True when the calc contour has exactly four code-1 entries, no code-2 or code-3 ones, and
    ''' four LIGNE entries that is_droite finds horizontal or vertical.
    ''' </summary>
    Function IsRectangleProfil() As Boolean
        Dim info As Boolean
        info = False
        Dim cmptdroite As Integer
        If NbEntitéCalcul(1) = 4 And NbEntitéCalcul(2) = 0 And NbEntitéCalcul(3) = 0 Then
            Dim ind As Short
            Dim ft(20) As Single
            For i As Short = 0 To 1000 - 1
                If tableaudessin_calcul(1, i) <> 0 And tableaudessin_calcul(1, i) <> 255 Then
                    If tableaudessin_calcul(1, i) = LIGNE Then
                        If is_droite(i) Then
                            cmptdroite = cmptdroite + 1
                        End If
                    End If
                End If
            Next
        End If
        If cmptdroite = 4 Then info = True
        Return info
    End Function

    ''' <summary>
    ''' Counts in tableaudessin, not the calc table: two code-1, no code-2 and two code-3 entries
    ''' make CalculTrajectoire refuse the drawing.
    ''' </summary>
    Function IsLumiere() As Boolean
        Dim info As Boolean
        info = False
        Dim cmptdroite As Integer
        If NbEntiteCalcule(1) = 2 And NbEntiteCalcule(2) = 0 And NbEntiteCalcule(3) = 2 Then
            info = True
        End If
        Return info
    End Function

    ''' <summary>
    ''' Width and height of the box around the axis-aligned lines of the calc table; -1000 marks a
    ''' bound not yet seeded. Example: sides at X 10 and 50 and at Y 0 and 30 give (40, 30), which
    ''' transforme_en_passe enlarges to (42, 32).
    ''' </summary>
    Function Longeurs_Rectangle() As Single()
        Dim [long]() As Single
        ReDim [long](1)
        Dim tx1, tx2, ty1, ty2 As Single
        tx1 = -1000
        ty1 = -1000
        For i As Short = 0 To 1000 - 1
            If tableaudessin_calcul(1, i) <> 0 And tableaudessin_calcul(1, i) <> 255 Then
                If tableaudessin_calcul(1, i) = LIGNE Then
                    If is_droite(i) Then
                        If tx1 = -1000 Then
                            tx1 = tableaudessin_calcul(3, i)
                            tx2 = tableaudessin_calcul(5, i)
                        End If
                        If ty1 = -1000 Then
                            ty1 = tableaudessin_calcul(4, i)
                            ty2 = tableaudessin_calcul(6, i)
                        End If
                        If tableaudessin_calcul(3, i) < tx1 Then
                            tx1 = tableaudessin_calcul(3, i)
                        End If
                        If tableaudessin_calcul(5, i) < tx1 Then
                            tx1 = tableaudessin_calcul(5, i)
                        End If
                        If tableaudessin_calcul(3, i) > tx2 Then
                            tx2 = tableaudessin_calcul(3, i)
                        End If
                        If tableaudessin_calcul(5, i) > tx2 Then
                            tx2 = tableaudessin_calcul(5, i)
                        End If

                        If tableaudessin_calcul(4, i) < ty1 Then
                            ty1 = tableaudessin_calcul(4, i)
                        End If
                        If tableaudessin_calcul(6, i) < ty1 Then
                            ty1 = tableaudessin_calcul(6, i)
                        End If
                        If tableaudessin_calcul(4, i) > ty2 Then
                            ty2 = tableaudessin_calcul(4, i)
                        End If
                        If tableaudessin_calcul(6, i) > ty2 Then
                            ty2 = tableaudessin_calcul(6, i)
                        End If
                    End If
                End If
            End If
        Next
        [long](0) = tx2 - tx1
        [long](1) = ty2 - ty1
        If [long](0) < -1 Then [long](0) = [long](0) * -1
        If [long](1) < -1 Then [long](1) = [long](1) * -1
        Return [long]
    End Function
    ''' <summary>
    ''' Centre taken from the midpoints in rows 7 and 8: a vertical line gives Y and a horizontal
    ''' one gives X. The centre keeps the precision of those midpoints.
    ''' </summary>
    Function Centre_Rectangle() As PointF
        Dim centre As PointF
        For i As Short = 0 To 1000 - 1
            If tableaudessin_calcul(1, i) <> 0 And tableaudessin_calcul(1, i) <> 255 Then
                If tableaudessin_calcul(1, i) = LIGNE Then
                    If Math.Round(tableaudessin_calcul(3, i), 2) = Math.Round(tableaudessin_calcul(5, i), 2) Then
                        centre.Y = tableaudessin_calcul(8, i)
                    End If
                    If Math.Round(tableaudessin_calcul(4, i), 2) = Math.Round(tableaudessin_calcul(6, i), 2) Then
                        centre.X = tableaudessin_calcul(7, i)
                    End If
                End If
            End If
        Next
        Return centre
    End Function
    ''' <summary>
    ''' True when the line is vertical or horizontal, with ends compared at 2 decimals.
    ''' </summary>
    Function is_droite(ByVal EntId As Integer) As Boolean
        is_droite = False
        If Math.Round(tableaudessin_calcul(3, EntId), 2) = Math.Round(tableaudessin_calcul(5, EntId), 2) Then
            is_droite = True
        End If
        If Math.Round(tableaudessin_calcul(4, EntId), 2) = Math.Round(tableaudessin_calcul(6, EntId), 2) Then
            is_droite = True
        End If
    End Function

    ''' <summary>
    ''' Clears the field-15 markers in the first 1000 slots, so the next pass may copy or offset
    ''' those walls again; calculs_Go calls it only after the finishing pass.
    ''' </summary>
    Sub re_initialise_profilfinit()
        For i As Short = 0 To 1000 - 1
            tableaudessin(15, i) = 0
        Next
    End Sub

    ''' <summary>
    ''' Counts calc-table entries with the given code over all 1000 slots, ignoring empty and 255
    ''' ones; gaps do not stop the count.
    ''' </summary>
    Function NbEntitéCalcul(ByVal typ As Integer) As Integer
        Dim compt As Integer
        compt = 0
        Dim ind As Short
        Dim ft(20) As Single

        For i As Short = 0 To 1000 - 1
            If tableaudessin_calcul(1, i) <> 0 And tableaudessin_calcul(1, i) <> 255 Then
                If tableaudessin_calcul(1, i) = typ Then
                    compt = compt + 1
                End If
            End If
        Next
        Return compt
    End Function

    ''' <summary>
    ''' Same count over the first 1000 slots of tableaudessin.
    ''' </summary>
    Function NbEntiteCalcule(ByVal typ As Integer) As Integer
        Dim compt As Integer
        compt = 0
        Dim ind As Short
        Dim ft(20) As Single

        For i As Short = 0 To 1000 - 1
            If tableaudessin(1, i) <> 0 And tableaudessin(1, i) <> 255 Then
                If tableaudessin(1, i) = typ Then
                    compt = compt + 1
                End If
            End If
        Next
        Return compt
    End Function

    ''' <summary>
    ''' Adds the offset copy of a wall to the contour, once per wall: field 15 is set before the
    ''' copy, while a wall that ValidEntite refuses stays unmarked and is refused again on later
    ''' touches. Lines get a parallel at decal on the probe's side. Arcs keep centre and angles and
    ''' shrink by decal when the probe is inside, grow otherwise. Other codes only get the marker.
    ''' </summary>
    Sub decale_entité(ByVal EntId As Integer, ByVal p As PointF)
        Dim dec As Single
        dec = decal
        If tableaudessin(15, EntId) <> 0 Then Exit Sub
        If ValidEntite(EntId) = False Then Exit Sub
        tableaudessin(15, EntId) = 1
        Dim ft(20) As Single
        Select Case tableaudessin(1, EntId)

            Case LIGNE
                Dim cad As CadLine
                cad = renvoieparrallèle(tableaudessin(3, EntId), tableaudessin(4, EntId), tableaudessin(5, EntId), tableaudessin(6, EntId), p.X, p.Y, dec)
                ft(1) = LIGNE
                ft(3) = cad.p1.X
                ft(4) = cad.p1.Y
                ft(5) = cad.p2.X
                ft(6) = cad.p2.Y
                enregistre_type_calcul(ft(1), ft, -1)
                Dim cd1, cd2 As Single
                Dim vv As PointF
                ' When this line and the entry before it are both lines, their intersection
                ' replaces the nearer end of each, so consecutive offsets meet at a corner;
                ' calculparcours2 applies the same rule to close the contour.
                If last_entite <> -1 And actual_entite <> -1 Then
                    If tableaudessin_calcul(1, last_entite) = LIGNE And tableaudessin_calcul(1, actual_entite) = LIGNE And actual_entite <> last_entite Then
                        vv = intersectionrenvoie(tableaudessin_calcul(3, last_entite), tableaudessin_calcul(4, last_entite), tableaudessin_calcul(5, last_entite), tableaudessin_calcul(6, last_entite), tableaudessin_calcul(3, actual_entite), tableaudessin_calcul(4, actual_entite), tableaudessin_calcul(5, actual_entite), tableaudessin_calcul(6, actual_entite))
                        cd1 = distancepyta(tableaudessin_calcul(3, actual_entite), tableaudessin_calcul(4, actual_entite), vv.X, vv.Y)
                        cd2 = distancepyta(tableaudessin_calcul(5, actual_entite), tableaudessin_calcul(6, actual_entite), vv.X, vv.Y)

                        If cd1 < cd2 Then
                            tableaudessin_calcul(3, actual_entite) = Math.Round(vv.X, 3)
                            tableaudessin_calcul(4, actual_entite) = Math.Round(vv.Y, 3)
                        Else
                            tableaudessin_calcul(5, actual_entite) = Math.Round(vv.X, 3)
                            tableaudessin_calcul(6, actual_entite) = Math.Round(vv.Y, 3)
                        End If

                        cd1 = distancepyta(tableaudessin_calcul(3, last_entite), tableaudessin_calcul(4, last_entite), vv.X, vv.Y)
                        cd2 = distancepyta(tableaudessin_calcul(5, last_entite), tableaudessin_calcul(6, last_entite), vv.X, vv.Y)
                        If cd1 < cd2 Then
                            tableaudessin_calcul(3, last_entite) = Math.Round(vv.X, 3)
                            tableaudessin_calcul(4, last_entite) = Math.Round(vv.Y, 3)
                        Else
                            tableaudessin_calcul(5, last_entite) = Math.Round(vv.X, 3)
                            tableaudessin_calcul(6, last_entite) = Math.Round(vv.Y, 3)
                        End If
                    End If
                End If

            Case ARC
                Dim cd As Single
                cd = distancepyta(tableaudessin(3, EntId), tableaudessin(4, EntId), p.X, p.Y)
                ft(1) = ARC
                ft(3) = tableaudessin(3, EntId)
                ft(4) = tableaudessin(4, EntId)
                ft(6) = tableaudessin(6, EntId)
                ft(7) = tableaudessin(7, EntId)
                ' Example: radius 20 and decal 5 give 15 when the probe is 12 from the centre, 25
                ' when it is 23 away. In mode 2 a result below RayonFraise is dropped, and a
                ' result of 0 or less is never stored.
                If cd < tableaudessin(5, EntId) Then
                    ft(5) = tableaudessin(5, EntId) - (dec)
                Else
                    ft(5) = tableaudessin(5, EntId) + dec
                End If
                If ModeProfilFinit = 2 Then
                    If RayonFraise > ft(5) Then Exit Sub
                End If
                If ft(5) > 0 Then
                    enregistre_type_calcul(ft(1), ft, -1)
                End If

        End Select
    End Sub

    Private Function ValidEntite(ByVal EntId As Integer) As Boolean
        ValidEntite = True
        Dim dist As Single
        Select Case tableaudessin(1, EntId)
            Case LIGNE
                dist = distancepyta(tableaudessin(3, EntId), tableaudessin(4, EntId), tableaudessin(5, EntId), tableaudessin(6, EntId))
                If dist < RayonFraise Then
                    ValidEntite = False
                    Return False
                End If
            Case ARC
                If tableaudessin(5, EntId) < RayonFraise Then
                    ValidEntite = False
                    Return False
                End If
        End Select
    End Function

    ''' <summary>
    ''' Builds the line parallel to (x1,y1)-(x2,y2) at distance dec on the side of (x3,y3): Prenvoie
    ''' finds the foot P of the perpendicular from that point, a point is placed dec from P at the
    ''' angle distancerayon gives for the two points (converted with degrées and radians), and
    ''' parral_ligne moves the segment through it.
    ''' </summary>
    Private Function renvoieparrallèle(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal x3 As Single, ByVal y3 As Single, ByVal dec As Single) As CadLine
        Dim P As CadPoint
        Dim ProToRed As CadLine
        Prenvoie(x1, y1, x2, y2, x3, y3, P)
        Dim newp As CadLine
        Dim dpp2, vpx, vpy As Single
        dpp2 = Fix(Math.Round(distancepyta(P.X, P.Y, x3, y3), 2))
        If dpp2 < 0 Then
            dpp2 = dec * -1
        Else
            dpp2 = dec
        End If
        vpx = distancerayon(x3, y3, P.X, P.Y, 0)

        vpx = vpx * degrées
        vpx = vpx * radians
        vpy = P.X + dpp2 * Math.Cos(vpx)
        vpx = P.Y + dpp2 * Math.Sin(vpx)
        Me.parral_ligne(x1, y1, x2, y2, vpy, vpx, ProToRed)
        newp.p1.X = ProToRed.p1.X
        newp.p1.Y = ProToRed.p1.Y
        newp.p2.X = ProToRed.p2.X
        newp.p2.Y = ProToRed.p2.Y
        Return newp
    End Function

    ''' <summary>
    ''' Moves the segment so it passes through (X3, y3): the foot of the perpendicular from that
    ''' point is found, and each new end is placed from (X3, y3) at the distance and distancerayon
    ''' angle of the matching old end from that foot. The result goes out through Prota; the return
    ''' value is Nothing.
    ''' </summary>
    Public Function parral_ligne(ByRef X1 As Single, ByRef y1 As Single, ByRef x2 As Single, ByRef y2 As Single, ByRef X3 As Single, ByRef y3 As Single, ByRef Prota As CadLine)
        Dim b1, b2, dec As Single
        Dim D1 As CadLine
        D1.p1.X = Math.Round(X1, 3)
        D1.p1.Y = Math.Round(y1, 3)
        D1.p2.X = Math.Round(x2, 3)
        D1.p2.Y = Math.Round(y2, 3)
        Dim p1, Pperpen As CadPoint
        p1.X = Math.Round(X3, 3)
        p1.Y = Math.Round(y3, 3)
        droiteperpenpoint(D1, p1, Pperpen)
        dec = distancepyta(Pperpen.X, Pperpen.Y, X1, y1)
        b1 = distancerayon(X1, y1, Pperpen.X, Pperpen.Y, 0)
        Prota.p1.X = (X3 + dec * Math.Cos(b1))
        Prota.p1.Y = (y3 + dec * Math.Sin(b1))
        dec = distancepyta(Pperpen.X, Pperpen.Y, x2, y2)
        b2 = distancerayon(x2, y2, Pperpen.X, Pperpen.Y, 0)
        Prota.p2.X = (X3 + dec * Math.Cos(b2))
        Prota.p2.Y = (y3 + dec * Math.Sin(b2))
        Return Nothing
    End Function

    ''' <summary>
    ''' Foot of the perpendicular from p1 onto D1, written into Pperpen. A vertical D1 gives (its X,
    ''' p1.Y) and a horizontal one (p1.X, its Y); others go through droiteperpen, TROUVEAB and
    ''' TROUVECOORXYINTER. When both tests hold, the horizontal result is kept.
    ''' </summary>
    Public Function droiteperpenpoint(ByRef D1 As CadLine, ByRef p1 As CadPoint, ByRef Pperpen As CadPoint)
        On Error Resume Next
        Dim Aperp, Bperp, AB, BB, TPX, TPY As Single

        Dim decim As Short
        If D1.p1.X = D1.p2.X Then

            Pperpen.X = D1.p1.X
            Pperpen.Y = p1.Y
            decim = 1
        End If
        If D1.p1.Y = D1.p2.Y Then
            Pperpen.X = p1.X
            Pperpen.Y = D1.p1.Y
            decim = 1
        End If
        If decim = 0 Then
            Aperp = droiteperpen(D1, p1, 1)
            Bperp = droiteperpen(D1, p1, 2)
            TPX = D1.p1.X
            TPY = D1.p1.Y
            AB = D1.p2.X
            BB = D1.p2.Y

            Dim D2 As CadLine
            D2.p1.X = TROUVEAB(TPX, TPY, AB, BB, 1)
            D2.p1.Y = TROUVEAB(TPX, TPY, AB, BB, 2)
            Pperpen.X = TROUVECOORXYINTER(Aperp, Bperp, D2.p1.X, D2.p1.Y, 2)
            Pperpen.Y = TROUVECOORXYINTER(Aperp, Bperp, D2.p1.X, D2.p1.Y, 1)

        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Perpendicular through p1: a is -1 over TROUVEAB's mode-1 value for D1, and mode 2 returns
    ''' p1.Y - a·p1.X. With that value at 2 and p1 (1, 3), a is -0.5 and mode 2 gives 3.5, the line
    ''' y = -0.5x + 3.5 through (1, 3). Other AB values return Nothing.
    ''' </summary>
    Public Function droiteperpen(ByRef D1 As CadLine, ByRef p1 As CadPoint, ByRef AB As Short)
        On Error Resume Next
        Dim a, b As Single

        a = (-1) / TROUVEAB(D1.p1.X, D1.p1.Y, D1.p2.X, D1.p2.Y, 1)
        b = p1.X * a - p1.Y

        Select Case AB
            Case 1
                Return a
            Case 2

                Return b * -1
        End Select
        Return Nothing
    End Function

    ''' <summary>
    ''' Foot of the perpendicular from (x3, y3) onto the line through (x1,y1)-(x2,y2), returned in
    ''' po; vertical and horizontal lines are handled directly, as in droiteperpenpoint.
    ''' </summary>
    Private Sub Prenvoie(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal x3 As Single, ByVal y3 As Single, ByRef po As CadPoint)
        Dim aa, bb, cc, dd, dd2, ff As Single
        Dim ret As Short
        If x1 = x2 Then
            cc = x1
            dd = y3
            ret = 1
        End If

        If y1 = y2 Then
            cc = x3
            dd = y2
            ret = 1
        End If

        If ret = 0 Then
            Dim p2P As CadPoint
            p2P.X = x3
            p2P.Y = y3
            Dim D1 As CadLine
            D1.p1.X = x1
            D1.p1.Y = y1
            D1.p2.X = x2
            D1.p2.Y = y2

            aa = droiteperpen(D1, p2P, 1)
            dd2 = droiteperpen(D1, p2P, 2)
            Dim tpx, tpy, tbx, tby As Single
            tpx = x1
            tpy = y1
            tbx = x2
            tby = y2
            bb = TROUVEAB(tpx, tpy, tbx, tby, 1)
            ff = TROUVEAB(tpx, tpy, tbx, tby, 2)

            cc = TROUVECOORXYINTER(aa, dd2, bb, ff, 2)
            dd = TROUVECOORXYINTER(aa, dd2, bb, ff, 1)

        End If
        po.X = cc
        po.Y = dd
    End Sub

    ''' <summary>
    ''' Intersection of two lines given by two points each. The inputs are ByRef and rounded to 3
    ''' decimals in place, so table fields passed in come back rounded. xp carries the Y result and
    ''' yp the X result until they are swapped into vp. Example: (10,0)-(10,50) and (0,20)-(40,20)
    ''' take the first case and return (10, 20).
    ''' </summary>
    Public Function intersectionrenvoie(ByRef CX1 As Single, ByRef CY1 As Single, ByRef CX2 As Single, ByRef CY2 As Single, ByRef CX3 As Single, ByRef CY3 As Single, ByRef CX4 As Single, ByRef CY4 As Single) As PointF
        Dim ap1, ap2, bp1, bp2 As Single
        Dim xp, yp As Single
        Dim vp As PointF
        Dim tst As Short
        tst = 0
        CX1 = Math.Round(CX1, 3)
        CY1 = Math.Round(CY1, 3)
        CX2 = Math.Round(CX2, 3)
        CY2 = Math.Round(CY2, 3)
        CX3 = Math.Round(CX3, 3)
        CY3 = Math.Round(CY3, 3)
        CX4 = Math.Round(CX4, 3)
        CY4 = Math.Round(CY4, 3)

        If CX1 = CX2 And CY3 = CY4 Then xp = CY3 : yp = CX1 : tst = 1
        If CX3 = CX4 And CY1 = CY2 Then xp = CY1 : yp = CX3 : tst = 2
        ' First line vertical: X is its X, and Y comes from the other line's TROUVEAB values; the
        ' next block mirrors this for a vertical second line.
        If CX1 = CX2 And CY3 <> CY4 Then
            bp1 = TROUVEAB(CX3, CY3, CX4, CY4, 1)
            bp2 = TROUVEAB(CX3, CY3, CX4, CY4, 2)
            xp = (CX1 * bp1) + bp2
            yp = CX1
            tst = 3
        End If
        If CX3 = CX4 And CY1 <> CY2 Then
            ap1 = TROUVEAB(CX1, CY1, CX2, CY2, 1)
            ap2 = TROUVEAB(CX1, CY1, CX2, CY2, 2)
            xp = (CX3 * ap1) + ap2
            yp = CX3
            tst = 4
        End If
        If tst = 0 Then
            ap1 = TROUVEAB(CX1, CY1, CX2, CY2, 1)
            ap2 = TROUVEAB(CX1, CY1, CX2, CY2, 2)
            bp1 = TROUVEAB(CX3, CY3, CX4, CY4, 1)
            bp2 = TROUVEAB(CX3, CY3, CX4, CY4, 2)

            xp = TROUVECOORXYINTER(ap1, ap2, bp1, bp2, 1)
            yp = TROUVECOORXYINTER(ap1, ap2, bp1, bp2, 2)
        End If
        vp.X = yp
        vp.Y = xp
        Return vp
    End Function

    ''' <summary>
    ''' Casts 72 rays from p, one every 5 degrees, and returns the longest first-hit distance found
    ''' by lance_rayon_pts; rays meeting nothing within 100 add nothing.
    ''' </summary>
    Private Function trouve_distance_max(ByVal p As PointF) As Single
        Dim i As Integer
        ptsrayon = 0
        ptsmini.X = p.X
        ptsmini.Y = p.Y
        For i = 0 To 359 Step 5
            lance_rayon_pts(p, i)
        Next
        Return ptsrayon
    End Function

    ''' <summary>
    ''' Walks from 1 to below 100 in 0.1 steps and stops at the first point on an entity, storing
    ''' its distance in ptsrayon when larger. Example: rays first hitting at 12, 30 and 18 leave 30.
    ''' The return value is 0 whether or not it hits.
    ''' </summary>
    Private Function lance_rayon_pts(ByVal p As PointF, ByVal angle As Single) As Single
        Dim decik As Integer = -1
        angle = angle * radians
        Dim newp As PointF
        Dim dist As Double
        Dim dis2 As Single
        dist = 1
        Do While dist < 100
            newp.X = (p.X + dist * Math.Cos(angle))
            newp.Y = (p.Y + dist * Math.Sin(angle))
            decik = -1
            decik = survole_entitée(newp.X, newp.Y)
            If decik <> -1 Then
                dis2 = distancepyta(p.X, p.Y, newp.X, newp.Y)
                If dis2 > ptsrayon Or ptsrayon = 0 Then
                    ptsrayon = dis2
                Else
                    Exit Do
                End If
                Return 0
            End If
            dist += 0.1
        Loop

        Return lance_rayon_pts
    End Function

    ''' <summary>
    ''' Walks from 0.05 in 0.1 steps for 5000 steps, about 500 units, and returns the index of the
    ''' first entity hit, or -1; on the way it keeps the longest distance walked in longrayon and
    ''' its angle in anglerayon.
    ''' </summary>
    Private Function lance_rayon(ByVal p As PointF, ByVal angle As Single) As Integer
        Dim decik As Integer = -1
        angle = angle * radians
        Dim newp As PointF
        Dim dist As Double
        dist = 0.05
        Dim [long] As Single
        Dim ind As Integer
        For ind = 0 To 5000 - 1
            newp.X = (p.X + dist * Math.Cos(angle))
            newp.Y = (p.Y + dist * Math.Sin(angle))

            If dist > longrayon Then
                longrayon = dist
                anglerayon = angle
                var_point = 1
            End If
            decik = -1
            decik = survole_entitée(newp.X, newp.Y)
            If decik <> -1 Then
                Return decik
            End If
            dist = dist + 0.1
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Writes the operation back into the block. Slots 0-2 and 6-9 are written only when
    ''' TypeOperation was set by a calculation in this session; Load does not set it, so saving an
    ''' already computed block rewrites just profile, start point, depths, pass count, allowance,
    ''' descent index and tool.
    ''' </summary>
    Sub EnregistreDataBloc()
        ForDes.FonctionFaoString(IDbloc, 3) = ConcatProfilToString()
        ForDes.FonctionFaoString(IDbloc, 4) = PtDepart.X & "|" & PtDepart.Y
        If TypeOperation = "PocheCirculaire" Then
            ForDes.FonctionFaoString(IDbloc, 0) = Out_CNC_trajectoire
            ForDes.FonctionFaoString(IDbloc, 1) = NomOperation
            ForDes.FonctionFaoString(IDbloc, 2) = TypeOperation
            ForDes.FonctionFao(IDbloc, 6) = PointPocheCentre.X
            ForDes.FonctionFao(IDbloc, 7) = PointPocheCentre.Y
            ForDes.FonctionFao(IDbloc, 8) = ForDes.MagOutils(toolID, 2)
            ForDes.FonctionFao(IDbloc, 9) = valP(0)
        End If
        If TypeOperation = "PocheQuelconque" Then
            ForDes.FonctionFaoString(IDbloc, 0) = Out_CNC_trajectoire
            ForDes.FonctionFaoString(IDbloc, 1) = NomOperation
            ForDes.FonctionFaoString(IDbloc, 2) = TypeOperation
            ForDes.FonctionFao(IDbloc, 6) = PointPocheCentre.X
            ForDes.FonctionFao(IDbloc, 7) = PointPocheCentre.Y
            ForDes.FonctionFao(IDbloc, 8) = ForDes.MagOutils(toolID, 2)
            ForDes.FonctionFao(IDbloc, 9) = valP(0)
        End If
        ForDes.FonctionFao(IDbloc, 2) = depprof.Value
        ForDes.FonctionFao(IDbloc, 3) = finprof.Value
        ForDes.FonctionFao(IDbloc, 4) = NombrePasse.Value
        ForDes.FonctionFao(IDbloc, 5) = surepp.Value

        ForDes.FonctionFao(IDbloc, 10) = ComboTypeDeDescente.SelectedIndex
        ForDes.FonctionFao(IDbloc, 20) = toolID
    End Sub

    ''' <summary>
    ''' Opens the path editor on this form only when a path exists; any error shows a plain message.
    ''' </summary>
    Private Sub BtnEditTrajectoire_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnEditTrajectoire.Click
        Try
            If Out_CNC_trajectoire <> "" Then
                Dim FEdit As New EditTrajectoire(Me)
                FEdit.Show()
            End If
        Catch ex As Exception
            MsgBox("Erreur")
        End Try
    End Sub

    ''' <summary>
    ''' The timer that keeps depth per pass and pass count in step is paused, and both buttons are
    ''' disabled during the work. With no path yet it computes first, then saves and closes, after a
    ''' warning when the result is still empty; on failure the buttons come back and the form stays
    ''' open.
    ''' </summary>
    Private Sub BtnValidOperation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnValidOperation.Click
        Timer1.Enabled = False
        EnCours.Visible = True
        lblProgress.Visible = True
        EnCours.Refresh()
        lblProgress.Refresh()
        BtnValidOperation.Enabled = False
        BtnEditTrajectoire.Enabled = False

        If Out_CNC_trajectoire = "" Then
            If CalculTrajectoire() Then
                If Out_CNC_trajectoire = "" Then
                    MsgBox("Trajectoire non calculé !")
                End If
                EnregistreDataBloc()
                Me.Close()
            Else
                BtnValidOperation.Enabled = True
                BtnEditTrajectoire.Enabled = True
            End If
        Else
            EnregistreDataBloc()
            Me.Close()
        End If
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Only warns; the stored path is kept until it is recomputed.
    ''' </summary>
    Private Sub surepp_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles surepp.ValueChanged
        If Out_CNC_trajectoire <> "" And chargeforms = 1 Then
            ListValid.Text = "Changer la sur-épaisseur nécessite un re-calcul de la trajectoire !"
        End If
    End Sub

    ''' <summary>
    ''' Depth changes keep the depth per pass and recompute the count.
    ''' </summary>
    Private Sub depprof_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles depprof.ValueChanged
        calculNBpasse()
    End Sub

    Private Sub finprof_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles finprof.ValueChanged
        calculNBpasse()
    End Sub

    ''' <summary>
    ''' Disables this form before showing the tool list.
    ''' </summary>
    Private Sub btnchoixliste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnchoixliste.Click
        Dim formxy As Liste_outils

        formxy = New Liste_outils(Me, ForDes, False)
        Enabled = False
        formxy.Show()
    End Sub
    ''' <summary>
    ''' Plain X/Y pair used by the perpendicular and parallel helpers.
    ''' </summary>
    Structure CadPoint
        Dim X As Single
        Dim Y As Single
    End Structure

    Structure CadLine
        Dim p1 As CadPoint
        Dim p2 As CadPoint
    End Structure

    ''' <summary>
    ''' Leaving the depth-per-pass field recomputes the count from it.
    ''' </summary>
    Private Sub Profpasses_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Profpasses.LostFocus
        calculNBpasse()
    End Sub

    ''' <summary>
    ''' Leaving the count field recomputes the depth per pass.
    ''' </summary>
    Private Sub NombrePasse_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NombrePasse.LostFocus
        calculProfpasse()
    End Sub

    Private Sub NombrePasse_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NombrePasse.MouseUp
        calculProfpasse()
    End Sub

    Private Sub Profpasses_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Profpasses.MouseUp
        calculNBpasse()
    End Sub

    ''' <summary>
    ''' Each tick derives the depth per pass from the count, then the count from that depth, so both
    ''' settle: span 13 with 6 passes gives 2.167, and 13 / 2.167 rounds back to 6.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        calculProfpasse()
        calculNBpasse()
    End Sub

    ''' <summary>
    ''' Serialises LIGNE, CERCLE and ARC entries as eight '|'-separated fields (code, field 2,
    ''' fields 3-8), each record ending with '@'; box lines, code-5 entries and freed slots are left
    ''' out. ConcatStringToProfil reads this format back.
    ''' </summary>
    Private Function ConcatProfilToString() As String
        Dim Det As String
        Dim i As Short
        Det = ""
        Do While tableaudessin(1, i) <> 0
            If tableaudessin(1, i) = LIGNE Or tableaudessin(1, i) = CERCLE Or tableaudessin(1, i) = ARC Then
                Det = Det & tableaudessin(1, i) & "|" & tableaudessin(2, i)
                Det = Det & "|" & tableaudessin(3, i) & "|" & tableaudessin(4, i)
                Det = Det & "|" & tableaudessin(5, i) & "|" & tableaudessin(6, i)
                Det = Det & "|" & tableaudessin(7, i) & "|" & tableaudessin(8, i) & "@"
            End If
            i += 1
        Loop
        Return Det
    End Function
    ''' <summary>
    ''' Rebuilds tableaudessin from that text: each '@' record is split on '|', fields 0-7 go to
    ''' ft(1)-ft(8), and the eighth stores the entity with a running id. A blank field keeps the
    ''' previous record's value, and a record whose eighth field is blank is not stored. An empty
    ''' text leaves the table empty and the view unchanged; otherwise the view is fitted at the end.
    ''' </summary>
    Private Sub ConcatStringToProfil(ByVal ConcatProfil As String)
        supprimtableau()
        If ConcatProfil = "" Then Exit Sub
        Dim v As Integer
        Dim pt() As String
        Dim ft(20) As Single
        pt = ConcatProfil.Split("@")
        For i As Integer = 0 To pt.Length - 1
            If pt(i).Trim <> "" Then
                Dim pt2() As String
                pt2 = pt(i).Split("|")
                Dim j As Integer = 0
                Dim Lum As New CLumiere
                Do While j < pt2.Length
                    If pt2(j).Trim <> "" Then
                        If j = 0 Then ft(1) = trouveval(pt2(j))
                        If j = 1 Then ft(2) = trouveval(pt2(j))
                        If j = 2 Then ft(3) = trouveval(pt2(j))
                        If j = 3 Then ft(4) = trouveval(pt2(j))
                        If j = 4 Then ft(5) = trouveval(pt2(j))
                        If j = 5 Then ft(6) = trouveval(pt2(j))
                        If j = 6 Then ft(7) = trouveval(pt2(j))
                        If j = 7 Then
                            ft(8) = trouveval(pt2(j))
                            enregistre_type(ft(1), ft, v)
                            v = v + 1
                        End If
                    End If
                    j += 1
                Loop

            End If
        Next

        zoom_etendu()
    End Sub

    ''' <summary>
    ''' Parses "X|Y" into PtDepart; a failing or missing part is swallowed and leaves the values set
    ''' so far.
    ''' </summary>
    Private Sub ConcatStringToDepart(ByVal ConcatPoint As String)
        Dim pts() As String
        Try
            pts = ConcatPoint.Split("|")
            PtDepart.X = trouveval(pts(0))
            PtDepart.Y = trouveval(pts(1))
        Catch ex As Exception
        End Try
    End Sub

End Class
