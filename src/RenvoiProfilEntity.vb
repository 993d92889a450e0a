' Finds the chain of connected lines and arcs nearest a point on the drawing. trouveCProfilEntity
' casts a ray from M with lance_rayon, which samples points along it and tests each with
' Survole_Entite_Rapide against the rows of fd.tableaudessin. It then repeatedly asks
' Trouve_Entitee for an unvisited entity sharing an end with the current one. Indices already
' taken are kept in a semicolon-delimited string, so no entity is added twice. Entities are read
' through Selection.ConvertToEntity and appended in the order they are reached.
Imports LANROVEL.Cmd_PrimitiveGraphique

Module RenvoiProfilEntity
    ''' <summary>
    ''' The returned profile's PStart is M and its PToucheFirst is the point just short of the ray's
    ''' hit.
    ''' </summary>
    Public Function trouveCProfilEntity(ByVal M As PointF, ByVal fd As FormDessin) As CProfilEntity
        ' en partant du premier segment atteingnable vers M on remonte la ligne si possible vers le premier fermant la boucle
        Dim TabEntitySeg As Integer
        Dim EntityCourante As CEntity
        Dim indice As Integer
        Dim valret As Integer
        Dim Strentity As String
        Dim Pref As PointF
        Dim ProFilFinal As New CProfilEntity
        ProFilFinal.PStart.X = M.X
        ProFilFinal.PStart.Y = M.Y
        valret = lance_rayon(M, 90, fd, Pref)
        ProFilFinal.PToucheFirst.X = Pref.X
        ProFilFinal.PToucheFirst.Y = Pref.Y

        ' *****    trouver premier seg ou cercle 
        ' on a dans valret le plus proche
        ' test entitee trouvee  - si rien trouver ssortie non trouve 0 -1
        Strentity = ";" & CStr(valret) & ";"

        ' When the ray hits nothing, the profile is returned with no entities.
        If valret = -1 Then
            Return ProFilFinal 'non trouve 
        End If
        EntityCourante = Selection.ConvertToEntity(fd, valret)
        ProFilFinal.Entitys.Add(EntityCourante)
        ' The loop always runs 300 passes with no early exit; once no neighbour is found,
        ' EntityCourante stays the same and each later pass repeats the same search. The line
        ' block can switch EntityCourante to an arc that the arc block then extends, so one pass
        ' may add two entities.
        While indice < 300
            ' recupere les 2 coordonnées
            If EntityCourante.TypeGeo = cmdLINE Then
                ' The end with the smaller X is tried first and the other only if it yields
                ' nothing. The end shared with the previous entity can only match entities not yet
                ' taken, so the walk normally continues from the other end.
                If EntityCourante.X < EntityCourante.X1 Then
                    valret = Trouve_Entitee(EntityCourante.X, EntityCourante.Y, Strentity, fd)
                    If valret <> -1 Then
                        TabEntitySeg = valret
                        EntityCourante = Selection.ConvertToEntity(fd, TabEntitySeg)
                        ProFilFinal.Entitys.Add(EntityCourante)
                        Strentity = Strentity & CStr(TabEntitySeg) & ";"
                    Else
                        valret = Trouve_Entitee(EntityCourante.X1, EntityCourante.Y1, Strentity, fd)
                        If valret <> -1 Then
                            TabEntitySeg = valret
                            EntityCourante = Selection.ConvertToEntity(fd, TabEntitySeg)
                            ProFilFinal.Entitys.Add(EntityCourante)
                            Strentity = Strentity & CStr(TabEntitySeg) & ";"
                        End If
                    End If
                Else
                    valret = Trouve_Entitee(EntityCourante.X1, EntityCourante.Y1, Strentity, fd)
                    If valret <> -1 Then
                        TabEntitySeg = valret
                        EntityCourante = Selection.ConvertToEntity(fd, TabEntitySeg)
                        ProFilFinal.Entitys.Add(EntityCourante)
                        Strentity = Strentity & CStr(TabEntitySeg) & ";"
                    Else
                        valret = Trouve_Entitee(EntityCourante.X, EntityCourante.Y, Strentity, fd)
                        If valret <> -1 Then
                            TabEntitySeg = valret
                            EntityCourante = Selection.ConvertToEntity(fd, TabEntitySeg)
                            ProFilFinal.Entitys.Add(EntityCourante)
                            Strentity = Strentity & CStr(TabEntitySeg) & ";"
                        End If
                    End If
                End If
            End If
            ' si entité arc cercle idem avec extremité 
            If EntityCourante.TypeGeo = cmdCERCLE Then
                If EntityCourante.Extrem1.X < EntityCourante.Extrem2.X Then
                    valret = Trouve_Entitee(EntityCourante.Extrem1.X, EntityCourante.Extrem1.Y, Strentity, fd)
                    If valret <> -1 Then
                        TabEntitySeg = valret
                        EntityCourante = Selection.ConvertToEntity(fd, TabEntitySeg)
                        ProFilFinal.Entitys.Add(EntityCourante)
                        Strentity = Strentity & CStr(TabEntitySeg) & ";"
                    Else
                        valret = Trouve_Entitee(EntityCourante.Extrem2.X, EntityCourante.Extrem2.Y, Strentity, fd)
                        If valret <> -1 Then
                            TabEntitySeg = valret
                            EntityCourante = Selection.ConvertToEntity(fd, TabEntitySeg)
                            ProFilFinal.Entitys.Add(EntityCourante)
                            Strentity = Strentity & CStr(TabEntitySeg) & ";"
                        End If
                    End If
                Else
                    valret = Trouve_Entitee(EntityCourante.Extrem2.X, EntityCourante.Extrem2.Y, Strentity, fd)
                    If valret <> -1 Then
                        TabEntitySeg = valret
                        EntityCourante = Selection.ConvertToEntity(fd, TabEntitySeg)
                        ProFilFinal.Entitys.Add(EntityCourante)
                        Strentity = Strentity & CStr(TabEntitySeg) & ";"
                    Else
                        valret = Trouve_Entitee(EntityCourante.Extrem1.X, EntityCourante.Extrem1.Y, Strentity, fd)
                        If valret <> -1 Then
                            TabEntitySeg = valret
                            EntityCourante = Selection.ConvertToEntity(fd, TabEntitySeg)
                            ProFilFinal.Entitys.Add(EntityCourante)
                            Strentity = Strentity & CStr(TabEntitySeg) & ";"
                        End If
                    End If
                End If
            End If
            indice += 1
        End While
        Return ProFilFinal
    End Function
    ''' <summary>
    ''' Walks along the ray from p at the given angle in degrees. It starts 2 units out and advances
    ''' 0.05 per step for at most 3000 steps, so the farthest probe is 152 units away. The first
    ''' probe that hits an entity ends the search: the point 0.1 back goes into Pref and the index
    ''' is returned, with -1 for no hit.
    ''' </summary>
    Private Function lance_rayon(ByVal p As PointF, ByVal angle As Single, ByVal fd As FormDessin, ByRef Pref As PointF) As Integer ' retourne la reference de la ligne ou cercle la plus proche 
        'de la liste des elements selectionnees 
        Dim p1 As PointF
        Dim a As Integer
        Dim distance As Double
        Dim c As Integer
        c = -1 ' pas de ligne ou cercle trouve au depart 
        angle = (angle * radians)
        distance = 2
        While a < 3000
            p1.X = p.X + (distance * Math.Cos(angle))
            p1.Y = p.Y + (distance * Math.Sin(angle))
            ' LgRayon and AngleRayon only change when a longer distance is reached, so they hold
            ' the longest probe so far and its angle in radians.
            If distance > LgRayon Then
                LgRayon = distance
                AngleRayon = angle
            End If
            c = -1
            c = Survole_Entite_Rapide(p1.X, p1.Y, fd)
            If c <> -1 Then
                ' on diminue car souvent depace d'un point
                distance = distance - 0.1
                p1.X = p.X + (distance * Math.Cos(angle))
                p1.Y = p.Y + (distance * Math.Sin(angle))
                Pref.X = p1.X
                Pref.Y = p1.Y
                Return c
            Else
                distance = distance + 0.05
            End If
            a += 1
        End While
        Return -1 ' non trouve
    End Function

    ''' <summary>
    ''' Returns the index of the first row of fd.tableaudessin under (sx, sy), or -1. Rows are
    ''' scanned until the type cell (row 1) is 0, with cells 3 to 6 holding the two end coordinates.
    ''' Every line is tested before any arc, so a line wins over an arc at the same spot.
    ''' </summary>
    Private Function Survole_Entite_Rapide(ByVal sx As Single, ByRef sy As Single, ByVal fd As FormDessin)
        Dim Totoleranceverticale As Short
        Dim anglelocal As Double
        Dim toleranceaxehorizont As Short
        Dim XA, XB, YA, YB As Single
        Dim typeelem As Single
        Dim Entitytempo As CEntity
        If fd.zoom > 15 Then
            Totoleranceverticale = 0
        Else
            Totoleranceverticale = 0
        End If
        Dim indice As Short
        indice = 0

        While fd.tableaudessin(1, indice) <> 0
            XA = fd.tableaudessin(3, indice)
            YA = fd.tableaudessin(4, indice)
            XB = fd.tableaudessin(5, indice)
            YB = fd.tableaudessin(6, indice)
            typeelem = fd.tableaudessin(1, indice)
            'pour toutes les lignes 
            If typeelem = cmdLINE Then  ' segment 
                toleranceaxehorizont = 4
                ' m is the negated slope, so (sx - XA) * m equals YA minus the line's y at sx; the
                ' tests accept a truncated gap within 4 of YA - sy. Example: line (0,10)-(10,0)
                ' has m = 1, and at (5,5) Int(5) = 5 lies between 1 and 9 with 0 < 5 < 10, so it
                ' is hit.
                anglelocal = (YA - YB) / (XB - XA) ' m pente 

                ' penche à droite
                If Int((sx - fd.tableaudessin(3, indice)) * anglelocal) < fd.tableaudessin(4, indice) - sy + toleranceaxehorizont And _
                   Int((sx - fd.tableaudessin(3, indice)) * anglelocal) > fd.tableaudessin(4, indice) - sy - toleranceaxehorizont And _
                   sx < fd.tableaudessin(5, indice) And sx > fd.tableaudessin(3, indice) Then
                    Return (indice)
                End If
                If Int((sx - fd.tableaudessin(3, indice)) * anglelocal) < fd.tableaudessin(4, indice) - sy + toleranceaxehorizont And _
                   Int((sx - fd.tableaudessin(3, indice)) * anglelocal) > fd.tableaudessin(4, indice) - sy - toleranceaxehorizont And _
                   sx > fd.tableaudessin(5, indice) And sx < fd.tableaudessin(3, indice) Then
                    Return (indice)
                End If

                ' Vertical segments are matched separately: sx must round to the line's X and sy
                ' lie strictly between its two Y values.
                If Math.Round(sx) = Math.Round(fd.tableaudessin(3, indice)) And Math.Round(sx) = Math.Round(fd.tableaudessin(5, indice)) Then
                    If fd.tableaudessin(4, indice) > fd.tableaudessin(6, indice) Then
                        If sy < fd.tableaudessin(4, indice) And sy > fd.tableaudessin(6, indice) Then
                            Return (indice)
                        End If
                    Else
                        If sy > fd.tableaudessin(4, indice) And sy < fd.tableaudessin(6, indice) Then
                            Return (indice)
                        End If
                    End If
                End If
            End If

            indice += 1
        End While
        '  cercle / arc / poly 
        indice = 0
        While fd.tableaudessin(1, indice) <> 0
            ' recuperer le type d'objet 
            typeelem = fd.tableaudessin(1, indice)
            'arc de cercle 
            If typeelem = cmdCERCLE Then  ' arc 

                ' Arcs are hit-tested by the entity's MouseOnArc with a tolerance argument of 4.
                Entitytempo = Selection.ConvertToEntity(fd, indice)
                ' CALCUL ANGLE
                If Entitytempo.MouseOnArc(New PointF(sx, sy), 4) = True Then
                    Return indice
                End If
            End If
            indice += 1
        End While
        Return (-1)
    End Function
    ''' <summary>
    ''' Returns the first row not in ListeEntite whose line ends or arc extremities fall on (sx, sy)
    ''' at the prec = 2 grid: coordinates are halved and rounded before comparing. Only line and
    ''' cmdCERCLE rows count, and the X-ordered branches change only which end is tested first.
    ''' </summary>
    Private Function Trouve_Entitee(ByVal sx As Single, ByVal sy As Single, ByVal ListeEntite As String, ByVal fd As FormDessin) As Integer
        Dim i As Integer
        Dim LCP2 As CEntity
        Dim prec As Integer
        prec = 2
        i = 0
        While fd.tableaudessin(1, i) <> 0
            ' Indices are wrapped in semicolons so IndexOf matches whole numbers only: ";12;" does
            ' not contain ";2;".
            If ListeEntite.IndexOf(";" & CStr(i) & ";") = -1 Then  ' non trouve dans liste
                Dim typeG As Single = fd.tableaudessin(1, i)
                If typeG = cmdCERCLE Then  ' cercle partiel ou complet 

                    LCP2 = Selection.ConvertToEntity(fd, i)
                    If LCP2.Extrem1.X <= LCP2.Extrem2.X Then
                        ' Example: (10.9, 5) against the end (9.2, 4.1) gives 5.45→5 and 4.6→5,
                        ' then 2.5→2 (halves round to even) and 2.05→2, so they match.
                        If Math.Round(sx / prec) = Math.Round(LCP2.Extrem1.X / prec) And Math.Round(sy / prec) = Math.Round(LCP2.Extrem1.Y / prec) Then
                            Return i
                        End If

                        If Math.Round(sx / prec) = Math.Round(LCP2.Extrem2.X / prec) And Math.Round(sy / prec) = Math.Round(LCP2.Extrem2.Y / prec) Then
                            Return i
                        End If

                    End If
                    If LCP2.Extrem2.X < LCP2.Extrem1.X Then
                        If Math.Round(sx / prec) = Math.Round(LCP2.Extrem2.X / prec) And Math.Round(sy / prec) = Math.Round(LCP2.Extrem2.Y / prec) Then
                            Return i
                        End If
                        If Math.Round(sx / prec) = Math.Round(LCP2.Extrem1.X / prec) And Math.Round(sy / prec) = Math.Round(LCP2.Extrem1.Y / prec) Then
                            Return i
                        End If
                    End If

                ElseIf typeG = cmdLINE Then ' ligne
                    LCP2 = Selection.ConvertToEntity(fd, i)
                    If LCP2.X <= LCP2.X1 Then
                        If Math.Round(sx / prec) = Math.Round(LCP2.X / prec) And Math.Round(sy / prec) = Math.Round(LCP2.Y / prec) Then
                            Return i
                        End If
                        If Math.Round(sx / prec) = Math.Round(LCP2.X1 / prec) And Math.Round(sy / prec) = Math.Round(LCP2.Y1 / prec) Then
                            Return i
                        End If
                    End If

                    If LCP2.X1 < LCP2.X Then
                        If Math.Round(sx / prec) = Math.Round(LCP2.X1 / prec) And Math.Round(sy / prec) = Math.Round(LCP2.Y1 / prec) Then
                            Return i
                        End If
                        If Math.Round(sx / prec) = Math.Round(LCP2.X / prec) And Math.Round(sy / prec) = Math.Round(LCP2.Y / prec) Then
                            Return i
                        End If
                    End If


                End If
            End If
            i += 1
        End While
        Return -1

    End Function

End Module
