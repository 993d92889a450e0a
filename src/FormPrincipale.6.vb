' Handles the main window's toolbar, menu and timer events around the drawing child held in fd.
' Most handlers follow one sequence: hide the floating tool strips and fd's panels through
' effacePanneaux, return when isNoActiveMenu is true, call fd.end_outil, then store a numeric code
' in the shared outil field, sometimes also resetting clickoutil. Other buttons show a secondary
' tool strip placed relative to ToolStrip2 and ToolStrip3, or open a separate form that is handed
' fd. Recent files from RecentFichier are reopened as a FormDessin or a FormCP child depending on
' the extension. Image export draws the picture with DESSINEAlltype into a new bitmap, either at
' screen scale or rescaled by ZOOM_CP from the origin saved in ORI_CP. Several features show a
' message, call pub and stop when licvalid is 0.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Object
#Region "Options"
Partial Public Class FormPrincipale
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Steps back one numbered snapshot: file E(n-1).ang from the user's Preserve folder is loaded
    ''' into fd, where n is fd.evalordre, and the counter is then lowered by one.
    ''' </summary>
    Private Sub retourdessin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles retourdessin.Click
        effacePanneaux()
        If isNoActiveMenu() Then
            Exit Sub
        End If

        ' With evalordre at 0 there is no lower index, so oreta is reset to 0 and nothing is
        ' loaded or cleared.
        If fd.evalordre - 1 < 0 Then
            fd.oreta = 0
            Exit Sub
        End If
        Dim Ori As String
        ' Ori is a String, so the integer result is converted implicitly: evalordre = 3 gives "2",
        ' which the next line turns into "E2", so Preserve\E2.ang is loaded.
        Ori = fd.evalordre - 1
        Ori = "E" & Ori
        fd.supprimtableau()
        Fichiercharge(InitialisePathUserMod.UserFolder & "\Preserve\" & Ori & ".ang", fd)
        ' The counter drops only after the load, so repeated clicks load E2, E1, E0 in turn; once
        ' it reaches 0 the guard above stops further loads.
        fd.evalordre = fd.evalordre - 1
    End Sub

    ''' <summary>
    ''' Unlike most handlers, there is no isNoActiveMenu check here, so fd.end_outil runs on
    ''' whatever fd holds. The current tool code is kept in outilast before outil becomes 100.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles zoomplusmoins.Click
        effacePanneaux()
        fd.end_outil()
        outilast = outil
        outil = 100
        clickoutil = 0
    End Sub

    Private Sub zoometendu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles zoometendu.Click
        effacePanneaux()
        If isNoActiveMenu() Then
            Exit Sub
        End If
        fd.zoomEtendu()
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Deplacedessin.Click
        effacePanneaux()
        If isNoActiveMenu() Then
            Exit Sub
        End If

        ' Same sequence as the zoom button: the previous code goes to outilast, outil becomes 110
        ' and the click counter is reset.
        fd.end_outil()
        outilast = outil
        outil = 110
        clickoutil = 0
    End Sub

    Private Sub Calquestool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Calquestool.Click
        effacePanneaux()
        If isNoActiveMenu() Then
            Exit Sub
        End If
        ' The layer strip is placed at a fixed position (306, 40), not relative to ToolStrip2, and
        ' gestop is shown pushed.
        Toolcalque.Left = 306
        Toolcalque.Top = 40
        Toolcalque.Visible = True
        gestop.Pushed = True
    End Sub

    Private Sub outilligne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles outilligne.Click
        effacePanneaux()
        If isNoActiveMenu() Then
            Exit Sub
        End If
        fd.end_outil()
        outil = 1
    End Sub

    Private Sub Cercle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cercle.Click
        effacePanneaux()
        If isNoActiveMenu() Then
            Exit Sub
        End If
        ' outil is not changed here; only the current tool is ended and the circle sub-strip is
        ' shown.
        fd.end_outil()

        ' The strip sits 30 pixels below ToolStrip2's top and is shifted right by ToolStrip3's
        ' width. For example, with ToolStrip2 at (0, 50) and ToolStrip3 30 wide, it lands at Left
        ' 30, Top 80.
        toolarcs2.Top = ToolStrip2.Top + 30
        toolarcs2.Left = ToolStrip2.Left + ToolStrip3.Width
        toolarcs2.Visible = True
    End Sub

    Private Sub Arc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Arc.Click
        effacePanneaux()
        If isNoActiveMenu() Then
            Exit Sub
        End If
        fd.end_outil()

        ' Same placement rule as the circle strip, but 53 pixels down, so the two strips open at
        ' different heights next to their buttons.
        toolarcs.Top = ToolStrip2.Top + 53
        toolarcs.Left = ToolStrip2.Left + ToolStrip3.Width
        toolarcs.Visible = True
    End Sub

    Private Sub Rectangle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rectangle.Click
        effacePanneaux()
        If isNoActiveMenu() Then
            Exit Sub
        End If
        fd.end_outil()
        outil = 4
    End Sub

    Private Sub ButtonConge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonConge.Click
        effacePanneaux()
        If isNoActiveMenu() Then
            Exit Sub
        End If
        fd.end_outil()
        outil = 9
    End Sub

    Private Sub ButtonChanfrein_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonChanfrein.Click
        effacePanneaux()
        If isNoActiveMenu() Then
            Exit Sub
        End If
        fd.end_outil()
        outil = 10
    End Sub

    Private Sub ButtonTaraudage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTaraudage.Click
        effacePanneaux()
        If isNoActiveMenu() Then
            Exit Sub
        End If
        fd.end_outil()
        outil = 43
    End Sub

    Private Sub ButtonLumiere_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonLumiere.Click
        effacePanneaux()
        If isNoActiveMenu() Then
            Exit Sub
        End If
        fd.end_outil()
        outil = 6
    End Sub

    Private Sub ButtonCubage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCubage.Click
        effacePanneaux()
        If isNoActiveMenu() Then
            Exit Sub
        End If
        fd.end_outil()
        outil = 0
        ' end_outil runs on the form fd held before this reassignment, so cuberapidecall runs on
        ' whichever MDI child is active, even if fd pointed elsewhere.
        fd = ActiveMdiChild
        fd.cuberapidecall()
    End Sub

    Private Sub ToolStripButton1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        effacePanneaux()
        If isNoActiveMenu() Then
            Exit Sub
        End If
        fd.end_outil()
        ' This strip is offset by ToolStrip2's own width, not ToolStrip3's, and 301 pixels down.
        ' For example, with ToolStrip2 at Left 0, Top 50 and 40 wide, it opens at (40, 351).
        toolbiblio.Top = ToolStrip2.Top + 277 + 24
        toolbiblio.Left = ToolStrip2.Left + ToolStrip2.Width
        toolbiblio.Visible = True
    End Sub

    Private Sub ButtonEffacer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEffacer.Click
        effacePanneaux()
        If isNoActiveMenu() Then
            Exit Sub
        End If
        fd.end_outil()
        outil = 8
    End Sub

    Private Sub BtnAjust_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAjust.Click
        effacePanneaux()
        If isNoActiveMenu() Then
            Exit Sub
        End If
        fd.end_outil()
        outil = 30
    End Sub

    Private Sub BtnParallele_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnParallele.Click
        effacePanneaux()
        If isNoActiveMenu() Then
            Exit Sub
        End If
        fd.end_outil()
        outil = 12
    End Sub

    Private Sub BtnProlonge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnProlonge.Click
        effacePanneaux()
        If isNoActiveMenu() Then
            Exit Sub
        End If
        fd.end_outil()
        outil = 7
        ' Codes 7 here and 13 in the grid handler also show fd's Valeurbox; other codes leave it
        ' as it was.
        fd.Valeurbox.Visible = True
    End Sub

    ''' <summary>
    ''' This handler and the next five (codes 35, 34, 37, 36, 31, 33) set outil without calling
    ''' fd.end_outil, so whatever the previous tool left in fd is kept.
    ''' </summary>
    Private Sub BtnRotation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRotation.Click
        effacePanneaux()
        If isNoActiveMenu() Then
            Exit Sub
        End If
        outil = 35
    End Sub

    Private Sub BtnCopier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCopier.Click
        effacePanneaux()
        If isNoActiveMenu() Then
            Exit Sub
        End If
        outil = 34
    End Sub

    Private Sub BtnReseaupolaire_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnReseaupolaire.Click
        effacePanneaux()
        If isNoActiveMenu() Then
            Exit Sub
        End If
        outil = 37
    End Sub

    Private Sub BtnReseauRectangulaire_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnReseauRectangulaire.Click
        effacePanneaux()
        If isNoActiveMenu() Then
            Exit Sub
        End If
        outil = 36
    End Sub

    Private Sub BtnMirror_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnMirror.Click
        effacePanneaux()
        If isNoActiveMenu() Then
            Exit Sub
        End If
        outil = 31
    End Sub

    Private Sub BtnDeplace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDeplace.Click
        effacePanneaux()
        If isNoActiveMenu() Then
            Exit Sub
        End If
        outil = 33
    End Sub

    Private Sub BtnCotation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCotation.Click
        effacePanneaux()
        If isNoActiveMenu() Then
            Exit Sub
        End If
        fd.end_outil()
        outil = 38
    End Sub

    Private Sub BtnAnnotation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAnnotation.Click
        effacePanneaux()
        If isNoActiveMenu() Then
            Exit Sub
        End If

        fd.end_outil()
        outil = 81
        clickoutil = 0
        ' A new CTexte with a SteelBlue brush and placeholder text replaces any earlier TexteTmp.
        ' ToolTexte_Click runs the identical sequence with the same code 81.
        fd.TexteTmp = New CTexte
        fd.TexteTmp.bBrush = New System.Drawing.SolidBrush(System.Drawing.Color.SteelBlue)
        fd.TexteTmp.Texte = "Votre texte ici"
    End Sub

    Private Sub BtnGrille_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnGrille.Click
        effacePanneaux()
        If isNoActiveMenu() Then
            Exit Sub
        End If
        fd.end_outil()
        outil = 13
        fd.Valeurbox.Visible = True
    End Sub

    Private Sub BtnOrigine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOrigine.Click
        effacePanneaux()
        If isNoActiveMenu() Then
            Exit Sub
        End If
        fd.end_outil()
        ' end_outil has already run when the licence check refuses the feature. The previous tool
        ' is ended, but outil keeps its old value.
        If licvalid = 0 Then
            MessageBox.Show("La fonction déplacer origine n'est pas valable sans licence!")
            pub()
            Exit Sub
        End If
        outil = 41
    End Sub

    Private Sub ToolStrip2_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip2.ItemClicked
        ' Every item click on either strip ends in restauretoolbar, in addition to the item's own
        ' Click handler.
        restauretoolbar()
    End Sub

    Private Sub ToolStrip3_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip3.ItemClicked
        restauretoolbar()
    End Sub

    Private Sub Voletcnc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Voletcnc.Click
        effacePanneaux()
        If isNoActiveMenu() Then
            Exit Sub
        End If
        ' Toggles the CNC panel. The panel is made visible before afficheActions runs, so if that
        ' call throws, the panel stays shown and the catch displays fd converted to a message
        ' prompt.
        If Panelcnc.Visible = False Then
            Try
                Panelcnc.Visible = True
                fd.afficheActions()
            Catch ex As Exception
                MsgBox(fd)
            End Try
        Else
            Panelcnc.Visible = False
        End If
    End Sub

    Private Sub AjoutActionCNCFAO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AjoutActionCNCFAO.Click
        effacePanneaux()
        If isNoActiveMenu() Then
            Exit Sub
        End If
        Dim i As Integer
        ' ActionFromName returns -1 when the selected name matches nothing. MemSave is cleared
        ' only when an action was actually added.
        i = ActionFromName(ChoixAction.SelectedItem)
        If i = -1 Then Exit Sub
        fd.AjoutAction(i)
        fd.MemSave = False
    End Sub

    Private Sub I_fichier_dxf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles I_fichier_dxf.Click
        effacePanneaux()
        If isNoActiveMenu() Then
            Exit Sub
        End If
        If licvalid = 0 Then
            MessageBox.Show("La fonction imports dxf n'est pas valable sans licence!")
            pub()
            Exit Sub
        End If
        ' The import form gets fd through f_dessin and is shown modelessly, so this handler
        ' returns at once while the import form stays open.
        Dim ImportDxf As New FormImportDxf
        ImportDxf.f_dessin = fd
        ImportDxf.Show()

    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        effacePanneaux()
        If isNoActiveMenu() Then
            Exit Sub
        End If
        Dim GenPg As New Genere_prog(fd)
        GenPg.Show()
    End Sub

    Private Sub CNCcontain_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CNCcontain.MouseDoubleClick
        ' There is no guard here, unlike the toolbar handlers, so fd must already hold a form when
        ' the container is double-clicked.
        fd.afficheActions()
    End Sub

    Private Sub MenuItemCDFADF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemCDFADF.Click
        Dim NewFS As New FormationEcran
        ' The new form is placed 10 pixels in from the main window's width and 20 from its height,
        ' measured from its own size. For example, a window 1200 wide and a form 300 wide give
        ' Left = 890.
        NewFS.Left = Me.Width - NewFS.Width - 10
        NewFS.Top = Me.Height - NewFS.Height - 20
        NewFS.Show()
    End Sub

    Private Sub MenuAfficheXY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuAfficheXY.Click
        ' The check mark is flipped on the menu item reached through FormP, not through Me.
        If FormP.MenuAfficheXY.Checked Then
            FormP.MenuAfficheXY.Checked = False
        Else
            FormP.MenuAfficheXY.Checked = True
        End If
    End Sub

    Private Sub outilsPolyligne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles outilsPolyligne.Click
        effacePanneaux()
        If isNoActiveMenu() Then
            Exit Sub
        End If

        fd.end_outil()
        ' The polyline index is reset before the tool code is set, so a new polyline starts from
        ' index 0.
        Outil_polyligne.INDEX_POLY = 0
        outil = 70
    End Sub

    Private Sub ToolEchelle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolEchelle.Click

        effacePanneaux()
        If isNoActiveMenu() Then
            Exit Sub
        End If
        fd.end_outil()
        outil = 80
        ' The scale prompt starts at 1, is moved to fd's top-left corner and labelled before
        ' ttselectionne is called.
        fd.Numericvaleur.Value = 1
        fd.Valeurbox.Visible = True
        fd.Valeurbox.Left = 0
        fd.Valeurbox.Top = 0
        fd.Label26.Text = "Echelle"
        fd.ttselectionne()
    End Sub

    Private Sub CommentairesEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommentairesEdit.Click
        effacePanneaux()
        If isNoActiveMenu() Then
            Exit Sub
        End If
        Dim comment As New Edit_Comments
        comment.Show()
    End Sub

    Private Sub MenuItem53_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem53.Click
        effacePanneaux()
        ' Opens the options form for fd without the isNoActiveMenu check that the other handlers
        ' use.
        Dim options As New OptionDessin(fd)
        options.Show()
    End Sub

    ''' <summary>
    ''' The toolbar button and MenuItem5 share this handler. outil is set to 101 without ending the
    ''' current tool.
    ''' </summary>
    Private Sub ZoomZone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZoomZone.Click, MenuItem5.Click
        effacePanneaux()
        If isNoActiveMenu() Then
            Exit Sub
        End If
        outil = 101
    End Sub

    Private Sub OutilPoint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OutilPoint.Click
        effacePanneaux()
        If isNoActiveMenu() Then
            Exit Sub
        End If
        fd.end_outil()
        outil = 14
    End Sub

    ''' <summary>
    ''' End stops the process at once, so FormClosing handlers of this form and its children are not
    ''' raised.
    ''' </summary>
    Private Sub MenuItem54_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuQuitter.Click
        End
    End Sub

    Private Sub MenuRecent1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuRecent1.Click
        ' Menu entries 1 to 5 map to rows 0 to 4 of RecentFichier.
        ChargeRecent(0)
    End Sub

    Private Sub MenuRecent2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuRecent2.Click
        ChargeRecent(1)
    End Sub

    Private Sub MenuRecent3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuRecent3.Click
        ChargeRecent(2)
    End Sub

    Private Sub MenuRecent4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuRecent4.Click
        ChargeRecent(3)
    End Sub

    Private Sub MenuRecent5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuRecent5.Click
        ChargeRecent(4)
    End Sub

    ''' <summary>
    ''' Opens row i of the recent list. A path containing ".adf" but not ".adfcp" opens a
    ''' FormDessin, and a path containing ".adfcp" opens a FormCP. A path with neither opens nothing
    ''' and shows no message. Any exception during opening ends in the single "Erreur fichier"
    ''' message.
    ''' </summary>
    Private Sub ChargeRecent(ByVal i As Integer)
        Try
            If System.IO.File.Exists(RecentFichier(i, 0)) Then
                ' Both tests are needed because "piece.adfcp" also contains ".adf"; without the
                ' second test, a phase file would be loaded as a drawing.
                If (RecentFichier(i, 0).IndexOf(".adf") <> -1) And RecentFichier(i, 0).IndexOf(".adfcp") = -1 Then
                    Dim fdc As New FormDessin
                    ' fd and type_fd (0 here, 1 for phase files) are set before affecteFormChild,
                    ' and the form is shown before OuvrirFichierXml fills it.
                    fd = fdc
                    fdc.MdiParent = Me
                    fdc.Text = RecentFichier(i, 0)
                    fdc.Show()
                    type_fd = 0
                    affecteFormChild()
                    OuvrirFichierXml(RecentFichier(i, 0), fdc)
                    fdc.videBlocsCnc()
                    ' CNC actions are listed only when FonctionFao(0, 0) is non-zero after
                    ' videBlocsCnc.
                    If fdc.FonctionFao(0, 0) <> 0 Then
                        fdc.afficheActions()
                    End If
                    Exit Sub
                End If
                If RecentFichier(i, 0).IndexOf(".adfcp") <> -1 Then

                    Dim fdc As New FormCP
                    ' The phase branch numbers its title from the shared Nombredocs counter
                    ' instead of using the path, and does not assign fd.
                    Nombredocs = Nombredocs + 1
                    fdc.MdiParent = Me
                    fdc.Text = "Document " & Nombredocs
                    fdc.Show()
                    type_fd = 1
                    affecteFormChild()

                    fdc.OpenCP(RecentFichier(i, 0))
                    Exit Sub
                End If
            Else
                MsgBox("Fichier introuvable")
            End If
        Catch ex As Exception
            MsgBox("Erreur fichier")
        End Try

    End Sub
    ''' <summary>
    ''' Reloads RecentFichier through OuvrirFichierXmlRF and labels the five menu entries.
    ''' </summary>
    Private Sub recentFilesLoad()
        OuvrirFichierXmlRF()
        Dim posfichier As Integer
        posfichier = 10

        If System.IO.File.Exists(RecentFichier(0, 0)) Then
            ' Each label keeps the first 10 characters of the path, then "[..]", then what
            ' Nomfichier returns. For example, "D:\Projets\Pieces\bride.adf" starts
            ' "D:\Projets[..]". Missing files hide their entry. Entries are only ever hidden here,
            ' never made visible again.
            MenuRecent1.Text = Mid(RecentFichier(0, 0), 1, posfichier) & "[..]" & Nomfichier(RecentFichier(0, 0))
        Else
            MenuRecent1.Visible = False
        End If
        If System.IO.File.Exists(RecentFichier(1, 0)) Then
            MenuRecent2.Text = Mid(RecentFichier(1, 0), 1, posfichier) & "[..]" & Nomfichier(RecentFichier(1, 0))
        Else
            MenuRecent2.Visible = False
        End If
        If System.IO.File.Exists(RecentFichier(2, 0)) Then
            MenuRecent3.Text = Mid(RecentFichier(2, 0), 1, posfichier) & "[..]" & Nomfichier(RecentFichier(2, 0))
        Else
            MenuRecent3.Visible = False
        End If
        If System.IO.File.Exists(RecentFichier(3, 0)) Then
            MenuRecent4.Text = Mid(RecentFichier(3, 0), 1, posfichier) & "[..]" & Nomfichier(RecentFichier(3, 0))
        Else
            MenuRecent4.Visible = False
        End If
        If System.IO.File.Exists(RecentFichier(4, 0)) Then
            MenuRecent5.Text = Mid(RecentFichier(4, 0), 1, posfichier) & "[..]" & Nomfichier(RecentFichier(4, 0))
        Else
            MenuRecent5.Visible = False
        End If

    End Sub


    Private Sub BtnExportImage_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnExportImage.Click
        effacePanneaux()
        If isNoActiveMenu() Then
            Exit Sub
        End If
        ' Selection, temporary illustration and tool code are cleared and the canvas refreshed
        ' before the picture is rendered, so the export starts from an idle state.
        fd.Illustrations.DeSelect()
        fd.Illustrations.DeUnder()
        fd.IllustrationTmp = Nothing
        outil = 0
        fd.Dessin_image.Refresh()
        SaveimageTo(CreateImageByEcran(fd))
    End Sub


    Private Sub BtnExportImageToCP_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnExportImageToCP.Click
        ' The export needs a phase form. Enregistrerfichier runs before the isNoActiveMenu check,
        ' so the save happens even when the handler then returns.
        If fd_cp Is Nothing Then
            Exit Sub
        End If
        Enregistrerfichier()
        effacePanneaux()
        If isNoActiveMenu() Then
            Exit Sub
        End If
        fd.Illustrations.DeSelect()
        fd.Illustrations.DeUnder()
        fd.IllustrationTmp = Nothing
        outil = 0
        fd.Dessin_image.Refresh()
        Dim pathImg As String
        Dim Img As Image
        Dim name As String
        ' Parts are not zero-padded and Day and Month are joined without a separator, so day 3 of
        ' month 11 and day 31 of month 1 both give "311". Milliseconds keep names from one second
        ' apart.
        name = "img_" & System.DateTime.Now.Hour.ToString & "_" & System.DateTime.Now.Minute.ToString & "_" & System.DateTime.Now.Second.ToString & "_" & System.DateTime.Now.Millisecond.ToString & "_" & System.DateTime.Now.Day.ToString & System.DateTime.Now.Month.ToString & System.DateTime.Now.Year.ToString
        pathImg = InitialisePathUserMod.UserFolder & "\TempCp\" & fd_cp.name_folder & "\" & name & ".bmp"
        ' ORI_CP must be captured here, before CreateImageByEcranForCP, which reads it to place
        ' the origin.
        ORI_CP = New Point(fd.origine.Left, fd.origine.Top)
        Img = CreateImageByEcranForCP(fd)
        Img.Save(pathImg.Replace("\", "/"))
        ' The phase records only the file name; the folder comes from fd_cp.name_folder when the
        ' path is built above.
        fd_cp.actualPhase.IMAGENAME = name & ".bmp"
        ' The drawing form is closed before the phase loads the new image: the sheet, shrunk
        ' behind the maximized drawing, gets its size back first, and the image is sized for it.
        fd.Close()
        fd_cp.chargeImage(fd_cp.actualPhase.IMAGENAME)
    End Sub
    Private Sub BtnRetourPhase_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnRetourPhase.Click
        ' Closes fd with no check that it holds a form.
        fd.Close()
    End Sub


    ''' <summary>
    ''' Shows a save dialog with a time-stamped default name. Cancelling, or an empty file name,
    ''' leaves the image unsaved.
    ''' </summary>
    Public Sub SaveimageTo(ByVal img As Image)
        effacePanneaux()
        If isNoActiveMenu() Then
            Exit Sub
        End If
        Dim dialogimage As New SaveFileDialog
        dialogimage.Filter = "BMP (*.bmp)|*.bmp|JPG (*.jpg)|*.jpg"
        dialogimage.FileName = "img_" & System.DateTime.Now.Hour.ToString & "_" & System.DateTime.Now.Minute.ToString & "_" & System.DateTime.Now.Second.ToString & "_" & System.DateTime.Now.Day.ToString & System.DateTime.Now.Month.ToString & System.DateTime.Now.Year.ToString
        dialogimage.Title = "Sauvegarder dans une image"
        If dialogimage.ShowDialog() <> DialogResult.OK Then
            Exit Sub
        End If
        If dialogimage.FileName <> "" Then
            img.Save(dialogimage.FileName)
        End If


    End Sub
    ''' <summary>
    ''' The bitmap takes its size from fd.Dessin_image while drawing uses fd_p's zoom and origin.
    ''' The one caller here passes fd, so both refer to the same form. outil is also reset to 0 as a
    ''' side effect.
    ''' </summary>
    Public Function CreateImageByEcran(ByVal fd_p As FormDessin) As Image
        Dim bitmap1 As Bitmap
        bitmap1 = New Bitmap(fd.Dessin_image.Width, fd.Dessin_image.Height)
        Dim g As Graphics = Graphics.FromImage(bitmap1)
        g.Clear(Color.White)
        fd_p.IllustrationTmp = Nothing
        outil = 0
        DESSINEAlltype(g, fd_p.zoom, New Point(fd_p.origine.Left, fd_p.origine.Top), fd_p)
        Return bitmap1
    End Function
    ''' <summary>
    ''' Renders for the phase sheet at the sheet's IWidth by IHeight. fd_p's zoom and origin are
    ''' divided by ZOOM_CP for the draw and restored afterwards, and SCREEN_DRAW is true only during
    ''' the draw.
    ''' </summary>
    Public Function CreateImageByEcranForCP(ByVal fd_p As FormDessin) As Image

        Dim bitmap1 As Bitmap
        bitmap1 = New Bitmap(fd.Fd_Cp.IWidth, fd.Fd_Cp.IHeight)
        SCREEN_DRAW = True
        Dim g As Graphics = Graphics.FromImage(bitmap1)
        g.Clear(Color.White)
        fd_p.IllustrationTmp = Nothing
        outil = 0
        Dim sav_zoom As Single
        Dim Sav_Origine As Point
        sav_zoom = fd_p.zoom
        ' For example, zoom 2 with ZOOM_CP 4 draws at 0.5, and ORI_CP (400, 200) gives an origin
        ' of (100, 50). Both values are restored below, so the on-screen view is unchanged.
        fd_p.zoom = fd_p.zoom / ZOOM_CP

        Sav_Origine = New Point(fd_p.origine.Left, fd_p.origine.Top)
        fd_p.origine.Left = ORI_CP.X / ZOOM_CP
        fd_p.origine.Top = ORI_CP.Y / ZOOM_CP
        DESSINEAlltype(g, fd_p.zoom, New Point(fd_p.origine.Left, fd_p.origine.Top), fd_p)

        fd_p.zoom = sav_zoom
        fd_p.origine.Left = Sav_Origine.X
        fd_p.origine.Top = Sav_Origine.Y
        SCREEN_DRAW = False
        Return bitmap1


    End Function
    Private Sub A4_Portrait_Click(ByVal sender As Object, ByVal e As EventArgs) Handles A4_Portrait.Click
        ' Opens a fixed A4 template file from the user's print_data folder; the landscape entry
        ' below differs only by file name.
        OpenFileByUrl(InitialisePathUserMod.UserFolder & "\print_data\A4_PORT.adf")
    End Sub

    Private Sub A4_Paysage_Click(ByVal sender As Object, ByVal e As EventArgs) Handles A4_Paysage.Click
        OpenFileByUrl(InitialisePathUserMod.UserFolder & "\print_data\A4_PAYS.adf")
    End Sub


    ''' <summary>
    ''' The five floating strips are always hidden, while fd's three panels are hidden only when fd
    ''' is set, so this is safe to call before any drawing exists. Most handlers call it first so
    ''' that opening one panel closes the others.
    ''' </summary>
    Private Sub effacePanneaux()
        toolbiblio.Visible = False
        toolarcs.Visible = False
        toolarcs2.Visible = False
        ToolStripFiltres.Visible = False
        ToolFonctionsDessin.Visible = False
        If fd Is Nothing Then
        Else
            fd.PAN_PERCAGE_RESEAU.Visible = False
            fd.PAN_OBLONG.Visible = False
            fd.PAN_TEXTE.Visible = False
        End If

    End Sub
    ''' <summary>
    ''' Toggles the filter strip without calling effacePanneaux, so other open strips stay visible.
    ''' When shown, it sits 387 pixels below ToolStrip2's top.
    ''' </summary>
    Private Sub ToolFiltre_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolFiltre.Click
        If isNoActiveMenu() Then
            Exit Sub
        End If
        If ToolStripFiltres.Visible = True Then
            ToolStripFiltres.Visible = False
        Else
            ToolStripFiltres.Top = ToolStrip2.Top + 387
            ToolStripFiltres.Left = ToolStrip2.Left + ToolStrip3.Width
            ToolStripFiltres.Visible = True
        End If


    End Sub
    Private Sub ToolFonction_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolFonction.Click
        If isNoActiveMenu() Then
            Exit Sub
        End If
        ' effacePanneaux runs only on the opening path. It also hides this strip, which the
        ' following lines then reposition and show again.
        If ToolFonctionsDessin.Visible = True Then
            ToolFonctionsDessin.Visible = False
        Else
            effacePanneaux()
            ToolFonctionsDessin.Top = ToolStrip2.Top + 250 + 24
            ToolFonctionsDessin.Left = ToolStrip2.Left + ToolStrip2.Width
            ToolFonctionsDessin.Visible = True
        End If


    End Sub
    Private Sub ToolToile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolToile.Click
        effacePanneaux()
        If isNoActiveMenu() Then
            Exit Sub
        End If
        outil = 0
        ' Same order as the cubing button: fd is switched to the active child before
        ' toilerapidecall.
        fd = ActiveMdiChild
        fd.toilerapidecall()
    End Sub
    Private Sub ToolOblong_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolOblong.Click
        effacePanneaux()
        If isNoActiveMenu() Then
            Exit Sub
        End If
        fd.PAN_OBLONG.Visible = True
        fd.PAN_OBLONG.Left = 0
        fd.PAN_OBLONG.Top = 0
        ' Edit mode with one handle is set, as for the drilling pattern. coll_86 is then replaced
        ' with four oblong entities that start at angle 0 and span 360, 359, 358 and 357 degrees.
        fd.PoigneEditModeEdit = True
        fd.PoigneEditNbr = 1
        fd.coll_86 = New CEntitys
        Dim texte As New CEntity(TypeCommand.Oblong)
        texte.AngelDep = 0
        texte.AngelEcart = 360
        fd.coll_86.Add(texte)
        Dim texte1 As New CEntity(TypeCommand.Oblong)
        texte1.AngelDep = 0
        texte1.AngelEcart = 359
        fd.coll_86.Add(texte1)
        Dim texte2 As New CEntity(TypeCommand.Oblong)
        texte2.AngelDep = 0
        texte2.AngelEcart = 358
        fd.coll_86.Add(texte2)
        Dim texte3 As New CEntity(TypeCommand.Oblong)
        texte3.AngelDep = 0
        texte3.AngelEcart = 357
        fd.coll_86.Add(texte3)
        ' The tool code is set after the collection is built, and the canvas is refreshed before
        ' AppliqueScreenToValue is called directly with no sender or arguments.
        outil = 86
        fd.Dessin_image.Refresh()
        fd.AppliqueScreenToValue(Nothing, Nothing)


    End Sub


    Private Sub MenuNouveauDessin_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuNouveauDessin.Click
        NEWdessin()

    End Sub

    Private Sub MenuGammeUsinage_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuGammeUsinage.Click
        ' The licence check runs before NewContratPhase, so without a licence no phase is created.
        If licvalid = 0 Then
            MessageBox.Show("La fonction gamme d'usinage n'est pas valable sans licence!")
            pub()
            Exit Sub
        End If
        NewContratPhase()
    End Sub

    Private Sub Export_dxf_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Export_dxf.Click
        If licvalid = 0 Then
            MessageBox.Show("La fonction export dxf n'est pas valable sans licence!")
            pub()
            Exit Sub
        End If

        ' The dialog result is ignored. Cancelling leaves FileName empty, so the ".dxf" test fails
        ' and nothing is written, but ConvertToCentitys has already run.
        Dim deb As String
        Dim dxf As New ExportDXF
        Dim save As New System.Windows.Forms.SaveFileDialog
        deb = vbCrLf
        save.Filter = "DXF Cad File (*.dxf)|*.dxf"
        save.ShowDialog()
        Dim liste_entity As CEntitys

        liste_entity = ConvertToCentitys(fd)
        If save.FileName.IndexOf(".dxf") <> -1 Then
            Dim reponse As String
            Dim reponseentitie As String
            ' StartupPath\template.dxf is read as text, and its "#ENTITIES#" marker is replaced by
            ' the output of Rendu for the converted entities.
            reponse = InitialisePathUserMod.LireTexte(Application.StartupPath & "\template.dxf")
            reponseentitie = dxf.Rendu(liste_entity)
            reponse = reponse.Replace("#ENTITIES#", reponseentitie)
            InitialisePathUserMod.SauverTexte(save.FileName, reponse)
        End If
    End Sub

    Private Sub I_file_CB_Click(ByVal sender As Object, ByVal e As EventArgs) Handles I_file_CB.Click
        effacePanneaux()
        If isNoActiveMenu() Then
            Exit Sub
        End If
        ' Here isNoActiveMenu is checked before the licence, the reverse of the export handlers,
        ' so with no drawing open no licence message appears.
        If licvalid = 0 Then
            MessageBox.Show("Non valable sans licence!")
            pub()
            Exit Sub
        End If
        Dim ImportCB As New FormImportCamBam
        ImportCB.f_dessin = fd
        ImportCB.Show()
    End Sub

    Private Sub Export_cb_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Export_cb.Click
        If licvalid = 0 Then
            MessageBox.Show("La fonction export CamBam n'est pas valable sans licence!")
            pub()
            Exit Sub
        End If

        Dim deb As String
        Dim Cb As New ExportCB
        Dim save As New System.Windows.Forms.SaveFileDialog
        deb = vbCrLf
        save.Filter = "XML (CamBam) File (*.cb)|*.cb"
        save.ShowDialog()
        Dim liste_entity As CEntitys

        liste_entity = ConvertToCentitys(fd)
        ' Any name containing ".cb" anywhere passes this test. The file is built from template.cb
        ' the same way as the DXF export.
        If save.FileName.IndexOf(".cb") <> -1 Then
            Dim reponse As String
            Dim reponseentitie As String
            reponse = InitialisePathUserMod.LireTexte(Application.StartupPath & "\template.cb")
            reponseentitie = Cb.Rendu(liste_entity)
            reponse = reponse.Replace("#ENTITIES#", reponseentitie)
            InitialisePathUserMod.SauverTexte(save.FileName, reponse)
        End If
    End Sub

    Private Sub I_file_SVG_Click(ByVal sender As Object, ByVal e As EventArgs) Handles I_file_SVG.Click
        effacePanneaux()
        If isNoActiveMenu() Then
            Exit Sub
        End If

        ' Unlike the DXF and CamBam imports, the SVG import has no licence check.
        Dim ImportSVG As New FormImportSVG
        ImportSVG.f_dessin = fd
        ImportSVG.Show()
    End Sub


    Private Sub ToolPercageReseaux_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolPercageReseaux.Click
        effacePanneaux()
        If isNoActiveMenu() Then
            Exit Sub
        End If
        ' Same handle setup as the oblong tool, but no entity collection is built, and outil is
        ' set before the panel is shown.
        outil = 85
        fd.PAN_PERCAGE_RESEAU.Visible = True
        fd.PAN_PERCAGE_RESEAU.Left = 0
        fd.PAN_PERCAGE_RESEAU.Top = 0
        fd.PoigneEditModeEdit = True
        fd.PoigneEditNbr = 1
        fd.Dessin_image.Refresh()
    End Sub

    Private Sub ToolTexte_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolTexte.Click
        effacePanneaux()
        If isNoActiveMenu() Then
            Exit Sub
        End If

        fd.end_outil()
        outil = 81
        clickoutil = 0
        fd.TexteTmp = New CTexte
        fd.TexteTmp.bBrush = New System.Drawing.SolidBrush(System.Drawing.Color.SteelBlue)
        fd.TexteTmp.Texte = "Votre texte ici"
    End Sub
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles AfficheModeDemo.Tick
        ' Shows the FormationEcran window once, placed like the menu version, then disables the
        ' timer. With a licence, each tick does nothing.
        If licvalid = 0 Then
            Dim CDFADF As New FormationEcran
            CDFADF.Left = Me.Width - CDFADF.Width - 10
            CDFADF.Top = Me.Height - CDFADF.Height - 20
            CDFADF.Show()
            AfficheModeDemo.Enabled = 0
        End If
    End Sub

    Private Sub Timer2_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer2.Tick
        ' Runs on every tick. Once licvalid is 1, it stops the demo timer and hides MenuItem42; if
        ' this happens before the demo timer's first tick, the demo window never appears.
        If licvalid = 1 Then
            AfficheModeDemo.Enabled = 0
            MenuItem42.Visible = 0
        End If
    End Sub


End Class
#End Region
