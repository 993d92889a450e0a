' Draws the live preview of a linear dimension, frames and zooms to the print area, prints the
' drawing, and builds circles of a given radius tangent to two picked entities. The dimension
' preview reads the picked points from cotfonc and the pick state from cotn, and leaves its label
' in texteprovisoire. The print frame, the zoom-to-page and the print handler all read the paper,
' scale and corner settings from fichierimprime, and they share the view transform held in zoom
' and origine. For tangent circles, Button1_Click stores the typed radius in XYCORDO(1, 1) before
' calling cercle2PR. cercle2PR clears fichiertangent and then dispatches on the two entity types;
' cercle2PR1 fills fichiertangent and EntityTangent with four candidate circles.
Option Strict Off
Option Explicit On
Imports System.Drawing.Drawing2D
Partial Public Class FormDessin
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws the three preview segments of a dimension (two extension lines and the dimension line)
    ''' and records its label. The segments are scaled by zoom and offset by origine. sx and sy are
    ''' the cursor position in drawing units.
    ''' </summary>
    Friend Sub cotationmove2p(ByRef sx As Single, ByRef sy As Single)
        On Error Resume Next
        Dim dsx1 As Single
        Dim angledim As Single
        Dim valeurtexte As String
        Dim distxy As Single
        Dim coordrectperp As CadLine
        ' ok(max) ***********************************  cotation droite vert ou hor
        distxy = sizevariable
        ' In this mode two points are picked and the third is not, so the cursor places the
        ' dimension line.
        If cotn(0) = 1 And cotn(1) = 1 And cotn(2) = 0 Then
            ' And binds tighter than Or, so this reads as either sx strictly between the two X
            ' values, or sx strictly between them in reverse order, each with clickoutil <> 6.
            ' Example: points (10,5) and (40,20) with sx = 25 give a horizontal dimension of 30.
            If sx > cotfonc(0, 1) And sx < cotfonc(1, 1) And clickoutil <> 6 Or sx < cotfonc(0, 1) And sx > cotfonc(1, 1) And clickoutil <> 6 Then
                ' The label is the absolute X difference rounded to 2 decimals; Option Strict Off
                ' lets the Single convert implicitly to the String.
                dsx1 = cotfonc(0, 1) - cotfonc(1, 1)
                If dsx1 < 0 Then dsx1 = dsx1 * -1
                dsx1 = System.Math.Round(dsx1, 2)
                valeurtexte = dsx1
                ' Each extension line runs vertically from its picked point to the cursor height
                ' sy, and the dimension line joins them at sy.
                dessinepb(Dessin_image, cotfonc(0, 1) * zoom, cotfonc(0, 2) * zoom, cotfonc(0, 1) * zoom, sy * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                dessinepb(Dessin_image, cotfonc(1, 1) * zoom, cotfonc(1, 2) * zoom, cotfonc(1, 1) * zoom, sy * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                dessinepb(Dessin_image, cotfonc(0, 1) * zoom, sy * zoom, cotfonc(1, 1) * zoom, sy * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                texteprovi(0, valeurtexte, "arial black", CStr(sizevariable), CStr(sx), CStr(sy))
            ElseIf sy > cotfonc(0, 2) And sy < cotfonc(1, 2) And clickoutil <> 6 Or sy < cotfonc(0, 2) And sy > cotfonc(1, 2) And clickoutil <> 6 Then
                dsx1 = cotfonc(0, 2) - cotfonc(1, 2)
                If dsx1 < 0 Then dsx1 = dsx1 * -1
                dsx1 = System.Math.Round(dsx1, 2)
                valeurtexte = dsx1
                dessinepb(Dessin_image, cotfonc(0, 1) * zoom, cotfonc(0, 2) * zoom, sx * zoom, cotfonc(0, 2) * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                dessinepb(Dessin_image, cotfonc(1, 1) * zoom, cotfonc(1, 2) * zoom, sx * zoom, cotfonc(1, 2) * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                dessinepb(Dessin_image, sx * zoom, cotfonc(0, 2) * zoom, sx * zoom, cotfonc(1, 2) * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                texteprovi(270, valeurtexte, "arial black", CStr(sizevariable), CStr(sx), CStr(sy))
            Else
                ' Aligned dimension, used when the cursor is outside both ranges. Example: points
                ' (10,5) and (40,20) with the cursor at (50,30) give sqrt(900 + 225), about 33.54.
                dsx1 = distancepyta(cotfonc(0, 1), cotfonc(0, 2), cotfonc(1, 1), cotfonc(1, 2))
                If dsx1 < 0 Then dsx1 = dsx1 * -1
                dsx1 = System.Math.Round(dsx1, 2)
                valeurtexte = dsx1
                angledim = distancerayon(cotfonc(0, 1), cotfonc(0, 2), cotfonc(1, 1), cotfonc(1, 2), 0)
                angledim = angledim * degrées
                ' The angle is folded so the text is not drawn upside down, then its sign is
                ' flipped. Example: 135 becomes -45 and then 45, while 30 becomes -30.
                If angledim > 90 And angledim < 271 Then angledim = angledim - 180
                angledim = angledim * -1
                ' coordrectperp receives the dimension line through the cursor; its p1 and p2 are
                ' the ends reached from picked points 0 and 1.
                parral_ligne(cotfonc(0, 1), cotfonc(0, 2), cotfonc(1, 1), cotfonc(1, 2), sx, sy, coordrectperp)
                dessinepb(Dessin_image, cotfonc(0, 1) * zoom, cotfonc(0, 2) * zoom, coordrectperp.p1.X * zoom, coordrectperp.p1.Y * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                dessinepb(Dessin_image, cotfonc(1, 1) * zoom, cotfonc(1, 2) * zoom, coordrectperp.p2.X * zoom, coordrectperp.p2.Y * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                dessinepb(Dessin_image, coordrectperp.p1.X * zoom, coordrectperp.p1.Y * zoom, coordrectperp.p2.X * zoom, coordrectperp.p2.Y * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                texteprovi(angledim, valeurtexte, "arial black", CStr(sizevariable), CStr(sx), CStr(sy))

            End If
        End If
        '*****************************************  autre mode  ************************************
        If cotn(0) = 1 And cotn(1) = 1 And cotn(2) = 3 And cotn(3) = 0 Then
            If cotfonc(2, 1) > cotfonc(0, 1) And cotfonc(2, 1) < cotfonc(1, 1) Or cotfonc(2, 1) < cotfonc(0, 1) And cotfonc(2, 1) > cotfonc(1, 1) Then
                dsx1 = cotfonc(0, 1) - cotfonc(1, 1)
                If dsx1 < 0 Then dsx1 = dsx1 * -1
                dsx1 = System.Math.Round(dsx1, 2)
                valeurtexte = dsx1
                'les lignes retournent avecune parallele au point S
                dessinepb(Dessin_image, cotfonc(0, 1) * zoom, cotfonc(0, 2) * zoom, cotfonc(0, 1) * zoom, cotfonc(2, 2) * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                dessinepb(Dessin_image, cotfonc(1, 1) * zoom, cotfonc(1, 2) * zoom, cotfonc(1, 1) * zoom, cotfonc(2, 2) * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                dessinepb(Dessin_image, cotfonc(0, 1) * zoom, cotfonc(2, 2) * zoom, cotfonc(1, 1) * zoom, cotfonc(2, 2) * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                texteprovi(0, valeurtexte, "arial black", CStr(sizevariable), CStr(sx), CStr(sy))
            ElseIf cotfonc(2, 2) > cotfonc(0, 2) And cotfonc(2, 2) < cotfonc(1, 2) And clickoutil <> 6 Or cotfonc(2, 2) < cotfonc(0, 2) And cotfonc(2, 2) > cotfonc(1, 2) And clickoutil <> 6 Then
                dsx1 = cotfonc(0, 2) - cotfonc(1, 2)
                If dsx1 < 0 Then dsx1 = dsx1 * -1
                dsx1 = System.Math.Round(dsx1, 2)
                valeurtexte = dsx1
                dessinepb(Dessin_image, cotfonc(0, 1) * zoom, cotfonc(0, 2) * zoom, cotfonc(2, 1) * zoom, cotfonc(0, 2) * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                dessinepb(Dessin_image, cotfonc(1, 1) * zoom, cotfonc(1, 2) * zoom, cotfonc(2, 1) * zoom, cotfonc(1, 2) * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                dessinepb(Dessin_image, cotfonc(2, 1) * zoom, cotfonc(0, 2) * zoom, cotfonc(2, 1) * zoom, cotfonc(1, 2) * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                texteprovi(270, valeurtexte, "arial black", CStr(sizevariable), CStr(sx), CStr(sy))
            Else
                dsx1 = distancepyta(cotfonc(0, 1), cotfonc(0, 2), cotfonc(1, 1), cotfonc(1, 2))
                If dsx1 < 0 Then dsx1 = dsx1 * -1
                dsx1 = System.Math.Round(dsx1, 2)
                valeurtexte = dsx1
                angledim = distancerayon(cotfonc(0, 1), cotfonc(0, 2), cotfonc(1, 1), cotfonc(1, 2), 0)
                angledim = angledim * degrées
                If angledim > 90 And angledim < 271 Then angledim = angledim - 180
                angledim = angledim * -1
                parral_ligne(cotfonc(0, 1), cotfonc(0, 2), cotfonc(1, 1), cotfonc(1, 2), cotfonc(2, 1), cotfonc(2, 2), coordrectperp)
                dessinepb(Dessin_image, cotfonc(0, 1) * zoom, cotfonc(0, 2) * zoom, coordrectperp.p1.X * zoom, coordrectperp.p1.Y * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                dessinepb(Dessin_image, cotfonc(1, 1) * zoom, cotfonc(1, 2) * zoom, coordrectperp.p2.X * zoom, coordrectperp.p2.Y * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                dessinepb(Dessin_image, coordrectperp.p1.X * zoom, coordrectperp.p1.Y * zoom, coordrectperp.p2.X * zoom, coordrectperp.p2.Y * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                texteprovi(angledim, valeurtexte, "arial black", CStr(sizevariable), CStr(sx), CStr(sy))
            End If
        End If
    End Sub
    ''' <summary>
    ''' Stores a pending text in the shared texteprovisoire array. Slot 0 is the flag, then come x,
    ''' y, size, font, angle and text, all stored as strings.
    ''' </summary>
    Private Sub texteprovi(ByVal angle As Single, ByVal texte As String, ByVal police As String, ByVal taille As String, ByVal x1 As String, ByVal y1 As String)
        texteprovisoire(0) = 1
        texteprovisoire(1) = x1
        texteprovisoire(2) = y1
        texteprovisoire(3) = taille
        texteprovisoire(4) = police
        texteprovisoire(5) = CStr(angle)
        texteprovisoire(6) = texte
    End Sub
    ''' <summary>
    ''' Opens the print form non-modally, passing this form to its constructor.
    ''' </summary>
    Public Sub imprimecall()
        Dim Imprimeform1 As New imprimeform(Me)
        Imprimeform1.Show()
    End Sub
    ''' <summary>
    ''' Draws the paper outline on screen in drawing units scaled by zoom. It does nothing while
    ''' carréimp is 0.
    ''' </summary>
    Public Sub dessine_fonction_imprime(ByVal e As PaintEventArgs)
        If carréimp = 0 Then Exit Sub
        Dim cimprimx1, cimprimx2, casenbx1 As Single
        Dim cimprimy1, cimprimy2, casenby2 As Single
        'verifie papier et dessine
        Dim index2 As Single = fichierimprime(1) 'index papier
        ' Paper sizes are in millimetres: index 0 is 210 x 297 and index 1 is 297 x 420, swapped
        ' when fichierimprime(4) is 1. The height is negative, so the frame extends downward from
        ' its corner.
        If index2 = 0 Then 'A4
            If fichierimprime(4) = 0 Then '0 verticale   1 horizontale
                casenbx1 = 210
                casenby2 = -297
            Else
                casenbx1 = 297
                casenby2 = -210
            End If
        ElseIf index2 = 1 Then 'A3
            If fichierimprime(4) = 0 Then '0 verticale   1 horizontale
                casenbx1 = 297
                casenby2 = -420
            Else
                casenbx1 = 420
                casenby2 = -297
            End If
        End If
        '***************************
        casenbx1 = casenbx1 / renvoieechelle()
        casenby2 = casenby2 / renvoieechelle()
        '********************************
        cimprimx1 = fichierimprime(5)
        cimprimy1 = fichierimprime(6)
        ' The corner comes from fichierimprime(5) and (6); the opposite corner is computed before
        ' both are multiplied by zoom.
        cimprimx2 = (cimprimx1 + casenbx1) * zoom
        cimprimy2 = (cimprimy1 + casenby2) * zoom
        cimprimx1 = cimprimx1 * zoom
        cimprimy1 = cimprimy1 * zoom
        ' Draws the top, right, left and bottom edges in that order, all with the same style
        ' arguments.
        dessine(e, cimprimx1, cimprimy1, cimprimx2, cimprimy1, 0, 0, 1, 9, origine.Left, origine.Top, "", 0)
        dessine(e, cimprimx2, cimprimy1, cimprimx2, cimprimy2, 0, 0, 1, 9, origine.Left, origine.Top, "", 0)
        dessine(e, cimprimx1, cimprimy1, cimprimx1, cimprimy2, 0, 0, 1, 9, origine.Left, origine.Top, "", 0)
        dessine(e, cimprimx1, cimprimy2, cimprimx2, cimprimy2, 0, 0, 1, 9, origine.Left, origine.Top, "", 0)
    End Sub
    ''' <summary>
    ''' Returns the ratio fichierimprime(2) / fichierimprime(3). The function has no As clause, so
    ''' the Single is returned as Object.
    ''' </summary>
    Friend Function renvoieechelle()
        Dim echdessin As Single = fichierimprime(2) / fichierimprime(3)
        ' A zero ratio, from a zero numerator, falls back to 1, so callers that divide by this
        ' value never divide by zero from that case.
        If echdessin = 0 Then echdessin = 1
        Return echdessin
    End Function
    ''' <summary>
    ''' Recomputes the same paper rectangle as dessine_fonction_imprime, without zoom, and zooms the
    ''' view onto it.
    ''' </summary>
    Public Sub dessine_zoom_imprime()
        Dim ptzoom1 As CadPoint
        Dim ptzoom2 As CadPoint
        Dim cimprimx1, cimprimx2, casenbx1 As Single
        Dim cimprimy1, cimprimy2, casenby2 As Single
        'verifie papier et dessine
        Dim index2 As Single = fichierimprime(1) 'index papier
        If index2 = 0 Then 'A4
            If fichierimprime(4) = 0 Then '0 verticale   1 horizontale
                casenbx1 = 210
                casenby2 = -297
            Else
                casenbx1 = 297
                casenby2 = -210
            End If
        ElseIf index2 = 1 Then 'A3
            If fichierimprime(4) = 0 Then '0 verticale   1 horizontale
                casenbx1 = 297
                casenby2 = -420
            Else
                casenbx1 = 420
                casenby2 = -297
            End If
        End If
        '***************************
        casenbx1 = casenbx1 / renvoieechelle()
        casenby2 = casenby2 / renvoieechelle()
        '********************************
        cimprimx1 = fichierimprime(5)
        cimprimy1 = fichierimprime(6)
        ' The corners stay in drawing units because zoom_avec_valeurs computes the new zoom from
        ' them.
        cimprimx2 = cimprimx1 + casenbx1
        cimprimy2 = cimprimy1 + casenby2
        ' Adds margins of 20 on the left and 20 below the bottom edge, and removes 10 on the
        ' right; the top edge is used as it is.
        ptzoom1.X = cimprimx1 + 20
        ptzoom1.Y = cimprimy1
        ptzoom2.X = cimprimx2 - 10
        ptzoom2.Y = cimprimy2 - 20
        ' The corners are passed in swapped order, which is harmless because zoom_avec_valeurs
        ' sorts them.
        zoom_avec_valeurs(ptzoom2.X, ptzoom2.Y, ptzoom1.X, ptzoom1.Y)
    End Sub

    ''' <summary>
    ''' Sets zoom and origine so that the given box, in drawing units, fits the picture and is
    ''' centred horizontally. The corners may come in any order. On Error Resume Next makes a
    ''' failing step, such as a scroll value outside the bar's range, continue at the next line.
    ''' </summary>
    Private Sub zoom_avec_valeurs(ByRef X1 As Single, ByRef y1 As Single, ByRef x2 As Single, ByRef y2 As Single)
        On Error Resume Next
        Dim newsizex As Short
        Dim sourcewidth As Short
        Dim xx1 As Single
        Dim xx2 As Single
        Dim yy1 As Single
        Dim yy2 As Single
        ' Sorts the coordinates so that xx1 <= xx2 and yy1 <= yy2.
        If X1 < x2 Then
            xx2 = x2
            xx1 = X1
        Else
            xx2 = X1
            xx1 = x2
        End If
        If y1 < y2 Then
            yy2 = y2
            yy1 = y1
        Else
            yy2 = y1
            yy1 = y2
        End If
        ' The box width is kept as a Short so it can be compared with the visible width computed
        ' below.
        newsizex = xx2 - xx1
        xx1 = xx1
        xx2 = xx2
        yy1 = yy1
        yy2 = yy2
        Dim newscalex As Single
        Dim newscaley As Single
        Dim xxx As Single
        Dim yyy As Single
        Dim newvalzoom As Single
        ' Takes the smaller of the two scales, rounded to 2 decimals, so the whole box fits both
        ' ways.
        newscalex = Dessin_image.Width / (xx2 - xx1)
        newscaley = Dessin_image.Height / (yy2 - yy1)
        If newscalex <= newscaley Then
            newvalzoom = System.Math.Round(newscalex, 2)
        Else
            newvalzoom = System.Math.Round(newscaley, 2)
        End If
        ' The left edge maps to -xx1 * zoom and the top to yy2 * zoom, so the largest Y is at the
        ' top of the view.
        xxx = xx1 * newvalzoom * -1
        yyy = yy2 * newvalzoom
        origine.Left = CInt(xxx)
        origine.Top = CInt(yyy)
        sourcewidth = newsizex
        ' Centres horizontally by shifting half of the unused visible width. Example: an 800x600
        ' picture and a 100x100 box give zoom 6; the visible width is 133, the spare is (133 -
        ' 100) / 2 = 16.5, stored as 16 in the Short, so Left becomes 96.
        newsizex = CShort(Dessin_image.Width / newvalzoom)
        newsizex = ((newsizex - sourcewidth) / 2)
        origine.Left = CInt(origine.Left + (newsizex * newvalzoom))
        ' zoom is assigned only after the origin is computed from newvalzoom. The scroll bars then
        ' follow the origin, and the refresh redraws the view.
        zoom = newvalzoom
        HScrollBar1.Value = origine.Left
        VScrollBar1.Value = origine.Top
        Dessin_image.Refresh()
    End Sub

    ''' <summary>
    ''' Prints the whole drawing with ModeAffichage forced to 3, and restores the previous mode
    ''' afterwards even though the drawing call reads it.
    ''' </summary>
    Private Sub Dessin_imprime_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles Dessin_imprime.PrintPage
        Dim Hide As Integer = ModeAffichage
        ModeAffichage = 3
        e.Graphics.SmoothingMode = SmoothingMode.HighQuality
        Dim multval, originex, originey As Single
        ' Page units are the drawing scale times the constant 3.952.
        multval = renvoieechelle() * 3.952
        ' X is negated and Y kept, the same sign pattern zoom_avec_valeurs uses for origine.Left
        ' and origine.Top, and both are multiplied by the same factor.
        originex = fichierimprime(5) * -1
        originey = fichierimprime(6)


        DESSINEAlltype(e.Graphics, multval, New Drawing.Point(CInt(originex * multval), CInt(originey * multval)), Me)

        ModeAffichage = Hide
    End Sub

    ''' <summary>
    ''' These menu items only select tool codes 50 and 51; the work happens in the code that reads
    ''' outil.
    ''' </summary>
    Private Sub MenuItem3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        outil = 50
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        outil = 51
    End Sub
    Private Sub MenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        zoomEtendu()
    End Sub
    Private Sub MenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        end_outil()
    End Sub

    ''' <summary>
    ''' Applies the value typed in VALC. For tool 52 at step 2 it is the tangent-circle radius, and
    ''' the step advances to 3. For tool 35 at step 1 it feeds rotation_pro.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Preserve_Tableau runs before the geometry call in both branches.
        If outil = 52 And clickoutil = 2 Then
            XYCORDO(1, 1) = VALC.Value
            clickoutil = 3
            Preserve_Tableau()
            cercle2PR()
            Valeurspanel.Visible = False
        End If
        'rotation proprieté
        If outil = 35 And clickoutil = 1 Then
            XYCORDO(1, 1) = VALC.Value
            Valeurspanel.Visible = False
            Preserve_Tableau()
            rotation_pro()
        End If
    End Sub


    ''' <summary>
    ''' Clears slots 1, 3, 4 and 5 of fichiertangent for the four candidate circles, then dispatches
    ''' on the types in tableaudessin(1, …) of the two entities indexed by XYCORDO(0, 1) and
    ''' XYCORDO(0, 2). Any type pair not matched below leaves the candidates cleared.
    ''' </summary>
    Public Sub cercle2PR()
        fichiertangent(1, 0) = 0
        fichiertangent(3, 0) = 0
        fichiertangent(4, 0) = 0
        fichiertangent(5, 0) = 0
        fichiertangent(1, 1) = 0
        fichiertangent(3, 1) = 0
        fichiertangent(4, 1) = 0
        fichiertangent(5, 1) = 0
        fichiertangent(1, 2) = 0
        fichiertangent(3, 2) = 0
        fichiertangent(4, 2) = 0
        fichiertangent(5, 2) = 0
        fichiertangent(1, 3) = 0
        fichiertangent(3, 3) = 0
        fichiertangent(4, 3) = 0
        fichiertangent(5, 3) = 0
        'XYCORDO(1) est le rayon
        If tableaudessin(1, XYCORDO(0, 1)) = 1 And tableaudessin(1, XYCORDO(0, 2)) = 1 Then
            cercle2PR1()
        ElseIf tableaudessin(1, XYCORDO(0, 1)) = 2 And tableaudessin(1, XYCORDO(0, 2)) = 1 Or tableaudessin(1, XYCORDO(0, 1)) = 3 And tableaudessin(1, XYCORDO(0, 2)) = 1 Then
            cercle2PR2()
        ElseIf tableaudessin(1, XYCORDO(0, 1)) = 1 And tableaudessin(1, XYCORDO(0, 2)) = 2 Or tableaudessin(1, XYCORDO(0, 1)) = 1 And tableaudessin(1, XYCORDO(0, 2)) = 3 Then
            ' The indices are swapped so that cercle2PR2 always receives the type-1 entity second.
            Dim inverse As Short
            inverse = XYCORDO(0, 2)
            XYCORDO(0, 2) = XYCORDO(0, 1)
            XYCORDO(0, 1) = inverse
            cercle2PR2()
        ElseIf tableaudessin(1, XYCORDO(0, 1)) = 2 And tableaudessin(1, XYCORDO(0, 2)) = 2 Or tableaudessin(1, XYCORDO(0, 1)) = 3 And tableaudessin(1, XYCORDO(0, 2)) = 2 Or tableaudessin(1, XYCORDO(0, 1)) = 3 And tableaudessin(1, XYCORDO(0, 2)) = 3 Or tableaudessin(1, XYCORDO(0, 1)) = 2 And tableaudessin(1, XYCORDO(0, 2)) = 3 Then
            cercle2PR3()
        End If
    End Sub

    ''' <summary>
    ''' Builds four circles of radius XYCORDO(1, 1) tangent to two lines, two on each bisector of
    ''' their crossing. A circle tangent to both lines has its centre on a bisector at distance r /
    ''' sin(half the angle between them) from the intersection.
    ''' </summary>
    Public Sub cercle2PR1()
        On Error Resume Next
        'XORDO( ) poitn1  est le rayon XORDO() type rayon  XORDO( ) type en et X Y du 2eme entité 
        DE_Selectionne()
        'TEST PENTU 1er entité
        Dim pentu As Single
        Dim pente2 As Single
        Dim anglealfa As Single
        Dim anglealfabis As Single

        Dim pentepedcoof As Single
        Dim fin2 As Object
        Dim relecertot As Single
        Dim resulpythag As Single
        Dim anglealfatot As Single
        Dim PT1 As CadPoint
        Dim coordpar As CadPoint
        Dim anglereycoord As Single
        Dim pentecoofbis As Single
        Dim rayoncoorddepart As CadLine
        Dim rayoncoorddepart2 As CadLine
        Dim coordintersec As CadPoint

        ' coordintersec receives the crossing point of the two lines, each given by its two
        ' endpoints.
        intersectionrenvoie(tableaudessin(3, XYCORDO(0, 1)), tableaudessin(4, XYCORDO(0, 1)), tableaudessin(5, XYCORDO(0, 1)), tableaudessin(6, XYCORDO(0, 1)), tableaudessin(3, XYCORDO(0, 2)), tableaudessin(4, XYCORDO(0, 2)), tableaudessin(5, XYCORDO(0, 2)), tableaudessin(6, XYCORDO(0, 2)), coordintersec)
        pentu = tableaudessin(3, XYCORDO(0, 1)) - tableaudessin(5, XYCORDO(0, 1))
        pente2 = tableaudessin(4, XYCORDO(0, 1)) - tableaudessin(6, XYCORDO(0, 1))
        ' The angle of the first line comes from its endpoint differences.
        anglealfa = agl2L(pentu, pente2)
        '2eme droite
        pentu = tableaudessin(3, XYCORDO(0, 2)) - tableaudessin(5, XYCORDO(0, 2))
        pente2 = tableaudessin(4, XYCORDO(0, 2)) - tableaudessin(6, XYCORDO(0, 2))
        'distance de la droite
        rayoncoorddepart.p1.X = tableaudessin(3, XYCORDO(0, 1))
        rayoncoorddepart.p1.Y = tableaudessin(4, XYCORDO(0, 1))
        rayoncoorddepart.p2.X = tableaudessin(5, XYCORDO(0, 1))
        rayoncoorddepart.p2.Y = tableaudessin(6, XYCORDO(0, 1))
        rayoncoorddepart2.p1.X = tableaudessin(3, XYCORDO(0, 2))
        rayoncoorddepart2.p1.Y = tableaudessin(4, XYCORDO(0, 2))
        rayoncoorddepart2.p2.X = tableaudessin(5, XYCORDO(0, 2))
        rayoncoorddepart2.p2.Y = tableaudessin(6, XYCORDO(0, 2))
        'fin
        pentepedcoof = agl2L(pentu, pente2)
        ' Half the angle between the lines. Example: lines crossing at 60 degrees with r = 10 give
        ' 10 / sin 30, so the centre is 20 from the intersection.
        relecertot = pentepedcoof - anglealfa
        anglealfatot = relecertot / 2
        resulpythag = XYCORDO(1, 1) / System.Math.Sin(anglealfatot)
        ' anglealfabis is one direction of the bisector; fin2 adds 180 * radians to it to point to
        ' the opposite side.
        anglealfabis = pentepedcoof - anglealfatot
        fin2 = pentepedcoof - anglealfatot + 180 * radians
        ' XYCORDO(0, 1) and (0, 2) are reused for the intersection point. This must come after the
        ' last read of tableaudessin through them, since the entity indices are lost here.
        XYCORDO(0, 1) = coordintersec.X
        XYCORDO(0, 2) = coordintersec.Y
        anglereycoord = XYCORDO(0, 1) + resulpythag * System.Math.Cos(anglealfabis)
        pentecoofbis = XYCORDO(0, 2) + resulpythag * System.Math.Sin(anglealfabis)
        ' Each candidate k uses fichiertangent(1, k) = 2, then the centre in (3, k) and (4, k) and
        ' the radius in (5, k).
        fichiertangent(1, 0) = 2
        fichiertangent(3, 0) = anglereycoord
        fichiertangent(4, 0) = pentecoofbis
        fichiertangent(5, 0) = XYCORDO(1, 1)
        PT1.X = anglereycoord
        PT1.Y = pentecoofbis
        ' The centre's foot on each line is its tangent point. EntityTangent(0, k) joins the
        ' centre to the first line, and EntityTangent(1, k) joins it to the second.
        droiteperpenpoint(rayoncoorddepart, PT1, coordpar)
        EntityTangent(0, 0) = New CEntity(1)

        EntityTangent(0, 0).X = anglereycoord
        EntityTangent(0, 0).Y = pentecoofbis
        EntityTangent(0, 0).X1 = coordpar.X
        EntityTangent(0, 0).Y1 = coordpar.Y
        droiteperpenpoint(rayoncoorddepart2, PT1, coordpar)
        EntityTangent(1, 0) = New CEntity(1)

        EntityTangent(1, 0).X = anglereycoord
        EntityTangent(1, 0).Y = pentecoofbis
        EntityTangent(1, 0).X1 = coordpar.X
        EntityTangent(1, 0).Y1 = coordpar.Y

        ' The second candidate sits on the same bisector, on the opposite side of the
        ' intersection.
        anglereycoord = XYCORDO(0, 1) + resulpythag * System.Math.Cos(fin2)
        pentecoofbis = XYCORDO(0, 2) + resulpythag * System.Math.Sin(fin2)
        fichiertangent(1, 1) = 2
        fichiertangent(3, 1) = anglereycoord
        fichiertangent(4, 1) = pentecoofbis
        fichiertangent(5, 1) = XYCORDO(1, 1)

        PT1.X = anglereycoord
        PT1.Y = pentecoofbis
        droiteperpenpoint(rayoncoorddepart, PT1, coordpar)
        EntityTangent(0, 1) = New CEntity(1)

        EntityTangent(0, 1).X = anglereycoord
        EntityTangent(0, 1).Y = pentecoofbis
        EntityTangent(0, 1).X1 = coordpar.X
        EntityTangent(0, 1).Y1 = coordpar.Y
        droiteperpenpoint(rayoncoorddepart2, PT1, coordpar)
        EntityTangent(1, 1) = New CEntity(1)

        EntityTangent(1, 1).X = anglereycoord
        EntityTangent(1, 1).Y = pentecoofbis
        EntityTangent(1, 1).X1 = coordpar.X
        EntityTangent(1, 1).Y1 = coordpar.Y

        '2eme cercles 
        anglealfabis = anglealfabis + 90 * radians
        fin2 = fin2 + 90 * radians
        relecertot = 180 * radians - (pentepedcoof - anglealfa)
        anglealfatot = relecertot / 2
        resulpythag = XYCORDO(1, 1) / System.Math.Sin(anglealfatot)
        anglereycoord = XYCORDO(0, 1) + resulpythag * System.Math.Cos(anglealfabis)
        pentecoofbis = XYCORDO(0, 2) + resulpythag * System.Math.Sin(anglealfabis)
        droiteperpenpoint(rayoncoorddepart, PT1, coordpar)
        fichiertangent(1, 2) = 2
        fichiertangent(3, 2) = anglereycoord
        fichiertangent(4, 2) = pentecoofbis
        fichiertangent(5, 2) = XYCORDO(1, 1)
        PT1.X = anglereycoord
        PT1.Y = pentecoofbis
        droiteperpenpoint(rayoncoorddepart, PT1, coordpar)

        EntityTangent(0, 2) = New CEntity(1)

        EntityTangent(0, 2).X = anglereycoord
        EntityTangent(0, 2).Y = pentecoofbis
        EntityTangent(0, 2).X1 = coordpar.X
        EntityTangent(0, 2).Y1 = coordpar.Y
        droiteperpenpoint(rayoncoorddepart2, PT1, coordpar)
        EntityTangent(1, 2) = New CEntity(1)

        EntityTangent(1, 2).X = anglereycoord
        EntityTangent(1, 2).Y = pentecoofbis
        EntityTangent(1, 2).X1 = coordpar.X
        EntityTangent(1, 2).Y1 = coordpar.Y

        ' The fourth candidate is the mirror of the third across the intersection.
        anglereycoord = XYCORDO(0, 1) + resulpythag * System.Math.Cos(fin2)
        pentecoofbis = XYCORDO(0, 2) + resulpythag * System.Math.Sin(fin2)
        fichiertangent(1, 3) = 2
        fichiertangent(3, 3) = anglereycoord
        fichiertangent(4, 3) = pentecoofbis
        fichiertangent(5, 3) = XYCORDO(1, 1)


        PT1.X = anglereycoord
        PT1.Y = pentecoofbis
        droiteperpenpoint(rayoncoorddepart, PT1, coordpar)
        EntityTangent(0, 3) = New CEntity(1)

        EntityTangent(0, 3).X = anglereycoord
        EntityTangent(0, 3).Y = pentecoofbis
        EntityTangent(0, 3).X1 = coordpar.X
        EntityTangent(0, 3).Y1 = coordpar.Y
        droiteperpenpoint(rayoncoorddepart2, PT1, coordpar)
        EntityTangent(1, 3) = New CEntity(1)

        EntityTangent(1, 3).X = anglereycoord
        EntityTangent(1, 3).Y = pentecoofbis
        EntityTangent(1, 3).X1 = coordpar.X
        EntityTangent(1, 3).Y1 = coordpar.Y
    End Sub

End Class
