''' <summary>
''' Holds a profile as a list of drawing elements stored column by column in a fixed Single array,
''' where row 1 of each column is the element type and the first column whose type is 0 ends the
''' list. AddElement appends elements into the slot given by RetourneIdLibre. DessineProfil draws
''' them scaled by zoom and offset by origine, and the extent functions measure only type 1
''' elements. ProfilToString and StringToProfil carry rows 0 to 10 to and from text, while
''' DeselectionneProfilactif and GetElementByIdOrdre work on the selection flag in row 10 and the
''' order number in row 9.
''' </summary>
Public Class CProfil

    ''' <summary>
    ''' Columns are elements and rows are their fields; every scan in the class walks columns from 0
    ''' and stops at the first column whose type row is 0, so a type 0 column hides every element
    ''' after it.
    ''' </summary>
    Public tableaudessin(15, 10000) As Single 'tableaudessin(15,x)'
    ' 0=id'
    ' 1=Type'
    ' 2=Couleur'
    ' 3=X1
    ' 4=Y1
    ' 5=X2
    ' 6=Y2
    ' 7=X3
    ' 8=Y3
    ' 9=IdOrdre=4
    ' 10=Select=0 / 10 si les commandes
    ' 11=Angle X1 de départ
    ' 12=Angle X2 de départ
    ' 13=Angle X1 final
    ' 14=Angle X2 final
    ' 15=temp


    Public Pointdessin(10000) As PointF
    Public IdOrdre As Integer

    ''' <summary>
    ''' Stored coordinates are multiplied by this only when drawing; the values kept in the array
    ''' stay unscaled.
    ''' </summary>
    Public zoom As Single = 2
    ''' <summary>
    ''' Passed to dessine as the drawing offset for every element.
    ''' </summary>
    Public origine As System.Drawing.Point

    ''' <summary>
    ''' Writes only rows 0 to 10 into the slot from RetourneIdLibre, so rows 11 to 15 keep whatever
    ''' that column held before; passing A1 = 0 writes a type 0 column, which ends the list at that
    ''' slot.
    ''' </summary>
    Public Sub AddElement(ByVal A0 As Single, ByVal A1 As Single, ByVal A2 As Single, ByVal A3 As Single, ByVal A4 As Single, ByVal A5 As Single, ByVal A6 As Single, ByVal A7 As Single, ByVal A8 As Single, ByVal A9 As Single, ByVal A10 As Single)
        Dim i As Integer
        i = RetourneIdLibre()
        tableaudessin(0, i) = (A0)   ' Single
        tableaudessin(1, i) = A1 ' Single
        tableaudessin(2, i) = A2 ' Single
        tableaudessin(3, i) = A3 ' Single
        tableaudessin(4, i) = A4 ' Single
        tableaudessin(5, i) = A5 ' Single
        tableaudessin(6, i) = A6 ' Single
        tableaudessin(7, i) = A7 ' Single
        tableaudessin(8, i) = A8 ' Single
        tableaudessin(9, i) = A9 ' Single
        tableaudessin(10, i) = A10 ' Single
    End Sub

    ''' <summary>
    ''' Returns the column of the last type 255 element if the list holds one, so AddElement
    ''' overwrites it; otherwise returns the first type 0 column, just past the end. Example: types
    ''' 1, 255, 1, 255, 0 give 3; types 1, 1, 0 give 2.
    ''' </summary>
    Public Function RetourneIdLibre() As Integer
        Dim i As Short
        Dim lastidsuperprimitif As Short = -1
        While tableaudessin(1, i) <> 0
            If tableaudessin(1, i) = 255 Then lastidsuperprimitif = i
            i = i + 1
        End While
        If lastidsuperprimitif <> -1 Then i = lastidsuperprimitif
        Return i
    End Function


    Public Sub DessineProfil(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim i, NvidCouleurPourSelection As Short
        ' An exception raised for any element ends the loop, so the elements after it are not
        ' drawn in this paint pass.
        Try
            While tableaudessin(1, i) <> 0
                ' A value of 10 in row 10 picks colour id 18 and anything else gives 17, so the
                ' colour passed depends on the selection state alone.
                If tableaudessin(10, i) = 10 Then
                    NvidCouleurPourSelection = 18
                Else
                    NvidCouleurPourSelection = 17
                End If
                Select Case tableaudessin(1, i)
                    Case 1
                        dessine(e, tableaudessin(3, i) * zoom, tableaudessin(4, i) * zoom, tableaudessin(5, i) * zoom, tableaudessin(6, i) * zoom, tableaudessin(7, i) * zoom, tableaudessin(8, i) * zoom, 1, NvidCouleurPourSelection, origine.X, origine.Y, "", 0)
                    Case 2
                        dessine(e, tableaudessin(3, i) * zoom, tableaudessin(4, i) * zoom, tableaudessin(5, i) * zoom, tableaudessin(6, i) * zoom, tableaudessin(7, i) * zoom, tableaudessin(8, i) * zoom, 2, NvidCouleurPourSelection, origine.X, origine.Y, "", 0)
                    Case 3
                        ' Type 3 scales only rows 3 to 5; rows 6 to 8 are passed as stored, unlike
                        ' types 1 and 2 where all six values are scaled. Any other type is
                        ' skipped.
                        dessine(e, tableaudessin(3, i) * zoom, tableaudessin(4, i) * zoom, tableaudessin(5, i) * zoom, tableaudessin(6, i), tableaudessin(7, i), tableaudessin(8, i), 3, NvidCouleurPourSelection, origine.X, origine.Y, "", 0)
                End Select
                i = i + 1
            End While
        Catch ex As Exception

        End Try
    End Sub

    Public Function MesureProfilX() As Single
        Dim i As Short
        Dim MesureX, maxx, minx As Single

        ' Starting at -10 and 10 makes the width at least 20, even with no type 1 elements.
        ' Example: type 1 lines with X values 0, 50 and 30 give minx -10 and maxx 50, so the width
        ' is 60.
        minx = -10
        maxx = 10
        While tableaudessin(1, i) <> 0
            If tableaudessin(1, i) = 1 Then
                If tableaudessin(3, i) > maxx Then maxx = tableaudessin(3, i)
                If tableaudessin(5, i) > maxx Then maxx = tableaudessin(5, i)

                If tableaudessin(3, i) < minx Then minx = tableaudessin(3, i)
                If tableaudessin(5, i) < minx Then minx = tableaudessin(5, i)

            End If
            i = i + 1
        End While
        MesureX = minx * -1 + maxx
        Return MesureX
    End Function
    Public Function MesureProfilY() As Single
        Dim i As Short
        Dim MesureY, maxy, miny As Single

        ' Works the same way as MesureProfilX, but on rows 4 and 6; with no type 1 elements the
        ' height is 20.
        miny = -10
        maxy = 10
        While tableaudessin(1, i) <> 0
            If tableaudessin(1, i) = 1 Then
                If tableaudessin(4, i) > maxy Then maxy = tableaudessin(4, i)
                If tableaudessin(6, i) > maxy Then maxy = tableaudessin(6, i)

                If tableaudessin(4, i) < miny Then miny = tableaudessin(4, i)
                If tableaudessin(6, i) < miny Then miny = tableaudessin(6, i)

            End If
            i = i + 1
        End While
        MesureY = miny * -1 + maxy
        Return MesureY
    End Function
    Public Function MesureOrigineX() As Single
        Dim i As Short
        Dim minx, maxx, mes As Single

        minx = -10
        maxx = 10
        While tableaudessin(1, i) <> 0
            If tableaudessin(1, i) = 1 Then
                If tableaudessin(3, i) > maxx Then maxx = tableaudessin(3, i)
                If tableaudessin(5, i) > maxx Then maxx = tableaudessin(5, i)

                If tableaudessin(3, i) < minx Then minx = tableaudessin(3, i)
                If tableaudessin(5, i) < minx Then minx = tableaudessin(5, i)

            End If
            i = i + 1
        End While
        ' minx never rises above -10, so this always negates it and the result is at least 10; for
        ' example, an element at X = -30 gives 30.
        If minx < 0 Then minx = minx * -1
        mes = minx
        Return mes
    End Function

    Public Function Max_Y() As Single
        Dim i As Short
        Dim maxY, MiY, mes As Single


        ' Starting at 0 means the result is never negative; miY is tracked, but only maxY is
        ' returned.
        maxY = 0
        miY = 0
        While tableaudessin(1, i) <> 0
            If tableaudessin(1, i) = 1 Then
                If tableaudessin(4, i) > maxY Then maxY = tableaudessin(4, i)
                If tableaudessin(6, i) > maxY Then maxY = tableaudessin(6, i)

                If tableaudessin(4, i) < miY Then miY = tableaudessin(4, i)
                If tableaudessin(6, i) < miY Then miY = tableaudessin(6, i)

            End If
            i = i + 1
        End While

        mes = maxY
        Return mes
    End Function
    Public Function Max_X() As Single
        Dim i As Short
        Dim minx, maxx, mes As Single

        ' The result is the largest type 1 X value, or 0 if all of them are lower.
        minx = 0
        maxx = 0
        While tableaudessin(1, i) <> 0
            If tableaudessin(1, i) = 1 Then
                If tableaudessin(3, i) > maxx Then maxx = tableaudessin(3, i)
                If tableaudessin(5, i) > maxx Then maxx = tableaudessin(5, i)

                If tableaudessin(3, i) < minx Then minx = tableaudessin(3, i)
                If tableaudessin(5, i) < minx Then minx = tableaudessin(5, i)

            End If
            i = i + 1
        End While
        mes = maxx
        Return mes
    End Function

    Public Function Min_X() As Single
        Dim i As Short
        Dim minx, maxx, mes As Single


        ' The result is the smallest type 1 X value, or 0 if all of them are higher.
        minx = 0
        maxx = 0
        While tableaudessin(1, i) <> 0
            If tableaudessin(1, i) = 1 Then
                If tableaudessin(3, i) > maxx Then maxx = tableaudessin(3, i)
                If tableaudessin(5, i) > maxx Then maxx = tableaudessin(5, i)

                If tableaudessin(3, i) < minx Then minx = tableaudessin(3, i)
                If tableaudessin(5, i) < minx Then minx = tableaudessin(5, i)

            End If
            i = i + 1
        End While
        mes = minx
        Return mes
    End Function


    Public Function ProfilToString() As String
        Dim i As Short
        Dim concat As String = ""
        While tableaudessin(1, i) <> 0
            ' Only types 1 and 3 are written, so type 2 and 255 elements do not come back through
            ' StringToProfil. Each record is rows 0 to 10 joined by ';' and ended by '|', and the
            ' & operator formats the numbers with the current culture.
            If tableaudessin(1, i) = 1 Or tableaudessin(1, i) = 3 Then
                concat = concat & tableaudessin(0, i) & ";" & tableaudessin(1, i) & ";" & tableaudessin(2, i) & ";" & tableaudessin(3, i) & ";" & tableaudessin(4, i) & ";" & tableaudessin(5, i) & ";" & tableaudessin(6, i) & ";" & tableaudessin(7, i) & ";" & tableaudessin(8, i) & ";" & tableaudessin(9, i) & ";" & tableaudessin(10, i)
                concat = concat & "|"
            End If
            i = i + 1
        End While
        Return concat
    End Function

    Public Sub StringToProfil(ByVal concat As String)
        Dim tab() As String
        Dim i As Integer
        ' Appends to the existing elements without clearing them. Each non-blank record needs at
        ' least 11 fields, or indexing tab2 up to 10 throws; records whose first field is empty
        ' are skipped, and each field passes through trouveval before it is stored.
        tab = concat.Split("|")
        For i = 0 To tab.Length - 1
            If Trim(tab(i)) <> "" Then
                Dim j As Integer = 0
                Dim tab2() As String
                tab2 = tab(i).Split(";")
                If tab2(0) <> "" Then

                    AddElement(trouveval(tab2(0)), trouveval(tab2(1)), trouveval(tab2(2)), trouveval(tab2(3)), trouveval(tab2(4)), trouveval(tab2(5)), trouveval(tab2(6)), trouveval(tab2(7)), trouveval(tab2(8)), trouveval(tab2(9)), trouveval(tab2(10)))
                End If

            End If
        Next
    End Sub
    Public Sub DeselectionneProfilactif()
        Dim i As Short
        While tableaudessin(1, i) <> 0
            ' Clears the selection flag and sets the order number to -1, which GetElementByIdOrdre
            ' never matches.
            tableaudessin(10, i) = 0
            tableaudessin(9, i) = -1
            ' Reset inside the loop, so with an empty list IdOrdre keeps its previous value.
            IdOrdre = 0
            i = i + 1
        End While
    End Sub

    ''' <summary>
    ''' The parameter hides the IdOrdre field. Returns the first column whose row 9 equals it, or -1
    ''' when no column matches or when -1 itself is asked for.
    ''' </summary>
    Public Function GetElementByIdOrdre(ByVal IdOrdre As Integer) As Integer
        Dim i As Short
        While tableaudessin(1, i) <> 0
            If tableaudessin(9, i) = IdOrdre And tableaudessin(9, i) <> -1 Then
                Return i
            End If
            i = i + 1
        End While
        Return -1
    End Function

End Class
