' Draws a screw as straight segments and arcs on Dessin_image, in the screw's local frame. One
' routine draws the threaded shank and three draw head outlines. Each point is built relative to
' (x1, y1) and passed through rotationpoint with pt1 = (x1, y1) and the angle anglevis * radians.
' It is multiplied by zoom only at the dessinepb call, which also receives origine.Left and
' origine.Top. The routines share form state (anglevis, zoom, origine, Dessin_image, longvis,
' Mdimensiongrand, outil). generedessine_vis chooses the drawing sequence from outil.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class FormDessin
	Inherits System.Windows.Forms.Form
#Region "Déclaration des variables"

#End Region
#Region "Gestion des vis de serrage"
	''' <summary>
	''' Draws the shank outline as fourteen segments, each made from two points. The outer lines sit
	''' at half of m2 and stop short of longu by (m2 - m) / 2. The inner lines sit at half of m and
	''' run the full longu. Two slanted segments join the outer line ends to the inner line ends.
	''' Example: m = 6, m2 = 8, longu = 20 gives moitiemajeur = 4, moitieMineur = 3 and
	''' epaisseurtableau = 1. The outer lines at x1 ± 4 end at y1 + 19, and the inner lines at x1 ±
	''' 3 end at y1 + 20.
	''' </summary>
	Private Sub dessinepartiefileter(ByVal x1 As Single, ByVal y1 As Single, ByVal m As Single, ByVal m2 As Single, ByVal longu As Integer)
		' The guard reads the form field longvis, not the longu argument. When longvis is 0,
		' nothing is drawn, whatever length the caller passes.
		If longvis = 0 Then Exit Sub
		
		Dim agl As Single
		Dim pt1, pt2 As CadPoint
		Dim moitiemajeur, moitieMineur As Single
		
		Dim pthaut, ptbas As CadPoint
		' Only indices 1 to 4 are used: start X, start Y, end X, end Y of the current rotated
		' segment. The array is overwritten before each dessinepb call.
		Dim coordGaugauche(4) As Single
		pt1.X = x1
		pt1.Y = y1
		' The same angle rotates every point, so the whole shank turns as one rigid shape with
		' (x1, y1) as pt1.
		agl = anglevis * radians
		moitiemajeur = m2 / 2
		moitieMineur = m / 2
		Dim epaisseurtableau As Single
		
		' This is the drop of each outer line below longu. It lets the chamfer segments at the end
		' reach from the outer half-width to the inner half-width over this distance. If m exceeds
		' m2, the value is negative and the outer lines run past longu.
		epaisseurtableau = moitiemajeur - moitieMineur
		'#######géneration de la petite forme################
		pt2.X = x1: pt2.Y = y1
		' With pt2 equal to pt1, this rotation returns the start point itself in rotated form.
		' Every segment is therefore recomputed in full, even when it starts at the origin.
		Call rotationpoint(pt1, pt2, agl, pthaut) '#######partie supérieur
		coordGaugauche(1) = pthaut.X
		coordGaugauche(2) = pthaut.Y
		pt2.X = x1 + moitiemajeur: pt2.Y = y1
		
		Call rotationpoint(pt1, pt2, agl, pthaut) '#######partie supérieur
		coordGaugauche(3) = pthaut.X
		coordGaugauche(4) = pthaut.Y
		' The start and end points are scaled by zoom after rotation, so the rotation happens in
		' model units. The origin offsets are passed separately to dessinepb, not added here.
		Call dessinepb(Dessin_image, coordGaugauche(1) * zoom, coordGaugauche(2) * zoom, coordGaugauche(3) * zoom, coordGaugauche(4) * zoom, 0, 0, 1, 3, origine.Left, origine.Top, "")
		pt2.X = x1: pt2.Y = y1
		Call rotationpoint(pt1, pt2, agl, pthaut) '#######partie supérieur
		coordGaugauche(1) = pthaut.X
		coordGaugauche(2) = pthaut.Y
		pt2.X = x1 - moitiemajeur: pt2.Y = y1
		
		Call rotationpoint(pt1, pt2, agl, pthaut) '#######partie supérieur
		coordGaugauche(3) = pthaut.X
		coordGaugauche(4) = pthaut.Y
		Call dessinepb(Dessin_image, coordGaugauche(1) * zoom, coordGaugauche(2) * zoom, coordGaugauche(3) * zoom, coordGaugauche(4) * zoom, 0, 0, 1, 3, origine.Left, origine.Top, "")
		
		pt2.X = x1 + moitiemajeur: pt2.Y = y1
		Call rotationpoint(pt1, pt2, agl, pthaut) '#######partie supérieur
		coordGaugauche(1) = pthaut.X
		coordGaugauche(2) = pthaut.Y
		' The right outer line runs from y1 to y1 + longu - epaisseurtableau. With the example
		' numbers above, that is y1 to y1 + 19.
		pt2.X = x1 + moitiemajeur: pt2.Y = y1 + (longu - epaisseurtableau)
		
		Call rotationpoint(pt1, pt2, agl, pthaut) '#######partie supérieur
		coordGaugauche(3) = pthaut.X
		coordGaugauche(4) = pthaut.Y
		Call dessinepb(Dessin_image, coordGaugauche(1) * zoom, coordGaugauche(2) * zoom, coordGaugauche(3) * zoom, coordGaugauche(4) * zoom, 0, 0, 1, 3, origine.Left, origine.Top, "")
		
		pt2.X = x1 - moitiemajeur: pt2.Y = y1
		Call rotationpoint(pt1, pt2, agl, pthaut) '#######partie supérieur
		coordGaugauche(1) = pthaut.X
		coordGaugauche(2) = pthaut.Y
		pt2.X = x1 - moitiemajeur: pt2.Y = y1 + (longu - epaisseurtableau)
		
		Call rotationpoint(pt1, pt2, agl, pthaut) '#######partie supérieur
		coordGaugauche(3) = pthaut.X
		coordGaugauche(4) = pthaut.Y
		Call dessinepb(Dessin_image, coordGaugauche(1) * zoom, coordGaugauche(2) * zoom, coordGaugauche(3) * zoom, coordGaugauche(4) * zoom, 0, 0, 1, 3, origine.Left, origine.Top, "")
		
		pt2.X = x1: pt2.Y = y1 + (longu - epaisseurtableau)
		Call rotationpoint(pt1, pt2, agl, pthaut) '#######partie supérieur
		coordGaugauche(1) = pthaut.X
		coordGaugauche(2) = pthaut.Y
		pt2.X = x1 + moitiemajeur: pt2.Y = y1 + (longu - epaisseurtableau)
		
		Call rotationpoint(pt1, pt2, agl, pthaut) '#######partie supérieur
		coordGaugauche(3) = pthaut.X
		coordGaugauche(4) = pthaut.Y
		Call dessinepb(Dessin_image, coordGaugauche(1) * zoom, coordGaugauche(2) * zoom, coordGaugauche(3) * zoom, coordGaugauche(4) * zoom, 0, 0, 1, 3, origine.Left, origine.Top, "")
		
		pt2.X = x1: pt2.Y = y1 + (longu - epaisseurtableau)
		Call rotationpoint(pt1, pt2, agl, pthaut) '#######partie supérieur
		coordGaugauche(1) = pthaut.X
		coordGaugauche(2) = pthaut.Y
		pt2.X = x1 - moitiemajeur: pt2.Y = y1 + (longu - epaisseurtableau)
		
		Call rotationpoint(pt1, pt2, agl, pthaut) '#######partie supérieur
		coordGaugauche(3) = pthaut.X
		coordGaugauche(4) = pthaut.Y
		Call dessinepb(Dessin_image, coordGaugauche(1) * zoom, coordGaugauche(2) * zoom, coordGaugauche(3) * zoom, coordGaugauche(4) * zoom, 0, 0, 1, 3, origine.Left, origine.Top, "")
		' The segments from here on repeat the previous pattern at the inner half-width
		' moitieMineur, and these lines run to the full y1 + longu.
		pt2.X = x1: pt2.Y = y1
		Call rotationpoint(pt1, pt2, agl, pthaut) '#######partie supérieur
		coordGaugauche(1) = pthaut.X
		coordGaugauche(2) = pthaut.Y
		pt2.X = x1 + moitieMineur: pt2.Y = y1
		
		Call rotationpoint(pt1, pt2, agl, pthaut) '#######partie supérieur
		coordGaugauche(3) = pthaut.X
		coordGaugauche(4) = pthaut.Y
		Call dessinepb(Dessin_image, coordGaugauche(1) * zoom, coordGaugauche(2) * zoom, coordGaugauche(3) * zoom, coordGaugauche(4) * zoom, 0, 0, 1, 3, origine.Left, origine.Top, "")
		
		pt2.X = x1: pt2.Y = y1
		Call rotationpoint(pt1, pt2, agl, pthaut) '#######partie supérieur
		coordGaugauche(1) = pthaut.X
		coordGaugauche(2) = pthaut.Y
		pt2.X = x1 - moitieMineur: pt2.Y = y1
		
		Call rotationpoint(pt1, pt2, agl, pthaut) '#######partie supérieur
		coordGaugauche(3) = pthaut.X
		coordGaugauche(4) = pthaut.Y
		Call dessinepb(Dessin_image, coordGaugauche(1) * zoom, coordGaugauche(2) * zoom, coordGaugauche(3) * zoom, coordGaugauche(4) * zoom, 0, 0, 1, 3, origine.Left, origine.Top, "")
		
		pt2.X = x1 + moitieMineur: pt2.Y = y1
		Call rotationpoint(pt1, pt2, agl, pthaut) '#######partie supérieur
		coordGaugauche(1) = pthaut.X
		coordGaugauche(2) = pthaut.Y
		' The inner lines end at y1 + longu, one epaisseurtableau further than the outer lines, so
		' the outline closes there with the two short inner caps that follow.
		pt2.X = x1 + moitieMineur: pt2.Y = y1 + longu
		
		Call rotationpoint(pt1, pt2, agl, pthaut) '#######partie supérieur
		coordGaugauche(3) = pthaut.X
		coordGaugauche(4) = pthaut.Y
		Call dessinepb(Dessin_image, coordGaugauche(1) * zoom, coordGaugauche(2) * zoom, coordGaugauche(3) * zoom, coordGaugauche(4) * zoom, 0, 0, 1, 3, origine.Left, origine.Top, "")
		
		pt2.X = x1 - moitieMineur: pt2.Y = y1
		Call rotationpoint(pt1, pt2, agl, pthaut) '#######partie supérieur
		coordGaugauche(1) = pthaut.X
		coordGaugauche(2) = pthaut.Y
		pt2.X = x1 - moitieMineur: pt2.Y = y1 + longu
		
		Call rotationpoint(pt1, pt2, agl, pthaut) '#######partie supérieur
		coordGaugauche(3) = pthaut.X
		coordGaugauche(4) = pthaut.Y
		Call dessinepb(Dessin_image, coordGaugauche(1) * zoom, coordGaugauche(2) * zoom, coordGaugauche(3) * zoom, coordGaugauche(4) * zoom, 0, 0, 1, 3, origine.Left, origine.Top, "")
		
		pt2.X = x1: pt2.Y = y1 + longu
		Call rotationpoint(pt1, pt2, agl, pthaut) '#######partie supérieur
		coordGaugauche(1) = pthaut.X
		coordGaugauche(2) = pthaut.Y
		pt2.X = x1 + moitieMineur: pt2.Y = y1 + longu
		
		Call rotationpoint(pt1, pt2, agl, pthaut) '#######partie supérieur
		coordGaugauche(3) = pthaut.X
		coordGaugauche(4) = pthaut.Y
		Call dessinepb(Dessin_image, coordGaugauche(1) * zoom, coordGaugauche(2) * zoom, coordGaugauche(3) * zoom, coordGaugauche(4) * zoom, 0, 0, 1, 3, origine.Left, origine.Top, "")
		
		pt2.X = x1: pt2.Y = y1 + longu
		Call rotationpoint(pt1, pt2, agl, pthaut) '#######partie supérieur
		coordGaugauche(1) = pthaut.X
		coordGaugauche(2) = pthaut.Y
		pt2.X = x1 - moitieMineur: pt2.Y = y1 + longu
		
		Call rotationpoint(pt1, pt2, agl, pthaut) '#######partie supérieur
		coordGaugauche(3) = pthaut.X
		coordGaugauche(4) = pthaut.Y
		Call dessinepb(Dessin_image, coordGaugauche(1) * zoom, coordGaugauche(2) * zoom, coordGaugauche(3) * zoom, coordGaugauche(4) * zoom, 0, 0, 1, 3, origine.Left, origine.Top, "")
		' These two slanted segments run from each outer line end (± moitiemajeur, longu -
		' epaisseurtableau) to the matching inner end (± moitieMineur, longu). With m = 6, m2 = 8
		' and longu = 20, they run from (x1 + 4, y1 + 19) to (x1 + 3, y1 + 20) and the mirror
		' pair.
		pt2.X = x1 + moitiemajeur: pt2.Y = y1 + (longu - epaisseurtableau)
		Call rotationpoint(pt1, pt2, agl, pthaut) '#######partie supérieur
		coordGaugauche(1) = pthaut.X
		coordGaugauche(2) = pthaut.Y
		pt2.X = x1 + moitieMineur: pt2.Y = y1 + longu
		
		Call rotationpoint(pt1, pt2, agl, pthaut) '#######partie supérieur
		coordGaugauche(3) = pthaut.X
		coordGaugauche(4) = pthaut.Y
		Call dessinepb(Dessin_image, coordGaugauche(1) * zoom, coordGaugauche(2) * zoom, coordGaugauche(3) * zoom, coordGaugauche(4) * zoom, 0, 0, 1, 3, origine.Left, origine.Top, "")
		
		pt2.X = x1 - moitiemajeur: pt2.Y = y1 + (longu - epaisseurtableau)
		Call rotationpoint(pt1, pt2, agl, pthaut) '#######partie supérieur
		coordGaugauche(1) = pthaut.X
		coordGaugauche(2) = pthaut.Y
		pt2.X = x1 - moitieMineur: pt2.Y = y1 + longu
		
		Call rotationpoint(pt1, pt2, agl, pthaut) '#######partie supérieur
		coordGaugauche(3) = pthaut.X
		coordGaugauche(4) = pthaut.Y
		Call dessinepb(Dessin_image, coordGaugauche(1) * zoom, coordGaugauche(2) * zoom, coordGaugauche(3) * zoom, coordGaugauche(4) * zoom, 0, 0, 1, 3, origine.Left, origine.Top, "")
		
	End Sub
	
	
	''' <summary>
	''' Draws a rectangular head on the negative-Y side of (x1, y1). It is 1.4 * m wide and m tall.
	''' The top and bottom edges are each drawn as two halves that meet at x1. Example: m = 8 gives
	''' a half-width of 5.6 and a height of 8. The corners are (x1 ± 5.6, y1) and (x1 ± 5.6, y1 -
	''' 8), all rotated by anglevis before scaling by zoom.
	''' </summary>
	Private Sub dessinetete(ByVal x1 As Single, ByVal y1 As Single, ByVal m As Single)
		Dim anglove As Single
		Dim pt1, pt2 As CadPoint
		Dim moitiemajeur, moitieMineur As Single
		
		Dim pthaut, ptbas As CadPoint
		Dim coordGaugauche(4) As Single
		pt1.X = x1
		pt1.Y = y1
		anglove = anglevis * radians
		' The name moitieMineur is reused here for the head half-width: m / 2 scaled by 1.4 gives
		' 0.7 * m. moitiemajeur becomes the full head height m, not a half.
		moitieMineur = m / 2
		moitieMineur = moitieMineur * 1.4
		moitiemajeur = m
		Dim epaisseurtableau As Single
		
		epaisseurtableau = moitieMineur - moitiemajeur
		'#######géneration de la petite forme################
		pt2.X = x1: pt2.Y = y1
		' The first two segments form the edge at y1, split at x1 into a right half and a left
		' half.
		Call rotationpoint(pt1, pt2, anglove, pthaut) '#######partie supérieur
		coordGaugauche(1) = pthaut.X
		coordGaugauche(2) = pthaut.Y
		pt2.X = x1 + (moitieMineur): pt2.Y = y1
		
		Call rotationpoint(pt1, pt2, anglove, pthaut) '#######partie supérieur
		coordGaugauche(3) = pthaut.X
		coordGaugauche(4) = pthaut.Y
		Call dessinepb(Dessin_image, coordGaugauche(1) * zoom, coordGaugauche(2) * zoom, coordGaugauche(3) * zoom, coordGaugauche(4) * zoom, 0, 0, 1, 3, origine.Left, origine.Top, "")
		pt2.X = x1: pt2.Y = y1
		Call rotationpoint(pt1, pt2, anglove, pthaut) '#######partie supérieur
		coordGaugauche(1) = pthaut.X
		coordGaugauche(2) = pthaut.Y
		pt2.X = x1 - (moitieMineur): pt2.Y = y1
		
		Call rotationpoint(pt1, pt2, anglove, pthaut) '#######partie supérieur
		coordGaugauche(3) = pthaut.X
		coordGaugauche(4) = pthaut.Y
		Call dessinepb(Dessin_image, coordGaugauche(1) * zoom, coordGaugauche(2) * zoom, coordGaugauche(3) * zoom, coordGaugauche(4) * zoom, 0, 0, 1, 3, origine.Left, origine.Top, "")
		
		' The far edge sits at y1 - m, opposite the side where the shank extends (positive Y), and
		' is again drawn in two halves from x1.
		pt2.X = x1: pt2.Y = y1 - (moitiemajeur)
		Call rotationpoint(pt1, pt2, anglove, pthaut) '#######partie supérieur
		coordGaugauche(1) = pthaut.X
		coordGaugauche(2) = pthaut.Y
		pt2.X = x1 + (moitieMineur): pt2.Y = y1 - (moitiemajeur)
		
		Call rotationpoint(pt1, pt2, anglove, pthaut) '#######partie supérieur
		coordGaugauche(3) = pthaut.X
		coordGaugauche(4) = pthaut.Y
		Call dessinepb(Dessin_image, coordGaugauche(1) * zoom, coordGaugauche(2) * zoom, coordGaugauche(3) * zoom, coordGaugauche(4) * zoom, 0, 0, 1, 3, origine.Left, origine.Top, "")
		
		pt2.X = x1: pt2.Y = y1 - (moitiemajeur)
		Call rotationpoint(pt1, pt2, anglove, pthaut) '#######partie supérieur
		coordGaugauche(1) = pthaut.X
		coordGaugauche(2) = pthaut.Y
		pt2.X = x1 - (moitieMineur): pt2.Y = y1 - (moitiemajeur)
		
		Call rotationpoint(pt1, pt2, anglove, pthaut) '#######partie supérieur
		coordGaugauche(3) = pthaut.X
		coordGaugauche(4) = pthaut.Y
		Call dessinepb(Dessin_image, coordGaugauche(1) * zoom, coordGaugauche(2) * zoom, coordGaugauche(3) * zoom, coordGaugauche(4) * zoom, 0, 0, 1, 3, origine.Left, origine.Top, "")
		
		' The two sides close the rectangle by joining the ends of the y1 edge to the ends of the
		' y1 - m edge at ± 0.7 * m.
		pt2.X = x1 + (moitieMineur): pt2.Y = y1
		Call rotationpoint(pt1, pt2, anglove, pthaut) '#######partie supérieur
		coordGaugauche(1) = pthaut.X
		coordGaugauche(2) = pthaut.Y
		pt2.X = x1 + (moitieMineur): pt2.Y = y1 - (moitiemajeur)
		
		Call rotationpoint(pt1, pt2, anglove, pthaut) '#######partie supérieur
		coordGaugauche(3) = pthaut.X
		coordGaugauche(4) = pthaut.Y
		Call dessinepb(Dessin_image, coordGaugauche(1) * zoom, coordGaugauche(2) * zoom, coordGaugauche(3) * zoom, coordGaugauche(4) * zoom, 0, 0, 1, 3, origine.Left, origine.Top, "")
		
		pt2.X = x1 - (moitieMineur): pt2.Y = y1
		Call rotationpoint(pt1, pt2, anglove, pthaut) '#######partie supérieur
		coordGaugauche(1) = pthaut.X
		coordGaugauche(2) = pthaut.Y
		pt2.X = x1 - (moitieMineur): pt2.Y = y1 - (moitiemajeur)
		
		Call rotationpoint(pt1, pt2, anglove, pthaut) '#######partie supérieur
		coordGaugauche(3) = pthaut.X
		coordGaugauche(4) = pthaut.Y
		Call dessinepb(Dessin_image, coordGaugauche(1) * zoom, coordGaugauche(2) * zoom, coordGaugauche(3) * zoom, coordGaugauche(4) * zoom, 0, 0, 1, 3, origine.Left, origine.Top, "")
		
		
	End Sub
	
	''' <summary>
	''' Draws a head whose size follows a coefficient chosen from Mdimensiongrand. The m argument
	''' plays no part in the geometry. The method draws straight segments for a body 22 * coeff wide
	''' and 7 * coeff tall, plus a cross line at y1 - 8 * coeff. It then draws four arcs whose start
	''' angles are measured after rotation, so they follow anglevis.
	''' </summary>
	Private Sub dessinetete2(ByVal x1 As Single, ByVal y1 As Single, ByVal m As Single)
		Dim Agl, Xaxe, Yaxe, anglove, xi, yi As Single
		Dim pt1, pt2 As CadPoint
		
		Dim pthaut, ptbas As CadPoint
		' Index 5 is used only for the arc calls, where it carries the signed angle value passed
		' to dessinepb next to the start angle.
		Dim coordGaugauche(5) As Single
		Dim Xcentre, Ycentre, rayondecoupe, GrandDiametre As Single
		Dim coeff As Single
		
		'########classe laclasse de dimension$$$$$$$$$
		GrandDiametre = Mdimensiongrand
		
		' The bands are closed intervals with an upper bound of .99, so a Single between bands
		' falls through to the Else case with coeff = 1. For example, 7.995 falls between 7.99 and
		' 8.0 and gets coeff = 1. Example: Mdimensiongrand = 10 gives coeff = 0.95, so the body
		' half-width is 11 * 0.95 = 10.45 and its height is 7 * 0.95 = 6.65.
		If 3.0F <= GrandDiametre AndAlso GrandDiametre <= 3.99F Then
			coeff = 0.35
		ElseIf 4.0F <= GrandDiametre AndAlso GrandDiametre <= 4.99F Then
			coeff = 0.4
		ElseIf 5.0F <= GrandDiametre AndAlso GrandDiametre <= 5.99F Then
			coeff = 0.55
		ElseIf 6.0F <= GrandDiametre AndAlso GrandDiametre <= 7.99F Then
			coeff = 0.65
		ElseIf 8.0F <= GrandDiametre AndAlso GrandDiametre <= 9.99F Then
			coeff = 0.78
		ElseIf 10.0F <= GrandDiametre AndAlso GrandDiametre <= 11.99F Then
			coeff = 0.95
		ElseIf 12.0F <= GrandDiametre AndAlso GrandDiametre <= 13.99F Then
			coeff = 1.15
		ElseIf 14.0F <= GrandDiametre AndAlso GrandDiametre <= 15.99F Then
			coeff = 1.32
		ElseIf 16.0F <= GrandDiametre AndAlso GrandDiametre <= 17.99F Then
			coeff = 1.52
		ElseIf 18.0F <= GrandDiametre AndAlso GrandDiametre <= 19.99F Then
			coeff = 1.74
		ElseIf 20.0F <= GrandDiametre AndAlso GrandDiametre <= 21.99F Then
			coeff = 1.9
		ElseIf 22.0F <= GrandDiametre AndAlso GrandDiametre <= 23.99F Then
			coeff = 2.1
		ElseIf 24.0F <= GrandDiametre AndAlso GrandDiametre <= 26.99F Then
			coeff = 2.4
		ElseIf 27.0F <= GrandDiametre AndAlso GrandDiametre <= 29.99F Then
			coeff = 2.5
		ElseIf GrandDiametre = 30.0F Then
			coeff = 2.8
		Else
			coeff = 1
		End If
		
		
		'#######géneration de la petite forme################
		pt1.X = x1
		pt1.Y = y1
		' Every point below is an offset times coeff from (x1, y1), so the whole head scales with
		' the size band before rotation and zoom.
		anglove = anglevis * radians
		pt2.X = x1: pt2.Y = y1
		Call rotationpoint(pt1, pt2, anglove, pthaut) '#######partie superieur
		coordGaugauche(1) = pthaut.X
		coordGaugauche(2) = pthaut.Y
		' The base edge at y1 runs from x1 - 11 * coeff to x1 + 11 * coeff. It is drawn as two
		' halves from x1.
		pt2.X = x1 + (11 * coeff): pt2.Y = y1
		
		Call rotationpoint(pt1, pt2, anglove, pthaut) '#######partie superieur
		coordGaugauche(3) = pthaut.X
		coordGaugauche(4) = pthaut.Y
		Call dessinepb(Dessin_image, coordGaugauche(1) * zoom, coordGaugauche(2) * zoom, coordGaugauche(3) * zoom, coordGaugauche(4) * zoom, 0, 0, 1, 3, origine.Left, origine.Top, "")
		pt2.X = x1 : pt2.Y = y1
		Call rotationpoint(pt1, pt2, anglove, pthaut) '#######partie superieur
		coordGaugauche(1) = pthaut.X
		coordGaugauche(2) = pthaut.Y
		pt2.X = x1 - (11 * coeff): pt2.Y = y1
		
		Call rotationpoint(pt1, pt2, anglove, pthaut) '#######partie superieur
		coordGaugauche(3) = pthaut.X
		coordGaugauche(4) = pthaut.Y
		Call dessinepb(Dessin_image, coordGaugauche(1) * zoom, coordGaugauche(2) * zoom, coordGaugauche(3) * zoom, coordGaugauche(4) * zoom, 0, 0, 1, 3, origine.Left, origine.Top, "")
		' The outer sides rise from the base ends to y1 - 7 * coeff. No segment is drawn across
		' the top between them.
		pt2.X = x1 + (11 * coeff): pt2.Y = y1
		Call rotationpoint(pt1, pt2, anglove, pthaut) '#######partie superieur
		coordGaugauche(1) = pthaut.X
		coordGaugauche(2) = pthaut.Y
		pt2.X = x1 + (11 * coeff): pt2.Y = y1 - (7 * coeff)
		
		Call rotationpoint(pt1, pt2, anglove, pthaut) '#######partie superieur
		coordGaugauche(3) = pthaut.X
		coordGaugauche(4) = pthaut.Y
		Call dessinepb(Dessin_image, coordGaugauche(1) * zoom, coordGaugauche(2) * zoom, coordGaugauche(3) * zoom, coordGaugauche(4) * zoom, 0, 0, 1, 3, origine.Left, origine.Top, "")
		pt2.X = x1 - (11 * coeff): pt2.Y = y1
		Call rotationpoint(pt1, pt2, anglove, pthaut) '#######partie superieur
		coordGaugauche(1) = pthaut.X
		coordGaugauche(2) = pthaut.Y
		pt2.X = x1 - (11 * coeff): pt2.Y = y1 - (7 * coeff)
		
		Call rotationpoint(pt1, pt2, anglove, pthaut) '#######partie superieur
		coordGaugauche(3) = pthaut.X
		coordGaugauche(4) = pthaut.Y
		Call dessinepb(Dessin_image, coordGaugauche(1) * zoom, coordGaugauche(2) * zoom, coordGaugauche(3) * zoom, coordGaugauche(4) * zoom, 0, 0, 1, 3, origine.Left, origine.Top, "")
		
		' The inner verticals at ± 5.5 * coeff split the body into a centre band and two side
		' bands of equal width.
		pt2.X = x1 + (5.5 * coeff): pt2.Y = y1
		Call rotationpoint(pt1, pt2, anglove, pthaut) '#######partie superieur
		coordGaugauche(1) = pthaut.X
		coordGaugauche(2) = pthaut.Y
		pt2.X = x1 + (5.5 * coeff): pt2.Y = y1 - (7 * coeff)
		
		Call rotationpoint(pt1, pt2, anglove, pthaut) '#######partie superieur
		coordGaugauche(3) = pthaut.X
		coordGaugauche(4) = pthaut.Y
		Call dessinepb(Dessin_image, coordGaugauche(1) * zoom, coordGaugauche(2) * zoom, coordGaugauche(3) * zoom, coordGaugauche(4) * zoom, 0, 0, 1, 3, origine.Left, origine.Top, "")
		
		pt2.X = x1 - (5.5 * coeff): pt2.Y = y1
		Call rotationpoint(pt1, pt2, anglove, pthaut) '#######partie superieur
		coordGaugauche(1) = pthaut.X
		coordGaugauche(2) = pthaut.Y
		pt2.X = x1 - (5.5 * coeff): pt2.Y = y1 - (7 * coeff)
		
		Call rotationpoint(pt1, pt2, anglove, pthaut) '#######partie superieur
		coordGaugauche(3) = pthaut.X
		coordGaugauche(4) = pthaut.Y
		Call dessinepb(Dessin_image, coordGaugauche(1) * zoom, coordGaugauche(2) * zoom, coordGaugauche(3) * zoom, coordGaugauche(4) * zoom, 0, 0, 1, 3, origine.Left, origine.Top, "")
		
		' The line at y1 - 8 * coeff lies 1 * coeff beyond the body's open top. At ± 8.25 * coeff
		' it is narrower than the body's 11 * coeff half-width.
		pt2.X = x1: pt2.Y = y1 - (8 * coeff)
		Call rotationpoint(pt1, pt2, anglove, pthaut) '#######partie superieur
		coordGaugauche(1) = pthaut.X
		coordGaugauche(2) = pthaut.Y
		pt2.X = x1 + (8.25 * coeff): pt2.Y = y1 - (8 * coeff)
		
		Call rotationpoint(pt1, pt2, anglove, pthaut) '#######partie superieur
		coordGaugauche(3) = pthaut.X
		coordGaugauche(4) = pthaut.Y
		Call dessinepb(Dessin_image, coordGaugauche(1) * zoom, coordGaugauche(2) * zoom, coordGaugauche(3) * zoom, coordGaugauche(4) * zoom, 0, 0, 1, 3, origine.Left, origine.Top, "")
		
		pt2.X = x1 : pt2.Y = y1 - (8 * coeff)
		Call rotationpoint(pt1, pt2, anglove, pthaut) '#######partie superieur
		coordGaugauche(1) = pthaut.X
		coordGaugauche(2) = pthaut.Y
		pt2.X = x1 - (8.25 * coeff): pt2.Y = y1 - (8 * coeff)
		
		Call rotationpoint(pt1, pt2, anglove, pthaut) '#######partie superieur
		coordGaugauche(3) = pthaut.X
		coordGaugauche(4) = pthaut.Y
		Call dessinepb(Dessin_image, coordGaugauche(1) * zoom, coordGaugauche(2) * zoom, coordGaugauche(3) * zoom, coordGaugauche(4) * zoom, 0, 0, 1, 3, origine.Left, origine.Top, "")
		
		' Only indices 1 and 2 of arciere are used. They hold the unrotated arc centre, so the
		' reference point on the arc can be built in the local frame before rotation.
		Dim arciere(2) As Single
		Dim anglex, angley As Single
		Dim largeurligne, agl_arc_ar_av, tampon, agli As Single
		
		' anglex is the local direction, in degrees, from the arc centre to the point used to find
		' the start angle. The value in largeurligne after the sign flip is the signed angle
		' handed to dessinepb through coordGaugauche(5).
		anglex = 230
		largeurligne = 78.94
		largeurligne = largeurligne * -1
		coordGaugauche(5) = largeurligne
		
		' Only the reassignment of largeurligne to anglex * radians affects the drawing. The line
		' sets the local direction used in the Cos and Sin calls below.
		tampon = anglex * radians + largeurligne * radians
		largeurligne = anglex * radians
		anglex = tampon
		'#############calcul de la ligne 1 du bas(gauche)####################
		pt2.X = x1 + (8.25 * coeff): pt2.Y = y1 - (3.46 * coeff)
		
		' The arc centre is saved unrotated in arciere for the reference point, and rotated into
		' coordGaugauche(2) and coordGaugauche(3) for drawing.
		arciere(1) = pt2.X: arciere(2) = pt2.Y
		Call rotationpoint(pt1, pt2, anglove, pthaut)
		coordGaugauche(2) = pthaut.X
		coordGaugauche(3) = pthaut.Y
		' The radius is 4.35 * coeff. With coeff = 0.95 it is about 4.13 model units, which is
		' multiplied by zoom at the call.
		coordGaugauche(1) = 4.35 * coeff
		' The reference point lies one radius from the unrotated centre at 230 degrees. Rotating
		' it the same way as the centre lets the start angle below include anglevis.
		xi = Math.Cos(largeurligne) * (coordGaugauche(1)) + arciere(1)
		yi = Math.Sin(largeurligne) * (coordGaugauche(1)) + arciere(2)
		pt2.X = xi : pt2.Y = yi
		Call rotationpoint(pt1, pt2, anglove, pthaut)
		' The offset between the rotated reference point and the rotated centre gives the arc's
		' start direction in the rotated frame.
		Xaxe = pthaut.X - coordGaugauche(2)
		Yaxe = pthaut.Y - coordGaugauche(3)
		' agl2L turns the offset into an angle, and multiplying by degrées gives the value that
		' 360 - agli then measures the other way round from 0. Example: an angle of 230 comes out
		' as 130.
		coordGaugauche(4) = agl2L(Xaxe, Yaxe)
		agli = coordGaugauche(4) * degrées
		agli = 360 - agli
		' For arcs, the second and third values are the zoomed rotated centre and the fourth is
		' the zoomed radius. The fifth value, agli, is the start angle already in degrees, so it
		' is not multiplied by zoom. The sixth value carries the signed angle from
		' coordGaugauche(5).
		Call dessinepb(Dessin_image, coordGaugauche(2) * zoom, coordGaugauche(3) * zoom, coordGaugauche(1) * zoom, agli, coordGaugauche(5), 0, 3, 3, origine.Left, origine.Top, "")
		
		' The second side arc uses the same local direction, 230 degrees, and the same signed
		' value, -78.94, with its centre mirrored to x1 - 8.25 * coeff.
		anglex = 230
		largeurligne = 78.94
		largeurligne = largeurligne * -1
		coordGaugauche(5) = largeurligne
		tampon = anglex * radians + largeurligne * radians
		largeurligne = anglex * radians
		anglex = tampon
		'#############calcul de la ligne 1 du bas(DROITE)####################
		pt2.X = x1 - (8.25 * coeff): pt2.Y = y1 - (3.46 * coeff)
		
		arciere(1) = pt2.X: arciere(2) = pt2.Y
		Call rotationpoint(pt1, pt2, anglove, pthaut)
		coordGaugauche(2) = pthaut.X
		coordGaugauche(3) = pthaut.Y
		coordGaugauche(1) = 4.35 * coeff
		xi = Math.Cos(largeurligne) * (coordGaugauche(1)) + arciere(1)
		yi = Math.Sin(largeurligne) * (coordGaugauche(1)) + arciere(2)
		pt2.X = xi : pt2.Y = yi
		Call rotationpoint(pt1, pt2, anglove, pthaut)
		Xaxe = pthaut.X - coordGaugauche(2)
		Yaxe = pthaut.Y - coordGaugauche(3)
		coordGaugauche(4) = agl2L(Xaxe, Yaxe)
		agli = coordGaugauche(4) * degrées
		agli = 360 - agli
		Call dessinepb(Dessin_image, coordGaugauche(2) * zoom, coordGaugauche(3) * zoom, coordGaugauche(1) * zoom, agli, coordGaugauche(5), 0, 3, 3, origine.Left, origine.Top, "")
		
		
		' The last two arcs share a centre at (x1, y1 + 5.58 * coeff) on the shank side and a
		' radius of 13.59 * coeff. Their reference direction is 270 degrees. They differ only in
		' the signed value, 24 here after the sign flip and then +24. With coeff = 0.95 the centre
		' is 5.30 below and the radius is about 12.91.
		anglex = 270
		largeurligne = 24
		largeurligne = largeurligne * -1
		coordGaugauche(5) = largeurligne
		
		tampon = anglex * radians + largeurligne * radians
		largeurligne = anglex * radians
		anglex = tampon
		'#############calcul de la ligne 2 du bas(gauche)####################
		pt2.X = x1: pt2.Y = y1 + (5.58 * coeff)
		arciere(1) = pt2.X: arciere(2) = pt2.Y
		Call rotationpoint(pt1, pt2, anglove, pthaut)
		coordGaugauche(2) = pthaut.X
		coordGaugauche(3) = pthaut.Y
		coordGaugauche(1) = 13.59 * coeff
		xi = Math.Cos(largeurligne) * (coordGaugauche(1)) + arciere(1)
		yi = Math.Sin(largeurligne) * (coordGaugauche(1)) + arciere(2)
		pt2.X = xi : pt2.Y = yi
		Call rotationpoint(pt1, pt2, anglove, pthaut)
		Xaxe = pthaut.X - coordGaugauche(2)
		Yaxe = pthaut.Y - coordGaugauche(3)
		coordGaugauche(4) = agl2L(Xaxe, Yaxe)
		agli = coordGaugauche(4) * degrées
		agli = 360 - agli
		Call dessinepb(Dessin_image, coordGaugauche(2) * zoom, coordGaugauche(3) * zoom, coordGaugauche(1) * zoom, agli, coordGaugauche(5), 0, 3, 3, origine.Left, origine.Top, "")
		
		
		anglex = 270
		' Starting from -24, the flip gives +24. This arc is the mirror of the previous one about
		' the same start direction.
		largeurligne = -24
		largeurligne = largeurligne * -1
		coordGaugauche(5) = largeurligne
		
		tampon = anglex * radians + largeurligne * radians
		largeurligne = anglex * radians
		anglex = tampon
		'#############calcul de la ligne 3 du bas(droite)####################
		pt2.X = x1: pt2.Y = y1 + (5.58 * coeff)
		arciere(1) = pt2.X: arciere(2) = pt2.Y
		Call rotationpoint(pt1, pt2, anglove, pthaut)
		coordGaugauche(2) = pthaut.X
		coordGaugauche(3) = pthaut.Y
		coordGaugauche(1) = 13.59 * coeff
		xi = Math.Cos(largeurligne) * (coordGaugauche(1)) + arciere(1)
		yi = Math.Sin(largeurligne) * (coordGaugauche(1)) + arciere(2)
		pt2.X = xi : pt2.Y = yi
		Call rotationpoint(pt1, pt2, anglove, pthaut)
		Xaxe = pthaut.X - coordGaugauche(2)
		Yaxe = pthaut.Y - coordGaugauche(3)
		coordGaugauche(4) = agl2L(Xaxe, Yaxe)
		agli = coordGaugauche(4) * degrées
		agli = 360 - agli
		Call dessinepb(Dessin_image, coordGaugauche(2) * zoom, coordGaugauche(3) * zoom, coordGaugauche(1) * zoom, agli, coordGaugauche(5), 0, 3, 3, origine.Left, origine.Top, "")
		
	End Sub
	
	
	
	''' <summary>
	''' Draws a complete screw at (x1, y1) from the form's current tool and sizes. The shank comes
	''' first, then the head.
	''' </summary>
	Friend Sub generedessine_vis(ByVal x1 As Single, ByVal y1 As Single)
		Dim moitiemajeur, moitieMineur As Single
		Dim epaisseurtableau As Single
		
		
		' Tool 61 pairs the shank with the coefficient-scaled head routine. Tool 60 pairs it with
		' the rectangular head routine. Any other outil value draws nothing.
		If outil = 61 Then
			' longvis is converted with CInt, which rounds to the nearest integer (halves to
			' even), so a fractional length is drawn rounded. Both dimension fields are read from
			' form state at the time of the call.
			Call generedessinepartiefileter(x1, y1, Mdimensionpetit, Mdimensiongrand, CInt(longvis))
			generedessinetete2(x1, y1, Mdimensiongrand)
		End If
		If outil = 60 Then
			Call generedessinepartiefileter(x1, y1, Mdimensionpetit, Mdimensiongrand, CInt(longvis))
			Call generedessinetete(x1, y1, Mdimensiongrand)
		End If
		
	End Sub

#End Region
End Class
