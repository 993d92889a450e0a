' Finds where a line meets a circle or arc, and where two lines cross, for CEntity shapes. The
' circle searches march along a ray in small steps. They accept the first point whose distance to
' Cercleobj's X, Y, rounded to two decimals, equals RAYON rounded the same way. The line crossing
' is computed directly by intersectionrenvoie. Every function reports no result as the point
' (-0.01, -0.01), so callers must test for that value.
Imports System.Drawing.Drawing2D
Imports System.Math
Module FonctionsEntity
    Public Function FonctionIntersectionLineCercle(ByVal LineObj As CEntity, ByVal Cercleobj As CEntity) As PointF
        Dim dist As Single
        Dim x, y As Single
        ' The point (-0.01, -0.01) is returned unchanged when neither ray hits within 30 units.
        FonctionIntersectionLineCercle.X = -0.01
        FonctionIntersectionLineCercle.Y = -0.01
        Dim Angle, angle2 As Single
        Angle = LineObj.Angle2
        angle2 = LineObj.Angle1
        Dim i As Single = 0
        ' Each pass tests two rays at the same offset i: one from LineObj's X, Y along Angle2 and
        ' one from its X1, Y1 along Angle1. A step of 0.005 up to 30 makes at most 6000 passes.
        While i < 30
            x = (i * Cos(Angle)) + LineObj.X
            y = (i * Sin(Angle)) + LineObj.Y
            dist = distancepyta(x, y, Cercleobj.X, Cercleobj.Y)
            If Math.Round(dist, 2) = Math.Round(Cercleobj.RAYON, 2) Then
                FonctionIntersectionLineCercle.X = x
                FonctionIntersectionLineCercle.Y = y
            End If
            x = (i * Cos(angle2)) + LineObj.X1
            y = (i * Sin(angle2)) + LineObj.Y1
            ' This check runs before the second ray is tested, so at a given offset a hit on the
            ' first ray wins.
            If Not FonctionIntersectionLineCercle.X = -0.01F And Not FonctionIntersectionLineCercle.Y = -0.01F Then Exit While
            dist = distancepyta(x, y, Cercleobj.X, Cercleobj.Y)
            If Math.Round(dist, 2) = Math.Round(Cercleobj.RAYON, 2) Then
                FonctionIntersectionLineCercle.X = x
                FonctionIntersectionLineCercle.Y = y
            End If
            If Not FonctionIntersectionLineCercle.X = -0.01F And Not FonctionIntersectionLineCercle.Y = -0.01F Then Exit While
            i = i + 0.005
        End While
    End Function

    Public Function FonctionIntersectionPointArcCercle(ByVal Ptf As PointF, ByVal Cercleobj As CEntity) As PointF
        Dim dist As Single
        Dim x, y As Single
        FonctionIntersectionPointArcCercle.X = -0.01
        FonctionIntersectionPointArcCercle.Y = -0.01
        Dim Angle As Single
        Angle = 90 * radians
        Dim i As Single = 0
        Dim Pointoncircle As Boolean = False
        While i < 3000
            x = (i * Cos(Angle)) + Ptf.X
            y = (i * Sin(Angle)) + Ptf.Y
            dist = distancepyta(x, y, Cercleobj.X, Cercleobj.Y)
            ' Outside a band of 1 around RAYON the step grows to 0.505 (0.5 plus the 0.005 below);
            ' inside the band the fine step is kept. Example: RAYON 50 with dist 60.3 takes the
            ' coarse step, while dist 50.4 takes the fine one.
            If Math.Round(dist, 2) > Math.Round(Cercleobj.RAYON, 2) + 1 Then
                i = i + 0.5
            ElseIf Math.Round(dist, 2) < Math.Round(Cercleobj.RAYON, 2) - 1 Then
                i = i + 0.5
            Else
                ' Pointoncircle latches. Once MouseOnAngle accepts one point in the band, later
                ' points need only the exact rounded radius match.
                If Cercleobj.MouseOnAngle(New PointF(x, y)) Then
                    Pointoncircle = True
                End If
                If Pointoncircle Then
                    If Math.Round(dist, 2) = Math.Round(Cercleobj.RAYON, 2) Then
                        FonctionIntersectionPointArcCercle.X = x
                        FonctionIntersectionPointArcCercle.Y = y
                        Exit Function
                    End If
                End If
            End If
            If Not FonctionIntersectionPointArcCercle.X = -0.01F And Not FonctionIntersectionPointArcCercle.Y = -0.01F Then Exit While
            i = i + 0.005
        End While
    End Function
    Public Function FonctionIntersectionLineLine(ByVal LineObj1 As CEntity, ByVal LineObj2 As CEntity) As PointF
        FonctionIntersectionLineLine.X = -0.01
        FonctionIntersectionLineLine.Y = -0.01
        FonctionIntersectionLineLine = intersectionrenvoie(LineObj1.X, LineObj1.Y, LineObj1.X1, LineObj1.Y1, LineObj2.X, LineObj2.Y, LineObj2.X1, LineObj2.Y1)
    End Function
    Private Function intersectionrenvoie(ByRef CX1 As Single, ByRef CY1 As Single, ByRef CX2 As Single, ByRef CY2 As Single, ByRef CX3 As Single, ByRef CY3 As Single, ByRef CX4 As Single, ByRef CY4 As Single) As PointF
        Dim A1, A2 As Single
        Dim X, Y As Single
        Dim cas As Int16 = 0
        ' The blocks run in order, and later ones overwrite X, Y. cas records the last special
        ' case so that the general solution is skipped. Example: (2,0)-(2,5) with (0,3)-(4,3)
        ' gives cas 1 and the point (2,3).
        If CX1 = CX2 AndAlso CY3 = CY4 Then
            Y = CY3
            X = CX1
            cas = 1
        End If
        If CX3 = CX4 AndAlso CY1 = CY2 Then
            Y = CY1
            X = CX3
            cas = 2
        End If

        If CX1 = CX2 AndAlso CY3 <> CY4 Then
            A1 = TROUVEAB(CX3, CY3, CX4, CY4, 1)
            A2 = TROUVEAB(CX3, CY3, CX4, CY4, 2)
            ' The first line has constant x CX1, so the second line's A1, A2 are applied as Y =
            ' X*A1 + A2 at X = CX1.
            Y = (CX1 * A1) + A2
            X = CX1
            cas = 3
        End If
        If CX3 = CX4 AndAlso CY1 <> CY2 Then
            A1 = TROUVEAB(CX1, CY1, CX2, CY2, 1)
            A2 = TROUVEAB(CX1, CY1, CX2, CY2, 2)
            Y = (CX3 * A1) + A2
            X = CX3
            cas = 4
        End If
        ' Two segments that each have constant x trigger both cas 3 and cas 4 above. This block
        ' replaces their result with the no-intersection marker, and cas stays 4.
        If CX1 = CX2 AndAlso CX3 = CX4 AndAlso CY1 <> CY2 AndAlso CY3 <> CY4 Then
            X = -0.01F
            Y = -0.01F
        End If
        If cas = 0 Then
            A1 = TROUVEAB(CX1, CY1, CX2, CY2, 1)
            A2 = TROUVEAB(CX1, CY1, CX2, CY2, 2)
            Dim B1, B2 As Single
            B1 = TROUVEAB(CX3, CY3, CX4, CY4, 1)
            B2 = TROUVEAB(CX3, CY3, CX4, CY4, 2)
            ' Selector 1 of TROUVECOORXYINTER yields Y and selector 2 yields X.
            Y = TROUVECOORXYINTER(A1, A2, B1, B2, 1)
            X = TROUVECOORXYINTER(A1, A2, B1, B2, 2)
        End If
        intersectionrenvoie.X = X
        intersectionrenvoie.Y = Y
    End Function
End Module
