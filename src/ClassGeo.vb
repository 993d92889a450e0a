' Models 2D drawing elements and the collection that holds them. An element is a line segment (two
' end points), a full circle or an arc (centre, RAYON, start angle AngelDep and sweep AngelEcart).
' CEntity computes arc end points, hit tests a point against lines and arcs, reports bounds,
' paints itself on a Graphics with an origin, zoom and flipped Y, and formats R or I/J words for
' an arc. CEntitys keeps CEntity objects in an ArrayList, drops duplicates on add, paints them
' all, merges their bounds and runs the hit tests over every element. A successful hit test writes
' Touche and TouchePointf on the element it hit, and IsToucheProfilPrecis also records that
' element's ID in LastIntTouche.
Imports LANROVEL.Modulefonction1
Imports LANROVEL.ModuleStructures
Imports System.math
Public Class CEntity
    ''' <summary>
    ''' Compared against ModuleStructures.TypeGeo.Droite, Cercle and Arc. Any other value paints
    ''' nothing and leaves the bound functions at their 10000 / -10000 start values.
    ''' </summary>
    Private _TypeGeo As Integer
    ''' <summary>
    ''' For a Droite this is the first end point; for a circle or an arc it is the centre.
    ''' </summary>
    Private _X As Single
    Private _Y As Single
    ''' <summary>
    ''' Second end point, used only for a Droite; circle and arc code never reads it.
    ''' </summary>
    Private _X1 As Single
    Private _Y1 As Single

    Private _RAYON As Single
    Private _ID As String

    Private _isSelect As Boolean
    ''' <summary>
    ''' Degrees in the GDI+ DrawArc sense: start and sweep are measured clockwise on screen. They
    ''' are stored as Double but exposed as Single by the properties.
    ''' </summary>
    Private _AngelDep As Double
    Private _AngelEcart As Double
    ''' <summary>
    ''' Written only by the hit tests, and only when they succeed; no method in this class sets them
    ''' back to False.
    ''' </summary>
    Private _Touche As Boolean
    Private _TouchePointf As Drawing.PointF
    Private _data As String

    Sub New(ByVal IdType As Integer)
        _TypeGeo = IdType

    End Sub

    Property TypeGeo() As Integer
        Get
            Return _TypeGeo
        End Get
        Set(ByVal Value As Integer)
            _TypeGeo = Value
        End Set
    End Property

    Property ID() As String
        Get
            ' The key is rebuilt on every read from the raw unrounded coordinates, radius and
            ' type, joined by spaces. A value passed to the setter goes into _ID but is not what
            ' this getter returns, so two elements with the same geometry share an ID.
            Return _X & " " & _Y & " " & _X1 & " " & _Y1 & " " & _RAYON & " " & _TypeGeo
        End Get
        Set(ByVal Value As String)
            _ID = Value
        End Set
    End Property

    Property X() As Single
        Get
            ' Only reads are rounded to 2 decimals; the raw value is kept. Anything that copies
            ' through these getters, such as Clone or Add's duplicate test, works on the rounded
            ' value.
            Return Math.Round(_X, 2)
        End Get
        Set(ByVal Value As Single)
            _X = Value
        End Set
    End Property

    Property Y() As Single
        Get
            Return Math.Round(_Y, 2)
        End Get
        Set(ByVal Value As Single)
            _Y = Value
        End Set
    End Property

    Property X1() As Single
        Get
            Return Math.Round(_X1, 2)

        End Get
        Set(ByVal Value As Single)
            _X1 = Value
        End Set
    End Property

    Property Y1() As Single
        Get
            Return Math.Round(_Y1, 2)
        End Get
        Set(ByVal Value As Single)
            _Y1 = Value
        End Set
    End Property

    Property data() As String
        Get
            Return _data
        End Get
        Set(ByVal Value As String)
            _data = Value
        End Set
    End Property

    Property Touche() As Boolean
        Get
            Return _Touche
        End Get
        Set(ByVal Value As Boolean)
            _Touche = Value
        End Set
    End Property

    Property TouchePointf() As Drawing.PointF
        Get
            Return _TouchePointf
        End Get
        Set(ByVal Value As Drawing.PointF)
            _TouchePointf = Value
        End Set
    End Property

    ReadOnly Property P_CENTER() As Drawing.PointF
        Get
            Dim P As Drawing.PointF
            ' Midpoint of the two raw end points. For example, (0,0) and (10,4) give (5,2). It is
            ' meaningful only for a Droite.
            P.X = (_X + _X1) / 2
            P.Y = (_Y + _Y1) / 2
            Return P
        End Get

    End Property

    Property RAYON() As Single
        Get
            Return _RAYON
        End Get
        Set(ByVal Value As Single)
            _RAYON = Value

        End Set
    End Property

    Property AngelDep() As Single
        Get
            Return _AngelDep
        End Get
        Set(ByVal Value As Single)
            _AngelDep = Value
        End Set
    End Property

    Property AngelEcart() As Single
        Get
            Return _AngelEcart
        End Get
        Set(ByVal Value As Single)
            _AngelEcart = Value
        End Set
    End Property

    ReadOnly Property AngelFin() As Single
        Get
            ' Adds the two complements. Start 30 with sweep 60 gives 330 + 300 = 630, which is the
            ' same direction as -90.
            Dim T As Single = 360 - _AngelDep
            Dim TE As Single = 360 - _AngelEcart
            T = T + TE
            Return T
        End Get
    End Property

    Property Extrem1() As Drawing.PointF
        Get
            ' Paint flips Y, so a clockwise screen angle d is the angle -d in the Y-up model
            ' frame, hence 360 - d. For example, start 90, RAYON 10 and centre (0,0) give T = 270
            ' and the point (0,-10).
            Dim T As Double = 360 - _AngelDep
            Dim p As Drawing.PointF
            p.X = Math.Round((Math.Cos(T * radians) * Me.RAYON) + Me.X, 3)
            p.Y = Math.Round((Math.Sin(T * radians) * Me.RAYON) + Me.Y, 3)
            Return p
        End Get
        Set(ByVal Value As Drawing.PointF)
            Dim Val2 As Double = _AngelDep
            ' The angle of the new point around the centre (distancerayon scaled by degrées)
            ' becomes the new start. The sweep then changes by old minus new start, so start +
            ' sweep, and with it Extrem2, stays where it was.
            _AngelDep = 360 - distancerayon(Value.X, Value.Y, _X, _Y, 0) * degrées
            _AngelEcart = _AngelEcart + (Val2 - _AngelDep)
        End Set
    End Property


    Property Extrem2() As Drawing.PointF
        Get

            ' T = 720 - start - sweep, which is the model-frame direction of the sweep's end. For
            ' example, start 0 and sweep 90 give 630 ≡ 270, the point directly below the centre.
            Dim T As Single = 360 - _AngelDep
            Dim TE As Single = 360 - _AngelEcart
            T = T + TE
            Dim p As Drawing.PointF
            p.X = Math.Round((Math.Cos(T * radians) * Me.RAYON) + Me.X, 3)
            p.Y = Math.Round((Math.Sin(T * radians) * Me.RAYON) + Me.Y, 3)
            Return p
        End Get
        Set(ByVal Value As Drawing.PointF)
            ' Only the sweep is changed, so Extrem1 stays fixed. A negative angle is wrapped once
            ' by +360, but the sweep can still come out negative when the new angle is below the
            ' start.
            Dim Val2 As Single = 360 - distancerayon(Value.X, Value.Y, _X, _Y, 0) * degrées
            If Val2 < 0 Then Val2 = Val2 + 360
            _AngelEcart = Val2 - _AngelDep
        End Set
    End Property

    ReadOnly Property ExtremMilieu() As Drawing.PointF
        Get
            ' Same formula as Extrem2 with half the sweep, and not rounded. For example, start 0
            ' and sweep 90 give 675 ≡ 315, so the point is (cx + 0.707R, cy - 0.707R).
            Dim T As Double = 360 - _AngelDep
            Dim TE As Double = 360 - _AngelEcart / 2
            T = T + TE
            Dim p As Drawing.PointF
            p.X = Math.Cos(T * radians) * Me.RAYON + Me.X
            p.Y = Math.Sin(T * radians) * Me.RAYON + Me.Y
            Return p
        End Get
    End Property

    Function TrouvePointNonUtiliseArc(ByVal pts As Drawing.PointF) As Drawing.PointF
        Dim p2 As Drawing.PointF
        ' End points are matched at 1 decimal. The other end is returned; if pts matches neither
        ' end, the result is (0,0). If both ends match, the second test runs last and Extrem1 is
        ' returned.
        If Math.Round(Me.Extrem1.X, 1) = Math.Round(pts.X, 1) And Math.Round(Me.Extrem1.Y, 1) = Math.Round(pts.Y, 1) Then
            p2.X = Me.Extrem2.X
            p2.Y = Me.Extrem2.Y
        End If
        If Math.Round(Me.Extrem2.X, 1) = Math.Round(pts.X, 1) And Math.Round(Me.Extrem2.Y, 1) = Math.Round(pts.Y, 1) Then
            p2.X = Me.Extrem1.X
            p2.Y = Me.Extrem1.Y
        End If
        Return p2
    End Function
    Default ReadOnly Property ExtremByEcart(ByVal NB As Integer) As Drawing.PointF
        Get
            ' The sweep is split into 30 equal steps: (AngelEcart / 30) * NB. NB = 0 lands on
            ' Extrem1 and NB = 30 on Extrem2. With a sweep of 90 each step is 3 degrees.
            Dim T As Single = 360 - _AngelDep
            Dim Ecart As Single = 360 - _AngelEcart / 30 * NB
            T = T + Ecart
            Dim p As Drawing.PointF
            p.X = Math.Cos(T * radians) * Me.RAYON + Me.X
            p.Y = Math.Sin(T * radians) * Me.RAYON + Me.Y
            Return p
        End Get
    End Property

    Function MouseOnArc(ByVal M As Drawing.PointF, Optional ByVal snap As Integer = 2) As Boolean
        MouseOnArc = False
        Dim Y2 As Single, X2 As Single
        Dim DistRay As Single
        Dim Dis As Single
        ' The chord walk runs only when DistRay is below RAYON. A point just outside the circle
        ' can then match only through the midpoint fallback further down.
        DistRay = distancepyta(Me.X, Me.Y, M.X, M.Y)
        'si on est a proximite de la distance a utilise la precision
        If DistRay < Me.RAYON Then
            Dim ii As Integer
            ' The walk starts at the step-30 end, so the first chord runs from step 30 to step 29.
            Y2 = Me.Extrem2.Y
            X2 = Me.Extrem2.X
            Dim p As Drawing.PointF
            Dim a As Double
            Dim X, Y As Single
            ' The arc is walked as chords from the end point back to step 0. Each chord joins
            ' two neighbouring steps.
            For ii = 29 To 0 Step -1
                p = ExtremByEcart(ii)
                X = p.X
                Y = p.Y
                ' a is minus the chord's slope. For a point on the chord, Y2 - M.Y equals (M.X -
                ' X2) * a, and the test below compares these two values.
                a = (Y2 - Y) / (X - X2)
                ' A hit needs the floored product within snap of Y2 - M.Y and M.X strictly between
                ' the chord's X ends. For example, with snap 2, Y2 - M.Y = 5 and a product of 5.7:
                ' Int gives 5, and 3 < 5 < 7. A vertical chord can never pass because of the
                ' strict X range.
                If Int((M.X - X2) * a) < Y2 - M.Y + snap And Int((M.X - X2) * a) > Y2 - M.Y - snap And M.X < X And M.X > X2 Then
                    Me._Touche = True
                    Me._TouchePointf.X = M.X
                    Me._TouchePointf.Y = M.Y
                    Return True
                End If
                ' Mirror of the test above, for chords whose step point lies to the left of the
                ' previous one.
                If Int((M.X - X2) * a) < Y2 - M.Y + snap And Int((M.X - X2) * a) > Y2 - M.Y - snap And M.X > X And M.X < X2 Then
                    Me._Touche = True
                    Me._TouchePointf.X = M.X
                    Me._TouchePointf.Y = M.Y
                    Return True
                End If
                ' The current step becomes the fixed end of the next, shorter chord toward step 0.
                X2 = X
                Y2 = Y
            Next ii
        End If
        ' Fallback for any point within a fixed distance of 3 of the mid-sweep point, whatever
        ' snap is. If this also fails, the function returns False and Touche is left unchanged.
        Dim Pmil As Drawing.PointF = Me.ExtremMilieu
        Dis = ((M.X - Pmil.X) * (M.X - Pmil.X))
        Dis = Dis + ((Pmil.Y - M.Y) * (Pmil.Y - M.Y))
        Dis = Math.Sqrt(Dis)
        If Dis < 3 Then
            Me._Touche = True
            Me._TouchePointf.X = M.X
            Me._TouchePointf.Y = M.Y
            Return True

        End If

    End Function

    ''' <summary>
    ''' Only quarter arcs with a sweep of 90 and a start of 0, 90, 180 or 270 are recognised; every
    ''' other arc returns False.
    ''' </summary>
    Function MouseOnAngle(ByVal M As Drawing.PointF) As Boolean

        ' Dis is compared with the model-frame range the quarter covers. For start 0 and sweep 90,
        ' Extrem1 lies at 360 and Extrem2 at 270, hence 270..360. The bounds are exclusive, and
        ' the distance from the centre is never checked.
        Dim Dis As Single = distancerayon(M.X, M.Y, Me.X, Me.Y, 0) * degrées
        'dessus droit
        If Math.Round(Me._AngelDep) = 0 And Math.Round(Me._AngelEcart) = 90 Then
            If Dis > 270 And Dis < 360 Then
                Return True
            End If
        End If
        'dessus gauche
        If Math.Round(Me._AngelDep) = 180 And Math.Round(Me._AngelEcart) = 90 Then
            If Dis > 90 And Dis < 180 Then
                Return True
            End If
        End If
        'dessous gauche
        If Math.Round(Me._AngelDep) = 270 And Math.Round(Me._AngelEcart) = 90 Then
            If Dis > 0 And Dis < 90 Then
                Return True
            End If
        End If
        'dessous droit
        If Math.Round(Me._AngelDep) = 90 And Math.Round(Me._AngelEcart) = 90 Then
            If Dis > 180 And Dis < 270 Then
                Return True
            End If
        End If
        Return False
    End Function

    Function trouveG2G3(ByVal p As Drawing.PointF) As Integer
        ' End points must match exactly, not rounded. The sign of AngelEcart decides between 2 and
        ' 3, and the mapping is reversed for the other end. A point matching neither end returns
        ' the Integer default 0.
        If Me.Extrem1.X = p.X And Me.Extrem1.Y = p.Y Then
            If Me.AngelEcart > 0 Then
                Return 3
            Else
                Return 2
            End If
        End If
        If Me.Extrem2.X = p.X And Me.Extrem2.Y = p.Y Then
            If Me.AngelEcart > 0 Then
                Return 2
            Else
                Return 3
            End If
        End If
    End Function

    ReadOnly Property Angle1() As Single
        Get
            ' Angle1 and Angle2 pass the same two end points in opposite order. Unlike the Extrem
            ' setters, they do not scale by degrées.
            Return distancerayon(Me.X, Me.Y, Me.X1, Me.Y1, 0)
        End Get
    End Property

    ReadOnly Property Angle2() As Single
        Get
            Return distancerayon(Me.X1, Me.Y1, Me.X, Me.Y, 0)
        End Get
    End Property

    Function MouseOnLine(ByVal M As Drawing.PointF, Optional ByVal Precision As Integer = 2, Optional ByVal snap As Integer = 4) As Boolean
        MouseOnLine = False
        Dim A As Double, X1 As Single, Y1 As Single, X2 As Single, Y2 As Single
        X1 = Me._X
        Y1 = Me._Y
        X2 = Me._X1
        Y2 = Me._Y1
        ' Minus the slope, used in the same test as MouseOnArc. A vertical line divides by zero
        ' here, but the strict X bounds below then reject it, and the third test handles it
        ' instead.
        A = (Y1 - Y2) / (X2 - X1)
        ' For a horizontal line, A = 0, so the test becomes |Y1 - M.Y| < snap roughly. For
        ' example, Y = 5, snap 4 and M.Y = 7 give 0 < 2 and 0 > -6, which is a hit when M.X lies
        ' between the ends.
        If Int((M.X - X1) * A) < Y1 - M.Y + snap And Int((M.X - X1) * A) > Y1 - M.Y - snap And M.X < X2 And M.X > X1 Then
            Me._Touche = True
            Me._TouchePointf.X = M.X
            Me._TouchePointf.Y = M.Y
            Return True
        End If
        If Int((M.X - X1) * A) < Y1 - M.Y + snap And Int((M.X - X1) * A) > Y1 - M.Y - snap And M.X > X2 And M.X < X1 Then
            Me._Touche = True
            Me._TouchePointf.X = M.X
            Me._TouchePointf.Y = M.Y
            Return True
        End If
        ' Catches near-vertical lines: M.X, X1 and X2 must all round to the same multiple of
        ' Precision. With Precision 3 and X1 = X2 = 10, M.X = 9 matches (3 = 3), but M.X = 11
        ' gives 4 and does not.
        If Math.Round(M.X / Precision) = Math.Round(X1 / Precision) And Math.Round(M.X / Precision) = Math.Round(X2 / Precision) Then
            If Y1 > Y2 Then
                If M.Y < Y1 And M.Y > Y2 Then
                    Me._Touche = True
                    Me._TouchePointf.X = M.X
                    Me._TouchePointf.Y = M.Y
                    Return True
                End If
            Else
                If M.Y > Y1 And M.Y < Y2 Then
                    Me._Touche = True
                    Me._TouchePointf.X = M.X
                    Me._TouchePointf.Y = M.Y
                    Return True
                End If
            End If
        End If
        Return MouseOnLine
    End Function

    Property isSelect() As Boolean
        Get
            Return _isSelect
        End Get
        Set(ByVal Value As Boolean)
            _isSelect = Value
        End Set
    End Property

    Public Sub Paint(ByVal g As Graphics, ByVal Origine As Drawing.PointF, ByVal zoom As Single, ByVal Col As Drawing.Color)
        Dim p As New Pen(Col)
        Try


            ' Model to screen: x = Origine.X + x * zoom and y = Origine.Y - y * zoom, so model Y
            ' points up. Exceptions from drawing are swallowed, and the pen is disposed
            ' afterwards.
            If _TypeGeo = ModuleStructures.TypeGeo.Droite Then g.DrawLine(p, Origine.X + Me.X1 * zoom, Origine.Y - Me.Y1 * zoom, Origine.X + Me.X * zoom, Origine.Y - Me.Y * zoom)
            ' The bounding square's top-left is the model point (cx - R, cy + R), because Y is
            ' flipped.
            If _TypeGeo = ModuleStructures.TypeGeo.Cercle Then g.DrawArc(p, Origine.X + (Me.X - Me.RAYON) * zoom, Origine.Y - (Me.Y + Me.RAYON) * zoom, Me.RAYON * 2 * zoom, Me.RAYON * 2 * zoom, 0, 360)
            ' AngelDep and AngelEcart go to DrawArc unchanged. That is why the Extrem properties
            ' negate them to get model-frame points.
            If _TypeGeo = ModuleStructures.TypeGeo.Arc Then g.DrawArc(p, Origine.X + (Me.X - Me.RAYON) * zoom, Origine.Y - (Me.Y + Me.RAYON) * zoom, Me.RAYON * 2 * zoom, Me.RAYON * 2 * zoom, Me.AngelDep, Me.AngelEcart)

        Catch ex As Exception


        End Try
        p.Dispose()


    End Sub

    Public Sub Paint(ByVal g As Graphics, ByVal Origine As Drawing.PointF, ByVal zoom As Single, ByVal Col As Drawing.Color, ByVal pt As Drawing.PointF)
        Dim p As New Pen(Col)
        Try

            ' Same as the first overload, with every model point shifted by pt before scaling.
            If _TypeGeo = ModuleStructures.TypeGeo.Droite Then g.DrawLine(p, Origine.X + (Me.X1 + pt.X) * zoom, Origine.Y - (Me.Y1 + pt.Y) * zoom, Origine.X + (Me.X + pt.X) * zoom, Origine.Y - (Me.Y + pt.Y) * zoom)
            If _TypeGeo = ModuleStructures.TypeGeo.Cercle Then g.DrawArc(p, Origine.X + (Me.X + pt.X - Me.RAYON) * zoom, Origine.Y - (Me.Y + pt.Y + Me.RAYON) * zoom, Me.RAYON * 2 * zoom, Me.RAYON * 2 * zoom, 0, 360)
            If _TypeGeo = ModuleStructures.TypeGeo.Arc Then g.DrawArc(p, Origine.X + (Me.X + pt.X - Me.RAYON) * zoom, Origine.Y - (Me.Y + pt.Y + Me.RAYON) * zoom, Me.RAYON * 2 * zoom, Me.RAYON * 2 * zoom, Me.AngelDep, Me.AngelEcart)
        Catch ex As Exception
        End Try

    End Sub

    Public Sub Paint(ByVal g As Graphics, ByVal Origine As Drawing.PointF, ByVal zoom As Single, ByVal Col As Drawing.Color, ByVal pt As Drawing.PointF, ByVal decAngle As Integer)
        Dim p As New Pen(Col)
        Try
            If _TypeGeo = ModuleStructures.TypeGeo.Droite Then
                ' Each end is shifted by pt and then turned around pt by decAngle. This equals
                ' turning the unshifted point around the model origin and then adding pt.
                Dim iniP1 As New System.Drawing.Point(Me.X + pt.X, Me.Y + pt.Y)
                Dim pointCentre As System.Drawing.PointF = iniP1
                Dim depX1, depY1, finX2, finY2 As Single
                Dim finP1, finP2 As Drawing.PointF
                finP2 = New System.Drawing.PointF(Me.X + pt.X, Me.Y + pt.Y)
                ' rotationpoint adds decAngle to the model-frame (Y-up) angle, so positive
                ' decAngle turns counterclockwise in the model, which is clockwise-negative on
                ' screen.
                finP1 = Me.rotationpoint(pt, finP2, decAngle)
                depX1 = Origine.X + finP1.X * zoom
                depY1 = Origine.Y - finP1.Y * zoom
                finP2 = New System.Drawing.PointF(Me.X1 + pt.X, Me.Y1 + pt.Y)
                finP1 = Me.rotationpoint(pt, finP2, decAngle)
                finX2 = Origine.X + finP1.X * zoom
                finY2 = Origine.Y - finP1.Y * zoom

                g.DrawLine(p, depX1, depY1, finX2, finY2)

            End If
            If _TypeGeo = ModuleStructures.TypeGeo.Cercle Then
                Dim finP1 As Drawing.PointF
                Dim finP2 As Drawing.PointF
                Dim X1, Y1 As Single
                finP2 = New System.Drawing.PointF(Me.X + pt.X, Me.Y + pt.Y)
                finP1 = Me.rotationpoint(pt, finP2, decAngle)
                ' Only the centre is moved; a circle drawn from 0 to 360 needs no angle change.
                X1 = Origine.X + finP1.X * zoom - Me.RAYON * zoom
                Y1 = Origine.Y - finP1.Y * zoom - Me.RAYON * zoom
                g.DrawArc(p, X1, Y1, Me.RAYON * 2 * zoom, Me.RAYON * 2 * zoom, 0, 360)
            End If
            If _TypeGeo = ModuleStructures.TypeGeo.Arc Then
                Dim finP1 As Drawing.PointF
                Dim finP2 As Drawing.PointF
                Dim X1, Y1 As Single
                finP2 = New System.Drawing.PointF(Me.X + pt.X, Me.Y + pt.Y)
                finP1 = Me.rotationpoint(pt, finP2, decAngle)
                X1 = Origine.X + finP1.X * zoom - Me.RAYON * zoom
                Y1 = Origine.Y - finP1.Y * zoom - Me.RAYON * zoom
                ' The start angle is reduced by decAngle because a counterclockwise model turn is
                ' a negative clockwise screen angle. This keeps the drawn arc in line with its
                ' rotated centre.
                g.DrawArc(p, X1, Y1, Me.RAYON * 2 * zoom, Me.RAYON * 2 * zoom, Me.AngelDep - decAngle, Me.AngelEcart)
            End If
        Catch ex As Exception
            Exit Sub
        Finally
            p.Dispose()
        End Try

    End Sub

    Private Sub testPaint()
        ' Self-check with fixed numbers: rotating by 0 must leave Y unchanged. It breaks into an
        ' attached debugger if the computed screen Y differs exactly from the expected value.
        Dim iniP1 As New System.Drawing.Point(352, 350)
        Dim pointCentre As System.Drawing.PointF = iniP1
        Dim finP1, finP2 As Drawing.PointF
        Dim ech As Single = 2.38
        Dim iniP2 As New System.Drawing.PointF(-50, -50)
        Dim dx, dy As Single
        dy = -51.68
        dx = -51.68
        Dim yAttendu As Single = pointCentre.Y - (dy + iniP2.Y) * ech
        finP2 = New System.Drawing.PointF(dx + iniP2.X, dy + iniP2.Y)
        finP1 = Me.rotationpoint(iniP2, finP2, 0)
        Dim X1, Y1 As Single
        X1 = pointCentre.X + finP1.X * ech
        Y1 = pointCentre.Y - finP1.Y * ech
        If yAttendu <> Y1 Then System.Diagnostics.Debugger.Break()
    End Sub


    Public Function rotationpoint(ByVal pcentre As Drawing.PointF, ByVal pRotate As Drawing.PointF, ByVal angle As Single) As Drawing.PointF
        Dim AngRad As Double
        ' angle is in degrees and is scaled by radians for Cos and Sin. agl2L gives the offset's
        ' polar angle, the turn is added to it, and the point is rebuilt at the same distance from
        ' pcentre.
        angle = angle * radians
        Dim Leg1 As Double = (pRotate.X - pcentre.X)
        Dim Leg2 As Double = (pRotate.Y - pcentre.Y)
        AngRad = agl2L(Leg1, Leg2)
        AngRad = AngRad + angle
        Leg1 *= Leg1
        Leg2 *= Leg2
        ' Distance from the centre by Pythagoras, computed from the squared legs.
        Dim rayon As Double = System.Math.Sqrt(Leg1 + Leg2)
        Dim pNew As New Drawing.PointF
        pNew.X = pcentre.X + rayon * System.Math.Cos(AngRad)
        pNew.Y = pcentre.Y + rayon * System.Math.Sin(AngRad)
        Return pNew
    End Function

    Function MinX(Optional ByVal dec As Integer = 5) As Single
        Dim A As Single
        ' 10000 is returned, less dec, when the type matches none of the branches.
        A = 10000
        If Me._TypeGeo = ModuleStructures.TypeGeo.Droite Then
            A = Me.X
            If Me.X1 < A Then
                A = Me.X1
            End If
        End If
        If Me._TypeGeo = ModuleStructures.TypeGeo.Arc Or Me._TypeGeo = ModuleStructures.TypeGeo.Cercle Then
            A = Me.X
            ' Arcs use the full circle's extent, not only the swept part. For example, centre X
            ' 20, RAYON 5 and dec 5 give 10.
            If Me.X - Me.RAYON < A Then
                A = Me.X - Me.RAYON
            End If
        End If
        Return A - dec
    End Function
    Function MaxX(Optional ByVal dec As Integer = 5) As Single
        Dim A As Single
        A = -10000
        If Me._TypeGeo = ModuleStructures.TypeGeo.Droite Then
            A = Me.X
            If Me.X1 > A Then
                A = Me.X1
            End If
        End If
        If Me._TypeGeo = ModuleStructures.TypeGeo.Arc Or Me._TypeGeo = ModuleStructures.TypeGeo.Cercle Then
            A = Me.X
            If Me.X + Me.RAYON > A Then
                A = Me.X + Me.RAYON
            End If
        End If
        Return A + dec
    End Function

    Function MinY(Optional ByVal dec As Integer = 5) As Single
        Dim A As Single
        A = 10000
        If Me._TypeGeo = ModuleStructures.TypeGeo.Droite Then
            A = Me.Y
            If Me.Y1 < A Then
                A = Me.Y1
            End If
        End If
        If Me._TypeGeo = ModuleStructures.TypeGeo.Arc Or Me._TypeGeo = ModuleStructures.TypeGeo.Cercle Then
            A = Me.Y
            If Me.Y - Me.RAYON < A Then
                A = Me.Y - Me.RAYON
            End If
        End If
        Return A - dec
    End Function
    Function MaxY(Optional ByVal dec As Integer = 5) As Single
        Dim A As Single
        A = -10000
        If Me._TypeGeo = ModuleStructures.TypeGeo.Droite Then
            A = Me.Y
            If Me.Y1 > A Then
                A = Me.Y1
            End If
        End If
        If Me._TypeGeo = ModuleStructures.TypeGeo.Arc Or Me._TypeGeo = ModuleStructures.TypeGeo.Cercle Then
            A = Me.Y
            If Me.Y + Me.RAYON > A Then
                A = Me.Y + Me.RAYON
            End If
        End If
        Return A + dec
    End Function

    'ModeInterpol 0:  CMD G02Rdd,dd  1: CMD G02Idd,dd Jdd 2: CMD G02Ii,ii Jii
    ReadOnly Property RAYON_R_OR_IJ(ByVal ModeInterpol As Integer, ByVal Xdep As Single, ByVal Ydep As Single) As String
        Get
            ' Mode 0 is the radius. Mode 1 is the raw centre. Mode 2 is the centre relative to the
            ' start point, rounded to 2 decimals. Any other mode yields " error".
            If ModeInterpol = 0 Then
                Return " R" & _RAYON.ToString
            ElseIf ModeInterpol = 1 Then
                Return " I" & _X.ToString & " J" & _Y.ToString
            ElseIf ModeInterpol = 2 Then
                ' For example, centre (10,5) and start (13,5) give " I-3 J0".
                Return " I" & Math.Round(_X - Xdep, 2) & " J" & Math.Round(_Y - Ydep, 2)
            End If
            Return " error"
        End Get
    End Property

    ReadOnly Property RAYON_R_OR_IJ(ByVal ModeInterpol As Integer, ByVal Pdep As Drawing.PointF) As String
        Get
            ' Unpacks the point into the Single overload.
            Return RAYON_R_OR_IJ(ModeInterpol, Pdep.X, Pdep.Y)
        End Get
    End Property

    Function Clone() As CEntity
        ' Copies type, points (through the rounded getters), radius, _ID, angles and touch state.
        ' _data and isSelect are not copied.
        Dim E As New CEntity(_TypeGeo)
        E.X = Me.X
        E.Y = Me.Y
        E.X1 = Me.X1
        E.Y1 = Me.Y1
        E.RAYON = Me.RAYON
        E.ID = _ID
        E.AngelDep = Me.AngelDep
        E.AngelEcart = Me.AngelEcart
        E.Touche = _Touche
        E.TouchePointf = New Drawing.PointF(_TouchePointf.X, _TouchePointf.Y)
        Return E
    End Function

End Class

Public Class CEntitys
    Implements IEnumerable, System.Collections.ICollection
    ''' <summary>
    ''' Holds CEntity objects in insertion order. Every method here walks it by index.
    ''' </summary>
    Private _Entitys As ArrayList
    ''' <summary>
    ''' Set only by IsToucheProfilPrecis, to the ID of the first element hit. It is not cleared on a
    ''' miss.
    ''' </summary>
    Public LastIntTouche As String

    Sub New()
        _Entitys = New ArrayList
    End Sub

    Public ReadOnly Property Count() As Integer Implements System.Collections.ICollection.Count
        Get
            Dim resultat As Integer
            resultat = _Entitys.Count
            Return resultat
        End Get

    End Property

    Default Public ReadOnly Property Item(ByVal Key As Integer) As CEntity
        Get
            Try
                ' An index out of range, or an item that is not a CEntity, gives Nothing instead
                ' of an exception.
                Return CType(Me._Entitys(Key), CEntity)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get

    End Property

    Public Sub Remove(ByVal ID As String)
        Dim i As Integer
        Dim O As CEntity
        ' Removes only the first element whose geometry-built ID matches and stops, so later equal
        ' elements stay.
        For i = 0 To Me._Entitys.Count - 1
            O = CType(Me._Entitys(i), CEntity)
            If O.ID = ID Then
                _Entitys.RemoveAt(i)
                Exit For
            End If
        Next i
    End Sub

    Public Function GetByID(ByVal ID_obj As String) As CEntity
        Dim i As Integer
        Dim O As CEntity
        Dim V As CEntity = Nothing
        ' The loop does not stop on a match, so with equal IDs the last match is returned, or
        ' Nothing if none matches.
        For i = 0 To _Entitys.Count - 1
            O = _Entitys(i)
            If O.ID = ID_obj Then
                V = O
            End If
        Next i
        Return V
    End Function

    Public Sub DeSelect()
        Dim i As Integer
        Dim O As CEntity
        For i = 0 To _Entitys.Count - 1
            O = _Entitys(i)
            O.isSelect = False
        Next i
    End Sub

    Public Sub Add(ByRef Vobj As CEntity)
        Dim EgalExist As Boolean = False
        Dim i As Integer
        Dim o2 As CEntity
        For i = 0 To _Entitys.Count - 1
            o2 = _Entitys(i)
            ' Duplicates need the same type and the same rounded X and Y. A Droite must also match
            ' X1/Y1, and an Arc must match radius and both angles exactly. No branch handles
            ' Cercle, so Add always appends circles.
            If o2.TypeGeo = Vobj.TypeGeo And o2.X = Vobj.X And o2.Y = Vobj.Y Then
                If o2.TypeGeo = TypeGeo.Droite Then If o2.X1 = Vobj.X1 And o2.Y1 = Vobj.Y1 Then EgalExist = True
                If o2.TypeGeo = TypeGeo.Arc Then If o2.RAYON = Vobj.RAYON And o2.AngelDep = Vobj.AngelDep And o2.AngelEcart = Vobj.AngelEcart Then EgalExist = True
            End If
        Next i
        If Not EgalExist Then _Entitys.Add(Vobj)

    End Sub

    Public Sub AddCercle(ByRef Vobj As CEntity)
        ' A circle of radius 0 is ignored entirely.
        If Vobj.RAYON = 0 Then Exit Sub
        Dim EgalExist As Boolean = False
        Dim i As Integer
        Dim o2 As CEntity
        For i = 0 To _Entitys.Count - 1
            o2 = _Entitys(i)
            ' Same type, rounded centre and radius count as an existing copy.
            If o2.TypeGeo = Vobj.TypeGeo And o2.X = Vobj.X And o2.Y = Vobj.Y And o2.RAYON = Vobj.RAYON Then EgalExist = True
        Next i
        If Not EgalExist Then
            _Entitys.Add(Vobj)
        Else
            ' Adding an existing circle removes it instead, so repeated calls toggle it. This
            ' works when the raw values also match, because Remove compares the geometry-built ID.
            Me.Remove(Vobj.ID)
        End If
    End Sub

    Sub CopyTo(ByVal array As System.Array, ByVal index As Integer) Implements System.Collections.ICollection.CopyTo
    End Sub

    Public ReadOnly Property IsSynchronized() As Boolean Implements System.Collections.ICollection.IsSynchronized
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property SyncRoot() As Object Implements System.Collections.ICollection.SyncRoot
        Get
            Return Nothing
        End Get
    End Property

    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return Nothing

    End Function
    Public Sub Paint(ByVal g As Graphics, ByVal Origine As Drawing.PointF, ByVal zoom As Single, ByVal Col As Drawing.Color)

        Dim i As Integer
        Dim O As CEntity
        For i = 0 To _Entitys.Count - 1
            O = _Entitys(i)
            ' Each overload forwards its arguments to the same overload on every element, in list
            ' order.
            O.Paint(g, Origine, zoom, Col)
        Next i

    End Sub
    Public Sub Paint(ByVal g As Graphics, ByVal Origine As Drawing.PointF, ByVal zoom As Single, ByVal Col As Drawing.Color, ByVal fpoint As Drawing.PointF)

        Dim i As Integer
        Dim O As CEntity
        For i = 0 To _Entitys.Count - 1
            O = _Entitys(i)
            O.Paint(g, Origine, zoom, Col, fpoint)
        Next i

    End Sub
    Public Sub Paint(ByVal g As Graphics, ByVal Origine As Drawing.PointF, ByVal zoom As Single, ByVal Col As Drawing.Color, ByVal fpoint As Drawing.PointF, ByVal decAngle As Integer)

        Dim i As Integer
        Dim O As CEntity
        For i = 0 To _Entitys.Count - 1
            O = _Entitys(i)
            O.Paint(g, Origine, zoom, Col, fpoint, decAngle)
        Next i

    End Sub
    Function MinX(Optional ByVal dec As Integer = 5) As Single
        Dim A As Single
        Dim i As Integer
        Dim O As CEntity
        A = 10000
        For i = 0 To _Entitys.Count - 1
            O = _Entitys(i)
            ' i = 0 always takes the first element's value, so the 10000 start matters only for an
            ' empty list. An empty list gives MinX 10000 and MaxX -10000. The dec margin is
            ' applied inside each element, once.
            If i = 0 OrElse O.MinX(dec) < A Then A = O.MinX(dec)
        Next i
        Return A
    End Function
    Function MinY(Optional ByVal dec As Integer = 5) As Single
        Dim A As Single
        Dim i As Integer
        Dim O As CEntity
        A = 10000
        For i = 0 To _Entitys.Count - 1
            O = _Entitys(i)
            If i = 0 OrElse O.MinY(dec) < A Then A = O.MinY(dec)
        Next i
        Return A
    End Function
    Function MaxX(Optional ByVal dec As Integer = 5) As Single
        Dim A As Single
        Dim i As Integer
        Dim O As CEntity
        A = -10000
        For i = 0 To _Entitys.Count - 1
            O = _Entitys(i)
            If i = 0 OrElse O.MaxX(dec) > A Then A = O.MaxX(dec)
        Next i
        Return A
    End Function
    Function MaxY(Optional ByVal dec As Integer = 5) As Single
        Dim A As Single
        Dim i As Integer
        Dim O As CEntity
        A = -10000
        For i = 0 To _Entitys.Count - 1
            O = _Entitys(i)
            If i = 0 OrElse O.MaxY(dec) > A Then A = O.MaxY(dec)
        Next i
        Return A
    End Function

    'test si un cercle touche  un element du profil
    Public Function IsCercleToucheProfil(ByVal M As Drawing.PointF, ByVal rayon As Single, ByVal sensX As Single, ByVal sensY As Single, Optional ByVal fullColide As Boolean = False) As Boolean
        IsCercleToucheProfil = False

        ' Probes are the centre, plus the edge point on each side where the direction component is
        ' non-zero. For example, M = (10,10), rayon 2, sensX 1 and sensY -1 probe (10,8), (12,10)
        ' and (10,10). Every probe runs even after a hit.
        If sensY < 0 Then
            If Me.IsToucheProfil(New Drawing.PointF(M.X, M.Y - rayon)) Then
                If IsCercleToucheProfil = False Then IsCercleToucheProfil = True
            End If
        End If
        If sensX < 0 Then
            If Me.IsToucheProfil(New Drawing.PointF(M.X - rayon, M.Y)) Then
                If IsCercleToucheProfil = False Then IsCercleToucheProfil = True
            End If
        End If

        If sensY > 0 Then
            If Me.IsToucheProfil(New Drawing.PointF(M.X, M.Y + rayon)) Then
                If IsCercleToucheProfil = False Then IsCercleToucheProfil = True
            End If
        End If
        If sensX > 0 Then
            If Me.IsToucheProfil(New Drawing.PointF(M.X + rayon, M.Y)) Then
                If IsCercleToucheProfil = False Then IsCercleToucheProfil = True
            End If
        End If
        If Me.IsToucheProfil(New Drawing.PointF(M.X, M.Y)) Then
            If IsCercleToucheProfil = False Then IsCercleToucheProfil = True
        End If
        'diagonale droit
        If sensX > 0 And fullColide Then
            If Me.IsToucheProfil(New Drawing.PointF(M.X + rayon, M.Y + rayon)) Then
                If IsCercleToucheProfil = False Then IsCercleToucheProfil = True
            End If
        End If
        'diagonale gauche
        If sensX < 0 And fullColide Then
            If Me.IsToucheProfil(New Drawing.PointF(M.X - rayon, M.Y + rayon)) Then
                If IsCercleToucheProfil = False Then IsCercleToucheProfil = True
            End If
        End If

    End Function

    'test si un des element profil est touché
    Public Function IsToucheProfilPrecis(ByVal M As Drawing.PointF) As Boolean
        Dim i As Integer
        Dim O As CEntity
        IsToucheProfilPrecis = False
        For i = 0 To _Entitys.Count - 1
            O = _Entitys(i)
            ' Tight tolerances: precision 2 and snap 1 for lines, snap 1 for arcs. Cercle elements
            ' are never tested by any of these searches.
            If O.TypeGeo = TypeGeo.Droite AndAlso O.MouseOnLine(M, 2, 1) Then
                Me.LastIntTouche = O.ID
                Return True
            End If
            If O.TypeGeo = TypeGeo.Arc AndAlso O.MouseOnArc(M, 1) Then
                Me.LastIntTouche = O.ID
                Return True
            End If
        Next i
    End Function

    'test si un des element profil est touché
    Public Function IsToucheProfil(ByVal M As Drawing.PointF, ByVal snap As Integer) As Boolean
        Dim i As Integer
        Dim O As CEntity
        IsToucheProfil = False
        For i = 0 To _Entitys.Count - 1
            O = _Entitys(i)
            ' Lines use precision 3 with the given snap, and arcs use the same snap. The first
            ' element hit ends the search.
            If O.TypeGeo = TypeGeo.Droite AndAlso O.MouseOnLine(M, 3, snap) Then
                Return True
            End If
            If O.TypeGeo = TypeGeo.Arc AndAlso O.MouseOnArc(M, snap) Then
                Return True
            End If
        Next i

    End Function

    Public Function IsToucheProfil(ByVal M As Drawing.PointF) As Boolean
        Dim i As Integer
        Dim O As CEntity
        IsToucheProfil = False
        For i = 0 To _Entitys.Count - 1
            O = _Entitys(i)
            ' Default tolerances are snap 5 for lines and 6 for arcs. These are the probes
            ' IsCercleToucheProfil uses.
            If O.TypeGeo = TypeGeo.Droite AndAlso O.MouseOnLine(M, 3, 5) Then
                Return True
            End If
            If O.TypeGeo = TypeGeo.Arc AndAlso O.MouseOnArc(M, 6) Then
                Return True
            End If
        Next i

    End Function

End Class
