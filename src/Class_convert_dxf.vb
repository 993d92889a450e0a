' Reads a DXF text file into TableauDXF, lists its layers in Fo_import_dxf.ListeCalques, then
' imports the LINE, ARC, CIRCLE, POLYLINE and LWPOLYLINE entities of the chosen layer into the
' FormDessin drawing. The calls go in this order: ChargeFichier, then ChangeNumCalque with the
' chosen layer index, then ChargeElement, which runs the five scanners one after another. Each
' scanner walks the whole array as group-code/value line pairs. It keeps the previous line in
' derligne and a state flag officom2 that switches on at the entity name and off once its last
' needed code is read. Values are staged in stockvar and passed on either through addelement,
' which fills XYCORDO and calls FoDe.enregistre_type, or as an "x#y!" string through
' Outil_polyligne. Option Strict Off is what allows the many implicit String to Single
' assignments.
Option Strict Off
Option Explicit On

Public Class Class_convert_dxf
    ''' <summary>
    ''' One file line per entry, 800001 entries at most; after a complete read, the entry at Lcount
    ''' - 1 is the Nothing returned at end of file.
    ''' </summary>
    Dim TableauDXF(800000) As String
    Dim Lcount As Integer
    ''' <summary>
    ''' Only slots 1 and 3 to 7 are written; each scanner overwrites them per entity, so they carry
    ''' nothing meaningful from one entity to the next.
    ''' </summary>
    Dim stockvar(800000) As Single ' stockage de l'objet apres lecture de deux lignes
    ''' <summary>
    ''' Entry 0 is the all-layers label and entries 1 to intcalque are the upper-cased layer names,
    ''' so an index in ListeCalques is the same index here.
    ''' </summary>
    Dim stockcalque(800000) As String
    ''' <summary>
    ''' Records imported layer numbers as "_n_" tokens; the underscores keep "_1_" from matching
    ''' inside "_12_".
    ''' </summary>
    Dim calqueliste As String = ""
    Dim intcalque As Integer
    Dim FoDe As FormDessin
    Dim Fo_import_dxf As Imports_dxf

    Sub New(ByVal fde As FormDessin, ByVal fim As Imports_dxf)
        FoDe = fde
        Fo_import_dxf = fim
    End Sub

    Sub ChargeElement()


        ' Skips the import when this layer, or all layers, was already imported since the last
        ' ChargeFichier, so repeated calls don't duplicate entities.
        If calqueliste.IndexOf("_" & NumCalque & "_") = -1 And calqueliste.IndexOf("_0_") = -1 Then
            If NumCalque = 0 And calqueliste <> "" Then
                ' After single layers, "all layers" imports only the layers not yet imported.
                Dim k As Integer
                ' Example: with three layers and "_2_" already recorded, layers 1 and 3 are
                ' imported here and calqueliste becomes "_2__0_", after which no layer imports
                ' again.
                For k = 1 To intcalque
                    If calqueliste.IndexOf("_" & k & "_") = -1 Then
                        NumCalque = k
                        importe_calque()
                    End If
                Next
                ' Restored so that the token appended below is "_0_", which blocks every later
                ' import.
                NumCalque = 0
            Else
                importe_calque()
            End If
            calqueliste = calqueliste & "_" & NumCalque & "_"

        End If
        ' Runs even when nothing was imported.
        FoDe.Refresh()
    End Sub

    ''' <summary>
    ''' Each scanner makes a full pass over the file, so entities reach the drawing grouped by kind
    ''' in this order, not in file order.
    ''' </summary>
    Private Sub importe_calque()
        trouve_lignes()
        trouve_arc_cercle()
        trouve_cercle()
        trouve_polyline()
        trouve_LWpolyline()
    End Sub

    ''' <summary>
    ''' Layer filter for the scanners: 0 means every layer, otherwise an index into stockcalque.
    ''' </summary>
    Dim NumCalque As Integer
    Sub ChangeNumCalque(ByVal a As Integer)
        NumCalque = a
    End Sub


    Private Sub VideFichier()
        Dim i As Integer

        ' Stale entries beyond these are never read, because every scan stops before index Lcount.
        While i < 10000
            TableauDXF(i) = ""

            i = i + 1
        End While
    End Sub

    ''' <summary>
    ''' calqueliste is cleared so that every layer of the new file can be imported again.
    ''' </summary>
    Sub ChargeFichier(ByVal fichier As String)
        VideFichier()
        Lcount = 0
        calqueliste = ""
        Try
            Dim LaLig As String
            Dim fluxreadtxt As New System.IO.StreamReader(fichier)
            ' The Nothing read at end of file is stored too, so Lcount ends one above the number
            ' of real lines; scans bounded by Lcount - 1 stop before it.
            Do
                LaLig = fluxreadtxt.ReadLine
                TableauDXF(Lcount) = LaLig
                Lcount = Lcount + 1
            Loop While Lcount <= 800000 AndAlso LaLig IsNot Nothing

            fluxreadtxt.Close()


        Catch ex As Exception
            ' After a read failure, trouve_calque still runs over whatever lines were stored,
            ' possibly none.
            MsgBox("Une erreur est survenue au cours de l'accès en lecture du fichier de configuration du logiciel." & vbCrLf & vbCrLf _
                   & "Veuillez vérifier l'emplacement : " & fichier, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Errueur lors e l'ouverture du fichier conf...")
        End Try
        trouve_calque()
    End Sub

    ''' <summary>
    ''' Builds the layer list by waiting for a "LAYER" value, then taking the next non-blank value
    ''' that follows a group code 2 line as the layer name.
    ''' </summary>
    Sub trouve_calque()
        Dim i As Integer

        Dim ligne As String = ""
        Dim derligne As String
        Dim officom2 As Short

        Fo_import_dxf.ListeCalques.Items.Clear()
        Fo_import_dxf.ListeCalques.Items.Add("Tous les calques")

        intcalque = 0
        stockcalque(intcalque) = "Tous les calques"
        While i < Lcount - 1
            derligne = ligne
            Try
                ' Periods are replaced in names too, exactly as in the scanners, so the later name
                ' comparisons see both sides transformed the same way.
                ligne = TableauDXF(i).Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
            Catch ex As Exception
                ligne = ""
            End Try

            ' The state turns 2 only one line after LAYER, so the LAYER line itself is never
            ' matched as a value.
            If officom2 = 1 Then officom2 = 2

            If officom2 = 2 Then
                ligne = ligne.Replace("  ", " ")
                Select Case derligne.ToUpper
                    Case " 2" ' nom calque
                        ' A blank name keeps the state at 2 until the next code 2 pair.
                        If Not Trim(ligne) = "" Then

                            intcalque = intcalque + 1
                            ' The upper-cased name is kept for comparison, while the list shows
                            ' the name as written.
                            stockcalque(intcalque) = ligne.ToUpper
                            Fo_import_dxf.ListeCalques.Items.Add(ligne)

                            officom2 = 0
                        End If

                End Select

            End If
            If ligne.ToUpper = "LAYER" Then officom2 = 1
            i = i + 1
        End While
        Fo_import_dxf.ListeCalques.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Finds LINE entities: codes 10 and 20 give the start point, 11 and 21 give the end point, and
    ''' reading code 21 emits the line.
    ''' </summary>
    Sub trouve_lignes()
        Dim i As Integer
        Dim calque As String = ""
        Dim ligne As String = ""
        Dim derligne As String
        Dim officom2 As Short
        Dim a As Integer
        Dim epaisseur As Single = 1
        ligne = ""
        While i < Lcount - 1
            derligne = ligne
            ' DXF group codes are right-aligned in three characters. Folding double spaces turns "
            ' 8" into " 8", which the Case labels below expect. Replacing the period by the
            ' current decimal separator lets the implicit String to Single conversion parse.
            ligne = TableauDXF(i).Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
            ligne = ligne.Replace("  ", " ")
            If officom2 = 1 Then officom2 = 2

            If officom2 = 2 Then
                Select Case derligne.ToUpper
                    Case " 8"
                        calque = ligne.ToUpper
                    Case " 10"
                        ' The implicit String to Single conversion throws on a non-numeric value,
                        ' and with no Try here that exception leaves ChargeElement.
                        stockvar(3) = ligne
                        a = a + 1
                    Case " 20"
                        stockvar(4) = ligne
                        a = a + 1
                    Case " 11"
                        stockvar(5) = ligne
                        a = a + 1
                    Case " 21"
                        stockvar(6) = ligne
                        a = a + 1
                        If officom2 = 2 Then
                            ' calque is not reset between entities, so if code 8 does not come
                            ' before code 21, the layer of an earlier LINE is tested.
                            If NumCalque = 0 Or Trim(stockcalque(NumCalque)) = Trim(calque) Then
                                addelement(1, epaisseur)
                            End If
                            officom2 = 0
                        End If
                    ' Kept in epaisseur and passed as the scale argument; it goes back to 1 at
                    ' each LINE.
                    Case " 48"
                        epaisseur = ligne

                    Case " 31"

                    Case " 62"


                End Select

            End If

            If ligne.ToUpper = "LINE" Then
                stockvar(1) = 1
                epaisseur = 1
                officom2 = 1
            End If
            i = i + 1
        End While
    End Sub

    ''' <summary>
    ''' Finds ARC entities: centre from codes 10 and 20, radius from 40, start and end angles in
    ''' degrees from 50 and 51; reading 51 emits the arc.
    ''' </summary>
    Sub trouve_arc_cercle()
        Dim i As Integer
        Dim calque As String = ""
        Dim ligne As String = ""
        Dim derligne As String
        Dim officom2 As Short
        ligne = ""
        While i < Lcount - 1
            derligne = ligne
            ligne = TableauDXF(i).Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
            ligne = ligne.Replace("  ", " ")
            If officom2 = 1 Then officom2 = 2

            If officom2 = 2 Then
                Select Case derligne.ToUpper
                    Case " 8"
                        calque = ligne.ToUpper
                    Case " 10"
                        stockvar(3) = ligne
                    Case " 20"
                        stockvar(4) = ligne
                    Case " 40"
                        stockvar(5) = ligne 'Rayon cercle
                    Case " 50" 'ANGLE dart DEBUT FIN
                        stockvar(6) = ligne ' ANGLE DEP

                    Case " 51"
                        stockvar(7) = ligne

                        If officom2 = 2 Then
                            If NumCalque = 0 Or Trim(stockcalque(NumCalque)) = Trim(calque) Then
                                addelement(3)
                            End If
                            officom2 = 0
                        End If
                    Case " 62"
                End Select

            End If


            If ligne.ToUpper = "ARC" Then

                ' An ARC arriving while the previous arc still lacks code 51 emits that pending
                ' arc with whatever stockvar holds, without the layer filter.
                If officom2 = 2 Then
                    addelement(3)
                    officom2 = 0
                End If


                officom2 = 1
            End If


            i = i + 1
        End While
    End Sub

    ''' <summary>
    ''' Finds CIRCLE entities, emitted when the radius (code 40) is read after the centre codes 10
    ''' and 20.
    ''' </summary>
    Sub trouve_cercle()
        Dim i As Integer
        Dim calque As String = ""
        Dim ligne As String = ""
        Dim derligne As String
        Dim officom2 As Short
        ligne = ""
        While i < Lcount - 1
            derligne = ligne
            ligne = TableauDXF(i).Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
            ligne = ligne.Replace("  ", " ")
            If officom2 = 1 Then officom2 = 2

            If officom2 = 2 Then
                Select Case derligne.ToUpper
                    Case " 8"
                        calque = ligne.ToUpper
                    Case " 10"
                        stockvar(3) = ligne
                    Case " 20"
                        stockvar(4) = ligne
                    Case " 30"

                    Case " 40"
                        stockvar(5) = ligne 'Rayon cercle

                        If officom2 = 2 Then
                            If NumCalque = 0 Or Trim(stockcalque(NumCalque)) = Trim(calque) Then
                                addelement(2)
                            End If
                            officom2 = 0
                        End If

                    Case "62"
                End Select
            End If


            If ligne.ToUpper = "CIRCLE" Then
                ' As for arcs, a pending circle is emitted without the layer filter when the next
                ' CIRCLE appears.
                If officom2 = 2 Then
                    addelement(2)
                    officom2 = 0
                End If

                officom2 = 1
            End If


            i = i + 1
        End While
    End Sub

    Dim nbpoint As String = ""
    ''' <summary>
    ''' Collects POLYLINE entities: state 1 after POLYLINE waits for the first VERTEX, state 2 reads
    ''' vertex codes, and each later VERTEX or the SEQEND appends the previous vertex's x and y to
    ''' nbpoint.
    ''' </summary>
    Sub trouve_polyline()
        Dim i As Integer
        Dim ligne As String = ""
        Dim derligne As String
        Dim officom2 As Short
        Dim b As Integer ' nombre de point
        Dim calque As String = ""


        nbpoint = ""
        Try
            ' After a complete read the last entry is Nothing, so Replace throws there and the
            ' empty Catch ends the scan; any other exception also stops it, and polylines already
            ' added stay.
            While i < Lcount

                derligne = ligne
                ligne = TableauDXF(i).Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)

                ligne = ligne.Replace("  ", " ")


                If officom2 = 2 Then
                    Select Case derligne.ToUpper
                        Case " 8"
                            ' Codes are only read in state 2, so calque comes from the vertex
                            ' records rather than from the POLYLINE header.
                            calque = ligne.ToUpper
                        Case " 10"
                            stockvar(3) = ligne
                            b = b + 1
                        Case " 20"
                            stockvar(4) = ligne
                            b = b + 1
                        Case " 30"
                        Case " 11"
                            stockvar(5) = ligne
                            b = b + 1
                        Case " 21"
                            stockvar(6) = ligne
                            b = b + 1

                        Case " 31"
                        Case " 62"
                    End Select

                End If


                If ligne.ToUpper = "VERTEX" Then

                    If officom2 = 1 Then
                        officom2 = 2
                    ElseIf officom2 = 2 Then
                        nbpoint = nbpoint & addPointString()

                    End If

                End If
                ' Example: vertices (0,0) then (5,2) leave nbpoint as "0#0!5#2!" at SEQEND.
                If ligne.ToUpper = "SEQEND" And officom2 = 2 Then
                    nbpoint = nbpoint & addPointString()
                    officom2 = 0
                    If NumCalque = 0 Or Trim(stockcalque(NumCalque)) = Trim(calque) Then

                        addpolyligne()
                    End If
                End If


                If ligne.ToUpper = "POLYLINE" Then
                    officom2 = 1
                    nbpoint = ""
                End If

                i = i + 1
            End While
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Turns each LWPOLYLINE into separate line segments, one per pair of consecutive vertices,
    ''' through addelement(1).
    ''' </summary>
    Sub trouve_LWpolyline()
        Dim i As Integer
        Dim ligne As String = ""
        Dim derligne As String
        Dim officom2 As Short
        Dim a As Integer
        Dim b As Integer ' nombre de point
        Dim calque As String = ""


        nbpoint = ""
        Dim pointmemo As System.Drawing.PointF

        Try
            ' The loop ends the same way as in trouve_polyline: Trim throws on the final Nothing
            ' entry and the empty Catch stops the scan.
            While i < Lcount
                derligne = ligne

                ' Lines are trimmed here, so group codes are matched as "8", "10" and "20" with no
                ' leading spaces.
                ligne = TableauDXF(i).Trim.Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)

                If officom2 = 1 Then
                    Select Case derligne.ToUpper
                        Case "8" ' nom calque
                            calque = ligne.ToUpper
                        Case "10"
                            stockvar(3) = ligne
                            a = a + 1
                        Case "20"
                            stockvar(4) = ligne
                            a = a + 1

                            ' Example: vertices (0,0), (4,0), (4,3) give segments from (4,0) to
                            ' (0,0) and from (4,3) to (4,0); the first vertex only seeds
                            ' pointmemo.
                            If b = 1 Then
                                stockvar(5) = pointmemo.X
                                stockvar(6) = pointmemo.Y

                                If NumCalque = 0 Or Trim(stockcalque(NumCalque)) = Trim(calque) Then addelement(1)
                            End If

                            pointmemo.X = stockvar(3)
                            pointmemo.Y = stockvar(4)
                            b = 1
                        Case "31"

                        Case "62"

                    End Select
                End If
                ' Only these values, or a code 0 followed by one of the names below, end the
                ' collecting state; a new LWPOLYLINE resets b, so no segment joins two polylines.
                If ligne.ToUpper = "ENDSEC" Or ligne.ToUpper = "HATCH" Or ligne.ToUpper = "LINE" Or ligne.ToUpper = "ARC" Then officom2 = 0
                If derligne = "0" And (ligne.ToUpper = "CIRCLE" Or ligne.ToUpper = "TEXT" Or ligne.ToUpper = "INSERT" Or ligne.ToUpper = "POLYLINE") Then officom2 = 0

                If ligne.ToUpper = "LWPOLYLINE" Then
                    officom2 = 1
                    nbpoint = ""
                    b = 0

                End If

                i = i + 1

            End While

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Single.ToString follows the current culture, so the decimal separator in the string is the
    ''' local one.
    ''' </summary>
    Function addPointString() As String
        Dim ptstrg As String
        ptstrg = stockvar(3).ToString & "#" & stockvar(4).ToString & "!"


        Return ptstrg
    End Function

    ''' <summary>
    ''' Copies the staged stockvar values into XYCORDO, then calls FoDe.enregistre_type with the
    ''' same kind number: 1 for two end points, 2 for centre and radius, 3 for centre, radius, start
    ''' angle and sweep.
    ''' </summary>
    Private Sub addelement(ByVal a As Short, Optional ByVal scale As Single = 1)
        Dim angle_ecart As Single

        Select Case a
            Case 1
                XYCORDO(0, 1) = stockvar(3)
                XYCORDO(0, 2) = stockvar(4)
                XYCORDO(1, 1) = stockvar(5)
                XYCORDO(1, 2) = stockvar(6)


                FoDe.enregistre_type(1, 1, 0)

            Case 2
                XYCORDO(0, 1) = stockvar(3)
                XYCORDO(0, 2) = stockvar(4)
                XYCORDO(1, 1) = stockvar(5)


                FoDe.enregistre_type(2, 1, 0)

            Case 3
                XYCORDO(0, 1) = stockvar(3)
                XYCORDO(0, 2) = stockvar(4)
                XYCORDO(1, 1) = stockvar(5)

                ' calcul_angle_ecart receives its arguments ByVal, so its 360 to 0 normalising
                ' does not reach calcul_angle_dep.
                angle_ecart = calcul_angle_ecart(stockvar(6), stockvar(7))
                XYCORDO(1, 2) = calcul_angle_dep(stockvar(6), stockvar(7), angle_ecart)
                XYCORDO(2, 1) = angle_ecart

                FoDe.enregistre_type(3, 1, 0)
        End Select


    End Sub

    ''' <summary>
    ''' Hands the accumulated nbpoint string to Outil_polyligne together with the drawing form.
    ''' </summary>
    Private Sub addpolyligne()
        Outil_polyligne.enregistre_type_polyligne(FoDe, nbpoint)
    End Sub

    ''' <summary>
    ''' Counter-clockwise sweep in degrees from start a6 to end a7: 90 to 0 gives 270, 300 to 60
    ''' gives (360 - 300) + 60 = 120, and equal angles or 0 with 360 give 0.
    ''' </summary>
    Private Function calcul_angle_ecart(ByVal a6 As Single, ByVal a7 As Single) As Single
        If a6 = 360 Then a6 = 0
        If a7 = 360 Then a7 = 0
        If a6 > a7 Then
            If a7 = 0 Then a7 = 360
        End If
        calcul_angle_ecart = 0
        If a7 > a6 Then
            calcul_angle_ecart = a7 - a6
        End If

        If a6 > a7 Then
            a6 = 360 - a6
            calcul_angle_ecart = a6 + a7
        End If

    End Function

    ''' <summary>
    ''' The result comes only from the end angle, as 360 - a7: an end of 120 gives 240 and an end of
    ''' 360 gives 0.
    ''' </summary>
    Private Function calcul_angle_dep(ByVal a6 As Single, ByVal a7 As Single, ByVal ecart As Single) As Single
        calcul_angle_dep = 360 - a7
    End Function
End Class
