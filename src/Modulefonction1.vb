''' <summary>
''' Plane-geometry helpers for the drawing code: distances, polar angles, line equations and
''' intersections, perpendicular feet, reflections, rotations, parallels, and circles from three
''' points or from a chord and a radius. Lines are handled in the form y = a·x + b: TROUVEAB builds
''' the equation and TROUVECOORXYINTER intersects two of them. Vertical and horizontal lines are
''' detected by exact coordinate equality and solved separately before that. Most angles come from
''' agl2L, which returns radians in [0, 2π) and also fills the shared radians and degrées globals
''' that later steps read. Results come back as return values or through ByRef CadPoint or CadLine
''' parameters, and several Functions declare no return type and so return Object.
''' </summary>
Module Modulefonction1
    ''' <summary>
    ''' Euclidean distance. Math.Sqrt works in Double and the result is narrowed to Single. Example:
    ''' (0,0) to (3,4) gives √25 = 5. Other code calls it as Distancepyta, which VB treats as the
    ''' same name.
    ''' </summary>
    Public Function distancepyta(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single) As Single
        Dim carritex As Single
        Dim carritey As Single
        carritex = (x1 - x2) * (x1 - x2)
        carritey = (y1 - y2) * (y1 - y2)
        distancepyta = System.Math.Sqrt(carritex + carritey)
    End Function
    ''' <summary>
    ''' Polar angle in radians of the vector (longX, longY), in [0, 2π). Atan gives an angle within
    ''' ±π/2, and each quadrant adds 0, π or 2π. Example: (-1, 1) gives Atan(-1) = -π/4, plus π,
    ''' which is 3π/4 (135°). Each axis direction is returned directly. (0, 0) matches no branch and
    ''' returns 0. Every call also resets the globals radians and degrées.
    ''' </summary>
    Public Function agl2L(ByVal longX As Single, ByVal longY As Single) As Double
        '   Renvoie un angle
        radians = 3.141592653 / 180
        degrées = 180 / 3.141592653
        ' Second quadrant: Atan is negative here, and the two 90° terms add up to π.
        If longX < 0 And longY > 0 Then agl2L = 90 * radians + System.Math.Atan(longY / longX) + 90 * radians : Exit Function
        If longX > 0 And longY > 0 Then agl2L = System.Math.Atan(longY / longX) : Exit Function
        If longX > 0 And longY < 0 Then agl2L = System.Math.Atan(longY / longX) + (360 * radians) : Exit Function
        If longX < 0 And longY < 0 Then agl2L = System.Math.Atan(longY / longX) + (180 * radians) : Exit Function

        If longX = 0 And longY > 0 Then agl2L = 90 * radians : Exit Function
        If longX = 0 And longY < 0 Then agl2L = 270 * radians : Exit Function

        If longX > 0 And longY = 0 Then agl2L = 0 : Exit Function
        If longX < 0 And longY = 0 Then agl2L = 180 * radians : Exit Function

    End Function
    ''' <summary>
    ''' Gives the line through (DX1, DY1) and (DX2, DY2) as y = a·x + b. AB = 2 returns the
    ''' intercept b; any other value returns the slope a, worked out from b and the first point. The
    ''' result is Object because no return type is declared. Example: (1,3) and (2,5) give b = (3·2
    ''' − 5·1)/(2 − 1) = 1 and a = (3 − 1)/1 = 2. A vertical line (equal x) has no finite slope.
    ''' </summary>
    Public Function TROUVEAB(ByVal DX1 As Single,
                         ByVal DY1 As Single,
                         ByVal DX2 As Single,
                         ByRef DY2 As Single, ByVal AB As Byte)
        ' Zero coordinates are moved to 0.001 so the division by DX1 cannot be by zero; results
        ' for lines through an axis are therefore approximate. DY2 is ByRef, so a zero passed as a
        ' variable comes back as 0.001. An argument wrapped in parentheses is passed as a copy and
        ' is not affected.
        If DX1 = 0 Then DX1 = 0.001
        If DY1 = 0 Then DY1 = 0.001
        If DX2 = 0 Then DX2 = 0.001
        If DY2 = 0 Then DY2 = 0.001
        If AB = 2 Then
            TROUVEAB = (DY1 * DX2 + DY2 * DX1 * (-1)) / (DX2 - DX1)
            Exit Function
        End If
        Dim B As Double
        B = (DY1 * DX2 + DY2 * DX1 * (-1)) / (DX2 - DX1)
        TROUVEAB = (DY1 - B) / DX1
    End Function

    ''' <summary>
    ''' Intersection of y = a1·x + b1 with y = a2·x + b2, using x = −(b1 − b2)/(a1 − a2). XY = 2
    ''' returns x; any other value returns y taken from the second line. Example: y = 2x + 1 and y =
    ''' −x + 4 give x = −(1 − 4)/(2 + 1) = 1 and y = 3. Equal slopes make the divisor 0.
    ''' </summary>
    Public Function TROUVECOORXYINTER(ByVal a1 As Single,
                                       ByVal b1 As Single,
                                       ByVal a2 As Single,
                                       ByVal b2 As Single,
                                  ByVal XY As Byte)
        On Error Resume Next
        If XY = 2 Then
            TROUVECOORXYINTER = (b1 + b2 * (-1)) / (a1 + a2 * (-1)) * (-1)
            Exit Function
        End If
        Dim a As Single
        a = (b1 + b2 * (-1)) / (a1 + a2 * (-1)) * (-1)
        TROUVECOORXYINTER = a2 * a + b2
    End Function
    ''' <summary>
    ''' Direction in radians from (x2, y2) toward (x1, y1), found by calling agl2L on their
    ''' difference. With g = 1, points equal to 2 decimals return the -9 marker that anglecompris
    ''' recognises. With g = 0, such points get agl2L's 0, which then becomes 2π.
    ''' </summary>
    Public Function distancerayon(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal g As Int16) As Single
        'renvoie l'angle des 2 points par rapport a l'axe des x !!!
        If Math.Round(x1, 2) = Math.Round(x2, 2) And Math.Round(y1, 2) = Math.Round(y2, 2) And g = 1 Then distancerayon = -9 : Exit Function
        Dim lx As Single
        Dim ly As Single
        lx = x1 - x2
        ly = y1 - y2
        distancerayon = agl2L(lx, ly)
        ' A direction of 0 is reported as 2π, so results lie in (0, 2π] and a valid direction is
        ' never 0.
        If distancerayon = 0 Then distancerayon = (360 * radians)
    End Function
    ''' <summary>
    ''' Writes to Pperpen the foot of the perpendicular from p1 onto the infinite line through D1;
    ''' the function value itself is never assigned. Vertical and horizontal lines are solved
    ''' directly. If D1's endpoints coincide, both tests pass and the horizontal one wins. Otherwise
    ''' the perpendicular through p1 is intersected with D1. Example: line (1,1)–(3,3) is y = x, p1
    ''' (1,3) gives the perpendicular y = −x + 4, and the foot is (2,2).
    ''' </summary>
    Public Function droiteperpenpoint(ByVal D1 As CadLine,
                                       ByVal p1 As CadPoint,
                                       ByRef Pperpen As CadPoint)
        On Error Resume Next
        Dim av As Single
        Dim bv As Single
        Dim ap As Single
        Dim bp As Single
        Dim cegal As Int16
        If D1.p1.X = D1.p2.X Then Pperpen.X = D1.p1.X : Pperpen.Y = p1.Y : cegal = 1
        If D1.p1.Y = D1.p2.Y Then Pperpen.X = p1.X : Pperpen.Y = D1.p1.Y : cegal = 1
        If cegal = 0 Then
            ' av and ap are the perpendicular's slope and intercept, and bv and bp are D1's.
            ' TROUVECOORXYINTER needs each pair in slope-then-intercept order.
            av = droiteperpen(D1, p1, 1)
            ap = droiteperpen(D1, p1, 2)
            bv = TROUVEAB(D1.p1.X, D1.p1.Y, D1.p2.X, D1.p2.Y, 1)
            bp = TROUVEAB(D1.p1.X, D1.p1.Y, D1.p2.X, D1.p2.Y, 2)
            Pperpen.X = TROUVECOORXYINTER(av, ap, bv, bp, 2)
            Pperpen.Y = TROUVECOORXYINTER(av, ap, bv, bp, 1)
        End If
    End Function
    ''' <summary>
    ''' Line through p1 perpendicular to D1: its slope is −1/a, where a is D1's slope, and its
    ''' intercept follows from p1. AB = 1 returns the slope, AB = 2 the intercept, and any other
    ''' value leaves the Object result as Nothing. A horizontal D1 has slope 0, so callers handle
    ''' that case themselves.
    ''' </summary>
    Public Function droiteperpen(ByVal D1 As CadLine,
                                       ByVal p1 As CadPoint,
                                       ByVal AB As Int16)
        On Error Resume Next
        Dim a As Double
        Dim b As Double
        a = -1 / TROUVEAB(D1.p1.X, D1.p1.Y, D1.p2.X, D1.p2.Y, 1)
        ' b holds the negated intercept, p1.X·a − p1.Y; case 2 flips the sign back.
        b = p1.X * a - p1.Y
        Select Case AB
            Case 1
                droiteperpen = a
            Case 2
                droiteperpen = b * (-1)
        End Select
    End Function

    ''' <summary>
    ''' Writes to Centerinter the intersection of the line through points 1 and 2 with the line
    ''' through points 3 and 4; the Single return value is never set and stays 0. Vertical and
    ''' horizontal lines are found by exact equality and solved directly (c = 1 to 4). c = 0 means
    ''' neither line is vertical, so the two TROUVEAB equations are intersected. Example: x = 2
    ''' against y = 5 takes case 1 and gives (2, 5).
    ''' </summary>
    Public Function intersectionrenvoie(ByVal CX1 As Single,
                                              ByVal CY1 As Single,
                                              ByVal CX2 As Single,
                                              ByVal CY2 As Single,
                                              ByVal CX3 As Single,
                                              ByVal CY3 As Single,
                                              ByVal CX4 As Single,
                                              ByVal CY4 As Single,
                                              ByRef Centerinter As CadPoint) As Single
        Dim a As Single
        Dim b As Single
        Dim X As Single
        Dim Y As Single
        Dim c As Int16 = 0
        Dim am As Single
        Dim bm As Single
        If CX1 = CX2 AndAlso CY3 = CY4 Then
            Y = CY3
            X = CX1
            c = 1
        End If
        If CX3 = CX4 AndAlso CY1 = CY2 Then
            Y = CY1
            X = CX3
            c = 2
        End If
        ' First line vertical, second sloped: the second line's equation is evaluated at x = CX1.
        If CX1 = CX2 AndAlso CY3 <> CY4 Then
            a = TROUVEAB(CX3, CY3, CX4, CY4, 1)
            b = TROUVEAB(CX3, CY3, CX4, CY4, 2)
            Y = CX1 * a + b
            X = CX1
            c = 3
        End If
        If CX3 = CX4 AndAlso CY1 <> CY2 Then
            a = TROUVEAB(CX1, CY1, CX2, CY2, 1)
            b = TROUVEAB(CX1, CY1, CX2, CY2, 2)
            Y = CX3 * a + b
            X = CX3
            c = 4
        End If
        If c = 0 Then
            a = TROUVEAB(CX1, CY1, CX2, CY2, 1)
            b = TROUVEAB(CX1, CY1, CX2, CY2, 2)
            am = TROUVEAB(CX3, CY3, CX4, CY4, 1)
            bm = TROUVEAB(CX3, CY3, CX4, CY4, 2)
            Y = TROUVECOORXYINTER(a, b, am, bm, 1)
            X = TROUVECOORXYINTER(a, b, am, bm, 2)
        End If
        Centerinter.X = X
        Centerinter.Y = Y
    End Function
    ''' <summary>
    ''' Subtracts one full turn at most once: inputs in (2π, 4π] come back in (0, 2π], and smaller
    ''' inputs pass unchanged. It reads the global radians, which is 0 before agl2L first runs.
    ''' </summary>
    Public Function NoAn(ByVal anglecourant As Single) As Single
        If anglecourant > (360 * radians) Then NoAn = anglecourant - (360 * radians) Else NoAn = anglecourant
    End Function
    ''' <summary>
    ''' Returns whichever of A1 and A2 is closer to anglecourant along the shorter arc. A -9 from
    ''' distancerayon counts as missing, and the other value is returned. Ties return A1. Example in
    ''' degrees: current 350°, A1 = 10° and A2 = 300° give gaps of 340° (becoming 20°) and 50°, so
    ''' A1 is returned.
    ''' </summary>
    Public Function anglecompris(ByVal anglecourant As Single, ByVal A1 As Single, ByVal A2 As Single) As Single
        If A1 = -9 Then anglecompris = A2 : Exit Function
        If A2 = -9 Then anglecompris = A1 : Exit Function
        Dim ga As Single = anglecourant - A1
        If ga < 0 Then ga = ga * -1
        ' A gap above half a turn is measured the other way round the circle.
        If ga > (180 * radians) Then ga = (360 * radians - ga)
        Dim ga1 As Single = anglecourant - A2
        If ga1 < 0 Then ga1 = ga1 * -1
        If ga1 > (180 * radians) Then ga1 = (360 * radians - ga1)

        If ga1 < ga Then
            anglecompris = A2
            Exit Function
        End If
        anglecompris = A1
    End Function
    ''' <summary>
    ''' Builds a digit string: '1' if A1 is above anglecourant, else '2'; then '3' or '4' by the
    ''' same test on A2; then l and k in decimal. Example: anglecourant 1, A1 2, A2 0.5, l 3 and k
    ''' 12 give "14312". l and k can each add more than one digit, so the length varies.
    ''' </summary>
    Public Function codeangle(ByVal anglecourant As Single, ByVal A1 As Single, ByVal A2 As Single, ByVal l As Int16, ByVal k As Int16) As String
        Dim coul As String
        coul = CStr(l)
        If A1 > anglecourant Then codeangle = "1" Else codeangle = "2"
        If A2 > anglecourant Then codeangle += "3" Else codeangle += "4"
        codeangle += coul
        coul = CStr(k)
        codeangle += coul
    End Function

    ''' <summary>
    ''' Returns in Prota a copy of segment (X1,y1)–(x2,y2) moved so that its line passes through
    ''' (X3,y3). Each endpoint's offset from the perpendicular foot of (X3,y3) is applied again
    ''' starting at (X3,y3), which translates the segment by (point − foot). Example: segment
    ''' (1,1)–(3,3) with point (1,3) has foot (2,2) and gives (0,2)–(2,4). The arguments are ByRef
    ''' but are not changed.
    ''' </summary>
    Public Function parral_ligne(ByRef X1 As Single,
                                         ByRef y1 As Single,
                                         ByRef x2 As Single,
                                         ByRef y2 As Single,
                                         ByRef X3 As Single,
                                         ByRef y3 As Single,
                                         ByRef Prota As CadLine)
        Dim angle1 As Double
        Dim angle2 As Double
        Dim D1 As CadLine
        ' The foot is computed from coordinates rounded to 3 decimals, while the distances and
        ' angles below use the unrounded endpoints.
        D1.p1.X = Math.Round(X1, 3)
        D1.p1.Y = Math.Round(y1, 3)
        D1.p2.X = Math.Round(x2, 3)
        D1.p2.Y = Math.Round(y2, 3)
        Dim P1 As CadPoint
        P1.X = Math.Round(X3, 3)
        P1.Y = Math.Round(y3, 3)
        Dim Pperpen As CadPoint
        droiteperpenpoint(D1, P1, Pperpen)
        Dim distance1 As Double
        distance1 = Distancepyta(Pperpen.X, Pperpen.Y, X1, y1)
        ' An endpoint that equals the foot has distance 0, so it lands on (X3,y3) whatever angle
        ' comes back.
        angle1 = distancerayon(X1, y1, Pperpen.X, Pperpen.Y, 0)
        Prota.p1.X = X3 + distance1 * Math.Cos(angle1)
        Prota.p1.Y = y3 + distance1 * Math.Sin(angle1)
        distance1 = Distancepyta(Pperpen.X, Pperpen.Y, x2, y2)
        angle2 = distancerayon(x2, y2, Pperpen.X, Pperpen.Y, 0)
        Prota.p2.X = X3 + distance1 * Math.Cos(angle2)
        Prota.p2.Y = y3 + distance1 * Math.Sin(angle2)
    End Function

    ''' <summary>
    ''' Returns 1 when the two lines are parallel and 0 otherwise. All eight ByRef arguments are
    ''' rounded to 3 decimals in place, so the caller's variables change. Vertical and horizontal
    ''' pairs are decided by exact equality after rounding. Other lines compare TROUVEAB slopes
    ''' rounded to 2 decimals, so slopes that round alike count as parallel.
    ''' </summary>
    Public Function droitesparralèle(ByRef cX1 As Single,
                                              ByRef cy1 As Single,
                                              ByRef CX2 As Single,
                                              ByRef CY2 As Single,
                                              ByRef CX3 As Single,
                                              ByRef CY3 As Single,
                                              ByRef CX4 As Single,
                                              ByRef CY4 As Single) As Int16
        Dim A As Double
        Dim A1 As Double
        Dim d As Double
        Dim d1 As Double
        Dim cegal As Int16 = 0
        cX1 = Math.Round(cX1, 3)
        CX2 = Math.Round(CX2, 3)
        cy1 = Math.Round(cy1, 3)
        CY2 = Math.Round(CY2, 3)
        CX3 = Math.Round(CX3, 3)
        CX4 = Math.Round(CX4, 3)
        CY3 = Math.Round(CY3, 3)
        CY4 = Math.Round(CY4, 3)
        If cX1 = CX2 AndAlso CY3 = CY4 Then droitesparralèle = 0 : Exit Function
        If CX3 = CX4 AndAlso cy1 = CY2 Then droitesparralèle = 0 : Exit Function

        If cX1 = CX2 AndAlso CX3 = CX4 Then droitesparralèle = 1 : Exit Function
        If cy1 = CY2 AndAlso CY3 = CY4 Then droitesparralèle = 1 : Exit Function
        If cegal = 0 Then
            ' The parentheses around CY2 and CY4 pass copies, so TROUVEAB's 0.001 substitution
            ' does not reach these variables.
            A = TROUVEAB(cX1, cy1, CX2, (CY2), 1)
            d = TROUVEAB(cX1, cy1, CX2, (CY2), 2)
            A1 = TROUVEAB(CX3, CY3, CX4, (CY4), 1)
            d1 = TROUVEAB(CX3, CY3, CX4, (CY4), 2)
            If Math.Round(A, 2) = Math.Round(A1, 2) Then droitesparralèle = 1 : Exit Function
            droitesparralèle = 0
        Else
            droitesparralèle = 0
        End If
    End Function

    ''' <summary>
    ''' Angle in radians, in [0, π), between sides l1 and l3 of a triangle, opposite side l2. The
    ''' law of cosines gives the cosine; b = l1·cos and d = l1·sin are the legs; Atan(d/b) is moved
    ''' past π/2 when b is negative, using the global radians. Example: l1 3, l2 4, l3 5 give cos
    ''' 0.6, b 1.8, d 2.4, so Atan(4/3) ≈ 53.13°. Lengths that cannot form a triangle make c
    ''' negative and the result NaN.
    ''' </summary>
    Public Function cercle2angle(ByVal l1 As Single,
                                  ByVal l2 As Single,
                                  ByVal l3 As Single) As Single
        Dim angleobtu As Double
        Dim a As Double
        Dim b As Double
        Dim c As Double
        Dim d As Double
        a = (l1 * l1 + l3 * l3 - l2 * l2) / (2 * l1 * l3)
        b = a * l1
        c = (l1 * l1 - b * b)
        d = Math.Sqrt(c)
        angleobtu = Math.Atan(d / b)
        If angleobtu < 0 Then angleobtu = 180 * radians + angleobtu
        cercle2angle = angleobtu
    End Function
    ''' <summary>
    ''' Writes to Pmiror the reflection of p1 across the line D1. The vector from p1 to its
    ''' perpendicular foot is applied again from the foot, giving 2·foot − p1. Example: line
    ''' (1,1)–(3,3) and p1 (1,3) have foot (2,2), so the mirror point is (3,1). A point on the line
    ''' maps to itself.
    ''' </summary>
    Public Function mirrorpoint(ByVal D1 As CadLine,
                                       ByVal p1 As CadPoint,
                                       ByRef Pmiror As CadPoint)
        On Error Resume Next
        Dim Pperpen As CadPoint

        Dim nxh As Double
        Dim nyv As Double
        Dim angletrigo As Double
        Dim distance As Single
        droiteperpenpoint(D1, p1, Pperpen)
        nxh = Pperpen.X - p1.X
        nyv = Pperpen.Y - p1.Y
        angletrigo = agl2L(nxh, nyv)
        nxh *= nxh
        nyv *= nyv
        distance = Math.Sqrt(nxh + nyv)
        Pmiror.X = Pperpen.X + distance * Math.Cos(angletrigo)
        Pmiror.Y = Pperpen.Y + distance * Math.Sin(angletrigo)
    End Function

    ''' <summary>
    ''' Rotates p2 about pcentre by angle radians, counter-clockwise in standard math axes, and
    ''' writes the result to Prota. agl2L gives p2's direction from the centre, angle is added, and
    ''' the radius is kept. Example: centre (0,0), p2 (1,0) and angle π/2 give about (0,1).
    ''' </summary>
    Public Function rotationpoint(ByVal pcentre As CadPoint,
                                              ByVal p2 As CadPoint,
                                              ByVal angle As Single,
                                              ByRef Prota As CadPoint)
        Dim angletrigo As Single
        Dim nxh As Single
        Dim nyv As Single
        Dim distance As Single
        nxh = p2.X - pcentre.X
        nyv = p2.Y - pcentre.Y
        angletrigo = agl2L(nxh, nyv)
        angletrigo += angle
        nxh *= nxh
        nyv *= nyv
        distance = Math.Sqrt(nxh + nyv)
        Prota.X = pcentre.X + distance * Math.Cos(angletrigo)
        Prota.Y = pcentre.Y + distance * Math.Sin(angletrigo)
    End Function
    ''' <summary>
    ''' PointF overload that takes whole degrees. The angle is negated, so it turns the opposite way
    ''' from rotationpointInverse for the same value. The agl2L call just before sets radians, so it
    ''' is ready when used here.
    ''' </summary>
    Public Function rotationpoint(ByVal pcentre As System.Drawing.PointF,
                               ByVal p2 As System.Drawing.PointF,
                               ByVal angle As Integer) As System.Drawing.PointF
        Dim angletrigo As Single
        Dim nxh As Single
        Dim nyv As Single
        Dim distance As Single
        nxh = p2.X - pcentre.X
        nyv = p2.Y - pcentre.Y
        angletrigo = agl2L(nxh, nyv)
        angletrigo += ((angle * -1) * radians)
        nxh *= nxh
        nyv *= nyv
        distance = Math.Sqrt(nxh + nyv)
        Dim Prota As New System.Drawing.PointF
        Prota.X = pcentre.X + distance * Math.Cos(angletrigo)
        Prota.Y = pcentre.Y + distance * Math.Sin(angletrigo)
        Return Prota
    End Function
    ''' <summary>
    ''' Same as the PointF rotationpoint but adds the angle without negating it. Example: centre
    ''' (0,0), p2 (1,0) and angle 90 give about (0,1), where rotationpoint gives about (0,−1).
    ''' </summary>
    Public Function rotationpointInverse(ByVal pcentre As System.Drawing.PointF,
                                         ByVal p2 As System.Drawing.PointF,
                                         ByVal angle As Integer) As System.Drawing.PointF
        Dim angletrigo As Single
        Dim nxh As Single
        Dim nyv As Single
        Dim distance As Single
        nxh = p2.X - pcentre.X
        nyv = p2.Y - pcentre.Y
        angletrigo = agl2L(nxh, nyv)
        angletrigo += (angle * radians)
        nxh *= nxh
        nyv *= nyv
        distance = Math.Sqrt(nxh + nyv)
        Dim Prota As New System.Drawing.PointF
        Prota.X = pcentre.X + distance * Math.Cos(angletrigo)
        Prota.Y = pcentre.Y + distance * Math.Sin(angletrigo)
        Return Prota
    End Function
    ''' <summary>
    ''' Signed angle at (x1,y1) between the directions to (x2,y2) and to (x3,y3). It is the
    ''' difference of the agl2L directions from (x3,y3) and from (x2,y2) toward (x1,y1), each with 0
    ''' replaced by 2π. The result is not normalised, so it can be negative. Example: (0,0), (1,0),
    ''' (0,1) give directions π and 3π/2, so the result is π/2.
    ''' </summary>
    Public Function renvoieangle3point(ByVal x1 As Single,
                                       ByVal y1 As Single,
                                       ByVal x2 As Single,
                                       ByVal y2 As Single,
                                       ByVal x3 As Single,
                                       ByVal y3 As Single) As Single
        Dim lx As Single
        Dim ly As Single
        Dim ang1 As Single
        lx = x1 - x2
        ly = y1 - y2
        ang1 = agl2L(lx, ly)
        If ang1 = 0 Then ang1 = (360 * radians)

        lx = x1 - x3
        ly = y1 - y3
        renvoieangle3point = agl2L(lx, ly)
        If renvoieangle3point = 0 Then renvoieangle3point = (360 * radians)
        renvoieangle3point -= ang1
    End Function
    ''' <summary>
    ''' Centre of the circle through three points. The perpendicular bisectors of chords 1–3 and 2–3
    ''' are built as 200-unit segments from each chord's midpoint, turned 90° from the chord, and
    ''' intersectionrenvoie finds where they cross. Example: (1,1), (5,1), (3,3) give bisectors y =
    ''' −x + 4 and y = x − 2, which meet at about (3,1). Collinear points give parallel bisectors
    ''' and no finite centre.
    ''' </summary>
    Public Function centretroispoints(ByVal X1 As Single,
                                  ByVal Y1 As Single,
                                  ByVal X2 As Single,
                                  ByVal Y2 As Single,
                                  ByVal X3 As Single,
                                  ByVal Y3 As Single) As CadPoint

        Dim ptmed1 As CadPoint
        Dim ptmed2 As CadPoint
        Dim ptmed3 As CadPoint
        Dim D As CadLine
        Dim D1 As CadLine
        ptmed1.X = (X1 + X2) / 2
        ptmed1.Y = (Y1 + Y2) / 2
        ptmed2.X = (X1 + X3) / 2
        ptmed2.Y = (Y1 + Y3) / 2
        ptmed3.X = (X2 + X3) / 2
        ptmed3.Y = (Y2 + Y3) / 2
        Dim l As Single
        Dim angle As Single
        Dim x As Single
        Dim y As Single
        l = 200

        ' The direction from the midpoint toward point 1 runs along the chord, and adding 90° in
        ' degrees gives the bisector. distancerayon's agl2L call has just set the degrées and
        ' radians globals used here.
        angle = distancerayon(X1, Y1, ptmed2.X, ptmed2.Y, 0)
        angle = angle * degrées + 90
        angle *= radians
        x = ptmed2.X + l * Math.Cos(angle)
        y = ptmed2.Y + l * Math.Sin(angle)
        D.p1.X = ptmed2.X
        D.p1.Y = ptmed2.Y
        D.p2.X = x
        D.p2.Y = y
        l = -200
        angle = distancerayon(X1, Y1, ptmed2.X, ptmed2.Y, 0)
        angle = angle * degrées + 90
        angle *= radians
        x = ptmed2.X + l * Math.Cos(angle)
        y = ptmed2.Y + l * Math.Sin(angle)

        l = 200
        angle = distancerayon(X2, Y2, ptmed3.X, ptmed3.Y, 0)
        angle = angle * degrées + 90
        angle *= radians
        x = ptmed3.X + l * Math.Cos(angle)
        y = ptmed3.Y + l * Math.Sin(angle)
        l = -200
        angle = distancerayon(X2, Y2, ptmed3.X, ptmed3.Y, 0)
        angle = angle * degrées + 90
        angle *= radians
        x = ptmed3.X + l * Math.Cos(angle)
        y = ptmed3.Y + l * Math.Sin(angle)
        ' D1 takes its far end from the −200 step just above, so it points the other way from D
        ' but lies on the same bisector.
        D1.p1.X = ptmed3.X
        D1.p1.Y = ptmed3.Y
        D1.p2.X = x
        D1.p2.Y = y
        Dim pinter As CadPoint
        intersectionrenvoie(D.p1.X, D.p1.Y, D.p2.X, D.p2.Y, D1.p1.X, D1.p1.Y, D1.p2.X, D1.p2.Y, pinter)

        l = Distancepyta(pinter.X, pinter.Y, X2, Y2)
        centretroispoints = pinter
    End Function
    ''' <summary>
    ''' Radius of the circle through three points. It repeats the bisector construction of
    ''' centretroispoints and returns the distance from the centre to point 2. Example: (1,1),
    ''' (5,1), (3,3) give centre (3,1) and radius 2.
    ''' </summary>
    Public Function rayontroispoints(ByVal X1 As Single,
                                 ByVal Y1 As Single,
                                 ByVal X2 As Single,
                                 ByVal Y2 As Single,
                                 ByVal X3 As Single,
                                 ByVal Y3 As Single) As Single

        Dim ptmed1 As CadPoint
        Dim ptmed2 As CadPoint
        Dim ptmed3 As CadPoint
        Dim D As CadLine
        Dim D1 As CadLine
        ptmed1.X = (X1 + X2) / 2
        ptmed1.Y = (Y1 + Y2) / 2
        ptmed2.X = (X1 + X3) / 2
        ptmed2.Y = (Y1 + Y3) / 2
        ptmed3.X = (X2 + X3) / 2
        ptmed3.Y = (Y2 + Y3) / 2
        Dim l As Single
        Dim angle As Single
        Dim x As Single
        Dim y As Single
        l = 200

        angle = distancerayon(X1, Y1, ptmed2.X, ptmed2.Y, 0)
        angle = angle * degrées + 90
        angle *= radians
        x = ptmed2.X + l * Math.Cos(angle)
        y = ptmed2.Y + l * Math.Sin(angle)
        D.p1.X = ptmed2.X
        D.p1.Y = ptmed2.Y
        D.p2.X = x
        D.p2.Y = y
        l = -200
        angle = distancerayon(X1, Y1, ptmed2.X, ptmed2.Y, 0)
        angle = angle * degrées + 90
        angle *= radians
        x = ptmed2.X + l * Math.Cos(angle)
        y = ptmed2.Y + l * Math.Sin(angle)

        l = 200
        angle = distancerayon(X2, Y2, ptmed3.X, ptmed3.Y, 0)
        angle = angle * degrées + 90
        angle *= radians
        x = ptmed3.X + l * Math.Cos(angle)
        y = ptmed3.Y + l * Math.Sin(angle)
        l = -200
        angle = distancerayon(X2, Y2, ptmed3.X, ptmed3.Y, 0)
        angle = angle * degrées + 90
        angle *= radians
        x = ptmed3.X + l * Math.Cos(angle)
        y = ptmed3.Y + l * Math.Sin(angle)
        D1.p1.X = ptmed3.X
        D1.p1.Y = ptmed3.Y
        D1.p2.X = x
        D1.p2.Y = y
        Dim pinter As CadPoint
        intersectionrenvoie(D.p1.X, D.p1.Y, D.p2.X, D.p2.Y, D1.p1.X, D1.p1.Y, D1.p2.X, D1.p2.Y, pinter)

        l = Distancepyta(pinter.X, pinter.Y, X2, Y2)
        rayontroispoints = l
    End Function
    ''' <summary>
    ''' Midpoint of a parallel to the line (X1,Y1)–(X2,Y2) placed near (X3,Y3). The foot of (X3,Y3)
    ''' on the line is found, the offset is truncated to whole units and its direction snapped down
    ''' to a multiple of 5°, and parral_ligne moves the segment through the snapped point. Example:
    ''' line (1,1)–(3,3) with point (1,3) has foot (2,2), so the offset √2 becomes 1, at a direction
    ''' near 135°.
    ''' </summary>
    Public Function renvoiepointparrallele(ByVal X1 As Single,
                               ByVal Y1 As Single,
                               ByVal X2 As Single,
                               ByVal Y2 As Single,
                               ByVal X3 As Single,
                               ByVal Y3 As Single) As CadPoint
        '   Renvoie les modif de la parrallele normale à un horizontale ou verticale
        Dim d1 As Single
        Dim angle As Single
        Dim nx As Single
        Dim ny As Single
        Dim Centerp As CadPoint
        Dim p1 As CadPoint

        Prenvoie(X1, Y1, X2, Y2, X3, Y3, p1)
        Centerp.X = p1.X
        Centerp.Y = p1.Y
        ' The distance is rounded to 2 decimals, then Fix drops the fraction, so 1.414 becomes 1.
        d1 = Fix(Math.Round(Distancepyta(Centerp.X, Centerp.Y, X3, Y3), 2))
        angle = distancerayon(X3, Y3, p1.X, p1.Y, 0)
        angle *= degrées
        ' Fix truncates, and these angles are positive, so 137° becomes 135°.
        angle = Fix(angle / 5)
        angle *= 5
        angle *= radians
        nx = Centerp.X + d1 * Math.Cos(angle)
        ny = Centerp.Y + d1 * Math.Sin(angle)
        Dim texteinfo As String
        texteinfo = CStr(d1)
        texteinfo = "écart : " + texteinfo
        Dim Prota As CadLine
        parral_ligne(X1, Y1, X2, Y2, nx, ny, Prota)
        renvoiepointparrallele.X = (Prota.p1.X + Prota.p2.X) / 2
        renvoiepointparrallele.Y = (Prota.p1.Y + Prota.p2.Y) / 2
    End Function
    ''' <summary>
    ''' Runs the same snapping as renvoiepointparrallele but returns only the label "écart : "
    ''' followed by the whole-unit offset, for example "écart : 1" for the example there.
    ''' </summary>
    Public Function renvoielongueurpointparrallele(ByVal X1 As Single,
                           ByVal Y1 As Single,
                           ByVal X2 As Single,
                           ByVal Y2 As Single,
                           ByVal X3 As Single,
                           ByVal Y3 As Single) As String
        '   Renvoie les modif de la parrallele normale à un horizontale ou verticale
        Dim d1 As Single
        Dim angle As Single
        Dim nx As Single
        Dim ny As Single
        Dim Centerp As CadPoint
        Dim p1 As CadPoint

        Prenvoie(X1, Y1, X2, Y2, X3, Y3, p1)
        Centerp.X = p1.X
        Centerp.Y = p1.Y
        d1 = Fix(Math.Round(Distancepyta(Centerp.X, Centerp.Y, X3, Y3), 2))
        angle = distancerayon(X3, Y3, p1.X, p1.Y, 0)
        angle *= degrées
        angle = Fix(angle / 5)
        angle *= 5
        angle *= radians
        nx = Centerp.X + d1 * Math.Cos(angle)
        ny = Centerp.Y + d1 * Math.Sin(angle)
        Dim texteinfo As String
        texteinfo = CStr(d1)
        texteinfo = "écart : " + texteinfo
        Dim Prota As CadLine
        parral_ligne(X1, Y1, X2, Y2, nx, ny, Prota)
        renvoielongueurpointparrallele = texteinfo
    End Function
    ''' <summary>
    ''' Builds a four-character code from the chord (X1,Y1)–(X2,Y2), radius rayon and side point
    ''' (X3,Y3). The first character is '1' if rayon reaches half the chord, else '2', and the last
    ''' repeats that test as '8' or '7'. The middle two compare the direction from the foot toward
    ''' (X3,Y3) with the directions from the midpoint toward end 1 ('3' if smaller, else '4') and
    ''' toward end 2 ('5' or '6'). Example: (1,1), (5,1), (3,3) with rayon 3 give half chord 2 and
    ''' directions 90°, 180° and 360°, so the code is "1358".
    ''' </summary>
    Public Function renvoiecodeavec2pet1rayon(ByVal X1 As Single,
                                         ByVal Y1 As Single,
                                         ByVal X2 As Single,
                                         ByVal Y2 As Single,
                                         ByVal X3 As Single,
                                         ByVal Y3 As Single,
                                        ByVal rayon As Single,
                                        ByVal raybesoin As Single) As String
        On Error Resume Next
        Dim distanced As Single
        distanced = Distancepyta(X1, Y1, X2, Y2)
        distanced /= 2
        Dim Pmil As CadPoint
        Pmil.X = (X1 + X2) / 2
        Pmil.Y = (Y1 + Y2) / 2
        Dim distancer As Single
        ' The distance to the midpoint is half the chord, the same value as distanced.
        distancer = Distancepyta(X1, Y1, Pmil.X, Pmil.Y)
        If rayon >= distancer Then renvoiecodeavec2pet1rayon = "1" Else renvoiecodeavec2pet1rayon = "2"

        Dim ppar As CadPoint
        Prenvoie(X1, Y1, X2, Y2, X3, Y3, ppar)
        Dim [anD] As Single
        [anD] = distancerayon(X3, Y3, ppar.X, ppar.Y, 0)

        Dim anD1 As Single
        anD1 = distancerayon(X1, Y1, Pmil.X, Pmil.Y, 0)

        Dim anD2 As Single
        anD2 = distancerayon(X2, Y2, Pmil.X, Pmil.Y, 0)

        Dim AngleD As Single
        AngleD = [anD] - anD1
        Dim AngleD2 As Single
        AngleD2 = [anD] - anD2

        ' Multiplying by degrées only rescales, so the test is on the sign of the difference.
        If AngleD * degrées < 0 Then renvoiecodeavec2pet1rayon += "3" Else renvoiecodeavec2pet1rayon += "4"

        If AngleD2 * degrées < 0 Then renvoiecodeavec2pet1rayon += "5" Else renvoiecodeavec2pet1rayon += "6"

        If rayon < distancer Then renvoiecodeavec2pet1rayon += "7" Else renvoiecodeavec2pet1rayon += "8"


    End Function
    ''' <summary>
    ''' Point on a circle through (X1,Y1) and (X2,Y2), returned along the direction from the foot of
    ''' (X3,Y3) toward (X3,Y3). When rayon reaches half the chord, the centre lies √(rayon² − half²)
    ''' from the midpoint, and the point is rayon beyond the centre: the circle's point farthest
    ''' from the chord on that side. Example: (1,1), (5,1), (3,3) with rayon 2.5 give √(6.25 − 4) =
    ''' 1.5 at 90°, so the result is (3, 5).
    ''' </summary>
    Public Function renvoiepointavec2pet1rayon(ByVal X1 As Single,
                                              ByVal Y1 As Single,
                                              ByVal X2 As Single,
                                              ByVal Y2 As Single,
                                              ByVal X3 As Single,
                                              ByVal Y3 As Single,
                                             ByVal rayon As Single,
                                             ByVal raybesoin As Single) As CadPoint
        On Error Resume Next
        Dim distanced As Single
        distanced = Distancepyta(X1, Y1, X2, Y2)
        distanced /= 2
        Dim Pmil As CadPoint
        Pmil.X = (X1 + X2) / 2
        Pmil.Y = (Y1 + Y2) / 2
        Dim distancer As Single
        Dim distancedp As Single
        Dim ang As Single
        Dim ppar As CadPoint
        distancer = Distancepyta(X1, Y1, Pmil.X, Pmil.Y)
        If rayon >= distancer Then
            distancedp = rayon * rayon - distanced * distanced
            distancedp = Math.Sqrt(distancedp)
            Prenvoie(X1, Y1, X2, Y2, X3, Y3, ppar)
            ang = distancerayon(X3, Y3, ppar.X, ppar.Y, 0)
            renvoiepointavec2pet1rayon.X = Pmil.X + (rayon + distancedp) * Math.Cos(ang)
            renvoiepointavec2pet1rayon.Y = Pmil.Y + (rayon + distancedp) * Math.Sin(ang)

        End If
        ' When rayon is too short, raybesoin is used instead and the point goes to the side away
        ' from (X3,Y3). If raybesoin is also below half the chord, Sqrt gives NaN, the offset is
        ' reset to 0, and the point ends up raybesoin from the midpoint.
        If rayon < distancer Then
            distancedp = raybesoin * raybesoin - distanced * distanced
            distancedp = Math.Sqrt(distancedp)
            If distanced > raybesoin Then distancedp = 0
            Prenvoie(X1, Y1, X2, Y2, X3, Y3, ppar)
            ang = distancerayon(X3, Y3, ppar.X, ppar.Y, 0)

            Dim Dis As Single
            Dis = ((raybesoin + distancedp)) * -1

            renvoiepointavec2pet1rayon.X = Pmil.X + (Dis) * Math.Cos(ang)
            renvoiepointavec2pet1rayon.Y = Pmil.Y + (Dis) * Math.Sin(ang)

        End If


    End Function
    ''' <summary>
    ''' Returns rayon when it reaches half the chord and raybesoin otherwise. It uses the same
    ''' comparison as renvoiepointavec2pet1rayon, so both functions pick the same case.
    ''' </summary>
    Public Function renvoierayonavec2pet1rayon(ByVal X1 As Single,
                                             ByVal Y1 As Single,
                                             ByVal X2 As Single,
                                             ByVal Y2 As Single,
                                             ByVal X3 As Single,
                                             ByVal Y3 As Single,
                                            ByVal rayon As Single,
                                            ByVal raybesoin As Single) As Single
        Dim distanced As Single
        distanced = Distancepyta(X1, Y1, X2, Y2)
        distanced /= 2
        Dim Pmil As CadPoint
        Pmil.X = (X1 + X2) / 2
        Pmil.Y = (Y1 + Y2) / 2
        Dim distancer As Single
        distancer = Distancepyta(X1, Y1, Pmil.X, Pmil.Y)
        If rayon >= distancer Then
            renvoierayonavec2pet1rayon = rayon

        End If
        If rayon < distancer Then

            renvoierayonavec2pet1rayon = raybesoin


        End If


    End Function
    ''' <summary>
    ''' Writes to po the foot of the perpendicular from (x3,y3) onto the line through
    ''' (x1,y1)–(x2,y2); it uses the same construction as droiteperpenpoint but takes plain
    ''' coordinates. Vertical and horizontal lines are solved directly, and when both tests pass the
    ''' horizontal result overwrites the vertical one. Otherwise the perpendicular's slope and
    ''' intercept from droiteperpen are intersected with the line's own from TROUVEAB.
    ''' </summary>
    Private Sub Prenvoie(ByVal x1 As Single,
                            ByVal y1 As Single,
                            ByVal x2 As Single,
                            ByVal y2 As Single,
                            ByVal x3 As Single,
                            ByVal y3 As Single,
                            ByRef po As CadPoint)
        Dim Cangle1 As Single
        Dim Cangle2 As Single
        Dim c As Single
        Dim d As Single
        Dim Cpente As Single
        Dim Corigine As Single
        Dim cegal As Int16
        If x1 = x2 Then 'point de l'axe YY
            c = x1
            d = y3
            cegal = 1
        End If
        If y1 = y2 Then 'point  de XX
            c = x3
            d = y2
            cegal = 1
        End If
        Dim x As Single
        Dim y As Single
        Dim xM As Single
        Dim yM As Single
        Dim droiteparrallell As CadLine
        If cegal = 0 Then
            Dim p1 As CadPoint
            p1.X = x3
            p1.Y = y3
            droiteparrallell.p1.X = x1
            droiteparrallell.p1.Y = y1
            droiteparrallell.p2.X = x2
            droiteparrallell.p2.Y = y2
            Cangle1 = droiteperpen(droiteparrallell, p1, 1)
            Cangle2 = droiteperpen(droiteparrallell, p1, 2)
            x = droiteparrallell.p1.X
            y = droiteparrallell.p1.Y
            xM = droiteparrallell.p2.X
            yM = droiteparrallell.p2.Y
            Cpente = TROUVEAB(x, y, xM, yM, 1)
            Corigine = TROUVEAB(x, y, xM, yM, 2)
            c = TROUVECOORXYINTER(Cangle1, Cangle2, Cpente, Corigine, 2)
            d = TROUVECOORXYINTER(Cangle1, Cangle2, Cpente, Corigine, 1)

        End If
        po.X = c
        po.Y = d
    End Sub
End Module
