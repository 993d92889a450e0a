Partial Module Execute_Click_Down
    'position du curseur en unités du dessin (Y vers le haut)
    Public XT As Single
    ''' <summary>
    ''' Dessin_Image_Click_Down_Illustration reads XT and YT, including any snapped value, instead
    ''' of its own click position.
    ''' </summary>
    Public YT As Single
    'action sur l'illustration choisie, bouton gauche enfoncé : 0 aucune, 1 déplacement, 2 taille, 3 rotation
    Private ActionIllustr As Integer

#Region "mouvement de la souris"
    ''' <summary>
    ''' The steps run in order: convert and snap the cursor, store positions, pan or zoom, edit text
    ''' and illustrations, update handles and the cursor shape, then refresh. The tool previews are
    ''' drawn after the refresh so they stay on top of the repainted image.
    ''' </summary>
    Public Sub Dessin_image_Move_mouse(ByVal e As MouseEventArgs)
        Dim fd As FormDessin = FormP.fd
        Dim D1 As CadLine
        Dim dist, ang As Single
        With fd
            .etemp = e
            ' Screen to drawing, with Y flipped. Example: origin (100,400), zoom 2 and mouse
            ' (300,200) give XT 100 and YT 100.
            XT = Math.Round((e.X - .origine.Left) / .zoom, 4)
            YT = Math.Round((.origine.Top - e.Y) / .zoom, 4)
            ' mempos is stored before snapping, so it keeps the raw cursor position.
            .mempos.X = XT : .mempos.Y = YT
            ' Accrochage : comme au clic, le point accroché remplace le curseur quand celui-ci est
            ' dans le rond d'accrochage.
            If FormP.ToolBar1.Buttons(0).Pushed = True Then
                Selection.Accrocheligne(XT, YT)
                ' The test uses screen pixels against the snap circle's bounding box, with strict
                ' bounds, so a point on the edge does not snap.
                If e.X > .accrocherond.Left And e.X < .accrocherond.Left + .accrocherond.Width _
                        And e.Y > .accrocherond.Top And e.Y < .accrocherond.Top + .accrocherond.Height Then
                    XT = Selection.accrox
                    YT = Selection.accroy
                End If
            End If
            .pmovef = New PointF(XT, YT)
            ' Converting Single to Integer rounds to the nearest whole drawing unit.
            .pmove = New Point(XT, YT)
            ' Only tools 0 and 38 look up a dimension under the cursor; every other tool gets -1.
            .CotationID = If(outil = 0 Or outil = 38, CInt(Selection.cotaselect(XT, YT)), -1)

            ' glisser de la vue (110) et zoom au glisser (100), depuis le point du clic
            If clickoutil = 1 And outil = 110 Then
                ' For the pan tool, déplax and déplay are offsets that keep the clicked point
                ' under the cursor. For tool 100, déplay is used as the starting zoom and déplax
                ' as the starting x: 50 px to the right gives 1.01^50 ≈ 1.645 times the zoom, and
                ' 50 px to the left about 0.608 times.
                .origine.Left = e.X - .déplax
                .origine.Top = e.Y + .déplay
            ElseIf clickoutil = 1 And outil = 100 Then
                ' 1 % par pixel vers la droite, autour du centre de la vue
                as_zoom.ZoomAutour(MouseXY, fd, .déplay * 1.01 ^ (e.X - .déplax))
            End If
            If outil = 101 Then
                ' fenêtre de la vue qui sera recentrée sur le curseur au clic
                as_zoom.RectangleZoom = New RectangleF(XT - .Dessin_image.Width / .zoom / 2, YT - .Dessin_image.Height / .zoom / 2, .Dessin_image.Width / .zoom, .Dessin_image.Height / .zoom)
            End If

            If .TexteisMove Then
                ' The DecalageM offset taken at grab time keeps the text from jumping to the
                ' cursor.
                .Textes.ElementEdit.X = XT - .Textes.DecalageM.X
                .Textes.ElementEdit.Y = YT - .Textes.DecalageM.Y
                .Textes.ElementEdit.calculPoints()
            End If

            If .ModeAffichage = 1 Then
                If .IllustrationTmp IsNot Nothing Then
                    ' The pending image is centred on the cursor. Y is its top edge, which is why
                    ' half the height is added when Y points up.
                    .IllustrationTmp.X = XT - .IllustrationTmp.Width / 2
                    .IllustrationTmp.Y = YT + .IllustrationTmp.Height / 2
                End If
                Dim ill As CIllustration = .Illustrations.IllustrationEdit
                ' ActionIllustr comes from Dessin_Image_Click_Down_Illustration. Without a held
                ' left button or an action, the move is only a hover test.
                If e.Button = MouseButtons.Left And ActionIllustr <> 0 And ill IsNot Nothing Then
                    Select Case ActionIllustr
                        Case 1
                            ill.X = XT - .Illustrations.DecalageM.X
                            ill.Y = YT - .Illustrations.DecalageM.Y
                        Case 2
                            ' The image grows only to the right of its left edge and keeps its
                            ' proportion. Example: Proportion 2 and XT - X = 10 give a size of 10
                            ' x 5.
                            If XT > ill.X Then ill.Width = XT - ill.X : ill.Height = ill.Width / ill.Proportion
                        Case 3
                            ill.RotationApplique(New PointF(XT, YT))
                    End Select
                Else
                    .Illustrations.MouseMoveOnIllustr(New PointF(XT, YT))
                End If
            End If

            ' angle de l'élastique de la ligne en cours, en radians : une longueur seule saisie le suit
            If outil = 1 And clickoutil = 1 Then droiteangle = Math.Atan2(YT - XYCORDO(0, 2), XT - XYCORDO(0, 1))
            ' guide de la ligne en cours (DESSINEtempo)
            If outil = 1 And clickoutil = 1 And FormP.ToolBar1.Buttons(2).Pushed = True Then
                ' XYCORDO(0,1) and XYCORDO(0,2) are the first clicked point, which every preview
                ' below also uses.
                D1.p1.X = XYCORDO(0, 1) : D1.p1.Y = XYCORDO(0, 2)
                D1.p2.X = XT : D1.p2.Y = YT
                .approxipoint(D1)
            End If
            ' Handles get drawing coordinates and the zoom, not screen pixels.
            PoigneEdit.PoigneEdit_MouseMove(XT, YT, .zoom, fd)

            If FormP.MenuAfficheXY.Checked Then .CommentPaint = "X " & Math.Round(XT, 3) & "   Y " & Math.Round(YT, 3)

            ' The cursor shape is left alone while a handle is being dragged.
            If .ToolCursor IsNot Nothing And .ActionPoigneEdit = 0 Then
                Select Case outil
                    Case 110
                        If clickoutil = 1 Then .ToolCursor.CloseHand() Else .ToolCursor.Hand()
                    Case 100 : .ToolCursor.Loupe()
                    Case 101 : .ToolCursor.ZoomPlus()
                    Case 7, 30 : .ToolCursor.Ajuster()
                    Case 8 : .ToolCursor.Efface()
                    Case 38, 40 : .ToolCursor.Cotation()
                    Case 50 : .ToolCursor.Perpendiculaire()
                    Case 51, 52 : .ToolCursor.Tangent()
                    Case Else : .ToolCursor.Standard()
                End Select
                .ToolCursor.RENDER()
            End If

            ' aperçus peints par Dessin_image_Paint, puis tracés provisoires par-dessus
            .Dessin_image.Refresh()

            Select Case outil
                Case 1, 2, 4, 5 'élastique depuis le premier clic : ligne, rayon du cercle, rectangle
                    If clickoutil = 1 Then
                        ' Previews are drawn in screen pixels: coordinates are multiplied by the
                        ' zoom and the origin is passed to dessinepb.
                        Dim x0 As Single = XYCORDO(0, 1) * .zoom, y0 As Single = XYCORDO(0, 2) * .zoom
                        ' For a circle, the radius is the distance from the first point to the
                        ' cursor.
                        If outil = 2 Then dessinepb(.Dessin_image, x0, y0, distancepyta(XYCORDO(0, 1), XYCORDO(0, 2), XT, YT) * .zoom, 0, 0, 0, 2, 3, .origine.Left, .origine.Top)
                        If outil <> 4 And outil <> 5 Then dessinepb(.Dessin_image, x0, y0, XT * .zoom, YT * .zoom, 0, 0, 1, 3, .origine.Left, .origine.Top)
                        ' Tools 4 and 5 draw a rectangle's four edges from the first corner to the
                        ' cursor.
                        If outil = 4 Or outil = 5 Then
                            dessinepb(.Dessin_image, x0, y0, XT * .zoom, y0, 0, 0, 1, 3, .origine.Left, .origine.Top)
                            dessinepb(.Dessin_image, XT * .zoom, y0, XT * .zoom, YT * .zoom, 0, 0, 1, 3, .origine.Left, .origine.Top)
                            dessinepb(.Dessin_image, XT * .zoom, YT * .zoom, x0, YT * .zoom, 0, 0, 1, 3, .origine.Left, .origine.Top)
                            dessinepb(.Dessin_image, x0, YT * .zoom, x0, y0, 0, 0, 1, 3, .origine.Left, .origine.Top)
                        End If
                    End If
                Case 3
                    gestion_outil.arccercle_move(.Dessin_image, XT, YT, .origine.Left, .origine.Top, .zoom)
                Case 6 'lumière : diamètre puis longueur et angle, arrondis comme au clic
                    If clickoutil = 1 Then
                        ' The radius snaps down to a multiple of 0.25 and is doubled into a
                        ' diameter. Example: a distance of 1.37 gives Fix(5.48) = 5, so 1.25 and a
                        ' diameter of 2.5.
                        dist = Fix(distancepyta(XYCORDO(0, 1), XYCORDO(0, 2), XT, YT) / 0.25) * 0.25
                        .DESSINElumière(dist * 2, XYCORDO(0, 1), XYCORDO(0, 2), XYCORDO(0, 1), XYCORDO(0, 2), 0)
                    ElseIf clickoutil = 2 Then
                        ' Rounding to 2 decimals before truncating lets 7.996 become 8, while 7.94
                        ' gives 7.
                        dist = Fix(Math.Round(distancepyta(XYCORDO(0, 1), XYCORDO(0, 2), XT, YT), 2))
                        ' Adding half of angle_ligne before truncating rounds to the nearest step.
                        ' Example: with angle_ligne 15, 38 becomes 45 and 37 becomes 30.
                        ang = distancerayon(XT, YT, XYCORDO(0, 1), XYCORDO(0, 2), 0) * degrées + angle_ligne / 2
                        ang = Fix(ang / angle_ligne) * angle_ligne * radians
                        .DESSINElumière(XYCORDO(1, 1), XYCORDO(0, 1), XYCORDO(0, 2), XYCORDO(0, 1) + dist * Math.Cos(ang), XYCORDO(0, 2) + dist * Math.Sin(ang), ang)
                    End If
                Case 7, 50, 51
                    .subrillanceentitéeajustée(XT, YT)
                Case 11 'taraudage : diamètre, perpendiculaire, puis profondeur
                    ' The tapping tool works in three clicks: the distance sets the diameter, the
                    ' stored diameter XYCORDO(1,1) is redrawn while a perpendicular entity is
                    ' highlighted, and the third stage tracks the cursor in XYCORDO(3,...) for the
                    ' depth.
                    If clickoutil = 1 Then .DESSINEtaraudage(1, XYCORDO(0, 1), XYCORDO(0, 2), distancepyta(XYCORDO(0, 1), XYCORDO(0, 2), XT, YT), 0, 0, 0, 0)
                    If clickoutil = 2 Then
                        .DESSINEtaraudage(2, XYCORDO(0, 1), XYCORDO(0, 2), XYCORDO(1, 1), 0, 0, 0, 0)
                        .subrillanceentitéeajustée(XT, YT)
                    End If
                    If clickoutil = 3 Then
                        XYCORDO(3, 1) = XT
                        XYCORDO(3, 2) = YT
                        .DESSINEtaraudage(3, XYCORDO(0, 1), XYCORDO(0, 2), XYCORDO(1, 1), XYCORDO(2, 1), XYCORDO(2, 2), XT, YT)
                    End If
                Case 38 'cotations : chaque aperçu teste lui-même les éléments choisis
                    If clickoutil > 0 Then
                        ' All seven previews run on every move, and each one checks for itself
                        ' whether the picked elements apply.
                        .cotationmove2p(XT, YT)
                        .cotationmove_ent(XT, YT)
                        .cotationmove2_ent_cercles(XT, YT)
                        .cotationmove2_ent_lignecercle(XT, YT)
                        .cotationmove2_ent_angle(XT, YT)
                        .cotationmove2_ent_lignepoint(XT, YT)
                        .cotationmove2_ent_cerclepoint(XT, YT)
                    End If
                Case 40 'ancien texte : posé au curseur
                    .texteprovisoire(1) = XT : .texteprovisoire(2) = YT
                Case 60, 61
                    .dessine_vis(XT, YT)
            End Select

            ' profil FAO en cours : coordonnées écran
            If faooutil = 20 Then .CallCcmTrouveProfil(e.X, e.Y)
        End With
    End Sub
#End Region

#Region "illustrations"
    ' Clic en mode illustration : poignée de taille, poignée de rotation ou image à déplacer.
    Public Sub Dessin_Image_Click_Down_Illustration()
        ' Illustrations react only when no tool is selected.
        If outil <> 0 Then Exit Sub
        With FormP.fd
            ' The handles are tested in screen pixels rebuilt from XT and YT. Example: origin
            ' (100,400), zoom 2 and XT = YT = 100 give (300,200). The image body is tested in
            ' drawing units.
            Dim ecran As New PointF(.origine.Left + XT * .zoom, .origine.Top - YT * .zoom)
            ActionIllustr = 0
            ' The order matters: the resize handle wins over rotation, and both win over the image
            ' body.
            If .Illustrations.MouseOnResize(ecran, .zoom) Then
                ActionIllustr = 2
            ElseIf .Illustrations.MouseOnRotation(ecran, .zoom) Then
                ActionIllustr = 3
            ElseIf .Illustrations.MouseOnIllustr(New PointF(XT, YT)) Then
                ActionIllustr = 1
                ' The grab offset lets a move keep the image's position relative to the cursor.
                .Illustrations.DecalageM = New PointF(XT - .Illustrations.IllustrationEdit.X, YT - .Illustrations.IllustrationEdit.Y)
            Else
                ' A click outside every image deselects, and ActionIllustr stays 0, so moving the
                ' mouse only runs hover tests.
                .Illustrations.IllustrationEdit = Nothing
            End If
            .Dessin_image.Refresh()
        End With
    End Sub

    Public Sub Dessin_image_illustration(ByVal g As Graphics, ByVal fd As FormDessin)
        ' The origin is passed as an integer Point.
        Dim o As New Point(fd.origine.Left, fd.origine.Top)
        fd.Illustrations.Paint(g, o, fd.zoom)
        If fd.IllustrationTmp IsNot Nothing Then fd.IllustrationTmp.Paint(g, o, fd.zoom)
    End Sub
#End Region
End Module
