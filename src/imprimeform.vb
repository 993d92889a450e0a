' Print setup dialog that edits the print settings and title-block texts kept in a drawing form's
' arrays, and previews each change on that form. On load it copies the stored values into the
' controls, then raises the charge flag so every later control event writes all settings back
' through Donnees_Imprime_Registed and redraws. A slider and two numeric fields show the same
' scale, and the routines that convert between them lower the flag while they set controls. Arrow
' buttons move the stored page origin and drop the title-block layer. Another button reloads that
' layer from a template file, and the OK button stores, closes and prints.
Partial Public Class imprimeform
    ''' <summary>
    ''' Drawing form whose fichierimprime and fichiercartouche arrays hold the settings; the dialog
    ''' reads and writes them directly and keeps no copy.
    ''' </summary>
    Dim des As FormDessin

    ''' <summary>
    ''' fir is converted implicitly when assigned to the FormDessin field, so an object of another
    ''' type fails here rather than later.
    ''' </summary>
    Public Sub New(ByVal fir As Object)
        MyBase.New()
        des = fir
        ' Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Order matters: controls are restored while charge is still 0, so their change events return
    ''' early instead of saving half-restored values.
    ''' </summary>
    Private Sub imprimeform_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_e_p_restaure()
        des.zoomEtendu()
        ' An origin of (0, 0) in indexes 5 and 6 is taken as "no page position yet" and replaced
        ' by one derived from the drawing limits.
        If des.fichierimprime(5) = 0 And des.fichierimprime(6) = 0 Then
            recentrePage()
        End If
        charge = 1
        ' charge is already 1, so this assignment fires Textcart1_TextChanged, which saves every
        ' control into des and stores today's date in place of the saved one.
        Textcart1.Text = Date.Today
        ' carréimp stays 1 while the dialog is open; close, cancel and print all set it back to 0.
        des.carréimp = 1
        des.dessine_zoom_imprime()
        des.Dessin_image.Refresh()
        EchelleToBar()

    End Sub
    ''' <summary>
    ''' Copies orientation (index 4: 0 or 1), scale numerator and denominator (2, 3), paper format
    ''' (index 1: 0 to 3) and the nine title-block texts into des, then redraws. If no format button
    ''' is checked, index 1 keeps its old value.
    ''' </summary>
    Sub Donnees_Imprime_Registed()
        ' Skips saving while loading and while the scale conversions set E1 and E2, so no mixed
        ' state is stored.
        If charge = 0 Then Exit Sub
        ' Switching radio buttons raises CheckedChanged on both buttons, so this method runs twice
        ' per switch with the same result.
        If portrait1.Checked Then des.fichierimprime(4) = 0
        If portrait2.Checked Then des.fichierimprime(4) = 1

        des.fichierimprime(2) = E1.Value
        des.fichierimprime(3) = E2.Value

        If format1.Checked Then des.fichierimprime(1) = 0
        If format2.Checked Then des.fichierimprime(1) = 1
        If format3.Checked Then des.fichierimprime(1) = 2
        If format4.Checked Then des.fichierimprime(1) = 3

        des.fichiercartouche(0) = Textcart0.Text
        des.fichiercartouche(1) = Textcart1.Text
        des.fichiercartouche(2) = Textcart2.Text
        des.fichiercartouche(3) = Textcart3.Text
        des.fichiercartouche(4) = Textcart4.Text
        des.fichiercartouche(5) = Textcart5.Text
        des.fichiercartouche(6) = Textcart6.Text
        des.fichiercartouche(7) = Textcart7.Text
        des.fichiercartouche(8) = Textcart8.Text

        des.dessine_zoom_imprime()
        des.Dessin_image.Refresh()

    End Sub
    ''' <summary>
    ''' Places the origin 10 units past the drawing limits; for example, Limite_X_Min = -50 and
    ''' Limite_Y_Max = 200 give (-40, 210).
    ''' </summary>
    Sub recentrePage()
        des.fichierimprime(5) = des.Limite_X_Min + 10
        des.fichierimprime(6) = des.Limite_Y_Max + 10
    End Sub
    ''' <summary>
    ''' Inverse of Donnees_Imprime_Registed: fills the controls from des, and it must run before
    ''' charge becomes 1.
    ''' </summary>
    Private Sub m_e_p_restaure()

        If des.fichierimprime(4) = 0 Then
            portrait1.Checked = True
            portrait2.Checked = False
        Else
            portrait1.Checked = False
            portrait2.Checked = True
        End If

        ' A stored format outside 0 to 3 leaves the format buttons as the designer set them.
        If des.fichierimprime(1) = 0 Then format1.Checked = True
        If des.fichierimprime(1) = 1 Then format2.Checked = True
        If des.fichierimprime(1) = 2 Then format3.Checked = True
        If des.fichierimprime(1) = 3 Then format4.Checked = True

        Textcart0.Text = des.fichiercartouche(0)
        Textcart1.Text = des.fichiercartouche(1)
        Textcart2.Text = des.fichiercartouche(2)
        Textcart3.Text = des.fichiercartouche(3)
        Textcart4.Text = des.fichiercartouche(4)
        Textcart5.Text = des.fichiercartouche(5)
        Textcart6.Text = des.fichiercartouche(6)
        Textcart7.Text = des.fichiercartouche(7)
        Textcart8.Text = des.fichiercartouche(8)
        ' The scale is restored only when both parts are nonzero; otherwise E1 and E2 keep their
        ' designer values.
        If des.fichierimprime(3) <> 0 And des.fichierimprime(2) <> 0 Then
            E1.Value = des.fichierimprime(2)
            E2.Value = des.fichierimprime(3)
        End If

    End Sub

    Private Sub format1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles format1.CheckedChanged
        Donnees_Imprime_Registed()
    End Sub

    Private Sub format2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles format2.CheckedChanged
        Donnees_Imprime_Registed()
    End Sub

    Private Sub format3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles format3.CheckedChanged
        Donnees_Imprime_Registed()
    End Sub

    Private Sub format4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles format4.CheckedChanged
        Donnees_Imprime_Registed()
    End Sub

    Private Sub portrait1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles portrait1.CheckedChanged
        Donnees_Imprime_Registed()
    End Sub

    Private Sub portrait2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles portrait2.CheckedChanged
        Donnees_Imprime_Registed()
    End Sub

    Private Sub Textcart0_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Textcart0.TextChanged
        Donnees_Imprime_Registed()
    End Sub

    Private Sub Textcart1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Textcart1.TextChanged
        Donnees_Imprime_Registed()
    End Sub

    Private Sub Textcart2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Textcart2.TextChanged
        Donnees_Imprime_Registed()
    End Sub

    Private Sub Textcart3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Textcart3.TextChanged
        Donnees_Imprime_Registed()
    End Sub

    Private Sub Textcart4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Textcart4.TextChanged
        Donnees_Imprime_Registed()
    End Sub

    Private Sub Textcart5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Textcart5.TextChanged
        Donnees_Imprime_Registed()
    End Sub

    Private Sub Textcart6_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Textcart6.TextChanged
        Donnees_Imprime_Registed()
    End Sub

    ''' <summary>
    ''' These two controls save only when their selected index changes; their Text is still read by
    ''' every save.
    ''' </summary>
    Private Sub Textcart7_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Textcart7.SelectedIndexChanged
        Donnees_Imprime_Registed()
    End Sub

    Private Sub Textcart8_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Textcart8.SelectedIndexChanged
        Donnees_Imprime_Registed()
    End Sub

    ''' <summary>
    ''' Any exception from saving, closing or printing is shown in a message box. Close also raises
    ''' Closed, which resets carréimp and outil.
    ''' </summary>
    Private Sub impok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles impok.Click
        Try
            Donnees_Imprime_Registed()
            Me.Close()
            des.carréimp = 0
            des.imprimedoc()
            des.Dessin_image.Refresh()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try

    End Sub

    ''' <summary>
    ''' Right subtracts the step from the X origin and left adds it; up and down do the same for Y.
    ''' With origin 100 and step 20, this gives 80. The title-block layer was placed at the old
    ''' origin, so it is removed.
    ''' </summary>
    Private Sub droite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles droite.Click
        des.fichierimprime(5) = des.fichierimprime(5) - RapidDeplace.Value
        suppCartouche()
        Donnees_Imprime_Registed()
    End Sub

    Private Sub haut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles haut.Click
        des.fichierimprime(6) = des.fichierimprime(6) - RapidDeplace.Value
        suppCartouche()
        Donnees_Imprime_Registed()
    End Sub

    Private Sub bas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bas.Click
        des.fichierimprime(6) = des.fichierimprime(6) + RapidDeplace.Value
        suppCartouche()
        Donnees_Imprime_Registed()
    End Sub

    Private Sub gauche_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gauche.Click
        des.fichierimprime(5) = des.fichierimprime(5) + RapidDeplace.Value
        suppCartouche()
        Donnees_Imprime_Registed()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        des.PrintDialog1.ShowDialog()
    End Sub

    ''' <summary>
    ''' Runs for every way the dialog closes and resets the shared outil variable to 0.
    ''' </summary>
    Private Sub imprimeform_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Closed
        des.carréimp = 0
        outil = 0
    End Sub

    ''' <summary>
    ''' Values already saved by control events stay in des; cancel does not restore the earlier
    ''' settings.
    ''' </summary>
    Private Sub impcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles impcancel.Click
        Me.Close()
        des.carréimp = 0
        des.Dessin_image.Refresh()
    End Sub

    Private Sub ZoomBar_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZoomBar.Scroll
        If charge = 1 Then ConvertToEchelle(ZoomBar.Value)
    End Sub

    ''' <summary>
    ''' Maps slider positions 0 to 13 to fractions rising from 1/5 to 2/1; for example, 9 gives 4/3.
    ''' A position outside the range gives 1/1. The flag is lowered so setting E1 and then E2 does
    ''' not apply a scale with only one part updated, and the scale is applied once afterwards.
    ''' </summary>
    Private Sub ConvertToEchelle(ByVal v As Integer)
        charge = 0
        Dim n As Integer = 1
        Dim d As Integer = 1
        Select Case v
            Case 0
                n = 1 : d = 5
            Case 1
                n = 1 : d = 4
            Case 2
                n = 1 : d = 3
            Case 3
                n = 1 : d = 2
            Case 4
                n = 2 : d = 3
            Case 5
                n = 3 : d = 4
            Case 6
                n = 1 : d = 1
            Case 7
                n = 6 : d = 5
            Case 8
                n = 5 : d = 4
            Case 9
                n = 4 : d = 3
            Case 10
                n = 3 : d = 2
            Case 11
                n = 5 : d = 3
            Case 12
                n = 7 : d = 4
            Case 13
                n = 2 : d = 1
        End Select
        E1.Value = n
        E2.Value = d
        charge = 1
        appliqueEchelle()
    End Sub

    ''' <summary>
    ''' Builds the key "n_d" from the fields; 3 and 4 give "3_4", which is position 5. Ratios not
    ''' listed, such as 2/4, leave the slider where it is.
    ''' </summary>
    Private Sub EchelleToBar()
        charge = 0
        Dim n As Integer = E1.Value
        Dim d As Integer = E2.Value
        Dim form As String = n & "_" & d

        Select Case form
            Case "1_5"
                ZoomBar.Value = 0
            Case "1_4"
                ZoomBar.Value = 1
            Case "1_3"
                ZoomBar.Value = 2
            Case "1_2"
                ZoomBar.Value = 3
            Case "2_3"
                ZoomBar.Value = 4
            Case "3_4"
                ZoomBar.Value = 5
            Case "1_1", "2_2", "3_3", "4_4"
                ZoomBar.Value = 6
            Case "6_5"
                ZoomBar.Value = 7
            Case "5_4"
                ZoomBar.Value = 8
            Case "4_3"
                ZoomBar.Value = 9
            Case "3_2"
                ZoomBar.Value = 10
            Case "5_3"
                ZoomBar.Value = 11
            Case "7_4"
                ZoomBar.Value = 12
            Case "2_1"
                ZoomBar.Value = 13
        End Select
        charge = 1
    End Sub
    ''' <summary>
    ''' 0 while code sets controls, 1 when user changes should be saved; as an Int16 field it starts
    ''' at 0 until the load handler sets it.
    ''' </summary>
    Dim charge As Int16

    Private Sub E1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles E1.ValueChanged
        If charge = 1 Then appliqueEchelle()
    End Sub

    Private Sub E2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles E2.ValueChanged
        If charge = 1 Then appliqueEchelle()
    End Sub
    ''' <summary>
    ''' Writes the scale as "n/d" into Textcart6 (3 and 2 give "3/2"). That assignment fires
    ''' Textcart6_TextChanged, which saves when charge is 1, and the explicit call saves again.
    ''' </summary>
    Private Sub appliqueEchelle()
        Dim in1 As String = E1.Value
        Dim in2 As String = E2.Value
        Textcart6.Text = in1 & "/" & in2
        Donnees_Imprime_Registed()
    End Sub

    Private Sub Supp_m_e_p_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Supp_m_e_p.Click
        suppCartouche()
    End Sub
    ''' <summary>
    ''' A lookup result of -1 means the layer is absent, so nothing is deleted, but the view is
    ''' still refreshed.
    ''' </summary>
    Private Sub suppCartouche()
        Dim id As Integer = ModuleCalques.ReturnIDCalqueByNom("_cartouche", des)
        If id <> (-1) Then des.Supprimercalque(id)
        des.Dessin_image.Refresh()
    End Sub
    ''' <summary>
    ''' Saves first so the template receives current texts. n / d is floating-point division in
    ''' Visual Basic, so 3 and 2 give a zoom of 1.5. The template depends only on orientation, not
    ''' on the format buttons. It is added as a layer, its ID is looked up, the layer is deleted,
    ''' and the file is loaded with that ID at the stored origin.
    ''' </summary>
    Private Sub charge_m_e_p_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles charge_m_e_p.Click
        Donnees_Imprime_Registed()
        Dim n As Integer = E1.Value
        Dim d As Integer = E2.Value
        Dim zoom As Single = n / d

        ModuleCalques.Add_Calque("_cartouche", des)
        ModuleCalques.Calque_Chargement(des)
        Dim url As String = InitialisePathUserMod.UserFolder & "\print_data\A4_PORT.adf"
        If portrait2.Checked Then url = InitialisePathUserMod.UserFolder & "\print_data\A4_PAYS.adf"
        Dim id As Integer = ModuleCalques.ReturnIDCalqueByNom("_cartouche", des)
        des.Supprimercalque(id)
        Ouvrir_2010.OuvrirPartialFichierXml(url, zoom, New Point(des.fichierimprime(5), des.fichierimprime(6)), id, des)
        ReplaceValeursOnCartouche()
        des.Dessin_image.Refresh()

    End Sub

    ''' <summary>
    ''' Each named text field receives the title-block string with the matching index, Textcart0 to
    ''' Textcart8; Echelle_ gets index 6, which appliqueEchelle keeps as "n/d".
    ''' </summary>
    Private Sub ReplaceValeursOnCartouche()
        des.Textes.PlaceValeurByName("Dessinateur_", des.fichiercartouche(0))
        des.Textes.PlaceValeurByName("Date_", des.fichiercartouche(1))
        des.Textes.PlaceValeurByName("Piece_", des.fichiercartouche(2))
        des.Textes.PlaceValeurByName("N_plan_", des.fichiercartouche(3))
        des.Textes.PlaceValeurByName("Repere_", des.fichiercartouche(4))
        des.Textes.PlaceValeurByName("Nombre_", des.fichiercartouche(5))
        des.Textes.PlaceValeurByName("Echelle_", des.fichiercartouche(6))
        des.Textes.PlaceValeurByName("Tolerance_", des.fichiercartouche(7))
        des.Textes.PlaceValeurByName("Matiere_", des.fichiercartouche(8))
    End Sub
End Class
