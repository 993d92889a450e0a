''' <summary>
''' Gathers the lines and arcs joined end to end with a starting entity into a CProfilEntity, whose
''' Entitys list holds one ConvertToEntity result per piece. It returns Nothing when the chain
''' reaches a type-2 entity. trouveTProfilEntity walks from neighbour to neighbour,
''' trouve_correspondance_entitee_Rapide supplies the ends of the current piece, and
''' Fao_Trouve_Entitee_Rapide scans the drawing table for another piece with an end there. The
''' semicolon-framed string strHisto of visited indices is passed down so that no piece is returned
''' twice. Arc ends come from the Extrem1 and Extrem2 that ConvertToEntity provides.
''' </summary>
Module RenvoiTProfilEntity

    ''' <summary>
    ''' Works in two phases. First, up to 300 steps each move to an unvisited neighbour, falling
    ''' back to ActiveEntite when none is left. Then one more neighbour search runs from every index
    ''' recorded by that point.
    ''' </summary>
    Public Function trouveTProfilEntity(ByVal ActiveEntite As Integer, ByVal fd As FormDessin) As CProfilEntity
        Dim i As Integer
        Dim EntitePrincipale As Integer


        Dim strHisto As String

        Dim Element As New CProfilEntity

        AddCopieEntite(Element, ActiveEntite, fd)
        ' The history starts as ;start;, so every later lookup can search for ;index; and match
        ' whole numbers only; ;1; never hits ;12;.
        strHisto = ";" & ActiveEntite.ToString & ";"


        'Pour boucler tout de suite sur la boucle de recherche ininterompue
        Dim Pdepart1 As New PointF(-1, -1)
        Dim Pdepart As New PointF(-1, -1)

        '***************************************

        i = 0
        EntitePrincipale = ActiveEntite
        Dim EntiteTemp As Integer
        Do While i < 300

            EntiteTemp = trouve_correspondance_entitee_Rapide(EntitePrincipale, fd, strHisto)
            If EntiteTemp <> -1 Then
                If strHisto.IndexOf(";" & EntiteTemp.ToString & ";") = -1 Then 'Savoir si elle est deja dans lhistorique

                    EntitePrincipale = EntiteTemp
                    'mise a jour de lhistorique

                    strHisto = strHisto & EntiteTemp.ToString & ";"

                    ' The check comes after the index is recorded but before copying, so a chain
                    ' touching a type-2 entity returns Nothing and drops what was collected.
                    If fd.tableaudessin(1, EntitePrincipale) = 2 Then 'quand il tombe sur une accroche = profil ouvert
                        Return Nothing
                    End If
                    If fd.tableaudessin(1, EntitePrincipale) = 1 Or fd.tableaudessin(1, EntitePrincipale) = 3 Then
                        AddCopieEntite(Element, EntitePrincipale, fd)
                    End If
                End If
            Else
                ' At a dead end, the next step searches from the start again, whose other end may
                ' still be open.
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
                        ' Only lines and arcs are copied in this phase. A type-2 neighbour found
                        ' here is recorded in the history without ending the walk.
                        If fd.tableaudessin(1, EntiteTemp) = 1 Or fd.tableaudessin(1, EntiteTemp) = 3 Then
                            AddCopieEntite(Element, EntiteTemp, fd)
                        End If
                    End If
                End If
            End If
        Next
        Return Element
    End Function

    ''' <summary>
    ''' Returns the first unvisited entity touching an end of entity ta, or -1. A line is tried from
    ''' rows 3, 4 and then rows 5, 6; an arc is tried from Extrem1 and then Extrem2; any other type
    ''' gives -1.
    ''' </summary>
    Private Function trouve_correspondance_entitee_Rapide(ByVal ta As String, ByVal fd As FormDessin, ByVal histo As String) As Integer
        Dim EntitePrincipale As Integer
        Dim mi_sort As Boolean
        Dim tEntite(20) As Single

        Dim tEnt1 As CEntity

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

                tEnt1 = ConvertToEntity(fd, CInt(ta))

                '== TROUVE LE 1ER EXTREMITE DE L'ARC ==
                EntitePrincipale = Fao_Trouve_Entitee_Rapide(tEnt1.Extrem1.X, tEnt1.Extrem1.Y, CShort(ta), fd, histo)
                If EntitePrincipale <> -1 And histo.IndexOf(";" & EntitePrincipale.ToString & ";") = -1 Then 'Savoir si elle est deja dans lhistorique
                    Return EntitePrincipale
                End If


                '== TROUVE LE 2EME EXTREMITE DE L'ARC ==
                EntitePrincipale = Fao_Trouve_Entitee_Rapide(tEnt1.Extrem2.X, tEnt1.Extrem2.Y, CShort(ta), fd, histo)
                If EntitePrincipale <> -1 And histo.IndexOf(";" & EntitePrincipale.ToString & ";") = -1 Then 'Savoir si elle est deja dans lhistorique
                    Return EntitePrincipale
                End If

        End Select
        Return -1

    End Function

    ''' <summary>
    ''' Stores the ConvertToEntity form of table column CopyEntite rather than its raw rows.
    ''' </summary>
    Private Sub AddCopieEntite(ByVal ProfilObj As CProfilEntity, ByVal CopyEntite As Integer, ByVal fd As FormDessin)
        ProfilObj.Entitys.Add(ConvertToEntity(fd, CopyEntite))
    End Sub

    ''' <summary>
    ''' Looks for an entity other than extent, and absent from histo, with an end at sx, sy;
    ''' scanning stops at the first column of type 0 or after 400 columns. Rounding to pas = 0
    ''' decimals makes every comparison whole-unit, so ends at 3.4 and 2.6 both become 3 and match.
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
                    Dim or1 As PointF
                    Dim monentite As CEntity = ConvertToEntity(fd, i)
                    ' An arc matches on either converted end, Extrem1 first. Only end coordinates
                    ' are compared, with no test that the point lies on the arc's radius.
                    If Math.Round(monentite.Extrem1.X, pas) = Math.Round(sx, pas) AndAlso Math.Round(monentite.Extrem1.Y, pas) = Math.Round(sy, pas) Then
                        If i <> extent And histo.IndexOf(";" & i.ToString & ";") = -1 Then
                            Fao_Trouve_Entitee_Rapide = i
                            Exit Function
                        End If
                    End If
                    If Math.Round(monentite.Extrem2.X, pas) = Math.Round(sx, pas) AndAlso Math.Round(monentite.Extrem2.Y, pas) = Math.Round(sy, pas) Then
                        If i <> extent And histo.IndexOf(";" & i.ToString & ";") = -1 Then
                            Fao_Trouve_Entitee_Rapide = i
                            Exit Function
                        End If
                    End If
                Case 1 'ligne

                    Dim dsx As Single
                    Dim dsy As Single
                    Dim tdx As Single
                    Dim tdy As Single
                    Dim tfx As Single
                    Dim tfy As Single
                    dsx = Math.Round(sx, pas)
                    dsy = Math.Round(sy, pas)
                    tdx = Math.Round(fd.tableaudessin(3, i), pas)
                    tdy = Math.Round(fd.tableaudessin(4, i), pas)
                    tfx = Math.Round(fd.tableaudessin(5, i), pas)
                    tfy = Math.Round(fd.tableaudessin(6, i), pas)
                    ' Checks the start point first, then the end point, both rounded the same way
                    ' as sx, sy.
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
