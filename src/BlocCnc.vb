''' <summary>
''' Shows one machining (CNC) action from a FormDessin's action list and lets the user edit, delete
''' or reorder it. The action's data lives in the FormDessin's FonctionFao (numeric) and
''' FonctionFaoString (text) arrays. The first index of both arrays is IDaction, and every handler
''' reads or writes only that row. On Load, column 1 of FonctionFao is taken as the action's type
''' code, which sets the image and label. The edit button uses the same code to open the matching
''' editor form. The delete, up and down buttons change the FormDessin's data and then call
''' afficheActions to redraw the list.
''' </summary>
Public Class BlocCnc
    Private fdess As FormDessin 'cette form ou ce code sont intégrés
    Private IDaction As Integer 'correspond à son identifiant pour les actions

    Public Sub New(ByVal fdes As Object, ByVal numaction As Integer)

        ' Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()

    End Sub
    'alternative
    Public Sub New(ByVal fdes As FormDessin, ByVal numaction As Integer)

        ' Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()

        ' Every handler uses IDaction as the row index into fdess's arrays, so both fields must be
        ' set before Load runs.
        IDaction = numaction
        fdess = fdes
    End Sub

    Private Sub BlocCnc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Column 1 of FonctionFao holds the action type code; CInt converts it so trouveimageCNC
        ' and NameFromAction can map it to an image and a name.
        ImgAction.Image = trouveimageCNC(CInt(fdess.FonctionFao(IDaction, 1)))



        ' The displayed number is one-based, so IDaction 0 shows as "1 - " followed by the type
        ' name.
        Labelaction.Text = IDaction + 1 & " - " & NameFromAction(CInt(fdess.FonctionFao(IDaction, 1)))
        ' VB's And does not short-circuit, so both conditions are evaluated. For type 5 actions, a
        ' non-empty text in column 1 of FonctionFaoString replaces the generic type name. For
        ' example, IDaction 2 with text "Contour" shows "3 - Contour".
        If fdess.FonctionFao(IDaction, 1) = 5 And fdess.FonctionFaoString(IDaction, 1) <> "" Then
            Labelaction.Text = CStr(IDaction + 1) & " - " & fdess.FonctionFaoString(IDaction, 1)
        End If

    End Sub

    ''' <summary>
    ''' Clears text columns 0 to 14 and numeric columns 20 and 0 of this action's row. No other
    ''' numeric column is reset.
    ''' </summary>
    Private Sub supp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles supp.Click
        'ce code permet de supprimer les données de l'éléments
        fdess.FonctionFaoString(IDaction, 0) = ""
        fdess.FonctionFaoString(IDaction, 1) = ""
        fdess.FonctionFaoString(IDaction, 2) = ""
        fdess.FonctionFaoString(IDaction, 3) = ""
        fdess.FonctionFaoString(IDaction, 4) = ""
        fdess.FonctionFaoString(IDaction, 5) = ""
        fdess.FonctionFaoString(IDaction, 6) = ""
        fdess.FonctionFaoString(IDaction, 7) = ""
        fdess.FonctionFaoString(IDaction, 8) = ""
        fdess.FonctionFaoString(IDaction, 9) = ""
        fdess.FonctionFaoString(IDaction, 10) = ""
        fdess.FonctionFaoString(IDaction, 11) = ""
        fdess.FonctionFaoString(IDaction, 12) = ""
        fdess.FonctionFaoString(IDaction, 13) = ""
        fdess.FonctionFaoString(IDaction, 14) = ""
        fdess.FonctionFao(IDaction, 20) = 0
        fdess.FonctionFao(IDaction, 0) = 0

        ' reorganiseActionsFao runs after the row is cleared, and afficheActions runs last, so the
        ' redrawn list reflects both the cleared data and the rearranged actions.
        fdess.reorganiseActionsFao()

        fdess.afficheActions()
    End Sub

    ''' <summary>
    ''' Opens the editor that matches the type code in column 1. Codes 0 to 3 all open Percage.
    ''' Codes 4 to 12, 20 and 21 each open their own form, and any other code opens nothing. Each
    ''' editor receives the same fdess and IDaction, so it works on this row. Every editor is placed
    ''' 30 pixels inside FormP's right edge and 50 pixels from the top. For example, with FormP 1200
    ''' wide and an editor 300 wide, Left is 1200 - 300 - 30 = 870.
    ''' </summary>
    Private Sub edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles edit.Click

        'test pour savoir l'editur à coller
        If fdess.FonctionFao(IDaction, 1) = 0 Then
            Dim nblock As New Percage(fdess, IDaction)
            nblock.Left = FormP.Width - nblock.Width - 30
            nblock.Top = 50
            nblock.Show()

        ElseIf fdess.FonctionFao(IDaction, 1) = 1 Then
            Dim nblock As New Percage(fdess, IDaction)
            nblock.Left = FormP.Width - nblock.Width - 30
            nblock.Top = 50
            nblock.Show()

        ElseIf fdess.FonctionFao(IDaction, 1) = 2 Then
            Dim nblock As New Percage(fdess, IDaction)
            nblock.Left = FormP.Width - nblock.Width - 30
            nblock.Top = 50
            nblock.Show()

        ElseIf fdess.FonctionFao(IDaction, 1) = 3 Then

            Dim nblock As New Percage(fdess, IDaction)
            nblock.Left = FormP.Width - nblock.Width - 30
            nblock.Top = 50
            nblock.Show()
        ElseIf fdess.FonctionFao(IDaction, 1) = 4 Then
            Dim nblock As New Trajectoire(fdess, IDaction)
            nblock.Left = FormP.Width - nblock.Width - 30
            nblock.Top = 50
            nblock.Show()
        ElseIf fdess.FonctionFao(IDaction, 1) = 5 Then
            Dim nblock As New PocheQuelconque(fdess, IDaction)
            nblock.Left = FormP.Width - nblock.Width - 30
            nblock.Top = 50
            nblock.Show()

        ElseIf fdess.FonctionFao(IDaction, 1) = 6 Then
            Dim nblock As New gravure(fdess, IDaction)
            nblock.Left = FormP.Width - nblock.Width - 30
            nblock.Top = 50
            nblock.Show()

        ElseIf fdess.FonctionFao(IDaction, 1) = 7 Then
            Dim nblock As New ParcoursPolyligne(fdess, IDaction)
            nblock.Left = FormP.Width - nblock.Width - 30
            nblock.Top = 50
            nblock.Show()

        ElseIf fdess.FonctionFao(IDaction, 1) = 8 Then
            Dim nblock As New Lumiere(fdess, IDaction)
            nblock.Left = FormP.Width - nblock.Width - 30
            nblock.Top = 50
            nblock.Show()
        ElseIf fdess.FonctionFao(IDaction, 1) = 9 Then
            Dim nblock As New Surfacage(fdess, IDaction)
            ' Types 9, 10, 11, 20 and 21 also store the new editor in a variable declared outside
            ' this class, so code elsewhere can reach the open editor.
            BlocSurfacage = nblock
            nblock.Left = FormP.Width - nblock.Width - 30
            nblock.Top = 50
            nblock.Show()
        ElseIf fdess.FonctionFao(IDaction, 1) = 10 Then
            Dim nblock As New TournageProfilEbauche(fdess, IDaction)
            BlocCncEbauche = nblock
            nblock.Left = FormP.Width - nblock.Width - 30
            nblock.Top = 50
            nblock.Show()
        ElseIf fdess.FonctionFao(IDaction, 1) = 11 Then
            Dim nblock As New TrajectoireTournage(fdess, IDaction)
            BlocCncTournageTrajectoire = nblock
            nblock.Left = FormP.Width - nblock.Width - 30
            nblock.Top = 50
            nblock.Show()
        ElseIf fdess.FonctionFao(IDaction, 1) = 12 Then
            Dim nblock As New Gcode(fdess, IDaction)
            nblock.Left = FormP.Width - nblock.Width - 30
            nblock.Top = 50
            nblock.Show()
        ElseIf fdess.FonctionFao(IDaction, 1) = 20 Then
            Dim nblock As New Poche(fdess, IDaction)
            BlocPoche = nblock
            nblock.Left = FormP.Width - nblock.Width - 30
            nblock.Top = 50
            nblock.Show()
        ElseIf fdess.FonctionFao(IDaction, 1) = 21 Then
            Dim nblock As New PochesCirculaires(fdess, IDaction)
            BlocPocheCirculaire = nblock
            nblock.Left = FormP.Width - nblock.Width - 30
            nblock.Top = 50
            nblock.Show()
        End If

    End Sub

    Private Sub haut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles haut.Click
        ' MonteFao moves this action up in the FormDessin's list, and afficheActions then rebuilds
        ' the displayed list so the new order appears.
        fdess.MonteFao(IDaction)
        fdess.afficheActions()
    End Sub

    Private Sub bas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bas.Click
        ' BaisseFao moves this action down, and the list is redrawn afterwards in the same way.
        fdess.BaisseFao(IDaction)
        fdess.afficheActions()
    End Sub
End Class
