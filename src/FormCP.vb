' Edits a phase sheet: a list of phases (data_phases), each with header fields and an optional
' illustration, plus machining lines (data_gu) that carry the ID of the phase they belong to. On
' load the form makes its own working folder under TempCp, seeds one phase, builds the grid and
' shows that phase's lines. Grid edits go through GridCp_CellValueChanged to MiseAJour, which
' copies each row back into data_gu using the hidden ID in column 0. Saving writes data.xml into
' the working folder and packs every file there into the chosen .adfcp; opening unpacks it into
' the folder and reads both collections back. Printing draws the current phase's header boxes,
' image and lines inside a fixed 805 by 1150 frame.
Imports System.Xml
Imports System.IO
Public Class FormCP
    Public Sub New()
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        AddHandler GridCp.MouseMove, AddressOf GridCp_MouseMove
    End Sub

    ' Déclarations liées aux données
    Public data_gu As Lignes_CPs
    ''' <summary>
    ''' The combo is rebuilt from this collection in the same order, so ComboPhases.SelectedIndex is
    ''' used directly as an index into it.
    ''' </summary>
    Public data_phases As C_PHASES
    ''' <summary>
    ''' The phase shown in GroupPhase and the one whose lines fill the grid; new grid rows take its
    ''' ID_PHASE. It is Nothing only when chargePhases could not select a first item.
    ''' </summary>
    Friend actualPhase As C_PHASE
    ''' <summary>
    ''' Line break used in the log and to split the printed column captions over two lines.
    ''' </summary>
    Dim sl As String = vbCrLf
    ''' <summary>
    ''' MiseAJour copies nothing from the grid while this is False; Form1_Load sets it True only as
    ''' its last step, once the columns and first rows are in place.
    ''' </summary>
    Dim loadgrid As Boolean = False
    ' [EVENEMENT FERMETURE FORMULAIRE] Suppression du dossier temporaire
    Private Sub FormCP_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        ' Any error during the delete is ignored, so closing the window cannot fail here.
        Try
            System.IO.Directory.Delete(InitialisePathUserMod.UserFolder & "\TempCp\" & name_folder)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Row index of the last right-click on a data row; the Couper, Copier and Supprimer items act
    ''' on this row.
    ''' </summary>
    Private e_row As Integer
    ''' <summary>
    ''' Last pointer position in grid coordinates, updated by GridCp_MouseMove and used to place the
    ''' context menu.
    ''' </summary>
    Private mouse_row As System.Drawing.Point

    Private Sub GridCp_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
        mouse_row = e.Location
    End Sub
    ''' <summary>
    ''' Row values held between Copier or Couper and Coller, in the order produced by toRow.
    ''' </summary>
    Private str_row As String()
    Private PRINT_ID_PHASE As String
    '''''NOM TEMPORAIRE DU CONTRAT DE PHASE (DONNEE TEMPORAIRE SAUVEGARDEE)
    Friend name_folder As String

    ''' <summary>
    ''' Path of the .adfcp file; empty until the first save or an open. SaveCP asks for a path only
    ''' while it is empty.
    ''' </summary>
    Private name_file As String

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Seeds Rnd from the system timer, so windows opened one after another get different
        ' random parts in their folder names.
        Randomize()
        ' Random part then the time parts, in the order day, year, hour, month, minute, second.
        ' When Rnd returns 0.1234, the prefix is "F617"; CInt(Rnd() * 5000) lies between 0 and
        ' 5000.
        name_folder = "F" & CInt(Rnd() * 5000).ToString & "_" & Date.Now.Day.ToString & "_" & Date.Now.Year.ToString & "_" & Date.Now.Hour.ToString & "_" & Date.Now.Month & "_" & Date.Now.Minute & "_" & Date.Now.Second
        ' The working folder must exist before any image, drawing or data.xml is written into it.
        createFolder()

        ''''JEU DE DONNEES
        data_phases = New C_PHASES
        ' One phase is created at start so there is always a current phase; BtnSupprimer_Click
        ' refuses to remove the last one.
        Dim VobjT As New C_PHASE
        VobjT.NOM = "PHASE N°100"
        data_phases.Add(VobjT)
        actualPhase = VobjT

        ' Starts with no lines. The grid columns are built before the rows are loaded, because
        ' rows cannot be added to a grid that has no columns.
        data_gu = New Lignes_CPs

        '''''CHARGER GRILLE
        chargeGRID()

        '''''CHARGER DONNEE
        ChargementData(actualPhase.ID_PHASE)

        '''''CHARGER LES CHAMPS DES PHASES
        chargePhases()
        ' chargePhases has already made the first phase current, so this shows its fields and
        ' image.
        chargePhase()
        ' From here on, cell edits are copied into data_gu.
        loadgrid = True
    End Sub

    ''' <summary>
    ''' Every other temp path in this class builds on the "TempCp" folder created here.
    ''' </summary>
    Private Sub createFolder()
        ' An existing folder is left as it is, so OpenCP can call this again for the same
        ' name_folder.
        Dim repC As String = InitialisePathUserMod.UserFolder & "\TempCp\" & name_folder & "\"
        If Not System.IO.Directory.Exists(InitialisePathUserMod.UserFolder & "\TempCp") Then
            System.IO.Directory.CreateDirectory(InitialisePathUserMod.UserFolder & "\TempCp")
        End If
        If Not System.IO.Directory.Exists(InitialisePathUserMod.UserFolder & "\TempCp\" & name_folder) Then
            System.IO.Directory.CreateDirectory(InitialisePathUserMod.UserFolder & "\TempCp\" & name_folder)
        End If
    End Sub

    Private Sub chargePhases()
        ' Each combo item holds the phase's ID and name, in the same order as data_phases.
        ComboPhases.Items.Clear()
        Dim i As Integer
        Dim VobjT As C_PHASE = Nothing
        For i = 0 To data_phases.Count - 1
            VobjT = data_phases.Item(i)
            ComboPhases.Items.Add(New ListItem(VobjT.ID_PHASE, VobjT.NOM))
        Next
        Try
            ' Setting the index raises ComboPhases_SelectedIndexChanged, which shows that phase
            ' and reloads its lines; with no items the assignment throws and actualPhase becomes
            ' Nothing.
            ComboPhases.SelectedIndex = 0
            actualPhase = data_phases.Item(ComboPhases.SelectedIndex)
        Catch ex As Exception
            actualPhase = Nothing
        End Try
    End Sub

    Private Sub chargePhase()
        ' With no current phase the whole detail group is disabled so no field can be edited.
        If actualPhase IsNot Nothing Then
            GroupPhase.Text = "Détail de la phase"
            GroupPhase.Enabled = True
            LabelNOM.Text = actualPhase.NOM
            pha_nom.Text = actualPhase.NOM
            pha_ensemble.Text = actualPhase.ENSEMBLE
            pha_piece.Text = actualPhase.PIECE
            pha_matiere.Text = actualPhase.MATIERE
            pha_nombre.Text = actualPhase.NOMBRE
            pha_designation.Text = actualPhase.DESIGNATION
            pha_materiel.Text = actualPhase.MATERIEL
            pha_commentaire.Text = actualPhase.COMMENTAIRE
            pha_commentaire2.Text = actualPhase.COMMENTAIRE2
            ' An empty IMAGENAME makes chargeImage show the blank beige box in place of a picture.
            chargeImage(actualPhase.IMAGENAME)
        Else
            GroupPhase.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Reverse of chargePhase: copies the fields back into actualPhase. IMAGENAME is not touched
    ''' here because AddImage and DelImage set it directly.
    ''' </summary>
    Private Sub loadPhase()
        If actualPhase IsNot Nothing Then
            actualPhase.NOM = pha_nom.Text
            actualPhase.ENSEMBLE = pha_ensemble.Text
            actualPhase.PIECE = pha_piece.Text
            actualPhase.MATIERE = pha_matiere.Text
            actualPhase.NOMBRE = pha_nombre.Text
            actualPhase.DESIGNATION = pha_designation.Text
            actualPhase.MATERIEL = pha_materiel.Text
            actualPhase.COMMENTAIRE = pha_commentaire.Text
            actualPhase.COMMENTAIRE2 = pha_commentaire2.Text
        End If
    End Sub

    Private Sub BtnEnregistrer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnEnregistrer.Click
        ' A phase without a name is refused before anything is copied.
        If pha_nom.Text = "" Then
            MsgBox("Nom de la phase obligatoire !")
            Return
        End If
        ' Clears the red "unsaved" colour that the KeyUp handlers put on this button.
        BtnEnregistrer.ForeColor = Color.Black
        ' chargePhases moves the selection back to the first phase, so the current index is kept
        ' and put back afterwards. Editing the third phase: index 2, chargePhases selects 0, then
        ' 2 is selected again and that phase is reloaded.
        Dim IndexECRAN As Integer = ComboPhases.SelectedIndex
        loadPhase()
        chargePhases()
        ComboPhases.SelectedIndex = IndexECRAN
        chargePhase()
    End Sub

    ''' <summary>
    ''' Switches the group into add mode: only Ajout and Fermer are shown, and the combo, the add
    ''' menu and the grid are disabled, so no line can be typed against the wrong phase while the
    ''' new one is unsaved.
    ''' </summary>
    Private Sub AjoutPhase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AjoutPhase.Click
        GroupPhase.Enabled = True
        GroupPhase.Text = "Ajout d'une phase"
        BtnAjout.Visible = True
        BtnFermer.Visible = True
        BtnEnregistrer.Visible = False
        BtnSupprimer.Visible = False
        ComboPhases.Enabled = False
        AjoutPhase.Enabled = False
        GridCp.Enabled = False
        ' Only these fields are reset; the two comment fields keep what they held, and loadPhase
        ' copies them into the new phase.
        pha_nom.Text = "PHASE N°"
        pha_ensemble.Text = ""
        pha_piece.Text = ""
        pha_matiere.Text = ""
        pha_nombre.Text = ""
        pha_designation.Text = ""
        pha_materiel.Text = ""
    End Sub

    Private Sub BtnAjout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAjout.Click
        ' The bare prefix counts as no name, so the user must add a number or other text to it.
        If pha_nom.Text = "" Or pha_nom.Text = "PHASE N°" Then
            MsgBox("Nom de la phase obligatoire")
            Return
        End If
        ' The new phase is filled from the fields and added at the end, so after chargePhases it
        ' is the last combo item.
        actualPhase = New C_PHASE
        loadPhase()
        data_phases.Add(actualPhase)
        chargePhases()
        ' Selecting the last item raises SelectedIndexChanged, which makes the new phase current
        ' and shows its grid, empty at first.
        ComboPhases.SelectedIndex = ComboPhases.Items.Count - 1
        appliqueDetail()
        chargePhase()
    End Sub

    ''' <summary>
    ''' Leaves add mode without saving; chargePhase then writes the current phase back into the
    ''' fields, replacing what was typed.
    ''' </summary>
    Private Sub BtnFermer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFermer.Click
        appliqueDetail()
        chargePhase()
    End Sub

    ''' <summary>
    ''' Puts the controls back into normal detail mode, the reverse of AjoutPhase_Click.
    ''' </summary>
    Private Sub appliqueDetail()
        GroupPhase.Enabled = True
        GroupPhase.Text = "Détail de la phase"
        BtnAjout.Visible = False
        BtnFermer.Visible = False
        BtnEnregistrer.Visible = True
        ComboPhases.Enabled = True
        AjoutPhase.Enabled = True
        BtnSupprimer.Visible = True
        GridCp.Enabled = True
    End Sub

    Private Sub BtnSupprimer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSupprimer.Click
        ' At least one phase must remain, so the grid and the print always have a phase to work
        ' with.
        If ComboPhases.Items.Count = 1 Then
            MsgBox("Une phase minimum est obligatoire")
            Return
        End If
        ' The phase is removed by its ID; its lines stay in data_gu. chargePhases then makes the
        ' first remaining phase current.
        data_phases.Remove(actualPhase.ID_PHASE)
        chargePhases()
    End Sub

    Private Sub ComboPhases_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboPhases.SelectedIndexChanged
        ' Works because the combo items and data_phases are in the same order.
        actualPhase = data_phases.Item(ComboPhases.SelectedIndex)
        chargePhase()
        ' The grid is rebuilt so it holds only the lines of the newly selected phase.
        ChargementData(actualPhase.ID_PHASE)
    End Sub

    Private Sub chargeGRID()
        ' Column 0 is the hidden line ID. The order of these ten columns must match the values
        ' returned by toRow and the column indexes read in MiseAJour.
        GridCp.Columns.Add("id_str", "id_str")
        GridCp.Columns.Add("Sous-phases", "Sous-phases")
        GridCp.Columns.Add("Désignation et opérations", "Désignation et opérations")
        GridCp.Columns.Add("Vc m/min", "Vc m/min")
        GridCp.Columns.Add("n tr/min", "n tr/min")
        GridCp.Columns.Add("f mm/tr", "f mm/tr")
        GridCp.Columns.Add("fz mm/dt", "fz mm/dt")
        GridCp.Columns.Add("Vf mm/min", "Vf mm/min")
        GridCp.Columns.Add("Outillage Fabrication", "Outillage Fabrication")
        GridCp.Columns.Add("Outillage Vérification", "Outillage Vérification")
        redimcol()
    End Sub

    Private Sub redimcol()
        ' Selection colours are set equal to the normal ones below, so a selected cell does not
        ' stand out.
        GridCp.SelectionMode = DataGridViewSelectionMode.CellSelect
        GridCp.MultiSelect = False
        '''Pas d'affichage de la sélection
        Dim customCellStyle As DataGridViewCellStyle = New DataGridViewCellStyle()
        customCellStyle.SelectionBackColor = Color.Gainsboro
        customCellStyle.ForeColor = Color.Black
        customCellStyle.SelectionForeColor = Color.Black
        GridCp.RowsDefaultCellStyle = customCellStyle
        GridCp.AlternatingRowsDefaultCellStyle = customCellStyle
        GridCp.RowHeadersVisible = False
        GridCp.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        GridCp.Columns.Item(0).Visible = False
        ''''Dimensionnement
        Dim LargeurGrille As Integer = GridCp.Width - 4
        ' On a grid narrower than about 270 px the result falls below the column's minimum width
        ' and the setter throws; Form1_Resize and TimerRedim_Tick catch that.
        GridCp.Columns.Item(1).Width = CInt((LargeurGrille - 250) / 4)
        GridCp.Columns.Item(2).Width = GridCp.Columns.Item(1).Width
        GridCp.Columns.Item(3).Width = 50
        GridCp.Columns.Item(4).Width = 50
        GridCp.Columns.Item(5).Width = 50
        GridCp.Columns.Item(6).Width = 50
        GridCp.Columns.Item(7).Width = 50
        GridCp.Columns.Item(8).Width = GridCp.Columns.Item(1).Width
        GridCp.Columns.Item(9).Width = GridCp.Columns.Item(1).Width
    End Sub

    Private Sub Form1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Same protection as in TimerRedim_Tick: a grid too narrow for its columns keeps its last
        ' widths.
        Try
            redimcol()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ChargementData(ByVal ID_PHASE As String)
        ' Shows only the lines whose ID_PHASE matches, in the order they have in data_gu; lines of
        ' other phases stay in data_gu.
        GridCp.Rows.Clear()
        Dim i As Integer
        Dim VobjT As Lignes_CP
        Dim vHtmp As String()
        For i = 0 To data_gu.Count - 1
            VobjT = data_gu.Item(i)
            If VobjT.ID_PHASE = ID_PHASE Then
                vHtmp = VobjT.toRow
                GridCp.Rows.Add(vHtmp)
            End If
        Next
        redimcol()
    End Sub

    ''' <summary>
    ''' Copies every grid row into data_gu. Rows with an ID in column 0 update their existing line;
    ''' rows without one become new lines of the current phase. Each edit rereads the whole grid.
    ''' </summary>
    Private Sub MiseAJour()

        If loadgrid Then
            ' A grid edit while add mode is open first leaves add mode, so the new row joins the
            ' phase that is still current.
            If BtnFermer.Visible = True Then appliqueDetail() : chargePhase()
            Dim index As Short
            For index = 0 To GridCp.Rows.Count - 1
                Dim vId_str, vNUM_PHASE, vOP, vVC, vN, vF, vFZ, vVF, vOPF, vOPV As String
                Try
                    ' An empty cell has a Nothing value; ToString then throws and the Catch gives
                    ' an empty string.
                    vId_str = Me.GridCp.Item(0, index).Value.ToString.Trim
                Catch ex As Exception
                    vId_str = ""
                End Try
                Try
                    ' Columns read without ToString keep a Nothing value as Nothing, which joins
                    ' as an empty string in the test below.
                    vNUM_PHASE = Me.GridCp.Item(1, index).Value
                Catch ex As Exception
                    vNUM_PHASE = 0
                End Try
                Try
                    vOP = Me.GridCp.Item(2, index).Value.ToString.Trim
                Catch ex As Exception
                    vOP = ""
                End Try
                Try
                    vVC = Me.GridCp.Item(3, index).Value
                Catch ex As Exception
                    vVC = ""
                End Try
                Try
                    vN = Me.GridCp.Item(4, index).Value
                Catch ex As Exception
                    vN = ""
                End Try
                Try
                    vF = Me.GridCp.Item(5, index).Value
                Catch ex As Exception
                    vF = ""
                End Try
                Try
                    vFZ = Me.GridCp.Item(6, index).Value
                Catch ex As Exception
                    vFZ = ""
                End Try
                Try
                    vVF = Me.GridCp.Item(7, index).Value
                Catch ex As Exception
                    vVF = ""
                End Try
                Try
                    vOPF = Me.GridCp.Item(8, index).Value.ToString.Trim
                Catch ex As Exception
                    vOPF = ""
                End Try
                Try
                    vOPV = Me.GridCp.Item(9, index).Value.ToString.Trim
                Catch ex As Exception
                    vOPV = ""
                End Try

                ' The row is skipped when the operation, speed, tooling and sub-phase cells are
                ' all empty.
                If ((vOP & vVC & vN & vF & vOPF & vOPV & vNUM_PHASE) <> "") Then
                    Dim vObjT As New Lignes_CP
                    If vId_str <> "" Then
                        ' Existing line: its fields are overwritten below with the cell values.
                        vObjT = data_gu.GetByID(vId_str)
                        TextLog.Text = TextLog.Text & "Mise à jour " & vObjT.ID_STR & sl
                    ElseIf vId_str = "" Then
                        ' New line: it takes the current phase's ID, and its ID_STR goes into
                        ' column 0 so the next pass finds it as an existing line.
                        vObjT = New Lignes_CP
                        vObjT.ID_PHASE = actualPhase.ID_PHASE
                        GridCp.Item(0, index).Value = vObjT.ID_STR
                        TextLog.Text = TextLog.Text & "Insertion " & vObjT.ID_STR & sl
                        data_gu.Add(vObjT)
                    End If
                    vObjT.NUM_PHASE = vNUM_PHASE
                    vObjT.OPERATION = vOP
                    vObjT.VC = vVC
                    vObjT.N = vN
                    vObjT.F = vF
                    vObjT.FZ = vFZ
                    vObjT.VF = vVF
                    vObjT.OPERATION_FAB = vOPF
                    vObjT.OPERATION_VER = vOPV
                End If
            Next
        End If
        ' Counts the lines of every phase plus one; BtnEditImage_Click recomputes nb_ligne for the
        ' current phase alone before using it.
        If actualPhase IsNot Nothing Then
            actualPhase.nb_ligne = data_gu.Count + 1
        End If

    End Sub

    Private Sub GridCp_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridCp.CellValueChanged
        ' Column 0 holds the hidden ID. MiseAJour writes that column for new rows, and this test
        ' stops that write from starting another pass.
        ' Under Mono the grid's new row still reads as empty while its first value is stored, so
        ' that pass waits until the grid has turned it into an ordinary row.
        If e.ColumnIndex <> 0 Then
            ' A row below the new-row line starts the copy at once.
            If e.RowIndex = GridCp.NewRowIndex Then BeginInvoke(New MethodInvoker(AddressOf MiseAJour)) Else MiseAJour()
        End If
    End Sub

    Private Sub GridCp_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles GridCp.CellMouseDown
        ' Right-clicks on the column header (RowIndex -1) are ignored.
        If e.Button = MouseButtons.Right AndAlso e.RowIndex >= 0 Then
            ' Selects the clicked row so the user sees which row the menu acts on.
            Me.GridCp.Rows(e.RowIndex).Selected = True
            e_row = e.RowIndex
            Me.ContextMenuRow.Show(Me.GridCp, mouse_row)
        End If
    End Sub

    ''' <summary>
    ''' Takes the same copy as Copier: the row values are read from data_gu by ID, and the row stays
    ''' in the grid.
    ''' </summary>
    Private Sub CouperToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CouperToolStripMenuItem.Click
        Dim idString As String
        Try
            idString = Me.GridCp.Item(0, e_row).Value.ToString.Trim
        Catch ex As Exception
            idString = ""
        End Try
        ' A row that was never stored has no ID, so nothing is copied and str_row keeps its
        ' previous content.
        If idString <> "" Then
            str_row = data_gu.GetByID(idString).toRow
        End If
    End Sub

    Private Sub CopierToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopierToolStripMenuItem.Click
        Dim idString As String
        Try
            idString = Me.GridCp.Item(0, e_row).Value.ToString.Trim
        Catch ex As Exception
            idString = ""
        End Try
        If idString <> "" Then
            str_row = data_gu.GetByID(idString).toRow
        End If
    End Sub

    Private Sub SupprimerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SupprimerToolStripMenuItem.Click
        Dim idString As String
        Try
            idString = Me.GridCp.Item(0, e_row).Value.ToString.Trim
        Catch ex As Exception
            idString = ""
        End Try
        If idString <> "" Then
            ' Only Yes removes; the other results end the handler with no change.
            Select Case MsgBox("Voulez-vous vraiment supprimer cette ligne ? ", MsgBoxStyle.YesNo, "")
                Case MsgBoxResult.Cancel, MsgBoxResult.No, MsgBoxResult.Abort
                    Exit Sub

                Case MsgBoxResult.Yes
                    ' The line is removed from data_gu by ID before its grid row goes, so the next
                    ' MiseAJour pass cannot find it again.
                    data_gu.Remove(idString)

                    ' Under Mono the right-click may have put the clicked cell in edit mode; a row
                    ' removed while edited leaves the grid unable to clear its rows afterward.
                    Me.GridCp.CancelEdit()
                    Me.GridCp.Rows.RemoveAt(e_row)
            End Select
        End If

    End Sub

    Private Sub CollerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CollerToolStripMenuItem.Click
        On Error Resume Next

        ' The pasted row gets an empty hidden ID, so MiseAJour stores it as a line of its own.
        Me.GridCp.Item(0, Me.GridCp.Rows.Add(str_row)).Value = ""
        MiseAJour()
    End Sub
    '''''IMPRESSION

    Private Sub PrintCP_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintCP.PrintPage
        ' Draws a single page; no further pages are requested.
        Print_CP(e.Graphics)
    End Sub

    Private Sub Print_CP(ByVal g As Graphics)
        'Centre du texte
        Dim sf As New StringFormat()
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center
        '''On dessine des rectangles, vides ou remplis, avec la couleur ou le motif qu’on veut (FillRectangle est la méthode pour remplir)
        'Polices
        Dim police As New Font(FontFamily.GenericSansSerif, 13, FontStyle.Regular)
        Dim police2 As New Font(FontFamily.GenericSansSerif, 14, FontStyle.Bold)
        Dim police3 As New Font(FontFamily.GenericSansSerif, 12, FontStyle.Regular)
        'Centrage
        Dim sf2 As New StringFormat
        sf2.Alignment = StringAlignment.Near
        sf2.LineAlignment = StringAlignment.Center

        ' The image goes in first, 250 px down, just below the header boxes, which end at y 250;
        ' the white line rows drawn later cover any part of it they overlap.
        If actualPhase.IMAGENAME <> "" Then
            Dim ImgName As String = InitialisePathUserMod.UserFolder & "\TempCp\" & name_folder & "\" & actualPhase.IMAGENAME
            Using img As Image = Image.FromFile(ImgName.Replace("\", "/"))
                g.DrawImage(img, New Point(10, 250))
            End Using
        End If

        ' The outer frame runs from y 10 to y 1160; every box below is placed by fixed offsets
        ' from it, and each row is 805 px wide like the frame.
        Dim CadreExt As New Rectangle(10, 10, 805, 1150)
        Dim MonStyloNoir As New Pen(Color.Black, 2.5)
        g.DrawRectangle(MonStyloNoir, CadreExt)
        '''''Lignes
        Dim nb_reel As Integer = data_gu.numberForPhase(actualPhase.ID_PHASE)
        ' The lines are stacked upward from the frame's bottom edge. With 3 lines: 1160 - (3 + 1)
        ' * 35 = 1020, so the header row is at 1020 and the lines at 1055, 1090 and 1125, the last
        ' ending at 1160. This holds only if numberForPhase gives the same count as the loop below
        ' prints.
        Dim posy As Integer = CadreExt.Y + CadreExt.Height - ((nb_reel + 1) * 35)
        Dim posx As Integer = 10

        ''''Ajout du texte en bas a gauche
        g.DrawString(actualPhase.COMMENTAIRE2, police3, Brushes.Black, 15, posy - 24)

        '''''Premiere ligne de la phase
        Dim VobjT As New Lignes_CP
        VobjT.NUM_PHASE = "Sous-phases"
        VobjT.OPERATION = "Désignation et opérations"
        VobjT.VC = "Vc" & sl & "m/min"
        VobjT.N = "N" & sl & "tr/min"
        VobjT.F = "f" & sl & "mm/tr"
        VobjT.FZ = "fz" & sl & "mm/dt"
        VobjT.VF = "Vf" & sl & "mm/min"
        VobjT.OPERATION_FAB = "Outillage Fabrication"
        VobjT.OPERATION_VER = "Outillage Vérification"
        PrintLignes(g, VobjT, posx, posy, True)

        posy = posy + 35
        Dim i As Integer
        For i = 0 To data_gu.Count - 1
            VobjT = data_gu.Item(i)
            If VobjT.ID_PHASE = actualPhase.ID_PHASE Then
                PrintLignes(g, VobjT, posx, posy, False)
                posy = posy + 35
            End If
        Next

        '''''''Entetes
        Dim posy_p As Integer = 50
        'premier rectangle - CONTRAT DE PHASE
        Dim CadreCP As New Rectangle(CadreExt.X, CadreExt.Y, 202, 80)
        g.DrawRectangle(Pens.Black, CadreCP)
        g.DrawString("CONTRAT DE PHASE" & sl & "PRÉVISIONNEL", police, System.Drawing.Brushes.Black, CadreCP, sf)
        '''''Rectangle NOM
        Dim CadreNumP As New Rectangle(CadreExt.X, CadreExt.Y + 80, 202, 80)
        g.DrawRectangle(Pens.Black, CadreNumP)
        g.DrawString(actualPhase.NOM, police2, Brushes.Black, CadreNumP, sf)

        Dim CadreDesign As New Rectangle(CadreExt.X, CadreExt.Y + 80 + 80, 805, 40)
        g.DrawRectangle(Pens.Black, CadreDesign)
        g.DrawString(" Désignation : " & actualPhase.DESIGNATION, police2, Brushes.Black, CadreDesign, sf2)

        Dim CadreMateriel As New Rectangle(CadreExt.X, CadreExt.Y + 80 + 80 + 40, 805, 40)
        g.DrawRectangle(Pens.Black, CadreMateriel)
        g.DrawString(" Matériel : " & actualPhase.MATERIEL, police2, Brushes.Black, CadreMateriel, sf2)

        Dim CadreEnsemble As New Rectangle(CadreExt.X + 202, CadreExt.Y, 423, 40)
        g.DrawRectangle(Pens.Black, CadreEnsemble)
        g.DrawString(" Ensemble : " & actualPhase.ENSEMBLE, police2, Brushes.Black, CadreEnsemble, sf2)
        '''''Rectangle Piece
        Dim CadrePiece As New Rectangle(CadreExt.X + 202, CadreExt.Y + 40, 423, 40)
        g.DrawRectangle(Pens.Black, CadrePiece)
        g.DrawString(" Pièce : " & actualPhase.PIECE, police2, Brushes.Black, CadrePiece, sf2)
        '''''Rectangle Matiere
        Dim Cadrematiere As New Rectangle(CadreExt.X + 202, CadreExt.Y + 80, 423, 40)
        g.DrawRectangle(Pens.Black, Cadrematiere)
        g.DrawString(" Matière : " & actualPhase.MATIERE, police2, Brushes.Black, Cadrematiere, sf2)

        Dim CadreNombre As New Rectangle(CadreExt.X + 202, CadreExt.Y + 120, 423, 40)
        g.DrawRectangle(Pens.Black, CadreNombre)
        g.DrawString(" Nombre : " & actualPhase.NOMBRE, police2, Brushes.Black, CadreNombre, sf2)

        Dim poledtd As New Rectangle(CadreExt.X + 625, CadreExt.Y, 180, 80)
        g.DrawRectangle(Pens.Black, poledtd)
        g.DrawString("BUREAU" & sl & "DES" & sl & "METHODES", police2, Brushes.Black, poledtd, sf)

        Dim poledtd2 As New Rectangle(CadreExt.X + 625, CadreExt.Y + 80, 180, 80)
        g.DrawRectangle(Pens.Black, poledtd2)
        g.DrawString(actualPhase.COMMENTAIRE, police3, Brushes.Black, poledtd2, sf)

    End Sub

    ''' <summary>
    ''' Draws one 35 px row at (posX, posY); h selects the bold font for the header row. The cells
    ''' are laid left to right, each starting where the previous one ends: 80 + 145 + 5 × 60 + 140 +
    ''' 140 = 805 px.
    ''' </summary>
    Private Sub PrintLignes(ByVal g As Graphics, ByVal VobjT As Lignes_CP, ByVal posX As Integer, ByVal posY As Integer, ByVal h As Boolean)
        Dim hauteur As Integer = 35
        Dim police As New Font(FontFamily.GenericSansSerif, 10, FontStyle.Regular)
        If h Then police = New Font(FontFamily.GenericSansSerif, 10, FontStyle.Bold)

        'Centre du texte
        Dim sf As New StringFormat()
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center
        '''On dessine des rectangles, vides ou remplis, avec la couleur ou le motif qu’on veut (FillRectangle est la méthode pour remplir)
        Dim MonStylo As New Pen(Color.Black, 1)
        Dim CadreRemplir As New Rectangle(posX, posY, 805, hauteur)
        ' The white fill hides whatever was drawn there before, such as part of the phase image.
        g.FillRectangle(Brushes.White, CadreRemplir)
        g.DrawRectangle(MonStylo, CadreRemplir)

        Dim code_nomdif As New Rectangle(posX, posY, 80, hauteur)
        g.DrawRectangle(MonStylo, code_nomdif)
        g.DrawString(VobjT.NUM_PHASE, police, Brushes.Black, code_nomdif, sf)

        Dim code_CLIENT As New Rectangle(code_nomdif.X + code_nomdif.Width, posY, 145, hauteur)
        g.DrawRectangle(MonStylo, code_CLIENT)
        g.DrawString(VobjT.OPERATION, police, Brushes.Black, code_CLIENT, sf)

        Dim code_MACHINE As New Rectangle(code_CLIENT.X + code_CLIENT.Width, posY, 60, hauteur)
        g.DrawRectangle(MonStylo, code_MACHINE)
        g.DrawString(VobjT.VC, police, Brushes.Black, code_MACHINE, sf)

        Dim CadreEnsemble As New Rectangle(code_MACHINE.X + code_MACHINE.Width, posY, 60, hauteur)
        g.DrawRectangle(MonStylo, CadreEnsemble)
        g.DrawString(VobjT.N, police, Brushes.Black, CadreEnsemble, sf)

        Dim CadreReserve As New Rectangle(CadreEnsemble.X + CadreEnsemble.Width, posY, 60, hauteur)
        g.DrawRectangle(MonStylo, CadreReserve)
        g.DrawString(VobjT.F, police, Brushes.Black, CadreReserve, sf)

        Dim CadreListe As New Rectangle(CadreReserve.X + CadreReserve.Width, posY, 60, hauteur)
        g.DrawRectangle(MonStylo, CadreListe)
        ' Vf is printed before fz, the reverse of the grid; the header captions are carried in the
        ' same fields, so each caption stays over its own values.
        g.DrawString(VobjT.VF, police, Brushes.Black, CadreListe, sf)

        Dim CadreArticle As New Rectangle(CadreListe.X + CadreListe.Width, posY, 60, hauteur)
        g.DrawRectangle(MonStylo, CadreArticle)
        g.DrawString(VobjT.FZ, police, Brushes.Black, CadreArticle, sf)

        Dim CadreMontage As New Rectangle(CadreArticle.X + CadreArticle.Width, posY, 140, hauteur)
        g.DrawRectangle(MonStylo, CadreMontage)
        g.DrawString(VobjT.OPERATION_FAB, police, Brushes.Black, CadreMontage, sf)

        Dim CadreCommRet As New Rectangle(CadreMontage.X + CadreMontage.Width, posY, 140, hauteur)
        g.DrawRectangle(MonStylo, CadreCommRet)
        g.DrawString(VobjT.OPERATION_VER, police, Brushes.Black, CadreCommRet, sf)

    End Sub

    ''' <summary>
    ''' Each of these KeyUp handlers turns the save button red to show that the phase fields differ
    ''' from what was last saved; BtnEnregistrer_Click turns it black again.
    ''' </summary>
    Private Sub pha_nom_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles pha_nom.KeyUp
        BtnEnregistrer.ForeColor = Color.Red
    End Sub

    Private Sub pha_ensemble_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles pha_ensemble.KeyUp
        BtnEnregistrer.ForeColor = Color.Red
    End Sub

    Private Sub pha_piece_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles pha_piece.KeyUp
        BtnEnregistrer.ForeColor = Color.Red
    End Sub

    Private Sub pha_matiere_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles pha_matiere.KeyUp
        BtnEnregistrer.ForeColor = Color.Red
    End Sub

    Private Sub pha_designation_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles pha_designation.KeyUp
        BtnEnregistrer.ForeColor = Color.Red
    End Sub

    Private Sub pha_nombre_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles pha_nombre.KeyUp
        BtnEnregistrer.ForeColor = Color.Red
    End Sub

    Private Sub pha_materiel_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles pha_materiel.KeyUp
        BtnEnregistrer.ForeColor = Color.Red
    End Sub

    Private Sub pha_commentaire_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles pha_commentaire.KeyUp
        BtnEnregistrer.ForeColor = Color.Red
    End Sub

    Private Sub pha_commentaire2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles pha_commentaire2.KeyUp
        BtnEnregistrer.ForeColor = Color.Red
    End Sub

    Friend Sub SaveCP()
        ' The path is asked for only once; later saves reuse it. A cancelled dialog leaves
        ' FileName empty, and nothing is saved.
        If name_file = "" Then
            Dim fd As New System.Windows.Forms.SaveFileDialog
            fd.Title = "Enregistrer sous"
            fd.Filter = "Contrat de phase ADF|*.adfcp"
            fd.DefaultExt = "adfcp"
            fd.ShowDialog()
            If fd.FileName = "" Then Return
            name_file = fd.FileName
        End If
        ' The name is accepted when ".adfcp" appears anywhere in it, not only at the end.
        If name_file <> "" And name_file.IndexOf(".adfcp") <> -1 Then
            '''''Sauver les données dans XML
            CP_Enregistrement.SauvegardeCPCOLL(data_gu, data_phases, InitialisePathUserMod.UserFolder & "\TempCp\" & name_folder & "\data.xml")
            ' data.xml is written into the working folder first, so it is packed along with the
            ' images and drawings already there. Phase fields reach data_phases only through
            ' BtnEnregistrer, so edits not yet saved there are left out.
            SaveFichier(name_file)
        Else
            MsgBox("Erreur")
        End If
    End Sub

    Friend Sub OpenCP(ByVal FileName As String)
        If FileName = "" Then Return
        name_file = FileName
        ' Any error during the delete is ignored; createFolder then reuses the folder if it still
        ' exists.
        Try
            System.IO.Directory.Delete(InitialisePathUserMod.UserFolder & "\TempCp\" & name_folder)
        Catch ex As Exception
        End Try
        createFolder()
        Dim T3Dfic As New T3DFiles(InitialisePathUserMod.UserFolder & "\TempCp\" & name_folder)
        ' The archive is unpacked into the working folder, so data.xml, images and drawings are
        ' back where the other methods look for them.
        T3Dfic.Extract(name_file, InitialisePathUserMod.UserFolder & "\TempCp\" & name_folder)

        '''Charger les données
        data_phases = CP_Ouvrir.OuvrirPHACOLL(InitialisePathUserMod.UserFolder & "\TempCp\" & name_folder & "\data.xml")
        data_gu = CP_Ouvrir.OuvrirCPCOLL(InitialisePathUserMod.UserFolder & "\TempCp\" & name_folder & "\data.xml")
        ' Both collections come from the same data.xml; chargePhases makes the first phase current
        ' and the combo event reloads its fields and lines.
        chargePhases()
    End Sub

    Public Function Lister_Fichiers() As System.Collections.ArrayList
        Dim Chemin As String
        Dim i As Integer
        Dim vCldBD As New System.Collections.ArrayList
        i = 0
        Chemin = InitialisePathUserMod.UserFolder & "\TempCp\" & name_folder & "\"

        Dim obj As String
        Dim ary() As String
        Try
            ' Lists the folder's direct entries only; subfolders are dropped below because
            ' File.Exists is false for them.
            ary = System.IO.Directory.GetFileSystemEntries(Chemin)

            For Each obj In ary
                '''''
                Dim fsFolder As String
                ' Chemin ends with a backslash, so the name starts right after it:
                ' "...\F617_...\data.xml" gives "data.xml".
                fsFolder = Mid(obj, Len(Chemin) + 1) ''''Retirer le "D:\TEMP" par exemple
                fsFolder = Replace(fsFolder, "\", "") ''''JUste le nom du Fichier.
                '''''

                If System.IO.File.Exists(obj) And fsFolder.IndexOf(".exe") = -1 Then
                    vCldBD.Add(fsFolder)
                End If
            Next
        Catch ex As Exception
        End Try

        Try

        Catch ex As Exception
        End Try


        ' On a listing error the list is returned empty, and SaveFichier then packs no files.
        Return vCldBD
    End Function
    ''' <summary>
    ''' Each file goes into the archive under its bare name, matching the layout that OpenCP
    ''' extracts.
    ''' </summary>
    Public Sub SaveFichier(ByVal CheminFile As String)
        Dim vCld As System.Collections.ArrayList
        vCld = Lister_Fichiers()
        Dim T3Dfic As New T3DFiles(CheminFile)
        For Each vFic As Object In vCld
            Dim vchemintmp As String = InitialisePathUserMod.UserFolder & "\TempCp\" & name_folder & "\" & vFic.ToString
            T3Dfic.Add_Files(vchemintmp, vFic.ToString)
        Next
        T3Dfic.Save(CheminFile)
    End Sub

    Public Function AquerirIMG() As String
        '''''SELECTION DE L'IMAGE
        Dim fd As New OpenFileDialog
        fd.Filter = "Tous les formats d'images (*.bmp;*.jpg;*.jpeg;*.gif;*.png)|*.bmp;*.jpg;*.jpeg;*.gif;*.png|Bitmaps (*.bmp)|*.bmp|GIFs (*.gif)|*.gif|JPEGs (*.jpg)|*.jpg;*.jpeg|PNG (*.png)|*.png"
        fd.FileName = ""
        fd.Multiselect = False
        fd.Title = "Choisir une image ...."
        fd.ShowDialog()
        ' The function returns an empty string when the dialog is cancelled or the copy fails
        ' twice; otherwise it returns the file name as stored in the working folder.
        AquerirIMG = ""
        If fd.FileName <> "" Then
            ''''RECUP DONNE + Copie image.
            AquerirIMG = Nomfichier(fd.FileName)
            Dim VdestINFO As String = InitialisePathUserMod.UserFolder & "\TempCp\" & name_folder & "\" & Nomfichier(fd.FileName)
            '''''Supprimer
            Try
                ' A file of the same name already in the working folder is removed first, so the
                ' new image replaces it.
                Kill(VdestINFO)
            Catch ex As Exception
            End Try
            Try
                System.IO.File.Delete(VdestINFO)
            Catch ex As Exception
            End Try
            '''''Copie
            Try
                ' On failure the copy is tried a second time before giving up.
                FileCopy(fd.FileName, VdestINFO)
            Catch ex As Exception
                Try
                    FileCopy(fd.FileName, VdestINFO)
                Catch ex2 As Exception
                    AquerirIMG = ""
                End Try
            End Try
        End If
        fd.Dispose()
    End Function

    Private Sub BtnAddImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAddImage.Click
        AddImage()

    End Sub
    Private Sub AddImage()
        Dim fId As String = AquerirIMG()
        If fId <> "" Then
            If actualPhase IsNot Nothing Then
                ' IMAGENAME is set on the phase directly, so it is saved without pressing
                ' Enregistrer.
                actualPhase.IMAGENAME = fId
                chargeImage(actualPhase.IMAGENAME)
            End If
        End If
    End Sub
    Private Sub DelImage()
        If actualPhase IsNot Nothing Then
            ' The path is built before the name is cleared, because it depends on IMAGENAME.
            Dim VpathImg As String = InitialisePathUserMod.UserFolder & "\TempCp\" & name_folder & "\" & actualPhase.IMAGENAME
            actualPhase.IMAGENAME = ""
            ' The picture is cleared on screen before the file is deleted.
            chargeImage(actualPhase.IMAGENAME)
            Try
                System.IO.File.Delete(VpathImg)
            Catch ex As Exception
            End Try
        End If
    End Sub
    Friend Sub chargeImage(ByVal nameFile As String)
        Dim LargeurZoneM As Integer = CP_contain.Panel1.Width - (GroupPhase.Width + GroupPhase.Left)
        ' The picture may take 70 % of the panel's height.
        Dim HauteurZone As Integer = CP_contain.Panel1.Height * 0.7
        If nameFile <> "" Then
            '''''Image
            Dim pathing As String = (InitialisePathUserMod.UserFolder & "\TempCp\" & name_folder & "\" & actualPhase.IMAGENAME).Replace("\", "/")
            ' The file is opened only to read its size and is disposed at once.
            Dim InfoImage As Image = Image.FromFile(pathing)
            Dim LargeurI As Integer = InfoImage.Width
            Dim HauteurI As Integer = InfoImage.Height
            InfoImage.Dispose()
            Dim var As Single = 1
            ' Only images taller than the zone are scaled, keeping their proportions. Zone 420 px,
            ' image 800 × 600: var = 0.7, giving 560 × 420.
            If HauteurI > HauteurZone Then
                ''''Redimensionner
                var = HauteurZone / HauteurI
                LargeurI = LargeurI * var
                HauteurI = HauteurI * var
                Img_Phase.Width = LargeurI
                Img_Phase.Height = HauteurI
            End If

            Img_Phase.Visible = True
            ' Read from a copy in memory, so the file stays free to be deleted or replaced.
            Img_Phase.Image = Image.FromStream(New System.IO.MemoryStream(System.IO.File.ReadAllBytes(pathing)))
        Else
            Img_Phase.BackColor = Color.Beige
            Img_Phase.Width = 100
            Img_Phase.Height = 100
            Img_Phase.Image = Nothing
        End If

    End Sub
    Friend Sub recadreImage()
        '''''Centrage de l'image
        Dim positionIMAGE As New Point
        ' Width of the area to the right of GroupPhase, where the image is centred.
        Dim LargeurZoneM As Integer = CP_contain.Panel1.Width - (GroupPhase.Width + GroupPhase.Left)
        ' Reduces to Panelboutons.Top: the image is centred in the height above the button panel.
        Dim HauteurZone As Integer = CP_contain.Panel1.Height - (CP_contain.Panel1.Height - Panelboutons.Top)
        positionIMAGE.X = GroupPhase.Width + GroupPhase.Left
        ' Example: GroupPhase from 10 to 410, panel 1010 px wide: zone 600; an image 200 px wide
        ' gets X = 410 + 200 = 610.
        positionIMAGE.X = positionIMAGE.X + ((LargeurZoneM - Img_Phase.Width) / 2)
        positionIMAGE.Y = (HauteurZone - Img_Phase.Height) / 2
        ' If the centred image would reach into the button panel, it is moved up to end 5 px above
        ' the add-image button.
        If positionIMAGE.Y + Img_Phase.Height > Panelboutons.Top Then
            positionIMAGE.Y = BtnAddImage.Top - Img_Phase.Height - 5
        End If
        ' Positions are set only when they change, so the 500 ms timer does not move the picture
        ' box on ticks where nothing changed.
        If Img_Phase.Left <> positionIMAGE.X Then Img_Phase.Left = positionIMAGE.X
        If Img_Phase.Top <> positionIMAGE.Y Then Img_Phase.Top = positionIMAGE.Y
        Panelboutons.Left = (GroupPhase.Width + GroupPhase.Left) + ((LargeurZoneM - Panelboutons.Width) / 2)
    End Sub

    Friend Sub PrintP()
        ' The preview renders PrintCP, which draws through PrintCP_PrintPage and so uses the phase
        ' current at that moment.
        PrintPreviewCP.Document = PrintCP
        PrintPreviewCP.Left = 30
        PrintPreviewCP.Top = 30
        PrintPreviewCP.Width = Me.Width - 25
        PrintPreviewCP.Height = Me.Height - 25
        PrintPreviewCP.ShowDialog()
    End Sub

    Private Sub EnregistrerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnregistrerToolStripMenuItem.Click
        SaveCP()
    End Sub

    Private Sub ImprimerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimerToolStripMenuItem.Click
        PrintP()
    End Sub

    Private Sub OuvrirToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OuvrirToolStripMenuItem.Click
        ' The main window's Fichier > Ouvrir asks for the file and opens it in a new window.
        FormP.FichierOpen()
    End Sub

    Private Sub ChargerIllustrationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChargerIllustrationToolStripMenuItem.Click
        AddImage()
    End Sub

    Private Sub SupprimerLillustrationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SupprimerLillustrationToolStripMenuItem.Click
        DelImage()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        DelImage()
    End Sub

    Private Sub CP_contain_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CP_contain.MouseMove
        ' Registers this window with FormP as the active sheet, type 1, whenever the mouse moves
        ' over it.
        FormP.fd_cp = Me
        FormP.type_fd = 1
    End Sub

    Private Sub TimerRedim_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerRedim.Tick
        ' Every 500 ms the column widths and the image position are recomputed, so the layout
        ' follows splitter moves as well as form resizes. As in Form1_Resize, a sheet too narrow
        ' for its columns (another window maximized) keeps its last widths.
        Try
            redimcol()
        Catch ex As Exception

        End Try
        recadreImage()
    End Sub

    Private Sub BtnEditImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnEditImage.Click
        ' The line count and height are taken for the current phase before the drawing opens.
        If Not actualPhase Is Nothing Then
            Dim indTemp As Integer = 0
            Dim indice As Integer
            ' Counts only this phase's lines; with 3 lines nb_ligne becomes 4, the header row
            ' included.
            For indice = 0 To data_gu.Count - 1
                Dim VobjT As Lignes_CP = data_gu.Item(indice)
                If VobjT.ID_PHASE = actualPhase.ID_PHASE Then
                    indTemp = indTemp + 1
                End If
            Next
            actualPhase.nb_ligne = indTemp + 1
            IHeight = actualPhase.Iheight()
            ' The drawing file is named after the phase ID and kept in the working folder, so
            ' SaveFichier packs it and OpenCP restores it.
            Dim nomfic As String = InitialisePathUserMod.UserFolder & "\TempCp\" & name_folder & "\" & actualPhase.ID_PHASE & ".adf"
            FormP.LINKdessinCP(nomfic, Me)
        End If

    End Sub
    ''' <summary>
    ''' Same width as the printed frame and line rows.
    ''' </summary>
    Friend IWidth As Integer = 805
    ''' <summary>
    ''' Starting height; BtnEditImage_Click replaces it with the current phase's Iheight before
    ''' opening the drawing.
    ''' </summary>
    Friend IHeight As Integer = 600

    Private Sub CP_contain_Panel1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CP_contain.Panel1.MouseMove
        activeCP()
    End Sub
    Private Sub CP_contain_Panel2_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CP_contain.Panel2.MouseMove
        activeCP()
    End Sub

    ''' <summary>
    ''' Called on mouse movement over either panel, so the window under the pointer becomes FormP's
    ''' current sheet.
    ''' </summary>
    Private Sub activeCP()
        FormP.fd_cp = Me
        FormP.type_fd = 1
        ' The illustration panel is hidden only for the sheet in front, not while its own
        ' illustration drawing (with "Valider" and "Retour") is in front of it.
        If FormP.PanneauIllustration.Visible = True And FormP.ActiveMdiChild Is Me Then
            FormP.PanneauIllustration.Visible = False
        End If
    End Sub
End Class
