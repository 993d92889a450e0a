' Shifts every element of a FormDessin drawing by the same offset (decx, decy), then calls
' fd.end_outil(). It moves the entity table tableaudessin, then the dimension table
' fichiercotation along with its text positions in textcotation, then the Textes and Illustrations
' collections. Both tables are walked by row index from 0 until a row whose type code in row 1 is
' 0. All table passes share the counter ir, so it is reset to 0 between them. Which coordinate
' rows move depends on the type code, and rows of any other type are left untouched.
Imports System.Drawing.Drawing2D
Module DeplaceOrigine


    ''' <summary>
    ''' ir starts at 0 by default, and each table loop relies on a row with type code 0 to end the
    ''' list.
    ''' </summary>
    Public Sub DeplacerOrigine(ByVal decx As Single, ByVal decy As Single, ByVal fd As FormDessin)
        Dim ir As Short
        Dim extent As Short
        Dim lg As Single

        ' Déplacement des entitées
        While (fd.tableaudessin(1, ir) <> 0)
            Select Case fd.tableaudessin(1, ir)
                ' A type 1 row holds three coordinate pairs in rows 3-8, and each pair moves by
                ' the offset.
                Case 1 ' Ligne
                    fd.tableaudessin(3, ir) += decx
                    fd.tableaudessin(4, ir) += decy
                    fd.tableaudessin(5, ir) += decx
                    fd.tableaudessin(6, ir) += decy
                    fd.tableaudessin(7, ir) += decx
                    fd.tableaudessin(8, ir) += decy

                ' For types 2, 3 and 6 only the centre in rows 3-4 moves, so the other rows, such
                ' as the radius, keep their values.
                Case 2, 3, 6 ' Cercles
                    fd.tableaudessin(3, ir) += decx
                    fd.tableaudessin(4, ir) += decy

            End Select
            ir += 1
        End While

        ' The reset is needed because the first loop leaves ir on the terminating row.
        ir = 0
        While (fd.fichiercotation(1, ir) <> 0)
            ' Rows of type 255 keep their text position, and every other dimension row has its
            ' text anchor moved.
            If (fd.fichiercotation(1, ir) <> 255) Then

                ' Val only reads a dot as the decimal separator, so commas are swapped first:
                ' "12,5" becomes 12.5, plus decx 3 gives 15.5, written back as "15.5" with the
                ' invariant culture so a later read sees a dot.
                lg = CDbl(Val(Replace(fd.textcotation(ir, 1), ",", ".")))
                lg += decx
                fd.textcotation(ir, 1) = lg.ToString(System.Globalization.CultureInfo.InvariantCulture)

                lg = CDbl(Val(Replace(fd.textcotation(ir, 2), ",", ".")))
                lg += decy
                fd.textcotation(ir, 2) = lg.ToString(System.Globalization.CultureInfo.InvariantCulture)


            End If

            ir += 1
        End While

        ' This second pass moves the dimension geometry itself: types 1 to 3 move rows 3-8, type 4
        ' leaves rows 5-6 alone, and type 5 moves only rows 3-4.
        ir = 0
        While (fd.fichiercotation(1, ir) <> 0)
            Select Case fd.fichiercotation(1, ir)
                Case 1
                    fd.fichiercotation(3, ir) += decx
                    fd.fichiercotation(4, ir) += decy
                    fd.fichiercotation(5, ir) += decx
                    fd.fichiercotation(6, ir) += decy
                    fd.fichiercotation(7, ir) += decx
                    fd.fichiercotation(8, ir) += decy

                Case 2
                    fd.fichiercotation(3, ir) += decx
                    fd.fichiercotation(4, ir) += decy
                    fd.fichiercotation(5, ir) += decx
                    fd.fichiercotation(6, ir) += decy
                    fd.fichiercotation(7, ir) += decx
                    fd.fichiercotation(8, ir) += decy


                Case 3
                    fd.fichiercotation(3, ir) += decx
                    fd.fichiercotation(4, ir) += decy
                    fd.fichiercotation(5, ir) += decx
                    fd.fichiercotation(6, ir) += decy
                    fd.fichiercotation(7, ir) += decx
                    fd.fichiercotation(8, ir) += decy


                Case 4
                    fd.fichiercotation(3, ir) += decx
                    fd.fichiercotation(4, ir) += decy
                    fd.fichiercotation(7, ir) += decx
                    fd.fichiercotation(8, ir) += decy


                Case 5
                    fd.fichiercotation(3, ir) += decx
                    fd.fichiercotation(4, ir) += decy

            End Select
            ir += 1
        End While

        ' Déplacer les textes
        For extent = 0 To fd.Textes.Count - 1
            ' Nothing entries are skipped, and the others have their position moved in place.
            Dim tx As CTexte = fd.Textes(extent)
            If Not tx Is Nothing Then
                tx.X += decx
                tx.Y += decy
            End If
        Next

        ' Déplacer les Illustrations
        For extent = 0 To fd.Illustrations.Count - 1
            Dim ill As CIllustration = fd.Illustrations(extent)
            If Not ill Is Nothing Then
                ill.X += decx
                ill.Y += decy
            End If
        Next


        fd.end_outil()

    End Sub

End Module
