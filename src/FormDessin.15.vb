' Applies edits to the shared drawing table tableaudessin: rectangle selection, move, copy,
' rectangular and polar arrays, mirror, rotation, line extension, and the reset that ends each
' tool. Row 1 of each column holds the entity type, and the first column with type 0 ends the
' walk. Rows 3 to 8 hold coordinates, and row 9 holds the selection flag that survoleselect sets
' and the other operations read. New entities are built by filling the XYCORDO buffer and calling
' enregistre_type with a type code. Every operation sets STOPS to 1 while it works, then resets it
' to 0 and calls end_outil, which clears XYCORDO.
Imports System.Drawing
Imports Microsoft.VisualBasic
Imports System.Math
Partial Public Class FormDessin
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

#End Region
    '***********************************************************************ok**
    Public Sub survoleselect(ByVal sx As Single, ByRef sy As Single, ByVal sx2 As Single, ByRef sy2 As Single)
        ' Marks entities as selected (row 9 = 1) when they fall strictly inside the rectangle with
        ' corners (sx, sy) and (sx2, sy2). It never clears a flag, so repeated calls add to the
        ' selection; the loop index starts at 0 as the Short default.
        Dim I As Short
        While tableaudessin(1, I) <> 0
            Dim USCOORD As Short = 0
            Select Case tableaudessin(1, I)
                Case 1
                    ' And binds tighter than Or, so each test reads (v > sx And v < sx2) Or (v <
                    ' sx And v > sx2), accepting the corners in either order; a coordinate exactly
                    ' on an edge is not counted.
                    If tableaudessin(3, I) > sx And tableaudessin(3, I) < sx2 Or tableaudessin(3, I) < sx And tableaudessin(3, I) > sx2 Then USCOORD += 1
                    If tableaudessin(4, I) > sy And tableaudessin(4, I) < sy2 Or tableaudessin(4, I) < sy And tableaudessin(4, I) > sy2 Then USCOORD += 1
                    If tableaudessin(5, I) > sx And tableaudessin(5, I) < sx2 Or tableaudessin(5, I) < sx And tableaudessin(5, I) > sx2 Then USCOORD += 1
                    If tableaudessin(6, I) > sy And tableaudessin(6, I) < sy2 Or tableaudessin(6, I) < sy And tableaudessin(6, I) > sy2 Then USCOORD += 1
                    ' A type 1 entity needs both endpoints inside, all four tests true; for
                    ' example with x from 10 to 50 and y from 0 to 60, endpoints (20,30) and
                    ' (40,45) pass, but (20,30) and (55,45) score only 3.
                    If USCOORD >= 4 Then
                        tableaudessin(9, I) = 1
                    End If
                ' Types 2, 3 and 6 are tested only on their reference point in rows 3 and 4, so a
                ' circle or arc counts as inside when its centre is, whatever its radius.
                Case Is = 2, 3, 6
                    If tableaudessin(3, I) > sx And tableaudessin(3, I) < sx2 Or tableaudessin(3, I) < sx And tableaudessin(3, I) > sx2 Then USCOORD += 1
                    If tableaudessin(4, I) > sy And tableaudessin(4, I) < sy2 Or tableaudessin(4, I) < sy And tableaudessin(4, I) > sy2 Then USCOORD += 1
                    If USCOORD >= 2 Then
                        tableaudessin(9, I) = 1
                    End If
            End Select
            I += 1
        End While
        ' Redraws once after the whole table is scanned so the new selection flags show.
        Dessin_image.Refresh()
    End Sub
    ''' <summary>
    ''' Translates every selected entity in place by the vector from the first to the second picked
    ''' point in XYCORDO, then refreshes that entity's intersections.
    ''' </summary>
    Public Sub déplacer_pro()
        Dim I As Short
        Dim xd As Single
        Dim yd As Single
        STOPS = 1
        ' Offset example: picks (10,10) then (25,5) give xd = 15 and yd = -5, added to every
        ' stored coordinate below.
        xd = XYCORDO(1, 1) - XYCORDO(0, 1)
        yd = XYCORDO(1, 2) - XYCORDO(0, 2)

        While tableaudessin(1, I) <> 0
            If tableaudessin(9, I) = 1 Then
                '***************************************************************
                Dim choisision As Single
                choisision = tableaudessin(1, I) ' definie le type:
                Select Case choisision
                    'select case.........................ok
                    Case Is = 1' select if case: generation 4 point
                        tableaudessin(3, I) += xd
                        tableaudessin(4, I) += yd
                        tableaudessin(5, I) += xd
                        tableaudessin(6, I) += yd
                        ' Rows 7 and 8 of a type 1 entity hold its midpoint (see Prolongeoutil),
                        ' so they move with the endpoints to stay consistent.
                        tableaudessin(7, I) += xd
                        tableaudessin(8, I) += yd
                    ' These types only carry one positional point; rows 5 to 7 hold sizes or
                    ' angles that a translation must not change.
                    Case Is = 2, 3, 6   ' select if case: generation 2 point
                        tableaudessin(3, I) += xd
                        tableaudessin(4, I) += yd
                    Case Else

                End Select


                '*****************************************************************
                ' fin
                supprimerintersect((I))
                recherche_intersections((I))
            End If

            I += 1

        End While
        ' Cleared only after the whole walk, so STOPS stays 1 for the duration of the edit.
        STOPS = 0
        end_outil()

    End Sub
    '***********************************************************************ok*
    Public Sub copier_pro()
        ' Makes a translated copy of each selected entity, leaving the original where it is, and
        ' then refreshes intersections for the original's index.
        Dim I As Short
        Dim xd As Single
        Dim yd As Single

        STOPS = 1
        ' The offset must be read before the loop because XYCORDO is then reused as the input
        ' buffer for every enregistre_type call.
        xd = XYCORDO(1, 1) - XYCORDO(0, 1)
        yd = XYCORDO(1, 2) - XYCORDO(0, 2)
        While tableaudessin(1, I) <> 0
            If tableaudessin(9, I) = 1 Then
                '***************************************************************
                Dim choisision As Single
                choisision = tableaudessin(1, I) ' definie le type:
                Select Case choisision
                    'select case.........................ok
                    Case Is = 1' select if case: generation 4 point
                        ' For a type 1 entity both endpoints are shifted, and enregistre_type
                        ' receives them in XYCORDO rows 0 and 1.
                        XYCORDO(0, 1) = tableaudessin(3, I) + xd
                        XYCORDO(0, 2) = tableaudessin(4, I) + yd
                        XYCORDO(1, 1) = tableaudessin(5, I) + xd
                        XYCORDO(1, 2) = tableaudessin(6, I) + yd
                        enregistre_type(1, 0, 0)
                    Case Is = 2 ' select if case: generation 2 point
                        XYCORDO(0, 1) = tableaudessin(3, I) + xd
                        XYCORDO(0, 2) = tableaudessin(4, I) + yd
                        ' Row 5 is a length for type 2, so it is copied without the offset.
                        XYCORDO(1, 1) = tableaudessin(5, I)
                        enregistre_type(2, 0, 0)
                    Case Is = 3 ' select if case: generation 4 point
                        XYCORDO(0, 1) = tableaudessin(3, I) + xd
                        XYCORDO(0, 2) = tableaudessin(4, I) + yd
                        ' For type 3 only the centre is shifted; rows 5, 6 and 7 are carried over
                        ' unchanged, so the copy keeps its radius and both angles.
                        XYCORDO(1, 1) = tableaudessin(5, I)
                        XYCORDO(1, 2) = tableaudessin(6, I)
                        XYCORDO(2, 1) = tableaudessin(7, I)
                        enregistre_type(3, 0, 0)
                    Case Is = 6  ' select if case: generation 2 point
                        XYCORDO(0, 1) = tableaudessin(3, I) + xd
                        XYCORDO(0, 2) = tableaudessin(4, I) + yd
                        enregistre_type(6, 0, 0)
                    Case Else

                End Select


                '*****************************************************************
                ' fin
                supprimerintersect((I))
                ' Called with the index of the source entity, not of the new copy.
                recherche_intersections((I))
            End If

            I += 1

        End While
        STOPS = 0
        end_outil()
    End Sub
    '***********************************************************************
    Public Sub ResaeuR_pro( _
    ByRef nx As Short, ByRef ny As Short, ByRef lx As Single, _
    ByRef ly As Single)
        ' Builds a grid of copies of the selection: nx columns spaced lx to the right and ny rows
        ' spaced ly downward (yd decreases), the original counting as the first cell. Since nx and
        ' ny are ByRef, the caller's variables are changed when the call returns.
        Dim I As Short
        Dim xd As Single
        Dim yd As Single
        Dim nxh As Short
        Dim nyh As Short

        STOPS = 1
        ' nxh keeps the count of extra columns per row so nx can be refilled at the start of each
        ' new row.
        nxh = nx - 1
        nyh = ny
        nx = nxh
        xd = 0
        yd = 0
        While ny <> 0
            ' The first pass (offset 0, 0) is the original itself: nothing is copied there.
            If tableaudessin(9, I) = 1 And tableaudessin(1, I) <> 0 And (xd <> 0 Or yd <> 0) Then
                '***************************************************************
                Dim choisision As Single
                choisision = tableaudessin(1, I) ' definie le type:
                Select Case choisision
                    'select case.........................ok
                    Case Is = 1' select if case: generation 4 point
                        XYCORDO(0, 1) = tableaudessin(3, I) + xd
                        XYCORDO(0, 2) = tableaudessin(4, I) + yd
                        XYCORDO(1, 1) = tableaudessin(5, I) + xd
                        XYCORDO(1, 2) = tableaudessin(6, I) + yd
                        enregistre_type(1, 0, 0)
                    Case Is = 2 ' select if case: generation 2 point
                        XYCORDO(0, 1) = tableaudessin(3, I) + xd
                        XYCORDO(0, 2) = tableaudessin(4, I) + yd
                        XYCORDO(1, 1) = tableaudessin(5, I)
                        enregistre_type(2, 0, 0)
                    Case Is = 3 ' select if case: generation 4 point
                        XYCORDO(0, 1) = tableaudessin(3, I) + xd
                        XYCORDO(0, 2) = tableaudessin(4, I) + yd
                        XYCORDO(1, 1) = tableaudessin(5, I)
                        XYCORDO(1, 2) = tableaudessin(6, I)
                        XYCORDO(2, 1) = tableaudessin(7, I)
                        enregistre_type(3, 0, 0)
                    Case Is = 6 ' select if case: generation 2 point
                        XYCORDO(0, 1) = tableaudessin(3, I) + xd
                        XYCORDO(0, 2) = tableaudessin(4, I) + yd
                        XYCORDO(1, 1) = tableaudessin(5, I) + xd
                        XYCORDO(1, 2) = tableaudessin(6, I) + yd
                        enregistre_type(6, 0, 0)
                    Case Else

                End Select


                '*****************************************************************
                ' fin
            End If

            ' Reaching the terminator ends one pass over the table; the walk restarts at I = 0 for
            ' the next cell. Trace with nx = 3 and ny = 2: the offsets visited are x = 0, lx, 2lx
            ' at y = 0, then the same at y = -ly, giving 6 cells and 5 new copies.
            If tableaudessin(1, I) = 0 And nx <> 0 Then
                I = 0
                nx -= 1
                xd += lx

            ElseIf tableaudessin(1, I) = 0 And nx = 0 And ny <> 0 Then
                ' After the last column of a row, the next row starts back at x = 0. When ny
                ' reaches 0, the While test ends the loop, so no pass runs with the final offset.
                I = 0
                nx = nxh
                ny -= 1
                xd = 0
                yd -= ly
            Else
                I += 1
            End If

        End While
        STOPS = 0
        end_outil()
    End Sub
    '***********************************************************************
    Public Sub ResaeuP_pro(ByRef NE As Short, ByRef angle As Single)
        ' Builds a polar array: copies of the selection rotated about the picked point XYCORDO(0)
        ' by angle/NE, 2·angle/NE and so on, while the step stays below the total angle.
        Dim Z As Short
        Dim I As Short
        Dim OS As Single
        Dim cordoO As CadPoint
        Dim xd, yd As Single
        Dim pointintersect As CadPoint
        Dim pointresultat As CadPoint
        Dim MX, MY As Single
        STOPS = 1
        ' angle is ByRef, so the caller's value is left converted to radians after the call.
        angle *= radians
        cordoO.X = XYCORDO(0, 1)
        cordoO.Y = XYCORDO(0, 2)
        ' Step example: NE = 4 and angle = 360 degrees give OS = 90 degrees, so copies are made at
        ' 90, 180 and 270 degrees; together with the original that makes 4 items.
        OS = angle / NE
        Dim DOS As Single = OS
        While DOS < angle
            If tableaudessin(9, I) = 1 Then

                Select Case tableaudessin(1, I)
                    Case Is = 1
                        pointintersect.X = tableaudessin(3, I)
                        pointintersect.Y = tableaudessin(4, I)
                        rotationpoint(cordoO, pointintersect, DOS, pointresultat)
                        XYCORDO(0, 1) = pointresultat.X
                        XYCORDO(0, 2) = pointresultat.Y
                        pointintersect.X = tableaudessin(5, I)
                        pointintersect.Y = tableaudessin(6, I)
                        rotationpoint(cordoO, pointintersect, DOS, pointresultat)
                        XYCORDO(1, 1) = pointresultat.X
                        XYCORDO(1, 2) = pointresultat.Y
                        enregistre_type(1, 0, 0)
                    Case Is = 2
                        pointintersect.X = tableaudessin(3, I)
                        pointintersect.Y = tableaudessin(4, I)
                        rotationpoint(cordoO, pointintersect, DOS, pointresultat)
                        XYCORDO(0, 1) = pointresultat.X
                        XYCORDO(0, 2) = pointresultat.Y
                        XYCORDO(1, 1) = tableaudessin(5, I)
                        enregistre_type(2, 0, 0)
                    Case Is = 3 ' starte pour arcs
                        ' Arc angles: row 6 is the start angle in degrees, and row 6 plus row 7
                        ' gives the end angle. Both are turned to radians, the end is wrapped
                        ' below a full turn (360 * radians), and then both are mirrored as 360
                        ' minus the angle.
                        MY = tableaudessin(6, I)
                        MX = tableaudessin(7, I)
                        Z = 0
                        ' The exact pair 0.01 and 270.01 is remembered in Z so that it can be
                        ' written back unchanged after the recomputation below.
                        If MY = 0.01F And MX = 270.01F Then Z = 1
                        ' Visual Basic names are not case sensitive, so XD and xd, and YD and yd,
                        ' are the same variables used elsewhere in this method.
                        XD = MY * radians + MX * radians
                        If XD > 360 * radians Then
                            XD -= 360 * radians
                        End If
                        MX = MY * radians
                        MY = XD
                        MX = 360 * radians - MX
                        MY = 360 * radians - MY
                        pointintersect.X = tableaudessin(3, I)
                        pointintersect.Y = tableaudessin(4, I)
                        rotationpoint(cordoO, pointintersect, DOS, pointresultat)
                        XYCORDO(0, 1) = pointresultat.X
                        XYCORDO(0, 2) = pointresultat.Y
                        XYCORDO(1, 1) = tableaudessin(5, I)
                        ' Point on the arc at the mirrored start angle: centre plus radius times
                        ' (cos, sin). It is rotated, and its offset from the rotated centre gives
                        ' the new angle stored in XYCORDO(2,1).
                        YD = (Sin(MX) * tableaudessin(5, I) + tableaudessin(4, I))
                        xd = (Cos(MX) * tableaudessin(5, I) + tableaudessin(3, I))
                        pointintersect.X = xd
                        pointintersect.Y = YD
                        rotationpoint(cordoO, pointintersect, DOS, pointresultat)
                        xd = (pointresultat.X - XYCORDO(0, 1))
                        YD = (pointresultat.Y - XYCORDO(0, 2))
                        XYCORDO(2, 1) = agl2L(xd, YD)
                        YD = (Sin(MY) * tableaudessin(5, I) + tableaudessin(4, I))
                        xd = (Cos(MY) * tableaudessin(5, I) + tableaudessin(3, I))
                        pointintersect.X = xd
                        pointintersect.Y = YD
                        rotationpoint(cordoO, pointintersect, DOS, pointresultat)
                        xd = (pointresultat.X - XYCORDO(0, 1))
                        YD = (pointresultat.Y - XYCORDO(0, 2))
                        XYCORDO(1, 2) = agl2L(xd, YD)
                        MY = XYCORDO(1, 2)
                        MX = XYCORDO(2, 1)
                        XYCORDO(1, 2) = MX
                        ' Converts with degrées and negates: XYCORDO(1,2) becomes the new start
                        ' angle, and XYCORDO(2,1) becomes start minus end, the extent. For
                        ' example, directions of 300 and 210 degrees give -300, wrapped to 60, and
                        ' -(210 - 300) = 90.
                        XYCORDO(1, 2) = XYCORDO(1, 2) * degrées * (-1)
                        XYCORDO(2, 1) = (MY * degrées + XYCORDO(1, 2)) * (-1)
                        If XYCORDO(2, 1) < 0 Then XYCORDO(2, 1) = 360 + XYCORDO(2, 1)
                        If XYCORDO(1, 2) < 0 Then XYCORDO(1, 2) = 360 + XYCORDO(1, 2)
                        ' Restores the remembered special pair in place of the recomputed values.
                        If Z = 1 Then
                            XYCORDO(1, 2) = 0.01
                            XYCORDO(2, 1) = 270.01
                        End If
                        ' The recomputed extent is replaced by the source arc's row 7 before
                        ' recording, so the copy keeps the original extent.
                        XYCORDO(2, 1) = tableaudessin(7, I)
                        enregistre_type(3, 0, 0)
                    Case Is = 6
                        pointintersect.X = tableaudessin(3, I)
                        pointintersect.Y = tableaudessin(4, I)
                        rotationpoint(cordoO, pointintersect, DOS, pointresultat)
                        XYCORDO(0, 1) = pointresultat.X
                        XYCORDO(0, 2) = pointresultat.Y
                        enregistre_type(6, 0, 0)
                    Case Else
                End Select
            End If
            ' At the terminator the next angular step begins and the table is walked again from
            ' column 0.
            If tableaudessin(1, I) = 0 And DOS <> angle Then
                DOS = DOS + OS
                I = 0
            Else
                I += 1
            End If
        End While
        STOPS = 0
        end_outil()
    End Sub
    ''' <summary>
    ''' Records a reflected copy of each selected entity across the axis through the two picked
    ''' points in XYCORDO; the originals are kept, and no intersection calls are made here.
    ''' </summary>
    Public Sub mirroir_pro()
        Dim I As Short
        Dim axe As CadLine
        Dim pointintersect As CadPoint
        Dim pointresultat As CadPoint
        STOPS = 1
        ' The axis is read before the loop because XYCORDO is overwritten for each recorded copy.
        axe.p1.X = XYCORDO(0, 1)
        axe.p1.Y = XYCORDO(0, 2)
        axe.p2.X = XYCORDO(1, 1)
        axe.p2.Y = XYCORDO(1, 2)
        While tableaudessin(1, I) <> 0
            If tableaudessin(9, I) = 1 Then
                Dim Mole As Single
                '***********************************************
                Mole = tableaudessin(1, I)
                Select Case Mole
                    Case Is = 1
                        pointintersect.X = tableaudessin(3, I)
                        pointintersect.Y = tableaudessin(4, I)
                        mirrorpoint(axe, pointintersect, pointresultat)
                        XYCORDO(0, 1) = pointresultat.X
                        XYCORDO(0, 2) = pointresultat.Y
                        pointintersect.X = tableaudessin(5, I)
                        pointintersect.Y = tableaudessin(6, I)
                        mirrorpoint(axe, pointintersect, pointresultat)
                        XYCORDO(1, 1) = pointresultat.X
                        XYCORDO(1, 2) = pointresultat.Y
                        enregistre_type(1, 0, 0)
                    Case Is = 2
                        pointintersect.X = tableaudessin(3, I)
                        pointintersect.Y = tableaudessin(4, I)
                        mirrorpoint(axe, pointintersect, pointresultat)
                        XYCORDO(0, 1) = pointresultat.X
                        XYCORDO(0, 2) = pointresultat.Y
                        XYCORDO(1, 1) = tableaudessin(5, I)
                        enregistre_type(2, 0, 0)

                    Case Is = 3 ' starte pour arcs
                        Dim MY, MX, XD, YD, xtp As Single
                        Dim Z As Short = 0
                        MY = tableaudessin(6, I)
                        MX = tableaudessin(7, I)
                        ' Same special start and extent pair as in ResaeuP_pro, kept apart from
                        ' the recomputation.
                        If MY = 0.01F And MX = 270.01F Then Z = 1
                        XD = MY * radians + MX * radians
                        If XD > 360 * radians Then
                            XD -= 360 * radians
                        End If
                        MX = MY * radians
                        MY = XD
                        MX = 360 * radians - MX
                        MY = 360 * radians - MY
                        pointintersect.X = tableaudessin(3, I)
                        pointintersect.Y = tableaudessin(4, I)
                        mirrorpoint(axe, pointintersect, pointresultat)
                        XYCORDO(0, 1) = pointresultat.X
                        XYCORDO(0, 2) = pointresultat.Y
                        XYCORDO(1, 1) = tableaudessin(5, I)
                        ' The end point (MY) is reflected first and feeds XYCORDO(2,1), and the
                        ' start point (MX) feeds XYCORDO(1,2): the reverse of the rotation, since
                        ' a reflection reverses the direction of travel along the arc.
                        YD = (Sin(MY) * tableaudessin(5, I) + tableaudessin(4, I))
                        xtp = (Cos(MY) * tableaudessin(5, I) + tableaudessin(3, I))
                        pointintersect.X = xtp
                        pointintersect.Y = YD
                        mirrorpoint(axe, pointintersect, pointresultat)
                        XD = (pointresultat.X - XYCORDO(0, 1))
                        YD = (pointresultat.Y - XYCORDO(0, 2))
                        XYCORDO(2, 1) = agl2L(XD, YD)
                        YD = (Sin(MX) * tableaudessin(5, I) + tableaudessin(4, I))
                        xtp = (Cos(MX) * tableaudessin(5, I) + tableaudessin(3, I))
                        pointintersect.X = xtp
                        pointintersect.Y = YD
                        mirrorpoint(axe, pointintersect, pointresultat)
                        XD = (pointresultat.X - XYCORDO(0, 1))
                        YD = (pointresultat.Y - XYCORDO(0, 2))
                        XYCORDO(1, 2) = agl2L(XD, YD)
                        MY = XYCORDO(1, 2)
                        MX = XYCORDO(2, 1)
                        XYCORDO(1, 2) = MX
                        XYCORDO(1, 2) = XYCORDO(1, 2) * degrées * (-1)
                        ' Same degree conversion and wrap into 0 to 360 as in the rotation; unlike
                        ' there, the computed extent is kept and is not replaced by row 7.
                        XYCORDO(2, 1) = (MY * degrées + XYCORDO(1, 2)) * (-1)
                        If XYCORDO(2, 1) < 0 Then XYCORDO(2, 1) = 360 + XYCORDO(2, 1)
                        If XYCORDO(1, 2) < 0 Then XYCORDO(1, 2) = 360 + XYCORDO(1, 2)
                        If Z = 1 Then
                            XYCORDO(1, 2) = 0.01
                            XYCORDO(2, 1) = 270.01
                        End If

                        ' Records the reflected arc with the angles just derived, or with the
                        ' special pair when Z is 1.
                        enregistre_type(3, 0, 0)
                    Case Is = 6
                        pointintersect.X = tableaudessin(3, I)
                        pointintersect.Y = tableaudessin(4, I)
                        mirrorpoint(axe, pointintersect, pointresultat)
                        XYCORDO(0, 1) = pointresultat.X
                        XYCORDO(0, 2) = pointresultat.Y
                        enregistre_type(6, 0, 0)
                End Select
            End If

            I += 1
        End While
        STOPS = 0
        end_outil()
    End Sub
    ''' <summary>
    ''' Rotates the selection about the picked point XYCORDO(0) by the number of degrees in
    ''' XYCORDO(1,1); for each selected entity it records a rotated entity and then calls supprent
    ''' on the source index.
    ''' </summary>
    Public Sub rotation_pro()
        Dim I As Short
        Dim angle As Single
        Dim cordoO As CadPoint
        Dim pointintersect As CadPoint
        Dim pointresultat As CadPoint
        STOPS = 1
        cordoO.X = XYCORDO(0, 1)
        cordoO.Y = XYCORDO(0, 2)
        ' The angle is read before the loop because XYCORDO is overwritten by each entity.
        angle = XYCORDO(1, 1) * radians

        While tableaudessin(1, I) <> 0
            If tableaudessin(9, I) = 1 Then
                '***************************************************************
                Dim choisision As Single
                choisision = tableaudessin(1, I) ' definie le type:
                Select Case choisision
                    'select case.........................ok
                    Case Is = 1' select if case: generation 4 point
                        pointintersect.X = tableaudessin(3, I)
                        pointintersect.Y = tableaudessin(4, I)
                        rotationpoint(cordoO, pointintersect, angle, pointresultat)
                        XYCORDO(0, 1) = pointresultat.X
                        XYCORDO(0, 2) = pointresultat.Y
                        pointintersect.X = tableaudessin(5, I)
                        pointintersect.Y = tableaudessin(6, I)
                        rotationpoint(cordoO, pointintersect, angle, pointresultat)
                        XYCORDO(1, 1) = pointresultat.X
                        XYCORDO(1, 2) = pointresultat.Y
                        enregistre_type(1, 0, 0)
                    Case Is = 2 ' select if case: generation 2 point
                        pointintersect.X = tableaudessin(3, I)
                        pointintersect.Y = tableaudessin(4, I)
                        rotationpoint(cordoO, pointintersect, angle, pointresultat)
                        XYCORDO(0, 1) = pointresultat.X
                        XYCORDO(0, 2) = pointresultat.Y
                        XYCORDO(1, 1) = tableaudessin(5, I)
                        enregistre_type(2, 0, 0)
                    Case Is = 3 ' starte pour arcs
                        Dim MY, MX, xds, YD As Single
                        Dim xtp As Single
                        MY = tableaudessin(6, I)
                        MX = tableaudessin(7, I)
                        xds = MY * radians + MX * radians
                        If xds > 360 * radians Then
                            xds -= 360 * radians
                        End If
                        MX = MY * radians
                        MY = xds
                        MX = 360 * radians - MX
                        MY = 360 * radians - MY
                        pointintersect.X = tableaudessin(3, I)
                        pointintersect.Y = tableaudessin(4, I)
                        rotationpoint(cordoO, pointintersect, angle, pointresultat)
                        XYCORDO(0, 1) = pointresultat.X
                        XYCORDO(0, 2) = pointresultat.Y
                        XYCORDO(1, 1) = tableaudessin(5, I)
                        YD = (Sin(MX) * tableaudessin(5, I) + tableaudessin(4, I))
                        xtp = (Cos(MX) * tableaudessin(5, I) + tableaudessin(3, I))
                        pointintersect.X = xtp
                        pointintersect.Y = YD
                        rotationpoint(cordoO, pointintersect, angle, pointresultat)
                        xtp = (pointresultat.X - XYCORDO(0, 1))
                        YD = (pointresultat.Y - XYCORDO(0, 2))
                        XYCORDO(2, 1) = agl2L(xtp, YD)
                        YD = (Sin(MY) * tableaudessin(5, I) + tableaudessin(4, I))
                        xtp = (Cos(MY) * tableaudessin(5, I) + tableaudessin(3, I))
                        pointintersect.X = xtp
                        pointintersect.Y = YD
                        rotationpoint(cordoO, pointintersect, angle, pointresultat)
                        xtp = (pointresultat.X - XYCORDO(0, 1))
                        YD = (pointresultat.Y - XYCORDO(0, 2))
                        XYCORDO(1, 2) = agl2L(xtp, YD)
                        MY = XYCORDO(1, 2)
                        MX = XYCORDO(2, 1)
                        XYCORDO(1, 2) = MX
                        XYCORDO(1, 2) = XYCORDO(1, 2) * degrées * (-1)
                        XYCORDO(2, 1) = (MY * degrées + XYCORDO(1, 2)) * (-1)
                        If XYCORDO(2, 1) < 0 Then XYCORDO(2, 1) = 360 + XYCORDO(2, 1)
                        If XYCORDO(1, 2) < 0 Then XYCORDO(1, 2) = 360 + XYCORDO(1, 2)
                        ' As in ResaeuP_pro, the recorded extent is the source row 7 value, not
                        ' the one just computed.
                        XYCORDO(2, 1) = tableaudessin(7, I)
                        enregistre_type(3, 0, 0)

                    Case Is = 6  ' select if case: generation 2 point
                        pointintersect.X = tableaudessin(3, I)
                        pointintersect.Y = tableaudessin(4, I)
                        rotationpoint(cordoO, pointintersect, angle, pointresultat)
                        XYCORDO(0, 1) = pointresultat.X
                        XYCORDO(0, 2) = pointresultat.Y
                        enregistre_type(6, 0, 0)
                    Case Else

                End Select
                ' Called only after enregistre_type has already read the new values from XYCORDO.
                supprent(I)
            End If
            I += 1
        End While
        STOPS = 0
        end_outil()

    End Sub
    '************************************************************************
    Sub end_outil()
        ' Ends any tool: clears the tool codes and the whole XYCORDO buffer, removes the
        ' selection, hides every edit panel and restores the standard cursor. Each operation in
        ' this class calls it last, so the next tool starts from zeroed picks.
        clickoutil = 0
        outil = 0
        XYCORDO(0, 1) = 0
        XYCORDO(0, 2) = 0
        XYCORDO(1, 1) = 0
        XYCORDO(1, 2) = 0
        XYCORDO(2, 1) = 0
        XYCORDO(2, 2) = 0
        texteprovisoire(0) = 0
        DE_Selectionne()

        ' First redraw, after the selection is removed; a second one follows once the panels and
        ' cursor are reset.
        Dessin_image.Refresh()

        PoigneEditModeEdit = False
        RectPanel.Visible = False
        PanelImage.Visible = False
        RPanel.Visible = False
        anotation.Visible = False
        Valeurspanel.Visible = False
        Valeurbox.Visible = False
        SuperEdition = -1
        EditObjet.Visible = False

        PAN_PERCAGE_RESEAU.Visible = False
        PAN_TEXTE.Visible = False
        ' Standard selects the cursor, and RENDER applies it.
        ToolCursor.Standard()
        ToolCursor.RENDER()
        Dessin_image.Refresh()
    End Sub

    ''' <summary>
    ''' Moves one endpoint of line a: the endpoint nearer to (x, y) is replaced by a point lg units
    ''' from it along the angle agl. Rows 3 to 8 are rewritten, and the line's intersections are
    ''' rebuilt.
    ''' </summary>
    Friend Sub Prolongeoutil(ByVal x As Single, ByVal y As Single, ByVal a As Single, ByVal lg As Single)
        Dim agl As Single
        Dim px, py As Single
        Dim da, db As Single
        Dim p1x, p2x, p1y, p2y As Single
        ' Distances are rounded and then truncated to whole units. For example, 3.7 and 3.2 both
        ' become 3, which falls to the Else branch.
        da = Fix(Round(distancepyta(tableaudessin(3, a), tableaudessin(4, a), x, y), 2))
        db = Fix(Round(distancepyta(tableaudessin(5, a), tableaudessin(6, a), x, y), 2))


        ' After this choice, p2 is the endpoint nearer to (x, y) and p1 the far one; on a tie, the
        ' endpoint in rows 3 and 4 is taken as the near one.
        If da > db Then
            p1x = tableaudessin(3, a)
            p1y = tableaudessin(4, a)
            p2x = tableaudessin(5, a)
            p2y = tableaudessin(6, a)
        Else
            p2x = tableaudessin(3, a)
            p2y = tableaudessin(4, a)
            p1x = tableaudessin(5, a)
            p1y = tableaudessin(6, a)
        End If


        agl = distancerayon(p1x, p1y, p2x, p2y, 0)

        ' lg is ByVal, so negating it only affects this call. The new point is p2 plus (-lg) times
        ' (cos agl, sin agl).
        lg *= -1

        px = p2x + (lg * Cos(agl))
        py = p2y + (lg * Sin(agl))

        ' The far endpoint is always written to rows 3 and 4 and the new one to rows 5 and 6, so
        ' the stored order of the endpoints can swap.
        tableaudessin(3, a) = p1x
        tableaudessin(4, a) = p1y
        tableaudessin(5, a) = px
        tableaudessin(6, a) = py
        ' Rows 7 and 8 are rebuilt as the midpoint of the new endpoints, the same pair that
        ' déplacer_pro shifts.
        tableaudessin(7, a) = (tableaudessin(3, a) + tableaudessin(5, a)) / 2
        tableaudessin(8, a) = (tableaudessin(4, a) + tableaudessin(6, a)) / 2

        ' Intersections are rebuilt for the changed line before the redraw, as in the move.
        supprimerintersect(a)
        recherche_intersections(a)
        Dessin_image.Refresh()

    End Sub

End Class
