Partial Class FormDessin
    ''' <summary>
    ''' Clic gauche dans le dessin pendant une opération FAO : aiguillage sur faooutil. XT, YT
    ''' sont déjà remplacés par le point d'accroche quand il s'applique.
    ''' </summary>
    Friend Sub traiteFaoAction(ByVal e As MouseEventArgs)
        ' Each handled tool falls through to the Dessin_image.Refresh at the end, while an
        ' unhandled faooutil leaves by Exit Sub without repainting.
        Select Case faooutil
            Case 14, 15, 16, 17 'points de perçage
                ' The counter is incremented before the write, so each click fills the slot after
                ' the current indexfao.
                indexfao += 1
                fichierfao(indexfao).X = XT : fichierfao(indexfao).Y = YT
                ' The Percage block takes precedence: while its ZonePoint box is alive, the older
                ' jfao panel gets nothing, even if it is open too.
                If ZonePoint IsNot Nothing AndAlso Not ZonePoint.IsDisposed Then
                    'bloc Percage
                    ZonePoint.Text &= fonctionRenvoieXY(XT, YT)
                ElseIf FormP.jfao IsNot Nothing AndAlso Not FormP.jfao.IsDisposed Then
                    'ancien panneau FAO
                    If faooutil = 14 Then FormP.jfao.renvoiecentreperçages(XT, YT)
                    ' Tools 14 to 17 each go to one jfao method, and the point is stored in
                    ' fichierfao whichever panel receives it.
                    If faooutil = 15 Then FormP.jfao.renvoiecentreperçagesg83(XT, YT)
                    If faooutil = 16 Then FormP.jfao.renvoiecentretarauge(XT, YT)
                    If faooutil = 17 Then FormP.jfao.renvoiecentrelamage(XT, YT)
                End If
            ' Light clicks only store the point and bump the shared nombrelum counter.
            Case 18, 19 'points des lumières
                indexfao += 1
                fichierfao(indexfao).X = XT : fichierfao(indexfao).Y = YT
                nombrelum += 1
            Case 20, 21, 30 'profils : 1 = point accroché (G1 droit), sinon l'entité sous le curseur
                Dim accroval As Short = 0
                ' accroval is 1 only when toolbar button 0 is pushed and the mouse is strictly
                ' inside accrocherond; with Left 100 and Width 10, e.X must lie between 101 and
                ' 109.
                If FormP.ToolBar1.Buttons(0).Pushed And e.X > accrocherond.Left And e.X < accrocherond.Left + accrocherond.Width _
                        And e.Y > accrocherond.Top And e.Y < accrocherond.Top + accrocherond.Height Then accroval = 1
                If faooutil = 30 Then
                    validefaooutil30(XT, YT, e.X, e.Y, accroval)
                Else
                    ' The last argument is True only for tool 21; for both 20 and 21 the profile
                    ' is reloaded right after validation.
                    validefaooutil20(XT, YT, e.X, e.Y, accroval, faooutil = 21)
                    ChargeProfilFAO20()
                End If
            Case 40 'gravure
                pointpublic.X = XT : pointpublic.Y = YT
            Case 50 'PocheQuelconque
                PqProfil.PtDepart = New PointF(XT, YT)
                trouve_extremites_50(New PointF(XT, YT))
            Case 60 'Lumiere
                ' A click that finds no light leaves the list unchanged but still refreshes the
                ' block.
                Dim lum As CLumiere = RenvoiLumiere.TrouveLumiere(New PointF(XT, YT), Me)
                If lum IsNot Nothing Then BlocCncLumiere.Lumieres.Add(lum)
                BlocCncLumiere.Refresh()
            Case 61 'Surfacage
                BlocSurfacage.PointCentreSurfacage = New PointF(XT, YT)
            Case 70 'TournageProfilEbauche
                ' Survole_Entitee gives -1 when nothing is under the point, and WProfil then keeps
                ' its previous value.
                Dim ent As Integer = Survole_Entitee(XT, YT)
                If ent <> -1 Then BlocCncEbauche.WProfil = trouveTProfilEntity(ent, Me)
                BlocCncEbauche.Refresh()
            Case 80 'Poche
                Dim prof As CProfilEntity = trouveCProfilEntity(New PointF(XT, YT), Me)
                ' Exit Select jumps to the Refresh below, so the drawing is still repainted while
                ' BlocPoche keeps its old profile.
                If prof.Entitys.Count = 0 Then Exit Select 'clic hors de tout contour : refusé
                BlocPoche.ProfilEnt = prof
                BlocPoche.CentreDessin()
                BlocPoche.CreateDecalage()
            Case 81 'PochesCirculaires
                Dim cercle As CEntity = trouveCercleEntity(New PointF(XT, YT), Me)
                ' A zero radius is taken as "no circle found", so nothing is added then.
                If cercle.RAYON <> 0 Then
                    BlocPocheCirculaire.ProfilEnt.Entitys.Add(cercle)
                    BlocPocheCirculaire.CentreDessin()
                End If
            Case Else
                ' Unknown tools skip the repaint entirely.
                Exit Sub
        End Select
        Dessin_image.Refresh()
    End Sub
End Class
