''' <summary>
''' Collects the lines and arcs joined end to end with a starting entity of fd.tableaudessin into a
''' CProfil, or returns Nothing when the chain reaches a type-2 entity. trouveCProfil walks the
''' chain. trouve_correspondance_entitee_Rapide turns the current entity into its end points, and
''' Fao_Trouve_Entitee_Rapide scans the table for another entity touching one of them. All three
''' share strHisto, a semicolon-framed list of visited indices, and each search rejects indices
''' already in it; that is what stops the walk from turning back on itself.
''' </summary>
Module RenvoiProfil

    ''' <summary>
    ''' Phase one takes up to 300 steps from the start, each moving to an unvisited neighbour of the
    ''' current entity. When the current entity has none, the walk jumps back to ActiveEntite, so
    ''' once one direction runs out, the other side of the start is followed. Phase two asks every
    ''' visited entity once more for an unvisited neighbour, to pick up pieces the walk passed by.
    ''' </summary>
    Public Function trouveCProfil(ByVal ActiveEntite As Integer, ByVal fd As FormDessin) As CProfil
        Dim i As Integer
        Dim EntitePrincipale As Integer

        Dim strHisto As String

        Dim Element As New CProfil

        AddCopieEntite(Element, ActiveEntite, fd)
        ' Entries are framed by semicolons so that lookups match whole numbers only. After
        ' visiting 5 and then 8 the string is ;5;8;, and searching for ;8; cannot hit 18 or 85.
        strHisto = ";" & ActiveEntite.ToString & ";"


        'Pour boucler tout de suite sur la boucle de recherche ininterompue
        Dim Pdepart1 As New PointF(-1, -1)
        Dim Pdepart As New PointF(-1, -1)

        '***************************************

        i = 0
        EntitePrincipale = ActiveEntite
        Dim EntiteTemp As Integer
        ' The loop always runs 300 times whether or not new entities turn up, which also bounds
        ' how many pieces phase one can gather.
        Do While i < 300
            EntiteTemp = trouve_correspondance_entitee_Rapide(EntitePrincipale, fd, strHisto)
            If EntiteTemp <> -1 Then
                If strHisto.IndexOf(";" & EntiteTemp.ToString & ";") = -1 Then 'Savoir si elle est deja dans lhistorique

                    EntitePrincipale = EntiteTemp
                    'mise a jour de lhistorique

                    strHisto = strHisto & EntiteTemp.ToString & ";"
                    ' This check runs after the index is recorded but before any copy. A chain
                    ' touching such an entity therefore yields Nothing even when part of it was
                    ' already collected.
                    If fd.tableaudessin(1, EntitePrincipale) = 2 Then 'quand il tombe sur une accroche = profil ouvert
                        Return Nothing
                    End If
                    If fd.tableaudessin(1, EntitePrincipale) = 1 Or fd.tableaudessin(1, EntitePrincipale) = 3 Then
                        AddCopieEntite(Element, EntitePrincipale, fd)
                    End If
                End If
            Else
                ' No unvisited neighbour remains, so the next step searches again from the
                ' starting entity, whose other end may still be open.
                EntitePrincipale = ActiveEntite
            End If
            i = i + 1
        Loop

        'recherche ininterompu 

        Dim lhisto = strHisto.Split(";")
        For Each et In lhisto 'Parcours tous lhitorique
            If et <> "" Then
                EntiteTemp = trouve_correspondance_entitee_Rapide(CInt(et), fd, strHisto)
                If EntiteTemp <> -1 Then
                    If strHisto.IndexOf(";" & EntiteTemp.ToString & ";") = -1 Then 'Savoir si elle est deja dans lhistorique
                        strHisto = strHisto & EntiteTemp.ToString & ";"
                        If fd.tableaudessin(1, EntitePrincipale) = 1 Or fd.tableaudessin(1, EntitePrincipale) = 3 Then
                            AddCopieEntite(Element, EntiteTemp, fd)
                        End If
                    End If
                End If
            End If
        Next
        Return Element
    End Function

    ''' <summary>
    ''' Copies all eleven rows, 0 to 10, of table column CopyEntite into the profile in row order.
    ''' </summary>
    Public Sub AddCopieEntite(ByVal ProfilObj As CProfil, ByVal CopyEntite As Integer, ByVal fd As FormDessin)
        ProfilObj.AddElement(fd.tableaudessin(0, CopyEntite), fd.tableaudessin(1, CopyEntite), fd.tableaudessin(2, CopyEntite), fd.tableaudessin(3, CopyEntite), fd.tableaudessin(4, CopyEntite), fd.tableaudessin(5, CopyEntite), fd.tableaudessin(6, CopyEntite), fd.tableaudessin(7, CopyEntite), fd.tableaudessin(8, CopyEntite), fd.tableaudessin(9, CopyEntite), fd.tableaudessin(10, CopyEntite))
    End Sub

    ''' <summary>
    ''' Returns the first unvisited entity touching an end of entity ta, or -1. The index arrives as
    ''' a String and is turned back with CInt at each use. A line (type 1) is tried from its start,
    ''' rows 3 and 4, then its end, rows 5 and 6. An arc (type 3) is tried from its two computed
    ''' ends, and any other type gets -1.
    ''' </summary>
    Private Function trouve_correspondance_entitee_Rapide(ByVal ta As String, ByVal fd As FormDessin, ByVal histo As String) As Integer
        Dim EntitePrincipale As Integer
        Dim mi_sort As Boolean
        Dim tEntite(20) As Single


        EntitePrincipale = -1
        mi_sort = True

        Select Case fd.tableaudessin(1, CInt(ta))
            Case 1
                EntitePrincipale = Fao_Trouve_Entitee_Rapide(fd.tableaudessin(3, CInt(ta)), fd.tableaudessin(4, CInt(ta)), CShort(ta), fd, histo)
                If EntitePrincipale <> -1 And histo.IndexOf(";" & EntitePrincipale.ToString & ";") = -1 Then 'Savoir si elle est deja dans lhistorique
                    Return EntitePrincipale
                End If
                EntitePrincipale = Fao_Trouve_Entitee_Rapide(fd.tableaudessin(5, CInt(ta)), fd.tableaudessin(6, CInt(ta)), CShort(ta), fd, histo)
                If EntitePrincipale <> -1 And histo.IndexOf(";" & EntitePrincipale.ToString & ";") = -1 Then 'Savoir si elle est deja dans lhistorique
                    Return EntitePrincipale
                End If
            Case 3
                Dim ang1 As Single
                Dim angleV As Single
                Dim angleD As Single
                Dim valY As Single
                Dim valX As Single
                angleD = fd.tableaudessin(6, CInt(ta))
                angleV = fd.tableaudessin(7, CInt(ta))
                Dim modeVtodd As Short
                If fd.tableaudessin(7, CInt(ta)) > 0 Then modeVtodd = 1 Else modeVtodd = 2

                '== Angle1 ==
                ang1 = angleD * radians + angleV * radians
                If ang1 > (360 * radians) Then ang1 = ang1 - (360 * radians)
                '== Angle8 ==switch D>V
                angleV = angleD * radians
                angleD = ang1
                angleV = ((360 * radians) - angleV)
                angleD = ((360 * radians) - angleD)

                '== TROUVE LES 2 EXTREMITES DE L'ARC ==
                Dim BasD As CadPoint
                ' Each end point is the centre (rows 3, 4) plus the radius (row 5) times the
                ' cosine and sine of the mirrored angle.
                valY = Math.Sin(angleV) * fd.tableaudessin(5, CInt(ta)) + fd.tableaudessin(4, CInt(ta))
                valX = Math.Cos(angleV) * fd.tableaudessin(5, CInt(ta)) + fd.tableaudessin(3, CInt(ta))
                BasD.X = valX
                BasD.Y = valY
                EntitePrincipale = Fao_Trouve_Entitee_Rapide(BasD.X, BasD.Y, CShort(ta), fd, histo)
                If EntitePrincipale <> -1 And histo.IndexOf(";" & EntitePrincipale.ToString & ";") = -1 Then 'Savoir si elle est deja dans lhistorique
                    Return EntitePrincipale
                End If

                '== Angle8 ==switch V>D
                valY = Math.Sin(angleD) * fd.tableaudessin(5, CInt(ta)) + fd.tableaudessin(4, CInt(ta))
                valX = Math.Cos(angleD) * fd.tableaudessin(5, CInt(ta)) + fd.tableaudessin(3, CInt(ta))
                Dim BasD1 As CadPoint
                BasD1.X = valX
                BasD1.Y = valY

                EntitePrincipale = Fao_Trouve_Entitee_Rapide(BasD1.X, BasD1.Y, CShort(ta), fd, histo)
                If EntitePrincipale <> -1 And histo.IndexOf(";" & EntitePrincipale.ToString & ";") = -1 Then 'Savoir si elle est deja dans lhistorique
                    Return EntitePrincipale
                End If

        End Select
        Return -1

    End Function


    ''' <summary>
    ''' Scans the table from index 0 for an entity other than extent, and absent from histo, that
    ''' has an end at sx, sy; it returns that index or -1. The scan stops at the first column whose
    ''' type row is 0, or after 400 columns. With pas at 0 every rounding goes to whole numbers, so
    ''' matches are loose: 10.4 and 9.6 both become 10, and Math.Round's half-to-even rule sends 2.5
    ''' to 2 and 3.5 to 4.
    ''' </summary>
    Private Function Fao_Trouve_Entitee_Rapide(ByVal sx As Single, ByVal sy As Single, ByVal extent As Short, ByVal fd As FormDessin, ByVal histo As String) As Integer
        '***************************************************************
        '        DONNEES EN SORTIE : TROUVE               *
        '***************************************************************
        '-Numero de l'entite du model tombe sous le curseur -
        Dim i As Integer
        Dim sxx As Single, syy As Single
        Dim sxD As Single, syD As Single
        Dim pas As Short
        Dim rad As Single
        i = 0
        pas = 0
        On Error Resume Next
        Fao_Trouve_Entitee_Rapide = -1
        Dim loop1 As Integer
        Do While (fd.tableaudessin(1, i) <> 0 And loop1 < 400)
            Select Case fd.tableaudessin(1, i)
                Case 3 'cercle

                    ' A circle qualifies only when sx, sy lies on it, meaning the distance to the
                    ' centre equals the radius at one decimal or in whole units. A radius of 5
                    ' therefore accepts a distance of 5.4 but not 5.6.
                    rad = (sx - fd.tableaudessin(3, i)) * (sx - fd.tableaudessin(3, i))
                    rad = rad + (fd.tableaudessin(4, i) - sy) * (fd.tableaudessin(4, i) - sy)
                    rad = Math.Sqrt(rad)
                    rad = Math.Round(rad, 1)
                    If rad = Math.Round(fd.tableaudessin(5, i), 1) Or Math.Round(rad) = Math.Round(fd.tableaudessin(5, i)) Then

                        ' The point's angle around the centre comes from agl2L and is mirrored as
                        ' a full turn minus it, matching how trouve_correspondance_entitee_Rapide
                        ' places arc ends.
                        sxx = CSng(agl2L(sx - fd.tableaudessin(3, i), sy - fd.tableaudessin(4, i)))
                        sxx = (360 * radians) - sxx
                        syy = fd.tableaudessin(6, i) * radians
                        sxD = sxx
                        ' Angles that round to 6.28 count as 0 and negative ones are lifted by a
                        ' full turn. As a result, a point just short of a full turn still matches
                        ' a start angle of 0.
                        If Math.Round(sxD, 2) = 6.28 Then sxD = 0
                        syD = syy
                        If Math.Round(syD, 2) = 6.28 Then syD = 0
                        If syD < 0 Then syD = (360 * radians) + syD
                        If Math.Round(sxD, pas) = Math.Round(syD, pas) Then
                            If i <> extent And histo.IndexOf(";" & i.ToString & ";") = -1 Then
                                Fao_Trouve_Entitee_Rapide = i
                                Exit Function
                            End If
                        End If
                        '=== EXTREMITE D'ARC ====
                        syy = fd.tableaudessin(6, i) * radians + fd.tableaudessin(7, i) * radians
                        If syy > (360 * radians) Then syy = syy - (360 * radians)
                        syD = syy
                        If Math.Round(syD, 2) = 6.28 Then syD = 0
                        If syD < 0 Then syD = (360 * radians) + syD
                        If Math.Round(sxD, pas) = Math.Round(syD, pas) Then
                            syy = (360 * radians) - syy
                            If i <> extent And histo.IndexOf(";" & i.ToString & ";") = -1 Then
                                Fao_Trouve_Entitee_Rapide = i
                                Exit Function
                            End If
                        End If
                    End If
                Case 1 'lignes
                    Dim dsx As Single
                    Dim dsy As Single
                    Dim tdx As Single
                    Dim tdy As Single
                    Dim tfx As Single
                    Dim tfy As Single
                    ' A line matches when either of its ends equals sx, sy after everything is
                    ' rounded to whole units. The start is checked before the end.
                    dsx = Math.Round(sx, pas)
                    dsy = Math.Round(sy, pas)
                    tdx = Math.Round(fd.tableaudessin(3, i), pas)
                    tdy = Math.Round(fd.tableaudessin(4, i), pas)
                    tfx = Math.Round(fd.tableaudessin(5, i), pas)
                    tfy = Math.Round(fd.tableaudessin(6, i), pas)
                    If dsx = tdx And dsy = tdy Then
                        If i <> extent And histo.IndexOf(";" & i.ToString & ";") = -1 Then
                            Fao_Trouve_Entitee_Rapide = i
                            Exit Function
                        End If
                    End If
                    If dsx = tfx And dsy = tfy Then
                        If i <> extent And histo.IndexOf(";" & i.ToString & ";") = -1 Then
                            Fao_Trouve_Entitee_Rapide = i
                            Exit Function
                        End If
                    End If
            End Select
            i = i + 1
            loop1 += 1
        Loop
        Fao_Trouve_Entitee_Rapide = -1
    End Function

End Module
