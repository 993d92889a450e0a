' Handles the drawing window's lifecycle, keyboard and mouse input, and entity bookkeeping. Load
' builds the editor panels and the library. Resize lays out the canvas, library panel, scroll bars
' and command line. The command box turns typed text such as "10;20", "45°;10", "D;50" or "R;30"
' into XYCORDO coordinates and passes them to enregistre_type. Selection, deletion and
' layer-removal routines walk tableaudessin column by column until column 1 holds 0. They flag
' removed entries with 255 so later scans still reach the entries after them. Most state,
' including outil, clickoutil, XYCORDO and the tables, is shared through fields.
Imports System.Math

Partial Public Class FormDessin
    Inherits System.Windows.Forms.Form


    '************************************************
    '******************ILLUSTRATIONS******************
    '************************************************

    '************************************************
    '*********************TEXTES**********************
    '************************************************


    Friend Sub génèrelumière(ByVal diamètre As Single, ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal anglo As Single)

        ' i is never assigned before the loop, so it starts at 0 and walks the four prepared
        ' entries 0 to 3.
        Dim i As Short
        Dim AngleX As Single
        Dim point1 As LANROVEL.CadLine
        Dim point2 As LANROVEL.CadLine
        ' First index is the entry (0 to 3 used), second the field, third holds x at 1 and y at 2;
        ' third index 0 is not used here.
        Dim avgene(9, 5, 2) As Single

        Dim sep As String = Chr(13) & Chr(10)

        ' The two end entries use start angles of 90 and 270 minus anglo, so they face opposite
        ' ways along the axis from (x1,y1) to (x2,y2). Each value is multiplied by degrées before
        ' storage.
        AngleX = (90 * radians - anglo)
        AngleX = AngleX * degrées
        avgene(0, 0, 1) = x1
        avgene(0, 0, 2) = y1
        ' The end radius is half the diameter, and 180 in field 2 gives each end a half turn. With
        ' diamètre 10, each end is stored with 5 and 180.
        avgene(0, 1, 1) = diamètre / 2
        avgene(0, 1, 2) = AngleX
        avgene(0, 2, 1) = 180

        AngleX = (270 * radians - anglo)
        AngleX = AngleX * degrées
        avgene(1, 0, 1) = x2
        avgene(1, 0, 2) = y2
        avgene(1, 1, 1) = diamètre / 2
        avgene(1, 1, 2) = AngleX
        avgene(1, 2, 1) = 180


        ' The two side entries are offset by the same half diameter as the ends, so their
        ' endpoints meet the half-turn ends.
        parrallèledroite1(x1, y1, x2, y2, diamètre / 2, point1)
        parrallèledroite2(x1, y1, x2, y2, diamètre / 2, point2)

        avgene(2, 0, 1) = point1.p1.x
        avgene(2, 0, 2) = point1.p1.y
        avgene(2, 1, 1) = point1.p2.x
        avgene(2, 1, 2) = point1.p2.y

        avgene(3, 0, 1) = point2.p1.x
        avgene(3, 0, 2) = point2.p1.y
        avgene(3, 1, 2) = point2.p2.y
        avgene(3, 1, 1) = point2.p2.x

        While i < 4
            ' Entries 0 and 1 (the ends) reset Combotrait to index 0 and copy three fields into
            ' XYCORDO, then pass type code 3. Entries 2 and 3 copy two points and pass type code
            ' 1.
            If i = (0) Or i = (1) Then
                FormP.Combotrait.SelectedIndex = (0)
                XYCORDO(0, 1) = avgene(i, 0, 1)
                XYCORDO(0, 2) = avgene(i, 0, 2)

                XYCORDO(1, 1) = avgene(i, 1, 1)
                XYCORDO(1, 2) = avgene(i, 1, 2)

                XYCORDO(2, 1) = avgene(i, 2, 1)
                ' XYCORDO(2,1) is set only for type 3, because the two-point entries have no third
                ' field.
                enregistre_type((3), (0), (0))
            Else
                XYCORDO(0, 1) = avgene(i, 0, 1)
                XYCORDO(0, 2) = avgene(i, 0, 2)

                XYCORDO(1, 1) = avgene(i, 1, 1)
                XYCORDO(1, 2) = avgene(i, 1, 2)

                enregistre_type((1), (0), (0))
            End If
            i += 1
        End While

    End Sub

    Private Sub Formdessin_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' When fd_cp is set, closing just hides the illustration panel and shows fd_cp again. The
        ' CNC cleanup and the save prompt are skipped.
        If Not fd_cp Is Nothing Then
            FormP.PanneauIllustration.Visible = False
            fd_cp.Show()
        Else
            videBlocsCnc()
            FormP.Panelcnc.Visible = False
            ' With licvalid at 0 the form closes without offering to save.
            If licvalid = 0 Then Return

            ' The prompt appears only when the first drawing entry is non-zero, meaning the table
            ' holds at least one entity, and MemSave is False. Answering No discards without a
            ' further question.
            If tableaudessin(1, 0) <> Nothing Then
                If MemSave = False Then
                    Dim result As New DialogResult
                    result = MessageBox.Show(Me, "Voulez vous enregistrer les modifications de votre travail ?", "Attention", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                    If result = Windows.Forms.DialogResult.Yes Then
                        FormP.Enregistrerfichier()
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub Formdessin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Any exception in these steps is shown by MsgBox, and the remaining steps are
            ' skipped. A failure in InitVariables therefore leaves the editors and library unset.
            InitVariables()
            ToolCursor = New TheCursor(Me)

            '***************************************************************'
            '********************Edition d'un arc***************************'
            '***************************************************************'

            EditArc = New ReglageArc()
            ' All three editor panels are placed at the same point (5,28) inside EditObjet, so
            ' they overlap. Which one is seen depends on their Visible state.
            EditObjet.Controls.Add(EditArc)
            EditArc.Location = (New Point(5, 28))

            '***************************************************************'
            '********************Edition d'un Line***************************'
            '***************************************************************'
            EditLine = New ReglageLine()
            EditObjet.Controls.Add(EditLine)
            EditLine.Location = (New Point(5, 28))

            '***************************************************************'
            '********************Edition d'un Cercle***************************'
            '***************************************************************'

            EditCercle = New ReglageCercle()
            EditObjet.Controls.Add(EditCercle)
            EditCercle.Location = (New Point(5, 28))

            Illustrations = New CIllustrations
            Textes = New CTextes()

            'Charger la bib...
            Base_Biblio = OuvrirBiblios(UserFolder & "\biblio_data\biblio_data.xml")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub Formdessin_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
        Try
            Dim pointzmolette As Point

            ' Scrolling away from the user (positive Delta) calls Effectue_zoom_normal and
            ' scrolling toward the user calls Effectue_zoom_global. Both are followed by
            ' zoom_normal. A Delta of 0 does nothing.
            If e.Delta > 0 Then
                pointzmolette = New Point(MouseXY.X, MouseXY.Y)
                Effectue_zoom_normal(pointzmolette, Me)
                ' The point is rebuilt from MouseXY before the second call, so zoom_normal sees
                ' MouseXY as it stands after the first call.
                pointzmolette = New Point(MouseXY.X, MouseXY.Y)
                zoom_normal(pointzmolette, Me)
            End If

            If e.Delta < 0 Then
                pointzmolette = New Point(MouseXY.X, MouseXY.Y)
                Effectue_zoom_global(pointzmolette, Me)
                pointzmolette = New Point(MouseXY.X, MouseXY.Y)
                zoom_normal(pointzmolette, Me)
            End If
        Catch ex As Exception

        End Try

    End Sub

#Region "Panel Oblogue(Tool 86..."
    Private Sub InitTool86()
        tool_86_Angle1 = New ValeurAngle
        tool_86_Angle1.ForeColor = Color.White
        tool_86_Angle1.Top = 15
        tool_86_Angle1.BorderStyle = BorderStyle.FixedSingle

        AddHandler tool_86_Angle1.MouseLeave, AddressOf AppliqueScreenToValue
        AddHandler tool_86_Angle1.MouseMove, AddressOf AppliqueScreenToValueN
        ' The ValueChanged handler is attached before the default angles are set below, so setting
        ' them can already run AppliqueScreenToValue.
        AddHandler tool_86_Angle1.AngleRadians.ValueChanged, AddressOf AppliqueScreenToValue

        PAN_OBLONG.Controls.Add(tool_86_Angle1)
        ' Each angle is written both as 250 scaled by radians into AngleRadians and as plain 250
        ' into the numeric and degree fields, with minutes and seconds at 0. All of these fields
        ' must agree.
        tool_86_Angle1.AngleRadians.Value = 250 * radians
        tool_86_Angle1.AngleNumerique.Value = 250
        tool_86_Angle1.Deg.Value = 250
        tool_86_Angle1.Min.Value = 0
        tool_86_Angle1.Sec.Value = 0

        tool_86_Angle2 = New ValeurAngle
        tool_86_Angle2.ForeColor = Color.White
        tool_86_Angle2.Top = 15
        ' The second angle control uses its own width plus 5 as its left offset to sit to the
        ' right of the first control.
        tool_86_Angle2.Left = tool_86_Angle2.Width + 5
        tool_86_Angle2.BorderStyle = BorderStyle.FixedSingle
        tool_86_Angle2.AngleNumerique.Value = 360


        AddHandler tool_86_Angle2.MouseLeave, AddressOf AppliqueScreenToValue
        AddHandler tool_86_Angle2.MouseMove, AddressOf AppliqueScreenToValueN
        AddHandler tool_86_Angle2.AngleRadians.ValueChanged, AddressOf AppliqueScreenToValue

        PAN_OBLONG.Controls.Add(tool_86_Angle2)
        tool_86_Angle2.AngleRadians.Value = 30 * radians
        tool_86_Angle2.AngleNumerique.Value = 30
        tool_86_Angle2.Deg.Value = 30
        tool_86_Angle2.Min.Value = 0
        tool_86_Angle2.Sec.Value = 0

        tool_86_Centre1 = New ValeurPoint1
        tool_86_Centre1.ForeColor = Color.White
        tool_86_Centre1.Top = 15
        tool_86_Centre1.Left = tool_86_Angle2.Left + tool_86_Angle2.Width + 5
        ' The centre starts at 10,10 while its handlers are wired, then is overwritten to 0,0
        ' before being added to the panel.
        tool_86_Centre1.PosX.Text = 10
        AddHandler tool_86_Centre1.PosX.Click, AddressOf AppliqueScreenToValue
        tool_86_Centre1.PosY.Text = 10
        AddHandler tool_86_Centre1.PosY.Click, AddressOf AppliqueScreenToValue

        AddHandler tool_86_Centre1.MouseLeave, AddressOf AppliqueScreenToValue
        AddHandler tool_86_Centre1.MouseMove, AddressOf AppliqueScreenToValueN

        tool_86_Centre1.PosX.Text = 0
        tool_86_Centre1.PosY.Text = 0
        tool_86_Centre1.BorderStyle = BorderStyle.FixedSingle
        PAN_OBLONG.Controls.Add(tool_86_Centre1)

        ' A height of 70 fits the single row of controls placed at Top 15.
        PAN_OBLONG.Height = 70

    End Sub
#End Region

#Region "Panel PercageReseal(Tool 85..."
    Private Sub InitTool85()


        ' Unlike tool 86, these angle controls get no ValueChanged handler and no default angle.
        ' Only MouseLeave and MouseMove trigger AppliqueScreenToValue.
        tool_85_Angle1 = New ValeurAngle
        tool_85_Angle1.ForeColor = Color.White
        tool_85_Angle1.Top = 15
        tool_85_Angle1.BorderStyle = BorderStyle.FixedSingle

        AddHandler tool_85_Angle1.MouseLeave, AddressOf AppliqueScreenToValue
        AddHandler tool_85_Angle1.MouseMove, AddressOf AppliqueScreenToValueN

        PAN_PERCAGE_RESEAU.Controls.Add(tool_85_Angle1)

        tool_85_Angle2 = New ValeurAngle
        tool_85_Angle2.ForeColor = Color.White
        tool_85_Angle2.Top = 15
        tool_85_Angle2.Left = tool_85_Angle1.Width + 1
        tool_85_Angle2.BorderStyle = BorderStyle.FixedSingle
        tool_85_Angle2.AngleNumerique.Value = 360


        AddHandler tool_85_Angle2.MouseLeave, AddressOf AppliqueScreenToValue
        AddHandler tool_85_Angle2.MouseMove, AddressOf AppliqueScreenToValueN


        PAN_PERCAGE_RESEAU.Controls.Add(tool_85_Angle2)

        tool_85_Centre1 = New ValeurPoint1
        tool_85_Centre1.ForeColor = Color.White
        tool_85_Centre1.Top = 15
        tool_85_Centre1.Left = tool_85_Angle2.Left + tool_85_Angle2.Width + 1
        ' Tool 85 keeps the 10,10 centre defaults, whereas tool 86 resets its centre to 0,0.
        tool_85_Centre1.PosX.Text = 10  'Valeur par défaut
        AddHandler tool_85_Centre1.PosX.Click, AddressOf AppliqueScreenToValue
        tool_85_Centre1.PosY.Text = 10  'Valeur par défaut
        AddHandler tool_85_Centre1.PosY.Click, AddressOf AppliqueScreenToValue

        AddHandler tool_85_Centre1.MouseLeave, AddressOf AppliqueScreenToValue
        AddHandler tool_85_Centre1.MouseMove, AddressOf AppliqueScreenToValueN

        tool_85_Centre1.BorderStyle = BorderStyle.FixedSingle

        PAN_PERCAGE_RESEAU.Controls.Add(tool_85_Centre1)

        PAN_PERCAGE_RESEAU.Height = 70

    End Sub

#End Region

    Friend Sub InitTool87(ByVal be As CEntitys)
        'Je charge
        BiblioEntitys = be
        'Je bascule en outil déposer
        outil = 87
        ' Resetting clickoutil makes the drop tool start at its first click.
        clickoutil = 0
    End Sub

    Private Sub Formdessin_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        FormResize()
    End Sub

    Public Sub FormResize()
        ' separe is a 16-pixel margin removed from the form's width and height. For example, a
        ' 1000×700 form with a 30-high command box gives a 984×654 drawing.
        Dim separe As Integer = 16
        Dessin_image.Top = 0
        Dessin_image.Left = 0
        Dessin_image.Width = Me.Width - separe
        ' The canvas height leaves room for the command box, which is placed later just above the
        ' horizontal scroll bar.
        Dessin_image.Height = Me.Height - TextBoxCommand.Height - separe
        'Si la biblio est active
        If BiblioActive Then
            'Je teste que la biblio est instanciée
            If UserBiblio Is Nothing Then
                'Je crée
                UserBiblio = New bibliothequeview(Me)
                'J'intègre au formulaire
                Me.Controls.Add(UserBiblio)
                'Je charge les types d'entité
                UserBiblio.LoadType()
            End If
            'Je montre
            UserBiblio.Visible = True
            ' The library panel is created once, on the first resize with BiblioActive set. After
            ' that it is only shown and resized. LoadBiblio still runs on every resize while
            ' active.
            UserBiblio.Width = 200
            'Réduction du dessin
            Dessin_image.Width = Me.Width - UserBiblio.Width - separe
            ' The canvas shrinks by the panel's 200 pixels and the panel starts where the canvas
            ' ends. A 1000-wide form gives a canvas of 784 and a panel from x=784.
            UserBiblio.Left = Dessin_image.Width
            UserBiblio.Top = 0
            UserBiblio.Height = Dessin_image.Height
            UserBiblio.BringToFront()
            'Charger le filtre
            UserBiblio.LoadBiblio()
        Else
            'Si la biblio existe
            If Not UserBiblio Is Nothing Then
                ' Turning the library off only hides the panel. The canvas has already been set
                ' back to full width above.
                UserBiblio.Visible = False
            End If
        End If
        'Les controles de bord et scroll
        VScrollBar1.Left = Dessin_image.Left + Dessin_image.Width - VScrollBar1.Width
        VScrollBar1.Height = Dessin_image.Height
        VScrollBar1.Top = 0
        VScrollBar1.BringToFront()
        'Scroll horizontal
        HScrollBar1.Left = 0
        HScrollBar1.Width = Dessin_image.Width - VScrollBar1.Width
        HScrollBar1.Top = Dessin_image.Height - HScrollBar1.Height
        HScrollBar1.BringToFront()
        'Ligne de commande
        TextBoxCommand.Width = HScrollBar1.Width
        TextBoxCommand.Left = 0
        ' The command box takes the scroll bar's width and sits directly above it, so its position
        ' depends on HScrollBar1 having been placed first.
        TextBoxCommand.Top = HScrollBar1.Top - TextBoxCommand.Height

    End Sub

    Public Sub afficheicocalque()
        ' Column 2 of fichiercalque for the selected layer chooses the visiblecalque icon (4 for
        ' 0, otherwise 5). Column 3 chooses the blockcalque icon (0 for 0, otherwise 1).
        If fichiercalque(2, FormP.Combocalque.SelectedIndex) = 0 Then
            FormP.visiblecalque.ImageIndex = 4
        Else
            FormP.visiblecalque.ImageIndex = 5
        End If
        If fichiercalque(3, FormP.Combocalque.SelectedIndex) = 0 Then
            FormP.blockcalque.ImageIndex = 0
        Else
            FormP.blockcalque.ImageIndex = 1
        End If
    End Sub

    Public Sub DE_Selectionne()
        Dim i As Short
        ' The scan stops at the first entry whose column 1 is 0. Entries deleted with code 255 are
        ' still visited and have their flag cleared.
        While tableaudessin(1, i) <> 0
            tableaudessin(9, i) = 0
            i += 1
        End While

        ' Text selection lives in Textes, so it is cleared separately. ttselectionne does not
        ' select texts.
        Textes.DeSelect()
        Dessin_image.Refresh()
    End Sub

    Public Sub ttselectionne()
        Dim i As Short
        While tableaudessin(1, i) <> 0
            tableaudessin(9, i) = 1
            i += 1
        End While
        Dessin_image.Refresh()
    End Sub

    Public Sub Supprimer()
        Dim i As Short

        While tableaudessin(1, i) <> 0
            ' An entry is deleted only if its column 9 flag is 1 and its layer has 1 in both
            ' fichiercalque columns 2 and 3. Selected entries on other layers stay.
            If tableaudessin(9, i) = 1 And fichiercalque(3, tableaudessin(2, i)) = 1 And fichiercalque(2, tableaudessin(2, i)) = 1 Then
                ' Setting column 1 to 255 instead of 0 keeps the end-of-table test working, so
                ' later loops still reach the entries after the removed one.
                tableaudessin(1, i) = 255
                tableaudessin(2, i) = Nothing
                tableaudessin(3, i) = Nothing
                tableaudessin(4, i) = Nothing
                tableaudessin(5, i) = Nothing
                tableaudessin(6, i) = Nothing
                tableaudessin(7, i) = Nothing
                tableaudessin(8, i) = Nothing
                tableaudessin(9, i) = Nothing
                supprimerintersect(i)

            End If
            i += 1
        End While
        ' Assigning Nothing to a Short sets it to 0.
        i = Nothing

        ' A text in edit mode is removed along with the selected entities, and its panel is
        ' closed.
        If Textes.isEdit = 1 Then
            PAN_TEXTE.Visible = False
            Textes.Remove(Textes.ElementEdit.ID)
            Textes.DeSelect()
            Textes.isEdit = 0
        End If
    End Sub

    Friend Sub Supprimercalque(ByVal l As Single)
        Dim i As Short

        While tableaudessin(1, i) <> 0
            ' Every entity whose column 2 equals l is removed, whatever its selection flag or
            ' layer settings.
            If tableaudessin(2, i) = l Then
                tableaudessin(1, i) = 255
                tableaudessin(2, i) = Nothing
                tableaudessin(3, i) = Nothing
                tableaudessin(4, i) = Nothing
                tableaudessin(5, i) = Nothing
                tableaudessin(6, i) = Nothing
                tableaudessin(7, i) = Nothing
                tableaudessin(8, i) = Nothing
                tableaudessin(9, i) = Nothing
                supprimerintersect(i)

            End If
            i += 1
        End While
        ' Resetting i to 0 here lets the same counter scan fichiercotation from its first entry.
        i = Nothing

        ' Dimension entries follow the same rule: a 0 in column 1 ends the table, and 255 marks a
        ' removed entry.
        While Not fichiercotation(1, i) = (0)
            If fichiercotation(2, i) = l Then
                fichiercotation(1, i) = 255
                fichiercotation(2, i) = Nothing
                fichiercotation(3, i) = Nothing
                fichiercotation(4, i) = Nothing
                fichiercotation(5, i) = Nothing
                fichiercotation(6, i) = Nothing
                fichiercotation(7, i) = Nothing
                fichiercotation(8, i) = Nothing
                fichiercotation(9, i) = Nothing
                fichiercotation(10, i) = Nothing
                fichiercotation(11, i) = Nothing
                textcotation(i, 6) = ""
                ' cote_select is reset to -1 whenever a dimension is removed, so no removed
                ' dimension stays selected.
                cote_select = (-1)
            End If
            i += 1
        End While
        Textes.RemoveByCalque(l)
        Dessin_image.Refresh()

    End Sub

    Private Sub TextBox1_KeyDown(ByVal sender As Object, ByVal e As Windows.Forms.KeyEventArgs) Handles TextBoxCommand.KeyDown
        Dim valeurdirecte As Single
        Dim valeur As Single
        Dim typevaleur As Byte
        Dim typesaisie As Byte
        Dim compte As Short
        Dim compte1 As Short
        Dim chaine1 As String = ""
        Dim chaine2 As String = ""
        Dim afaire As String

        '   Supprimer par CAD Return 

        If e.KeyValue = Keys.Delete Then
            ' Delete removes the selection, cancels the current tool and resets the snap marker
            ' and edit panels. It then exits so no other key handling runs.
            Call Supprimer()
            outil = 0
            clickoutil = 0
            TextBoxCommand.Text = ""
            ' Subtracting half the marker's size centres accrocherond on the drawing origin, point
            ' 0,0 scaled by zoom.
            accrocherond.Left = (0 * zoom + origine.Left - accrocherond.Width / 2)
            accrocherond.Top = (origine.Top - 0 * zoom - accrocherond.Height / 2)
            Selection.accrox = 0
            Selection.accroy = 0
            DE_Selectionne()
            SuperEdition = (-1)
            EditObjet.Visible = False
            Valeurspanel.Visible = False
            Dessin_image.Refresh()
            Exit Sub
        End If

        '   Annuler  par CAD Return 

        If e.KeyValue = Keys.Escape Then
            ' Escape cancels the tool through end_outil and clears the selection, but unlike
            ' Delete it removes nothing.
            outil = 0 : end_outil()
            clickoutil = 0
            TextBoxCommand.Text = ""
            Selection.accroy = 0
            Selection.accrox = 0
            DE_Selectionne()
            SuperEdition = -1
            EditObjet.Visible = False
            Exit Sub
        End If

        '   Entrer de datas 

        If e.KeyValue = Keys.Return Then

            afaire = UCase(TextBoxCommand.Text)

            If TextBoxCommand.Text = "" Then
                Exit Sub
            Else
                ' compte and compte1 both hold the position of the ';' separator. compte is reused
                ' for later searches, while compte1 keeps the split point.
                compte = afaire.IndexOf(";")
                compte1 = afaire.IndexOf(";")
            End If

            If compte = -1 Then
                ' And binds tighter than Or, so a bare number is accepted when outil is 1, or when
                ' outil is 6 with clickoutil 1. typevaleur 255 then marks a direct length.
                If outil = 1 Or outil = 6 And clickoutil = 1 Then
                    valeurdirecte = CType(Val(afaire), Single)
                    typesaisie = 5
                    typevaleur = 255
                    compte = Nothing
                Else
                    TextBoxCommand.Text = " Erreur de saisie "
                    TextBoxCommand.Select(0, Len(TextBoxCommand.Text))
                    Exit Sub
                End If
            End If

            compte = (afaire.IndexOf("°"))

            ' With no '°', the text is split at ';'. For "10;20", chaine1 is "10", compte1 becomes
            ' 5-2-1=2, and chaine2 is "20".
            If compte = -1 And typevaleur <> 255 Then
                chaine1 = Strings.Left(afaire, (compte1))
                compte1 = afaire.Length - compte1 - 1
                chaine2 = Strings.Right(afaire, compte1)
                typevaleur = Nothing
                compte = Nothing
                compte = afaire.IndexOf("D")
                ' A 'D' or 'R' counts only at position 0, as in "D;50". The letter lands in
                ' chaine1 and the number in chaine2. A letter elsewhere in the text abandons the
                ' entry.
                If compte = -1 Or typevaleur = 255 Then
                ElseIf compte <> 0 Then
                    Exit Sub
                Else
                    typevaleur = 2
                End If
                compte = Nothing
                compte = afaire.IndexOf("R")
                If compte = -1 Or typevaleur = 255 Then
                ElseIf compte <> 0 Then
                    Exit Sub
                Else
                    typevaleur = 3
                End If
            Else
                If typesaisie <> 5 Then
                    ' With '°', the angle is the text before '°' and the distance is after ';'.
                    ' For "45°;10", chaine1 is "45", compte1 is 6-3-1=2, and chaine2 is "10".
                    chaine1 = Strings.Left(afaire, (compte))
                    compte1 = afaire.Length - compte1 - 1
                    chaine2 = Strings.Right(afaire, compte1)
                    typevaleur = 1
                End If
            End If
            ' Commas are turned into dots because Val reads only dots, so "12,5" gives 12.5.
            valeur = CType(Val(chaine1.Replace(",", ".")), Single) 'Si on a 25° ici on récupère 25
            Dim v2 As Single = CType(Val(chaine2.Replace(",", ".")), Single) 'Si on a 25° ici on récupère ° cette variable sert en cas de second angle

            ' Plain "dx;dy" adds an offset to the last point. For example, 10;20 from (5,5)
            ' records a segment to (15,25). That end then becomes the next start, so segments
            ' chain.
            If outil = 1 And typevaleur = 0 And clickoutil = 1 Then
                XYCORDO(1, 1) = XYCORDO(0, 1) + valeur
                XYCORDO(1, 2) = XYCORDO(0, 2) + v2
                enregistre_type(1, 0, 0)
                clickoutil = 1
                XYCORDO(0, 1) = XYCORDO(1, 1)
                XYCORDO(0, 2) = XYCORDO(1, 2)
            End If

            If outil = 1 And typevaleur = 1 And clickoutil = 1 Then
                ' A polar entry "45°;10" places the end 10 units from the last point at 45 after
                ' scaling by radians for Cos and Sin.
                valeur = (valeur * radians)
                XYCORDO(1, 1) = (XYCORDO(0, 1) + v2 * Cos(valeur))
                XYCORDO(1, 2) = (XYCORDO(0, 2) + v2 * Sin(valeur))
                enregistre_type((1), (0), (0))
                clickoutil = 1
                XYCORDO(0, 1) = XYCORDO(1, 1)
                XYCORDO(0, 2) = XYCORDO(1, 2)
            End If

            If outil = 1 And typesaisie = (5) And clickoutil = (1) Then
                ' A bare number is a length along droiteangle, which is passed to Cos and Sin
                ' unscaled.
                XYCORDO(1, 1) = (XYCORDO(0, 1) + valeurdirecte * Cos(droiteangle))
                XYCORDO(1, 2) = (XYCORDO(0, 2) + valeurdirecte * Sin(droiteangle))
                enregistre_type(1, 0, 0)
                clickoutil = (1)
                XYCORDO(0, 1) = XYCORDO(1, 1)
                XYCORDO(0, 2) = XYCORDO(1, 2)
            End If

            ' "R;30" stores 30 as the radius. "D;50" halves the diameter to 25. The circle is then
            ' recorded and the tool returns to its first click.
            If outil = 2 And typevaleur = 3 And clickoutil = 1 Or outil = 2 And typevaleur = 2 And clickoutil = 1 Then
                chaine2 = chaine2.Replace(",", ".")
                If typevaleur = 3 Then
                    XYCORDO(1, 1) = CType(Val(chaine2), Single)
                End If
                If typevaleur = 2 Then
                    XYCORDO(1, 1) = (Val(chaine2) / 2)
                End If
                enregistre_type(2, 0, 0)
                clickoutil = 0
            End If


            ' This block precedes the clickoutil=1 block, so the Enter that advances to click 2
            ' does not also finish the entry. For example, "30°;5" stores 5 and 330. A later
            ' "60°;0" gives 360-60-330=-30 for XYCORDO(2,1).
            If outil = 3 And typevaleur = 1 And clickoutil = 2 Then
                valeur = 360 - valeur - XYCORDO(1, 2)
                XYCORDO(2, 1) = valeur
                enregistre_type((3), (0), (0))
                clickoutil = 0
            End If

            If outil = 3 And typevaleur = 1 And clickoutil = 1 Then
                XYCORDO(1, 1) = v2
                XYCORDO(1, 2) = (360 - valeur)
                clickoutil = 2
            End If

            ' Placed after the click-1 blocks, so the first Enter only sets the start point from
            ' "x;y" and moves to click 1.
            If (outil = 1 Or outil = 2 Or outil = 3) And typevaleur = Nothing And clickoutil = Nothing Then
                XYCORDO(0, 1) = valeur
                XYCORDO(0, 2) = v2
                clickoutil = 1
            End If

            ' For tool 6 the bare value goes into XYCORDO(1,1), and the preview is refreshed
            ' through Dessin_image_MouseMove with etemp. The method exits before the box is
            ' cleared, so an error message stays visible.
            If outil = 6 Then
                XYCORDO(1, 1) = (valeurdirecte)
                If typesaisie <> 5 Then TextBoxCommand.Text = " Erreur de saisie " Else TextBoxCommand.Text = ""
                clickoutil = (2)
                Call Dessin_image_MouseMove(Dessin_image, etemp)
                Exit Sub
            End If
            TextBoxCommand.Text = ""
        End If

        If e.KeyValue = Keys.Space And outil = 1 And clickoutil = 1 Then
            ' Space closes the segment at the current snap point tempoaccrox/tempoaccroy and
            ' chains from it, as a typed offset would.
            XYCORDO(1, 1) = tempoaccrox
            XYCORDO(1, 2) = tempoaccroy
            enregistre_type(1, (0), (0))
            clickoutil = 1
            XYCORDO(0, 1) = XYCORDO(1, 1)
            XYCORDO(0, 2) = XYCORDO(1, 2)
            TextBoxCommand.Text = ""
        End If


        If e.KeyCode = Keys.Left And outil = 60 Or e.KeyCode = Keys.Left And outil = 61 Then 'gauche
            ' Arrow keys on tools 60 and 61 turn anglevis by 15 and reset it to 0 at ±360. Up and
            ' down change longvis by 2, never below 0.
            anglevis += 15
            If anglevis = -360 Or anglevis = 360 Then
                anglevis = 0
            End If
            Call Dessin_image_MouseMove(Dessin_image, etemp)
        End If

        If e.KeyCode = Keys.Right And outil = 60 Or e.KeyCode = Keys.Right And outil = 61 Then ' droite 
            anglevis -= 15
            If anglevis = -360 Or anglevis = 360 Then
                anglevis = 0
            End If
            Call Dessin_image_MouseMove(Dessin_image, etemp)
        End If

        If e.KeyCode = Keys.Up And outil = 60 Or e.KeyCode = Keys.Up And outil = 61 Then ' haut
            longvis += 2
            Call Dessin_image_MouseMove(Dessin_image, etemp)
        End If

        If e.KeyCode = Keys.Down And outil = 60 Or e.KeyCode = Keys.Down And outil = 61 Then ' bas

            longvis -= 2
            If longvis < 0 Then longvis = 0
            Call Dessin_image_MouseMove(Dessin_image, etemp)
        End If


        'Deplacement du text en édition
        bougeTexte(e)
    End Sub

    'Avec les flèches on peut déplacer le curseur d'édition
    Private Sub bougeTexte(ByVal e As Windows.Forms.KeyEventArgs)
        ' Each arrow moves the edited text by 0.2 drawing units. Up increases Y, matching the
        ' drawing's upward Y axis used for accrocherond.
        If Textes.isEdit = 1 Then
            If e.KeyCode = Keys.Left Then
                Textes.ElementEdit.X -= 0.2
            End If

            If e.KeyCode = Keys.Right Then
                Textes.ElementEdit.X += 0.2
            End If

            If e.KeyCode = Keys.Up Then
                Textes.ElementEdit.Y += 0.2
            End If

            If e.KeyCode = Keys.Down Then
                Textes.ElementEdit.Y -= 0.2
            End If

            'Je demande le refresh
            Dessin_image.Refresh()
        End If
    End Sub

End Class
