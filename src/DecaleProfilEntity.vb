''' <summary>
''' Offsets a chained profile of lines and arcs by the distance dec and returns the offset pieces as
''' a new profile. DecaleCProfilEntity walks the entities in list order. Each line is replaced by a
''' parallel from renvoieparrallele, which relies on Prenvoie for the foot of a perpendicular, and
''' each arc whose radius exceeds dec is cloned with its radius raised or lowered by dec. Each new
''' piece is joined to the one before it by ResolveIntersection, which moves the nearer ends of both
''' onto their common point. The side of each offset follows the reference points the profile
''' returns after TrouvePointsRef(M), and TrouvePointCorrespondance helps decide whether an arc
''' grows or shrinks.
''' </summary>
Module DecaleProfilEntity
    ''' <summary>
    ''' Module-level approach point. It is reset to M on each DecaleCProfilEntity call, then moved
    ''' to the midpoint of each offset line that follows another piece, or to the point
    ''' TrouvePointNonUtiliseArc returns when an arc's radius was set from a shared end.
    ''' </summary>
    Dim PM As PointF
    ''' <summary>
    ''' Lines and arcs keep their input order in the result, and entities of any other type are
    ''' skipped. Lines are rebuilt and arcs cloned, so the input entities are not written here. The
    ''' result's entities, however, change after being added, because later joins modify EntPrec in
    ''' place. An empty profile gives an empty result.
    ''' </summary>
    Public Function DecaleCProfilEntity(ByVal M As PointF, ByVal ProfilEntity As CProfilEntity, Optional ByVal dec As Single = 1) As CProfilEntity
        ' une courbe peut se ramifier, revenir à son point de départ : UNE BOUCLE 
        ' Elle se décompose en un ensemble de surface élémentaires 
        ' ce que l'on veut, c'est un surfacique décalé sur la DROITE la plus proche du point M
        Dim i As Integer
        Dim ProfilEntRes As New CProfilEntity
        Dim entityaa As CEntity
        Dim EntCourante As CEntity
        Dim EntPrec As CEntity = Nothing
        Dim EntFirst As CEntity
        Dim entityres As CEntity

        ' Called once, before any ReturnPointf lookup below reads the reference point of an
        ' original entity.
        ProfilEntity.TrouvePointsRef(M)
        EntFirst = Nothing
        PM.X = M.X
        PM.Y = M.Y
        For i = 0 To ProfilEntity.Entitys.Count - 1
            entityaa = ProfilEntity.Entitys.Item(i)
            If entityaa.TypeGeo = LANROVEL.Cmd_PrimitiveGraphique.cmdLINE Then
                Dim li As New CadLine
                ' The parallel is built from the original endpoints, and the entity's reference
                ' point is passed as M to place the copy.
                li = renvoieparrallele(entityaa.X, entityaa.Y, entityaa.X1, entityaa.Y1, ProfilEntity.ReturnPointf(entityaa), dec)
                EntCourante = New CEntity(Cmd_PrimitiveGraphique.cmdLINE)
                EntCourante.X = li.p1.X
                EntCourante.Y = li.p1.Y
                EntCourante.X1 = li.p2.X
                EntCourante.Y1 = li.p2.Y
                If EntPrec IsNot Nothing Then
                    ' The previous piece is already in ProfilEntRes, so trimming it here also
                    ' changes the result. Two lines both move to their intersection; for an arc
                    ' before a line, the line end and arc extremity nearest the meeting point
                    ' move.
                    ResolveIntersection(EntPrec, EntCourante)
                    PM = CalculPointApproche(New PointF(EntCourante.X, EntCourante.Y), New PointF(EntCourante.X1, EntCourante.Y1))
                End If
                If EntFirst Is Nothing Then
                    EntFirst = EntCourante
                End If
                ProfilEntRes.Entitys.Add(EntCourante)
                EntPrec = EntCourante
            End If

            If entityaa.TypeGeo = LANROVEL.Cmd_PrimitiveGraphique.cmdCERCLE Then
                ' The clone leaves the source arc untouched. Arcs whose radius is not greater than
                ' dec produce nothing: with dec = 1, an arc of radius 0.8 is dropped, and the next
                ' piece joins whatever came before it.
                entityres = entityaa.Clone
                ' choix du rayon
                If entityres.RAYON > dec Then
                    Dim oldrayon As Single
                    Dim Pinter As PointF
                    oldrayon = entityres.RAYON
                    If EntPrec IsNot Nothing Then
                        ' Growing is tried first. The enlarged arc is kept if one of its
                        ' extremities matches an end of the previous line to one decimal;
                        ' otherwise the shrunk radius is tested the same way.
                        entityres.RAYON = oldrayon + dec
                        Pinter = TrouvePointCorrespondance(EntPrec, entityres)
                        ' (-0.01, -0.01) means no matching end. It also comes back whenever the
                        ' previous piece is an arc, so after an arc both tries fail and the radius
                        ' is restored.
                        If Pinter.X = -0.01F And Pinter.Y = -0.01F Then
                            entityres.RAYON = oldrayon - dec
                            Pinter = TrouvePointCorrespondance(EntPrec, entityres)
                            If Pinter.X = -0.01F And Pinter.Y = -0.01F Then
                                entityres.RAYON = oldrayon
                            End If
                        End If
                        ' choix du point pour calcul du rayon suivant 
                        If entityres.RAYON <> oldrayon Then
                            PM = entityres.TrouvePointNonUtiliseArc(Pinter)
                        End If
                    End If
                    ' Reached when no shared end settled the radius, including for a leading arc
                    ' with no previous piece.
                    If entityres.RAYON = oldrayon Then
                        ' on ne peut pas se servir du point commun car le rayon ne convient pas 
                        ' on cherche si le point de reference est dans le rayon du futur cercle
                        Dim l As Single
                        Dim pref As PointF
                        pref = ProfilEntity.ReturnPointf(entityaa)
                        l = distancepyta(pref.X, pref.Y, entityres.X, entityres.Y)
                        ' Example: with radius 10 and dec 1, a reference point 6 from the centre
                        ' gives radius 9, and one 14 away gives radius 11.
                        If l <= entityres.RAYON Then
                            entityres.RAYON = oldrayon - dec
                        Else
                            entityres.RAYON = oldrayon + dec
                        End If
                        ' Only this path joins the arc explicitly. If the previous piece is an
                        ' arc, nothing changes, since ResolveIntersection handles no arc-arc pair.
                        If EntPrec IsNot Nothing Then ResolveIntersection(EntPrec, entityres)
                    End If
                    If EntFirst Is Nothing Then EntFirst = entityres
                    ProfilEntRes.Entitys.Add(entityres)
                    EntPrec = entityres
                End If
            End If
        Next
        ' The loop is closed only when both the first and last offset entities are lines; a
        ' profile starting or ending on an arc, or of a single line, gets no closing trim.
        If EntPrec IsNot Nothing AndAlso EntFirst IsNot Nothing AndAlso EntPrec IsNot EntFirst AndAlso EntPrec.TypeGeo = LANROVEL.Cmd_PrimitiveGraphique.cmdLINE AndAlso EntFirst.TypeGeo = LANROVEL.Cmd_PrimitiveGraphique.cmdLINE Then
            ' verif boucle fermee liee 
            ResolveIntersection(EntFirst, EntPrec)
        End If
        Return ProfilEntRes
    End Function

    ''' <summary>
    ''' Joins two consecutive pieces in place, with Oobj the earlier and Aobj the later. For
    ''' line-arc pairs in either order, the line end nearest the intersection moves onto it and the
    ''' nearer arc extremity is set to it. Two lines each move their nearer end onto the common
    ''' point. Arc-arc pairs are left as they are.
    ''' </summary>
    Private Sub ResolveIntersection(ByVal Oobj As CEntity, ByVal Aobj As CEntity)
        Dim PRes As PointF
        Dim dis, dis2 As Single

        If Oobj.TypeGeo = Cmd_PrimitiveGraphique.cmdLINE And Aobj.TypeGeo = Cmd_PrimitiveGraphique.cmdCERCLE Then
            ' oobj est devenu cercle , l'autre comme reference 
            ' on cherche les intersection 
            ' si un point est confondu on ajuste l'autre
            ' sinon on regarde lequel est le plus proche la droite et entre IL 1 ou 2 ET IL 3
            PRes = LANROVEL.FonctionsEntity.FonctionIntersectionLineCercle(Oobj, Aobj)
            ' The update runs only when neither coordinate equals the -0.01 marker; otherwise both
            ' pieces keep their ends.
            If PRes.X <> -0.01F And PRes.Y <> -0.01F Then
                dis = distancepyta(Oobj.X, Oobj.Y, PRes.X, PRes.Y)
                dis2 = distancepyta(Oobj.X1, Oobj.Y1, PRes.X, PRes.Y)
                If dis < dis2 Then
                    ' Line ends are rounded to two decimals while the arc extremity gets the
                    ' unrounded point, so the two can differ by up to 0.005 per coordinate.
                    Oobj.X = Math.Round(PRes.X, 2)
                    Oobj.Y = Math.Round(PRes.Y, 2)
                Else
                    Oobj.X1 = Math.Round(PRes.X, 2)
                    Oobj.Y1 = Math.Round(PRes.Y, 2)
                End If
                dis = distancepyta(Aobj.Extrem1.X, Aobj.Extrem1.Y, PRes.X, PRes.Y) ' cercle 
                dis2 = distancepyta(Aobj.Extrem2.X, Aobj.Extrem2.Y, PRes.X, PRes.Y)
                If dis < dis2 Then
                    Aobj.Extrem1 = PRes
                Else
                    Aobj.Extrem2 = PRes
                End If
            End If
        End If
        If Oobj.TypeGeo = Cmd_PrimitiveGraphique.cmdCERCLE And Aobj.TypeGeo = Cmd_PrimitiveGraphique.cmdLINE Then
            PRes = LANROVEL.FonctionsEntity.FonctionIntersectionLineCercle(Aobj, Oobj)
            If PRes.X <> -0.01F And PRes.Y <> -0.01F Then
                dis = distancepyta(Aobj.X, Aobj.Y, PRes.X, PRes.Y)
                dis2 = distancepyta(Aobj.X1, Aobj.Y1, PRes.X, PRes.Y)
                If dis < dis2 Then
                    Aobj.X = Math.Round(PRes.X, 2)
                    Aobj.Y = Math.Round(PRes.Y, 2)
                Else
                    Aobj.X1 = Math.Round(PRes.X, 2)
                    Aobj.Y1 = Math.Round(PRes.Y, 2)
                End If
                dis = distancepyta(Oobj.Extrem1.X, Oobj.Extrem1.Y, PRes.X, PRes.Y)
                dis2 = distancepyta(Oobj.Extrem2.X, Oobj.Extrem2.Y, PRes.X, PRes.Y) ' cercle 
                If dis < dis2 Then
                    Oobj.Extrem1 = PRes
                Else
                    Oobj.Extrem2 = PRes
                End If
            End If
        End If
        If Oobj.TypeGeo = Cmd_PrimitiveGraphique.cmdLINE And Aobj.TypeGeo = Cmd_PrimitiveGraphique.cmdLINE Then
            Dim pointInter As New PointF
            ' Aobj is the first line here, so the intersectionrenvoie cases testing CX1 = CX2 look
            ' at the later piece.
            pointInter = intersectionrenvoie(Aobj.X, Aobj.Y, Aobj.X1, Aobj.Y1, Oobj.X, Oobj.Y, Oobj.X1, Oobj.Y1) ' si pas identique distance calcul 

            Dim psecond As New PointF

            ' on determine le premier
            dis = distancepyta(Aobj.X, Aobj.Y, pointInter.X, pointInter.Y)
            dis2 = distancepyta(Aobj.X1, Aobj.Y1, pointInter.X, pointInter.Y)
            ' Example: Aobj (9,2)-(9,12) and Oobj (0,1)-(10,1) meet at (9,1). Aobj's start is 1
            ' away against 11, and Oobj's end (10,1) is 1 away against 9, so both move and the
            ' corner closes at (9,1), rounded to three decimals.
            If dis < dis2 Then
                Aobj.X = Math.Round(pointInter.X, 3)
                Aobj.Y = Math.Round(pointInter.Y, 3)
                psecond.X = Aobj.X1
                psecond.Y = Aobj.Y1
            Else
                Aobj.X1 = Math.Round(pointInter.X, 3)
                Aobj.Y1 = Math.Round(pointInter.Y, 3)
                psecond.X = Aobj.X
                psecond.Y = Aobj.Y
            End If
            ' on determine le second
            dis = distancepyta(Oobj.X, Oobj.Y, pointInter.X, pointInter.Y)
            dis2 = distancepyta(Oobj.X1, Oobj.Y1, pointInter.X, pointInter.Y)
            If dis < dis2 Then
                Oobj.X = Math.Round(pointInter.X, 3)
                Oobj.Y = Math.Round(pointInter.Y, 3)
            Else
                Oobj.X1 = Math.Round(pointInter.X, 3)
                Oobj.Y1 = Math.Round(pointInter.Y, 3)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Reports which line end touches one of the arc's extremities, comparing coordinates rounded
    ''' to one decimal, and returns the line's own coordinates. Any pair other than line-then-arc,
    ''' or no match, gives (-0.01, -0.01).
    ''' </summary>
    Private Function TrouvePointCorrespondance(ByVal Oobj As CEntity, ByVal Aobj As CEntity) As PointF
        Dim pt As New PointF(-0.01, -0.01)
        If Oobj.TypeGeo = Cmd_PrimitiveGraphique.cmdLINE And Aobj.TypeGeo = Cmd_PrimitiveGraphique.cmdCERCLE Then
            ' Later tests overwrite earlier ones, so a match on (X1, Y1) wins over one on (X, Y).
            If Math.Round(Oobj.X, 1) = Math.Round(Aobj.Extrem1.X, 1) And Math.Round(Oobj.Y, 1) = Math.Round(Aobj.Extrem1.Y, 1) Then
                pt = New PointF(Oobj.X, Oobj.Y)
            End If
            If Math.Round(Oobj.X, 1) = Math.Round(Aobj.Extrem2.X, 1) And Math.Round(Oobj.Y, 1) = Math.Round(Aobj.Extrem2.Y, 1) Then
                pt = New PointF(Oobj.X, Oobj.Y)
            End If
            If Math.Round(Oobj.X1, 1) = Math.Round(Aobj.Extrem1.X, 1) And Math.Round(Oobj.Y1, 1) = Math.Round(Aobj.Extrem1.Y, 1) Then
                pt = New PointF(Oobj.X1, Oobj.Y1)
            End If
            If Math.Round(Oobj.X1, 1) = Math.Round(Aobj.Extrem2.X, 1) And Math.Round(Oobj.Y1, 1) = Math.Round(Aobj.Extrem2.Y, 1) Then
                pt = New PointF(Oobj.X1, Oobj.Y1)
            End If
        End If
        Return pt
    End Function
    ''' <summary>
    ''' Midpoint of the two points: (0,0) and (10,4) give (5,2).
    ''' </summary>
    Public Function CalculPointApproche(ByVal Pdep As PointF, ByVal Pnew As PointF) As PointF
        Dim PTEMP As PointF
        PTEMP.X = (Pdep.X + Pnew.X) / 2
        PTEMP.Y = (Pdep.Y + Pnew.Y) / 2
        Return PTEMP
    End Function

    ''' <summary>
    ''' Returns the crossing of the infinite lines through (CX1,CY1)-(CX2,CY2) and
    ''' (CX3,CY3)-(CX4,CY4). Vertical and horizontal lines are special cases; otherwise
    ''' slope-intercept forms are used. The ByRef coordinates are only read.
    ''' </summary>
    Private Function intersectionrenvoie(ByRef CX1 As Single, ByRef CY1 As Single, _
                                     ByRef CX2 As Single, ByRef CY2 As Single, _
                                    ByRef CX3 As Single, ByRef CY3 As Single, _
                                     ByRef CX4 As Single, ByRef CY4 As Single) As PointF
        ' entrée les 2 droites
        ' sortie le point d'intersection des 2
        Dim TA1, TB1, TA2, TB2 As Single
        Dim TYINTER, TXINTER As Single
        Dim Point As PointF
        Dim verifi As Short = 0
        ' droite 1 verticale 
        If CX1 = CX2 AndAlso CY3 = CY4 Then ' déplcmt rectilign sur une verticale "abscisse" 
            ' A vertical first line and a horizontal second line meet at (CX1, CY3). verifi
            ' records which case ran, so the general formula is skipped.
            TYINTER = CY3  ' ordonnee intersection
            TXINTER = CX1  ' abscisse intersection 
            verifi = 1
        End If
        If CX3 = CX4 AndAlso CY1 = CY2 Then ' déplcmt rectilign sur une verticale "abscisse" 
            TYINTER = CY1  ' ordonnee intersection
            TXINTER = CX3  ' abscisse intersection 
            verifi = 2
        End If
        If CX1 = CX2 AndAlso CY3 <> CY4 Then ' déplcmt rectilign sur une verticale "abscisse" 
            TA2 = TROUVEAB(CX3, CY3, CX4, CY4, 1)
            TB2 = TROUVEAB(CX3, CY3, CX4, CY4, 2)
            ' TA2 and TB2 are used as y = a·x + b, evaluated at the vertical line's abscissa: x =
            ' 5 against (0,0)-(10,10) gives (5,5).
            TYINTER = CX1 * TA2 + TB2
            TXINTER = CX1
            verifi = 3
        End If
        If CX3 = CX4 AndAlso CY1 <> CY2 Then ' déplcmt rectilign sur une verticale "abscisse" 
            TA1 = TROUVEAB(CX1, CY1, CX2, CY2, 1)
            TB1 = TROUVEAB(CX1, CY1, CX2, CY2, 2)
            TYINTER = CX3 * TA1 + TB1
            TXINTER = CX3
            verifi = 4
        End If
        'abscisse 
        If verifi = 0 Then
            ' Neither line is vertical, so both reduce to slope and intercept. Selector 1 yields
            ' the ordinate and 2 the abscissa, as assigned below.
            TA1 = TROUVEAB(CX1, CY1, CX2, CY2, 1)
            TB1 = TROUVEAB(CX1, CY1, CX2, CY2, 2)
            TA2 = TROUVEAB(CX3, CY3, CX4, CY4, 1)
            TB2 = TROUVEAB(CX3, CY3, CX4, CY4, 2)
            TYINTER = TROUVECOORXYINTER(TA1, TB1, TA2, TB2, 1)
            TXINTER = TROUVECOORXYINTER(TA1, TB1, TA2, TB2, 2)
        End If
        Point.X = TXINTER
        Point.Y = TYINTER
        intersectionrenvoie = Point
    End Function
    ''' <summary>
    ''' Returns the line that parral_ligne builds from (x1,y1)-(x2,y2) and a point p2, placed dec
    ''' away from the foot of the perpendicular dropped from M.
    ''' </summary>
    Private Function renvoieparrallele(ByVal x1 As Single, ByVal y1 As Single, _
                                        ByVal x2 As Single, ByVal y2 As Single, _
                                        ByVal M As PointF, ByVal dec As Single) As CadLine
        Dim distm As Single
        Dim p2 As PointF
        Dim LI1, LI2 As CadLine
        Dim pr As CadPoint
        Prenvoie(x1, y1, x2, y2, M.X, M.Y, pr)
        distm = Fix(Math.Round(distancepyta(pr.X, pr.Y, M.X, M.Y), 2))
        If distm < 0 Then
            distm = dec * (-1)

        Else
            distm = dec
        End If
        ' bb, from distancerayon between M and the foot pr, is the direction in which p2 is set
        ' off from pr.
        Dim bb As Single = distancerayon(M.X, M.Y, pr.X, pr.Y, 0)
        bb = bb * degrées
        ' The angle is kept as computed, so the offset point stays on the perpendicular through
        ' pr.
        bb = bb * radians
        ' Example: line (0,0)-(10,0) and M at (3,4) give pr = (3,0); with dec 1 and bb equal to
        ' π/2, p2 = (3,1).
        p2.X = pr.X + (distm * Math.Cos(bb))
        p2.Y = pr.Y + (distm * Math.Sin(bb))
        parral_ligne(x1, y1, x2, y2, p2.X, p2.Y, LI1)
        LI2.p1.X = LI1.p1.X
        LI2.p1.Y = LI1.p1.Y
        LI2.p2.X = LI1.p2.X
        LI2.p2.Y = LI1.p2.Y
        renvoieparrallele = LI2
    End Function
    ''' <summary>
    ''' Writes into po the foot of the perpendicular from (x3,y3) onto the line through (x1,y1) and
    ''' (x2,y2).
    ''' </summary>
    Private Sub Prenvoie(ByVal x1 As Single, ByVal y1 As Single, _
                         ByVal x2 As Single, ByVal y2 As Single, _
                         ByVal x3 As Single, ByVal y3 As Single, _
                         ByRef po As CadPoint)
        Dim xx, yy As Double
        Dim verif As Short
        ' A vertical line gives (x1, y3) and a horizontal one gives (x3, y2); when both hold, the
        ' horizontal result is kept.
        If x1 = x2 Then ' perpendiculaire à la ligne de reference
            xx = x1
            yy = y3
            verif = 1
        End If
        If y1 = y2 Then ' perpendiculaire à la ligne de reference
            xx = x3
            yy = y2
            verif = 1
        End If

        If verif = 0 Then
            Dim po2 As CadPoint
            Dim l As CadLine
            Dim a, b, c, d As Double
            Dim lx1, ly1, lx2, ly2 As Double
            ' on doit trouver la perpendiculaire  de ligne  passant par 3
            po2.X = x3
            po2.Y = y3
            l.p1.X = x1
            l.p1.Y = y1
            l.p2.X = x2
            l.p2.Y = y2
            ' For a slanted line, the perpendicular through (x3,y3) from droiteperpen is
            ' intersected with the line's own TROUVEAB values. Selector 2 gives x and 1 gives y.
            a = droiteperpen(l, po2, 1)     ' valeurs pour perp
            b = droiteperpen(l, po2, 2)     ' valeurs pour perp
            lx1 = x1
            ly1 = y1
            lx2 = x2
            ly2 = y2
            c = TROUVEAB(lx1, ly1, lx2, ly2, 1)     ' valeurs pour ligne de reference
            d = TROUVEAB(lx1, ly1, lx2, ly2, 2)     ' valeurs pour ligne de reference

            xx = TROUVECOORXYINTER(a, b, c, d, 2)
            yy = TROUVECOORXYINTER(a, b, c, d, 1)
        End If
        po.X = xx
        po.Y = yy
    End Sub

End Module
