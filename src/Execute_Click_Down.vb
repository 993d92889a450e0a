' Handles a mouse press on the drawing surface. The pointer is converted from pixels to drawing
' units using the zoom and origin, and may be replaced by the current snap point. The press is
' then dispatched on the global tool number outil and its step counter clickoutil. Multi-click
' tools carry their picked points, entity indices and lengths from one press to the next in the
' shared XYCORDO array, and on their last step usually call Preserve_Tableau before recording
' geometry through enregistre_type. Right clicks go to menuRight, which builds the context menu
' from the same tool state, and the line, circle and rectangle helpers follow the same step
' pattern.
Imports System.Drawing.Drawing2D
Partial Module Execute_Click_Down

#Region "execution des outils lors d'un click"
    ''' <summary>
    ''' Runs one press through four stages: coordinate conversion, a dimension-hover or right-button
    ''' override, the snap override, and finally the active tool's current step. Because progress
    ''' lives in the module-level clickoutil and XYCORDO, a press only has meaning together with the
    ''' earlier presses of the same tool. After the tool branch, illustration mode and the FAO
    ''' handler may act on the same press, unless a branch leaves early with Exit Sub.
    ''' </summary>
    Public Sub Dessin_image_Click_Down(ByVal e As System.Windows.Forms.MouseEventArgs)
        ' These are scratch values reused with different meanings per branch: cc is an entity
        ' index in the hit-test branches but an angle in tools 6 and 53, and mag starts as the
        ' zoom but becomes a length in tools 6, 53 and 55.
        Dim cc, par As Single
        Dim ecart As Single
        Dim Affichage As Single
        Dim mag As Single
        Dim pt1 As New PointF
        Dim pt2 As New PointF
        Dim pt3 As New PointF
        Dim lignepara As CadLine
        Dim rayon, rayon1 As CadLine
        Dim point_interieur As CadPoint
        Dim tangente1, tangente2 As CEntity
        Dim r As Drawing.Point
        Dim accroch_ As Short
        With FormP.fd
            mag = .zoom
            ' Y is flipped so drawing Y grows upward. For example, with zoom 2, origine.Left 100
            ' and e.X 150, XT is 25; with origine.Top 400 and e.Y 300, YT is 50. Both values are
            ' rounded to 4 decimals.
            XT = Math.Round((e.X - .origine.Left) / mag, 4)
            YT = Math.Round((.origine.Top - e.Y) / mag, 4)
            r.X = e.X
            r.Y = e.Y
            ' A dimension under the pointer takes priority over the button pressed while the tool
            ' is 0 or 38. It opens the dimension menu for either button and switches the tool to
            ' 38, so no other branch runs for this press.
            If .CotationID <> -1 And (outil = 38 Or outil = 0) Then
                .cote_select = .CotationID
                .Contextcotation.Show(.Dessin_image, r)
                outil = 38
            ElseIf e.Button = MouseButtons.Right Then 'click droit
                ' For library placement, a right click turns the placement by 45 degrees instead
                ' of opening a menu. Only values above 360 wrap, so 315 goes to 360, and the next
                ' click goes from 405 to 45.
                If outil = 87 Then
                    .BiblioAngle += 45
                    If .BiblioAngle > 360 Then .BiblioAngle -= 360
                Else
                    Execute_Click_Down.menuRight(FormP.fd, cc, r)
                End If

            Else 'click gauche ============================================================================================================
                accroch_ = 0
                ' The snap point replaces the computed click only when toolbar button 0 is pushed
                ' and the pixel lies strictly inside the accrocherond rectangle. accroch_ serves
                ' only as a flag here; tools 38 and 50/51 later reuse it for other values.
                If FormP.ToolBar1.Buttons(0).Pushed = True _
                        And e.X > .accrocherond.Left And e.X < .accrocherond.Left + .accrocherond.Width _
                        And e.Y > .accrocherond.Top And e.Y < .accrocherond.Top + .accrocherond.Height Then
                    accroch_ = 1
                    XT = Selection.accrox
                    YT = Selection.accroy
                End If
                ' The drawing is marked as changed before the tool runs, even when the press ends
                ' up doing nothing, for example a hit test that finds no entity.
                If outil <> 0 Or faooutil <> 0 Then .MemSave = False

#Region "switch outils"
                Select Case outil
                    Case 0
                        ' Plain selection runs only when no FAO tool, super-edition action or
                        ' handle edit is active; otherwise tool 0 ignores the press here.
                        If faooutil = 0 And .ActionSuperEdition = 0 And .PoigneEditModeEdit = False Then
                            If FormP.fd.Textes.isEdit = 1 Then
                                ' While a text is being edited, a press on its move handle starts
                                ' a text move and exits at once, so no line selection or FAO
                                ' handling happens for that press.
                                If FormP.fd.Textes.isOnPoigneMove(XT, YT, .zoom) Then
                                    .TexteisMove = True
                                    FormP.fd.Textes.ElementEdit.isSelect = True
                                    clickoutil = 0
                                    Exit Sub
                                Else
                                    .TexteisMove = False
                                End If

                            Else
                                .TexteisMove = False
                            End If

                            ' A hit on a text loads its values into the form; a miss hides the
                            ' text panel if it is showing.
                            If FormP.fd.Textes.MouseSelectOnTexte(New PointF(XT, YT)) = True Then
                                FormP.fd.Textes.chargevaleurs(FormP.fd)
                            Else
                                If .PAN_TEXTE.Visible = True Then .PAN_TEXTE.Visible = False
                            End If

                            ' Selection uses the raw, unrounded pointer position rather than
                            ' XT/YT, so the snap override does not apply to it.
                            sélectionligne((e.X - .origine.Left) / mag, (.origine.Top - e.Y) / mag)
                            tempoaccrox = 0
                            tempoaccroy = 0
                            ' The press point is stored as row 0 with step 1, so later stages of
                            ' this selection can read where it started.
                            XYCORDO(0, 1) = XT
                            XYCORDO(0, 2) = YT
                            clickoutil = 1
                        End If
                    Case 1
                        Traite_outil_DESSIN_Ligne(e, FormP.fd, XT, YT)
                    Case 2
                        Traite_outil_DESSIN_Cercle(e, FormP.fd, XT, YT)
                    Case 3
                        ' arccercle_fonction advances clickoutil itself. Only when it reports step
                        ' 3 is the arc recorded, as type 3, and the step reset.
                        arccercle_fonction(XT, YT, 0)
                        If clickoutil = 3 Then
                            .Preserve_Tableau()
                            .enregistre_type(3, 0, 0)
                            clickoutil = 0
                        End If
                    Case 4, 5
                        Traite_outil_DESSIN_Rectangle(e, FormP.fd, XT, YT)
                    Case 6 'canon a lumière
                        ' The light tool takes three presses: an origin, a length press, and a
                        ' direction press that records the result.
                        Select Case clickoutil
                            Case 0
                                XYCORDO(0, 1) = XT
                                XYCORDO(0, 2) = YT
                                clickoutil = 1
                            Case 1
                                ' The length is truncated to a multiple of 0.25 and then doubled.
                                ' For example, a distance of 3.6 gives 14.4 quarters, truncated to
                                ' 14, which is 3.5, and 7 is stored.
                                Affichage = distancepyta(XYCORDO(0, 1), XYCORDO(0, 2), XT, YT) / 0.25
                                Affichage = Fix(Affichage) * 0.25
                                XYCORDO(1, 1) = Affichage * 2
                                clickoutil = 2
                            Case 2
                                ' The final length is the whole-unit part of the distance from the
                                ' origin, and mag no longer holds the zoom after this line.
                                mag = Fix(Math.Round(distancepyta(XYCORDO(0, 1), XYCORDO(0, 2), XT, YT), 2))
                                cc = distancerayon(XT, YT, XYCORDO(0, 1), XYCORDO(0, 2), 0)
                                ' Adding half a step before truncating rounds the direction to the
                                ' nearest multiple of angle_ligne degrees. For example, with
                                ' angle_ligne 5, 47.6 becomes 50.1, then Fix(10.02) gives 10,
                                ' which is 50 degrees.
                                cc = cc * degrées + angle_ligne / 2
                                cc = Fix(cc / angle_ligne)
                                cc = cc * angle_ligne
                                cc = cc * radians
                                pt3.X = XYCORDO(0, 1) + mag * Math.Cos(cc)
                                pt3.Y = XYCORDO(0, 2) + mag * Math.Sin(cc)
                                FormP.fd.Preserve_Tableau()
                                FormP.fd.génèrelumière(XYCORDO(1, 1), XYCORDO(0, 1), XYCORDO(0, 2), pt3.X, pt3.Y, cc)
                                clickoutil = 0
                        End Select
                    Case 7 'prolongation
                        cc = -1
                        ' Survole_Entitee returns the index of the entity under the pointer, or -1
                        ' when there is none, so the -1 assignment just before it is always
                        ' overwritten.
                        cc = .Survole_Entitee((e.X - .origine.Left) / mag, (.origine.Top - e.Y) / mag)
                        If cc <> -1 Then
                            .Preserve_Tableau()
                            ' Extension receives the raw pointer position, the entity index and
                            ' the amount currently typed in Numericvaleur.
                            .Prolongeoutil(((e.X - .origine.Left) / mag), ((.origine.Top - e.Y) / mag), cc, CSng(.Numericvaleur.Value))
                        End If
                    Case 8 'suppression d'entitees
                        cc = -1
                        cc = .Survole_Entitee((e.X - .origine.Left) / mag, (.origine.Top - e.Y) / mag)
                        If cc <> -1 Then
                            .Preserve_Tableau()
                            .supprent(cc)
                            .Dessin_image.Refresh()
                        End If
                    Case 9 'congés =======================================================================================================
                        cc = -1
                        cc = .Survole_Entitee((e.X - .origine.Left) / mag, (.origine.Top - e.Y) / mag)
                        If cc <> -1 Then
                            ' A polyline, type 5 in row 1 of tableaudessin, is exploded first. The
                            ' hit test is then repeated because the entity under the pointer is
                            ' now one of its pieces, with a different index.
                            If .tableaudessin(1, cc) = 5 Then 'cas des polylignes
                                .Explose_Polyligne(cc)
                                cc = .Survole_Entitee((e.X - .origine.Left) / mag, (.origine.Top - e.Y) / mag)
                            End If
                        End If
                        If cc <> -1 Then
                            .DE_Selectionne()
                            ' The fillet tool takes two entity picks. The first pick stores the
                            ' entity index in XYCORDO(0,1), marks it in row 9 and opens the value
                            ' panel. The second pick must be a different entity; it stores the
                            ' second index, takes the radius from VALC and calls
                            ' Rayon_automatique. No branch handles step 2, so later presses with
                            ' this tool only repeat the hit test and deselection.
                            Select Case clickoutil
                                Case 0
                                    XYCORDO(0, 1) = cc
                                    clickoutil = 1
                                    .tableaudessin(9, cc) = 3
                                    .titrevaleur.Text = "Valeur Congé"
                                    .Valeurspanel.Visible = True
                                Case 1
                                    ' Picking the same entity twice is ignored and leaves the step
                                    ' at 1.
                                    If cc = XYCORDO(0, 1) Then Exit Sub
                                    .Preserve_Tableau()
                                    clickoutil = 2
                                    XYCORDO(0, 2) = cc

                                    .tableaudessin(9, cc) = 3
                                    XYCORDO(1, 1) = FormP.fd.VALC.Value
                                    .Rayon_automatique()

                            End Select
                        End If


                    Case 10 'chanfrein^============================================================================================
                        cc = -1
                        cc = .Survole_Entitee((e.X - .origine.Left) / mag, (.origine.Top - e.Y) / mag)
                        If cc <> -1 Then
                            If .tableaudessin(1, cc) = 5 Then 'cas des polylignes
                                .Explose_Polyligne(cc)
                                cc = .Survole_Entitee((e.X - .origine.Left) / mag, (.origine.Top - e.Y) / mag)

                            End If
                        End If
                        If cc <> -1 Then
                            .DE_Selectionne()
                            ' The chamfer tool uses the same two-pick sequence as the fillet, with
                            ' the distance taken from VALC and chanfrein_automatique doing the
                            ' work.
                            Select Case clickoutil
                                Case 0
                                    XYCORDO(0, 1) = cc
                                    clickoutil = 1
                                    .tableaudessin(9, cc) = 3
                                    .titrevaleur.Text = "Valeur Chanfrein"
                                    .Valeurspanel.Visible = True

                                Case 1

                                    If cc = XYCORDO(0, 1) Then Exit Sub
                                    .Preserve_Tableau()
                                    clickoutil = 2
                                    XYCORDO(0, 2) = cc
                                    .tableaudessin(9, cc) = 3
                                    XYCORDO(1, 1) = FormP.fd.VALC.Value
                                    .chanfrein_automatique()

                            End Select
                        End If
                    Case 11 'taraudage
                        ' Tapping takes four presses: a centre, a radius from the distance to the
                        ' second press, a step that copies memfonction(1) and (2), and an end
                        ' point. All seven values are then passed to génèretaraudage.
                        Select Case clickoutil
                            Case 0
                                XYCORDO(0, 1) = XT
                                XYCORDO(0, 2) = YT
                                clickoutil = 1
                            Case 1
                                XYCORDO(1, 1) = distancepyta(XYCORDO(0, 1), XYCORDO(0, 2), XT, YT)
                                clickoutil = 2
                            Case 2
                                XYCORDO(2, 1) = .memfonction(1)
                                XYCORDO(2, 2) = .memfonction(2)
                                clickoutil = 3
                            Case 3
                                XYCORDO(3, 1) = XT
                                XYCORDO(3, 2) = YT
                                .Preserve_Tableau()
                                .génèretaraudage(XYCORDO(0, 1), XYCORDO(0, 2), XYCORDO(1, 1), XYCORDO(2, 1), XYCORDO(2, 2), XYCORDO(3, 1), XYCORDO(3, 2))
                                clickoutil = 0
                        End Select
                    Case 12 'parallele.mode le plus proche
                        cc = -1
                        ' The hit test runs on every press, but it is only used on the first step
                        ' to pick the source line.
                        cc = .Survole_Entitee((e.X - .origine.Left) / mag, (.origine.Top - e.Y) / mag)

                        ' On the second press, a parallel to the stored line is built through the
                        ' pointer from the line's endpoint rows 3 to 6. The last argument is 0
                        ' when the snap rectangle is hit and 1 otherwise. The result is then
                        ' recorded as a type-1 entity.
                        If clickoutil = 1 Then
                            If FormP.ToolBar1.Buttons(0).Pushed = True _
                        And e.X > .accrocherond.Left And e.X < .accrocherond.Left + .accrocherond.Width _
                        And e.Y > .accrocherond.Top And e.Y < .accrocherond.Top + .accrocherond.Height Then
                                .renvoieparrallèle(.tableaudessin(3, XYCORDO(0, 1)), .tableaudessin(4, XYCORDO(0, 1)), .tableaudessin(5, XYCORDO(0, 1)), .tableaudessin(6, XYCORDO(0, 1)), XT, YT, lignepara, 0)
                            Else
                                .renvoieparrallèle(.tableaudessin(3, XYCORDO(0, 1)), .tableaudessin(4, XYCORDO(0, 1)), .tableaudessin(5, XYCORDO(0, 1)), .tableaudessin(6, XYCORDO(0, 1)), XT, YT, lignepara, 1)
                            End If

                            XYCORDO(0, 1) = lignepara.p1.X
                            XYCORDO(0, 2) = lignepara.p1.Y
                            XYCORDO(1, 1) = lignepara.p2.X
                            XYCORDO(1, 2) = lignepara.p2.Y
                            .Preserve_Tableau()
                            .enregistre_type(1, 0, 0)
                            clickoutil = 0
                            ' Leaving here skips the illustration and FAO stages for this press.
                            Exit Sub
                        Else
                            If cc <> -1 And clickoutil = 0 Then
                                ' Only entities of type 1 are accepted as the source; any other
                                ' hit leaves the step at 0.
                                If .tableaudessin(1, cc) = 1 Then 'ne marche qu'avec les lignes
                                    XYCORDO(0, 1) = cc
                                    clickoutil = 1

                                End If
                            End If
                        End If
                    Case 13 'generation de grille
                        ' The grid is placed at the press with the spacing from Numericvaleur, and
                        ' the tool ends after one press.
                        .génèregrille(XT, YT, CSng(.Numericvaleur.Value))
                        FormP.ToolBar1.Buttons(1).Pushed = True
                        .end_outil()

                    Case 14 'petit , la patate
                        ' Both points are set to the press before the type-6 record, the same
                        ' record the rectangle helper makes at its centre.
                        XYCORDO(0, 1) = XT
                        XYCORDO(0, 2) = YT
                        XYCORDO(1, 1) = XT
                        XYCORDO(1, 2) = YT
                        .Preserve_Tableau()
                        .enregistre_type(6, 0, 0)
                    Case 110 'deplacement d'image
                        ' The pan start is stored as a pixel offset from the origin, with Y
                        ' flipped like the drawing coordinates.
                        .déplax = e.X - .origine.Left
                        .déplay = .origine.Top - e.Y
                        clickoutil = 1

                    Case 100 'zoom
                        ' The zoom drag start keeps the pixel X and the zoom at the moment of the
                        ' press.
                        .déplax = e.X
                        .déplay = .zoom
                        clickoutil = 1
                    Case 30 'ajustage
                        cc = -1
                        cc = .Survole_Entitee((e.X - .origine.Left) / mag, (.origine.Top - e.Y) / mag)
                        If cc <> -1 Then 'cas des polylignes
                            If .tableaudessin(1, cc) = 5 Then 'cas des polylignes
                                .Explose_Polyligne(cc)
                                cc = .Survole_Entitee((e.X - .origine.Left) / mag, (.origine.Top - e.Y) / mag)
                            End If
                        End If
                        ' With no entity under the pointer, the press ends here, before the
                        ' illustration and FAO stages.
                        If cc = -1 Then
                            Exit Sub
                        Else
                            If cc <> -1 Then
                                ' State is preserved for any entity found, but only types 1, 2 and
                                ' 3 have a trim routine; other types are left unchanged.
                                .Preserve_Tableau()
                                Select Case .tableaudessin(1, cc)
                                    Case 1
                                        FormP.fd.ajustage(cc, (e.X - .origine.Left) / mag, (.origine.Top - e.Y) / mag)
                                    Case 2
                                        FormP.fd.ajustagecercle(cc, (e.X - .origine.Left) / mag, (.origine.Top - e.Y) / mag)
                                    Case 3
                                        FormP.fd.ajustagearccercle(cc, (e.X - .origine.Left) / mag, (.origine.Top - e.Y) / mag)
                                End Select
                            End If
                        End If


                    Case 40 'cotation
                        .enregistrecotation(6, "")

                    Case 38 'controle des cotations

                        ' accroch_ is reused to hold the hit entity index; it is a Short, so it
                        ' also carries -1 for no hit.
                        accroch_ = -1
                        accroch_ = .Survole_Entitee((e.X - .origine.Left) / mag, (.origine.Top - e.Y) / mag)
                        FormP.fd.texteprovisoire(3) = FormP.fd.sizevariable
                        ' Each press adds one pick at slot clickoutil of cotfonc and cotn. Kind 1
                        ' is a snapped point with its coordinates, kind 2 is an entity index whose
                        ' row 9 is set to 4, and kind 3 is a free point.
                        If FormP.ToolBar1.Buttons(0).Pushed = True _
                              And e.X > .accrocherond.Left And e.X < .accrocherond.Left + .accrocherond.Width _
                              And e.Y > .accrocherond.Top And e.Y < .accrocherond.Top + .accrocherond.Height Then
                            .cotfonc(clickoutil, 1) = Selection.accrox
                            .cotfonc(clickoutil, 2) = Selection.accroy
                            .cotn(clickoutil) = 1
                            clickoutil = clickoutil + 1
                        ElseIf accroch_ <> -1 Then
                            .cotfonc(clickoutil, 1) = accroch_
                            .cotn(clickoutil) = 2
                            .tableaudessin(9, accroch_) = 4
                            clickoutil = clickoutil + 1
                        Else
                            .cotfonc(clickoutil, 1) = (e.X - .origine.Left) / mag
                            .cotfonc(clickoutil, 2) = (.origine.Top - e.Y) / mag
                            .cotn(clickoutil) = 3
                            clickoutil = clickoutil + 1
                            ' Only a free point triggers the generators. All seven are called in
                            ' turn with no arguments after the pick is stored.
                            .génèrecotation2points()
                            .génèrecotation_ent()
                            .génèrecotation2_ent_cercles()
                            .génèrecotation2pointsent_lignecercle()
                            .génèrecotation2pointsent_pointligne()
                            .génèrecotation2pointsent_pointcercle()
                            .génèrecotationangle()
                        End If
                        ' The picks are cleared after four presses, or as soon as the first pick
                        ' is a free point. The entity marks are removed and texteprovisoire(0) is
                        ' zeroed.
                        If clickoutil = 4 Or .cotn(0) = 3 Then
                            clickoutil = 0
                            .cotn(0) = 0
                            .cotn(1) = 0
                            .cotn(2) = 0
                            .cotn(3) = 0
                            .DE_Selectionne()
                            .texteprovisoire(0) = 0
                        End If

                    Case 43
                        ' Two presses give a centre and a radius. Rows 2 and 3 of XYCORDO are not
                        ' set by this tool, so génèretaraudageseul receives whatever values they
                        ' already hold.
                        Select Case clickoutil
                            Case 0
                                XYCORDO(0, 1) = XT
                                XYCORDO(0, 2) = YT
                                clickoutil = 1
                            Case 1
                                XYCORDO(1, 1) = distancepyta(XYCORDO(0, 1), XYCORDO(0, 2), XT, YT)
                                .génèretaraudageseul(XYCORDO(0, 1), XYCORDO(0, 2), XYCORDO(1, 1), XYCORDO(2, 1), XYCORDO(2, 2), XYCORDO(3, 1), XYCORDO(3, 2))
                                clickoutil = 0
                        End Select
                    Case 50, 51
                        ' A single press records the pending intersection from memfonction(1) to
                        ' (5). memfonction(5) passes through the Short accroch_, so its value is
                        ' rounded to a whole number before being sent as two Singles.
                        XYCORDO(0, 1) = .memfonction(1)
                        XYCORDO(0, 2) = .memfonction(2)
                        XYCORDO(1, 1) = .memfonction(3)
                        XYCORDO(1, 2) = .memfonction(4)
                        accroch_ = .memfonction(5)
                        .Preserve_Tableau()
                        .enregistre_intersections(XYCORDO(0, 1), XYCORDO(0, 2), CSng(accroch_), CSng(accroch_))
                        .enregistre_type(1, 0, 0)
                        .DE_Selectionne()
                        ' The start point is read back from memfonction before the five slots are
                        ' cleared below. Switching to tool 1 at step 1 makes the next press end a
                        ' line that starts there.
                        XYCORDO(0, 1) = .memfonction(1)
                        XYCORDO(0, 2) = .memfonction(2)
                        XYCORDO(1, 1) = 0
                        XYCORDO(1, 2) = 0
                        .memfonction(1) = 0
                        .memfonction(2) = 0
                        .memfonction(3) = 0
                        .memfonction(4) = 0
                        .memfonction(5) = 0
                        outil = 1
                        clickoutil = 1

                    Case 52

                        cc = -1
                        cc = .Survole_Entitee((e.X - .origine.Left) / mag, (.origine.Top - e.Y) / mag)
                        ' The first two presses pick two different entities, marking each with row
                        ' 9 = 3. The second pick opens the radius panel and leaves clickoutil at
                        ' 2.
                        If cc <> -1 Then
                            Select Case clickoutil
                                Case 0
                                    XYCORDO(0, 1) = cc
                                    clickoutil = 1
                                    .tableaudessin(9, cc) = 3
                                Case 1
                                    If cc = XYCORDO(0, 1) Then Exit Sub
                                    clickoutil = 2
                                    XYCORDO(0, 2) = cc
                                    .titrevaleur.Text = "Valeur rayon"
                                    .Valeurspanel.Visible = True
                                    .tableaudessin(9, cc) = 3
                            End Select
                        End If
                        ' When clickoutil is 3, the press picks one tangent solution through
                        ' survole_tangent, and only indices 0 to 3 are accepted. For that
                        ' solution, a circle is recorded from fichiertangent rows 3 to 6, then the
                        ' two lines from EntityTangent(0, cc) and (1, cc). The tool is then left
                        ' and the point slots are zeroed.
                        If clickoutil = 3 Then
                            cc = .survole_tangent((e.X - .origine.Left) / mag, (.origine.Top - e.Y) / mag)
                            If cc <> -1 And cc < 4 Then
                                XYCORDO(0, 1) = .fichiertangent(3, cc)
                                XYCORDO(0, 2) = .fichiertangent(4, cc)

                                XYCORDO(1, 1) = .fichiertangent(5, cc)
                                XYCORDO(1, 2) = .fichiertangent(6, cc)
                                .Preserve_Tableau()
                                .enregistre_type(2, 0, 0)


                                tangente1 = .EntityTangent(0, cc)
                                XYCORDO(0, 1) = tangente1.X : XYCORDO(0, 2) = tangente1.Y
                                XYCORDO(1, 1) = tangente1.X1 : XYCORDO(1, 2) = tangente1.Y1
                                .enregistre_type(1, 0, 0)

                                tangente2 = .EntityTangent(1, cc)
                                XYCORDO(0, 1) = tangente2.X : XYCORDO(0, 2) = tangente2.Y
                                XYCORDO(1, 1) = tangente2.X1 : XYCORDO(1, 2) = tangente2.Y1
                                .enregistre_type(1, 0, 0)
                                clickoutil = 0
                                outil = 0
                                XYCORDO(0, 1) = 0
                                XYCORDO(0, 2) = 0
                                XYCORDO(1, 1) = 0
                                XYCORDO(1, 2) = 0
                            End If
                        End If


                    Case 53
                        ' A circle through three pressed points. Each of two chords,
                        ' first-to-third and second-to-third, gets a 200-unit segment from its
                        ' midpoint, at 90 degrees to the angle distancerayon returns for that
                        ' chord. Those segments go to intersectionrenvoie, which fills
                        ' point_interieur with the centre, and the radius is the distance from the
                        ' centre to the second point. For example, points (0,0), (2,0) and (0,2)
                        ' give centre (1,1) and radius √2.
                        Select Case clickoutil
                            Case 0
                                XYCORDO(0, 1) = XT
                                XYCORDO(0, 2) = YT
                                clickoutil = 1
                            Case 1
                                XYCORDO(1, 1) = XT
                                XYCORDO(1, 2) = YT
                                clickoutil = 2
                            Case 2
                                pt1.X = (XYCORDO(0, 1) + XYCORDO(1, 1)) / 2
                                pt1.Y = (XYCORDO(0, 2) + XYCORDO(1, 2)) / 2
                                pt2.X = (XYCORDO(0, 1) + XT) / 2
                                pt2.Y = (XYCORDO(0, 2) + YT) / 2
                                pt3.X = (XYCORDO(1, 1) + XT) / 2
                                pt3.Y = (XYCORDO(1, 2) + YT) / 2
                                mag = 200
                                cc = distancerayon(XYCORDO(0, 1), XYCORDO(0, 2), pt2.X, pt2.Y, 0)
                                cc = cc * degrées + 90
                                cc = cc * radians
                                par = pt2.X + mag * Math.Cos(cc)
                                ecart = pt2.Y + mag * Math.Sin(cc)
                                rayon.p1.X = pt2.X
                                rayon.p1.Y = pt2.Y
                                rayon.p2.X = par
                                rayon.p2.Y = ecart

                                mag = 200
                                cc = distancerayon(XYCORDO(1, 1), XYCORDO(1, 2), pt3.X, pt3.Y, 0)
                                cc = cc * degrées + 90
                                cc = cc * radians
                                par = pt3.X + mag * Math.Cos(cc)
                                ecart = pt3.Y + mag * Math.Sin(cc)
                                rayon1.p1.X = pt3.X
                                rayon1.p1.Y = pt3.Y
                                rayon1.p2.X = par
                                rayon1.p2.Y = ecart
                                intersectionrenvoie(rayon.p1.X, rayon.p1.Y, rayon.p2.X, rayon.p2.Y, rayon1.p1.X, rayon1.p1.Y, rayon1.p2.X, rayon1.p2.Y, point_interieur)
                                mag = distancepyta(point_interieur.X, point_interieur.Y, XYCORDO(1, 1), XYCORDO(1, 2))
                                XYCORDO(0, 1) = point_interieur.X
                                XYCORDO(0, 2) = point_interieur.Y
                                XYCORDO(1, 1) = mag
                                .enregistre_type(2, 0, 0)
                                clickoutil = 0

                        End Select
                    Case 31
                        ' The first press and the second press define the two points used by
                        ' mirroir_pro. clickoutil is not reset in this branch.
                        Select Case clickoutil
                            Case 0
                                XYCORDO(0, 1) = XT
                                XYCORDO(0, 2) = YT
                                clickoutil = 1
                            Case 1
                                XYCORDO(1, 1) = XT
                                XYCORDO(1, 2) = YT
                                .Preserve_Tableau()
                                .mirroir_pro()
                        End Select
                    Case 33, 34 'deplacer , copier
                        ' A base press and a destination press. Tool 33 moves the selection and
                        ' tool 34 copies it, each after preserving state.
                        Select Case clickoutil
                            Case 0
                                XYCORDO(0, 1) = XT
                                XYCORDO(0, 2) = YT
                                clickoutil = 1
                            Case 1
                                XYCORDO(1, 1) = XT
                                XYCORDO(1, 2) = YT
                                If outil = 33 Then
                                    .Preserve_Tableau()
                                    .déplacer_pro()
                                Else
                                    .Preserve_Tableau()
                                    .copier_pro()
                                End If
                        End Select

                    Case 35
                        ' Only the pivot press is handled here. It opens the angle panel, and the
                        ' rotation is left to the value entered there.
                        Select Case clickoutil
                            Case 0
                                XYCORDO(0, 1) = XT
                                XYCORDO(0, 2) = YT
                                .titrevaleur.Text = "Valeur angle"
                                .Valeurspanel.Visible = True
                                clickoutil = 1
                        End Select

                    Case 36, 37
                        Select Case clickoutil
                            Case 0
                                XYCORDO(0, 1) = XT
                                XYCORDO(0, 2) = YT
                                ' Tool 36 opens RectPanel and tool 37 opens RPanel after storing
                                ' the press point.
                                If outil = 36 Then .RectPanel.Visible = True Else .RPanel.Visible = True
                                clickoutil = 1
                        End Select
                    Case 41 'deplacement origine
                        ' The origin moves to the pressed pixel and the scrollbars follow it.
                        ' Assigning a ScrollBar Value outside its Minimum..Maximum range throws.
                        ' The drawing is then shifted by -XT, -YT, computed before the move, so
                        ' the pressed drawing point becomes the new zero.
                        .origine.Left = e.X
                        .origine.Top = e.Y
                        .VScrollBar1.Value = .origine.Top
                        .HScrollBar1.Value = .origine.Left
                        DeplaceOrigine.DeplacerOrigine(XT * -1, YT * -1, FormP.fd)


                    Case 54
                        ' Two stored presses plus the third press, which is passed directly,
                        ' define the arc built by genereArcParDeuxPoint.
                        Select Case clickoutil
                            Case 0
                                XYCORDO(0, 1) = XT
                                XYCORDO(0, 2) = YT
                                clickoutil = 1
                            Case 1
                                XYCORDO(1, 1) = XT
                                XYCORDO(1, 2) = YT
                                clickoutil = 2
                            Case 2

                                .genereArcParDeuxPoint(XT, YT)
                                clickoutil = 0

                        End Select
                    Case 55
                        Select Case clickoutil
                            Case 0
                                XYCORDO(0, 1) = XT
                                XYCORDO(0, 2) = YT
                                clickoutil = 1
                            ' A circle on a diameter: the centre is the midpoint of the two
                            ' presses and the radius is half their distance. For example, (0,0)
                            ' and (4,2) give centre (2,1) and radius √5, about 2.236.
                            Case 1
                                XYCORDO(1, 1) = XT
                                XYCORDO(1, 2) = YT
                                pt1.X = (XYCORDO(0, 1) + XYCORDO(1, 1)) / 2
                                pt1.Y = (XYCORDO(0, 2) + XYCORDO(1, 2)) / 2
                                mag = distancepyta(pt1.X, pt1.Y, XYCORDO(0, 1), XYCORDO(0, 2))
                                XYCORDO(0, 1) = pt1.X
                                XYCORDO(0, 2) = pt1.Y
                                XYCORDO(1, 1) = mag
                                .enregistre_type(2, 0, 0)
                                clickoutil = 0
                        End Select

                    Case 60, 61 '    generation des vis
                        ' The screw tools place a screw at every press without a step counter.
                        .generedessine_vis(XT, YT)

                    Case 70 'POLYLIGNES
                        Traite_outil_DESSIN_Polyligne(e, FormP.fd, XT, YT)

                    Case 80
                        ' The temporary illustration following the pointer is committed on the
                        ' press and the tool is left.
                        .Illustrations.Add(.IllustrationTmp)
                        .IllustrationTmp = Nothing
                        .Dessin_image.Refresh()
                        outil = 0
                        clickoutil = 0

                    Case 81
                        ' The temporary text gets a white background brush before it is added to
                        ' the text list.
                        .TexteTmp.bBrush = New System.Drawing.SolidBrush(Color.White)
                        .Textes.Add(.TexteTmp)
                        .TexteTmp = Nothing
                        .Dessin_image.Refresh()
                        outil = 0
                        clickoutil = 0

                    Case 87 'placement biblio entitee

                        ' One preserve covers the whole library batch. Each entity is offset by
                        ' the press point and then turned about that point by BiblioAngle.
                        ' Entities whose TypeGeo is not a line, circle or arc are skipped. The
                        ' tool stays active, so each press places another copy.
                        FormP.fd.Preserve_Tableau()
                        Dim cptEntitys As Integer = 0
                        For cptEntitys = 0 To .BiblioEntitys.Count - 1

                            Dim entitee As CEntity = .BiblioEntitys(cptEntitys)

                            If entitee.TypeGeo = OutilVariable.LIGNE Then

                                Dim pt1Transform As PointF = Modulefonction1.rotationpointInverse(New PointF(XT, YT), New PointF(entitee.X + XT, entitee.Y + YT), .BiblioAngle)
                                Dim pt2Transform As PointF = Modulefonction1.rotationpointInverse(New PointF(XT, YT), New PointF(entitee.X1 + XT, entitee.Y1 + YT), .BiblioAngle)

                                XYCORDO(0, 1) = pt1Transform.X
                                XYCORDO(0, 2) = pt1Transform.Y
                                XYCORDO(1, 1) = pt2Transform.X
                                XYCORDO(1, 2) = pt2Transform.Y
                                .enregistre_type(1, 0, 0)
                            End If
                            If entitee.TypeGeo = OutilVariable.CERCLE Then
                                Dim pt1Transform As PointF = Modulefonction1.rotationpointInverse(New PointF(XT, YT), New PointF(entitee.X + XT, entitee.Y + YT), .BiblioAngle)

                                XYCORDO(0, 1) = pt1Transform.X
                                XYCORDO(0, 2) = pt1Transform.Y
                                XYCORDO(1, 1) = entitee.RAYON
                                XYCORDO(1, 2) = 0


                                .enregistre_type(2, 0, 0)
                            End If
                            If entitee.TypeGeo = OutilVariable.ARC Then

                                Dim pt1Transform As PointF = Modulefonction1.rotationpointInverse(New PointF(XT, YT), New PointF(entitee.X + XT, entitee.Y + YT), .BiblioAngle)
                                XYCORDO(0, 1) = pt1Transform.X
                                XYCORDO(0, 2) = pt1Transform.Y
                                XYCORDO(1, 1) = entitee.RAYON
                                ' The arc start angle is turned by BiblioAngle and wrapped once
                                ' toward the -360..360 range, while the sweep stays unchanged. For
                                ' example, a start of 10 with BiblioAngle 360 gives -350, which is
                                ' kept.
                                XYCORDO(1, 2) = entitee.AngelDep - .BiblioAngle

                                If XYCORDO(1, 2) > 360 Then XYCORDO(1, 2) = XYCORDO(1, 2) - 360
                                If XYCORDO(1, 2) < -360 Then XYCORDO(1, 2) = XYCORDO(1, 2) + 360

                                XYCORDO(2, 1) = entitee.AngelEcart

                                .enregistre_type(3, 0, 0)
                            End If

                        Next

                    Case 101 'zoom  normal
                        ' Zoom recomputes the position from the pointer, so any snap override is
                        ' ignored. Passing Singles to Point rounds them to whole drawing units.
                        XT = Math.Round((e.X - .origine.Left) / mag, 4)
                        YT = Math.Round((.origine.Top - e.Y) / mag, 4)
                        outilast = outil
                        as_zoom.zoom_normal(New Point(XT, YT), FormP.fd)
                        clickoutil = 0
                End Select
#End Region

                ' Illustration input mode gets its own handling of the same press after the tool
                ' branch.
                If .ModeAffichage = 1 Then 'mode de saisie illustration
                    Dessin_Image_Click_Down_Illustration()
                End If
                'traitement de FAO

                If outil = 0 Then
                    ' This test reads outil after the tool branch, so presses that just reset the
                    ' tool to 0, such as tools 52, 80 and 81, also reach the FAO handler.
                    FormP.fd.traiteFaoAction(e)
                End If
            End If 'click gauche
        End With
    End Sub

    ''' <summary>
    ''' Chooses the context menu for a right click. Screw tools and illustrations under the pointer
    ''' get dedicated menus and return early; otherwise item visibility in the general menu is set
    ''' from the current outil and clickoutil before it is shown.
    ''' </summary>
    Public Sub menuRight(ByVal fd As FormDessin, ByVal cc As Integer, ByVal r As System.Drawing.Point)
        If outil = 60 Or outil = 61 Then
            fd.cote_select = cc
            fd.contextevis.Show(fd.Dessin_image, r)
            Exit Sub
        End If

        ' The hit test uses the XT/YT computed for this press, rounded to whole units by Point,
        ' with no snap applied.
        If FormP.fd.Illustrations.MouseOnIllustr(New Drawing.Point(XT, YT)) = True Then

            fd.cote_select = cc
            fd.IllustrMenu.Show(fd.Dessin_image, r)
            Exit Sub
        End If

        ' The increment item appears only mid-way through the line tool or tool 6, and its label
        ' offers the other step. When angle_ligne is 1, it offers 5 degrees; otherwise it offers
        ' 1.
        If (outil = 1 Or outil = 6) And clickoutil = 1 Then
            If angle_ligne = 1 Then
                fd.Increment1degres.Text = "Incrément 5 degré"

            Else
                fd.Increment1degres.Text = "Incrément 1 degré"
            End If

            fd.Increment1degres.Visible = True
        Else
            fd.Increment1degres.Visible = False
        End If
        If outil = 1 And clickoutil = 1 Then
            fd.MenuItem3.Visible = True
            fd.MenuItem4.Visible = True
            fd.MenuItem5.Visible = True
        Else
            fd.MenuItem3.Visible = False
            fd.MenuItem4.Visible = False
            fd.MenuItem5.Visible = False

        End If

        ' This item is shown for tapping only once clickoutil has reached 2 or more.
        If outil = 11 And clickoutil >= 2 Then
            fd.MenuItem9.Visible = True

        Else
            fd.MenuItem9.Visible = False

        End If

        If outil = 43 Then
            fd.projoption.Visible = True
        Else
            fd.projoption.Visible = False
        End If
        If outil = 4 Then
            fd.MenuItem10.Visible = True
        Else
            fd.MenuItem10.Visible = False

        End If


        fd.fonctionscontextuelle.Show(fd.Dessin_image, r)

    End Sub

    ''' <summary>
    ''' Line tool: the first press stores the start. The second press records a line, either to the
    ''' exact snap point or to a length and direction quantized from the pointer.
    ''' </summary>
    Public Sub Traite_outil_DESSIN_Ligne(ByVal e As System.Windows.Forms.MouseEventArgs, ByVal fd As FormDessin, ByVal XT As Single, ByVal YT As Single)
        Dim rd As Single
        Dim PointX, PointY As Single
        Dim acc_ As Short
        With fd
            Select Case clickoutil
                Case 0
                    XYCORDO(0, 1) = XT
                    XYCORDO(0, 2) = YT
                    clickoutil = 1
                Case 1
                    ' Inside the snap rectangle, the end point is the snapped point unchanged,
                    ' with no length or angle rounding.
                    If FormP.ToolBar1.Buttons(0).Pushed = True _
                            And e.X > .accrocherond.Left And e.X < .accrocherond.Left + .accrocherond.Width _
                            And e.Y > .accrocherond.Top And e.Y < .accrocherond.Top + .accrocherond.Height Then
                        XYCORDO(1, 1) = XT
                        XYCORDO(1, 2) = YT
                        .Preserve_Tableau()
                        .enregistre_type(1, 0, 0)
                        clickoutil = 0
                        XYCORDO(0, 1) = XYCORDO(1, 1)
                        XYCORDO(0, 2) = XYCORDO(1, 2)
                    Else
                        ' The length is rounded to 2 decimals, then truncated to whole units in a
                        ' Short, which throws for distances above 32767. For example, start (0,0)
                        ' and pointer (7.8,0.3) give a distance of 7.806, rounded to 7.81, then 7.
                        ' With angle_ligne 5, the angle of about 2.2 plus 2.5 gives Fix(0.94) = 0
                        ' degrees, so the end point is (7,0).
                        acc_ = Fix(Math.Round(distancepyta(XYCORDO(0, 1), XYCORDO(0, 2), XT, YT), 2))
                        rd = distancerayon(XT, YT, XYCORDO(0, 1), XYCORDO(0, 2), 0)
                        rd = rd * degrées + angle_ligne / 2
                        rd = Fix(rd / angle_ligne)
                        rd = rd * angle_ligne
                        rd = rd * radians
                        ' Cos and Sin are rounded so that a snapped 0, 90, 180 or 270 gives an
                        ' exactly level or plumb line (the Single sine of 360 is not 0).
                        PointX = XYCORDO(0, 1) + acc_ * Math.Round(Math.Cos(rd), 6)
                        PointY = XYCORDO(0, 2) + acc_ * Math.Round(Math.Sin(rd), 6)
                        XYCORDO(1, 1) = PointX
                        XYCORDO(1, 2) = PointY

                        .Preserve_Tableau()
                        .enregistre_type(1, 0, 0)
                        clickoutil = 0
                        ' After recording, row 0 keeps the end point while clickoutil returns to
                        ' 0.
                        XYCORDO(0, 1) = XYCORDO(1, 1)
                        XYCORDO(0, 2) = XYCORDO(1, 2)

                    End If

            End Select
        End With
    End Sub

    ''' <summary>
    ''' Circle tool: the first press is the centre and the second press sets the radius. A snapped
    ''' press keeps the exact distance; any other press truncates it to whole units, so 3.9 becomes
    ''' 3.
    ''' </summary>
    Public Sub Traite_outil_DESSIN_Cercle(ByVal e As System.Windows.Forms.MouseEventArgs, ByVal fd As FormDessin, ByVal XT As Single, ByVal YT As Single)
        With fd
            Select Case clickoutil
                Case 0
                    XYCORDO(0, 1) = XT
                    XYCORDO(0, 2) = YT
                    clickoutil = 1
                Case 1
                    If FormP.ToolBar1.Buttons(0).Pushed = True _
                            And e.X > .accrocherond.Left And e.X < .accrocherond.Left + .accrocherond.Width _
                            And e.Y > .accrocherond.Top And e.Y < .accrocherond.Top + .accrocherond.Height Then
                        XYCORDO(1, 1) = distancepyta(XYCORDO(0, 1), XYCORDO(0, 2), XT, YT)
                    Else
                        XYCORDO(1, 1) = Fix(distancepyta(XYCORDO(0, 1), XYCORDO(0, 2), XT, YT))
                    End If
                    .Preserve_Tableau()
                    .enregistre_type(2, 0, 0)
                    clickoutil = 0
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Rectangle tool: the second press fixes the opposite corner. Tool 4 snaps the size to
    ''' multiples of 5 and tool 5 to whole units, truncating toward the first corner. For example,
    ''' start (0,0) and pointer (12.7,-8.2) with tool 4 give Fix(2.54)*5 = 10 and Fix(-1.64)*5 = -5,
    ''' so the corner is (10,-5).
    ''' </summary>
    Public Sub Traite_outil_DESSIN_Rectangle(ByVal e As System.Windows.Forms.MouseEventArgs, ByVal fd As FormDessin, ByVal XT As Single, ByVal YT As Single)
        Dim rpP As Short
        With fd
            Select Case clickoutil
                Case 0
                    XYCORDO(0, 1) = XT
                    XYCORDO(0, 2) = YT
                    clickoutil = 1
                Case 1
                    .Preserve_Tableau()
                    Dim rx, ry As Single
                    Dim x0, y0, x1, y1 As Single
                    rx = (XT - XYCORDO(0, 1))
                    ry = (YT - XYCORDO(0, 2))
                    If outil = 4 Then
                        rpP = 5
                    Else
                        rpP = 1
                    End If

                    rx = Fix(rx / rpP)
                    ry = Fix(ry / rpP)
                    rx = rx * rpP
                    ry = ry * rpP
                    rx = XYCORDO(0, 1) + rx
                    ry = XYCORDO(0, 2) + ry
                    XYCORDO(1, 1) = rx
                    XYCORDO(1, 2) = ry
                    x0 = XYCORDO(0, 1)
                    y0 = XYCORDO(0, 2)
                    x1 = XYCORDO(1, 1)
                    y1 = XYCORDO(1, 2)
                    Dim centre As PointF
                    centre.X = (x0 + x1) / 2
                    centre.Y = (y0 + y1) / 2
                    ' The rectangle is recorded as four type-1 lines: the sides at x0 and x1, then
                    ' the sides at y0 and y1.
                    XYCORDO(0, 1) = x0
                    XYCORDO(0, 2) = y0
                    XYCORDO(1, 1) = x0
                    XYCORDO(1, 2) = y1
                    .enregistre_type(1, 0, 0)
                    XYCORDO(0, 1) = x1
                    XYCORDO(0, 2) = y0
                    XYCORDO(1, 1) = x1
                    XYCORDO(1, 2) = y1
                    .enregistre_type(1, 0, 0)

                    XYCORDO(0, 1) = x0
                    XYCORDO(0, 2) = y0
                    XYCORDO(1, 1) = x1
                    XYCORDO(1, 2) = y0

                    .enregistre_type(1, 0, 0)
                    XYCORDO(0, 1) = x0
                    XYCORDO(0, 2) = y1
                    XYCORDO(1, 1) = x1
                    XYCORDO(1, 2) = y1
                    .enregistre_type(1, 0, 0)
                    clickoutil = 0
                    ' The final type-6 record uses the centre in row 0 while row 1 still holds the
                    ' last edge end (x1,y1).
                    XYCORDO(0, 1) = centre.X : XYCORDO(0, 2) = centre.Y
                    .enregistre_type(6, 0, 0)

            End Select
        End With
    End Sub
#End Region

End Module
