Module Outil_polyligne
    Public INDEX_POLY As Integer
    Public Tableau_POLY As Integer
    ''' <summary>
    ''' Each click advances clickoutil. The first click stores the start point, the second creates
    ''' the polyline entry, and every later click appends one point to its TableauParams string.
    ''' </summary>
    Public Sub Traite_outil_DESSIN_Polyligne(ByVal e As System.Windows.Forms.MouseEventArgs, ByVal fd As FormDessin, ByVal XT As Single, ByVal YT As Single)
        Select Case clickoutil
            Case 0
                XYCORDO(0, 1) = XT
                XYCORDO(0, 2) = YT
                clickoutil = 1
            Case 1
                XYCORDO(1, 1) = XT
                XYCORDO(1, 2) = YT
                ' XYCORDO(0) holds the first click and XYCORDO(1) the second here, so both must be
                ' set before this call. The returned slot index is kept for the later appends.
                Tableau_POLY = enregistre_type_polyligne(fd)
                clickoutil = 2
                ' The second click becomes the previous point, which the next click shifts into
                ' XYCORDO(1).
                XYCORDO(0, 1) = XT
                XYCORDO(0, 2) = YT
            Case 2
                XYCORDO(1, 1) = XYCORDO(0, 1)
                XYCORDO(1, 2) = XYCORDO(0, 2)
                XYCORDO(0, 1) = XT
                XYCORDO(0, 2) = YT
                Try
                    ' Points are stored as X#Y! using culture formatting, so the decimal separator
                    ' may be a comma.
                    fd.TableauParams(Tableau_POLY) = fd.TableauParams(Tableau_POLY) & XT.ToString & "#" & YT.ToString & "!"
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
                Exit Sub
        End Select

        Exit Sub
    End Sub
    Public Function enregistre_type_polyligne(ByVal fd As FormDessin) As Integer
        ' TABLEAU
        ' 1 TYPE OBJET :
        '	0 RIEN
        '	1 Action = TRACÉ Droite
        '	2 Action = TRACÉ cercle
        '	3 Action = TRACÉ Rectangle
        '	4 Action = TRACÉ Arc
        '	5 Action = TRACÉ Polyligne
        ' 2 CALQUE
        ' 3	XORIGINE
        ' 4	YORIGINE
        '	dans le cas de Droite, Rectangle, Ellipse et Arc
        '	(Xorigine,Yorigine) est le point de clic 1
        ' 5	XFIN
        ' 6	YFIN
        '	dans le cas des Droite, Rectangle, Ellipse
        '	(Xfin,Yfin) est le point de clic 2
        '	Dans le cas de Ellipse
        '	X rayon et Y rayon doivent être calculés
        ' 7 XTEXTE
        ' 8 YTEXTE
        ' 9	relation
        ' 10	TRAIT
        ' 9 SUPPRESSION
        '	-1 = supprimé : On ne sait pas encore, ça dépend de la boite de dialogue
        ' 255 = rien
        Dim I As Short, O As Short = -1
        ' Type 0 ends the table and 255 marks a freed slot. The last freed slot found is reused;
        ' otherwise the entry goes in the terminating slot.
        While fd.tableaudessin(1, I) <> 0
            If fd.tableaudessin(1, I) = 255 Then O = I
            I = I + 1
        End While
        If Not O = -1 Then I = O
        fd.tableaudessin(1, I) = 5
        fd.tableaudessin(2, I) = fd.indexcalque(FormP.Combocalque.SelectedIndex)
        fd.tableaudessin(3, I) = XYCORDO(0, 1)
        fd.tableaudessin(4, I) = XYCORDO(0, 2)
        fd.tableaudessin(5, I) = XYCORDO(1, 1)
        fd.tableaudessin(6, I) = XYCORDO(1, 2)
        ' The text position is the midpoint of the first two points, rounded to 3 decimals: (0,0)
        ' and (10,5) give (5, 2.5).
        XYCORDO(2, 1) = (XYCORDO(0, 1) + XYCORDO(1, 1)) / 2
        XYCORDO(2, 2) = (XYCORDO(0, 2) + XYCORDO(1, 2)) / 2
        fd.tableaudessin(7, I) = Math.Round(XYCORDO(2, 1), 3)
        fd.tableaudessin(8, I) = Math.Round(XYCORDO(2, 2), 3)
        fd.tableaudessin(10, I) = FormP.Combotrait.SelectedIndex
        ' Seeds the point list with both clicks, for example 0#0!10#5!.
        fd.TableauParams(I) = XYCORDO(0, 1).ToString & "#" & XYCORDO(0, 2).ToString & "!"
        fd.TableauParams(I) = fd.TableauParams(I) & XYCORDO(1, 1).ToString & "#" & XYCORDO(1, 2).ToString & "!"
        fd.Dessin_image.Refresh()
        Return I
    End Function
    Public Function enregistre_type_polyligne(ByVal fd As FormDessin, ByVal StringPts As String) As Integer
        ' TABLEAU
        ' 1 TYPE OBJET :
        '	0 RIEN
        '	1 Action = TRACÉ Droite
        '	2 Action = TRACÉ cercle
        '	3 Action = TRACÉ Rectangle
        '	4 Action = TRACÉ Arc
        '	5 Action = TRACÉ Polyligne
        ' 2 CALQUE
        ' 3	XORIGINE
        ' 4	YORIGINE
        '	dans le cas de Droite, Rectangle, Ellipse et Arc
        '	(Xorigine,Yorigine) est le point de clic 1
        ' 5	XFIN
        ' 6	YFIN
        '	dans le cas des Droite, Rectangle, Ellipse
        '	(Xfin,Yfin) est le point de clic 2
        '	Dans le cas de Ellipse
        '	X rayon et Y rayon doivent être calculés
        ' 7 XTEXTE
        ' 8 YTEXTE
        ' 9	relation
        ' 10	TRAIT
        ' 9 SUPPRESSION
        '	-1 = supprimé : On ne sait pas encore, ça dépend de la boite de dialogue
        ' 255 = rien
        Dim I As Short, O As Short = -1
        While fd.tableaudessin(1, I) <> 0
            If fd.tableaudessin(1, I) = 255 Then O = I
            I = I + 1
        End While
        If Not O = -1 Then I = O
        fd.tableaudessin(1, I) = 5
        fd.tableaudessin(2, I) = fd.indexcalque(FormP.Combocalque.SelectedIndex)
        fd.tableaudessin(3, I) = XYCORDO(0, 1)
        fd.tableaudessin(4, I) = XYCORDO(0, 2)
        fd.tableaudessin(5, I) = XYCORDO(1, 1)
        fd.tableaudessin(6, I) = XYCORDO(1, 2)
        XYCORDO(2, 1) = (XYCORDO(0, 1) + XYCORDO(1, 1)) / 2
        XYCORDO(2, 2) = (XYCORDO(0, 2) + XYCORDO(1, 2)) / 2
        fd.tableaudessin(7, I) = Math.Round(XYCORDO(2, 1), 3)
        fd.tableaudessin(8, I) = Math.Round(XYCORDO(2, 2), 3)
        fd.tableaudessin(10, I) = FormP.Combotrait.SelectedIndex
        ' Stores the caller's point string unchanged and, unlike the overload above, does not
        ' refresh the drawing.
        fd.TableauParams(I) = StringPts
        Return I
    End Function
End Module
