''' <summary>
''' Draws a drawing form's whole scene onto a Graphics: the entities stored as rows of
''' fd.tableaudessin, the print-frame elements, the origin marker, the overlays of the active tool
''' and the cursor. DESSINEAlltype drives everything in paint order and hands polylines, the
''' super-edition highlight, print elements and tool overlays to the other subs here. Each row keeps
''' its type in column 1, its layer in column 2, coordinates in columns 3 to 8, a thickness code in
''' column 9 and a value in column 10 that is passed straight to dessineClassique. Coordinates are
''' in drawing units and are multiplied by the zoom before the origin is passed along for the final
''' placement.
''' </summary>
Module Draw_Dessin
    Public Sub DESSINEAlltype(ByVal S_g As Graphics, _
                              ByVal zoom_val As Single, _
                              ByVal origine_val As Point, _
                              ByVal fd As FormDessin)

        Dim flc_epaisseur As Single

        Dim a As Short
        Dim identifiant_calque As Short
        Dim epaisseur_change As Short

        Dim add_X_print As Single
        Dim add_Y_print As Single

        Dim zoom_print As Single

        Dim o_print As Point

        add_X_print = fd.fichierimprime(5)
        add_Y_print = fd.fichierimprime(6)
        zoom_print = zoom_val
        o_print = origine_val

        ' Dimensions are drawn before the entity loop, so entities paint over them.
        Call DESSINEcotation(S_g, zoom_print, o_print, fd)

        ' Start value for the thickness code, used until a row sets one of its own.
        epaisseur_change = 1
        a = 0
        ' The table has no count, so the walk relies on a row whose type in column 1 is 0 to mark
        ' the end; a is the row index shared by every lookup below.
        Do While fd.tableaudessin(1, a) <> 0

            ' Maps the stored thickness code to the value dessineClassique expects: 0 gives 1, 1
            ' gives 2, 3 gives 3, 4 gives 7 and 222 stays 222. Any other value leaves the previous
            ' row's thickness in place.
            If fd.tableaudessin(9, a) = 0 Then epaisseur_change = 1
            If fd.tableaudessin(9, a) = 1 Then epaisseur_change = 2
            If fd.tableaudessin(9, a) = 3 Then epaisseur_change = 3
            If fd.tableaudessin(9, a) = 4 Then epaisseur_change = 7
            If fd.tableaudessin(9, a) = 222 Then epaisseur_change = 222

            ' The row under super edition is drawn at thickness 25, overriding its own code.
            If fd.SuperEdition = a Then epaisseur_change = 25

            ' Column 2 indexes the layer table, and an entity is drawn only when that layer's
            ' second field is 1. The cartouche override on the next line uses the same toolbar
            ' button that gates the print elements.
            identifiant_calque = fd.fichiercalque(2, fd.tableaudessin(2, a))
            If Not (FormP.ToolBar1.Buttons(3).Pushed) And fd.calquenom(fd.tableaudessin(2, a)) = "_cartouche" Then identifiant_calque = 0 'si le cartouche n'est pas imprimé

            If identifiant_calque = 1 Then
                Select Case fd.tableaudessin(1, a)
                    Case 1 'ligne standard

                        ' For a line, all six coordinates are zoomed. Columns 7 and 8 also hold
                        ' the point that DESSINE_Super_Edition uses as the line's move handle.
                        dessineClassique(S_g, _
                                         fd.tableaudessin(3, a) * zoom_print, _
                                         fd.tableaudessin(4, a) * zoom_print, _
                                         fd.tableaudessin(5, a) * zoom_print, _
                                         fd.tableaudessin(6, a) * zoom_print, _
                                         fd.tableaudessin(7, a) * zoom_print, _
                                         fd.tableaudessin(8, a) * zoom_print, _
                                         1, epaisseur_change, o_print.X, o_print.Y, "", fd.tableaudessin(10, a))

                    Case 2 'cercle standard

                        dessineClassique(S_g, _
                                         fd.tableaudessin(3, a) * zoom_print, _
                                         fd.tableaudessin(4, a) * zoom_print, _
                                         fd.tableaudessin(5, a) * zoom_print, _
                                         fd.tableaudessin(6, a) * zoom_print, _
                                         fd.tableaudessin(7, a) * zoom_print, _
                                         fd.tableaudessin(8, a) * zoom_print, _
                                         2, epaisseur_change, o_print.X, o_print.Y, "", fd.tableaudessin(10, a))

                    Case 3 'arc standard

                        ' For an arc, only columns 3 to 5 are zoomed; columns 6 to 8 go through
                        ' unscaled, so they are not lengths in drawing units.
                        dessineClassique(S_g, _
                                         fd.tableaudessin(3, a) * zoom_print, _
                                         fd.tableaudessin(4, a) * zoom_print, _
                                         fd.tableaudessin(5, a) * zoom_print, _
                                         fd.tableaudessin(6, a), _
                                         fd.tableaudessin(7, a), _
                                         fd.tableaudessin(8, a), _
                                         3, epaisseur_change, o_print.X, o_print.Y, "", fd.tableaudessin(10, a))

                    Case 6 'point standard

                        ' A point needs only its position; the other four coordinates are passed
                        ' as 0.
                        dessineClassique(S_g, _
                                         fd.tableaudessin(3, a) * zoom_print, _
                                         fd.tableaudessin(4, a) * zoom_print, _
                                         0, 0, 0, 0, _
                                         6, epaisseur_change, o_print.X, o_print.Y, "", fd.tableaudessin(10, a))

                    Case 5 'polyligne standard

                        ' Polyline vertices are not in the coordinate columns. DESSINE_polyligne
                        ' reads them from fd.TableauParams for this same row.
                        DESSINE_polyligne(S_g, zoom_print, o_print, a, fd)


                End Select
                ' The highlight and handles are drawn right after the edited entity, inside the
                ' visible-layer test, so a hidden layer also hides its highlight.
                If fd.SuperEdition = a Then DESSINE_Super_Edition(S_g, zoom_print, o_print, fd, fd.SuperEdition)

            End If
            a = a + 1
        Loop

        ' Print-frame elements (blocks, texts, dimensions) appear only in display modes 0 and 3.
        If fd.ModeAffichage = 0 Or fd.ModeAffichage = 3 Then DESSINEPrintElements(S_g, zoom_print, o_print, fd)


        ' The origin marker, the tool overlays and finally the cursor are drawn after all
        ' entities, so each appears on top of what came before.
        DESSINE_origine(S_g, o_print)

        Dessin_ALL_OUTILS(S_g, fd, zoom_print, o_print)


        If fd.ToolCursor IsNot Nothing Then fd.ToolCursor.RENDER()

    End Sub
    ''' <summary>
    ''' Draws the print-frame elements: block rows (type 11), text rows (type 12) and dimension rows
    ''' (type 13). It uses the same row walk as DESSINEAlltype, but its coordinates are in print
    ''' units and must be converted to drawing units before zooming.
    ''' </summary>
    Public Sub DESSINEPrintElements(ByVal S_g As Graphics, _
                                    ByVal zoom_val As Single, _
                                    ByVal origine_val As Point, _
                                    ByVal fd As FormDessin)

        Dim flc_epaisseur As Single

        Dim a As Short
        Dim identifiant_calque As Short
        Dim epaisseur_change As Short

        Dim add_X_print As Single
        Dim add_Y_print As Single

        Dim zoom_print As Single

        Dim o_print As Point

        ' Offsets of the print frame, read from fichierimprime fields 5 and 6 and added after the
        ' scale division.
        add_X_print = fd.fichierimprime(5)
        add_Y_print = fd.fichierimprime(6)
        zoom_print = zoom_val
        o_print = origine_val


        epaisseur_change = 1
        a = 0
        Do While fd.tableaudessin(1, a) <> 0

            If fd.tableaudessin(9, a) = 0 Then epaisseur_change = 1
            If fd.tableaudessin(9, a) = 1 Then epaisseur_change = 2
            If fd.tableaudessin(9, a) = 3 Then epaisseur_change = 3
            If fd.tableaudessin(9, a) = 4 Then epaisseur_change = 7
            If fd.tableaudessin(9, a) = 222 Then epaisseur_change = 222

            ' Unlike the main loop, there is no cartouche override and no super-edition thickness
            ' here. Every element type is gated by toolbar button 3 instead.
            identifiant_calque = fd.fichiercalque(2, fd.tableaudessin(2, a))

            If identifiant_calque = 1 Then
                Select Case fd.tableaudessin(1, a)
                    Case 11 ' bloc
                        If FormP.ToolBar1.Buttons(3).Pushed Then
                            ' A block is drawn as a line from (3,4) to (5,6), and both corners are
                            ' offset. For example, column 3 = 200, scale 2, add_X_print 10 and
                            ' zoom 1.5 give (200 / 2 + 10) * 1.5 = 165.
                            dessineClassique(S_g, _
                                             (fd.tableaudessin(3, a) / fd.renvoieechelle() + add_X_print) * zoom_print, _
                                             (fd.tableaudessin(4, a) / fd.renvoieechelle() + add_Y_print) * zoom_print, _
                                             (fd.tableaudessin(5, a) / fd.renvoieechelle() + add_X_print) * zoom_print, _
                                             (fd.tableaudessin(6, a) / fd.renvoieechelle() + add_Y_print) * zoom_print, _
                                             fd.tableaudessin(7, a) * zoom_print, _
                                             fd.tableaudessin(8, a) * zoom_print, _
                                             1, epaisseur_change, o_print.X, o_print.Y, "", 0)
                        End If
                    Case 12 ' txt
                        If FormP.ToolBar1.Buttons(3).Pushed Then

                            ' Text is drawn with shape code 2. Only its position gets the frame
                            ' offset; columns 5 and 6 are divided by the scale but not offset, so
                            ' they act as sizes rather than a second corner.
                            dessineClassique(S_g, _
                                             (fd.tableaudessin(3, a) / fd.renvoieechelle() + add_X_print) * zoom_print, _
                                             (fd.tableaudessin(4, a) / fd.renvoieechelle() + add_Y_print) * zoom_print, _
                                             (fd.tableaudessin(5, a) / fd.renvoieechelle()) * zoom_print, _
                                             (fd.tableaudessin(6, a) / fd.renvoieechelle()) * zoom_print, _
                                             fd.tableaudessin(7, a) * zoom_print, _
                                             fd.tableaudessin(8, a) * zoom_print, _
                                             2, epaisseur_change, o_print.X, o_print.Y, "", 0)
                        End If

                    Case 13 ' cotation
                        If FormP.ToolBar1.Buttons(3).Pushed Then

                            ' For a dimension, only column 5 is divided by the scale; columns 6 to
                            ' 8 are simply zoomed.
                            dessineClassique(S_g, _
                                             (fd.tableaudessin(3, a) / fd.renvoieechelle() + add_X_print) * zoom_print, _
                                             (fd.tableaudessin(4, a) / fd.renvoieechelle() + add_Y_print) * zoom_print, _
                                             (fd.tableaudessin(5, a) / fd.renvoieechelle()) * zoom_print, _
                                             fd.tableaudessin(6, a) * zoom_print, _
                                             fd.tableaudessin(7, a) * zoom_print, _
                                             fd.tableaudessin(8, a) * zoom_print, _
                                             3, epaisseur_change, o_print.X, o_print.Y, "", 0)
                        End If
                End Select

            End If
            a = a + 1
        Loop

    End Sub
    ''' <summary>
    ''' Paints the overlays that depend on the global tool number outil and on the form's edit
    ''' state: the text preview, collection and library previews, the circular pattern preview, the
    ''' edit handles, the illustration image and the texts. Most overlays use the form's own origin
    ''' and zoom; only the final text paint uses the impzoom and origine arguments.
    ''' </summary>
    Public Sub Dessin_ALL_OUTILS(ByVal g As Graphics, _
                                ByVal fd As FormDessin, _
                                ByVal impzoom As Single, _
                                ByVal origine As Point)
        Dim i As Integer


        ' Tool 81 before its first click shows the pending text following the cursor position XT,
        ' YT.
        If outil = 81 And clickoutil = 0 Then
            If fd.TexteTmp IsNot Nothing Then
                ' Centres the text box on the cursor: half the width to the left, and half the
                ' height added to Y.
                fd.TexteTmp.X = XT - fd.TexteTmp.Width / 2
                fd.TexteTmp.Y = YT + fd.TexteTmp.Height / 2
                fd.TexteTmp.Paint(g, New Point(fd.origine.Left, fd.origine.Top), fd.zoom)
            End If
        End If

        ' Tool 86 previews its collection in white.
        If outil = 86 Then
            If fd.coll_86 IsNot Nothing Then
                fd.coll_86.Paint(g, New Point(fd.origine.Left, fd.origine.Top), fd.zoom, Color.White)
            End If
        End If

        ' Tool 87 previews the library entities in white, moved by pmovef and turned by
        ' BiblioAngle.
        If outil = 87 Then
            If fd.BiblioEntitys IsNot Nothing Then
                fd.BiblioEntitys.Paint(g, New Point(fd.origine.Left, fd.origine.Top), fd.zoom, Color.White, fd.pmovef, fd.BiblioAngle)
            End If
        End If


        ' Tool 85 previews a circular pattern. It draws the guide circle from the centre fields
        ' and the radius, then one small circle per item and lines from the centre to the first
        ' item and, for a partial sweep, to the last.
        If outil = 85 Then
            dessineClassique(g, _
                             trouveval(fd.tool_85_Centre1.PosX.Text) * fd.zoom, _
                             trouveval(fd.tool_85_Centre1.PosY.Text) * fd.zoom, _
                             Convert.ToSingle(fd.tool85_Rayon.Value) * fd.zoom, _
                             0, 0, 0, 2, 4, fd.origine.Left, fd.origine.Top, "", 0)

            Dim azded As Boolean

            Dim angle_item As Single
            Dim CentreItem1 As PointF

            Dim angle_item2 As Single

            Dim as_angledepart1 As Single
            Dim as_angledepart2 As Single

            Dim id_itm As Integer
            ' The first item's angle is Angle1 negated and shifted by 90 * radians. Angle2, also
            ' negated, is the total sweep.
            as_angledepart1 = Convert.ToDouble(fd.tool_85_Angle1.AngleRadians.Value * -1) + (90 * radians)
            as_angledepart2 = Convert.ToSingle(fd.tool_85_Angle2.AngleRadians.Value * -1)

            CentreItem1 = New PointF()

            ' Position of the first item: centre plus radius times (cos, sin) of the start angle.
            ' dessineCercle and dessineLigne receive these values in drawing units, unzoomed,
            ' together with fd.
            CentreItem1.X = (Math.Cos(as_angledepart1) * Convert.ToDouble(fd.tool85_Rayon.Value)) + trouveval(fd.tool_85_Centre1.PosX.Text)
            CentreItem1.Y = (Math.Sin(as_angledepart1) * Convert.ToDouble(fd.tool85_Rayon.Value)) + trouveval(fd.tool_85_Centre1.PosY.Text)

            dessineCercle(g, CentreItem1.X, CentreItem1.Y, 2, 3, fd)
            dessineLigne(g, trouveval(fd.tool_85_Centre1.PosX.Text), trouveval(fd.tool_85_Centre1.PosY.Text), CentreItem1.X, CentreItem1.Y, 3, fd)

            id_itm = Convert.ToInt32(fd.tool85_NBelements.Value)
            Dim as_angldespart As Single
            ' The sweep is multiplied by degrées so it can be compared with a whole turn of 360.
            Dim as_angletotal As Single = as_angledepart2 * degrées

            Dim pas_angle As Single = 0
            as_angldespart = as_angledepart1


            ' On a full turn, the step is sweep / n, so the last item does not land on the first.
            ' For example, 4 items give steps of 90. Otherwise the step is sweep / (n - 1), so
            ' items sit at both ends of the arc: a 180 sweep with 5 items gives 45. With a single
            ' item the step stays 0.
            If as_angletotal = 360 Or as_angletotal = 360 * -1 Then
                pas_angle = as_angledepart2 / id_itm
            Else
                If id_itm > 1 Then
                    pas_angle = as_angledepart2 / (id_itm - 1)
                End If

            End If

            ' Draws the remaining n - 1 items, each one step further. When the loop ends,
            ' CentreItem1 holds the last item's position.
            For i = 1 To id_itm - 1
                as_angldespart += pas_angle

                CentreItem1.X = (Math.Cos(as_angldespart) * Convert.ToDouble(fd.tool85_Rayon.Value)) + trouveval(fd.tool_85_Centre1.PosX.Text)
                CentreItem1.Y = (Math.Sin(as_angldespart) * Convert.ToDouble(fd.tool85_Rayon.Value)) + trouveval(fd.tool_85_Centre1.PosY.Text)

                dessineCercle(g, CentreItem1.X, CentreItem1.Y, 2, 2, fd)

            Next i

            ' For a partial sweep, a line marks the far end. When the loop did not run, this line
            ' goes to the first item.
            If as_angletotal <> 360 And as_angletotal <> 360 * -1 Then
                dessineLigne(g, trouveval(fd.tool_85_Centre1.PosX.Text), trouveval(fd.tool_85_Centre1.PosY.Text), CentreItem1.X, CentreItem1.Y, 4, fd)
            End If
        End If


        ' Draws each of the first PoigneEditNbr handles while handle editing is on.
        If fd.PoigneEditModeEdit Then
            For i = 0 To fd.PoigneEditNbr - 1
                PoigneEdit.dessinePoigneEdit(g, fd.zoom, New Point(fd.origine.Left, fd.origine.Top), fd.PoigneEdit(i))
            Next i
        End If

        ' With no tool selected, each repaint checks whether the cursor lies over a text.
        If outil = 0 Then
            If fd.Textes IsNot Nothing Then
                fd.Textes.MouseIsOnTexte(New Point(XT, YT))
            End If
        End If

        ' Display mode 1 turns on anti-aliasing before drawing the illustration image, and the
        ' setting stays on for the text painting below.
        If fd.ModeAffichage = 1 Then
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            Dessin_image_illustration(g, fd)
        End If

        ' Texts are painted last, with the zoom and origin passed in.
        If fd.Textes IsNot Nothing Then
            fd.Textes.Paint(g, origine, impzoom, fd)
        End If

    End Sub
    ''' <summary>
    ''' Marks the entity under super edition (fd.SuperEdition, -1 for none). It draws endpoint
    ''' markers, plus a distinct move-handle marker whose drawing-unit position is stored in
    ''' fd.PoigneDeplace. While ActionSuperEdition is 1, it also draws a preview of the entity
    ''' shifted so the handle sits at fd.Decalage.
    ''' </summary>
    Public Sub DESSINE_Super_Edition(ByVal S_g As Graphics, _
                                     ByVal zoom_val As Single, _
                                     ByVal origine_val As Point, _
                                     ByVal fd As FormDessin, _
                                     ByVal IdEnt As Integer)

        Dim poigne_pt As PointF

        Dim zoom_print As Single
        zoom_print = zoom_val

        Dim origine_print As Point
        origine_print = origine_val

        Dim a_Ent As CEntity

        If fd.SuperEdition <> -1 Then
            Select Case fd.tableaudessin(1, IdEnt)

                Case 1 'ligne


                    ' Endpoint markers use style 10 / 1. The move handle uses style 11 / 21, the
                    ' same style dessinePoigneEdit uses.
                    dessineClassique(S_g, _
                                     fd.tableaudessin(3, IdEnt) * zoom_print, _
                                     fd.tableaudessin(4, IdEnt) * zoom_print, _
                                     4, 0, 0, 0, 10, 1, origine_print.X, origine_print.Y, "", 0)

                    dessineClassique(S_g, _
                                     fd.tableaudessin(5, IdEnt) * zoom_print, _
                                     fd.tableaudessin(6, IdEnt) * zoom_print, _
                                     4, 0, 0, 0, 10, 1, origine_print.X, origine_print.Y, "", 0)

                    dessineClassique(S_g, _
                                     fd.tableaudessin(7, IdEnt) * zoom_print, _
                                     fd.tableaudessin(8, IdEnt) * zoom_print, _
                                     4, 0, 0, 0, 11, 21, origine_print.X, origine_print.Y, "", 0)

                    ' The handle is stored unzoomed, so it can be compared with fd.Decalage in
                    ' drawing units.
                    fd.PoigneDeplace.X = fd.tableaudessin(7, IdEnt)
                    fd.PoigneDeplace.Y = fd.tableaudessin(8, IdEnt)

                Case 2 'cercle

                    dessineClassique(S_g, _
                                     fd.tableaudessin(3, IdEnt) * zoom_print, _
                                     fd.tableaudessin(4, IdEnt) * zoom_print, _
                                     4, 0, 0, 0, 11, 21, origine_print.X, origine_print.Y, "", 0)

                    fd.PoigneDeplace.X = fd.tableaudessin(3, IdEnt)
                    fd.PoigneDeplace.Y = fd.tableaudessin(4, IdEnt)


                Case 3 ' arc

                    ' An arc's endpoints are not stored in the row, so ConvertToEntity computes
                    ' them. Its centre from columns 3 and 4 is the move handle.
                    a_Ent = ConvertToEntity(fd, IdEnt)

                    dessineClassique(S_g, _
                                     a_Ent.Extrem1.X * zoom_print, _
                                     a_Ent.Extrem1.Y * zoom_print, _
                                     4, 0, 0, 0, 10, 1, origine_print.X, origine_print.Y, "", 0)

                    dessineClassique(S_g, _
                                     a_Ent.Extrem2.X * zoom_print, _
                                     a_Ent.Extrem2.Y * zoom_print, _
                                     4, 0, 0, 0, 10, 1, origine_print.X, origine_print.Y, "", 0)

                    dessineClassique(S_g, _
                                     a_Ent.X * zoom_print, _
                                     a_Ent.Y * zoom_print, _
                                     4, 0, 0, 0, 11, 21, origine_print.X, origine_print.Y, "", 0)


                    fd.PoigneDeplace.X = fd.tableaudessin(3, IdEnt)
                    fd.PoigneDeplace.Y = fd.tableaudessin(4, IdEnt)


            End Select

            ' The shift is Decalage minus the handle. For example, a handle at (10, 5) with
            ' Decalage at (14, 2) gives (4, -3), which is added to every shifted coordinate of the
            ' preview, drawn at thickness 25.
            If fd.ActionSuperEdition = 1 Then
                poigne_pt.X = fd.Decalage.X - fd.PoigneDeplace.X
                poigne_pt.Y = fd.Decalage.Y - fd.PoigneDeplace.Y


                Select Case fd.tableaudessin(1, IdEnt)
                    Case 1 ' ligne
                        dessineClassique(S_g, _
                                         (fd.tableaudessin(3, IdEnt) + poigne_pt.X) * zoom_print, _
                                         (fd.tableaudessin(4, IdEnt) + poigne_pt.Y) * zoom_print, _
                                         (fd.tableaudessin(5, IdEnt) + poigne_pt.X) * zoom_print, _
                                         (fd.tableaudessin(6, IdEnt) + poigne_pt.Y) * zoom_print, _
                                         fd.tableaudessin(7, IdEnt) * zoom_print, _
                                         fd.tableaudessin(8, IdEnt) * zoom_print, _
                                         1, 25, origine_print.X, origine_print.Y, "", 0)


                        dessineClassique(S_g, _
                                         (fd.tableaudessin(7, IdEnt) + poigne_pt.X) * zoom_print, _
                                         (fd.tableaudessin(8, IdEnt) + poigne_pt.Y) * zoom_print, _
                                         4, 0, 0, 0, 11, 21, origine_print.X, origine_print.Y, "", 0)

                    Case 2 ' cercle
                        dessineClassique(S_g, _
                                         (fd.tableaudessin(3, IdEnt) + poigne_pt.X) * zoom_print, _
                                         (fd.tableaudessin(4, IdEnt) + poigne_pt.Y) * zoom_print, _
                                         fd.tableaudessin(5, IdEnt) * zoom_print, _
                                         0, 0, 0, _
                                         2, 25, origine_print.X, origine_print.Y, "", 0)


                        dessineClassique(S_g, _
                                         (fd.tableaudessin(3, IdEnt) + poigne_pt.X) * zoom_print, _
                                         (fd.tableaudessin(4, IdEnt) + poigne_pt.Y) * zoom_print, _
                                         4, 0, 0, 0, 11, 21, origine_print.X, origine_print.Y, "", 0)


                    Case 3 ' arc
                        ' The arc preview shifts only its centre. The radius is zoomed, columns 6
                        ' and 7 go through unscaled as in the main loop, and the sixth value is 0.
                        dessineClassique(S_g, _
                                         (fd.tableaudessin(3, IdEnt) + poigne_pt.X) * zoom_print, _
                                         (fd.tableaudessin(4, IdEnt) + poigne_pt.Y) * zoom_print, _
                                         fd.tableaudessin(5, IdEnt) * zoom_print, _
                                         fd.tableaudessin(6, IdEnt), _
                                         fd.tableaudessin(7, IdEnt), _
                                         0, _
                                         3, 25, origine_print.X, origine_print.Y, "", 0)


                        dessineClassique(S_g, _
                                         (fd.tableaudessin(3, IdEnt) + poigne_pt.X) * zoom_print, _
                                         (fd.tableaudessin(4, IdEnt) + poigne_pt.Y) * zoom_print, _
                                         4, 0, 0, 0, 11, 21, origine_print.X, origine_print.Y, "", 0)

                End Select
            End If


        End If

    End Sub
    ''' <summary>
    ''' Draws a polyline row as straight segments between consecutive vertices parsed from
    ''' fd.TableauParams(row), using the row's thickness code and column 10.
    ''' </summary>
    Public Sub DESSINE_polyligne(ByVal S_g As Graphics, _
                                 ByVal zoom_val As Single, _
                                 ByVal origine_val As Point, _
                                 ByVal Tableau_identifiant As Integer, _
                                 ByVal fd As FormDessin)

        Dim i As Integer
        Dim epaisseur_change As Integer

        Try


            ' Same thickness mapping as the main loop. Here epaisseur_change is a fresh Integer,
            ' so an unmapped code leaves it at 0 instead of carrying a value over.
            If fd.tableaudessin(9, Tableau_identifiant) = 0 Then epaisseur_change = 1
            If fd.tableaudessin(9, Tableau_identifiant) = 1 Then epaisseur_change = 2
            If fd.tableaudessin(9, Tableau_identifiant) = 3 Then epaisseur_change = 3
            If fd.tableaudessin(9, Tableau_identifiant) = 4 Then epaisseur_change = 7
            If fd.tableaudessin(9, Tableau_identifiant) = 222 Then epaisseur_change = 222


            Dim zoom_print As Single = zoom_val
            Dim origine_print As Point = origine_val

            ' Vertices are stored as text: "x#y" pairs separated by "!". Either number may use a
            ' comma as its decimal separator.
            Dim Tableau_params As String = fd.TableauParams(Tableau_identifiant)
            Dim Tableau_params_sep() As String = Split(Tableau_params, "!")

            Dim pt As String
            Dim ptc As PointF
            Dim pt2c As PointF
            Dim pt_x As String
            Dim pt_y As String
            i = 0

            For Each pt In Tableau_params_sep
                ' Empty pieces, such as one after a trailing "!", are skipped but still count in
                ' i.
                If pt <> "" Then
                    Try
                        pt2c = ptc
                    Catch ex As Exception

                    End Try

                    ' IndexOf is 0-based and Mid is 1-based, so the index works as the length of
                    ' the x part. For "12,5#3", the index is 4, which gives "12,5", then 12.5
                    ' after the comma swap. Mid(pt, 5) gives "#3", which becomes 3 once "#" is
                    ' removed.
                    pt_x = Mid(pt, 1, pt.IndexOf("#")).Replace("#", "")
                    ptc.X = Val(Replace(pt_x, ",", "."))
                    pt_y = Mid(pt, pt.IndexOf("#") + 1).Replace("#", "")
                    ptc.Y = Val(Replace(pt_y, ",", "."))


                    ' From the second piece on, each vertex is joined to the previous one kept in
                    ' pt2c.
                    If i >= 1 Then
                        dessineClassique(S_g, _
                                ptc.X * zoom_print, _
                                ptc.Y * zoom_print, _
                                pt2c.X * zoom_print, _
                                pt2c.Y * zoom_print, _
                                0, 0, _
                                1, epaisseur_change, origine_print.X, origine_print.Y, "", fd.tableaudessin(10, Tableau_identifiant))
                    End If
                End If
                i += 1

            Next pt

        Catch ex As Exception
            ' A piece without "#" makes IndexOf return -1, so Mid gets a negative length and
            ' throws. The message box then appears and the remaining segments are not drawn.
            MsgBox(ex.Message)

        End Try


    End Sub
    ''' <summary>
    ''' Draws the origin marker: a 20-pixel circle centred on the given screen point, with two
    ''' opposite quarters filled.
    ''' </summary>
    Public Sub DESSINE_origine(ByVal S_g As Graphics, _
                               ByVal origine As PointF)
        S_g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Dim Mon_crayon As New Pen(Color.SlateBlue, 1)

        Dim Mon_pinceau As New SolidBrush(Color.SlateBlue)
        Dim a_rect As New Rectangle(origine.X - 10, origine.Y - 10, 20, 20)
        ' GDI+ pie angles run clockwise from the +X axis, so these two pies fill the 0–90 and
        ' 180–270 quarters.
        S_g.FillPie(Mon_pinceau, a_rect, 0, 90)
        S_g.FillPie(Mon_pinceau, a_rect, 180, 90)
        S_g.DrawEllipse(Mon_crayon, a_rect)
        Mon_crayon.Dispose()
        Mon_pinceau.Dispose()

        ' Smoothing is set back to Default so later drawing is not anti-aliased.
        S_g.SmoothingMode = Drawing2D.SmoothingMode.Default
    End Sub


End Module
