''' <summary>
''' Multiplies the geometry of drawing records by ech. It walks the columns of fd.tableaudessin and
''' scales only records whose row 9 equals 1: rows 3 to 8 for types 1 and 2, rows 3 to 5 for type 3,
''' and each point of a type 5 polyline held in fd.TableauParams. Then it redraws the image.
''' </summary>
Module Echelle
    Public Sub Echelle_pro(ByVal ech As Single, ByVal fd As FormDessin)
        Dim I As Short, star$, MonParam$, NP$
        Dim X As Integer, Z As Single = fd.zoom, FP_F1 As PictureBox = fd.origine

        While fd.tableaudessin(1, I) <> 0
            If fd.tableaudessin(9, I) = 1 Then


                Select Case fd.tableaudessin(1, I) ' REGARDE QUELLE SORTE D'OBJET : traiter RIEN, TRAIT, LIGNE, RECTANGLE, CERCLE, TEXTE, ARC, POLYLIGNE
                    Case 1, 2
                        fd.tableaudessin(3, I) = fd.tableaudessin(3, I) * ech
                        fd.tableaudessin(4, I) = fd.tableaudessin(4, I) * ech
                        fd.tableaudessin(5, I) = fd.tableaudessin(5, I) * ech
                        fd.tableaudessin(6, I) = fd.tableaudessin(6, I) * ech
                        fd.tableaudessin(7, I) = fd.tableaudessin(7, I) * ech
                        fd.tableaudessin(8, I) = fd.tableaudessin(8, I) * ech

                    ' Type 3 scales rows 3 to 5 only.
                    Case 3
                        fd.tableaudessin(3, I) = fd.tableaudessin(3, I) * ech
                        fd.tableaudessin(4, I) = fd.tableaudessin(4, I) * ech
                        fd.tableaudessin(5, I) = fd.tableaudessin(5, I) * ech
                    Case 5 'POLYLIGNE
                        Dim Pts() As String
                        Dim PtsX As String
                        Dim PtsY As String
                        Dim PXY As PointF
                        Dim Poly As String = ""
                        MonParam = fd.TableauParams(I)
                        ' Points are stored as "x#y!", so the trailing "!" leaves an empty last
                        ' element, which is skipped.
                        Pts = Split(MonParam, "!")
                        For Each star In Pts
                            If star <> "" Then
                                ' With "2,5#4" and ech 2, X is 2,5 read as 2.5 after the comma
                                ' swap, giving 5, and Y becomes 8.
                                PtsX = Mid$(star, 1, star.IndexOf("#")).Replace("#", "")
                                PXY.X = Val(Replace(PtsX, ",", ".")) * ech
                                PtsY = Mid$(star, star.IndexOf("#") + 1).Replace("#", "")
                                PXY.Y = Val(Replace(PtsY, ",", ".")) * ech
                                Poly = Poly & PXY.X & "#" & PXY.Y & "!"
                            End If
                        Next
                        ' The rebuilt string replaces the stored points.
                        fd.TableauParams(I) = Poly
                End Select
            End If
            I = I + 1
        End While
        fd.Dessin_image.Refresh()
    End Sub
End Module
