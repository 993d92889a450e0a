' Main MDI window of a drawing and machining program that opens, saves and prints drawing windows
' (FormDessin) and contract-phase windows (FormCP). It sets which tool the active drawing uses,
' shows the machining panels, switches the interface language and manages layers. Shared state
' ties it together: type_fd says which kind of window is current, affecteFormChild stores that
' window in fd or fd_cp, and isNoActiveMenu blocks drawing-only actions while type_fd is 1.
' Drawing tools are chosen by writing a code into the shared outil and resetting clickoutil to 0,
' and the previous code is often kept in outilast. The Load handler sets the shared paths,
' constants and language before it creates the first drawing, and only then fills the action and
' library lists.
Partial Public Class FormPrincipale
    Inherits System.Windows.Forms.Form


    Private Sub chargeChoixAction()

        ' Skipped whenever a contract-phase window is current (type_fd = 1).
        If (isNoActiveMenu() = True) Then Exit Sub

        Me.ChoixAction.Items.Clear()

        ' The list is cleared first, so reloading it does not duplicate entries.
        Dim data_operations As System.Collections.ArrayList = Module_ppc.charge_data_operation()

        For Each datas As Object In data_operations

            Me.ChoixAction.Items.Add(datas)

        Next

        ' Assumes the operation list has at least one entry, since selecting index 0 in an empty
        ' list throws.
        Me.ChoixAction.SelectedIndex = 0

    End Sub

    Private Sub chargeChoixBibliotheque()

        If (isNoActiveMenu() = True) Then Exit Sub

        Dim ccmi As New CcmIllustration()

        ' Each entry found under UserFolder\bibliotheque\ becomes a library choice, so UserFolder
        ' must already be set, which the Load handler does through InitialisePathUser before this
        ' runs.
        Dim biblios As System.Collections.ArrayList = ccmi.Lister_Rep_ByRep(UserFolder + "\bibliotheque\")

        For Each biblio As Object In biblios
            Me.ListBibliotheque.Items.Add(biblio)
        Next

        ' Moving the selection from -1 to 0 raises ListBibliotheque_SelectedIndexChanged, which
        ' also calls ChargeDataBibliotheque before the explicit call below runs.
        Me.ListBibliotheque.SelectedIndex = 0

        ccmi.ChargeDataBibliotheque()

    End Sub

    Private Sub ListBibliotheque_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBibliotheque.SelectedIndexChanged

        If (isNoActiveMenu() = True) Then Exit Sub

        Dim ccmi As New CcmIllustration()

        ' A new CcmIllustration is created on each selection change instead of keeping one
        ' instance.
        ccmi.ChargeDataBibliotheque()

    End Sub

    Private Sub ToIllustration_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToIllustration.Click

        If (isNoActiveMenu() = True) Then Exit Sub

        ' ModeAffichage 1 is the illustration display (white background, illustration panel), and
        ' 0 is the black display with the machining pane; each click switches to the other mode.
        If Me.fd.ModeAffichage = 1 Then

            Me.fd.ModeAffichage = 0

            Me.fd.Dessin_image.BackColor = Color.Black
            Me.PanneauIllustration.Visible = False
            Me.Voletcnc.Visible = True

        Else

            ModeIllustration()

        End If

        ' The repaint is needed for the new background colour to show on the drawing surface.
        Me.fd.Dessin_image.Refresh()

    End Sub

    Friend Sub ModeIllustration()

        ' Does nothing unless type_fd is 0, so callers set type_fd to 0 before calling it.
        If (isNoActiveMenu() = True) Then Exit Sub

        Me.fd.ModeAffichage = 1

        Me.fd.Dessin_image.BackColor = Color.White
        Me.PanneauIllustration.Visible = True
        Me.Voletcnc.Visible = False
        ' Both machining panels are hidden so that only the illustration panel stays visible.
        Me.Panelcnc.Visible = False

    End Sub


    Friend Sub NewContratPhase()

        Try

            Dim mdiChild As Form
            mdiChild = New FormCP
            ' Nombredocs is shared with NEWdessin and FichierOpen, so every unsaved window gets a
            ' distinct title such as "Document 3".
            Me.Nombredocs = Me.Nombredocs + 1
            mdiChild.MdiParent = Me
            mdiChild.Text = "Document " & Me.Nombredocs
            mdiChild.Show()

            ' type_fd is set after Show so that affecteFormChild stores the new, now active child
            ' in fd_cp.
            Me.type_fd = 1

            Me.affecteFormChild()

        Catch ex As Exception

            MsgBox(ex.Message)

        End Try

    End Sub

    Public Sub NEWdessin()

        ' FormP is set again here so it refers to this form even when NEWdessin runs before the
        ' rest of the Load handler.
        FormP = Me

        Try

            Dim mdiChild As Form
            mdiChild = New FormDessin
            Me.Nombredocs = Me.Nombredocs + 1
            mdiChild.MdiParent = Me
            ' The "Document" title prefix is what Enregistrerfichier checks to send a never-saved
            ' drawing to the Save As dialog.
            mdiChild.Text = "Document " & Me.Nombredocs
            mdiChild.Show()

            mdiChild.WindowState = FormWindowState.Maximized

            Me.type_fd = 0

            ' Makes fd point to the new drawing; MenuItem50_Click relies on this to pass the new
            ' drawing to the DXF importer.
            Me.affecteFormChild()

        Catch ex As Exception

            MsgBox(ex.Message)

        End Try

    End Sub


    ''' <summary>
    ''' Opens or creates the drawing file linked to contract phase f and returns the link through
    ''' Fd_Cp, so the drawing can refer back to its contract phase.
    ''' </summary>
    Friend Sub LINKdessinCP(ByVal pathFile As String, ByVal f As FormCP)

        If System.IO.File.Exists(pathFile) Then

            Dim mdiChild As FormDessin
            mdiChild = New FormDessin
            mdiChild.MdiParent = Me
            mdiChild.Text = pathFile
            ' The window is titled with the real path and marked as saved, so Enregistrerfichier
            ' later saves to that path without asking.
            mdiChild.MemSave = True

            mdiChild.Show()

            Me.type_fd = 0

            OuvrirFichierXml(pathFile, mdiChild)
            mdiChild.afficheActions()
            mdiChild.Refresh()

            ' type_fd was set to 0 just above, which lets ModeIllustration pass its guard.
            Me.ModeIllustration()

            mdiChild.Fd_Cp = f

        Else

            ' When the file is missing, an empty drawing is created and saved at once to pathFile,
            ' so the file exists from then on.
            Dim mdiChild As FormDessin
            mdiChild = New FormDessin
            mdiChild.MdiParent = Me
            mdiChild.Text = pathFile

            mdiChild.Show()

            Me.type_fd = 0

            Me.affecteFormChild()

            ' Saving happens only after affecteFormChild, once fd refers to the new window.
            SauvegardeFichierXml(pathFile, mdiChild, False)
            Me.ModeIllustration()

            mdiChild.Fd_Cp = f

        End If

    End Sub

    Private Sub FormPrincipale_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        End
    End Sub

    Private Sub FormPrincipale_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        FormP = Me

        ' Panels are cleared before anything else is set up.
        Me.effacePanneaux()

        InitialisePathUser()

        ' Conversion factors between degrees and radians: 90 * radians ≈ 1.5708 and 1.5708 *
        ' degrées ≈ 90.
        radians = 0.017453292516666667#
        degrées = 57.29577952383886
        ' cheminapply is the working folder at startup; the language file, help files and recent
        ' list are looked up under it, so it must be set before recentFilesLoad and veriflangue.
        cheminapply = CurDir()
        ' sl holds a carriage return plus line feed for use as a line break.
        sl = (Chr(13) + Chr(10))

        Call recentFilesLoad()

        ' initialisation tableaux de tirets
        tiretspe(0) = 5
        tiretspe(1) = 5

        tiretspe2(0) = 16
        tiretspe2(1) = 8
        tiretspe2(2) = 5
        tiretspe2(3) = 8

        tiretspe3(0) = 1
        tiretspe3(1) = 1

        ' langue is read from lang.txe; 0 means no choice was recorded yet.
        Call veriflangue()

        If langue = 0 Then
            ' choix de la langue
            Dim menclan = New choselang(Me)
            ' The language chooser is opened without waiting, so the English labels below are
            ' applied in the meantime.
            menclan.Show()

        End If

        ' 0 and 1 give English and 2 gives French; any other value leaves the labels and check
        ' marks as designed.
        Select Case langue
            Case 0, 1
                ' chargement langue anglaise
                Call tradanglais()
                Me.MenuItem36.Checked = True
                Me.MenuItem37.Checked = False
            Case 2
                Call tradfrench()
                Me.MenuItem36.Checked = False
                Me.MenuItem37.Checked = True
        End Select

        ' The first drawing is created before the lists are loaded; NEWdessin sets type_fd to 0,
        ' so the isNoActiveMenu guards in both loaders let them run.
        Call NEWdessin() ' creation fenetre MDI


        Me.SplashInfos = New splash_infos()
        Me.SplashInfos.Show()

        Call chargeChoixAction()

        Call chargeChoixBibliotheque()

        Me.Panelcnc.Visible = False


    End Sub



    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick

        ' Any error below is skipped, for example when the active child is not a drawing window or
        ' there is none.
        On Error Resume Next
        Me.fd = ActiveMdiChild
        Me.Toolcalque.Visible = False
        Me.fd.Dessin_image.Refresh()

    End Sub


    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click

        If (isNoActiveMenu() = True) Then Exit Sub

        ' The current tool is kept in outilast so it can be restored later; most other tool
        ' handlers overwrite outil without saving it.
        outilast = outil
        outil = 110
        ' Every tool handler resets clickoutil to 0 when it changes outil.
        clickoutil = 0

    End Sub

    Private Sub MenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem7.Click

        If (isNoActiveMenu() = True) Then Exit Sub

        outil = 100
        clickoutil = 0
    End Sub

    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem9.Click

        If (isNoActiveMenu() = True) Then Exit Sub

        outil = 30  ' ajustage
        clickoutil = 0
    End Sub

    Private Sub MenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem10.Click

        If (isNoActiveMenu() = True) Then Exit Sub

        outil = 9 'conge
        clickoutil = 0
    End Sub

    Private Sub MenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem11.Click

        If (isNoActiveMenu() = True) Then Exit Sub

        outil = 10  ' chanfrein
        clickoutil = 0
    End Sub

    Private Sub MenuItem12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem12.Click

        If (isNoActiveMenu() = True) Then Exit Sub

        outil = 40  ' texte
        clickoutil = 0
        ' The text tool also shows the annotation control of the current drawing.
        fd.anotation.Visible = True
    End Sub

    Private Sub MenuItem13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem13.Click

        If (isNoActiveMenu() = True) Then Exit Sub

        outil = 38 ' cotation
        clickoutil = 0
    End Sub

    Private Sub MenuItem18_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem18.Click

        If (isNoActiveMenu() = True) Then Exit Sub

        outil = 52
        clickoutil = 0

    End Sub


    Private Sub MenuItem20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem20.Click
        ' deplacement
        If (isNoActiveMenu() = True) Then Exit Sub

        outil = 33
        clickoutil = 0

    End Sub

    Private Sub MenuItem21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem21.Click

        If (isNoActiveMenu() = True) Then Exit Sub

        outil = 34 ' copiage
        clickoutil = 0
    End Sub

    Private Sub MenuItem22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem22.Click

        If (isNoActiveMenu() = True) Then Exit Sub

        outil = 35 'rotation
        clickoutil = 0
    End Sub

    Private Sub MenuItem23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem23.Click

        If (isNoActiveMenu() = True) Then Exit Sub

        ' reseau polaire
        If licvalid = 0 Then
            MessageBox.Show("La fonction reseau polaire n'est pas valable sans licence!")
            Call pub()
        Else
            outil = 37
            clickoutil = 0
        End If
    End Sub

    Private Sub MenuItem24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem24.Click
        If (isNoActiveMenu() = True) Then Exit Sub

        outil = 36 ' reseau rectangulaire
        clickoutil = 0
    End Sub

    Private Sub MenuItem25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem25.Click

        If (isNoActiveMenu() = True) Then Exit Sub

        ' miroir
        If licvalid = 0 Then
            MessageBox.Show("La fonction mirroir n'est pas valable sans licence!")
            Call pub()
        Else
            outil = 31
            clickoutil = 0

        End If
    End Sub


    Private Sub fonction1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs)

    End Sub

    Private Sub restauretoolbar()

        ' Records the current tool and hides every pop-up toolbar, but leaves outil itself
        ' unchanged.
        outilast = outil
        Me.toolbiblio.Visible = False
        Me.toolarcs2.Visible = False
        clickoutil = 0
        Me.Toolcalque.Visible = False
        Me.toolarcs.Visible = False


    End Sub

    Public Sub Enregistrerfichier()

        ' enregistre les données dans le fichier document 
        Call affecteFormChild()

        If Me.type_fd = 0 Then

            ' Titles starting with "Document" belong to windows that were never saved, so they go
            ' through the Save As dialog instead.
            If Mid(Me.ActiveMdiChild.Text, 1, 8) = "Document" Then
                Call enregistrer_sous()
            Else
                ' These three fields of the drawing are reset to 0 before each save.
                fd.evalordre = 0
                fd.valordre = 0
                fd.oreta = 0

                ' la fonction Save_recent n'est utilisable que pour
                ' l'enregistrement initiale
                ' pour l'enregistrement on utilise .adf
                Dim path As String = fd.Text
                ' Example: a title "C:\plans\piece.ang" becomes "C:\plans\piece.adf", and the file
                ' is written under the new name, so the window title and the saved file stay the
                ' same.
                fd.Text = path.Replace(".ang", ".adf")
                path = path.Replace(".ang", ".adf")
                SauvegardeFichierXml(path, fd, False)

                ' Marks the drawing as saved.
                fd.MemSave = True
            End If
        End If

    End Sub

    Private Sub enregistrer_sous()

        ' Saves whichever child is active; fd is reassigned here, so a non-drawing child makes
        ' this cast fail.
        fd = ActiveMdiChild  ' appel la fenetre dessin en cours

        Me.SaveFileDialog1.Title = "Enregistrer sous"
        Me.SaveFileDialog1.Filter = "Velora RALVENOR FAO 2013(*.adf)|*.adf"
        Me.SaveFileDialog1.FileName = "Draw " & Me.Nombredocs
        If Me.SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            ' Only a name containing ".adf" is saved; any other name, or cancelling the dialog,
            ' writes nothing.
            If Me.SaveFileDialog1.FileName.IndexOf(".adf") <> -1 Then

                Dim path As String = Me.SaveFileDialog1.FileName
                fd.Text = path

                ' la fonction Save_recent n'est utilisable que pour
                ' l'enregistrement initiale
                ' pour l'enregistrement on utilise .adf
                Save_recent.ajoutrecent(path)

                Enregistrement_2010.SauvegardeFichierXml(path, fd, False)

            End If
        End If

    End Sub

    Friend Sub FichierOpen()

        ' ouvre un fichier de la bibliotheque
        On Error GoTo L0

        ' The start-up splash window is closed before the dialog appears.
        If Me.SplashInfos IsNot Nothing Then Me.SplashInfos.Close()

        Me.C_OUVRIR.Title = "Ouvrir un fichier"
        Me.C_OUVRIR.InitialDirectory = "C:\"
        Me.C_OUVRIR.FilterIndex = 1
        Me.C_OUVRIR.Filter = "Velora Ralvenor Fao 2011 (*.adf)|*.adf|Contrat de phase (*.adfcp)|*.adfcp"
        If C_OUVRIR.ShowDialog() <> DialogResult.OK Then Exit Sub

        Dim path As String = C_OUVRIR.FileName  ' prendre FileName pour obtenir le path complet

        ' The ".adfcp" test is needed because ".adf" also matches contract-phase files: for
        ' "plan.adfcp", IndexOf(".adf") is 4, so without it the file would open as a drawing.
        If (path.IndexOf(".adf") <> -1 And path <> "") And path.IndexOf(".adfcp") = -1 Then

            Dim mdiChild As FormDessin
            mdiChild = New FormDessin
            mdiChild.MdiParent = Me

            mdiChild.Text = path
            ' Opened files count as saved, so Enregistrerfichier saves to this path without
            ' showing a dialog.
            mdiChild.MemSave = True
            mdiChild.Show()

            Me.type_fd = 0

            Call OuvrirFichierXml(path, mdiChild)

            Save_recent.ajoutrecent(path)

            ' affiche les actions
            mdiChild.afficheActions()
            mdiChild.Refresh()

        ElseIf (path.IndexOf(".adfcp") <> -1 And path <> "") Then

            Dim mdichildcp As FormCP
            mdichildcp = New FormCP
            Me.Nombredocs = Me.Nombredocs + 1
            mdichildcp.MdiParent = Me
            ' Contract-phase files get a "Document n" title, not their path.
            mdichildcp.Text = "Document " & Me.Nombredocs
            mdichildcp.Show()

            Me.type_fd = 1
            Me.affecteFormChild()

            ' OpenCP runs only after affecteFormChild, once fd_cp refers to this window.
            mdichildcp.OpenCP(path)

        End If

L0:

    End Sub

    ''' <summary>
    ''' Unlike the other open paths, this loads sFile into the window frmd that the caller already
    ''' has and creates no new window.
    ''' </summary>
    Friend Sub Fichiercharge(ByVal sFile As String, ByVal frmd As FormDessin)
        ' charge le fichier dans une nouvelle fenetre 

        Call OuvrirFichierXml(sFile, frmd)
        frmd.Refresh()

    End Sub


    Private Sub Enregistrer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Enregistrer.Click

        If (licvalid = 0) Then
            MessageBox.Show("La fonction enregistrer n'est pas valable sans licence!")
            Call pub()

        Else
            Call Enregistrerfichier()

        End If

    End Sub

    Private Sub Enregistrersous_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Enregistrersous.Click

        If licvalid = 0 Then
            MessageBox.Show("La fonction enregistrer sous .. n'est pas valable sans licence!")
            Call pub()
        Else
            Call enregistrer_sous()
        End If

    End Sub

    Private Sub Ouvrir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ouvrir.Click

        Call FichierOpen()

    End Sub

    Private Sub OpenFileByUrl(ByVal sFile As String)

        ' ouvre le fichier dont l'adresse est dans la List 'listurl'

        Dim path As String
        path = sFile

        If System.IO.File.Exists(path) = True Then

            Dim mdiChild As FormDessin
            mdiChild = New FormDessin
            mdiChild.MdiParent = Me
            mdiChild.Text = path
            mdiChild.MemSave = True
            mdiChild.Show()

            ' A file without ".adf" in its name still gets an empty window titled with its path
            ' but is not loaded.
            If path.IndexOf(".adf") <> -1 Then

                Call OuvrirFichierXml(path, mdiChild)
                mdiChild.afficheActions()

            End If

            mdiChild.Refresh()

        Else
            MsgBox("Le fichier n'a pas été trouvé !")
        End If

    End Sub

    Private Sub MenuItem28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem28.Click

        Me.fd.Dessin_image.BackColor = Color.Black

    End Sub

    Private Sub MenuItem29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem29.Click

        If licvalid = 0 Then
            MessageBox.Show("La fonction imprimer n'est pas valable sans licence!")
            Call pub()

        Else
            Call imprimedoc()
        End If

    End Sub

    Public Sub imprimedoc()
        ' Errors, for example when no drawing window is active, are skipped.
        On Error Resume Next

        ' The tool is set to 110 before printing.
        outil = 110 ' deplacement
        Me.fd = ActiveMdiChild

        Me.fd.imprimecall()

    End Sub


    Private Sub ToolBar2_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs)

        Me.toolarcs2.Visible = False
        Me.fd = ActiveMdiChild


    End Sub

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click

        If (isNoActiveMenu() = True) Then Exit Sub
        fd.zoomEtendu()

    End Sub


    Private Sub Toolcalque_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles Toolcalque.ButtonClick

        Dim ind As Integer

        If (isNoActiveMenu() = True) Then Exit Sub

        fd = ActiveMdiChild
        Call afficheicocalque(fd)
        ' Converts the combo position into the layer index that fichiercalque uses; it is taken
        ' before the Select, so every case uses the layer that was selected when the click
        ' happened.
        ind = fd.indexcalque(Me.Combocalque.SelectedIndex)
        Select Case Me.Toolcalque.Buttons.IndexOf(e.Button)

            Case 0
                ' close
                Me.Toolcalque.Left = 306
                Me.Toolcalque.Top = 40
                Me.Toolcalque.Visible = False

            Case 1
                ' Nouveau
                Call nouveau_calque(fd)

                ' voir
            Case 2

                ' Row 2 of fichiercalque holds a visibility flag for each layer: 1 becomes 0, and
                ' any other value becomes 1.
                If fd.fichiercalque(2, ind) = 1 Then
                    fd.fichiercalque(2, ind) = 0
                Else
                    fd.fichiercalque(2, ind) = 1

                End If
                ' rendre actif
            Case 3

                ' Row 3 holds the active flag, switched the same way as row 2.
                If fd.fichiercalque(3, ind) = 1 Then
                    fd.fichiercalque(3, ind) = 0
                Else
                    fd.fichiercalque(3, ind) = 1

                End If
                ' supprimer
            Case 4
                Call Supprimer_Calque(fd)
        End Select

        ' The icons are redrawn after the change so they match the new flags.
        Call afficheicocalque(fd)
        fd.Dessin_image.Refresh()

    End Sub


    Private Sub MenuItem31_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem31.Click

        Dim ndir As String
        ndir = cheminapply
        ' Help is looked up under the startup working folder, so it is found only if that folder
        ' holds help\help.chm.
        ndir = ndir & "\help\help.chm"
        Helpdao.HelpNamespace = ndir
        Helpdao.SetHelpNavigator(Me, HelpNavigator.TableOfContents)
        Help.ShowHelp(Me, ndir)

    End Sub

    Private Sub MenuItem32_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem32.Click
        Dim apr As New Apropos
        apr.Show()

    End Sub


    Private Sub MenuItem34_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem34.Click

        ' outil is reset before the guard, so the tool is cleared even when a contract-phase
        ' window blocks the rest.
        outil = 0

        If (isNoActiveMenu() = True) Then Exit Sub

        videprofilfao()

        Dim frmFao As New faoform
        ' Puts the window 10 pixels in from the right edge: for a main width of 1200 and a form
        ' width of 300, Left is 890.
        frmFao.Left = Me.Width - frmFao.Width - 10
        frmFao.Top = 10
        frmFao.Show()
        ' jfao keeps the milling window so other code can reach it.
        jfao = frmFao
    End Sub

    Sub tradanglais()

        ' Only menu captions change; the menu structure and handlers stay the same.
        Me.Fichier.Text = "File"
        Me.Nouveau.Text = "New"
        Me.Ouvrir.Text = "Open "
        Me.Enregistrer.Text = "Save "
        Me.Enregistrersous.Text = "Save as .. "
        Me.MenuItem29.Text = "Print "
        Me.MenuItem2.Text = "view "
        Me.MenuItem3.Text = "Zoom "
        Me.MenuItem4.Text = "Zoom étendu "
        Me.MenuItem5.Text = "Zoom fenètre "
        Me.MenuItem7.Text = "Zoom +\- "
        Me.MenuItem6.Text = "Move "
        Me.MenuItem8.Text = "Tools "
        Me.MenuItem15.Text = "Ajust "
        Me.MenuItem9.Text = "Ajust "
        Me.MenuItem10.Text = "radius "
        Me.MenuItem11.Text = "chamfer "
        Me.MenuItem14.Text = "Annotation "
        Me.MenuItem12.Text = "Text "
        Me.MenuItem13.Text = "Cotation "
        Me.MenuItem19.Text = "Fonctions "
        Me.MenuItem20.Text = "Move "
        Me.MenuItem21.Text = "Copy "
        Me.MenuItem22.Text = "Rotation "
        Me.MenuItem23.Text = "Reseau polar "
        Me.MenuItem24.Text = "Reseau rectangular "
        Me.MenuItem25.Text = "Mirror "
        Me.MenuItem16.Text = "Draw "
        Me.MenuItem17.Text = "Circle "
        Me.MenuItem18.Text = "Circle, deux point de tangence, rayon "
        Me.MenuItem28.Text = "redessine "
        Me.MenuItem33.Text = "FAO "
        Me.MenuItem34.Text = "Milling "
        Me.MenuItem30.Text = "Help "
        Me.MenuItem31.Text = "summary "
        Me.MenuItem32.Text = "About... "


    End Sub

    Sub tradfrench()

        Me.Fichier.Text = "Fichier"
        Me.Nouveau.Text = "Nouveau"
        Me.Ouvrir.Text = "Ouvrir "
        Me.Enregistrer.Text = "Enregistrer "
        Me.Enregistrersous.Text = "Enregistrer sous .. "
        Me.MenuItem29.Text = "imprimer "
        Me.MenuItem2.Text = "Affichage "
        Me.MenuItem3.Text = "Zoom "
        Me.MenuItem4.Text = "Zoom étendu "
        Me.MenuItem5.Text = "Zoom fenètre "
        Me.MenuItem7.Text = "Zoom +\- "
        Me.MenuItem6.Text = "Déplacer "
        Me.MenuItem8.Text = "Outils "
        Me.MenuItem15.Text = "Ajustage "
        Me.MenuItem9.Text = "Ajuster "
        Me.MenuItem10.Text = "Congés "
        Me.MenuItem11.Text = "Chanfrein "
        Me.MenuItem14.Text = "Annotation "
        Me.MenuItem12.Text = "Texte "
        Me.MenuItem13.Text = "Cotation "
        Me.MenuItem19.Text = "Fonctions "
        Me.MenuItem20.Text = "Déplacer "
        Me.MenuItem21.Text = "Copier "
        Me.MenuItem22.Text = "Rotation "
        Me.MenuItem23.Text = "Reseau polaire "
        Me.MenuItem24.Text = "Reseau rectangulaire "
        Me.MenuItem25.Text = "Mirroir "
        Me.MenuItem16.Text = "Dessine "
        Me.MenuItem17.Text = "Cercle "
        Me.MenuItem18.Text = "Cercle, deux point de tangence, rayon "
        Me.MenuItem28.Text = "redessine "
        Me.MenuItem33.Text = "FAO "
        Me.MenuItem34.Text = "Fraisage "
        Me.MenuItem30.Text = "Aide "
        Me.MenuItem31.Text = "Sommaire "
        Me.MenuItem32.Text = "A propos... "

    End Sub
    Private Sub MenuItem36_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem36.Click

        Me.MenuItem36.Checked = True
        Me.MenuItem37.Checked = False
        Call tradanglais()
        langue = 1
        ' Stores the choice in lang.txe so veriflangue applies it at the next start.
        Call enreglang(1)

    End Sub

    Private Sub enreglang(ByVal t As Short)

        Dim aliment As String
        ' The Short is turned into its text, "1" or "2", which veriflangue reads back with Val.
        aliment = t
        Dim ndir As String = cheminapply
        ndir = ndir & "\lang.txe"
        WriteTexte(ndir, aliment)

    End Sub
    Private Sub MenuItem37_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem37.Click

        Me.MenuItem36.Checked = False
        Me.MenuItem37.Checked = True
        Call tradfrench()
        langue = 2
        Call enreglang(2)

    End Sub

    Private Sub deplaceorigine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles deplaceorigine.Click

        If (isNoActiveMenu() = True) Then Exit Sub

        ' deplacer origine
        If licvalid = 0 Then
            MessageBox.Show("La fonction déplacer origine n'est pas valable sans licence!")
            Call pub()
        Else
            outil = 41
            clickoutil = 0
        End If
    End Sub

    Private Sub veriflangue()

        ' Read errors, such as a missing lang.txe, are ignored instead of stopping the Load
        ' handler.
        On Error Resume Next

        Dim s6 As String
        Dim inti As Short = 1
        Dim ndir As String

        ndir = cheminapply
        ndir = ndir & "\lang.txe"
        Dim fichier1 As System.IO.FileStream

        fichier1 = System.IO.File.OpenRead(ndir)
        Dim fichierlec As New System.IO.StreamReader(fichier1, System.Text.Encoding.ASCII)

        fichierlec.BaseStream.Seek(0, IO.SeekOrigin.Begin)
        ' Only the first line is used: the first pass sets langue and returns, so the loop never
        ' reaches a second line.
        While fichierlec.Peek > -1

            s6 = fichierlec.ReadLine

            Select Case inti

                Case 1

                    ' Val gives 2 for "2" and 0 for text that does not start with a number, and 0
                    ' leads the Load handler to show the language chooser.
                    langue = Val(s6)

                    fichierlec.Close()

                    Exit Sub
                Case Else

            End Select

            inti = inti + 1
        End While

        fichierlec.Close()

    End Sub

    Private Sub MenuItem40_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem40.Click

        Dim ndir As String
        ndir = cheminapply
        ndir = ndir & "\mpc\mpc.chm"
        Helpdao.HelpNamespace = ndir
        Helpdao.SetHelpNavigator(Me, HelpNavigator.TableOfContents)
        Help.ShowHelp(Me, ndir)

    End Sub

    Private Sub MenuItem42_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem42.Click
        Dim liccmod As New licensequest
        liccmod.Show()

    End Sub

    Private Sub MenuItem43_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem43.Click
        ' Open an Internet Browser using a specified URL.
        Try
            ' Opens the web page in the default browser; any failure to start it is ignored.
            System.Diagnostics.Process.Start("http://www.vendor.example/index.htm")
        Catch ex As Exception
        End Try

    End Sub
    Private Sub pub()

        Dim obt As New obtlic
        obt.Top = 50
        ' Places the licence window 50 pixels from the top, with its right edge 50 pixels inside
        ' the main window's width.
        obt.Left = Me.Width - (obt.Width + 50)
        obt.Show()

    End Sub

    Private Sub MenuItem44_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem44.Click

        Call pub()

    End Sub

    Private Sub MenuItem41_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem41.Click

        ' Without a licence only the registration notice is shown.
        If licvalid = 0 Then
            MsgBox(" Ce service est valable seulement avec une version enregistrée , merci ")
        Else
            MsgBox("Pour toute questions sur le logiciel envoyez votre nom et votre question à l'adresse suivante...")
            MsgBox("support@vendor.example")
        End If
    End Sub

    Private Sub ToolBar3_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs)

    End Sub

    Private Sub toolbiblio_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles toolbiblio.ButtonClick

        If (isNoActiveMenu() = True) Then Exit Sub

        outilast = outil
        ' Button 0 selects code 60 and button 1 selects 61; any other button leaves outil as it
        ' was, and the toolbar is hidden in all cases.
        Select Case Me.toolbiblio.Buttons.IndexOf(e.Button)

            ' Case 0 commentaires
            Case 0
                outil = 60
                ' Case 1 dessins
            Case 1
                outil = 61
                ' outil bibliotheque
        End Select
        Me.toolbiblio.Visible = False

    End Sub

    Private Sub toolarcs2_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles toolarcs2.ButtonClick

        If (isNoActiveMenu() = True) Then Exit Sub

        outilast = outil
        ' Each of the four buttons sets its own tool code and resets clickoutil; the pop-up
        ' toolbar hides after any click.
        Select Case Me.toolarcs2.Buttons.IndexOf(e.Button)

            Case 0
                outil = 2
                clickoutil = 0
                ' 1 sous-menu arc 3 pt
            Case 1

                outil = 53
                clickoutil = 0

                ' 2 sous-menu cercle 3 pt
            Case 2

                outil = 52
                clickoutil = 0

                ' 3 spline 
            Case 3
                outil = 55
                clickoutil = 0


        End Select
        Me.toolarcs2.Visible = False

    End Sub

    Private Sub toolarcs_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles toolarcs.ButtonClick

        If (isNoActiveMenu() = True) Then Exit Sub

        outilast = outil
        ' Unlike toolarcs2, these two choices leave clickoutil unchanged.
        Select Case Me.toolarcs.Buttons.IndexOf(e.Button)

            ' Case 0 circle
            Case 0
                outil = 3

                ' Case 1 elipse
            Case 1
                outil = 54

        End Select
        Me.toolarcs.Visible = False

    End Sub

    Private Sub MenuItem50_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem50.Click

        ' A fresh drawing is created first, so fd refers to it when the importer receives it.
        Call NEWdessin()
        Dim imp As New import_dxf(fd)
        imp.Show()


    End Sub

    Private Sub MenuItem51_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem51.Click

        ' As in MenuItem34_Click, the tool is cleared before the guard.
        outil = 0
        If (isNoActiveMenu() = True) Then Exit Sub
        Call videprofilfao()
        Dim filf As New filform
        filf.Left = Me.Width - filf.Width - 10
        filf.Top = 10
        filf.Show()
        Me.Filfao = filf
        ' modefao records which machining mode is open, "fil" here and "turn" for turning.
        modefao = "fil"

    End Sub

    Private Sub MenuItem52_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem52.Click

        If (isNoActiveMenu() = True) Then Exit Sub

        outil = 0
        Call videprofilfao()
        ' The engraving mode uses faooutil 40 and starts with the shared point at the origin.
        faooutil = 40
        pointpublic.X = 0
        pointpublic.Y = 0

        ' The engraving window is given the drawing surface of the current drawing.
        Dim faolaser As New FaoGravure(fd.Dessin_image)
        faolaser.Left = Me.Width - faolaser.Width - 10
        faolaser.Top = 10
        faolaser.Show()

    End Sub

    Private Sub MenuFaoTournage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuFaoTournage.Click

        If (isNoActiveMenu() = True) Then Exit Sub

        outil = 0
        Call videprofilfao()
        Dim filf As New faoturn
        filf.Left = Me.Width - filf.Width - 10
        filf.Top = 10
        filf.Show()
        Me.Turnfao = filf
        modefao = "turn"

    End Sub

    ''' <summary>
    ''' Returns True only when type_fd is 1 (a contract-phase window); any other value, 0 included,
    ''' gives False, so guarded handlers run for drawings.
    ''' </summary>
    Private Function isNoActiveMenu() As Boolean

        Dim isNoMenu As Boolean = False

        If Me.type_fd = 0 Then isNoMenu = False

        If Me.type_fd = 1 Then isNoMenu = True

        Return isNoMenu

    End Function

    Private Sub Combocalque_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combocalque.SelectedIndexChanged

        Call afficheicocalque(fd)

    End Sub

    Private Sub Nouveaudocument_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Nouveaudocument.Click

        Me.effacePanneaux()
        Call NEWdessin()

    End Sub

    Private Sub ouvrirfichier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ouvrirfichier.Click

        Me.effacePanneaux()
        Call FichierOpen()
        Me.toolarcs2.Visible = False
        ' Run after the open so that fd or fd_cp matches the window that was just opened;
        ' FichierOpen itself does not do this for drawings.
        Call affecteFormChild()

    End Sub

    Friend Sub affecteFormChild()

        Try

            ' type_fd picks which field gets the active child, and only drawing windows are
            ' maximized.
            If Me.type_fd = 0 Then
                fd = ActiveMdiChild
                fd.WindowState = FormWindowState.Maximized
            End If

            If Me.type_fd = 1 Then
                fd_cp = ActiveMdiChild
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub printdocument_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles printdocument.Click
        Me.effacePanneaux()
        If licvalid = 0 Then
            MessageBox.Show("La fonction imprimer n'est pas valable sans licence!")
            Call pub()

        Else

            ' Drawings print through imprimedoc, and contract phases print with their own PrintP.
            If Me.type_fd = 0 Then
                If (isNoActiveMenu() = True) Then Exit Sub
                Call imprimedoc()
            End If

            If Me.type_fd = 1 Then
                Me.fd_cp.PrintP()
            End If

        End If
    End Sub

    Private Sub enregiButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles enregiButton.Click


        Me.effacePanneaux()

        If licvalid = 0 Then
            MessageBox.Show("La fonction enregistrer n'est pas valable sans licence!")
            Call pub()
        Else

            If Me.type_fd = 0 Then
                Call Enregistrerfichier()
            End If

            ' Contrat de phase 
            If Me.type_fd = 1 Then
                ' Contract phases save through their own SaveCP; drawings go through
                ' Enregistrerfichier, which can open the Save As dialog.
                Call fd_cp.SaveCP()
            End If


        End If
    End Sub

End Class
