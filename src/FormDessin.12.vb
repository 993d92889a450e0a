Imports System.Math
Imports VB = Microsoft.VisualBasic

Partial Public Class FormDessin
    Inherits Form

    ''' <summary>
    ''' Trims line cc at its crossings: it splits the line at every recorded intersection strictly
    ''' inside it, removes the piece under the click (sx, sy) and saves the other pieces as new
    ''' entities. Any runtime error skips its statement and execution continues.
    ''' </summary>
    Sub ajustage(ByRef cc As Short, ByRef sx As Single, ByRef sy As Single)

        'cette subprogramme permet de couper une ligne sur deux intersections et effacer le morceau choisi

        On Error Resume Next
        Dim se As String
        Dim inters(200, 4) As Single 'tableu pour stocker les coordonées detection intersecton
        Dim iinte, i, kk, ndess As Short 'tableau coordonée triee
        Dim linco As ModuleStructures.CadLine
        Dim vv As Short
        Dim difmin, min As Single
        Dim icontin As Short
        Dim tableajust(,) As Single 'tableu pour stocker les coordonées detection intersecton trier min max
        Dim tablea As Single
        Dim tableb As Single
        Dim intt As Integer
        Dim intselect As Short
        Dim max As Short

        'interseliste
        For ii = 0 To 19

            linteri(ii, 1) = 0
            linteri(ii, 2) = 0
            linteri(ii, 3) = 0
            linteri(ii, 4) = 0
            linteri(ii, 5) = 0

        Next

        'renseignement ligne donc on a aproche
        linco.p1.X = Round(tableaudessin(3, cc), 4)
        linco.p1.Y = Round(tableaudessin(4, cc), 4)
        linco.p2.X = Round(tableaudessin(5, cc), 4)
        linco.p2.Y = Round(tableaudessin(6, cc), 4)

        'controle si ces un point d interception
        i = 0
        iinte = 0
        Dim pointt1 As ModuleStructures.CadPoint
        vv = 0
        ' fichierintersec is read up to the first column whose row 3 is zero; rows 1-2 hold the
        ' crossing point and rows 4-5 the two entities that cross there.
        While fichierintersec(3, i) <> 0
            'renseignement doinne sur le point dentercepction
            pointt1.X = Round(fichierintersec(1, i), 4)
            pointt1.Y = Round(fichierintersec(2, i), 4)

            intt = controleligneajust(linco, pointt1)
            ' And binds tighter than Or, so controleligneajust only counts when cc is the first
            ' entity of the crossing.
            If fichierintersec(4, i) = cc And intt = 1 Or fichierintersec(5, i) = cc Then 'distance du point dinteresections au points
                ' Crossings equal to either end at 2 decimals are skipped, so no zero-length piece
                ' is cut off an end.
                If Round(fichierintersec(1, i), 2) <> Round(tableaudessin(3, cc), 2) Or Round(fichierintersec(2, i), 2) <> Round(tableaudessin(4, cc), 2) Then
                    If Round(fichierintersec(1, i), 2) <> Round(tableaudessin(5, cc), 2) Or Round(fichierintersec(2, i), 2) <> Round(tableaudessin(6, cc), 2) Then
                        inters(iinte, 1) = fichierintersec(1, i)
                        inters(iinte, 2) = fichierintersec(2, i)

                        ' Distance from the start point; it orders the cuts along the line.
                        inters(iinte, 3) = distancepyta(fichierintersec(1, i), fichierintersec(2, i), tableaudessin(3, cc), tableaudessin(4, cc))

                        'stokage de letat  0  point non triee   1 point triee
                        inters(iinte, 4) = 1
                        iinte = iinte + 1
                        ndess = ndess + 1
                        vv = 1
                    End If
                End If
                'enregistre toute les intersection de cette ligne
                linteri(iinte, 5) = 1
            End If

            i = i + 1

        End While

        ' With no usable crossing the line cannot be split, so it is deleted whole.
        If vv = 0 Then
            'supprime l'entité
            supprent(cc)

            'raffraichit l'image
            Dessin_image.Refresh()

            Exit Sub

        End If

        'cration du tableau triee ordre dans le sens dereulement des entité
        '-----------------------------------------------------------------------
        ReDim tableajust(200, 4)


        i = 0
        kk = 0
        icontin = 0
        ' Seed with the largest distance so that every real distance is at or below it in each
        ' selection pass.
        min = inters(0, 3)
        While inters(i, 4) <> 0
            If inters(i, 3) > min Then
                min = inters(i, 3)
            End If
            i = i + 1
        End While
        difmin = min                                          'recuperation de la distance maximum

        i = 0


        ' Selection sort by distance: each pass scans to the first empty row (state 0), takes the
        ' nearest point still unsorted (state 1), marks it 2 and restarts at row 0. Distances 5,
        ' 2, 8 come out as 2, 5, 8.
        While kk < iinte
            'trouve le point le plus pres
            If inters(i, 3) <= min And inters(i, 4) = 1 Then

                intselect = i  'stocke le numero du point le plus pres
                min = inters(i, 3)
            End If
            'quand le point est trouver les renseignement va dans le tableau triee
            If inters(i, 4) = 0 Then
                icontin = 1
                tableajust(kk, 1) = inters(intselect, 1)
                tableajust(kk, 2) = inters(intselect, 2)
                tableajust(kk, 3) = inters(intselect, 3)
                tableajust(kk, 4) = 1

                inters(intselect, 4) = 2            'désactivation du point triee

                kk = kk + 1
                min = difmin                            'remluage de la variable de trie
            End If
            'lance une nouvelle boucle
            If inters(i, 4) = 1 Or inters(i, 4) = 2 Then
                i = i + 1

            End If
            'condition pour tous remetre en 1
            If icontin = 1 Then
                i = 0
                icontin = 0
            End If

        End While
        '-------------------------------------------------------------------------
        se = tableajust(0, 3)
        se = tableajust(1, 3)
        se = tableajust(2, 3)
        se = tableajust(3, 3)
        se = tableajust(4, 3)
        se = tableajust(5, 3)
        '-------------------------------------------------------------------------

        'cree le tableau deprovision
        Dim trie(400, 5) As Single
        ' ajout du point de depart et du point darriver
        trie(0, 1) = tableajust(0, 1)
        trie(0, 2) = tableajust(0, 2)
        trie(0, 3) = tableaudessin(3, cc)
        trie(0, 4) = tableaudessin(4, cc)
        trie(0, 5) = 1

        tablea = tableajust(0, 1)
        tableb = tableajust(0, 2)

        i = 1
        While tableajust(i, 4) <> 0
            trie(i, 1) = tableajust(i, 1)
            trie(i, 2) = tableajust(i, 2)
            trie(i, 3) = tablea
            trie(i, 4) = tableb
            trie(i, 5) = 1

            tablea = tableajust(i, 1)
            tableb = tableajust(i, 2)

            i = i + 1

        End While

        trie(i, 1) = tablea
        trie(i, 2) = tableb
        trie(i, 3) = tableaudessin(5, cc)
        trie(i, 4) = tableaudessin(6, cc)
        trie(i, 5) = 1
        '----------------------------------------------
        ' identifiacation de la ligne parsour de la sourie et suprression de la ligne
        i = 0
        max = -1
        While trie(i, 5) <> 0


            'detection de la ligne par rapport a la sourie
            Dim pente As Double
            pente = (trie(i, 2) - trie(i, 4)) / (trie(i, 3) - trie(i, 1))
            'identifie ligne principaleeee
            Dim ident As Object
            ident = 4
            ' A piece is hit when the click lies within 4 units of it across and strictly between
            ' its x ends. The two tests cover both x orders, because row 0 is stored in the
            ' opposite direction from the others.
            If Int((sx - trie(i, 1)) * pente) < trie(i, 2) - sy + ident And Int((sx - trie(i, 1)) * pente) > trie(i, 2) - sy - ident And sx < trie(i, 3) And sx > trie(i, 1) Then
                ' A later match overwrites an earlier one, so the last piece hit wins.
                max = i
            End If
            '....
            If Int((sx - trie(i, 1)) * pente) < trie(i, 2) - sy + ident And Int((sx - trie(i, 1)) * pente) > trie(i, 2) - sy - ident And sx > trie(i, 3) And sx < trie(i, 1) Then
                max = i
            End If

            ' si les pent sont vertical
            If Round(sx) = Round(trie(i, 1)) And Round(sx) = Round(trie(i, 3)) Then

                ' For a vertical piece the click must round to its x and lie strictly between its
                ' y ends, in either order.
                If trie(i, 2) > trie(i, 4) Then


                    If sy < trie(i, 2) And sy > trie(i, 4) Then
                        max = i
                    End If

                Else

                    If sy > trie(i, 2) And sy < trie(i, 4) Then
                        max = i
                    End If

                End If

            End If

            i = i + 1
        End While

        ' If the click is on no piece, nothing is deleted.
        If max = -1 Then Exit Sub

        ' The original is deleted only after a piece has been chosen.
        supprent(cc)
        i = 0
        While trie(i, 5) <> 0

            If i <> max Then
                XYCORDO(0, 1) = trie(i, 1)
                XYCORDO(0, 2) = trie(i, 2)

                XYCORDO(1, 1) = trie(i, 3)
                XYCORDO(1, 2) = trie(i, 4)

                ' Pieces whose two ends coincide at 2 decimals are not saved.
                If Round(XYCORDO(0, 1), 2) = Round(XYCORDO(1, 1), 2) And Round(XYCORDO(0, 2), 2) = Round(XYCORDO(1, 2), 2) Then
                    XYCORDO(0, 1) = 0
                    XYCORDO(0, 2) = 0
                    XYCORDO(1, 1) = 0
                    XYCORDO(1, 2) = 0
                Else
                    Call enregistre_type(1, 0, 0)
                End If
            End If
            i = i + 1
        End While


    End Sub

    ''' <summary>
    ''' Cuts circle cc into arcs between its crossings, removes the arc under the click and saves
    ''' the others. Fewer than two crossings remove the circle whole.
    ''' </summary>
    Sub ajustagecercle(ByRef cc As Short, ByRef sx As Single, ByRef sy As Single)

        'Cette sub permet de couper les entités de cercle
        On Error Resume Next
        Dim entee1, entet1, enteat1 As Single
        Dim tableajust(200, 4) As Single
        Dim tableajustrie(,) As Single
        Dim i, i2, kk, maxcircle As Short
        Dim nbpoint As Short                    'nimbre de points total
        Dim electionpoint As Short              'element du piont
        Dim min As Single                       'angle mini du trie
        Dim difmin As Single                'difference min
        Dim contin, pointelecte As Short            'sechape

        Dim tableajustdecoupcircle(,) As Single      ' tableau dedecoupe douver et ferma dcercle
        Dim verif As Single

        nbpoint = 0
        'detection des points douvet-ferme sur les points dinterseciton
        While fichierintersec(3, nbpoint) <> 0

            If fichierintersec(4, nbpoint) = cc Or fichierintersec(5, nbpoint) = cc Then
                tableajust(i, 1) = fichierintersec(1, nbpoint)
                tableajust(i, 2) = fichierintersec(2, nbpoint)
                ' This value is sorted and later compared with agl2L of the click, so it acts as
                ' the crossing's angle around the center.
                tableajust(i, 3) = distancerayon(fichierintersec(1, nbpoint), fichierintersec(2, nbpoint), tableaudessin(3, cc), tableaudessin(4, cc), 0)
                tableajust(i, 4) = 1
                i = i + 1
                kk = kk + 1
                maxcircle = maxcircle + 1
            End If

            nbpoint = nbpoint + 1
        End While

        'condition si aucun interasction
        If maxcircle < 2 Then
            ' A single crossing cannot bound an arc.
            supprent(cc)
            Dessin_image.Refresh()
            Exit Sub
        End If
        'ordonnancement croissant
        '-------------------------------------------------------------------------
        ReDim tableajustrie(200, 4)

        'ajout par un point du cercle
        i = 0
        kk = 0
        i2 = 0
        contin = 0
        min = tableajust(0, 3)
        'trouver la plus grosse distance

        While tableajust(i, 4) <> 0
            If tableajust(i, 3) > min Then
                min = tableajust(i, 3)
            End If
            i = i + 1
        End While
        difmin = min
        'mise en place dans le tableau
        i = 0

        ' Same selection sort as for lines, ascending; only the angle is kept.
        While kk < maxcircle

            If tableajust(i, 3) <= min And tableajust(i, 4) = 1 Then

                pointelecte = i
                min = tableajust(i, 3)
            End If
            'quand le point est trouver les renseignement va dans le tableau triee
            If tableajust(i, 4) = 0 Then
                contin = 1
                tableajustrie(i2, 3) = tableajust(pointelecte, 3)

                tableajustrie(i2, 4) = 1

                tableajust(pointelecte, 4) = 2

                i2 = i2 + 1
                kk = kk + 1
                min = difmin
            End If

            If tableajust(i, 4) = 1 Or tableajust(i, 4) = 2 Then
                i = i + 1

            End If

            If contin = 1 Then
                i = 0
                contin = 0
            End If

        End While

        '--------------------------------------------------------------
        'elimine les pointss dans le tableaujustrie qui sont doublon
        i = 1
        verif = tableajustrie(0, 3)
        ReDim tableajustdecoupcircle(200, 4)
        tableajustdecoupcircle(0, 3) = tableajustrie(0, 3)
        tableajustdecoupcircle(0, 4) = 1
        contin = 0
        kk = 1

        ' After sorting, equal angles sit side by side. One equal at 2 decimals to the previous
        ' angle is dropped, as when several entities cross at one point.
        While tableajustrie(i, 4) <> 0
            If Round(tableajustrie(i, 3), 2) = Round(verif, 2) Then
                tableajustrie(i, 4) = 2
            Else
                tableajustdecoupcircle(kk, 3) = tableajustrie(i, 3)
                tableajustdecoupcircle(kk, 4) = 1
                kk = kk + 1
            End If
            verif = tableajustrie(i, 3)
            i = i + 1
        End While


        Dim tableajustdecoupcircle1 As Single
        Dim tableajustdecoupcircle2 As Single

        'cree le tableau deprovision
        Dim trie(200, 6) As Single
        'ajout du point de dpq dep et du point d arriver
        '-----------------------------------------------------------------------
        trie(0, 1) = tableaudessin(3, cc)
        ' Each row is an arc: center, radius, start and end angle. Row 0 joins the first two
        ' angles, each following row the next pair, and the last row closes from the last angle
        ' back to the first. Angles 10, 100, 200 give 10-100, 100-200, 200-10.
        trie(0, 2) = tableaudessin(4, cc)
        trie(0, 3) = tableaudessin(5, cc)
        trie(0, 4) = tableajustdecoupcircle(0, 3)
        trie(0, 5) = tableajustdecoupcircle(1, 3)
        trie(0, 6) = 1

        tableajustdecoupcircle1 = tableajustdecoupcircle(1, 3)
        tableajustdecoupcircle2 = tableajustdecoupcircle(0, 3)
        i = 1
        'Ajout des point douver-ferme dans le tableaudesspoint

        If maxcircle > 2 Then
            While tableajustdecoupcircle(i, 4) <> 0

                If tableajustdecoupcircle(i + 1, 4) <> 0 Then

                    trie(i, 1) = tableaudessin(3, cc)
                    trie(i, 2) = tableaudessin(4, cc)
                    trie(i, 3) = tableaudessin(5, cc)
                    trie(i, 4) = tableajustdecoupcircle1
                    trie(i, 5) = tableajustdecoupcircle(i + 1, 3)
                    trie(i, 6) = 1
                    tableajustdecoupcircle1 = tableajustdecoupcircle(i + 1, 3)
                End If
                i = i + 1
            End While
            ' i ends one past the last angle, so stepping back puts the closing arc right after
            ' the rows just written.
            i = i - 1

        End If
        'ajout du dernier point
        trie(i, 1) = tableaudessin(3, cc)
        trie(i, 2) = tableaudessin(4, cc)
        trie(i, 3) = tableaudessin(5, cc)
        trie(i, 4) = tableajustdecoupcircle1
        trie(i, 5) = tableajustdecoupcircle2
        trie(i, 6) = 1
        '-------------------------------------------------------------------------

        i = 0

        'CONTROELLE SI LE POINT DE CLICK
        i = 0
        electionpoint = -1 'choix de lelement du potin a efacer
        While trie(i, 6) <> 0
            'recuperation valeur dangle
            Dim angx As Single

            angx = (sx - tableaudessin(3, cc)) * (sx - tableaudessin(3, cc))
            angx = angx + (tableaudessin(4, cc) - sy) * (tableaudessin(4, cc) - sy)
            angx = Math.Sqrt(angx)
            angx = Round(angx)

            ' The click must lie on the circumference: its distance to the center must equal the
            ' radius once both are rounded to whole units.
            If angx = Round(tableaudessin(5, cc)) Then
                'detemiation de langle
                entee1 = Round(trie(i, 4), 2)
                entet1 = Round(trie(i, 5), 2)
                enteat1 = agl2L(sx - tableaudessin(3, cc), sy - tableaudessin(4, cc))
                enteat1 = Round(enteat1, 2)

                'controle de langle
                If enteat1 >= entee1 And enteat1 <= entet1 And entee1 <= entet1 Then electionpoint = i
                If entee1 >= entet1 Then
                    If enteat1 >= entee1 Or enteat1 <= entet1 Then
                        electionpoint = i
                    End If
                End If
            End If

            i = i + 1
        End While
        If electionpoint = -1 Then
            Exit Sub
        End If
        '--------------------------------------------------------------------
        'tracer des nouvelles lignes
        supprent(cc)
        'cree nouvelle entitévv
        i = 0
        While trie(i, 6) <> 0
            If i <> electionpoint Then
                XYCORDO(0, 1) = trie(i, 1)
                XYCORDO(0, 2) = trie(i, 2)

                'angle
                XYCORDO(1, 1) = trie(i, 3)
                XYCORDO(1, 2) = trie(i, 5)
                ' Angles are multiplied by degrées and negated, and (2,1) becomes the sweep, end
                ' minus start, with negatives wrapped by 360. With start 200 and end 10 after that
                ' factor, (1,2) is -10 and becomes 350, and (2,1) is -190 and becomes 170.
                XYCORDO(1, 2) = XYCORDO(1, 2) * degrées * -1
                XYCORDO(2, 1) = ((trie(i, 4) * degrées + XYCORDO(1, 2)) * -1)
                If XYCORDO(2, 1) < 0 Then XYCORDO(2, 1) = 360 + XYCORDO(2, 1)
                If XYCORDO(1, 2) < 0 Then XYCORDO(1, 2) = 360 + XYCORDO(1, 2)

                Call enregistre_type(3, 0, 0)
            End If
            i = i + 1
        End While

        'raffraichissement de l'ecran
        Dessin_image.Refresh()


    End Sub
End Class
