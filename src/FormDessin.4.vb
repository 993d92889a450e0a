' Handles the drawing surface Dessin_image and finds entities that touch each other end to end in
' the shared table tableaudessin. In that table, row 1 holds an entity's type code, and for type 1
' rows 3-6 hold its two end points. The chain trouve_correspondance_entitée → …2 → … → …5 starts
' from one entity, uses fao_trouve_entitée_FQ to find a neighbour at each end, records it through
' PqProfil.enregistre_type with code 17, and recurses at most five levels deep. The mouse and
' paint handlers share origine, zoom, outil and clickoutil, using origine and zoom to convert
' between pixel and drawing coordinates. The order of their calls sets what each tool sees and
' what is drawn on top.
Partial Public Class FormDessin
    Inherits System.Windows.Forms.Form

    '***** TableauDessin ***

#Region " donne_les_points_coupant_entitées "


    ''' <summary>
    ''' Returns the index of the first entity in table order, other than extent, that has an end
    ''' point at (sx, sy), or -1 if none does. Coordinates are compared after rounding to one
    ''' decimal, not within a tolerance. For example, 10.04 and 9.96 both round to 10.0 and match,
    ''' but 10.04 and 10.06 (10.0 against 10.1) do not, even though they are closer together.
    ''' </summary>
    Private Function fao_trouve_entitée_FQ(ByVal sx As Single, ByVal sy As Single, ByVal extent As Short) As Integer
        Dim ta As Short
        Dim decimale As Short
        Dim ent As CEntity

        fao_trouve_entitée_FQ = 0
        decimale = 1

        ' Because of this, a runtime error raised during the scan does not stop it; execution goes
        ' on with the next statement.
        On Error Resume Next

        ta = 0
        fao_trouve_entitée_FQ = -1

        ' The scan stops at the first column whose type code is 0, so an empty table returns -1 at
        ' once and entities after a zero column are never seen.
        While tableaudessin(1, ta) <> 0

            Select Case tableaudessin(1, ta)

                ' Lines take their ends from CEntity.Extrem1 and Extrem2 via
                ' Selection.ConvertToEntity, not from the table rows directly.
                Case 3      ' LIGNE   : RECUPERE BOUT X1,Y1 X2,Y2
                    ent = Selection.ConvertToEntity(Me, ta)

                    If Math.Round(sx, decimale) = Math.Round(ent.Extrem1.X, decimale) _
                    And Math.Round(sy, decimale) = Math.Round(ent.Extrem1.Y, decimale) Then
                        ' Excluding extent stops the caller's own entity from being returned as
                        ' its own neighbour. Any other entity sharing the point still matches.
                        If ta <> extent Then
                            fao_trouve_entitée_FQ = ta
                            Exit Function
                        End If
                    End If

                    If Math.Round(sx, decimale) = Math.Round(ent.Extrem2.X, decimale) _
                    And Math.Round(sy, decimale) = Math.Round(ent.Extrem2.Y, decimale) Then
                        If ta <> extent Then
                            fao_trouve_entitée_FQ = ta
                            Exit Function
                        End If
                    End If

                    Exit Select

                ' Points are tested on both coordinate pairs, rows 3-4 and rows 5-6, the same as a
                ' line's two ends.
                Case 1      ' POINT   : RECUPERE point X1,Y1

                    If Math.Round(sx, decimale) = Math.Round(tableaudessin(3, ta), decimale) _
                    And Math.Round(sy, decimale) = Math.Round(tableaudessin(4, ta), decimale) Then
                        If ta <> extent Then
                            fao_trouve_entitée_FQ = ta
                            Exit Function
                        End If


                    End If

                    If Math.Round(sx, decimale) = Math.Round(tableaudessin(5, ta), decimale) _
                    And Math.Round(sy, decimale) = Math.Round(tableaudessin(6, ta), decimale) Then
                        If ta <> extent Then
                            fao_trouve_entitée_FQ = ta
                            Exit Function
                        End If
                    End If

                    Exit Select
                ' Type codes other than 1 and 3 are never matched, so only these two kinds can be
                ' linked by this search.
                Case Else
                    Exit Select
            End Select


            ta = ta + 1
        End While

        fao_trouve_entitée_FQ = -1

    End Function

    ''' <summary>
    ''' First level of the neighbour walk. For entity ta, looks up one neighbour at each of its two
    ''' ends, records that neighbour, and passes it on to level 2. For example, a line from (0,0) to
    ''' (50,0) searches (0,0) first and then (50,0). At each end, only the first match in table
    ''' order is followed.
    ''' </summary>
    Private Sub trouve_correspondance_entitée(ByVal ta As Integer)
        Dim tu As Boolean
        Dim r As Integer
        ' tdf receives the neighbour's type and rows 3-8 at the same indices. Slots 0, 2 and 9-20
        ' stay 0 in every call.
        Dim tdf(20) As Single

        Dim ent As CEntity

        tu = True

        Select Case tableaudessin(1, ta)
            Case 1
                ' Only ta itself is excluded, so the entity that led the walk here is also a
                ' possible match at its shared end.
                r = fao_trouve_entitée_FQ(tableaudessin(3, ta), tableaudessin(4, ta), ta)
                If r <> -1 Then
                    tdf(1) = tableaudessin(1, r)
                    tdf(3) = tableaudessin(3, r)
                    tdf(4) = tableaudessin(4, r)
                    tdf(5) = tableaudessin(5, r)
                    tdf(6) = tableaudessin(6, r)
                    tdf(7) = tableaudessin(7, r)
                    tdf(8) = tableaudessin(8, r)
                    ' Each neighbour is recorded before the walk goes deeper, so entities nearer
                    ' the start are registered first.
                    PqProfil.enregistre_type(tdf(1), tdf, r, 17)

                    trouve_correspondance_entitée2(r)
                End If
                r = fao_trouve_entitée_FQ(tableaudessin(5, ta), tableaudessin(6, ta), ta)
                If r <> -1 Then
                    tdf(1) = tableaudessin(1, r)
                    tdf(3) = tableaudessin(3, r)
                    tdf(4) = tableaudessin(4, r)
                    tdf(5) = tableaudessin(5, r)
                    tdf(6) = tableaudessin(6, r)
                    tdf(7) = tableaudessin(7, r)
                    tdf(8) = tableaudessin(8, r)
                    PqProfil.enregistre_type(tdf(1), tdf, r, 17)

                    trouve_correspondance_entitée2(r)
                End If

            Case 3
                ' A line's ends are read once through ConvertToEntity and then reused for both
                ' searches.
                ent = Selection.ConvertToEntity(Me, ta)
                r = fao_trouve_entitée_FQ(ent.Extrem1.X, ent.Extrem1.Y, ta)
                If r <> -1 Then
                    tdf(1) = tableaudessin(1, r)
                    tdf(3) = tableaudessin(3, r)
                    tdf(4) = tableaudessin(4, r)
                    tdf(5) = tableaudessin(5, r)
                    tdf(6) = tableaudessin(6, r)
                    tdf(7) = tableaudessin(7, r)
                    tdf(8) = tableaudessin(8, r)
                    PqProfil.enregistre_type(tdf(1), tdf, r, 17)

                    trouve_correspondance_entitée2(r)
                End If

                r = fao_trouve_entitée_FQ(ent.Extrem2.X, ent.Extrem2.Y, ta)
                If r <> -1 Then
                    tdf(1) = tableaudessin(1, r)
                    tdf(3) = tableaudessin(3, r)
                    tdf(4) = tableaudessin(4, r)
                    tdf(5) = tableaudessin(5, r)
                    tdf(6) = tableaudessin(6, r)
                    tdf(7) = tableaudessin(7, r)
                    tdf(8) = tableaudessin(8, r)
                    PqProfil.enregistre_type(tdf(1), tdf, r, 17)

                    trouve_correspondance_entitée2(r)
                End If
        End Select

    End Sub


    ''' <summary>
    ''' Second level. It is the same as the first level except that it hands each found neighbour to
    ''' level 3.
    ''' </summary>
    Private Sub trouve_correspondance_entitée2(ByVal ta As Integer)
        Dim tu As Boolean
        Dim r As Integer
        Dim tdf(20) As Single
        Dim ent As CEntity

        tu = True

        ' An entity whose type is neither 1 nor 3 falls through the Select, so the walk stops
        ' there.
        Select Case tableaudessin(1, ta)
            Case 1
                r = fao_trouve_entitée_FQ(tableaudessin(3, ta), tableaudessin(4, ta), ta)
                If r <> -1 Then
                    tdf(1) = tableaudessin(1, r)
                    tdf(3) = tableaudessin(3, r)
                    tdf(4) = tableaudessin(4, r)
                    tdf(5) = tableaudessin(5, r)
                    tdf(6) = tableaudessin(6, r)
                    tdf(7) = tableaudessin(7, r)
                    tdf(8) = tableaudessin(8, r)
                    PqProfil.enregistre_type(tdf(1), tdf, r, 17)

                    trouve_correspondance_entitée3(r)
                End If
                r = fao_trouve_entitée_FQ(tableaudessin(5, ta), tableaudessin(6, ta), ta)
                If r <> -1 Then
                    tdf(1) = tableaudessin(1, r)
                    tdf(3) = tableaudessin(3, r)
                    tdf(4) = tableaudessin(4, r)
                    tdf(5) = tableaudessin(5, r)
                    tdf(6) = tableaudessin(6, r)
                    tdf(7) = tableaudessin(7, r)
                    tdf(8) = tableaudessin(8, r)
                    PqProfil.enregistre_type(tdf(1), tdf, r, 17)

                    trouve_correspondance_entitée3(r)
                End If

            Case 3
                ent = Selection.ConvertToEntity(Me, ta)
                r = fao_trouve_entitée_FQ(ent.Extrem1.X, ent.Extrem1.Y, ta)
                If r <> -1 Then
                    tdf(1) = tableaudessin(1, r)
                    tdf(3) = tableaudessin(3, r)
                    tdf(4) = tableaudessin(4, r)
                    tdf(5) = tableaudessin(5, r)
                    tdf(6) = tableaudessin(6, r)
                    tdf(7) = tableaudessin(7, r)
                    tdf(8) = tableaudessin(8, r)
                    PqProfil.enregistre_type(tdf(1), tdf, r, 17)

                    trouve_correspondance_entitée3(r)
                End If

                r = fao_trouve_entitée_FQ(ent.Extrem2.X, ent.Extrem2.Y, ta)
                If r <> -1 Then
                    tdf(1) = tableaudessin(1, r)
                    tdf(3) = tableaudessin(3, r)
                    tdf(4) = tableaudessin(4, r)
                    tdf(5) = tableaudessin(5, r)
                    tdf(6) = tableaudessin(6, r)
                    tdf(7) = tableaudessin(7, r)
                    tdf(8) = tableaudessin(8, r)
                    PqProfil.enregistre_type(tdf(1), tdf, r, 17)

                    trouve_correspondance_entitée3(r)
                End If
        End Select

    End Sub
    ''' <summary>
    ''' Third level. It has the same steps as the levels above and passes each neighbour to level 4.
    ''' </summary>
    Private Sub trouve_correspondance_entitée3(ByVal ta As Integer)
        Dim tu As Boolean
        Dim r As Integer
        Dim tdf(20) As Single
        Dim ent As CEntity

        tu = True

        Select Case tableaudessin(1, ta)
            Case 1
                r = fao_trouve_entitée_FQ(tableaudessin(3, ta), tableaudessin(4, ta), ta)
                If r <> -1 Then
                    tdf(1) = tableaudessin(1, r)
                    tdf(3) = tableaudessin(3, r)
                    tdf(4) = tableaudessin(4, r)
                    tdf(5) = tableaudessin(5, r)
                    tdf(6) = tableaudessin(6, r)
                    tdf(7) = tableaudessin(7, r)
                    tdf(8) = tableaudessin(8, r)
                    PqProfil.enregistre_type(tdf(1), tdf, r, 17)

                    trouve_correspondance_entitée4(r)
                End If
                r = fao_trouve_entitée_FQ(tableaudessin(5, ta), tableaudessin(6, ta), ta)
                If r <> -1 Then
                    tdf(1) = tableaudessin(1, r)
                    tdf(3) = tableaudessin(3, r)
                    tdf(4) = tableaudessin(4, r)
                    tdf(5) = tableaudessin(5, r)
                    tdf(6) = tableaudessin(6, r)
                    tdf(7) = tableaudessin(7, r)
                    tdf(8) = tableaudessin(8, r)
                    PqProfil.enregistre_type(tdf(1), tdf, r, 17)

                    trouve_correspondance_entitée4(r)
                End If

            Case 3
                ent = Selection.ConvertToEntity(Me, ta)
                r = fao_trouve_entitée_FQ(ent.Extrem1.X, ent.Extrem1.Y, ta)
                If r <> -1 Then
                    tdf(1) = tableaudessin(1, r)
                    tdf(3) = tableaudessin(3, r)
                    tdf(4) = tableaudessin(4, r)
                    tdf(5) = tableaudessin(5, r)
                    tdf(6) = tableaudessin(6, r)
                    tdf(7) = tableaudessin(7, r)
                    tdf(8) = tableaudessin(8, r)
                    PqProfil.enregistre_type(tdf(1), tdf, r, 17)

                    trouve_correspondance_entitée4(r)
                End If

                r = fao_trouve_entitée_FQ(ent.Extrem2.X, ent.Extrem2.Y, ta)
                If r <> -1 Then
                    tdf(1) = tableaudessin(1, r)
                    tdf(3) = tableaudessin(3, r)
                    tdf(4) = tableaudessin(4, r)
                    tdf(5) = tableaudessin(5, r)
                    tdf(6) = tableaudessin(6, r)
                    tdf(7) = tableaudessin(7, r)
                    tdf(8) = tableaudessin(8, r)
                    PqProfil.enregistre_type(tdf(1), tdf, r, 17)

                    trouve_correspondance_entitée4(r)
                End If
        End Select

    End Sub
    ''' <summary>
    ''' Fourth level. It has the same steps and passes each neighbour to level 5.
    ''' </summary>
    Private Sub trouve_correspondance_entitée4(ByVal ta As Integer)
        Dim tu As Boolean
        Dim r As Integer
        Dim tdf(20) As Single
        Dim ent As CEntity

        tu = True

        Select Case tableaudessin(1, ta)
            Case 1
                r = fao_trouve_entitée_FQ(tableaudessin(3, ta), tableaudessin(4, ta), ta)
                If r <> -1 Then
                    tdf(1) = tableaudessin(1, r)
                    tdf(3) = tableaudessin(3, r)
                    tdf(4) = tableaudessin(4, r)
                    tdf(5) = tableaudessin(5, r)
                    tdf(6) = tableaudessin(6, r)
                    tdf(7) = tableaudessin(7, r)
                    tdf(8) = tableaudessin(8, r)
                    PqProfil.enregistre_type(tdf(1), tdf, r, 17)

                    trouve_correspondance_entitée5(r)
                End If
                r = fao_trouve_entitée_FQ(tableaudessin(5, ta), tableaudessin(6, ta), ta)
                If r <> -1 Then
                    tdf(1) = tableaudessin(1, r)
                    tdf(3) = tableaudessin(3, r)
                    tdf(4) = tableaudessin(4, r)
                    tdf(5) = tableaudessin(5, r)
                    tdf(6) = tableaudessin(6, r)
                    tdf(7) = tableaudessin(7, r)
                    tdf(8) = tableaudessin(8, r)
                    PqProfil.enregistre_type(tdf(1), tdf, r, 17)

                    trouve_correspondance_entitée5(r)
                End If

            Case 3
                ent = Selection.ConvertToEntity(Me, ta)
                r = fao_trouve_entitée_FQ(ent.Extrem1.X, ent.Extrem1.Y, ta)
                If r <> -1 Then
                    tdf(1) = tableaudessin(1, r)
                    tdf(3) = tableaudessin(3, r)
                    tdf(4) = tableaudessin(4, r)
                    tdf(5) = tableaudessin(5, r)
                    tdf(6) = tableaudessin(6, r)
                    tdf(7) = tableaudessin(7, r)
                    tdf(8) = tableaudessin(8, r)
                    PqProfil.enregistre_type(tdf(1), tdf, r, 17)

                    trouve_correspondance_entitée5(r)
                End If

                r = fao_trouve_entitée_FQ(ent.Extrem2.X, ent.Extrem2.Y, ta)
                If r <> -1 Then
                    tdf(1) = tableaudessin(1, r)
                    tdf(3) = tableaudessin(3, r)
                    tdf(4) = tableaudessin(4, r)
                    tdf(5) = tableaudessin(5, r)
                    tdf(6) = tableaudessin(6, r)
                    tdf(7) = tableaudessin(7, r)
                    tdf(8) = tableaudessin(8, r)
                    PqProfil.enregistre_type(tdf(1), tdf, r, 17)

                    trouve_correspondance_entitée5(r)
                End If
        End Select

    End Sub
    ''' <summary>
    ''' Last level. Neighbours are still recorded with code 17 but are not followed, which limits
    ''' any branch of the walk to five steps from where it started.
    ''' </summary>
    Private Sub trouve_correspondance_entitée5(ByVal ta As Integer)
        Dim tu As Boolean
        Dim r As Integer
        Dim tdf(20) As Single
        Dim ent As CEntity

        tu = True

        Select Case tableaudessin(1, ta)
            Case 1
                r = fao_trouve_entitée_FQ(tableaudessin(3, ta), tableaudessin(4, ta), ta)
                If r <> -1 Then
                    tdf(1) = tableaudessin(1, r)
                    tdf(3) = tableaudessin(3, r)
                    tdf(4) = tableaudessin(4, r)
                    tdf(5) = tableaudessin(5, r)
                    tdf(6) = tableaudessin(6, r)
                    tdf(7) = tableaudessin(7, r)
                    tdf(8) = tableaudessin(8, r)
                    PqProfil.enregistre_type(tdf(1), tdf, r, 17)

                End If
                r = fao_trouve_entitée_FQ(tableaudessin(5, ta), tableaudessin(6, ta), ta)
                If r <> -1 Then
                    tdf(1) = tableaudessin(1, r)
                    tdf(3) = tableaudessin(3, r)
                    tdf(4) = tableaudessin(4, r)
                    tdf(5) = tableaudessin(5, r)
                    tdf(6) = tableaudessin(6, r)
                    tdf(7) = tableaudessin(7, r)
                    tdf(8) = tableaudessin(8, r)
                    PqProfil.enregistre_type(tdf(1), tdf, r, 17)

                End If

            Case 3
                ent = Selection.ConvertToEntity(Me, ta)
                r = fao_trouve_entitée_FQ(ent.Extrem1.X, ent.Extrem1.Y, ta)
                If r <> -1 Then
                    tdf(1) = tableaudessin(1, r)
                    tdf(3) = tableaudessin(3, r)
                    tdf(4) = tableaudessin(4, r)
                    tdf(5) = tableaudessin(5, r)
                    tdf(6) = tableaudessin(6, r)
                    tdf(7) = tableaudessin(7, r)
                    tdf(8) = tableaudessin(8, r)
                    PqProfil.enregistre_type(tdf(1), tdf, r, 17)

                End If

                r = fao_trouve_entitée_FQ(ent.Extrem2.X, ent.Extrem2.Y, ta)
                If r <> -1 Then
                    tdf(1) = tableaudessin(1, r)
                    tdf(3) = tableaudessin(3, r)
                    tdf(4) = tableaudessin(4, r)
                    tdf(5) = tableaudessin(5, r)
                    tdf(6) = tableaudessin(6, r)
                    tdf(7) = tableaudessin(7, r)
                    tdf(8) = tableaudessin(8, r)
                    PqProfil.enregistre_type(tdf(1), tdf, r, 17)

                End If
        End Select

    End Sub

    '______________________________________________________________________________________________________________________________''

#End Region

#Region " DessinImage_mouse_down "

    ''' <summary>
    ''' The three handlers run in this order on every press: the active tool's click command, then
    ''' super-edition, then the edit handles. Reordering them changes which one sees the press
    ''' first.
    ''' </summary>
    Private Sub Dessin_image_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Dessin_image.MouseDown

        'Aiguillage chaque clique déclanche une commande outil debut'
        Execute_Click_Down.Dessin_image_Click_Down(e)
        Super_Edtion_MouseDown(e)
        PoigneEdit_MouseDown(e, Me)

        ' Only tool 54 forces an immediate repaint here. Other tools rely on their own handlers to
        ' invalidate the surface.
        If outil = 54 Then Me.Dessin_image.Refresh()


    End Sub
#End Region

#Region " DessinImage_move_mouse "

    Private Sub Dessin_image_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Dessin_image.MouseMove
        ' Registers this form as the current drawing on the main form at every move, so FormP
        ' works on whichever drawing the cursor is over.
        FormP.fd = Me

        FormP.type_fd = InstanceFormDxf.DxfImage

        ' MouseXY is the drawing coordinate of the view centre, not of the cursor, since e is not
        ' used. For example, Width 800, origine.Left 100 and zoom 2 give X = (400 - 100) / 2 =
        ' 150. Y is flipped, so a larger origine.Top gives a larger Y.
        MouseXY.X = ((Dessin_image.Width / 2 - origine.Left) / zoom)
        MouseXY.Y = ((origine.Top - Dessin_image.Height / 2) / zoom)

        Super_Edtion_MouseMove(e)
        Dessin_image_Move_mouse(e)
    End Sub

#End Region

#Region " Dessin_image_Paint"
    ''' <summary>
    ''' Draws the layers in sequence, each on top of the previous one: the background image and its
    ''' shade, the grid, the entities and tool overlays, the coordinate comment, and finally the
    ''' zoom rectangle.
    ''' </summary>
    Private Sub Dessin_image_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Dessin_image.Paint
        Dim hi As Integer

        ' When nopaint is 0, nothing at all is drawn, including the background image.
        If nopaint = 0 Then Exit Sub

        If fileimage <> "" Then
            If System.IO.File.Exists(fileimage) Then

                ' hi is the on-screen image height. The size is rounded to an integer before zoom
                ' is applied, so sizeimage.Y 200, zoomimage 0.5 and zoom 3 give CInt(100) * 3 =
                ' 300.
                hi = CInt(sizeimage.Y * zoomimage) * zoom
                If CheckImageVisible.Checked Then

                    ' The image is loaded from disk on every paint and disposed at End Using, so
                    ' no file handle stays open between paints.
                    Using img As System.Drawing.Image = System.Drawing.Image.FromFile(fileimage.Replace("\", "/"))
                        ' The image is anchored at its bottom-left corner: the top edge is placed
                        ' hi pixels above origine.Top + locationimage.Y.
                        e.Graphics.DrawImage(img, _
                        origine.Left + locationimage.X, _
                        origine.Top + locationimage.Y - hi, _
                        CInt(sizeimage.X * zoomimage) * zoom, hi)
                    End Using

                    If CheckOpac50.Checked Then
                        ' Alpha 160 out of 255 darkens the image under the drawing while leaving
                        ' it visible.
                        Using brOpac As New SolidBrush(Color.FromArgb(160, Color.Black))
                            e.Graphics.FillRectangle(brOpac, _
                            origine.Left + locationimage.X, _
                            origine.Top + locationimage.Y - hi, _
                            CInt(sizeimage.X * zoomimage) * zoom, hi)
                        End Using

                    End If
                End If
                ' The image panel is shown whenever the file exists, even if the image itself is
                ' hidden by CheckImageVisible.
                If PanelImage.Visible = False Then PanelImage.Visible = True
            Else
                ' Clearing the name means later paints skip the file check once the image has
                ' gone.
                fileimage = ""
            End If


        End If

        ' The grid is drawn first among these layers, so entities and tool traces appear over it.
        If FormP.ToolBar1.Buttons(1).Pushed Then DESSINEgrille(e)
        DESSINEtype(e)

        dessine_fonction_imprime(e)
        DESSINEtempo(e)
        dessineextrémité(e)

        ' The FAO points are drawn only while faooutil is one of 14 to 19.
        If faooutil = 14 Or faooutil = 15 Or faooutil = 19 Or faooutil = 16 Or faooutil = 17 Or faooutil = 18 Then DESSINEfaopoints(e)
        DESSINEprofilfao(e)
        DESSINEnouveauxOutils(e)
        Dessine_Gravure(e)

        If FormP.MenuAfficheXY.Checked Then
            Using fontComment As New Font(FontFamily.GenericMonospace, 10, FontStyle.Regular, GraphicsUnit.Pixel), brComment As New SolidBrush(Color.Gray)
                ' The text sits 60 pixels above the bottom edge, so it follows the panel when it
                ' is resized.
                e.Graphics.DrawString(CommentPaint, fontComment, brComment, 5, Dessin_image.Height - 60)
            End Using

        End If

        ' The zoom rectangle is drawn as four separate edges: top, bottom, left and right. Its
        ' drawing coordinates are scaled by zoom, and origine is passed for the final offset.
        If outil = 101 Then

            dessine(e, RectangleZoom.X * zoom, RectangleZoom.Y * zoom, (RectangleZoom.X + RectangleZoom.Width) * zoom, RectangleZoom.Y * zoom, _
                                                                   0, 0, 1, 23, origine.Left, origine.Top, "", 0)

            dessine(e, RectangleZoom.X * zoom, (RectangleZoom.Y + RectangleZoom.Height) * zoom, (RectangleZoom.X + RectangleZoom.Width) * zoom, (RectangleZoom.Y + RectangleZoom.Height) * zoom, _
                                                                   0, 0, 1, 23, origine.Left, origine.Top, "", 0)

            dessine(e, RectangleZoom.X * zoom, RectangleZoom.Y * zoom, RectangleZoom.X * zoom, (RectangleZoom.Y + RectangleZoom.Height) * zoom, _
                                                                                    0, 0, 1, 23, origine.Left, origine.Top, "", 0)

            dessine(e, (RectangleZoom.X + RectangleZoom.Width) * zoom, RectangleZoom.Y * zoom, (RectangleZoom.X + RectangleZoom.Width) * zoom, (RectangleZoom.Y + RectangleZoom.Height) * zoom, _
                                                                                   0, 0, 1, 23, origine.Left, origine.Top, "", 0)

        End If

    End Sub

#End Region

#Region " Dessin_image_MouseUp "

    ''' <summary>
    ''' The edit handlers are released first, and ActionPoigneEdit is cleared before the
    ''' tool-specific handling below runs.
    ''' </summary>
    Private Sub Dessin_image_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Dessin_image.MouseUp
        Super_Edtion_MouseUp(e)
        ActionPoigneEdit = 0

        'Aiguillage chaque clique déclanche une commande outil Milieu'
        ToolCursor.Standard()
        ToolCursor.RENDER()

        ' Converts the release point from pixels to drawing units, with Y flipped. For example,
        ' e.X 300, origine.Left 100 and zoom 2 give x = 100; e.Y 50 and origine.Top 450 give y =
        ' 200.
        Dim x As Single = (e.X - Me.origine.Left) / zoom
        Dim y As Single = (Me.origine.Top - e.Y) / zoom

        Select Case outil
            Case 0
                If ActionSuperEdition = 0 Then


                    ' With no tool active and no super-edition in progress, the press point stored
                    ' in XYCORDO(0, 1..2) and this release point define the selection sweep. The
                    ' stored point is then reset so the next sweep starts fresh.
                    survoleselect(XYCORDO(0, 1), XYCORDO(0, 2), x, y)
                    XYCORDO(0, 1) = 0
                    XYCORDO(0, 2) = 0
                    clickoutil = 0
                Else
                    clickoutil = 0
                End If
            Case 110, 100
                clickoutil = 0
        End Select
        ' Keyboard focus goes back to the command box after every release.
        TextBoxCommand.Select()

        ActionSuperEdition = 0

        ' ScrollBar.Value throws when given a value outside Minimum..Maximum. The empty Catch
        ' ignores that. If the vertical assignment fails, the horizontal one is not attempted.
        Try
            VScrollBar1.Value = origine.Top
            HScrollBar1.Value = origine.Left

        Catch ex As Exception

        End Try

        ' Tools 81, 82 and 83 act once: the first release returns to tool 0.
        If outil = 81 Or outil = 82 Or outil = 83 Then
            outil = 0
            clickoutil = 0
        End If
        'Poignée d'une rectangle d'édition
        PoigneEdit_MouseUp(e, Me)

        TexteisMove = False
        If outil = 54 Then Me.Dessin_image.Refresh()

    End Sub

#End Region

#Region " Dessin_image_DoubleClick "

    ''' <summary>
    ''' Tool 87 ignores double clicks completely, so neither the text panel nor the edit panel
    ''' changes.
    ''' </summary>
    Private Sub Dessin_image_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Dessin_image.DoubleClick

        'mode parametre de cote
        If outil = 87 Then Exit Sub

        ' The entity is looked up at pmovef, the last point recorded during mouse movement, rather
        ' than from event arguments, which this event does not carry.
        SuperEdition = Me.Survole_Entitee(pmovef.X, pmovef.Y)

        ' The active tool is reset before the text and entity lookups, so a double click always
        ' leaves tool 0 in effect.
        outil = 0
        If Textes.MouseSelectOnTexte(New PointF(XT, YT)) Then 'si le curseur est sur un existant textes
            Textes.chargevaleurs(Me)

        Else
            If PAN_TEXTE.Visible Then PAN_TEXTE.Visible = False
        End If

        If Not SuperEdition = -1 Then
            ' Type codes 255 and 0 count as no entity, so double-clicking such a column does not
            ' open the edit panel.
            If tableaudessin(1, SuperEdition) = 255 Or tableaudessin(1, SuperEdition) = 0 Then SuperEdition = -1
        End If

        If Not SuperEdition = -1 Then
            EditObjet.Height = 30
            ' The 30-pixel edit strip is placed along the bottom of the drawing, just above the
            ' horizontal scroll bar.
            EditObjet.Top = Dessin_image.Top + Dessin_image.Height - Me.HScrollBar1.Height - EditObjet.Height
            EditObjet.Visible = True

            EditApplique.Visible = False
            BtnDuplique.Visible = False

            ' The fields are loaded from the chosen entity before DE_Selectionne runs, with the
            ' apply and duplicate buttons hidden.
            ChargeEditZone(SuperEdition)

            DE_Selectionne()
        Else
            EditObjet.Visible = False
        End If

    End Sub

#End Region

End Class
