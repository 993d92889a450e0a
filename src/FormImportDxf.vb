Public Class FormImportDxf
    Private chemindxf As String = ""
    Private s As ConvertDxfToLanroVelFao

    Friend f_dessin As FormDessin

    Private Sub BtnOpenDxf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOpenDxf.Click
        If OpenFileDxf.ShowDialog() = System.Windows.Forms.DialogResult.OK AndAlso OpenFileDxf.FileName <> "" Then
            Me.Cursor = Cursors.WaitCursor
            Me.Refresh()
            chemindxf = OpenFileDxf.FileName
            Label1.Text = chemindxf
            ' Fixed progress steps are used here; ListeDesBlocks then resets Maximum to the object
            ' count.
            ProgressBar1.Maximum = 100
            ProgressBar1.Value = 25
            ProgressBar1.Refresh()
            ' The file must be loaded before its layers can be listed.
            s.chargeFichier(chemindxf)
            ProgressBar1.Value = 30
            ProgressBar1.Refresh()
            s.trouveCalques(ListeCalques)
            ProgressBar1.Value = 35
            ProgressBar1.Refresh()
            ListeDesBlocks()
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub FormImportDxf_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        s = New ConvertDxfToLanroVelFao     'objet de convrsion DXF_LanroVelFao
    End Sub

    Private Sub ListeDesBlocks()
        ' Blocks are loaded only once; if the list already has items, a later file leaves it
        ' unchanged.
        If ListeBlocks.Items.Count > 0 Then Exit Sub
        Dim i As Integer
        s.chargeElementsForBlock()      'chargement des blocks du fichier

        'ajout sans doublon dans la liste des blocks
        Dim s1 As String = ""
        Dim k As Integer = 0
        ' The loop value i stays below Count, so it stays within Maximum; an empty file gives 0
        ' and 0.
        ProgressBar1.Maximum = s.objetsDXF.Count
        For i = 0 To s.objetsDXF.Count - 1      'boucler sur les objets du fichier
            Dim o As CBlocDXF = s.objetsDXF(i)
            ' Each name is stored wrapped in semicolons so that a search for "A" cannot match
            ' inside "AB"; empty block names are never listed.
            If o.Block <> "" And (s1.IndexOf(";" & o.Block & ";") = -1) Then
                s1 = s1 & ";" & o.Block & ";"
                ListeBlocks.Items.Add(o.Block)
            End If
            k = k + 1
            ' The bar is repainted only once every 1001 objects, not once per object.
            If k > 1000 Then        'refresh de la progress barr
                ProgressBar1.Value = i
                ProgressBar1.Refresh()
                k = 0
            End If
        Next
        ProgressBar1.Value = s.objetsDXF.Count
    End Sub
    Private Sub BtnImportCalque_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnImportCalque.Click
        Me.Cursor = Cursors.WaitCursor
        ' The import needs a selected layer, a loaded file and a target drawing; otherwise the bar
        ' is just reset.
        If ListeCalques.SelectedIndex <> -1 And Me.chemindxf <> "" And Not f_dessin Is Nothing Then
            Dim i, j As Integer
            s.changeNumCalque(ListeCalques.SelectedIndex)      'numero du clque sélectionné
            s.chargeElements()          'charger les objets du calque sélectionné
            Dim k As Integer = 0
            ProgressBar1.Maximum = s.objetsDXF.Count
            ProgressBar1.Value = 0
            ProgressBar1.Refresh()

            Dim coul As Short = 1   'couleur 1 de la palette
            If (s.objetsDXF.Count < 1000) Then coul = 0    'si pas beacoup d'objets alors mettre l'objet dans le calque de travail

            For j = 0 To s.objetsDXF.Count - 1      'boucler sur les objets du calque sélectionné
                Dim o As CBlocDXF = s.objetsDXF(j)      'récupéer un objet

                ' Objects that belong to a block are skipped and do not advance the refresh
                ' counter.
                If o.Block = "" Then        'si pas dans un block
                    If o.TypeGeo = 1 Or o.TypeGeo = 2 Or o.TypeGeo = 3 Then    'dans le cas de composants autre que les textes

                        f_dessin.enregistre_type(o, coul)

                    End If

                    If o.TypeGeo = 5 Then   'cas des objets textes
                        Dim t As New CTexte
                        t.X = o.X
                        t.Y = o.Y
                        ' Size comes from the two corners; for example, X = 10 and X1 = 40 give a
                        ' width of 30, and it is negative when X1 < X.
                        t.Width = o.X1 - o.X
                        t.Height = o.Y1 - o.Y
                        t.Texte = o.TEXTE
                        ' Text heights below 1, including zero and negatives, are raised to 1; for
                        ' example, 0.5 becomes 1.
                        If o.TexteHeight < 1 Then
                            t.Sizetexte = 1
                        Else
                            t.Sizetexte = o.TexteHeight
                        End If
                        t.Rotation = 0
                        t.Calque = 0
                        f_dessin.Textes.Add(t)  'ajouter le textew dans le formulaire (tabeau de textes)
                    End If
                    k = k + 1
                    If k > 1000 Then
                        ProgressBar1.Value = j
                        ProgressBar1.Refresh()
                        k = 0
                    End If
                End If
            Next

            f_dessin.Dessin_image.Refresh()
            ' The zoom runs only after every object has been added, so it covers all of them.
            f_dessin.zoomEtendu()

            ProgressBar1.Value = ProgressBar1.Maximum
            ProgressBar1.Refresh()
        Else
            ProgressBar1.Value = 0
            ProgressBar1.Refresh()
        End If
        Me.Cursor = Cursors.Default
    End Sub

    'triue la couleur qui est défiie par un seul chiffre
    Private Function trouveCouleurCorrespondante(ByVal c As String) As System.Drawing.Color
        'couleurs LANROVEL
        'noire;rouge;orange;jaune;vert;cyan;bleu;rose;blanche;gris;brun;contour effacé;
        Select Case CType(c, Integer)
            'ByLayer (The current color of the object’s layer.)
            'ByBlock (The default color set in the current drawing.)
            Case 0 : Return System.Drawing.Color.White     'noir
            'most frequently used color index values
            Case 1 : Return System.Drawing.Color.Red       'rouge
            Case 2 : Return System.Drawing.Color.Orange    'jaune
            Case 3 : Return System.Drawing.Color.Chartreuse     'vert
            Case 4 : Return System.Drawing.Color.Cyan      'bleu clair
            Case 5 : Return System.Drawing.Color.Blue      'bleu foncé
            Case 6 : Return System.Drawing.Color.Orchid    'rose
            Case 7 : Return System.Drawing.Color.White     'blanc
            Case 8 : Return System.Drawing.Color.Gray      'gris
            Case 40 : Return System.Drawing.Color.Yellow    'beige
            Case 90 : Return System.Drawing.Color.Chartreuse    'vert clair
            Case 170 : Return System.Drawing.Color.Blue    'bleu
            Case 252 : Return System.Drawing.Color.Gray    'gris
            ' Any index not listed here comes back as brown.
            Case Else : Return System.Drawing.Color.Brown  'marron

        End Select
    End Function

End Class
