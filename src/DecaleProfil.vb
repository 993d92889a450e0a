''' <summary>
''' Builds an offset copy of a profile: each line becomes a parallel at distance dec, and each arc
''' becomes a concentric arc whose radius shrinks or grows by dec. The side of every offset is
''' decided from the entity's Pointdessin reference point. Decale_Profil drives the walk and
''' collects the new rows. For lines, renvoieparrallele uses Prenvoie to drop a perpendicular from
''' the reference point onto the line. It then hands a shifted point to parral_ligne, which uses
''' droiteperpenpoint and droiteperpen to rebuild the segment through that point.
''' </summary>
Module DecaleProfil

    ''' <summary>
    ''' Entities are visited in IdOrdre order, so the output keeps the input's sequence. Only types
    ''' 1 and 3 are rebuilt, and every other type is left out of the result.
    ''' </summary>
    Public Function Decale_Profil(ByVal ProfilINI As CProfil, ByVal dec As Single) As CProfil
        Dim J As Integer = 0
        Dim EntiteActive As Integer
        ' Scratch row for one arc, laid out like a tableaudessin column (3 centre X, 4 centre Y, 5
        ' radius, 6 and 7 the angles D and V). It is reused across iterations, and every slot
        ' passed on is rewritten before use.
        Dim tEntite(20) As Single
        Dim ProfilOut As New CProfil
        Dim Temp As Single
        Dim lgn As CadLine
        Do While J < ProfilINI.IdOrdre
            ' GetElementByIdOrdre gives the entity index at order position J, or -1 when nothing
            ' sits there. Such gaps are skipped while J still advances.
            EntiteActive = ProfilINI.GetElementByIdOrdre(J)
            If EntiteActive <> -1 Then
                Select Case ProfilINI.tableaudessin(1, EntiteActive)
                    Case 1
                        ' Rows 3 to 6 hold the segment end points. The parallel comes back as a
                        ' CadLine whose ends are stored as a type-1 row, with the remaining slots
                        ' zeroed.
                        lgn = renvoieparrallele(ProfilINI.tableaudessin(3, EntiteActive), ProfilINI.tableaudessin(4, EntiteActive), ProfilINI.tableaudessin(5, EntiteActive), ProfilINI.tableaudessin(6, EntiteActive), ProfilINI.Pointdessin(EntiteActive).X, ProfilINI.Pointdessin(EntiteActive).Y, dec)
                        ProfilOut.AddElement(0, 1, 0, lgn.P1.X, lgn.P1.Y, lgn.P2.X, lgn.P2.Y, 0, 0, 0, 0)
                    Case 3
                        ' Temp is the centre-to-reference-point distance. It only decides whether
                        ' the offset goes inward or outward.
                        Temp = distancepyta(ProfilINI.tableaudessin(3, EntiteActive), ProfilINI.tableaudessin(4, EntiteActive), ProfilINI.Pointdessin(EntiteActive).X, ProfilINI.Pointdessin(EntiteActive).Y)
                        tEntite(1) = 3
                        tEntite(3) = ProfilINI.tableaudessin(3, EntiteActive) 'X
                        tEntite(4) = ProfilINI.tableaudessin(4, EntiteActive) 'Y
                        tEntite(6) = ProfilINI.tableaudessin(6, EntiteActive) 'AngleD
                        tEntite(7) = ProfilINI.tableaudessin(7, EntiteActive) 'AngleV
                        ' A reference point inside the radius shrinks the arc, and one on or
                        ' outside the radius grows it. With radius 10 and dec 2, a point 5 from
                        ' the centre gives 8, and a point 15 away gives 12.
                        If Temp < ProfilINI.tableaudessin(5, EntiteActive) Then
                            tEntite(5) = ProfilINI.tableaudessin(5, EntiteActive) - dec 'Rayon
                        Else
                            tEntite(5) = ProfilINI.tableaudessin(5, EntiteActive) + dec 'Rayon
                        End If
                        ' An inward offset at least as large as the radius leaves no arc, so
                        ' nothing is added. For example, radius 1.5 shrunk by 2 gives -0.5 and is
                        ' dropped, and a result of exactly 0 is dropped too.
                        If tEntite(5) > 0 Then
                            ProfilOut.AddElement(0, 3, 0, tEntite(3), tEntite(4), tEntite(5), tEntite(6), tEntite(7), 0, 0, 0)
                        End If
                End Select
            End If
            J = J + 1
        Loop
        Return ProfilOut
    End Function

    ''' <summary>
    ''' Returns the segment x1,y1 to x2,y2 shifted sideways by dec, on the side picked from the
    ''' point x3,y3. Prenvoie first finds p, the foot of the perpendicular from that point to the
    ''' line.
    ''' </summary>
    Private Function renvoieparrallele(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal x3 As Single, ByVal y3 As Single, ByVal dec As Single) As CadLine
        Dim X As Single, Y As Single, Yngl As Single
        Dim ligne2 As CadLine
        Dim lignetemp As CadLine
        Dim p As CadPoint
        Prenvoie(x1, y1, x2, y2, x3, y3, p)
        Dim dep1 As Single
        ' Only the sign of this rounded, truncated distance matters. A negative value flips the
        ' offset to -dec, and anything else keeps +dec; a distance of 0.7 truncates to 0 and still
        ' counts as non-negative.
        dep1 = Fix(Math.Round(distancepyta(p.X, p.Y, x3, y3), 2))
        If dep1 < 0 Then
            dep1 = dec * -1
        Else
            dep1 = dec
        End If
        ' The angle distancerayon returns for the reference point and the foot p is scaled by
        ' degrées and then by radians before it reaches Math.Cos and Math.Sin.
        Yngl = distancerayon(x3, y3, p.X, p.Y, 0)
        Yngl = Yngl * degrées
        Yngl = Yngl * radians
        X = p.X + dep1 * Math.Cos(Yngl)
        Y = p.Y + dep1 * Math.Sin(Yngl)
        ' The parallel is built through the point found by moving dep1 from p along that angle,
        ' the perpendicular, so it lies at dec from the line.
        parral_ligne(x1, y1, x2, y2, X, Y, lignetemp)
        ' The result is a fresh CadLine filled field by field from the values parral_ligne wrote
        ' into lignetemp.
        ligne2.P1.X = lignetemp.P1.X
        ligne2.P1.Y = lignetemp.P1.Y
        ligne2.P2.X = lignetemp.P2.X
        ligne2.P2.Y = lignetemp.P2.Y
        Return ligne2
    End Function

    ''' <summary>
    ''' Rebuilds the segment X1,y1 to x2,y2 around the point X3,y3. First the perpendicular foot
    ''' from X3,y3 onto the line is found. Each new end is then placed at the same distance from
    ''' X3,y3 as the old end lies from the foot, along the angle distancerayon gives for that pair.
    ''' The output goes into ByRef Prota; the function itself returns no value, and none of the
    ''' other ByRef inputs are assigned.
    ''' </summary>
    Private Function parral_ligne(ByRef X1 As Single, ByRef y1 As Single, ByRef x2 As Single, ByRef y2 As Single, ByRef X3 As Single, ByRef y3 As Single, ByRef Prota As CadLine)
        Dim res As Single
        Dim TEMPLIgne As CadLine
        TEMPLIgne.P1.X = Math.Round(X1, 3)
        TEMPLIgne.P1.Y = Math.Round(y1, 3)
        TEMPLIgne.P2.X = Math.Round(x2, 3)
        TEMPLIgne.P2.Y = Math.Round(y2, 3)
        Dim O3 As CadPoint
        O3.X = Math.Round(X3, 3)
        O3.Y = Math.Round(y3, 3)
        Dim pointperpen As CadPoint
        ' The foot is computed from the copies rounded to three decimals, while the distances and
        ' new positions below use the unrounded X1 to y2 and X3,y3.
        droiteperpenpoint(TEMPLIgne, O3, pointperpen)
        res = distancepyta(pointperpen.X, pointperpen.Y, X1, y1)
        Dim ANG As Single
        ANG = distancerayon(X1, y1, pointperpen.X, pointperpen.Y, 0)
        Prota.P1.X = X3 + res * Math.Cos(ANG)
        Prota.P1.Y = y3 + res * Math.Sin(ANG)
        res = distancepyta(pointperpen.X, pointperpen.Y, x2, y2)
        ANG = distancerayon(x2, y2, pointperpen.X, pointperpen.Y, 0)
        Prota.P2.X = X3 + res * Math.Cos(ANG)
        Prota.P2.Y = y3 + res * Math.Sin(ANG)
    End Function

    ''' <summary>
    ''' Finds Pperpen, the foot of the perpendicular from p1 to line D1. Vertical and horizontal
    ''' lines are handled directly, because the slope form used below cannot describe a vertical
    ''' line and would need -1 over a zero slope for a horizontal one.
    ''' </summary>
    Private Function droiteperpenpoint(ByRef D1 As CadLine, ByRef p1 As CadPoint, ByRef Pperpen As CadPoint)
        'Nous avons les coordonnees d'une droite
        On Error Resume Next
        Dim fa As Single, fb As Single
        Dim FC As Single, FD As Single
        Dim DPerpen As CadLine
        Dim distance As Single
        Dim INDIC As Short
        If D1.P1.X = D1.P2.X Then '****cas particulier1
            Pperpen.X = D1.P1.X
            Pperpen.Y = p1.Y
            INDIC = 1
        End If
        ' A zero-length line passes both tests and ends with this case's values: p1.X together
        ' with the line's Y.
        If D1.P1.Y = D1.P2.Y Then '****cas particulier2
            Pperpen.X = p1.X
            Pperpen.Y = D1.P1.Y
            INDIC = 1
        End If
        If INDIC = 0 Then
            fa = droiteperpen(D1, p1, 1)
            FC = droiteperpen(D1, p1, 2)
            ' TROUVEAB mode 1 serves as the line's slope, the same value droiteperpen inverts. The
            ' foot is where the perpendicular (fa, FC) crosses the line (fb, FD):
            ' TROUVECOORXYINTER mode 2 gives X and mode 1 gives Y.
            fb = TROUVEAB(D1.P1.X, D1.P1.Y, D1.P2.X, D1.P2.Y, 1)
            FD = TROUVEAB(D1.P1.X, D1.P1.Y, D1.P2.X, D1.P2.Y, 2)
            Pperpen.X = TROUVECOORXYINTER(fa, FC, fb, FD, 2)
            Pperpen.Y = TROUVECOORXYINTER(fa, FC, fb, FD, 1)
        End If
    End Function

    ''' <summary>
    ''' For AB = 1, returns the slope of the perpendicular through p1, computed as -1 over the
    ''' line's slope; for AB = 2, returns its intercept p1.Y - slope * p1.X. Example: slope 2 and
    ''' point (1, 3) give -0.5 and 3.5, since -0.5 * 1 + 3.5 = 3. Any other AB returns Nothing.
    ''' </summary>
    Private Function droiteperpen(ByRef D1 As CadLine, ByRef p1 As CadPoint, ByRef AB As Short)
        On Error Resume Next
        Dim av As Single, bv As Single
        av = -1 / TROUVEAB(D1.P1.X, D1.P1.Y, D1.P2.X, D1.P2.Y, 1)
        bv = p1.X * av - p1.Y
        If AB = 1 Then
            Return av
        ElseIf AB = 2 Then
            Return bv * -1
        End If
    End Function

    ''' <summary>
    ''' Performs the same foot-of-perpendicular search as droiteperpenpoint, on raw coordinates with
    ''' no rounding or error trapping, and writes the result to po. A vertical line gives (x1, y3)
    ''' and a horizontal one gives (x3, y2). A single point passes both tests and keeps (x3, y2).
    ''' </summary>
    Private Sub Prenvoie(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal x3 As Single, ByVal y3 As Single, ByRef po As CadPoint)
        Dim fa As Single, fb As Single
        Dim FC As Single
        Dim FD As Single
        Dim X As Single, Y As Single
        Dim INDIC As Short
        If x1 = x2 Then '****cas particulier1
            X = x1
            Y = y3
            INDIC = 1
        End If
        If y1 = y2 Then '****cas particulier2
            X = x3
            Y = y2
            INDIC = 1
        End If
        If INDIC = 0 Then
            ' droiteperpen takes a CadLine and a CadPoint, so the raw coordinates are packed into
            ' Prota and P3 first.
            Dim P3 As CadPoint
            P3.X = x3
            P3.Y = y3
            Dim Prota As CadLine
            Prota.P1.X = x1
            Prota.P1.Y = y1
            Prota.P2.X = x2
            Prota.P2.Y = y2
            fa = droiteperpen(Prota, P3, 1)
            FC = droiteperpen(Prota, P3, 2)
            fb = TROUVEAB(x1, y1, x2, y2, 1)
            FD = TROUVEAB(x1, y1, x2, y2, 2)
            X = TROUVECOORXYINTER(fa, FC, fb, FD, 2)
            Y = TROUVECOORXYINTER(fa, FC, fb, FD, 1)
        End If
        po.X = X
        po.Y = Y
    End Sub

End Module
