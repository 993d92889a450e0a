' Builds a toolpath profile interactively on a FormDessin drawing. CcmTrouveProfil previews what
' the next click would add as the mouse moves, and CcmValideFaoOutil20 commits a click by
' appending G-code lines to the profile. Both turn screen positions into drawing units by
' subtracting the origine control's position, flipping Y and dividing by zoom, then ask
' Survole_Entitee which entity lies under the cursor. The profile lives in shared state:
' profilString holds one G-code line per step, profilPoint the step's start point, profilfao a
' descriptive row and profilindex the step count, while fd.pointfaoactuel is the current position
' that each new move starts from. The preview reads profilfao to refuse entities already used, so
' it depends on rows written by the commit procedure, which ends by calling fd.ChargeProfilFAO20.
Option Explicit On 
Module ModuleFAO


    ''' <summary>
    ''' Called as the cursor moves; it only updates TrajForm.pointtexte and the overlay drawn on
    ''' Dessin_image, and never changes the profile arrays or fd.pointfaoactuel.
    ''' </summary>
    Friend Sub CcmTrouveProfil(ByVal xa As Single, ByVal ya As Single, ByVal fd As FormDessin)
        Dim EntiteSurv As Short
        Dim index As Integer
        Dim test As Short
        Dim NewPoint As CadPoint
        Dim i As Single, j As Single
        Dim EntiteActive As CEntity

        Dim extremactif As Short, segmentactif As Short

        If TrajForm Is Nothing Then Exit Sub ''annule le click si le selecteuir fao na pas ete lancé d(abord

        ' When the first toolbar button is pushed and the cursor lies inside the bounds of the
        ' accrocherond control, the text shows the snap coordinates accrox and accroy instead of
        ' the cursor position, and no entity lookup is done.
        If FormP.ToolBar1.Buttons(0).Pushed And xa > fd.accrocherond.Left And xa < fd.accrocherond.Left + fd.accrocherond.Width And ya > fd.accrocherond.Top And ya < fd.accrocherond.Top + fd.accrocherond.Height Then
            TrajForm.pointtexte.Text = "G1 X" & Math.Round(accrox, 3) & " Y" & Math.Round(accroy, 3)
            Exit Sub ''que faire si l(on click lors de la capture dapoint , rien au moins pour le moment
        End If


        EntiteSurv = -1 ''calcul des coordonnée souris dans le systeme picture Box avec l(origine du dessin en référence

        ''survole d(une entité
        EntiteSurv = fd.Survole_Entitee((xa - fd.origine.Left) / fd.zoom, (fd.origine.Top - ya) / fd.zoom)

        ''si entitesurv appartient au chemin deja généré il n(y a pas surlignement ET SURTOUT PAS DE CLICK permis
        While index < profilindex
            ' Scans rows 0 to profilindex-1; a row whose column 2 equals the hovered entity
            ' cancels it, so an arc already in the path only gets plain G1 feedback. Linear rows
            ' store -1 in that column, which never matches a real entity index.
            If EntiteSurv = profilfao(2, index) Then EntiteSurv = -1
            index = index + 1
        End While
        If EntiteSurv = -1 Then
            fd.Dessin_image.Refresh()
            ' Example: with origine at (100, 300), zoom 2 and the cursor at (140, 260), the
            ' drawing point is ((140-100)/2, (300-260)/2) = (20, 20); Y is flipped because screen
            ' Y grows downward.
            i = (xa - fd.origine.Left) / fd.zoom
            j = (fd.origine.Top - ya) / fd.zoom
            TrajForm.pointtexte.Text = "G1 X" & Math.Round(i, 3) & " Y" & Math.Round(j, 3)
            Exit Sub ''sile survole se fait sur une entité non encore utilisee alors on travaille sinon return

        Else  ''une elle est generable sur profil

            ' Column 1 of tableaudessin is the entity type. Only type 3 gets a preview. Type 1
            ' falls into an empty case, which leaves the display and text as they were. Every
            ' other type gets the same G1 feedback as empty space.
            Select Case fd.tableaudessin(1, EntiteSurv)
                Case 1 ''droite
                Case 3 ''arc
                    EntiteActive = fd.ConvertToEntity(EntiteSurv)
                    ' Endpoints are compared after rounding both sides to one decimal, so a
                    ' current X of 10.04 matches an endpoint at 9.96 (both 10.0), but 10.06 does
                    ' not match 10.04 (10.1 against 10.0). NewPoint takes the opposite endpoint,
                    ' where the arc would end.
                    If Math.Round(fd.pointfaoactuel.X, 1) = Math.Round(EntiteActive.Extrem1.X, 1) And Math.Round(fd.pointfaoactuel.Y, 1) = Math.Round(EntiteActive.Extrem1.Y, 1) Then
                        extremactif = 1 : segmentactif = 1 : NewPoint.X = Math.Round(EntiteActive.Extrem2.X, 3) : NewPoint.Y = Math.Round(EntiteActive.Extrem2.Y, 3)
                    End If
                    ' Tested after the Extrem1 check, so when both endpoints round to the current
                    ' point this case wins and the arc is previewed as run from Extrem2 to
                    ' Extrem1.
                    If Math.Round(fd.pointfaoactuel.X, 1) = Math.Round(EntiteActive.Extrem2.X, 1) And Math.Round(fd.pointfaoactuel.Y, 1) = Math.Round(EntiteActive.Extrem2.Y, 1) Then
                        extremactif = 2 : segmentactif = 1 : NewPoint.X = Math.Round(EntiteActive.Extrem1.X, 3) : NewPoint.Y = Math.Round(EntiteActive.Extrem1.Y, 3)
                    End If
                    ' segmentactif stays 0 unless one end of the arc touches the current point, so
                    ' only an arc connected to the end of the path is highlighted.
                    If segmentactif = 1 Then
                        If extremactif = 1 And test = 1 Then
                            TrajForm.pointtexte.Text = "G2 X" & Math.Round(EntiteActive.Extrem2.X, 3) & " Y" & Math.Round(EntiteActive.Extrem2.Y, 3) & " R" & fd.tableaudessin(5, EntiteSurv)
                        End If
                        If extremactif = 2 And test = 1 Then
                            TrajForm.pointtexte.Text = "G3 X" & Math.Round(EntiteActive.Extrem1.X, 3) & " Y" & Math.Round(EntiteActive.Extrem1.Y, 3) & " R" & fd.tableaudessin(5, EntiteSurv)
                        End If

                        ' Marks the arc's far endpoint NewPoint, scaled by zoom, with two
                        ' dessinepb calls. The next call redraws the arc from its tableaudessin
                        ' columns 3 to 7, so the user sees the segment a click would add.
                        dessinepb(fd.Dessin_image, NewPoint.X * fd.zoom, NewPoint.Y * fd.zoom, 4, 0, 0, 0, 2, 15, fd.origine.Left, fd.origine.Top, "") : dessinepb(fd.Dessin_image, NewPoint.X * fd.zoom, NewPoint.Y * fd.zoom, 2, 0, 0, 0, 2, 15, fd.origine.Left, fd.origine.Top, "")
                        dessinepb(fd.Dessin_image, fd.tableaudessin(3, EntiteSurv) * fd.zoom, fd.tableaudessin(4, EntiteSurv) * fd.zoom, fd.tableaudessin(5, EntiteSurv) * fd.zoom, fd.tableaudessin(6, EntiteSurv), fd.tableaudessin(7, EntiteSurv), 0, 3, 15, fd.origine.Left, fd.origine.Top, "")
                    Else
                        ''si aucun extrem n(est juste alors rien on efface     
                        fd.Dessin_image.Refresh()
                    End If

                ' Any other entity type is treated like empty space: the overlay is cleared and
                ' the raw cursor position is shown as a G1 move.
                Case Else
                    fd.Dessin_image.Refresh()
                    i = (xa - fd.origine.Left) / fd.zoom
                    j = (fd.origine.Top - ya) / fd.zoom
                    TrajForm.pointtexte.Text = "G1 X" & Math.Round(i, 3) & " Y" & Math.Round(j, 3)
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Commits one click. XT and YT are the target in drawing units, and ex and ey are the screen
    ''' position used to find the clicked entity. accroval = 1 forces a straight move to (XT, YT),
    ''' and IsTurn switches the output to lathe words. Each appended step writes profilString and
    ''' profilPoint, and from the second step on also profilfao, at profilindex. It then increments
    ''' profilindex and moves fd.pointfaoactuel to the step's end.
    ''' </summary>
    Friend Sub CcmValideFaoOutil20(ByVal XT As Single, ByVal YT As Single, ByVal fd As FormDessin, ByVal ex As Single, ByVal ey As Single, ByVal accroval As Short, Optional IsTurn As Boolean = False)
        Try
            ' Set before any branch, so axemainX and axemainY take the target even when the click
            ' appends no step.
            fd.axemainX = XT : fd.axemainY = YT
            ''gestionfao sere a capturer les points ajoutés un par un
            Dim entiteclick As Short

            Dim extremactif As Short, segmentactif As Short
            Dim Entitetemp As CEntity
            Dim cheminhoraire As Integer
            Dim codeG As String

            entiteclick = -1 ''calcul des coordonnée souris dans le systeme picture Box avec l(origine du dessin en référence
            Dim NewPoint As CadPoint
            ''survole d(une entité
            Dim milieu1 As Integer = 3
            entiteclick = fd.Survole_Entitee((ex - fd.origine.Left) / fd.zoom, (fd.origine.Top - ey) / fd.zoom)


            '''''''''''''trajectoire lineaire
            If accroval = 1 Then
                ' The first step (profilindex 0) is the starting position, so it gets a G-code
                ' line and a start point but no profilfao row. Later linear rows store type 1,
                ' entity -1, and the move's start and end coordinates.
                If profilindex <> 0 Then
                    profilfao(1, profilindex) = 1 : profilfao(2, profilindex) = -1 : profilfao(3, profilindex) = fd.pointfaoactuel.X : profilfao(4, profilindex) = fd.pointfaoactuel.Y : profilfao(5, profilindex) = XT : profilfao(6, profilindex) = YT
                End If
                If Not IsTurn Then
                    profilString(profilindex) = "G1 X" & Math.Round(XT, milieu1) & " Y" & Math.Round(YT, milieu1)
                Else
                    ' In lathe mode drawing X is written as Z and drawing Y is doubled into X, so
                    ' XT = 10 and YT = 12.5 give "G1 Z10 X25".
                    profilString(profilindex) = "G1 Z" & Math.Round(XT, milieu1) & " X" & Math.Round(YT * 2, milieu1)
                End If

                ' profilPoint keeps the position before the move, and only then does the current
                ' point advance, so profilPoint(k) is where step k starts.
                profilPoint(profilindex).X = fd.pointfaoactuel.X : profilPoint(profilindex).Y = fd.pointfaoactuel.Y : profilindex = profilindex + 1
                fd.pointfaoactuel.X = XT : fd.pointfaoactuel.Y = YT
            ElseIf entiteclick <> -1 And profilindex <> 0 Then
                ' Reached only when accroval is not 1, an entity was hit and the profile already
                ' has a start. A type 1 entity, or any type other than 3, appends nothing, yet
                ' ChargeProfilFAO20 still runs below.
                Select Case fd.tableaudessin(1, entiteclick)
                    Case 1 ''droite
                    Case 3 ''arc
                        ' Column 7 of the entity sets the direction: a positive value gives
                        ' cheminhoraire 1, and zero or negative gives 2, which swaps the G2/G3
                        ' choice below.
                        If fd.tableaudessin(7, entiteclick) > 0 Then cheminhoraire = 1 Else cheminhoraire = 2
                        Entitetemp = fd.ConvertToEntity(entiteclick)
                        ' Uses the same one-decimal endpoint match as the preview. The clicked arc
                        ' is used only if one of its ends rounds to the current point; otherwise
                        ' the overlay is refreshed and nothing is added.
                        If Math.Round(fd.pointfaoactuel.X, 1) = Math.Round(Entitetemp.Extrem1.X, 1) And Math.Round(fd.pointfaoactuel.Y, 1) = Math.Round(Entitetemp.Extrem1.Y, 1) Then
                            extremactif = 1 : segmentactif = 1 : NewPoint.X = Math.Round(Entitetemp.Extrem2.X, 3) : NewPoint.Y = Math.Round(Entitetemp.Extrem2.Y, 3)
                        End If
                        If Math.Round(fd.pointfaoactuel.X, 1) = Math.Round(Entitetemp.Extrem2.X, 1) And Math.Round(fd.pointfaoactuel.Y, 1) = Math.Round(Entitetemp.Extrem2.Y, 1) Then
                            extremactif = 2 : segmentactif = 1 : NewPoint.X = Math.Round(Entitetemp.Extrem1.X, 3) : NewPoint.Y = Math.Round(Entitetemp.Extrem1.Y, 3)
                        End If
                        If segmentactif = 1 Then
                            Dim recupmilieu As System.Drawing.PointF
                            ' Running from Extrem1 to Extrem2 gives G2 when cheminhoraire is 1 and
                            ' G3 when it is 2. recupmilieu is the point handed to RAYON_R_OR_IJ
                            ' for the segment, and it starts at the arc's start point.
                            If extremactif = 1 Then
                                recupmilieu = Entitetemp.Extrem1

                                codeG = "G2 " ''raz la valeur donnée pour recuperer le string partiel
                                If cheminhoraire = 2 Then codeG = "G3 "

                                ''si double arc on tronçonne et onajoute les différent segment
                                If Entitetemp.AngelEcart > 180 Or Entitetemp.AngelEcart < -180 Then
                                    ' An arc whose AngelEcart is beyond plus or minus 180 is split
                                    ' at ExtremMilieu into two steps, each with its own G-code
                                    ' line and profilfao row, so profilindex grows by 2. For
                                    ' example, an AngelEcart of 270 gives one line to the middle
                                    ' point and a second line to the far end.
                                    If Not IsTurn Then
                                        profilString(profilindex) = codeG & "X" & Math.Round(Entitetemp.ExtremMilieu.X, milieu1) & " Y" & Math.Round(Entitetemp.ExtremMilieu.Y, milieu1) & Entitetemp.RAYON_R_OR_IJ(fd.ModeInterpolation, recupmilieu)
                                    Else
                                        profilString(profilindex) = codeG & "Z" & Math.Round(Entitetemp.ExtremMilieu.X, milieu1) & " X" & Math.Round(Entitetemp.ExtremMilieu.Y * 2, milieu1) & Entitetemp.RAYON_R_OR_IJ(fd.ModeInterpolation, recupmilieu)
                                    End If

                                    If profilindex <> 0 Then
                                        profilfao(1, profilindex) = 3 : profilfao(2, profilindex) = entiteclick : profilfao(3, profilindex) = fd.tableaudessin(3, entiteclick) : profilfao(4, profilindex) = fd.tableaudessin(4, entiteclick) : profilfao(5, profilindex) = fd.tableaudessin(5, entiteclick) : profilfao(6, profilindex) = fd.tableaudessin(6, entiteclick) : profilfao(7, profilindex) = fd.tableaudessin(7, entiteclick)
                                    End If

                                    ' The second half starts at the middle point, so ExtremMilieu
                                    ' becomes the point passed to RAYON_R_OR_IJ for the closing
                                    ' segment.
                                    recupmilieu = Entitetemp.ExtremMilieu
                                    profilPoint(profilindex).X = fd.pointfaoactuel.X : profilPoint(profilindex).Y = fd.pointfaoactuel.Y : profilindex = profilindex + 1
                                    fd.pointfaoactuel.X = Entitetemp.ExtremMilieu.X : fd.pointfaoactuel.Y = Entitetemp.ExtremMilieu.Y
                                End If

                                ''coordonnée de fin d arc si c'est un arc et point milieu de l arc si cest ungap extremite 2

                                If Not IsTurn Then
                                    ' The final segment to Extrem2 is written whether or not the
                                    ' arc was split, rounded to milieu1 = 3 decimals.
                                    profilString(profilindex) = codeG & "X" & Math.Round(Entitetemp.Extrem2.X, milieu1) & " Y" & Math.Round(Entitetemp.Extrem2.Y, milieu1) & Entitetemp.RAYON_R_OR_IJ(fd.ModeInterpolation, recupmilieu)
                                Else
                                    profilString(profilindex) = codeG & "Z" & Math.Round(Entitetemp.Extrem2.X, milieu1) & " X" & Math.Round(Entitetemp.Extrem2.Y * 2, milieu1) & Entitetemp.RAYON_R_OR_IJ(fd.ModeInterpolation, recupmilieu)
                                End If

                                If profilindex <> 0 Then
                                    profilfao(1, profilindex) = 3 : profilfao(2, profilindex) = entiteclick : profilfao(3, profilindex) = fd.tableaudessin(3, entiteclick) : profilfao(4, profilindex) = fd.tableaudessin(4, entiteclick) : profilfao(5, profilindex) = fd.tableaudessin(5, entiteclick) : profilfao(6, profilindex) = fd.tableaudessin(6, entiteclick) : profilfao(7, profilindex) = fd.tableaudessin(7, entiteclick)
                                End If
                                profilPoint(profilindex).X = fd.pointfaoactuel.X : profilPoint(profilindex).Y = fd.pointfaoactuel.Y : profilindex = profilindex + 1
                                fd.pointfaoactuel.X = Entitetemp.Extrem2.X : fd.pointfaoactuel.Y = Entitetemp.Extrem2.Y

                            End If
                            ' The reverse run from Extrem2 to Extrem1 swaps the codes to G3 for
                            ' cheminhoraire 1 and G2 for 2, and recupmilieu starts at Extrem2.
                            ' extremactif holds a single value, so only one of the two direction
                            ' blocks runs.
                            If extremactif = 2 Then
                                codeG = "G3 " ''raz la valeur donnée pour recuperer le string partiel
                                If cheminhoraire = 2 Then codeG = "G2 "
                                recupmilieu = Entitetemp.Extrem2
                                If Entitetemp.AngelEcart > 180 Or Entitetemp.AngelEcart < -180 Then
                                    If Not IsTurn Then
                                        profilString(profilindex) = codeG & "X" & Math.Round(Entitetemp.ExtremMilieu.X, milieu1) & " Y" & Math.Round(Entitetemp.ExtremMilieu.Y, milieu1) & Entitetemp.RAYON_R_OR_IJ(fd.ModeInterpolation, recupmilieu)
                                    Else
                                        profilString(profilindex) = codeG & "Z" & Math.Round(Entitetemp.ExtremMilieu.X, milieu1) & " X" & Math.Round(Entitetemp.ExtremMilieu.Y * 2, milieu1) & Entitetemp.RAYON_R_OR_IJ(fd.ModeInterpolation, recupmilieu)
                                    End If


                                    If profilindex <> 0 Then
                                        ' Unlike the Extrem1 direction, column 5 of these rows
                                        ' takes Entitetemp.RAYON instead of tableaudessin column
                                        ' 5.
                                        profilfao(1, profilindex) = 3 : profilfao(2, profilindex) = entiteclick : profilfao(3, profilindex) = fd.tableaudessin(3, entiteclick) : profilfao(4, profilindex) = fd.tableaudessin(4, entiteclick) : profilfao(5, profilindex) = Entitetemp.RAYON : profilfao(6, profilindex) = fd.tableaudessin(6, entiteclick) : profilfao(7, profilindex) = fd.tableaudessin(7, entiteclick)
                                    End If

                                    recupmilieu = Entitetemp.ExtremMilieu
                                    profilPoint(profilindex).X = fd.pointfaoactuel.X : profilPoint(profilindex).Y = fd.pointfaoactuel.Y : profilindex = profilindex + 1
                                    fd.pointfaoactuel.X = Entitetemp.ExtremMilieu.X : fd.pointfaoactuel.Y = Entitetemp.ExtremMilieu.Y
                                End If
                                If Not IsTurn Then
                                    profilString(profilindex) = codeG & "X" & Math.Round(Entitetemp.Extrem1.X, milieu1) & " Y" & Math.Round(Entitetemp.Extrem1.Y, milieu1) & Entitetemp.RAYON_R_OR_IJ(fd.ModeInterpolation, recupmilieu)
                                Else
                                    profilString(profilindex) = codeG & "Z" & Math.Round(Entitetemp.Extrem1.X, milieu1) & " X" & Math.Round(Entitetemp.Extrem1.Y * 2, milieu1) & Entitetemp.RAYON_R_OR_IJ(fd.ModeInterpolation, recupmilieu)
                                End If


                                If profilindex <> 0 Then
                                    profilfao(1, profilindex) = 3 : profilfao(2, profilindex) = entiteclick : profilfao(3, profilindex) = fd.tableaudessin(3, entiteclick) : profilfao(4, profilindex) = fd.tableaudessin(4, entiteclick) : profilfao(5, profilindex) = Entitetemp.RAYON : profilfao(6, profilindex) = fd.tableaudessin(6, entiteclick) : profilfao(7, profilindex) = fd.tableaudessin(7, entiteclick)
                                End If

                                profilPoint(profilindex).X = fd.pointfaoactuel.X : profilPoint(profilindex).Y = fd.pointfaoactuel.Y : profilindex = profilindex + 1
                                ' After the reverse run the current point is Extrem1, so the next
                                ' arc or move must connect there.
                                fd.pointfaoactuel.X = Entitetemp.Extrem1.X : fd.pointfaoactuel.Y = Entitetemp.Extrem1.Y
                            End If


                        Else
                            ''si aucun extrem n(est juste alors rien on efface     
                            fd.Dessin_image.Refresh()
                        End If
                    Case Else 'n(autre type d(entité est géré
                End Select
            Else ''cas general le reste est faux
                ' Fallback for a click with accroval not 1 that hit no entity, or that hit one
                ' before any start existed. It appends a straight move like the accroval branch
                ' but rounds to 2 decimals instead of 3, so XT = 1.23456 gives "X1.23".
                If profilindex <> 0 Then
                    profilfao(1, profilindex) = 1 : profilfao(2, profilindex) = -1 : profilfao(3, profilindex) = fd.pointfaoactuel.X : profilfao(4, profilindex) = fd.pointfaoactuel.Y : profilfao(5, profilindex) = XT : profilfao(6, profilindex) = YT
                End If
                If Not IsTurn Then
                    profilString(profilindex) = "G1 X" & Math.Round(XT, 2) & " Y" & Math.Round(YT, 2)
                Else
                    profilString(profilindex) = "G1 Z" & Math.Round(XT, 2) & " X" & Math.Round(YT * 2, 2)
                End If
                profilPoint(profilindex).X = fd.pointfaoactuel.X : profilPoint(profilindex).Y = fd.pointfaoactuel.Y : profilindex = profilindex + 1
                fd.pointfaoactuel.X = XT : fd.pointfaoactuel.Y = YT
            End If
            ' Runs after every branch, including clicks that appended nothing, so
            ' ChargeProfilFAO20 sees the arrays as updated above.
            fd.ChargeProfilFAO20()

        Catch ex2 As Exception
            ' Any exception is shown in a message box and not rethrown, so the caller carries on
            ' as if the click had been handled.
            MsgBox(ex2.Message)
        End Try

    End Sub
End Module
