' Builds outline geometry for a part placed at (x1, y1) and turned by anglevis. The three
' generedessine routines work in local coordinates, rotate every point about (x1, y1) by anglevis
' * radians, and hand the results on one at a time through the shared XYCORDO array. After each
' straight segment is staged they call enregistre_type(1, 0, 0); after each arc they call
' enregistre_type(3, 0, 0). Because XYCORDO is overwritten for every element, each enregistre_type
' call must follow its own XYCORDO fill, with no other writer in between. DESSINElumière instead
' draws a two-cap outline straight onto Dessin_image with dessinepb, scaled by zoom and offset by
' origine.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32
Imports Microsoft.VisualBasic.ControlChars
Imports System.Drawing.Printing
Partial Public Class FormDessin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Emits 14 line segments: an outer outline of width m2, an inner outline of width m, and two
    ''' chamfer lines joining them. Local y grows from y1 toward y1 + longu, and x1 is the centre
    ''' line. For m = 8, m2 = 10 and longu = 20 we get MX2 = 5, MY2 = 4 and longu2 = 1. The outer
    ''' sides run from y1 to y1 + 19, the inner sides from y1 to y1 + 20, and the chamfers run from
    ''' (±5, 19) to (±4, 20).
    ''' </summary>
    Private Sub generedessinepartiefileter(ByVal x1 As Single, ByVal y1 As Single, ByVal m As Single, ByVal m2 As Single, ByVal longu As Integer)
        ' Produces nothing while longvis is zero, even when longu is not zero.
        If longvis = 0 Then Exit Sub
        Dim agl As Single
        Dim MVc, VC As CadPoint
        Dim MX2, MY2 As Single
        Dim PT As CadPoint
        Dim newPT As CadPoint
        Dim tpointx() As Single
        ReDim tpointx(4)

        ' VC is the pivot for every rotation below, so the point (x1, y1) stays fixed and the
        ' whole outline turns around it.
        VC.X = x1 : VC.Y = y1

        ' anglevis is in degrees and is turned into radians before it reaches rotationpoint.
        agl = anglevis * radians
        MX2 = m2 / 2
        MY2 = m / 2

        Dim longu2 As Single
        ' longu2 is the half-width difference, so the chamfer drops longu2 in y while it moves
        ' longu2 in x, which gives a 45-degree bevel. If m2 is smaller than m, longu2 is negative
        ' and the outer sides run past y1 + longu.
        longu2 = MX2 - MY2

        ' Each segment is built the same way: both endpoints are rotated, tpointx(1..2) holds the
        ' start, tpointx(3..4) holds the end, and those four values are copied into XYCORDO rows 0
        ' and 1.
        PT.X = x1 : PT.Y = y1
        rotationpoint(VC, PT, agl, newPT)
        tpointx(1) = newPT.X : tpointx(2) = newPT.Y

        ' Right half of the outer base line at y1; the next block mirrors it to the left so the
        ' full width is 2 * MX2 = m2.
        PT.X = x1 + MX2 : PT.Y = y1
        rotationpoint(VC, PT, agl, newPT)
        tpointx(3) = newPT.X : tpointx(4) = newPT.Y

        XYCORDO(0, 1) = tpointx(1)
        XYCORDO(0, 2) = tpointx(2)
        XYCORDO(1, 1) = tpointx(3)
        XYCORDO(1, 2) = tpointx(4)
        enregistre_type(1, 0, 0)

        PT.X = x1 : PT.Y = y1
        rotationpoint(VC, PT, agl, newPT)
        tpointx(1) = newPT.X : tpointx(2) = newPT.Y

        PT.X = x1 - MX2 : PT.Y = y1
        rotationpoint(VC, PT, agl, newPT)
        tpointx(3) = newPT.X : tpointx(4) = newPT.Y

        XYCORDO(0, 1) = tpointx(1)
        XYCORDO(0, 2) = tpointx(2)
        XYCORDO(1, 1) = tpointx(3)
        XYCORDO(1, 2) = tpointx(4)
        enregistre_type(1, 0, 0)

        ' Outer right side, stopping longu2 short of the full length where the chamfer begins.
        PT.X = x1 + MX2 : PT.Y = y1
        rotationpoint(VC, PT, agl, newPT)
        tpointx(1) = newPT.X : tpointx(2) = newPT.Y

        PT.X = x1 + MX2 : PT.Y = y1 + (longu - longu2)
        rotationpoint(VC, PT, agl, newPT)
        tpointx(3) = newPT.X : tpointx(4) = newPT.Y

        XYCORDO(0, 1) = tpointx(1)
        XYCORDO(0, 2) = tpointx(2)
        XYCORDO(1, 1) = tpointx(3)
        XYCORDO(1, 2) = tpointx(4)
        enregistre_type(1, 0, 0)

        PT.X = x1 - MX2 : PT.Y = y1
        rotationpoint(VC, PT, agl, newPT)
        tpointx(1) = newPT.X : tpointx(2) = newPT.Y

        PT.X = x1 - MX2 : PT.Y = y1 + (longu - longu2)
        rotationpoint(VC, PT, agl, newPT)
        tpointx(3) = newPT.X : tpointx(4) = newPT.Y

        XYCORDO(0, 1) = tpointx(1)
        XYCORDO(0, 2) = tpointx(2)
        XYCORDO(1, 1) = tpointx(3)
        XYCORDO(1, 2) = tpointx(4)
        enregistre_type(1, 0, 0)

        ' Outer top edge, drawn from the centre line outward in two halves at the chamfer start
        ' height.
        PT.X = x1 : PT.Y = y1 + (longu - longu2)
        rotationpoint(VC, PT, agl, newPT)
        tpointx(1) = newPT.X : tpointx(2) = newPT.Y

        PT.X = x1 + MX2 : PT.Y = y1 + (longu - longu2)
        rotationpoint(VC, PT, agl, newPT)
        tpointx(3) = newPT.X : tpointx(4) = newPT.Y

        XYCORDO(0, 1) = tpointx(1)
        XYCORDO(0, 2) = tpointx(2)
        XYCORDO(1, 1) = tpointx(3)
        XYCORDO(1, 2) = tpointx(4)
        enregistre_type(1, 0, 0)

        PT.X = x1 : PT.Y = y1 + (longu - longu2)
        rotationpoint(VC, PT, agl, newPT)
        tpointx(1) = newPT.X : tpointx(2) = newPT.Y

        PT.X = x1 - MX2 : PT.Y = y1 + (longu - longu2)
        rotationpoint(VC, PT, agl, newPT)
        tpointx(3) = newPT.X : tpointx(4) = newPT.Y

        XYCORDO(0, 1) = tpointx(1)
        XYCORDO(0, 2) = tpointx(2)
        XYCORDO(1, 1) = tpointx(3)
        XYCORDO(1, 2) = tpointx(4)
        enregistre_type(1, 0, 0)


        ' Inner outline of width m: its base line at y1, both sides over the full longu, and its
        ' end line at y1 + longu.
        PT.X = x1 : PT.Y = y1
        rotationpoint(VC, PT, agl, newPT)
        tpointx(1) = newPT.X : tpointx(2) = newPT.Y

        PT.X = x1 + MY2 : PT.Y = y1
        rotationpoint(VC, PT, agl, newPT)
        tpointx(3) = newPT.X : tpointx(4) = newPT.Y

        XYCORDO(0, 1) = tpointx(1)
        XYCORDO(0, 2) = tpointx(2)
        XYCORDO(1, 1) = tpointx(3)
        XYCORDO(1, 2) = tpointx(4)
        enregistre_type(1, 0, 0)

        PT.X = x1 : PT.Y = y1
        rotationpoint(VC, PT, agl, newPT)
        tpointx(1) = newPT.X : tpointx(2) = newPT.Y

        PT.X = x1 - MY2 : PT.Y = y1
        rotationpoint(VC, PT, agl, newPT)
        tpointx(3) = newPT.X : tpointx(4) = newPT.Y

        XYCORDO(0, 1) = tpointx(1)
        XYCORDO(0, 2) = tpointx(2)
        XYCORDO(1, 1) = tpointx(3)
        XYCORDO(1, 2) = tpointx(4)
        enregistre_type(1, 0, 0)

        PT.X = x1 + MY2 : PT.Y = y1
        rotationpoint(VC, PT, agl, newPT)
        tpointx(1) = newPT.X : tpointx(2) = newPT.Y

        PT.X = x1 + MY2 : PT.Y = y1 + longu
        rotationpoint(VC, PT, agl, newPT)
        tpointx(3) = newPT.X : tpointx(4) = newPT.Y

        XYCORDO(0, 1) = tpointx(1)
        XYCORDO(0, 2) = tpointx(2)
        XYCORDO(1, 1) = tpointx(3)
        XYCORDO(1, 2) = tpointx(4)
        enregistre_type(1, 0, 0)

        PT.X = x1 - MY2 : PT.Y = y1
        rotationpoint(VC, PT, agl, newPT)
        tpointx(1) = newPT.X : tpointx(2) = newPT.Y

        PT.X = x1 - MY2 : PT.Y = y1 + longu
        rotationpoint(VC, PT, agl, newPT)
        tpointx(3) = newPT.X : tpointx(4) = newPT.Y

        XYCORDO(0, 1) = tpointx(1)
        XYCORDO(0, 2) = tpointx(2)
        XYCORDO(1, 1) = tpointx(3)
        XYCORDO(1, 2) = tpointx(4)
        enregistre_type(1, 0, 0)

        PT.X = x1 : PT.Y = y1 + longu
        rotationpoint(VC, PT, agl, newPT)
        tpointx(1) = newPT.X : tpointx(2) = newPT.Y

        PT.X = x1 + MY2 : PT.Y = y1 + longu
        rotationpoint(VC, PT, agl, newPT)
        tpointx(3) = newPT.X : tpointx(4) = newPT.Y

        XYCORDO(0, 1) = tpointx(1)
        XYCORDO(0, 2) = tpointx(2)
        XYCORDO(1, 1) = tpointx(3)
        XYCORDO(1, 2) = tpointx(4)
        enregistre_type(1, 0, 0)

        PT.X = x1 : PT.Y = y1 + longu
        rotationpoint(VC, PT, agl, newPT)
        tpointx(1) = newPT.X : tpointx(2) = newPT.Y

        PT.X = x1 - MY2 : PT.Y = y1 + longu
        rotationpoint(VC, PT, agl, newPT)
        tpointx(3) = newPT.X : tpointx(4) = newPT.Y

        XYCORDO(0, 1) = tpointx(1)
        XYCORDO(0, 2) = tpointx(2)
        XYCORDO(1, 1) = tpointx(3)
        XYCORDO(1, 2) = tpointx(4)
        enregistre_type(1, 0, 0)


        ' Right chamfer, joining the end of the outer side to the end of the inner side; the next
        ' block is its mirror on the left.
        PT.X = x1 + MX2 : PT.Y = y1 + (longu - longu2)
        rotationpoint(VC, PT, agl, newPT)
        tpointx(1) = newPT.X : tpointx(2) = newPT.Y

        PT.X = x1 + MY2 : PT.Y = y1 + longu
        rotationpoint(VC, PT, agl, newPT)
        tpointx(3) = newPT.X : tpointx(4) = newPT.Y

        XYCORDO(0, 1) = tpointx(1)
        XYCORDO(0, 2) = tpointx(2)
        XYCORDO(1, 1) = tpointx(3)
        XYCORDO(1, 2) = tpointx(4)
        enregistre_type(1, 0, 0)


        PT.X = x1 - MX2 : PT.Y = y1 + (longu - longu2)
        rotationpoint(VC, PT, agl, newPT)
        tpointx(1) = newPT.X : tpointx(2) = newPT.Y

        PT.X = x1 - MY2 : PT.Y = y1 + longu
        rotationpoint(VC, PT, agl, newPT)
        tpointx(3) = newPT.X : tpointx(4) = newPT.Y

        XYCORDO(0, 1) = tpointx(1)
        XYCORDO(0, 2) = tpointx(2)
        XYCORDO(1, 1) = tpointx(3)
        XYCORDO(1, 2) = tpointx(4)
        enregistre_type(1, 0, 0)

    End Sub

    ''' <summary>
    ''' Emits 6 segments that form a rectangle 1.4 * m wide and m tall, on the side of y1 where y
    ''' decreases, opposite to where generedessinepartiefileter extends. The top and bottom edges
    ''' are each split at x1 into two halves. For m = 10, MX2 = 7 and MY2 = 10, so the corners are
    ''' (x1 ± 7, y1) and (x1 ± 7, y1 - 10) before rotation.
    ''' </summary>
    Private Sub generedessinetete(ByVal x1 As Single, ByVal y1 As Single, ByVal m As Single)
        Dim agl As Single
        Dim MVc, VC As CadPoint
        Dim MX2, MY2 As Single
        Dim PT As CadPoint
        Dim newPT As CadPoint
        Dim tpointx() As Single
        ReDim tpointx(4)

        VC.X = x1 : VC.Y = y1

        agl = anglevis * radians
        ' The half-width is 0.7 * m, so the full width is 1.4 * m.
        MX2 = (m / 2) : MX2 = (MX2 * 1.4)
        MY2 = m

        Dim longu2 As Single
        longu2 = MX2 - MY2

        ' Base edge at y1, from the centre to each side.
        PT.X = x1 : PT.Y = y1
        rotationpoint(VC, PT, agl, newPT)
        tpointx(1) = newPT.X : tpointx(2) = newPT.Y

        PT.X = x1 + MX2 : PT.Y = y1
        rotationpoint(VC, PT, agl, newPT)
        tpointx(3) = newPT.X : tpointx(4) = newPT.Y

        XYCORDO(0, 1) = tpointx(1)
        XYCORDO(0, 2) = tpointx(2)
        XYCORDO(1, 1) = tpointx(3)
        XYCORDO(1, 2) = tpointx(4)
        enregistre_type(1, 0, 0)

        PT.X = x1 : PT.Y = y1
        rotationpoint(VC, PT, agl, newPT)
        tpointx(1) = newPT.X : tpointx(2) = newPT.Y

        PT.X = x1 - MX2 : PT.Y = y1
        rotationpoint(VC, PT, agl, newPT)
        tpointx(3) = newPT.X : tpointx(4) = newPT.Y

        XYCORDO(0, 1) = tpointx(1)
        XYCORDO(0, 2) = tpointx(2)
        XYCORDO(1, 1) = tpointx(3)
        XYCORDO(1, 2) = tpointx(4)
        enregistre_type(1, 0, 0)

        ' Far edge at y1 - MY2, also drawn from the centre outward.
        PT.X = x1 : PT.Y = y1 - MY2
        rotationpoint(VC, PT, agl, newPT)
        tpointx(1) = newPT.X : tpointx(2) = newPT.Y

        PT.X = x1 + MX2 : PT.Y = y1 - MY2
        rotationpoint(VC, PT, agl, newPT)
        tpointx(3) = newPT.X : tpointx(4) = newPT.Y

        XYCORDO(0, 1) = tpointx(1)
        XYCORDO(0, 2) = tpointx(2)
        XYCORDO(1, 1) = tpointx(3)
        XYCORDO(1, 2) = tpointx(4)
        enregistre_type(1, 0, 0)

        PT.X = x1 : PT.Y = y1 - MY2
        rotationpoint(VC, PT, agl, newPT)
        tpointx(1) = newPT.X : tpointx(2) = newPT.Y

        PT.X = x1 - MX2 : PT.Y = y1 - MY2
        rotationpoint(VC, PT, agl, newPT)
        tpointx(3) = newPT.X : tpointx(4) = newPT.Y

        XYCORDO(0, 1) = tpointx(1)
        XYCORDO(0, 2) = tpointx(2)
        XYCORDO(1, 1) = tpointx(3)
        XYCORDO(1, 2) = tpointx(4)
        enregistre_type(1, 0, 0)


        ' Right and left sides, joining the base edge to the far edge.
        PT.X = x1 + MX2 : PT.Y = y1
        rotationpoint(VC, PT, agl, newPT)
        tpointx(1) = newPT.X : tpointx(2) = newPT.Y

        PT.X = x1 + MX2 : PT.Y = y1 - MY2
        rotationpoint(VC, PT, agl, newPT)
        tpointx(3) = newPT.X : tpointx(4) = newPT.Y

        XYCORDO(0, 1) = tpointx(1)
        XYCORDO(0, 2) = tpointx(2)
        XYCORDO(1, 1) = tpointx(3)
        XYCORDO(1, 2) = tpointx(4)
        enregistre_type(1, 0, 0)

        PT.X = x1 - MX2 : PT.Y = y1
        rotationpoint(VC, PT, agl, newPT)
        tpointx(1) = newPT.X : tpointx(2) = newPT.Y

        PT.X = x1 - MX2 : PT.Y = y1 - MY2
        rotationpoint(VC, PT, agl, newPT)
        tpointx(3) = newPT.X : tpointx(4) = newPT.Y

        XYCORDO(0, 1) = tpointx(1)
        XYCORDO(0, 2) = tpointx(2)
        XYCORDO(1, 1) = tpointx(3)
        XYCORDO(1, 2) = tpointx(4)
        enregistre_type(1, 0, 0)

    End Sub

    ''' <summary>
    ''' Emits 8 line segments and 4 arcs. Every dimension is a multiple of the scale factor rect,
    ''' which is picked from Mdimensiongrand. Arcs are staged as: centre in XYCORDO row 0, radius in
    ''' XYCORDO(1, 1), start angle in degrees in XYCORDO(1, 2), and signed sweep in XYCORDO(2, 1).
    ''' </summary>
    Private Sub generedessinetete2(ByVal x1 As Single, ByVal y1 As Single, ByVal m As Single)
        Dim agl As Single
        Dim VC As CadPoint
        Dim MVc() As Single
        Dim MX2, MY2 As Single
        Dim PT As CadPoint
        Dim newPT As CadPoint
        Dim tpointx() As Single
        Dim K As Single
        Dim rect As Single
        Dim xtype As Single
        Dim ytype As Single

        Dim longueur2 As Single
        Dim agl2 As Single
        Dim longxtypec As Single

        ' The bands map Mdimensiongrand to rect. For example, 10 gives rect = 0.95, so the outer
        ' half-width 11 * rect is 10.45 and the height 7 * rect is 6.65.
        Select Case Mdimensiongrand
            Case 3 To 3.99
                rect = 0.35
            Case 4 To 4.99
                rect = 0.4
            Case 5 To 5.99
                rect = 0.55
            Case 6 To 7.99
                rect = 0.65
            Case 8 To 9.99
                rect = 0.78
            Case 10 To 11.99
                rect = 0.95
            Case 12 To 13.99
                rect = 1.15
            Case 14 To 15.99
                rect = 1.32
            Case 16 To 17.99
                rect = 1.52
            Case 18 To 19.99
                rect = 1.74
            Case 20 To 21.99
                rect = 1.9
            Case 22 To 23.99
                rect = 2.1
            Case 24 To 26.99
                rect = 2.4
            Case 27 To 29.99
                rect = 2.5
            Case 30
                rect = 2.8
            ' Values below 3, above 30, or falling between a band's upper bound and the next lower
            ' bound (such as 3.995) all get rect = 1.
            Case Else
                rect = 1
        End Select

        ' Index 5 is needed because the arc blocks keep the sweep in tpointx(5).
        ReDim tpointx(5)

        VC.X = x1 : VC.Y = y1

        agl = anglevis * radians


        PT.X = x1 : PT.Y = y1
        rotationpoint(VC, PT, agl, newPT)
        tpointx(1) = newPT.X : tpointx(2) = newPT.Y

        ' Base line at y1, reaching 11 * rect to each side of the centre.
        PT.X = x1 + 11 * rect : PT.Y = y1
        rotationpoint(VC, PT, agl, newPT)
        tpointx(3) = newPT.X : tpointx(4) = newPT.Y

        XYCORDO(0, 1) = tpointx(1)
        XYCORDO(0, 2) = tpointx(2)
        XYCORDO(1, 1) = tpointx(3)
        XYCORDO(1, 2) = tpointx(4)
        enregistre_type(1, 0, 0)

        PT.X = x1 : PT.Y = y1
        rotationpoint(VC, PT, agl, newPT)
        tpointx(1) = newPT.X : tpointx(2) = newPT.Y

        PT.X = x1 - 11 * rect : PT.Y = y1
        rotationpoint(VC, PT, agl, newPT)
        tpointx(3) = newPT.X : tpointx(4) = newPT.Y

        XYCORDO(0, 1) = tpointx(1)
        XYCORDO(0, 2) = tpointx(2)
        XYCORDO(1, 1) = tpointx(3)
        XYCORDO(1, 2) = tpointx(4)
        enregistre_type(1, 0, 0)



        ' Outer sides at ±11 * rect, rising to y1 - 7 * rect.
        PT.X = x1 + 11 * rect : PT.Y = y1
        rotationpoint(VC, PT, agl, newPT)
        tpointx(1) = newPT.X : tpointx(2) = newPT.Y

        PT.X = x1 + 11 * rect : PT.Y = y1 - 7 * rect
        rotationpoint(VC, PT, agl, newPT)
        tpointx(3) = newPT.X : tpointx(4) = newPT.Y

        XYCORDO(0, 1) = tpointx(1)
        XYCORDO(0, 2) = tpointx(2)
        XYCORDO(1, 1) = tpointx(3)
        XYCORDO(1, 2) = tpointx(4)
        enregistre_type(1, 0, 0)


        PT.X = x1 - 11 * rect : PT.Y = y1
        rotationpoint(VC, PT, agl, newPT)
        tpointx(1) = newPT.X : tpointx(2) = newPT.Y

        PT.X = x1 - 11 * rect : PT.Y = y1 - 7 * rect
        rotationpoint(VC, PT, agl, newPT)
        tpointx(3) = newPT.X : tpointx(4) = newPT.Y

        XYCORDO(0, 1) = tpointx(1)
        XYCORDO(0, 2) = tpointx(2)
        XYCORDO(1, 1) = tpointx(3)
        XYCORDO(1, 2) = tpointx(4)
        enregistre_type(1, 0, 0)


        ' Inner sides at ±5.5 * rect, spanning the same height as the outer sides.
        PT.X = x1 + 5.5 * rect : PT.Y = y1
        rotationpoint(VC, PT, agl, newPT)
        tpointx(1) = newPT.X : tpointx(2) = newPT.Y

        PT.X = x1 + 5.5 * rect : PT.Y = y1 - 7 * rect
        rotationpoint(VC, PT, agl, newPT)
        tpointx(3) = newPT.X : tpointx(4) = newPT.Y

        XYCORDO(0, 1) = tpointx(1)
        XYCORDO(0, 2) = tpointx(2)
        XYCORDO(1, 1) = tpointx(3)
        XYCORDO(1, 2) = tpointx(4)
        enregistre_type(1, 0, 0)


        PT.X = x1 - 5.5 * rect : PT.Y = y1
        rotationpoint(VC, PT, agl, newPT)
        tpointx(1) = newPT.X : tpointx(2) = newPT.Y

        PT.X = x1 - 5.5 * rect : PT.Y = y1 - 7 * rect
        rotationpoint(VC, PT, agl, newPT)
        tpointx(3) = newPT.X : tpointx(4) = newPT.Y

        XYCORDO(0, 1) = tpointx(1)
        XYCORDO(0, 2) = tpointx(2)
        XYCORDO(1, 1) = tpointx(3)
        XYCORDO(1, 2) = tpointx(4)
        enregistre_type(1, 0, 0)


        ' Cross line at y1 - 8 * rect, one rect beyond the ends of the sides, reaching ±8.25 *
        ' rect.
        PT.X = x1 : PT.Y = y1 - (8 * rect)
        rotationpoint(VC, PT, agl, newPT)
        tpointx(1) = newPT.X : tpointx(2) = newPT.Y

        PT.X = x1 + (8.25 * rect) : PT.Y = y1 - (8 * rect)
        rotationpoint(VC, PT, agl, newPT)
        tpointx(3) = newPT.X : tpointx(4) = newPT.Y

        XYCORDO(0, 1) = tpointx(1)
        XYCORDO(0, 2) = tpointx(2)
        XYCORDO(1, 1) = tpointx(3)
        XYCORDO(1, 2) = tpointx(4)
        enregistre_type(1, 0, 0)

        PT.X = x1 : PT.Y = y1 - (8 * rect)
        rotationpoint(VC, PT, agl, newPT)
        tpointx(1) = newPT.X : tpointx(2) = newPT.Y

        PT.X = x1 - (8.25 * rect) : PT.Y = y1 - (8 * rect)
        rotationpoint(VC, PT, agl, newPT)
        tpointx(3) = newPT.X : tpointx(4) = newPT.Y

        XYCORDO(0, 1) = tpointx(1)
        XYCORDO(0, 2) = tpointx(2)
        XYCORDO(1, 1) = tpointx(3)
        XYCORDO(1, 2) = tpointx(4)
        enregistre_type(1, 0, 0)

        ReDim MVc(2)


        ' The arc's start direction is 230 degrees and its sweep is -78.94 degrees. agl2 ends up
        ' holding the start direction in radians, and the sweep is kept in tpointx(5).
        longueur2 = 230
        agl2 = 78.94
        agl2 = agl2 * -1
        tpointx(5) = agl2
        K = (longueur2 * radians) + (agl2 * radians)
        agl2 = (longueur2 * radians)
        longueur2 = K

        ' The arc centre is built in unrotated local coordinates and saved in MVc, so the start
        ' point can be found on the circle before any rotation. Only the rotated centre goes into
        ' tpointx(2..3).
        PT.X = x1 + (8.25 * rect) : PT.Y = y1 - (3.46 * rect)
        MVc(1) = PT.X
        MVc(2) = PT.Y
        rotationpoint(VC, PT, agl, newPT)
        tpointx(2) = newPT.X : tpointx(3) = newPT.Y

        ' Radius 4.35 * rect. For rect = 1, the 230-degree point lies near (x1 + 5.45, y1 - 6.79),
        ' close to the top of the +5.5 * rect inner side.
        tpointx(1) = 4.35 * rect

        xtype = (Math.Cos(agl2) * tpointx(1)) + MVc(1)
        ytype = (Math.Sin(agl2) * tpointx(1)) + MVc(2)

        ' The start point is rotated too, so the start angle found from the rotated centre and
        ' point already includes the anglevis turn. The centre and the angle then stay consistent
        ' with the rotated segments.
        PT.X = xtype : PT.Y = ytype
        rotationpoint(VC, PT, agl, newPT)

        longxtypec = newPT.X - tpointx(2)
        K = newPT.Y - tpointx(3)
        ' agl2L turns the rotated centre-to-start offset into a direction. It is converted to
        ' degrees and stored as 360 minus that value, which is the start angle staged for type 3.
        tpointx(4) = agl2L(longxtypec, K)

        K = tpointx(4) * degrées
        K = 360 - K

        ' tpointx(1) carries the radius and tpointx(5) the signed sweep, so these slots must not
        ' be reused between the arc set-up and this copy.
        XYCORDO(0, 1) = tpointx(2)
        XYCORDO(0, 2) = tpointx(3)
        XYCORDO(1, 1) = tpointx(1)
        XYCORDO(1, 2) = K
        XYCORDO(2, 1) = tpointx(5)
        enregistre_type(3, 0, 0)

        ' Second arc on the left, centred at x1 - 8.25 * rect, with the same radius, start
        ' direction and sweep as the first arc.
        longueur2 = 230
        agl2 = 78.94
        agl2 = agl2 * -1
        tpointx(5) = agl2
        K = (longueur2 * radians) + (agl2 * radians)
        agl2 = (longueur2 * radians)
        longueur2 = K

        PT.X = x1 - (8.25 * rect) : PT.Y = y1 - (3.46 * rect)
        MVc(1) = PT.X
        MVc(2) = PT.Y
        rotationpoint(VC, PT, agl, newPT)
        tpointx(2) = newPT.X : tpointx(3) = newPT.Y

        tpointx(1) = 4.35 * rect

        xtype = (Math.Cos(agl2) * tpointx(1)) + MVc(1)
        ytype = (Math.Sin(agl2) * tpointx(1)) + MVc(2)

        PT.X = xtype : PT.Y = ytype
        rotationpoint(VC, PT, agl, newPT)
        longxtypec = newPT.X - tpointx(2)
        K = newPT.Y - tpointx(3)
        tpointx(4) = agl2L(longxtypec, K)

        K = tpointx(4) * degrées
        K = 360 - K


        XYCORDO(0, 1) = tpointx(2)
        XYCORDO(0, 2) = tpointx(3)
        XYCORDO(1, 1) = tpointx(1)
        XYCORDO(1, 2) = K
        XYCORDO(2, 1) = tpointx(5)
        enregistre_type(3, 0, 0)


        ' Larger arc of radius 13.59 * rect, centred at (x1, y1 + 5.58 * rect). At 270 degrees its
        ' point lies at y1 - 8.01 * rect, right next to the cross line at y1 - 8 * rect.
        longueur2 = 270
        agl2 = 24
        agl2 = agl2 * -1
        tpointx(5) = agl2
        K = (longueur2 * radians) + (agl2 * radians)
        agl2 = (longueur2 * radians)
        longueur2 = K

        PT.X = x1 : PT.Y = y1 + (5.58 * rect)
        MVc(1) = PT.X
        MVc(2) = PT.Y
        rotationpoint(VC, PT, agl, newPT)
        tpointx(2) = newPT.X : tpointx(3) = newPT.Y

        tpointx(1) = 13.59 * rect

        xtype = (Math.Cos(agl2) * tpointx(1)) + MVc(1)
        ytype = (Math.Sin(agl2) * tpointx(1)) + MVc(2)

        PT.X = xtype : PT.Y = ytype
        rotationpoint(VC, PT, agl, newPT)
        longxtypec = newPT.X - tpointx(2)
        K = newPT.Y - tpointx(3)
        tpointx(4) = agl2L(longxtypec, K)

        K = tpointx(4) * degrées
        K = 360 - K


        XYCORDO(0, 1) = tpointx(2)
        XYCORDO(0, 2) = tpointx(3)
        XYCORDO(1, 1) = tpointx(1)
        XYCORDO(1, 2) = K
        XYCORDO(2, 1) = tpointx(5)
        enregistre_type(3, 0, 0)


        ' The angle -24 times -1 gives a sweep of +24. This arc therefore mirrors the previous one
        ' (sweep -24) about the 270-degree direction, and together they span 48 degrees.
        longueur2 = 270
        agl2 = -24
        agl2 = agl2 * -1
        tpointx(5) = agl2
        K = (longueur2 * radians) + (agl2 * radians)
        agl2 = (longueur2 * radians)
        longueur2 = K

        PT.X = x1 : PT.Y = y1 + (5.58 * rect)
        MVc(1) = PT.X
        MVc(2) = PT.Y
        rotationpoint(VC, PT, agl, newPT)
        tpointx(2) = newPT.X : tpointx(3) = newPT.Y

        tpointx(1) = 13.59 * rect

        xtype = (Math.Cos(agl2) * tpointx(1)) + MVc(1)
        ytype = (Math.Sin(agl2) * tpointx(1)) + MVc(2)

        PT.X = xtype : PT.Y = ytype
        rotationpoint(VC, PT, agl, newPT)
        longxtypec = newPT.X - tpointx(2)
        K = newPT.Y - tpointx(3)
        tpointx(4) = agl2L(longxtypec, K)

        K = tpointx(4) * degrées
        K = 360 - K


        XYCORDO(0, 1) = tpointx(2)
        XYCORDO(0, 2) = tpointx(3)
        XYCORDO(1, 1) = tpointx(1)
        XYCORDO(1, 2) = K
        XYCORDO(2, 1) = tpointx(5)
        enregistre_type(3, 0, 0)

    End Sub

    ''' <summary>
    ''' Draws two half-circles of radius diamètre / 2, centred on (x1, y1) and (x2, y2), and the two
    ''' lines parallel to the segment between them at that same offset. The result is a closed
    ''' outline with rounded ends. anglo is in radians, because it is subtracted from an angle
    ''' already converted with radians. Unlike the generators above, this draws straight onto
    ''' Dessin_image and stages nothing in XYCORDO.
    ''' </summary>
    Friend Sub DESSINElumière(ByVal diamètre As Single, ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal anglo As Single)
        'lumiére
        Dim agrad, angr As Single
        Dim ptlisle4, ptlisle5 As CadLine
        Dim pnom = vbCrLf
        ' Start angle 90 degrees minus anglo, given in degrees with a sweep of 180. For anglo = 0
        ' the first cap covers 90 to 270 degrees.
        agrad = (90 * radians) - anglo
        agrad = agrad * degrées
        angr = 180
        ' Centres and radius are multiplied by zoom here, while origine.Left and origine.Top are
        ' passed for the offset. The arc calls pass 3 where the line calls below pass 1.
        Call dessinepb(Dessin_image, x1 * zoom, y1 * zoom, (diamètre / 2) * zoom, agrad, angr, 0 * zoom, 3, 3, origine.Left, origine.Top, "")


        ' The start angle is 180 degrees later than the first cap's, so the second cap is the
        ' opposite half-circle. For anglo = 0 it covers 270 to 450 degrees.
        agrad = (270 * radians) - anglo
        agrad = agrad * degrées
        angr = 180
        Call dessinepb(Dessin_image, x2 * zoom, y2 * zoom, (diamètre / 2) * zoom, agrad, angr, 0 * zoom, 3, 3, origine.Left, origine.Top, "")

        ' The offset lines are computed in unscaled units. Only their endpoints are multiplied by
        ' zoom when drawn, so scaling stays the same as for the caps.
        Call parrallèledroite1(x1, y1, x2, y2, (diamètre / 2) * 1, ptlisle4)

        Call parrallèledroite2(x1, y1, x2, y2, (diamètre / 2) * 1, ptlisle5)

        ' Each parallel line is drawn as a single segment between its two computed endpoints.
        Call dessinepb(Dessin_image, ptlisle4.p1.X * zoom, ptlisle4.p1.Y * zoom, ptlisle4.p2.X * zoom, ptlisle4.p2.Y * zoom, 0, 0, 1, 3, origine.Left, origine.Top, "")

        Call dessinepb(Dessin_image, ptlisle5.p1.X * zoom, ptlisle5.p1.Y * zoom, ptlisle5.p2.X * zoom, ptlisle5.p2.Y * zoom, 0, 0, 1, 3, origine.Left, origine.Top, "")
    End Sub
End Class
