''' <summary>
''' Handles the arc tool. arccercle_fonction advances a three-click state kept in clickoutil,
''' recording the centre, then the radius and start angle, then the sweep angle in XYCORDO.
''' arccercle_move draws the matching preview at zoom zo.
''' </summary>
Module gestion_outil
    Public Sub arccercle_fonction(ByVal px As Single, ByVal py As Single, ByRef acrocer As Byte)
        'calcule deux points en radiant puis convertion point2 en degrés cherchez point 2 en fonction avec km radianttodegres
        radians = 0.017453292516666667
        degrées = 57.29577952383886                'radiant to degree
        Dim pcnt2 As Single, px2 As Single, py2 As Single
        Dim AgelDegres As Single
        ' The stages are tested from last to first so that one click advances only one stage.
        If clickoutil = 2 Then
            px2 = px - XYCORDO(0, 1)
            py2 = py - XYCORDO(0, 2)
            AgelDegres = 360 - (agl2L(px2, py2) * degrées)
            ' The sweep is measured from the start angle: a start of 30 and a current angle of 60
            ' give 390, which wraps to 30.
            AgelDegres = 360 - XYCORDO(1, 2) + AgelDegres
            If AgelDegres > 360 Then AgelDegres = AgelDegres - 360
            XYCORDO(2, 1) = AgelDegres
            clickoutil = 3
            Exit Sub
        End If

        If clickoutil = 1 Then
            px2 = px - XYCORDO(0, 1)
            py2 = py - XYCORDO(0, 2)
            pcnt2 = (px2 * px2) + (py2 * py2)
            pcnt2 = CSng(System.Math.Sqrt(pcnt2))
            XYCORDO(1, 1) = pcnt2
            ' Angles are converted to degrees and stored as 360 minus that value.
            XYCORDO(1, 2) = 360 - (agl2L(px2, py2) * degrées)
            clickoutil = 2
        End If

        If clickoutil = 0 Then
            clickoutil = 1
            XYCORDO(0, 1) = px
            XYCORDO(0, 2) = py

        End If

    End Sub

    Public Sub arccercle_move(ByVal ED As PictureBox, ByVal px As Single, ByVal py As Single, ByVal ol As Single, ByVal ot As Single, ByVal zo As Single)
        Dim px2 As Single, py2 As Single, angle As Single

        If outil = 3 And clickoutil = 1 Then
            dessinepb(ED, XYCORDO(0, 1) * zo, XYCORDO(0, 2) * zo, px * zo, py * zo, 0, 0, 1, 1, ol, ot, "")
        End If
        If outil = 3 And clickoutil = 2 Then
            px2 = px - XYCORDO(0, 1)
            py2 = py - XYCORDO(0, 2)
            dessinepb(ED, XYCORDO(0, 1) * zo, XYCORDO(0, 2) * zo, px * zo, py * zo, 0, 0, 1, 1, ol, ot, "")
            angle = 360 - (agl2L(px2, py2) * degrées)
            angle = 360 - XYCORDO(1, 2) + angle
            If angle > 360 Then angle = angle - 360
            ' The start and sweep angles are passed unscaled; only positions and the radius are
            ' multiplied by zo.
            dessinepb(ED, XYCORDO(0, 1) * zo, XYCORDO(0, 2) * zo, XYCORDO(1, 1) * zo, XYCORDO(1, 2), angle, 0, 3, 1, ol, ot, "")
        End If
    End Sub

End Module
