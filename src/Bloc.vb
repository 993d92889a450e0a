' Models one drawing entity (a line, circle or arc, chosen by _TypeGeo) and keeps a list of such
' entities. The entity is built with a type code, then filled through its setters. Its readers
' round coordinates to two decimals for display, hit-testing, bounds and cloning. Arc geometry
' mirrors angles as 360 minus the stored value, which matches Paint flipping Y before
' Graphics.DrawArc. MouseOnArc and MouseOnLine record the last hit in _Touche and _TouchePointf.
' CBlocDXFs stores entities in an ArrayList and finds them by the ID string that is computed from
' their geometry.
Imports System.Drawing


Public Class CBlocDXF

    ''' <summary>
    ''' Type code: 1 is drawn and written as a line, 2 as a full circle, 3 as an arc. toLiteral and
    ''' Paint do nothing useful for any other code.
    ''' </summary>
    Private _TypeGeo As Integer

    ''' <summary>
    ''' Line start, or centre for circles and arcs. Stored unrounded; only the public getters round.
    ''' </summary>
    Private _X As Single
    Private _Y As Single
    ''' <summary>
    ''' Line end point; circles and arcs do not use it in Paint or the bounds methods.
    ''' </summary>
    Private _X1 As Single
    Private _Y1 As Single
    Private _SCALE As Single
    Private _CouleurDXF As String
    Private _TEXTE As String
    Private _TexteHeight As Single
    Private _RAYON As Single

    Private _ID As String
    Private _isSelect As Boolean


    ''' <summary>
    ''' Paint hands these values straight to Graphics.DrawArc, which reads start and sweep in
    ''' degrees, and every arc formula here subtracts them from 360.
    ''' </summary>
    Private _AngelDep As Double 'en rad
    Private _AngelEcart As Double  'en rad

    ''' <summary>
    ''' Set to True by a successful MouseOnArc or MouseOnLine and never reset to False by them, so
    ''' it keeps reporting the last hit until a caller clears it.
    ''' </summary>
    Private _Touche As Boolean
    Private _TouchePointf As PointF

    Private _couleurTrait As Color
    Private _couleurRemplissage As Color
    Private _couleurTexte As Color
    Private _epaisseur As Integer
    Private _gras As Boolean
    Private _visibleExec As Boolean
    Private _legendeObjet As String
    Private _ligneDXF As String

    Private _Block As String


    ''' <summary>
    ''' SCALE starts at 1; all other fields keep their defaults (0, Nothing, False) until set.
    ''' </summary>
    Public Sub New(ByVal IdType As Integer)
        _TypeGeo = IdType
        _SCALE = 1
    End Sub

    Public Property TypeGeo() As Integer
        Get
            Return _TypeGeo
        End Get
        Set(ByVal value As Integer)
            _TypeGeo = value
        End Set
    End Property
    ''' <summary>
    ''' The getter ignores _ID and builds the key from the raw unrounded fields and the type, e.g.
    ''' "1.5 2 0 0 0 1" for a line from (1.5,2) to (0,0). Two entities with the same geometry and
    ''' type therefore share an ID.
    ''' </summary>
    Public Property ID() As String
        Get
            Return _X & " " & _Y & " " & _X1 & " " & _Y1 & " " & _RAYON & " " & _TypeGeo
        End Get
        Set(ByVal value As String)
            _ID = value
        End Set
    End Property
    ''' <summary>
    ''' Values are rounded to 4 decimals, finer than the public getters. An arc yields only "ARC",
    ''' and an unknown type yields an empty string.
    ''' </summary>
    Public ReadOnly Property toLiteral() As String
        Get
            Dim t As String = ""
            Select Case _TypeGeo
                Case 1
                    t = "LINE"
                    t += " X:" & Math.Round(_X, 4)
                    t += " Y:" & Math.Round(_Y, 4)
                    t += " X1:" & Math.Round(_X1, 4)
                    t += " Y1:" & Math.Round(_Y1, 4)
                Case 2
                    t = "CIRCLE"
                    t += " X:" & Math.Round(_X, 4)
                    t += " Y:" & Math.Round(_Y, 4)
                    t += " RAYON:" & Math.Round(_RAYON, 4)
                Case 3
                    t = "ARC"
            End Select
            Return t
        End Get
    End Property
    ''' <summary>
    ''' Returns the value rounded to 2 decimals, so anything read through X (Extrem1, Clone, the
    ''' bounds methods) works on the rounded value, while toLiteral and ID see the stored one.
    ''' </summary>
    Public Property X() As Single
        Get
            Return Math.Round(_X, 2)
        End Get
        Set(ByVal value As Single)
            _X = value
        End Set
    End Property
    Public Property Y() As Single
        Get
            Return Math.Round(_Y, 2)
        End Get
        Set(ByVal value As Single)
            _Y = value
        End Set
    End Property
    Public Property X1() As Single
        Get
            Return Math.Round(_X1, 2)
        End Get
        Set(ByVal value As Single)
            _X1 = value
        End Set
    End Property
    Public Property Y1() As Single
        Get
            Return Math.Round(_Y1, 2)
        End Get
        Set(ByVal value As Single)
            _Y1 = value
        End Set
    End Property
    Public Property TEXTE() As String
        Get
            Return _TEXTE
        End Get
        Set(ByVal value As String)
            _TEXTE = value
        End Set
    End Property
    Public Property TexteHeight() As Single
        Get
            Return _TexteHeight
        End Get
        Set(ByVal value As Single)
            _TexteHeight = value
        End Set
    End Property
    Public Property SCALE() As Single
        Get
            Return _SCALE
        End Get
        Set(ByVal value As Single)
            _SCALE = value
        End Set
    End Property
    Public Property CouleurDXF() As String
        Get
            ' VB treats Nothing as equal to "", so an unset colour is also replaced by "0" on
            ' first read and stays stored that way.
            If _CouleurDXF = "" Then _CouleurDXF = 0
            Return _CouleurDXF
        End Get
        Set(ByVal value As String)
            _CouleurDXF = value
        End Set
    End Property
    Public Property ligneDXF() As String
        Get
            Return _ligneDXF
        End Get
        Set(ByVal value As String)
            _ligneDXF = value
        End Set
    End Property
    Public Property Touche() As Boolean
        Get
            Return _Touche
        End Get
        Set(ByVal value As Boolean)
            _Touche = value
        End Set
    End Property
    Public Property TouchePointf() As PointF
        Get
            Return _TouchePointf
        End Get
        Set(ByVal value As PointF)
            _TouchePointf = value
        End Set
    End Property
    ''' <summary>
    ''' Midpoint of the two stored points; only meaningful for a line, since circles and arcs leave
    ''' X1/Y1 unused.
    ''' </summary>
    Public ReadOnly Property P_CENTER() As PointF
        Get
            Dim p As PointF
            p.X = (_X + _X1) / 2
            p.Y = (_Y + _Y1) / 2
            Return p
        End Get
    End Property
    Public Property RAYON() As Single
        Get
            Return _RAYON
        End Get
        Set(ByVal value As Single)
            _RAYON = value
        End Set
    End Property
    Public Property Block() As String
        Get
            Return _Block
        End Get
        Set(ByVal value As String)
            _Block = value
        End Set
    End Property


    ''' <summary>
    ''' The property is Single while the field is Double, so values pass through Single precision
    ''' both ways.
    ''' </summary>
    Public Property AngelDep() As Single
        Get
            Return _AngelDep
        End Get
        Set(ByVal value As Single)
            _AngelDep = value
        End Set
    End Property
    Public Property AngelEcart() As Single
        Get
            Return _AngelEcart
        End Get
        Set(ByVal value As Single)
            _AngelEcart = value
        End Set
    End Property
    ''' <summary>
    ''' Returns (360 - start) + (360 - sweep), e.g. start 30, sweep 60 gives 330 + 300 = 630.
    ''' </summary>
    Public ReadOnly Property AngelFin() As Single
        Get
            Dim d As Single = 360 - _AngelDep
            Dim e As Single = 360 - _AngelEcart
            d += e
            Return d
        End Get
    End Property
    ''' <summary>
    ''' Start point of the arc, rounded to 2 decimals, at mirrored angle 360 - start around the
    ''' (rounded) centre.
    ''' </summary>
    Property Extrem1() As PointF
        Get
            Dim d As Double = 360 - _AngelDep
            Dim e As New PointF
            e.X = System.Math.Round(System.Math.Cos((d) * radians) * RAYON + X, 2)
            e.Y = System.Math.Round(System.Math.Sin((d) * radians) * RAYON + Y, 2)
            Return e
        End Get
        Set(ByVal value As PointF)
            ' Moves the start to the angle of the given point and adds the old start minus the new
            ' start to the sweep, so start + sweep, the end angle, is unchanged.
            Dim d As Double = _AngelDep
            _AngelDep = 360 - distancerayon(value.X, value.Y, _X, _Y, 0) * degrées
            _AngelEcart += d - _AngelDep
        End Set
    End Property
    ''' <summary>
    ''' End point of the arc, rounded to 2 decimals, at the same angle sum AngelFin returns,
    ''' computed here in Single.
    ''' </summary>
    Property Extrem2() As PointF
        Get
            Dim d As Single = 360 - _AngelDep
            Dim e As Single = 360 - _AngelEcart
            d += e
            Dim p As New PointF
            p.X = System.Math.Round(System.Math.Cos((d) * radians) * RAYON + X, 2)
            p.Y = System.Math.Round(System.Math.Sin((d) * radians) * RAYON + Y, 2)
            Return p
        End Get
        Set(ByVal value As PointF)
            ' Moves only the end: the point's mirrored angle is wrapped to at least 0, and the
            ' sweep becomes that angle minus the unchanged start, which can be negative.
            Dim g As Single = 360 - distancerayon(value.X, value.Y, _X, _Y, 0) * degrées
            If g < 0 Then g += 360
            _AngelEcart = g - _AngelDep
        End Set
    End Property
    ''' <summary>
    ''' Point at half the sweep, using the same sum as Extrem2 with the sweep halved; unlike Extrem1
    ''' and Extrem2 it is not rounded.
    ''' </summary>
    ReadOnly Property ExtremMilieu() As PointF
        Get
            Dim d As Double = 360 - _AngelDep
            Dim e As Double = 360 - (_AngelEcart / 2)
            d += e
            Dim p As New PointF
            p.X = System.Math.Cos(d * radians) * RAYON + X
            p.Y = System.Math.Sin(d * radians) * RAYON + Y
            Return p
        End Get
    End Property
    ''' <summary>
    ''' Given one end of the arc, returns the other one. Matching compares both coordinates at 1
    ''' decimal.
    ''' </summary>
    Public Function TrouvePointNonUtiliseArc(ByVal pts As PointF) As PointF
        Dim p2, p3 As PointF

        ' le point est l'extrem 1   donc proposer l'extrem 2
        If Math.Round(Extrem1.X, 1) = Math.Round(pts.X, 1) And Math.Round(Extrem1.Y, 1) = Math.Round(pts.Y, 1) Then
            p2.X = Extrem2.X
            p2.Y = Extrem2.Y
        End If
        ' le point est l'extrem 2   donc proposer l'extrem 1
        If Math.Round(Extrem2.X, 1) = Math.Round(pts.X, 1) And Math.Round(Extrem2.Y, 1) = Math.Round(pts.Y, 1) Then
            p3 = Extrem1
            p2.X = p3.X
            p2.Y = Extrem1.Y
        End If

        ' When neither end matches, p2 keeps its default (0,0). When both match, the second test
        ' wins and Extrem1 is returned.
        Return p2
    End Function

    ''' <summary>
    ''' Default indexer sampling the arc in 30 equal steps: NB = 0 gives the start angle, NB = 15
    ''' the same angle as ExtremMilieu and NB = 30 the same as Extrem2, all unrounded.
    ''' </summary>
    Default ReadOnly Property ExtremByEcart(ByVal NB As Integer) As PointF
        Get
            Dim d As Single = 360 - _AngelDep
            Dim e As Single = 360 - _AngelEcart / 30 * NB
            d += e
            Dim p As New PointF
            p.X = System.Math.Cos((d) * radians) * RAYON + X
            p.Y = System.Math.Sin((d) * radians) * RAYON + Y
            Return p
        End Get
    End Property

    ''' <summary>
    ''' A hit is tested in two ways, along the arc cut into 30 chords and then near its midpoint. A
    ''' hit stores M in _TouchePointf and sets _Touche.
    ''' </summary>
    Public Function MouseOnArc(ByVal M As PointF, Optional ByVal snap As Integer = 2) As Boolean
        Dim f2 As Boolean = False
        ' Verifie d'abord si la croix est dans le ccercle du arc  distance arc/Croix inf au rayon
        Dim d As Single = distancepyta(X, Y, M.X, M.Y)
        ' The chord walk runs only when d from distancepyta is below RAYON.
        If d < RAYON Then
            'Parcour le cordon de l'arc pour detecter si au point de la souris pour voir si il y a un
            'cordon proche (croisement entre la line de la souris et le cordon)
            Dim i As Integer
            Dim pp1 As PointF = Extrem1
            Dim aa As Double
            Dim X1, Y1 As Single
            ' The first pass pairs Extrem1 with ExtremByEcart(1), and the short segments are
            ' then walked along the arc up to the far end.
            For i = 1 To 30
                Dim p2 As PointF = ExtremByEcart(i)
                X1 = p2.X
                Y1 = p2.Y

                ' Slope with Y negated: chord (0,0) to (10,10) gives aa = -1. A vertical chord
                ' divides by zero, giving an infinite or NaN value instead of an exception, and
                ' its strict X range test then fails.
                aa = (pp1.Y - Y1) / (X1 - pp1.X)

                ' Accepts M when Int((M.X - pp1.X) * aa) lies strictly within snap of pp1.Y - M.Y
                ' and M.X is strictly between the chord ends. With aa = -1 and M = (5,5): -5 lies
                ' between -7 and -3, so the test is True. The next test is the same with the chord
                ' running right to left.
                If Int((M.X - pp1.X) * aa) < (pp1.Y - M.Y) + snap And Int((M.X - pp1.X) * aa) > pp1.Y - M.Y - snap And M.X < X1 And M.X > pp1.X Then
                    _Touche = True
                    _TouchePointf.X = M.X
                    _TouchePointf.Y = M.Y
                    Return True
                End If
                If Int((M.X - pp1.X) * aa) < (pp1.Y - M.Y) + snap And Int((M.X - pp1.X) * aa) > pp1.Y - M.Y - snap And M.X > X1 And M.X < pp1.X Then
                    _Touche = True
                    _TouchePointf.X = M.X
                    _TouchePointf.Y = M.Y
                    Return True
                End If

                pp1.X = X1
                pp1.Y = Y1

            Next
        End If
        ' The midpoint test runs even when the mouse lies outside the radius, so a point within 3
        ' units of ExtremMilieu is a hit either way.
        Dim p3 As PointF = ExtremMilieu
        d = (M.X - p3.X) * (M.X - p3.X)
        d += (p3.Y - M.Y) * (p3.Y - M.Y)
        d = Math.Sqrt(d)
        If d < 3 Then
            _Touche = True
            _TouchePointf.X = M.X
            _TouchePointf.Y = M.Y
            Return True
        End If
        Return f2
    End Function

    Public Function MouseOnAngle(ByVal M As PointF) As Boolean
        ' Each accepted range is the mirrored span from 360 - start - 90 to 360 - start, e.g.
        ' start 180 gives 90 to 180. Bounds are strict, so an angle exactly on a quadrant edge
        ' gives False.
        Dim angelcroix As Single = distancerayon(M.X, M.Y, X, Y, 0) * degrées
        ' Only quarter arcs whose sweep rounds to 90 and whose start rounds to 0, 90, 180 or 270 can
        ' return True. Every other arc returns False.
        If Math.Round(_AngelDep) = 0 And Math.Round(_AngelEcart) = 90 Then
            If angelcroix > 270 And angelcroix < 360 Then
                Return True
            End If
        End If
        ' face sud - ouest
        If Math.Round(_AngelDep) = 180 And Math.Round(_AngelEcart) = 90 Then
            If angelcroix > 90 And angelcroix < 180 Then
                Return True
            End If
        End If
        'face nord - ouest
        If Math.Round(_AngelDep) = 270 And Math.Round(_AngelEcart) = 90 Then
            If angelcroix > 0 And angelcroix < 90 Then
                Return True
            End If
        End If
        'face nord - est
        If Math.Round(_AngelDep) = 90 And Math.Round(_AngelEcart) = 90 Then
            If angelcroix > 180 And angelcroix < 270 Then
                Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Compares p exactly with the 2-decimal-rounded ends, so p must come from Extrem1 or Extrem2
    ''' (or be rounded the same way). A positive sweep gives 3 at Extrem1 and 2 at Extrem2;
    ''' otherwise the values swap. If p matches neither end, the function returns the Integer
    ''' default, 0.
    ''' </summary>
    Public Function trouveG2G3(ByVal p As System.Drawing.PointF) As Integer
        ' retoune si plus proche de lextrem1=2 PLUS PROCHE OF EXTREM2 retourne 3
        If Extrem1.X = p.X And Extrem1.Y = p.Y Then
            'on est pres de lextremité 1 
            If AngelEcart > 0 Then
                'g2 sinon on est une G3
                Return 3
            Else
                Return 2
            End If
        End If
        If Extrem2.X = p.X And Extrem2.Y = p.Y Then
            'on est pres de lextremité 2 
            If AngelEcart > 0 Then
                'g2 sinon on est une G3
                Return 2
            Else
                Return 3
            End If
        End If

    End Function
    ''' <summary>
    ''' Angle1 and Angle2 call distancerayon with the two points in opposite order.
    ''' </summary>
    Public ReadOnly Property Angle1() As Single
        Get
            Return distancerayon(X, Y, X1, Y1, 0)
        End Get
    End Property
    Public ReadOnly Property Angle2() As Single
        Get
            Return distancerayon(X1, Y1, X, Y, 0)
        End Get
    End Property
    ''' <summary>
    ''' Uses the raw stored end points. A hit sets _Touche and _TouchePointf as in MouseOnArc.
    ''' </summary>
    Public Function MouseOnLine(ByVal M As PointF, Optional ByVal Precision As Integer = 2, Optional ByVal snap As Integer = 4) As Boolean
        Dim f1 As Double

        MouseOnLine = False
        Dim x0 As Single = _X
        Dim x1 As Single
        Dim y0 As Single = _Y
        x1 = _X1
        Dim y3 As Single = _Y1
        ' Negated slope as in MouseOnArc; a horizontal line gives 0, so the test reduces to |y0 -
        ' M.Y| being under snap.
        f1 = (y0 - y3) / (x1 - x0)

        ' Same band test as the arc chords. The X range is strict, so vertical lines fall through
        ' to the Precision test below.
        If Int((M.X - x0) * f1) < ((y0 - M.Y)) + snap And Int((M.X - x0) * f1) > (y0 - M.Y) - snap And M.X < x1 And M.X > x0 Then
            _Touche = True
            _TouchePointf.X = M.X
            _TouchePointf.Y = M.Y
            Return True
        End If
        If Int((M.X - x0) * f1) < ((y0 - M.Y)) + snap And Int((M.X - x0) * f1) > (y0 - M.Y) - snap And M.X > x1 And M.X < x0 Then
            _Touche = True
            _TouchePointf.X = M.X
            _TouchePointf.Y = M.Y
            Return True
        End If
        'Ligne verticale?
        If Math.Round(M.X / Precision) = Math.Round(x0 / Precision) And Math.Round(M.X / Precision) = Math.Round(x1 / Precision) Then
            ' Reached when M.X, x0 and x1 all round to the same multiple of Precision (Math.Round
            ' rounds halves to even). With Precision 2, x0 = 10 and M.X = 10.8 both give 5. M.Y
            ' must then lie strictly between the ends, whichever is higher.
            If y0 > y3 Then
                If M.Y < y0 And M.Y > y3 Then
                    _Touche = True
                    _TouchePointf.X = M.X
                    _TouchePointf.Y = M.Y
                    Return True
                End If
            Else
                If M.Y > y0 And M.Y < y3 Then
                    _Touche = True
                    _TouchePointf.X = M.X
                    _TouchePointf.Y = M.Y
                    Return True
                End If
            End If
        End If
        Return MouseOnLine
    End Function


    Public Property isSelect() As Boolean
        Get
            Return _isSelect
        End Get
        Set(ByVal value As Boolean)
            _isSelect = value
        End Set
    End Property
    ''' <summary>
    ''' Model Y is turned upside down (Origine.Y - Y * zoom) so up in the model is up on screen.
    ''' Selection overrides the passed colour with a 2-pixel Chartreuse pen.
    ''' </summary>
    Public Sub Paint(ByVal g As System.Drawing.Graphics, ByVal Origine As PointF, ByVal zoom As Single, ByVal Col As Color)
        Dim P As Pen = New Pen(Col)
        If _isSelect Then P.Color = Color.Chartreuse : P.Width = 2
        Try
            'X,Y,X1,Y1
            If _TypeGeo = 1 Then 'ligne
                g.DrawLine(P, Origine.X + X1 * zoom, Origine.Y - Y1 * zoom, Origine.X + X * zoom, Origine.Y - Y * zoom)
            End If

            'cercle
            If _TypeGeo = 2 Then
                ' The bounding square's top-left corner is model point (X - R, Y + R), which the Y
                ' flip places at the top of the screen.
                g.DrawArc(P, Origine.X + (X - RAYON) * zoom, Origine.Y - (Y + RAYON) * zoom, _RAYON * 2 * zoom, _RAYON * 2 * zoom, 0, 360)
            End If
            If _TypeGeo = 3 Then
                ' Start and sweep are passed unchanged; DrawArc measures them clockwise on screen,
                ' which is why the other arc code uses 360 - angle.
                g.DrawArc(P, Origine.X + (X - RAYON) * zoom, Origine.Y - (Y + RAYON) * zoom, _RAYON * 2 * zoom, _RAYON * 2 * zoom, AngelDep, AngelEcart)
            End If

        Catch ex As Exception
        End Try
        ' Any drawing exception is swallowed above, so the pen is still disposed here.
        P.Dispose()

    End Sub
    ''' <summary>
    ''' 10000 is the starting minimum, so a type other than 1, 2 or 3 returns 10000 - dec. A line
    ''' from X = 3 to X1 = -2 gives -2 - 5 = -7.
    ''' </summary>
    Public Function MinX(Optional ByVal dec As Integer = 5) As Single
        'bornes inferieure pr la vue       
        Dim xp As Single = 10000
        If _TypeGeo = 1 Then
            If X < xp Then xp = X
            If X1 < xp Then xp = X1
        End If
        ' Arcs use the full circle's extent, not only their swept part. MaxX, MinY and MaxY follow
        ' the same pattern with the opposite sign or axis.
        If _TypeGeo = 3 Or _TypeGeo = 2 Then
            If X < xp Then xp = X
            If X - _RAYON < xp Then xp = X - _RAYON
        End If
        Return xp - dec
    End Function
    Public Function MaxX(Optional ByVal dec As Integer = 5) As Single
        'bornes supeieure pr la vue           
        Dim xp As Single = -10000
        If _TypeGeo = 1 Then
            If X > xp Then xp = X
            If X1 > xp Then xp = X1
        End If
        If _TypeGeo = 3 Or _TypeGeo = 2 Then
            If X > xp Then xp = X
            If X + _RAYON > xp Then xp = (X + _RAYON)
        End If
        Return xp + dec
    End Function
    Public Function MinY(Optional ByVal dec As Integer = 5) As Single
        'bornes inferieure pr la vue
        Dim yp As Single = 10000
        If _TypeGeo = 1 Then
            If Y < yp Then yp = Y
            If Y1 < yp Then yp = Y1
        End If
        If _TypeGeo = 3 Or _TypeGeo = 2 Then
            If Y < yp Then yp = Y
            If Y - _RAYON < yp Then yp = Y - _RAYON
        End If
        Return yp - dec
    End Function
    Public Function MaxY(Optional ByVal dec As Integer = 5) As Single
        'bornes supeieure pr la vue
        Dim yp As Single = -10000
        If _TypeGeo = 1 Then
            If Y > yp Then yp = Y
            If Y1 > yp Then yp = Y1
        End If
        If _TypeGeo = 3 Or _TypeGeo = 2 Then
            If Y > yp Then yp = Y
            If Y + _RAYON > yp Then yp = Y + _RAYON
        End If
        Return yp + dec
    End Function
    ''' <summary>
    ''' Coordinates are read through the rounding getters, so the copy gets 2-decimal values, and ID
    ''' receives the stored _ID rather than the computed key. Text, height, scale, colour, ligneDXF,
    ''' Block and isSelect are not copied.
    ''' </summary>
    Public Function Clone() As CEntity

        Dim ent As New CEntity(_TypeGeo)
        ent.X = X
        ent.Y = Y
        ent.X1 = X1
        ent.Y1 = Y1
        ent.RAYON = RAYON
        ent.ID = _ID
        ent.AngelDep = AngelDep
        ent.AngelEcart = AngelEcart
        ent.Touche = _Touche
        ent.TouchePointf = New System.Drawing.PointF(_TouchePointf.X, _TouchePointf.Y)
        Return ent
    End Function
End Class

''' <summary>
''' Entities are held in insertion order in an ArrayList; lookups scan it linearly by the computed
''' ID.
''' </summary>
Public Class CBlocDXFs
    Implements System.Collections.IEnumerable, System.Collections.ICollection

    Private _Entitys As New ArrayList

    Public LastIntTouche As String


    Public ReadOnly Property Count() As Integer Implements System.Collections.ICollection.Count
        Get
            Return _Entitys.Count
        End Get

    End Property

    ''' <summary>
    ''' Any failure, such as an out-of-range Key, returns Nothing instead of throwing.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal Key As Integer) As CBlocDXF
        Get
            Try
                Return _Entitys(Key)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
    End Property


    ''' <summary>
    ''' Compares against each entity's computed geometry ID, not against a value given to the ID
    ''' setter.
    ''' </summary>
    Public Sub Remove(ByVal ID As String)
        Dim i As Integer
        For i = 0 To _Entitys.Count - 1
            Dim ent As CBlocDXF = CType(_Entitys(i), CBlocDXF)
            If ent.ID = ID Then
                ' Leaving right after RemoveAt matters: the loop bound was fixed at the start, so
                ' continuing after the list shrinks could index past the end. Only the first match
                ' is removed.
                _Entitys.RemoveAt(i)
                Exit For
            End If
        Next
    End Sub
   

    ''' <summary>
    ''' The scan does not stop at a match, so with duplicate IDs the last match is returned; with
    ''' none, Nothing.
    ''' </summary>
    Public Function getByID(ByVal ID_obj As String) As CBlocDXF
        Dim r As Integer
        Dim o_obj As CBlocDXF = Nothing
        For r = 0 To _Entitys.Count - 1
            Dim o As CBlocDXF = CType(_Entitys(r), CBlocDXF)
            If o.ID = ID_obj Then
                o_obj = o
            End If
        Next
        Return o_obj
    End Function
    ''' <summary>
    ''' Found is never set to True, so every call appends, duplicates included.
    ''' </summary>
    Public Sub Add(ByRef Vobj As CBlocDXF)

        Dim Found As Boolean = False
        If Found = False Then

            _Entitys.Add(Vobj)
        End If
    End Sub


    Public Sub CopyTo(ByVal array As System.Array, ByVal index As Integer) Implements System.Collections.ICollection.CopyTo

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
End Class
