' Event handlers of the drawing form that move values between its editing panels and the drawing
' state. The array tableaudessin keeps one entity per column, with row 1 a type code that picks
' which of three editors (EditLine, EditCercle, EditArc) ChargeEditZone fills and
' EditApplique_Click writes back; BtnDuplique_Click instead pushes the editor values through
' XYCORDO into enregistre_type to create a copy. The text-property handlers change the selected
' text only while latence is zero, a counter that TimerLatence counts down. The circular pattern
' and oblong tools share AppliqueScreenToValue, which turns panel inputs into handle positions and
' the coll_86 entities before their Valid buttons record them.
Partial Public Class FormDessin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the editor matching the type code in row 1 of column ident and hides the other two, so
    ''' at most one is visible and none for a code outside 1–3. Lines read rows 3–6 as two
    ''' endpoints, circles rows 3–5 as centre and radius, arcs rows 3–5 as centre and radius plus
    ''' rows 6–7 as two angles. Coordinates are rounded to three decimals for display, e.g. 12.34567
    ''' shows as 12.346.
    ''' </summary>
    Private Sub ChargeEditZone(ByVal ident As Integer)

        ' ID_EDIT keeps the loaded column so EditApplique_Click and BtnDuplique_Click know which
        ' entity to update or copy.
        Me.ID_EDIT.Text = ident

        If Me.tableaudessin(1, ident) = 1 Then
            Me.EditLine.Visible = True
            Me.EditLine.ValeurPoint1.PosX.Text = Math.Round(Me.tableaudessin(3, ident), 3)
            Me.EditLine.ValeurPoint1.PosY.Text = Math.Round(Me.tableaudessin(4, ident), 3)
            Me.EditLine.ValeurPoint2.PosX.Text = Math.Round(Me.tableaudessin(5, ident), 3)
            Me.EditLine.ValeurPoint2.PosY.Text = Math.Round(Me.tableaudessin(6, ident), 3)
        Else
            Me.EditLine.Visible = False
        End If

        If Me.tableaudessin(1, ident) = 2 Then
            Me.EditCercle.Visible = True
            Me.EditCercle.ValeurPoint1.PosX.Text = Math.Round(Me.tableaudessin(3, ident), 3)
            Me.EditCercle.ValeurPoint1.PosY.Text = Math.Round(Me.tableaudessin(4, ident), 3)
            Me.EditCercle.NumericRayon.Text = Math.Round(Me.tableaudessin(5, ident), 3)
        Else
            Me.EditCercle.Visible = False
        End If

        If Me.tableaudessin(1, ident) = 3 Then
            Me.EditArc.Visible = True
            ' The arc centre goes into ValeurPoint2, and EditApplique_Click and BtnDuplique_Click
            ' read it back from the same control.
            Me.EditArc.ValeurPoint2.PosX.Text = Math.Round(Me.tableaudessin(3, ident), 3)
            Me.EditArc.ValeurPoint2.PosY.Text = Math.Round(Me.tableaudessin(4, ident), 3)
            Me.EditArc.NumericRayon.Text = Math.Round(Me.tableaudessin(5, ident), 3)
            ' Angles are converted to Decimal without rounding.
            Me.EditArc.ValeurAngle1.AngleNumerique.Value = CDec(Me.tableaudessin(6, ident))
            Me.EditArc.ValeurAngle2.AngleNumerique.Value = CDec(Me.tableaudessin(7, ident))
        Else
            Me.EditArc.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Writes the editor fields back into the same rows ChargeEditZone read, so both methods must
    ''' keep the same row layout. CInt raises an exception when ID_EDIT does not hold a number.
    ''' </summary>
    Private Sub EditApplique_Click( _
         ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditApplique.Click

        Dim numelem As Integer
        numelem = CInt(Me.ID_EDIT.Text)

        If Me.tableaudessin(1, numelem) = 1 Then
            Me.tableaudessin(3, numelem) = trouveval(Me.EditLine.ValeurPoint1.PosX.Text)
            Me.tableaudessin(4, numelem) = trouveval(Me.EditLine.ValeurPoint1.PosY.Text)
            Me.tableaudessin(5, numelem) = trouveval(Me.EditLine.ValeurPoint2.PosX.Text)
            Me.tableaudessin(6, numelem) = trouveval(Me.EditLine.ValeurPoint2.PosY.Text)
            ' Only the line type calls REtroumilieu after its coordinates change; circle and arc
            ' columns are stored with no further call.
            REtroumilieu(numelem)
        End If

        If Me.tableaudessin(1, numelem) = 2 Then
            Me.tableaudessin(3, numelem) = trouveval(Me.EditCercle.ValeurPoint1.PosX.Text)
            Me.tableaudessin(4, numelem) = trouveval(Me.EditCercle.ValeurPoint1.PosY.Text)
            Me.tableaudessin(5, numelem) = trouveval(Me.EditCercle.NumericRayon.Text)
        End If

        If Me.tableaudessin(1, numelem) = 3 Then
            Me.tableaudessin(3, numelem) = trouveval(Me.EditArc.ValeurPoint2.PosX.Text)
            Me.tableaudessin(4, numelem) = trouveval(Me.EditArc.ValeurPoint2.PosY.Text)
            Me.tableaudessin(5, numelem) = trouveval(Me.EditArc.NumericRayon.Text)
            Me.tableaudessin(6, numelem) = Me.EditArc.ValeurAngle1.AngleNumerique.Value
            Me.tableaudessin(7, numelem) = Me.EditArc.ValeurAngle2.AngleNumerique.Value
        End If

        ' Focus goes back to the command box before the canvas repaints with the new values.
        Me.TextBoxCommand.Focus()
        Me.Dessin_image.Refresh()

    End Sub

    ''' <summary>
    ''' Copies the edited entity by loading the editor values into XYCORDO and calling
    ''' enregistre_type with the type code, rather than copying the column. Nothing happens while
    ''' SuperEdition is -1.
    ''' </summary>
    Private Sub BtnDuplique_Click( _
        ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDuplique.Click

        Dim numelem As Integer

        numelem = CInt(Me.ID_EDIT.Text)

        If SuperEdition <> -1 Then

            If Me.tableaudessin(1, numelem) = 1 Then
                XYCORDO(0, 1) = trouveval(Me.EditLine.ValeurPoint1.PosX.Text)
                XYCORDO(0, 2) = trouveval(Me.EditLine.ValeurPoint1.PosY.Text)
                XYCORDO(1, 1) = trouveval(Me.EditLine.ValeurPoint2.PosX.Text)
                XYCORDO(1, 2) = trouveval(Me.EditLine.ValeurPoint2.PosY.Text)
                enregistre_type(1, 0, 0)
                ' SuperEdition takes DupliqueEnt, so the reload below shows the copy and later
                ' edits go to it.
                SuperEdition = DupliqueEnt
            End If

            If Me.tableaudessin(1, numelem) = 2 Then
                XYCORDO(0, 1) = trouveval(Me.EditCercle.ValeurPoint1.PosX.Text)
                XYCORDO(0, 2) = trouveval(Me.EditCercle.ValeurPoint1.PosY.Text)
                ' For type 2 the radius travels in XYCORDO(1, 1); Tool85_Valid_Click uses the same
                ' slot for its type-2 records.
                XYCORDO(1, 1) = trouveval(Me.EditCercle.NumericRayon.Text)
                enregistre_type(2, 0, 0)
                SuperEdition = DupliqueEnt
            End If

            If Me.tableaudessin(1, numelem) = 3 Then
                XYCORDO(0, 1) = trouveval(Me.EditArc.ValeurPoint2.PosX.Text)
                XYCORDO(0, 2) = trouveval(Me.EditArc.ValeurPoint2.PosY.Text)
                XYCORDO(1, 1) = trouveval(Me.EditArc.NumericRayon.Text)
                ' Arc angles ride in XYCORDO(1, 2) and XYCORDO(2, 1), after centre and radius.
                XYCORDO(1, 2) = Me.EditArc.ValeurAngle1.AngleNumerique.Value
                XYCORDO(2, 1) = Me.EditArc.ValeurAngle2.AngleNumerique.Value
                enregistre_type(3, 0, 0)
                SuperEdition = DupliqueEnt
            End If

            ' Reloads from SuperEdition, which is the new column when a type matched and otherwise
            ' keeps its earlier value.
            ChargeEditZone(SuperEdition)
            Me.TextBoxCommand.Focus()
            Me.Dessin_image.Refresh()

        End If

    End Sub

    ''' <summary>
    ''' Removes the illustration under edit by its ID; any exception is ignored, so a failed removal
    ''' also skips the repaint.
    ''' </summary>
    Private Sub SupprimerCetElement_Click( _
        ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SupprimerCetElement.Click
        Try
            Me.Illustrations.Remove(Me.Illustrations.IllustrationEdit.ID)
            FormP.fd.Dessin_image.Refresh()
        Catch ex As Exception
        End Try

    End Sub

    Private Sub Close_PAN_TEXTE_Click( _
        ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Close_PAN_TEXTE.Click
        Me.PAN_TEXTE.Visible = False
        ' Hiding the panel alone would leave the text selected, so DeSelect follows.
        Me.Textes.DeSelect()

    End Sub

    ''' <summary>
    ''' Each text handler copies one control to Textes.ElementEdit only when latence is 0, so
    ''' changes made while it is above 0 are not applied. Exceptions are ignored and the edit is
    ''' dropped.
    ''' </summary>
    Private Sub TTexteValue_TextChanged( _
        ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TTexteValue.TextChanged
        Try
            If Me.latence = 0 Then
                Me.Textes.ElementEdit.Texte = Me.TTexteValue.Text
                ' Points are recomputed after the text changes so the repaint uses the new layout.
                Me.Textes.ElementEdit.calculPoints()
                Me.Dessin_image.Refresh()
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub NTexteAngle_ValueChanged( _
        ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NTexteAngle.ValueChanged
        Try
            If Me.latence = 0 Then
                ' Angles of 360 or more wrap once, e.g. 365 becomes 5. Setting Value raises
                ' ValueChanged again, so the handler re-enters with the wrapped value before this
                ' call continues.
                If Me.NTexteAngle.Value >= 360 Then
                    Me.NTexteAngle.Value -= 360
                End If
                Me.Textes.ElementEdit.Rotation = Me.NTexteAngle.Value
                Me.Textes.ElementEdit.calculPoints()
                Me.Dessin_image.Refresh()
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub NTexteTaille_ValueChanged( _
        ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NTexteTaille.ValueChanged
        Try
            If Me.latence = 0 Then
                Me.Textes.ElementEdit._Sizetexte = Me.NTexteTaille.Value
                Me.Textes.ElementEdit.calculPoints()
                Me.Dessin_image.Refresh()
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub CTexteAlign_SelectedIndexChanged( _
        ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CTexteAlign.SelectedIndexChanged
        Try
            If Me.latence = 0 Then
                ' Alignment is stored without calculPoints, unlike text, rotation and size.
                Me.Textes.ElementEdit._Aligne = Me.CTexteAlign.SelectedIndex
                Me.Dessin_image.Refresh()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the property handlers, removal runs with no latence check and no exception handling;
    ''' the element is removed by ID before the edit flag is cleared.
    ''' </summary>
    Private Sub Ctexte_Supp_Click( _
        ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ctexte_Supp.Click
        Me.Textes.Remove(Me.Textes.ElementEdit.ID)
        Me.Textes.isEdit = 0
        Me.Textes.DeSelect()

    End Sub

    Private Sub TimerLatence_Tick( _
        ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerLatence.Tick
        ' Counts down by one per tick and stops at 0, which reopens the text handlers.
        If Me.latence > 0 Then
            Me.latence = Me.latence - 1
        End If
    End Sub


    ''' <summary>
    ''' Takes VALC as XYCORDO(1, 1) for two tool states: outil 52 at step 2 advances to step 3 and
    ''' runs cercle2PR, outil 35 at step 1 runs rotation_pro. In both, Preserve_Tableau runs before
    ''' the operation.
    ''' </summary>
    Private Sub BtnCongeValid_Click( _
        ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCongeValid.Click

        If outil = 52 And clickoutil = 2 Then
            XYCORDO(1, 1) = Me.VALC.Value

            clickoutil = 3
            Preserve_Tableau()
            cercle2PR()

            Me.Valeurspanel.Visible = False

        End If

        If outil = 35 And clickoutil = 1 Then
            XYCORDO(1, 1) = Me.VALC.Value
            Me.Valeurspanel.Visible = False
            Preserve_Tableau()
            rotation_pro()
        End If

    End Sub

    ''' <summary>
    ''' Closing the panel ends the tool, leaves handle edit mode and resets outil to 0, as
    ''' Close_PAN_OBLONG_Click does.
    ''' </summary>
    Private Sub Close_PAN_PERCAGE_RESEAU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Close_PAN_PERCAGE_RESEAU.Click
        Me.PAN_PERCAGE_RESEAU.Visible = False
        end_outil()
        PoigneEditModeEdit = False
        outil = 0
    End Sub

    ''' <summary>
    ''' Repaints when tool85_Rayon changes so the canvas redraws with the new radius.
    ''' </summary>
    Private Sub tool82_Rayon_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tool85_Rayon.ValueChanged
        Me.Dessin_image.Refresh()
    End Sub

    Private Sub PAN_PERCAGE_RESEAU_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PAN_PERCAGE_RESEAU.MouseMove
        ' Moving the pointer over the panel reapplies its fields, so typed values reach the canvas
        ' without a handler per field.
        Me.AppliqueScreenToValue(Nothing, Nothing)
    End Sub

    Private Sub PAN_OBLONG_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PAN_OBLONG.MouseMove
        Me.AppliqueScreenToValue(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' For outil 85 only handle 0 moves to the centre. For outil 86 the two angles are negated into
    ''' a and b, and coll_86 gets two end arcs at angles a and c = a + b on a circle of radius
    ''' tool_86_Rayon, plus two arcs sharing the centre. Items that are Nothing are skipped.
    ''' Example: centre (0, 0), radius 10, zero first angle and a second angle of pi/2 radians give
    ''' a = 0, c = -pi/2, so item 0 sits at (10, 0) and item 1 at (0, -10).
    ''' </summary>
    Sub AppliqueScreenToValue(ByVal sender As Object, ByVal e As EventArgs)

        Dim d As New PointF(0, 0)
        Dim a As Single
        Dim b As Single
        Dim c As Single
        If outil = 85 Then ' percage reseau
            Me.PoigneEdit(0).X = trouveval(Me.tool_85_Centre1.PosX.Text)
            Me.PoigneEdit(0).Y = trouveval(Me.tool_85_Centre1.PosY.Text)
        End If

        If outil = 86 Then ' percage oblong
            Me.PoigneEdit(0).X = trouveval(Me.tool_86_Centre1.PosX.Text)
            Me.PoigneEdit(0).Y = trouveval(Me.tool_86_Centre1.PosY.Text)

            a = Me.tool_86_Angle1.AngleRadians.Value * -1
            b = Me.tool_86_Angle2.AngleRadians.Value * -1

            c = a + b

            ' Item 0 is a half arc (180) of radius tool_86_Rayon_Oblong at angle a, starting 180
            ' past the first angle.
            d.X = Math.Cos(a) * Me.tool_86_Rayon.Value + trouveval(Me.tool_86_Centre1.PosX.Text)
            d.Y = Math.Sin(a) * Me.tool_86_Rayon.Value + trouveval(Me.tool_86_Centre1.PosY.Text)
            If Not (Me.coll_86.Item(0) Is Nothing) Then
                Me.coll_86.Item(0).X = d.X
                Me.coll_86.Item(0).Y = d.Y
                Me.coll_86.Item(0).AngelDep = Me.tool_86_Angle1.AngleRadians.Value * degrées + 180
                Me.coll_86.Item(0).AngelEcart = 180
                Me.coll_86.Item(0).RAYON = Me.tool_86_Rayon_Oblong.Value
            End If

            ' Item 1 is the matching half arc at angle c, starting at the sum of both angles in
            ' degrees.
            d.X = Math.Cos(c) * Me.tool_86_Rayon.Value + trouveval(Me.tool_86_Centre1.PosX.Text)
            d.Y = Math.Sin(c) * Me.tool_86_Rayon.Value + trouveval(Me.tool_86_Centre1.PosY.Text)
            If Not (Me.coll_86.Item(1) Is Nothing) Then
                Me.coll_86.Item(1).X = d.X
                Me.coll_86.Item(1).Y = d.Y
                Me.coll_86.Item(1).AngelDep = (Me.tool_86_Angle1.AngleRadians.Value * degrées + Me.tool_86_Angle2.AngleRadians.Value * degrées)
                Me.coll_86.Item(1).AngelEcart = 180
                Me.coll_86.Item(1).RAYON = Me.tool_86_Rayon_Oblong.Value
            End If

            ' Items 2 and 3 sweep b from the same start, with radii tool_86_Rayon minus and plus
            ' tool_86_Rayon_Oblong, e.g. 10 and 2 give 8 and 12.
            If Not (Me.coll_86.Item(2) Is Nothing) Then
                Me.coll_86.Item(2).X = trouveval(Me.tool_86_Centre1.PosX.Text)
                Me.coll_86.Item(2).Y = trouveval(Me.tool_86_Centre1.PosY.Text)
                Me.coll_86.Item(2).AngelDep = (Me.tool_86_Angle1.AngleRadians.Value * degrées + Me.tool_86_Angle2.AngleRadians.Value * degrées)
                Me.coll_86.Item(2).AngelEcart = b * degrées
                Me.coll_86.Item(2).RAYON = (Me.tool_86_Rayon.Value - Me.tool_86_Rayon_Oblong.Value)
            End If

            If Not (Me.coll_86.Item(3) Is Nothing) Then
                Me.coll_86.Item(3).X = trouveval(Me.tool_86_Centre1.PosX.Text)
                Me.coll_86.Item(3).Y = trouveval(Me.tool_86_Centre1.PosY.Text)
                Me.coll_86.Item(3).AngelDep = (Me.tool_86_Angle1.AngleRadians.Value * degrées + Me.tool_86_Angle2.AngleRadians.Value * degrées)
                Me.coll_86.Item(3).AngelEcart = b * degrées
                Me.coll_86.Item(3).RAYON = (Me.tool_86_Rayon.Value + Me.tool_86_Rayon_Oblong.Value)
            End If
        End If

        Me.Dessin_image.Refresh()

    End Sub

    ''' <summary>
    ''' Same update with a mouse event signature, so it can handle MouseEventArgs events; both
    ''' arguments are ignored.
    ''' </summary>
    Sub AppliqueScreenToValueN(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        AppliqueScreenToValue(Nothing, Nothing)

    End Sub


    ''' <summary>
    ''' Records an entity of type 6 at the centre, then nbel points on a circle of radius
    ''' tool85_Rayon, each as a type 2 record followed by a type 6 record. The button is disabled
    ''' while the records are made and re-enabled at the end.
    ''' </summary>
    Private Sub Tool85_Valid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tool85_Valid.Click
        ' percage de reseaux circulaires á partir d'un centre
        Dim i As Integer
        Dim angr As Single
        Dim angr2 As Single
        Dim posx As Single
        Dim posy As Single
        Dim annglisup As Single
        Dim nbel As Integer
        Dim pt1 As PointF

        Tool85_Valid.Enabled = False

        With Me

            ' The start angle is the negated first angle turned by 90 degrees, expressed in
            ' radians.
            angr = (.tool_85_Angle1.AngleRadians.Value * -1) + 90 * radians
            angr2 = .tool_85_Angle2.AngleRadians.Value * -1
            XYCORDO(0, 1) = trouveval(.tool_85_Centre1.PosX.Text)
            XYCORDO(0, 2) = trouveval(.tool_85_Centre1.PosY.Text)
            .enregistre_type(6, 1, 0)

            pt1 = New PointF(0, 0)
            pt1.X = Math.Cos(angr) * .tool85_Rayon.Value + trouveval(.tool_85_Centre1.PosX.Text)
            pt1.Y = Math.Sin(angr) * .tool85_Rayon.Value + trouveval(.tool_85_Centre1.PosY.Text)
            ' Set once and not changed in the loop, so every type-2 record of the pattern gets 2
            ' in this slot.
            XYCORDO(1, 1) = 2
            XYCORDO(0, 1) = pt1.X
            XYCORDO(0, 2) = pt1.Y
            .enregistre_type(2, 1, 0)
            .enregistre_type(6, 1, 0)
            nbel = .tool85_NBelements.Value
            posx = angr
            posy = 0

            annglisup = angr2 * degrées
            ' A full turn of ±360 divides by nbel so the last point does not land on the first;
            ' otherwise it divides by nbel − 1 so the points reach both ends. Example: 4 points
            ' over 360 step 90, over 180 step 60. With nbel of 1 or less the step stays 0.
            If annglisup = 360.0! Or annglisup = 360.0! * -1 Then
                posy = angr2 / nbel
            ElseIf nbel > 1 Then
                posy = angr2 / (nbel - 1)
            End If

            ' Runs nbel − 1 times, since the first point was recorded above.
            For i = 1 To nbel - 1
                posx += posy

                'Calcule le point actif pour la prochaine itération (prochaine poigne)
                pt1.X = Math.Cos(posx) * .tool85_Rayon.Value + trouveval(.tool_85_Centre1.PosX.Text)
                pt1.Y = Math.Sin(posx) * .tool85_Rayon.Value + trouveval(.tool_85_Centre1.PosY.Text)

                XYCORDO(0, 1) = pt1.X
                XYCORDO(0, 2) = pt1.Y

                .enregistre_type(2, 1, 0)
                .enregistre_type(6, 1, 0)
            Next

            .PAN_PERCAGE_RESEAU.Visible = False
            end_outil()
            Me.PoigneEditModeEdit = False
            outil = 0


        End With

        Tool85_Valid.Enabled = True

    End Sub

    Private Sub Close_PAN_OBLONG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Close_PAN_OBLONG.Click
        PAN_OBLONG.Visible = False
        end_outil()
        PoigneEditModeEdit = False
        outil = 0
    End Sub
    ''' <summary>
    ''' Records every coll_86 entity, then two type-8 entities at the centres of items 0 and 1,
    ''' which are read with no Nothing check. outil ends at -1, whereas the close handlers set 0.
    ''' </summary>
    Private Sub Tool86_Valid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tool86_Valid.Click
        Dim i As Integer
        Dim ELEMENt As CEntity
        Dim ELEMENt2 As CEntity

        For i = 0 To Me.coll_86.Count - 1
            ELEMENt = Me.coll_86.Item(i)
            enregistre_type(ELEMENt, 1)
        Next

        ELEMENt = New CEntity(8)
        ELEMENt.X = Me.coll_86.Item(0).X
        ELEMENt.Y = Me.coll_86.Item(0).Y
        enregistre_type(ELEMENt, 1)

        ELEMENt2 = New CEntity(8)
        ELEMENt2.X = Me.coll_86.Item(1).X
        ELEMENt2.Y = Me.coll_86.Item(1).Y
        enregistre_type(ELEMENt2, 1)

        PAN_OBLONG.Visible = False
        end_outil()
        Me.PoigneEditModeEdit = False
        outil = -1

    End Sub

    Private Sub tool_86_Rayon_Oblong_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tool_86_Rayon_Oblong.ValueChanged
        ' Radius changes rerun the oblong computation so coll_86 follows the new value.
        Me.AppliqueScreenToValue(Nothing, Nothing)
    End Sub

    Private Sub tool_86_Rayon_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tool_86_Rayon.ValueChanged
        Me.AppliqueScreenToValue(Nothing, Nothing)
    End Sub

    Private Sub Increment1degres_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Increment1degres.Click
        ' Toggles the step between 1 and 5; any other value becomes 1.
        If angle_ligne = 1 Then
            angle_ligne = 5
        Else
            angle_ligne = 1
        End If
    End Sub

    Private Sub DeleteImageFond_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteImageFond.Click
        ' An empty fileimage clears the background image, and the repaint applies it.
        fileimage = ""
        Me.Dessin_image.Refresh()
    End Sub

    Private Sub CheckImageVisible_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckImageVisible.CheckedChanged
        Me.Dessin_image.Refresh()
    End Sub

    Private Sub CheckOpac50_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckOpac50.CheckedChanged
        Me.Dessin_image.Refresh()
    End Sub

    Private Sub TrackBarZoomImage_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBarZoomImage.Scroll
        ' Floating division by 30, so 30 gives 1 and 15 gives 0.5.
        Me.zoomimage = (Me.TrackBarZoomImage.Value) / 30
        Me.Dessin_image.Refresh()
    End Sub

    Private Sub PanelImage_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PanelImage.Leave
        ' Leaving the image panel returns input to the command box and clears its text.
        Me.TextBoxCommand.Focus()
        Me.TextBoxCommand.Text = ""
    End Sub

End Class
