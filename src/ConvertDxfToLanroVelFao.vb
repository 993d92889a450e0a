' Reads a DXF drawing into memory line by line and turns its entities into CBlocDXF objects
' collected in objetsDXF. chargeFichier must run first to fill TableauDXF and Lcount.
' trouveCalques then lists the layer names in a ListBox, and the selected index, passed to
' changeNumCalque, picks the layer that chargeElements keeps. The entity finders each rescan the
' whole array, pairing every value line with the group-code line before it, and use a small
' stopboucle state to know when they are inside their entity type. During every scan traiteBlocks
' tags objects met between BLOCK and ENDBLK with the block name in BlockID, and trouveInsert then
' places copies of those tagged objects at each INSERT position.
Imports System.Windows.Forms
Imports System.Drawing
Imports System.IO
Imports System.Math

''' <summary>
''' All parsing state lives in instance fields, so the finders share stockvar, BlockID and objetsDXF
''' and one instance handles one loaded file at a time.
''' </summary>
Public Class ConvertDxfToLanroVelFao
    ''' <summary>
    ''' Raw lines of the loaded file from index 0 upward; the entry at Lcount - 1 is the Nothing
    ''' that ended reading.
    ''' </summary>
    Dim TableauDXF(1000000) As String
    ''' <summary>
    ''' One more than the number of lines read, because the final Nothing is also stored and
    ''' counted; scans therefore stop at z &lt; Lcount - 1. For a 3-line file Lcount is 4 and
    ''' indices 0 to 2 are read.
    ''' </summary>
    Dim Lcount As Integer
    ''' <summary>
    ''' Scratch values shared by the finders: 3 and 4 hold a current x and y, 5 and 6 a previous
    ''' point or a start angle, 7 an end angle. Each finder resets 3 to 6 to -1 on entry, and -1 is
    ''' the not-set mark in the polyline tests.
    ''' </summary>
    Dim stockvar(1000000) As Single
    ''' <summary>
    ''' Upper-cased layer names indexed like the ListBox filled by trouveCalques; entry 0 is the
    ''' all-layers label.
    ''' </summary>
    Dim stockcalque(1000000) As String
    ''' <summary>
    ''' Layer indices already loaded since the last chargeFichier, each prefixed by an underscore,
    ''' for example "_3_5".
    ''' </summary>
    Dim calqueliste As String = ""
    Dim intcalque As Integer
    ''' <summary>
    ''' Polyline points as "x#y!" pieces built by addPointString; emptied at each POLYLINE,
    ''' LWPOLYLINE and SPLINE keyword.
    ''' </summary>
    Dim nbpoint As String
    ''' <summary>
    ''' Selected index into stockcalque; 0 means every layer.
    ''' </summary>
    Dim NumCalque As Integer
    ''' <summary>
    ''' Name of the block definition the current scan is inside, or empty outside one; set and
    ''' cleared by traiteBlocks and copied onto each object found.
    ''' </summary>
    Dim BlockID As String = ""
    ''' <summary>
    ''' Result list; a new one replaces the old at each load.
    ''' </summary>
    Friend objetsDXF As CBlocDXFs
    ''' <summary>
    ''' Placed copies of block members, built during trouveInsert and appended to objetsDXF when it
    ''' ends.
    ''' </summary>
    Friend objetsByBlockDXF As CBlocDXFs
#Region " Methodes public... "
    ''' <summary>
    ''' Loads only if the selected index hasn't been loaded since chargeFichier and index 0 hasn't
    ''' either. Example: calqueliste "_3" and NumCalque 3 give "_3_".IndexOf("_3_") = 0, so nothing
    ''' happens; NumCalque 5 makes "_3_5" and rebuilds objetsDXF, dropping layer 3's objects. The
    ''' appended "_" keeps 3 from matching inside "_35". trouveInsert runs last because it copies
    ''' block members the other finders have already put in objetsDXF.
    ''' </summary>
    Public Sub chargeElements()
        If (calqueliste & "_").IndexOf("_" & NumCalque & "_") = -1 And calqueliste.IndexOf("_0") = -1 Then
            calqueliste = calqueliste & "_" & NumCalque
            objetsDXF = New LANROVEL.CBlocDXFs
            trouveLignes()
            trouveCercles()
            trouveArcCercle()
            trouvePolylines()
            trouveLWpolyline()
            trouveSplines()
            trouveMTEXT()
            trouveInsert()
        End If
    End Sub
    ''' <summary>
    ''' Runs the same scans with no guard and without splines, MTEXT or INSERT handling, so no block
    ''' copies are made; the list is rebuilt on every call.
    ''' </summary>
    Public Sub chargeElementsForBlock()
        objetsDXF = New LANROVEL.CBlocDXFs
        trouveLignes()
        trouveCercles()
        trouveArcCercle()
        trouvePolylines()
        trouveLWpolyline()
    End Sub
    ''' <summary>
    ''' a is an index into stockcalque as numbered by trouveCalques.
    ''' </summary>
    Public Sub changeNumCalque(ByVal a As Integer)
        NumCalque = a
    End Sub
    ''' <summary>
    ''' Only the first 200000 entries are emptied; anything past that stays from an earlier file,
    ''' though scans never read beyond Lcount - 1.
    ''' </summary>
    Private Sub videFichier()
        Dim z As Integer
        While (z < 200000)
            TableauDXF(z) = ""
            z += 1
        End While
    End Sub
    ''' <summary>
    ''' Lcount and calqueliste are reset before opening, so if the file can't be opened Lcount stays
    ''' 0 and every later scan reads nothing. Any exception while opening or reading shows the
    ''' message box and leaves Lcount at the number of lines stored so far.
    ''' </summary>
    Public Sub chargeFichier(ByVal fichier As String)
        videFichier()
        Lcount = 0
        calqueliste = ""
        Dim str As StreamReader = Nothing
        Try
            str = New StreamReader(fichier)
            Dim ligne As String

            Do
                ligne = str.ReadLine()
                ' The Nothing returned at end of file is stored too and counted in Lcount.
                TableauDXF.SetValue(ligne, Lcount)
                Lcount = (Lcount + 1)
            Loop Until ligne Is Nothing
            str.Close()
        Catch ex As Exception
            MsgBox("Une erreur est survenue au cours de l'accès en lecture du fichier de configuration du logiciel." + vbCrLf + vbCrLf + _
                   "Veuillez vérifier l'emplacement : " & fichier, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Errueur lors e l'ouverture du fichier conf...")
        Finally
            ' Closing here covers the exception path, where the Close inside the Try is skipped.
            If str IsNot Nothing Then str.Close()
        End Try

    End Sub
#End Region
#Region " Methodes points charges... "
    ''' <summary>
    ''' Fills the ListBox and stockcalque in the same order, so a ListBox index can go straight to
    ''' changeNumCalque. After each LAYER line, the first non-blank value following a " 2" code line
    ''' is taken as a layer name, and the search then waits for the next LAYER.
    ''' </summary>
    Public Sub trouveCalques(ByVal ListeCalques As ListBox)
        Dim z As Integer
        Dim ligne As String = ""
        Dim ligneprec As String
        Dim stopboucle As Int16
        ListeCalques.Items.Clear()
        ListeCalques.Items.Add("Tous les calques")
        intcalque = 0
        stockcalque.SetValue("Tous les calques", intcalque)
        While (z < (Lcount - 1))
            ligneprec = ligne
            Try
                ' The Try turns a Nothing entry into an empty line.
                ligne = TableauDXF(z).Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
            Catch mye As Exception
                ligne = ""
            End Try
            If stopboucle = 1 Then
                stopboucle = 2 ' prochain tour
            End If
            If stopboucle = 2 Then
                ' Collapsing double spaces turns a code written "  2" into " 2", which the case
                ' below matches; a code with no leading space, such as "2", matches nothing.
                ligne = ligne.Replace("  ", " ")

                Select Case ligneprec.ToUpper()
                    Case (" 2")
                        If Trim(ligne) <> "" Then
                            intcalque += 1
                            ' The name is stored upper-cased with points already turned into the
                            ' decimal separator, so it compares equal to layer values the finders
                            ' read the same way.
                            stockcalque.SetValue(ligne.ToUpper(), intcalque)
                            ListeCalques.Items.Add(ligne)
                            stopboucle = 0
                        End If
                    Case Else
                End Select
            End If

            If ligne.ToUpper() = "LAYER" Then
                stopboucle = 1
            End If
            z += 1
        End While
        ' Index 0 selects the all-layers entry.
        ListeCalques.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Builds one type-1 object per LINE from codes 10, 20, 11 and 21. The object is finished and
    ''' the entity closed at code 21, so codes after it are ignored; a code 62 before it gives the
    ''' colour, which is reset to "0" at each LINE.
    ''' </summary>
    Public Sub trouveLignes()
        Dim z As Integer
        Dim calque As String
        Dim couleurDXF As String = "0"
        Dim ligne As String
        Dim ligneprec As String
        Dim compte As Int16
        Dim stopboucle As Int16
        Dim CBlocTemp As CBlocDXF

        stockvar(3) = -1
        stockvar(4) = -1
        stockvar(5) = -1
        stockvar(6) = -1

        CBlocTemp = New CBlocDXF(1)
        calque = ""
        ligne = ""

        ' Each pass reads a value line together with the code line before it in ligneprec, so "
        ' 10" followed by "12,5" sets X to 12.5. stopboucle is 1 just after the keyword line, 2
        ' while the entity's codes are read, and 0 once the entity is closed.
        While (z < (Lcount - 1))
            ligneprec = ligne
            ' Points become the current decimal separator so CSng parses numbers under any
            ' culture. Every line is changed, text values included.
            ligne = TableauDXF(z).Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
            ligne = ligne.Replace("  ", " ")
            ' Called on every line so BlockID follows BLOCK and ENDBLK during this pass.
            traiteBlocks(ligne, z)
            If stopboucle = 1 Then
                stopboucle = 2 ' prochain tour
            End If
            If stopboucle = 2 Then 'passage a l'action

                Select Case ligneprec.ToUpper()
                    Case (" 8") 'calque
                        calque = ligne.ToUpper()
                    Case (" 10") 'x de depart
                        ' A fresh object at each code 10 keeps the object already added from being
                        ' changed.
                        CBlocTemp = New CBlocDXF(1)
                        CBlocTemp.X = CSng(ligne)
                        compte += 1
                    Case (" 20") 'y de depart
                        CBlocTemp.Y = CSng(ligne)
                        compte += 1

                    Case (" 11") 'x  arrive
                        CBlocTemp.X1 = CSng(ligne)
                        compte += 1
                    Case (" 21") 'y arrive
                        CBlocTemp.Y1 = CSng(ligne)
                        compte += 1

                        ' controleCalque also passes any object inside a block definition,
                        ' whatever its layer.
                        If controleCalque(calque) Then
                            If stopboucle = 2 Then 'on met dans fichier si c'est un calque valide
                                CBlocTemp.CouleurDXF = couleurDXF
                                CBlocTemp.ligneDXF = "LINE : ligneDXF N°" & z & " CouleurDXF:" & CBlocTemp.CouleurDXF
                                CBlocTemp.Block = BlockID
                                objetsDXF.Add(CBlocTemp)
                                stopboucle = 0
                            End If
                        End If
                        stopboucle = 0

                    Case (" 31")
                    Case (" 62") 'couleur en ligne de commande
                        couleurDXF = ligne.Trim
                    Case (" 48")
                        CBlocTemp.SCALE = CSng(ligne)
                    Case Else
                End Select
            End If

            ' Any value line equal to "LINE" starts an entity; the test comes after the Select so
            ' reading starts on the next line.
            If ligne.ToUpper() = "LINE" Then
                stopboucle = 1
                couleurDXF = "0"
            End If
            z += 1
        End While

    End Sub
    ''' <summary>
    ''' Builds one type-3 object per ARC from the centre (10, 20), radius (40), start angle (50,
    ''' kept in stockvar(6)) and end angle (51, in stockvar(7)); the object is added at code 51.
    ''' </summary>
    Public Sub trouveArcCercle()
        Dim z As Integer
        Dim calque As String
        Dim couleurDXF As String = "0"
        Dim ligne As String
        Dim ligneprec As String
        Dim stopboucle As Int16
        Dim CBlocTemp As CBlocDXF

        stockvar(3) = -1
        stockvar(4) = -1
        stockvar(5) = -1
        stockvar(6) = -1
        CBlocTemp = New CBlocDXF(3)
        calque = ""
        ligne = ""

        While (z < (Lcount - 1))
            ligneprec = ligne
            ligne = TableauDXF(z).Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
            ligne = ligne.Replace("  ", " ")
            traiteBlocks(ligne, z)
            If stopboucle = 1 Then
                stopboucle = 2 ' prochain tour
            End If
            If stopboucle = 2 Then 'passage a l'action

                Select Case ligneprec.ToUpper()
                    Case (" 8") 'calque
                        calque = ligne.ToUpper()
                    Case (" 10") 'x
                        CBlocTemp = New CBlocDXF(3)
                        CBlocTemp.X = CSng(ligne)

                    Case (" 20") 'y de depart
                        CBlocTemp.Y = CSng(ligne)

                    Case (" 40") 'rayon'
                        CBlocTemp.RAYON = CSng(ligne)

                    Case (" 50") 'angle deb
                        stockvar(6) = CSng(ligne)
                    Case (" 51") 'angle fin
                        stockvar(7) = CSng(ligne)

                        If stopboucle = 2 AndAlso controleCalque(calque) Then

                            CBlocTemp.CouleurDXF = couleurDXF
                            CBlocTemp.ligneDXF = "ARC : ligneDXF N°" & z
                            ' Example: start 300 and end 60 give a sweep of 120 and AngelDep 300,
                            ' that is 360 - 60.
                            CBlocTemp.AngelEcart = calculAngleEcart(stockvar(6), stockvar(7))
                            CBlocTemp.AngelDep = calculAngleDep(stockvar(6), stockvar(7), CBlocTemp.AngelEcart)
                            CBlocTemp.Block = BlockID
                            objetsDXF.Add(CBlocTemp)
                        End If

                        stopboucle = 0
                    Case (" 62") 'couleur en ligne de commande
                        couleurDXF = ligne.Trim
                    Case (" 48")
                        CBlocTemp.SCALE = CSng(ligne)
                    Case Else
                End Select
            End If

            If ligne.ToUpper() = "ARC" Then
                If stopboucle = 2 Then
                    stopboucle = 0
                End If
                couleurDXF = "0"
                stopboucle = 1
            End If
            z += 1
        End While
    End Sub
    ''' <summary>
    ''' Builds one type-2 object per CIRCLE from centre codes 10 and 20, finishing it at the radius,
    ''' code 40; the z value, code 30, is read past.
    ''' </summary>
    Public Sub trouveCercles()
        Dim z As Integer
        Dim calque As String
        Dim couleurDXF As String = "0"
        Dim ligne As String
        Dim ligneprec As String
        Dim stopboucle As Int16
        Dim CBlocTemp As CBlocDXF

        stockvar(3) = -1
        stockvar(4) = -1
        stockvar(5) = -1
        stockvar(6) = -1
        CBlocTemp = New CBlocDXF(2)
        calque = ""
        ligne = ""

        While (z < (Lcount - 1))
            ligneprec = ligne
            ligne = TableauDXF(z).Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
            ligne = ligne.Replace("  ", " ")
            traiteBlocks(ligne, z)
            If stopboucle = 1 Then
                stopboucle = 2 ' prochain tour
            End If
            If stopboucle = 2 Then 'passage a l'action

                Select Case ligneprec.ToUpper()
                    Case (" 8") 'calque
                        calque = ligne.ToUpper()
                    Case (" 10") 'x
                        CBlocTemp = New CBlocDXF(2)
                        CBlocTemp.X = CSng(ligne)
                    Case (" 20") 'y de depart
                        CBlocTemp.Y = CSng(ligne)
                    Case (" 30")

                    Case (" 40") 'rayon'
                        CBlocTemp.RAYON = CSng(ligne)
                        If stopboucle = 2 AndAlso controleCalque(calque) Then 'on met dans fichier si c'est un calque valide
                            CBlocTemp.Block = BlockID
                            CBlocTemp.CouleurDXF = couleurDXF
                            CBlocTemp.ligneDXF = "CIRCLE : ligneDXF N°" & z
                            objetsDXF.Add(CBlocTemp)
                        End If

                        stopboucle = 0
                    Case (" 62") 'couleur en ligne de commande
                        couleurDXF = ligne.Trim
                    Case Else
                End Select
            End If

            If ligne.ToUpper() = "CIRCLE" Then
                If stopboucle = 2 Then
                    stopboucle = 0
                End If
                stopboucle = 1
                couleurDXF = "0"
            End If
            z += 1
        End While
    End Sub
    ''' <summary>
    ''' Turns each old-style POLYLINE into type-1 segments between consecutive VERTEX points. Codes
    ''' are read only while stopboucle is 2, which starts at the first VERTEX, so the header's own
    ''' layer and colour are never read; each segment takes the layer and colour last read from its
    ''' vertices.
    ''' </summary>
    Public Sub trouvePolylines()
        Dim z As Integer
        Dim calque As String
        Dim couleurDXF As String
        Dim ligne As String
        Dim ligneprec As String
        Dim compte As Int16
        Dim stopboucle As Int16

        Dim ptDepart As PointF
        Dim CBlocTemp As CBlocDXF

        stockvar(3) = -1
        stockvar(4) = -1
        stockvar(5) = -1
        stockvar(6) = -1
        CBlocTemp = New CBlocDXF(1)
        nbpoint = ""
        calque = ""
        ligne = ""
        stopboucle = 0
        couleurDXF = ""

        ptDepart = New PointF(-1, -1)
        While (z < (Lcount - 1))
            ligneprec = ligne
            ligne = TableauDXF(z).Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
            ligne = ligne.Replace("  ", " ")
            traiteBlocks(ligne, z)
            If stopboucle = 2 Then 'passage a l'action
                Select Case ligneprec.ToUpper()

                    Case " 8"
                        calque = ligne.ToUpper()
                    Case " 10"
                        stockvar(3) = CSng(ligne)
                        compte += 1
                    Case " 20"
                        stockvar(4) = CSng(ligne)
                        compte += 1
                    Case " 30"
                    Case " 11"
                        stockvar(5) = CSng(ligne)
                        compte += 1
                    Case " 21"
                        stockvar(6) = CSng(ligne)
                        compte += 1
                    Case " 31"
                    Case " 62"
                        couleurDXF = ligne
                    Case Else
                End Select
            End If

            If ligne.ToUpper() = "VERTEX" Or (ligne.ToUpper() = "SEQEND" AndAlso stopboucle = 2) Then
                If stopboucle = 1 Then
                    stopboucle = 2
                    ptDepart.X = stockvar(3)
                    ptDepart.Y = stockvar(4)
                ElseIf stopboucle = 2 Then
                    ' At each VERTEX after the first, and at SEQEND, stockvar holds the values read since the
                    ' previous VERTEX. A segment joins them to ptDepart, and they then become the
                    ' new ptDepart. No segment is made while ptDepart is still -1, so an earlier
                    ' point at X or Y exactly -1 also yields none.
                    nbpoint &= addPointString()
                    If ptDepart.X <> -1 And ptDepart.Y <> -1 Then
                        CBlocTemp = New CBlocDXF(1)
                        CBlocTemp.CouleurDXF = couleurDXF
                        CBlocTemp.ligneDXF = "VERTEX : ligneDXF N°" & z
                        CBlocTemp.X = stockvar(3)
                        CBlocTemp.Y = stockvar(4)
                        CBlocTemp.X1 = ptDepart.X
                        CBlocTemp.Y1 = ptDepart.Y
                        CBlocTemp.Block = BlockID
                        If controleCalque(calque) Then
                            objetsDXF.Add(CBlocTemp)
                        End If

                    End If
                    ptDepart.X = stockvar(3)
                    ptDepart.Y = stockvar(4)
                End If

            End If
            ' SEQEND ends the polyline; its last point and segment are made in the VERTEX test above.
            If ligne.ToUpper() = "SEQEND" AndAlso stopboucle = 2 Then
                stopboucle = 0

                couleurDXF = ligne

            End If
            ' Resetting the point makes the first VERTEX set ptDepart to (-1, -1), so that VERTEX
            ' makes no segment.
            If ligne.ToUpper() = "POLYLINE" Then
                stopboucle = 1
                couleurDXF = "0"
                nbpoint = ""
                stockvar(3) = -1
                stockvar(4) = -1
            End If
            z += 1
        End While

    End Sub
    ''' <summary>
    ''' Turns each LWPOLYLINE into type-1 segments. Unlike most finders, codes are read from the
    ''' line right after the keyword (stopboucle 1), and the run stays open until controlEnd sees a
    ''' line that ends it.
    ''' </summary>
    Public Sub trouveLWpolyline()
        Dim z As Integer
        Dim calque As String
        Dim couleurDXF As String
        Dim ligne As String
        Dim ligneprec As String
        Dim compte As Int16
        Dim stopboucle As Int16
        Dim Depart As Boolean
        Dim fermee As Boolean
        Dim ptDepart As PointF
        Dim ptArrivee As PointF
        Dim CBlocTemp As CBlocDXF

        stockvar(3) = -1
        stockvar(4) = -1
        stockvar(5) = -1
        stockvar(6) = -1
        CBlocTemp = New CBlocDXF(1)
        nbpoint = ""
        calque = ""
        ligne = ""
        stopboucle = 0

        couleurDXF = ""

        While (z < (Lcount - 1))

            ligneprec = ligne
            ligne = TableauDXF(z).Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
            ligne = ligne.Replace("  ", " ")
            traiteBlocks(ligne, z)
            If stopboucle = 1 Then 'passage a l'action
                Select Case ligneprec.ToUpper()

                    Case " 8"
                        calque = ligne.ToUpper()
                    Case " 10"
                        stockvar(3) = CSng(ligne)
                        compte += 1
                    Case " 20"

                        stockvar(4) = CSng(ligne)
                        compte += 1
                        ' Each vertex after the first makes a segment back to the previous one,
                        ' held in ptArrivee. ptDepart keeps the first vertex for the closing
                        ' segment. For example, vertices A, B, C give A-B and B-C, then C-A when
                        ' the run ends, if the polyline is closed.
                        If Depart = True Then
                            stockvar(5) = ptArrivee.X
                            stockvar(6) = ptArrivee.Y
                            If controleCalque(calque) Then
                                CBlocTemp = New CBlocDXF(1)
                                CBlocTemp.ligneDXF = "LWPOLYLINE : ligneDXF N°" & z & " Couleur:" & couleurDXF
                                CBlocTemp.X = stockvar(3)
                                CBlocTemp.Y = stockvar(4)
                                CBlocTemp.X1 = stockvar(5)
                                CBlocTemp.Y1 = stockvar(6)
                                CBlocTemp.Block = BlockID
                                CBlocTemp.CouleurDXF = couleurDXF
                                ' A segment with any coordinate exactly -1 is dropped.
                                If stockvar(3) <> -1 And stockvar(4) <> -1 And stockvar(5) <> -1 And stockvar(6) <> -1 Then
                                    objetsDXF.Add(CBlocTemp)
                                End If

                            End If
                        End If
                        ptArrivee.X = stockvar(3)
                        ptArrivee.Y = stockvar(4)
                        If Depart = False Then
                            ptDepart.X = stockvar(3)
                            ptDepart.Y = stockvar(4)
                        End If
                        Depart = True

                    Case " 70"
                        ' Bit 1 of code 70 marks a closed polyline: 1 and 129 close it, 0 and 128
                        ' don't.
                        fermee = (CInt(ligne) And 1) = 1
                    Case " 31"
                    Case " 62"
                        couleurDXF = ligne
                    Case Else
                End Select
            End If
            ' LWPOLYLINE is itself an end name, so a polyline that directly follows another first
            ' closes the old run here and is then reset just below.
            If controlEnd(ligne, ligneprec) And stopboucle <> 0 Then
                ' The closing segment is emitted when the run ends, if the polyline's closed flag
                ' is set.
                If controleCalque(calque) AndAlso stopboucle = 1 AndAlso fermee Then
                    CBlocTemp = New CBlocDXF(1)
                    CBlocTemp.ligneDXF = "LWPOLYLINE : Point FERMETURE : ligneDXF N°" & z
                    CBlocTemp.X = ptDepart.X
                    CBlocTemp.Y = ptDepart.Y
                    CBlocTemp.X1 = ptArrivee.X
                    CBlocTemp.Y1 = ptArrivee.Y
                    CBlocTemp.Block = BlockID
                    CBlocTemp.CouleurDXF = couleurDXF
                    objetsDXF.Add(CBlocTemp)
                End If
                stopboucle = 0
                couleurDXF = ""
            End If
            If ligne.ToUpper() = "LWPOLYLINE" Then

                stockvar(3) = -1
                stockvar(4) = -1
                stockvar(5) = -1
                stockvar(6) = -1
                stopboucle = 1
                Depart = False
                fermee = False
                nbpoint = ""

                couleurDXF = ""
            End If
            z += 1
        End While
    End Sub
    ''' <summary>
    ''' Builds one type-5 object per MTEXT, finished at code 1, so values after the text are
    ''' ignored. hauteurTexte and angRotation aren't reset per entity, so an MTEXT lacking code 40
    ''' or 41 keeps the values of the one before.
    ''' </summary>
    Public Sub trouveMTEXT()

        Dim z As Integer
        Dim calque As String
        Dim couleurDXF As String = "0"
        Dim ligne As String
        Dim ligneprec As String
        Dim stopboucle As Int16
        Dim CBlocTemp As CBlocDXF
        Dim angRotation As Single = 0.0
        Dim amplitudeRot As Single = 0.0
        Dim hauteurTexte As Single = 0.0

        stockvar(3) = -1
        stockvar(4) = -1
        stockvar(5) = -1
        stockvar(6) = -1
        CBlocTemp = New CBlocDXF(5)
        calque = ""
        ligne = ""

        While (z < (Lcount - 1))
            ligneprec = ligne
            ligne = TableauDXF(z).Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
            ligne = ligne.Replace("  ", " ")
            traiteBlocks(ligne, z)
            If stopboucle = 1 Then
                stopboucle = 2 ' prochain tour
            End If
            If stopboucle = 2 Then 'passage a l'action

                Select Case ligneprec.ToUpper()
                    Case (" 8") 'calque
                        calque = ligne.ToUpper()
                    Case (" 10") 'x
                        CBlocTemp = New CBlocDXF(5)
                        CBlocTemp.X = CSng(ligne)
                    Case (" 20") 'y de depart
                        CBlocTemp.Y = CSng(ligne)
                    Case (" 40") 'taille du texte
                        hauteurTexte = CSng(ligne)
                    Case (" 41") 'largeur du texte
                        angRotation = CSng(ligne)
                    Case (" 43")
                        amplitudeRot = CSng(ligne)
                    Case (" 44")
                    Case (" 50")
                    Case (" 71") 'Justification verticale
                    Case (" 72") 'Justification horizontale
                    Case (" 73")
                    Case (" 1") 'texte
                        ' Only the code 1 text is stored, and code 3 continuation chunks are not
                        ' read. The text is taken from the file line as written.
                        CBlocTemp.TEXTE = TableauDXF(z)

                        ' X1 adds the code 41 value to X and Y1 takes the height from Y: X 10, Y
                        ' 50, code 41 of 30 and height 2.5 give X1 40 and Y1 47.5.
                        CBlocTemp.X1 = CBlocTemp.X + angRotation
                        CBlocTemp.Y1 = CBlocTemp.Y - hauteurTexte
                        CBlocTemp.X = CBlocTemp.X
                        CBlocTemp.Y = CBlocTemp.Y
                        CBlocTemp.TexteHeight = hauteurTexte

                        If controleCalque(calque) Then
                            If stopboucle = 2 Then 'on met dans fichier si c'est un calque valide
                                CBlocTemp.CouleurDXF = couleurDXF
                                CBlocTemp.ligneDXF = "MTEXT : ligneDXF N°" & z & " CouleurDXF:" & CBlocTemp.CouleurDXF
                                CBlocTemp.Block = BlockID
                                objetsDXF.Add(CBlocTemp)
                                stopboucle = 0
                            End If
                        End If
                        stopboucle = 0


                    Case (" 31")

                    Case (" 62") 'couleur en ligne de commande
                        couleurDXF = ligne.Trim
                    Case (" 48")
                        CBlocTemp.SCALE = CSng(ligne)
                    Case Else
                End Select
            End If

            If ligne.ToUpper() = "MTEXT" Then
                stopboucle = 1
                couleurDXF = "0"
            End If
            z += 1
        End While
    End Sub
    ''' <summary>
    ''' Joins each SPLINE's consecutive code 10/20 points with straight type-1 segments, with no
    ''' closing segment. Under On Error Resume Next a value CSng can't read leaves the old value in
    ''' place and the scan goes on.
    ''' </summary>
    Public Sub trouveSplines()
        Dim z As Integer
        Dim calque As String
        Dim couleurDXF As String
        Dim ligne As String
        Dim ligneprec As String
        Dim compte As Int16
        Dim stopboucle As Int16
        Dim depart As Boolean
        Dim ptArrivee As PointF
        Dim CBlocTemp As CBlocDXF
        On Error Resume Next

        stockvar(3) = -1
        stockvar(4) = -1
        stockvar(5) = -1
        stockvar(6) = -1
        CBlocTemp = New CBlocDXF(1)
        nbpoint = ""
        calque = ""
        ligne = ""
        stopboucle = 0
        couleurDXF = ""

        While (z < (Lcount - 1))

            ligneprec = ligne
            ligne = TableauDXF(z).Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
            ligne = ligne.Replace("  ", " ")
            traiteBlocks(ligne, z)
            If stopboucle = 1 Then 'passage a l'action
                Select Case ligneprec.ToUpper()

                    Case " 8"
                        calque = ligne.ToUpper()
                    Case " 10"
                        stockvar(3) = CSng(ligne)
                        compte += 1
                    Case " 20"
                        stockvar(4) = CSng(ligne)
                        compte += 1
                        ' The first point of each spline only sets ptArrivee; each later point is
                        ' joined back to the one before it.
                        If depart = True Then
                            stockvar(5) = ptArrivee.X
                            stockvar(6) = ptArrivee.Y
                            If controleCalque(calque) Then
                                CBlocTemp = New CBlocDXF(1)
                                CBlocTemp.ligneDXF = "SPLINE : ligneDXF N°" & z
                                CBlocTemp.Block = BlockID
                                CBlocTemp.CouleurDXF = couleurDXF
                                CBlocTemp.X = stockvar(3)
                                CBlocTemp.Y = stockvar(4)
                                CBlocTemp.X1 = stockvar(5)
                                CBlocTemp.Y1 = stockvar(6)
                                If stockvar(3) <> -1 And stockvar(4) <> -1 And stockvar(5) <> -1 And stockvar(6) <> -1 Then
                                    objetsDXF.Add(CBlocTemp)
                                End If
                            End If
                        End If
                        ptArrivee.X = stockvar(3)
                        ptArrivee.Y = stockvar(4)
                        depart = True
                    Case " 31"
                    Case " 62"
                        couleurDXF = ligne
                    Case Else
                End Select
            End If
            ' The run ends at the next end name from controlEnd; SPLINE itself counts only after a
            ' "0" code line, so a following spline closes this run and restarts just below.
            If controlEnd(ligne, ligneprec) And stopboucle <> 0 Then
                stopboucle = 0
                couleurDXF = ""
            End If
            If ligne.ToUpper() = "SPLINE" Then
                stopboucle = 1
                depart = False
                nbpoint = ""
                couleurDXF = ""
            End If
            z += 1
        End While

    End Sub
#End Region
#Region " Methodes annexes public... "
    ''' <summary>
    ''' The empty-BlockID test keeps the first name if a second BLOCK comes before ENDBLK. Only
    ''' ENDBLK clears the name, so a scan over a BLOCK without ENDBLK carries the name into the next
    ''' finder.
    ''' </summary>
    Public Sub traiteBlocks(ByVal ligne As String, ByVal a As Integer)

        If ligne.ToUpper = "BLOCK" And BlockID = "" Then
            BlockID = trouveIdBlock(a)
        End If
        If ligne.ToUpper = "ENDBLK" And BlockID <> "" Then
            BlockID = ""
        End If
    End Sub

    ''' <summary>
    ''' Adds a type-10 marker per INSERT from codes 2 (block name), 10 and 20, and at code 20 calls
    ''' insertAllElementsOfBlocks to place copies of that block's members at the insertion point.
    ''' </summary>
    Public Sub trouveInsert()
        Dim z As Integer
        Dim calque As String
        Dim ligne As String
        Dim ligneIdBlock As String
        Dim ligneprec As String
        Dim stopboucle As Int16
        Dim CBlocTemp As CBlocDXF
        Dim couleurDXF As String = ""
        ' Copies go to this separate list and are appended only after the scan, so objetsDXF
        ' doesn't grow while insertAllElementsOfBlocks walks it and a placed copy is never copied
        ' again by a later INSERT.
        objetsByBlockDXF = New LANROVEL.CBlocDXFs

        CBlocTemp = New CBlocDXF(10)
        calque = ""
        ligneIdBlock = ""
        ligne = ""

        While (z < (Lcount - 1))
            ligneprec = ligne
            ligne = TableauDXF(z).Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
            ligne = ligne.Replace("  ", " ")
            traiteBlocks(ligne, z)
            If stopboucle = 1 Then
                stopboucle = 2 ' prochain tour
            End If
            If stopboucle = 2 Then 'passage a l'action

                Select Case ligneprec.ToUpper()
                    Case (" 8") 'calque
                        calque = ligne.ToUpper()
                    Case (" 2") 'id block
                        ' ligneIdBlock isn't cleared per INSERT, so one without code 2 reuses the
                        ' previous block name.
                        ligneIdBlock = ligne.Trim()
                    Case (" 10") 'x
                        CBlocTemp = New CBlocDXF(10)
                        CBlocTemp.X = CSng(ligne)
                    Case (" 20") 'y de depart
                        CBlocTemp.Y = CSng(ligne)

                        ' This repeats controleCalque's layer test without its inside-a-block
                        ' clause, so an INSERT within a block definition is kept only if its layer
                        ' matches or every layer is selected.
                        If stopboucle = 2 AndAlso (Trim(stockcalque(NumCalque)) = Trim(calque) Or Trim(stockcalque(NumCalque)).Replace("_", "") = Trim(calque) Or NumCalque = 0) Then
                            CBlocTemp.Block = ligneIdBlock
                            CBlocTemp.ligneDXF = "INSERT : ligneDXF N°" & z
                            If couleurDXF <> "" Then CBlocTemp.CouleurDXF = couleurDXF
                            objetsDXF.Add(CBlocTemp)
                            insertAllElementsOfBlocks(ligneIdBlock, CBlocTemp.X, CBlocTemp.Y)
                        End If

                        stopboucle = 0
                    Case (" 62") 'couleur
                        couleurDXF = ligne.Trim()
                    Case Else
                End Select
            End If

            If ligne.ToUpper() = "INSERT" Then
                If stopboucle = 2 Then
                    stopboucle = 0
                End If
                calque = ""
                couleurDXF = ""
                stopboucle = 1
            End If
            z += 1
        End While

        transfertBlocks()


    End Sub
    ''' <summary>
    ''' Scans forward from line a and returns the trimmed value after the first " 2" code line,
    ''' which for a BLOCK line is the block's name. If none is found, the stopping index is returned
    ''' as text, for example the value of Lcount - 1.
    ''' </summary>
    Public Function trouveIdBlock(ByVal a As Integer) As String
        Dim ligne As String
        Dim ligneprec As String
        ligne = ""


        While (a < (Lcount - 1))
            ligneprec = ligne
            Try
                ligne = TableauDXF(a).Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
            Catch mye As Exception
                ligne = ""
            End Try

            ligne = ligne.Replace("  ", " ")

            Select Case ligneprec.ToUpper()
                Case (" 2")

                    Return ligne.Trim

                Case Else
            End Select

            a += 1
        End While
        Return CType(a, String)
    End Function
#End Region
#Region " Methodes ... "
    ''' <summary>
    ''' Tells whether a line ends an open LWPOLYLINE or SPLINE run. TEXT, POINT, ELLIPSE and SPLINE
    ''' count only when the line before is the "0" entity code, so a value equal to one of them
    ''' doesn't end the run; the other names end it wherever they appear. Entity types not listed
    ''' leave the run open.
    ''' </summary>
    Private Function controlEnd(ByVal ligne As String, ByVal ligneprec As String) As Boolean
        Dim tmpcontrolEnd As Boolean = False
        If ligne.ToUpper() = "ENDSEC" Or ligne.ToUpper() = "HATCH" Or ligne.ToUpper() = "LINE" Or ligne.ToUpper() = "ARC" Or ligne.ToUpper() = "CIRCLE" Then
            tmpcontrolEnd = True
        End If
        If ligne.ToUpper() = "INSERT" Or ligne.ToUpper() = "MTEXT" Or ligne.ToUpper() = "SOLID" Or ligne.ToUpper() = "ENDBLK" Then
            tmpcontrolEnd = True
        End If
        If ligne.ToUpper() = "LWPOLYLINE" Or ligne.ToUpper() = "POLYLINE" Then
            tmpcontrolEnd = True
        End If
        If ligneprec.Trim() = "0" AndAlso (ligne.ToUpper() = "TEXT" Or ligne.ToUpper() = "POINT" Or ligne.ToUpper() = "ELLIPSE" Or ligne.ToUpper() = "SPLINE") Then
            tmpcontrolEnd = True
        End If
        Return tmpcontrolEnd
    End Function
    ''' <summary>
    ''' Example with stockcalque(NumCalque) = "MUR_EXT": "MUR_EXT" and "MUREXT" pass, "MUR" does
    ''' not. Index 0 or a non-empty BlockID passes every layer.
    ''' </summary>
    Private Function controleCalque(ByVal calque As String) As Boolean
        Dim tmpcontrolecalque As Boolean = False
        If Trim(stockcalque(NumCalque)) = Trim(calque) Or Trim(stockcalque(NumCalque)).Replace("_", "") = Trim(calque) Or NumCalque = 0 Or BlockID <> "" Then
            tmpcontrolecalque = True
        End If
        Return tmpcontrolecalque
    End Function
    ''' <summary>
    ''' Copies each object tagged IdBlock, INSERT markers aside, moved by the insertion point only: a member at (2,3)
    ''' inserted at (100,50) lands at (102,53). Text, text height and scale are not copied. An empty
    ''' IdBlock copies nothing.
    ''' </summary>
    Private Function insertAllElementsOfBlocks(ByVal IdBlock As String, ByVal px As Single, ByVal py As Single) As Boolean
        Dim z As Integer
        Dim objet As CBlocDXF
        Dim objetADD As CBlocDXF
        ' Walks objetsDXF by index, so the block members must already have been added by the
        ' earlier finders.
        While z <= objetsDXF.Count - 1
            objet = objetsDXF(z)
            If IdBlock <> "" AndAlso objet.Block = IdBlock AndAlso objet.TypeGeo <> 10 Then
                objetADD = New CBlocDXF(objet.TypeGeo)
                objetADD.X = px + objet.X
                objetADD.Y = py + objet.Y
                objetADD.X1 = px + objet.X1
                objetADD.Y1 = py + objet.Y1
                objetADD.AngelDep = objet.AngelDep
                objetADD.AngelEcart = objet.AngelEcart
                objetADD.RAYON = objet.RAYON
                objetADD.CouleurDXF = objet.CouleurDXF
                ' The source text keeps " IdBlock:" and the name appended, so a copy can be traced
                ' to its definition.
                objetADD.ligneDXF = objet.ligneDXF & " IdBlock:" & IdBlock
                objetsByBlockDXF.Add(objetADD)
            End If
            z += 1
        End While
    End Function
    ''' <summary>
    ''' Appends every placed copy after all other objects, in the order the INSERTs were met.
    ''' </summary>
    Private Function transfertBlocks() As Boolean
        Dim z As Integer
        Dim objet As CBlocDXF
        While z <= objetsByBlockDXF.Count - 1
            objet = objetsByBlockDXF(z)
            objetsDXF.Add(objet)
            z += 1
        End While
    End Function
    ''' <summary>
    ''' Uses current-culture ToString, so x 12.5 and y 3 give "12,5#3!" under a culture whose
    ''' decimal separator is a comma.
    ''' </summary>
    Public Function addPointString() As String
        Dim str As String

        str = stockvar(3).ToString & "#" & stockvar(4).ToString & "!"

        Return str
    End Function
    ''' <summary>
    ''' Returns the counter-clockwise sweep in degrees from a6 to a7, wrapping through 0. Examples:
    ''' 30 to 90 gives 60; 300 to 60 gives 60 + 60 = 120; 90 to 360 treats 360 as 0, then as 360
    ''' again, giving 270; equal angles give 0.
    ''' </summary>
    Private Function calculAngleEcart(ByVal a6 As Single, ByVal a7 As Single) As Single
        If a6 = 360 Then a6 = 0
        If a7 = 360 Then a7 = 0

        If a6 > a7 AndAlso a7 = 0 Then
            a7 = 360
        End If
        Dim alpha As Single = 0
        If (a7 > a6) Then
            alpha = a7 - a6
        End If
        If a6 > a7 Then
            a6 = 360 - a6
            alpha = a6 + a7
        End If
        Return alpha

    End Function
    ''' <summary>
    ''' Uses only the end angle: the result is 360 - a7, so an end of 90 gives 270, whatever a6 and
    ''' ecart are.
    ''' </summary>
    Private Function calculAngleDep(ByVal a6 As Single, ByVal a7 As Single, ByVal ecart As Single) As Single
        Dim a8 As Single
        a8 = 360 - a7
        Return a8
    End Function
#End Region

End Class
