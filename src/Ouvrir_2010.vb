''' <summary>
''' Reads drawing files saved as XML and turns them back into in-memory data. One routine fills the
''' tables and settings of a FormDessin from a whole file. A second merges another file's geometry
''' and texts into a form already in use, scaled, shifted and put on a chosen layer. A function
''' builds a CEntitys list from the geometry section alone. Every reader walks the child elements of
''' named sections in document order: a var0 child opens a new row of a two-dimensional table and
''' later varN children fill column N of that row, while ID and endbloc children open and close
''' object records.
''' </summary>
Module Ouvrir_2010

    ''' <summary>
    ''' Loads a complete drawing into Fdessin, section by section: layers, general settings,
    ''' geometry, intersections, dimensions, dimension texts, tool magazine, FAO functions,
    ''' illustrations and texts. Rows are counted per section, so each table is filled from row 0,
    ''' or row 1 for the tool magazine. Existing rows beyond those read are left as they were, and
    ''' illustrations and texts are appended to the form's collections rather than replacing them.
    ''' </summary>
    Sub OuvrirFichierXml(ByVal PathSave As String, ByVal Fdessin As FormDessin)

        Dim varmessage As String = "DEPART OPEN"
        Try
            ' Ouvrir un flux XML en lecture
            Dim documentXml As New System.Xml.XmlDocument()
            ' With no resolver, the parser does not fetch external DTDs or entities named in the
            ' file.
            documentXml.XmlResolver = Nothing
            Try
                ' A load failure is reported and leaves the sub at once, before the MemSave
                ' assignment at the end.
                documentXml.Load(PathSave)
            Catch ex As Exception
                MsgBox("Erreur chargement fichier")
                MsgBox(ex.Message)
                Exit Sub
            End Try

            ' Row counter shared by the table sections: -1 means no row yet, so the first var0
            ' moves it to row 0.
            Dim nombre As Integer = -1
            ' Running number given to layers whose var1 value is nonzero.
            Dim i As Integer = -1
            Dim noeuds2, _
              noeuds1, _
              noeuds3 As Xml.XmlNodeList
            noeuds1 = documentXml.DocumentElement.GetElementsByTagName("calque")
            ' Each calque element holds one or more records. var0 must come first in each record,
            ' because only var0 advances the row and the other fields write to the current one.
            For Each noeud1 As Xml.XmlNode In noeuds1
                For Each noeud2 As Xml.XmlNode In noeud1.ChildNodes
                    If noeud2.LocalName = "var0" Then
                        nombre += 1
                        Fdessin.fichiercalque(0, nombre) = Enregistrement_2010.trouveval(noeud2.InnerText)
                    End If
                    If noeud2.LocalName = "var1" Then
                        Fdessin.fichiercalque(1, nombre) = Enregistrement_2010.trouveval(noeud2.InnerText)
                        If Fdessin.fichiercalque(1, nombre) <> 0 Then
                            i += 1
                            ' Only layers with a nonzero var1 get a sequence number. For example,
                            ' var1 values 5, 0, 3 give indexcalque(0) = 0 and indexcalque(2) = 1,
                            ' and row 1 keeps its previous index.
                            Fdessin.indexcalque(nombre) = CShort(i)
                        End If
                    End If

                    If noeud2.LocalName = "var2" Then
                        Fdessin.fichiercalque(2, nombre) = Enregistrement_2010.trouveval(noeud2.InnerText)
                    End If

                    If noeud2.LocalName = "var3" Then
                        Fdessin.fichiercalque(3, nombre) = Enregistrement_2010.trouveval(noeud2.InnerText)
                    End If

                    If noeud2.LocalName = "calquenom" Then
                        Fdessin.calquenom(nombre) = noeud2.InnerText
                    End If

                Next
            Next
            ' Called once, after every layer row and name has been read.
            ModuleCalques.Calque_Chargement(Fdessin)

            '-----------------------------------------------------------------------------
            nombre = -1
            noeuds1 = documentXml.DocumentElement.GetElementsByTagName("infos")
            For Each noeud1 As Xml.XmlNode In noeuds1
                For Each noeud2 As Xml.XmlNode In noeud1.ChildNodes
                    If noeud2.LocalName = "zoom" Then
                        ' The infos section sets scalar fields only, so the row counter reset just
                        ' before it is unused here and is still -1 when geometrie starts.
                        Fdessin.zoom = Enregistrement_2010.trouveval(noeud2.InnerText)
                    End If
                    If noeud2.LocalName = "fileimage" Then
                        Fdessin.fileimage = noeud2.InnerText
                    End If
                    If noeud2.LocalName = "sizeimageX" Then
                        Fdessin.sizeimage.X = Enregistrement_2010.trouveval(noeud2.InnerText)
                    End If
                    If noeud2.LocalName = "sizeimageY" Then
                        Fdessin.sizeimage.Y = Enregistrement_2010.trouveval(noeud2.InnerText)
                    End If
                    If noeud2.LocalName = "locationimageX" Then
                        Fdessin.locationimage.X = Enregistrement_2010.trouveval(noeud2.InnerText)
                    End If
                    If noeud2.LocalName = "locationimageY" Then
                        Fdessin.locationimage.Y = Enregistrement_2010.trouveval(noeud2.InnerText)
                    End If
                    If noeud2.LocalName = "zoomimage" Then
                        Fdessin.zoomimage = Enregistrement_2010.trouveval(noeud2.InnerText)
                        ' The trackbar works on thirty times the image zoom: 1.5 gives 45. A value
                        ' outside the trackbar's range raises an exception, which the outer
                        ' handler catches, so the later sections are then not read.
                        Fdessin.TrackBarZoomImage.Value = Fdessin.zoomimage * 30

                    End If
                    If noeud2.LocalName = "origineleft" Then
                        Fdessin.origine.Left = Enregistrement_2010.trouveval(noeud2.InnerText)
                    End If
                    If noeud2.LocalName = "originetop" Then
                        Fdessin.origine.Top = Enregistrement_2010.trouveval(noeud2.InnerText)
                    End If
                    If noeud2.LocalName = "originetop" Then
                        Fdessin.origine.Top = Enregistrement_2010.trouveval(noeud2.InnerText)
                    End If
                    If noeud2.LocalName = "sizevariable" Then
                        Fdessin.sizevariable = Enregistrement_2010.trouveval(noeud2.InnerText)
                    End If

                    If noeud2.LocalName = "anglecotvar" Then
                        Fdessin.anglecotvar = Enregistrement_2010.trouveval(noeud2.InnerText)
                    End If
                    If noeud2.LocalName = "longueurcotvar" Then
                        Fdessin.longueurcotvar = Enregistrement_2010.trouveval(noeud2.InnerText)
                    End If

                    If noeud2.LocalName = "fichierimprime1" Then
                        ' Print file entries 1 to 8 are stored as numbers, while the cartouche
                        ' entries below are kept as raw strings.
                        Fdessin.fichierimprime(1) = Enregistrement_2010.trouveval(noeud2.InnerText)
                    End If
                    If noeud2.LocalName = "fichierimprime2" Then
                        Fdessin.fichierimprime(2) = Enregistrement_2010.trouveval(noeud2.InnerText)
                    End If

                    If noeud2.LocalName = "fichierimprime3" Then
                        Fdessin.fichierimprime(3) = Enregistrement_2010.trouveval(noeud2.InnerText)
                    End If
                    If noeud2.LocalName = "fichierimprime4" Then
                        Fdessin.fichierimprime(4) = Enregistrement_2010.trouveval(noeud2.InnerText)
                    End If
                    If noeud2.LocalName = "fichierimprime5" Then
                        Fdessin.fichierimprime(5) = Enregistrement_2010.trouveval(noeud2.InnerText)
                    End If
                    If noeud2.LocalName = "fichierimprime6" Then
                        Fdessin.fichierimprime(6) = Enregistrement_2010.trouveval(noeud2.InnerText)
                    End If
                    If noeud2.LocalName = "fichierimprime7" Then
                        Fdessin.fichierimprime(7) = Enregistrement_2010.trouveval(noeud2.InnerText)
                    End If
                    If noeud2.LocalName = "fichierimprime8" Then
                        Fdessin.fichierimprime(8) = Enregistrement_2010.trouveval(noeud2.InnerText)
                    End If

                    If noeud2.LocalName = "fichiercartouche1" Then
                        Fdessin.fichiercartouche(1) = noeud2.InnerText
                    End If
                    If noeud2.LocalName = "fichiercartouche2" Then
                        Fdessin.fichiercartouche(2) = noeud2.InnerText
                    End If
                    If noeud2.LocalName = "fichiercartouche3" Then
                        Fdessin.fichiercartouche(3) = noeud2.InnerText
                    End If
                    If noeud2.LocalName = "fichiercartouche4" Then
                        Fdessin.fichiercartouche(4) = noeud2.InnerText
                    End If
                    If noeud2.LocalName = "fichiercartouche5" Then
                        Fdessin.fichiercartouche(5) = noeud2.InnerText
                    End If
                    If noeud2.LocalName = "fichiercartouche6" Then
                        Fdessin.fichiercartouche(6) = noeud2.InnerText
                    End If
                    If noeud2.LocalName = "fichiercartouche7" Then
                        Fdessin.fichiercartouche(7) = noeud2.InnerText
                    End If
                    If noeud2.LocalName = "fichiercartouche8" Then
                        Fdessin.fichiercartouche(8) = noeud2.InnerText
                    End If

                    If noeud2.LocalName = "commentairesA" Then
                        Fdessin.commentairesA = noeud2.InnerText
                    End If
                    If noeud2.LocalName = "commentairesB" Then
                        Fdessin.commentairesB = noeud2.InnerText
                    End If
                    If noeud2.LocalName = "FinProg" Then
                        Fdessin.FinProg = noeud2.InnerText
                    End If
                    If noeud2.LocalName = "VitesseMax" Then
                        Fdessin.VitesseMax = Enregistrement_2010.trouveval(noeud2.InnerText)
                    End If

                    If noeud2.LocalName = "ModeAffichage" Then
                        Fdessin.ModeAffichage = Enregistrement_2010.trouveval(noeud2.InnerText)
                        If Fdessin.ModeAffichage = 1 Then
                            ' The form must be given to FormP before ModeIllustration is called on
                            ' it.
                            FormP.fd = Fdessin
                            FormP.ModeIllustration()
                        End If

                    End If

                    If noeud2.LocalName = "ModeInterpolation" Then
                        Fdessin.ModeInterpolation = Enregistrement_2010.trouveval(noeud2.InnerText)
                    End If

                Next
            Next

            '--------------------------------------------------------------------
            noeuds1 = documentXml.DocumentElement.GetElementsByTagName("geometrie")
            For Each noeud1 As Xml.XmlNode In noeuds1
                For Each noeud2 As Xml.XmlNode In noeud1.ChildNodes
                    ' Any child whose name begins with var is a table cell, and the digits after
                    ' var give the column: var12 gives Val("12") = 12.
                    If Mid(noeud2.LocalName, 1, 3) = "var" Then
                        Dim index As Short = Val(Mid(noeud2.LocalName, 4))
                        ' Column 0 starts the next row, so each record's var0 must precede its
                        ' other columns.
                        If index = 0 Then nombre += 1

                        Fdessin.tableaudessin(index, nombre) = Enregistrement_2010.trouveval(noeud2.InnerText)
                    End If
                    ' The params string belongs to the row opened by the latest var0.
                    If noeud2.LocalName = "params" Then
                        Fdessin.TableauParams(nombre) = noeud2.InnerText
                    End If
                Next
            Next

            '-----------------------------------------------------------------------------
            nombre = -1
            noeuds1 = documentXml.DocumentElement.GetElementsByTagName("inters")
            For Each noeud1 As Xml.XmlNode In noeuds1
                For Each noeud2 As Xml.XmlNode In noeud1.ChildNodes
                    If Mid(noeud2.LocalName, 1, 3) = "var" Then

                        Dim index As Short = Val(Mid(noeud2.LocalName, 4))
                        ' Intersections use the same row and column scheme as geometry, counted
                        ' again from -1.
                        If index = 0 Then nombre += 1
                        Fdessin.fichierintersec(index, nombre) = Enregistrement_2010.trouveval(noeud2.InnerText)
                    End If
                Next
            Next

            '-----------------------------------------------------------------------------
            nombre = -1
            noeuds1 = documentXml.DocumentElement.GetElementsByTagName("cotation")
            For Each noeud1 As Xml.XmlNode In noeuds1
                For Each noeud2 As Xml.XmlNode In noeud1.ChildNodes
                    If Mid(noeud2.LocalName, 1, 3) = "var" Then

                        Dim index As Short = Val(Mid(noeud2.LocalName, 4))
                        If index = 0 Then nombre += 1
                        ' Dimension values are numbers, stored column first like the geometry
                        ' table.
                        Fdessin.fichiercotation(index, nombre) = Enregistrement_2010.trouveval(noeud2.InnerText)
                    End If
                Next
            Next

            '-----------------------------------------------------------------------------
            nombre = -1
            noeuds1 = documentXml.DocumentElement.GetElementsByTagName("textcotation")
            For Each noeud1 As Xml.XmlNode In noeuds1
                For Each noeud2 As Xml.XmlNode In noeud1.ChildNodes
                    If Mid(noeud2.LocalName, 1, 3) = "var" Then
                        Dim index As Short = Val(Mid(noeud2.LocalName, 4))
                        If index = 0 Then nombre += 1
                        Try
                            ' The text table is indexed row first, the reverse of the other
                            ' tables. An out-of-range cell is reported here and loading continues
                            ' with the next child instead of aborting.
                            Fdessin.textcotation(nombre, index) = noeud2.InnerText
                        Catch ex As Exception
                            MsgBox("erreur de chargement cotation")
                        End Try
                    End If
                Next
            Next
            '-----------------------------------------------------------------------------
            nombre = 0
            ' Starting at 0 puts the first tool in row 1, so row 0 of MagOutils is never written
            ' by this loop.
            noeuds1 = documentXml.DocumentElement.GetElementsByTagName("magOutils")
            For Each noeud1 As Xml.XmlNode In noeuds1
                For Each noeud2 As Xml.XmlNode In noeud1.ChildNodes
                    If Mid(noeud2.LocalName, 1, 3) = "var" Then
                        Dim index As Short = Val(Mid(noeud2.LocalName, 4))
                        If index = 0 Then nombre += 1
                        Fdessin.MagOutils(nombre, index) = noeud2.InnerText

                    End If

                Next
            Next

            '-----------------------------------------------------------------------------
            nombre = -1
            noeuds1 = documentXml.DocumentElement.GetElementsByTagName("fonctionFao")
            For Each noeud1 As Xml.XmlNode In noeuds1
                For Each noeud2 As Xml.XmlNode In noeud1.ChildNodes
                    If Mid(noeud2.LocalName, 1, 3) = "var" Then
                        Dim index As Short = Val(Mid(noeud2.LocalName, 4))
                        If index = 0 Then nombre += 1
                        ' Numeric FAO values go to FonctionFao and advance the row on var0.
                        Fdessin.FonctionFao(nombre, index) = Enregistrement_2010.trouveval(noeud2.InnerText)
                    End If
                    ' strN children never advance the row. They fill column N of FonctionFaoString
                    ' for the record opened by the latest var0.
                    If Mid(noeud2.LocalName, 1, 3) = "str" Then
                        Dim index As Short = Val(Mid(noeud2.LocalName, 4))
                        Fdessin.FonctionFaoString(nombre, index) = noeud2.InnerText

                    End If
                Next
            Next
            '---------------------------------------------------------------------------------------
            noeuds1 = documentXml.DocumentElement.GetElementsByTagName("illustrations")
            ' Holder used until the first ID. Fields read before any ID land on this instance.
            Dim illus As New CIllustration(1)

            For Each noeud1 As Xml.XmlNode In noeuds1
                For Each noeud2 As Xml.XmlNode In noeud1.ChildNodes
                    ' Each ID starts a fresh illustration, so the previous one is kept only if an
                    ' endbloc came before this ID.
                    If noeud2.LocalName = "ID" Then
                        illus = New CIllustration(1)
                        illus.ID = noeud2.InnerText
                    End If
                    If noeud2.LocalName = "X" Then
                        illus.X = Enregistrement_2010.trouveval(noeud2.InnerText)

                    End If

                    If noeud2.LocalName = "Y" Then
                        illus.Y = Enregistrement_2010.trouveval(noeud2.InnerText)

                    End If
                    If noeud2.LocalName = "Width" Then
                        illus.Width = Enregistrement_2010.trouveval(noeud2.InnerText)
                    End If
                    If noeud2.LocalName = "Height" Then
                        illus.Height = Enregistrement_2010.trouveval(noeud2.InnerText)
                    End If
                    If noeud2.LocalName = "Rotation" Then
                        illus.Rotation = Enregistrement_2010.trouveval(noeud2.InnerText)
                    End If
                    If noeud2.LocalName = "Proportion" Then
                        illus.Proportion = Enregistrement_2010.trouveval(noeud2.InnerText)
                    End If
                    If noeud2.LocalName = "imageUrl" Then
                        illus.imageUrl = noeud2.InnerText
                    End If
                    If noeud2.LocalName = "Rot_Diagonale" Then
                        illus.Rot_Diagonale = Enregistrement_2010.trouveval(noeud2.InnerText)
                    End If
                    ' The current object is added by reference. Two endbloc children without an ID
                    ' between them add the same instance twice.
                    If noeud2.LocalName = "endbloc" Then
                        Fdessin.Illustrations.Add(illus)
                    End If
                Next
            Next
            '---------------------------------------------------------------------------------------------------------------
            noeuds1 = documentXml.DocumentElement.GetElementsByTagName("textes")
            ' Texts follow the same ID to endbloc record scheme as the illustrations.
            Dim txt As New CTexte

            For Each noeud1 As Xml.XmlNode In noeuds1
                For Each noeud2 As Xml.XmlNode In noeud1.ChildNodes
                    ' A new CTexte per ID keeps the instances already added to Fdessin.Textes from
                    ' being overwritten by the next record.
                    If noeud2.LocalName = "ID" Then
                        txt = New CTexte
                        txt.ID = noeud2.InnerText
                    End If
                    If noeud2.LocalName = "X" Then
                        txt.X = Enregistrement_2010.trouveval(noeud2.InnerText)
                    End If
                    If noeud2.LocalName = "Y" Then
                        txt.Y = Enregistrement_2010.trouveval(noeud2.InnerText)
                    End If
                    If noeud2.LocalName = "Width" Then
                        txt.Width = Enregistrement_2010.trouveval(noeud2.InnerText)
                    End If
                    If noeud2.LocalName = "Height" Then
                        txt.Height = Enregistrement_2010.trouveval(noeud2.InnerText)
                    End If
                    If noeud2.LocalName = "Texte" Then
                        txt.Texte = noeud2.InnerText
                    End If
                    If noeud2.LocalName = "_Sizetexte" Then
                        txt._Sizetexte = Enregistrement_2010.trouveval(noeud2.InnerText)
                    End If
                    If noeud2.LocalName = "Calque" Then
                        txt.Calque = Enregistrement_2010.trouveval(noeud2.InnerText)
                    End If
                    If noeud2.LocalName = "Aligne" Then
                        txt.Aligne = Enregistrement_2010.trouveval(noeud2.InnerText)
                    End If

                    If noeud2.LocalName = "endbloc" Then
                        Fdessin.Textes.Add(txt)
                    End If
                Next
            Next

        Catch ex As Exception
            ' Any other exception during parsing ends the load here, leaving the data already
            ' assigned in place.
            MsgBox("erreur d'ouverture de fichier")
            MsgBox(ex.Message)

        End Try

        ' Reached after a full load and after an error caught above, but not after a failed Load,
        ' which leaves through Exit Sub.
        Fdessin.MemSave = True


    End Sub

    ''' <summary>
    ''' Adds the geometry and texts of another drawing file to Fdessin. Each position is divided by
    ''' Zoom_Print and shifted by origine_Print, each size is divided by Zoom_Print, and every
    ''' imported element is put on layer numcalque. New geometry rows are placed after the first
    ''' free row of tableaudessin, and texts are appended to Fdessin.Textes.
    ''' </summary>
    Public Sub OuvrirPartialFichierXml(ByVal PathOpen As String, ByVal Zoom_Print As Single, ByVal origine_Print As Point, ByVal numcalque As Integer, ByVal Fdessin As FormDessin)
        Dim varmessage As String = "DEPART OPEN"
        Try
            ' Ouvrir un flux XML en lecture
            Dim documentXml As New System.Xml.XmlDocument()
            ' As in the full load, no external DTDs or entities are fetched.
            documentXml.XmlResolver = Nothing
            Try
                documentXml.Load(PathOpen)
            Catch ex As Exception
                ' The message includes the path, so the user can see which file failed to load.
                MsgBox("Erreur chargement fichier" + PathOpen)
                MsgBox(ex.Message)
                Exit Sub
            End Try

            Dim nombre As Integer = -1
            ' i starts at 0, so the free-row scan starts at row 0.
            Dim i As Integer
            Dim noeuds2, _
              noeuds1, _
              noeuds3 As Xml.XmlNodeList


            '-----------------------------------------------------------------------------

            noeuds1 = documentXml.DocumentElement.GetElementsByTagName("infos")
            For Each noeud1 As Xml.XmlNode In noeuds1
                For Each noeud2 As Xml.XmlNode In noeud1.ChildNodes
                    If noeud2.LocalName = "zoom" Then
                    End If

                    If noeud2.LocalName = "origineleft" Then
                    End If
                    If noeud2.LocalName = "originetop" Then
                    End If
                Next
            Next

            '--------------------------------------------------------------------------
            Do While Fdessin.tableaudessin(1, i) <> 0
                i += 1
            Loop
            ' The scan stops at the first row whose column 1 is 0. That row is set to 255 so it no
            ' longer reads as free to this scan, and it separates the existing rows from the
            ' imported ones.
            Fdessin.tableaudessin(1, i) = 255

            ' Starting the counter at the marker row means the first var0 moves it one row
            ' further. With rows 0 to 4 in use, row 5 gets 255 and the import fills rows 6, 7 and
            ' onward.
            nombre = i
            noeuds1 = documentXml.DocumentElement.GetElementsByTagName("geometrie")
            For Each noeud1 As Xml.XmlNode In noeuds1
                For Each noeud2 As Xml.XmlNode In noeud1.ChildNodes
                    If Mid(noeud2.LocalName, 1, 3) = "var" Then
                        Dim index As Short = Val(Mid(noeud2.LocalName, 4))
                        ' Every var0 advances the target row, whatever column values follow.
                        If index = 0 Then nombre += 1

                        ' Columns 3 to 7 are handled apart from the rest because they hold the
                        ' values that are converted to the drawing's coordinates.
                        If index = 3 Or index = 4 Or index = 5 Or index = 6 Or index = 7 Then

                            ' The conversion depends on column 1 of the same row, so var1 must
                            ' come before var3 to var6 in each record. Only rows whose column 1 is
                            ' 1 get these columns written.
                            If Fdessin.tableaudessin(1, nombre) = 1 Then
                                ' Worked example: a stored 200 with Zoom_Print 2 and
                                ' origine_Print.X 50 gives 200 / 2 + 50 = 150. Even columns use
                                ' origine_Print.Y in the same way.
                                If index = 3 Or index = 5 Then Fdessin.tableaudessin(index, nombre) = Enregistrement_2010.trouveval(noeud2.InnerText) / Zoom_Print + origine_Print.X
                                If index = 4 Or index = 6 Then Fdessin.tableaudessin(index, nombre) = Enregistrement_2010.trouveval(noeud2.InnerText) / Zoom_Print + origine_Print.Y


                            End If
                        Else
                            ' Column 2 is replaced by numcalque, so every imported row lands on
                            ' the chosen layer whatever the file says.
                            If index = 2 Then
                                Fdessin.tableaudessin(index, nombre) = numcalque
                            Else
                                ' Column 9 is forced to 0 for imported rows instead of being read
                                ' from the file.
                                If index = 9 Then
                                    Fdessin.tableaudessin(index, nombre) = 0

                                Else
                                    Fdessin.tableaudessin(index, nombre) = Enregistrement_2010.trouveval(noeud2.InnerText)
                                End If

                            End If


                        End If

                    End If
                    ' Params follow the same row as the geometry record they come after.
                    If noeud2.LocalName = "params" Then
                        Fdessin.TableauParams(nombre) = noeud2.InnerText
                    End If
                Next
            Next

            '----------------------------------------------------------------------------------------
            noeuds1 = documentXml.DocumentElement.GetElementsByTagName("textes")
            Dim txt As New CTexte

            For Each noeud1 As Xml.XmlNode In noeuds1
                For Each noeud2 As Xml.XmlNode In noeud1.ChildNodes
                    If noeud2.LocalName = "ID" Then
                        txt = New CTexte
                        ' The layer is set from numcalque when the record starts. This routine
                        ' reads no Calque child, so the file's layer never overrides it.
                        txt.Calque = numcalque

                        txt.ID = noeud2.InnerText
                    End If
                    If noeud2.LocalName = "X" Then

                        ' Positions are scaled and shifted like geometry points: X = stored /
                        ' Zoom_Print + origine_Print.X.
                        txt.X = Enregistrement_2010.trouveval(noeud2.InnerText) / Zoom_Print + origine_Print.X
                    End If
                    If noeud2.LocalName = "Y" Then
                        txt.Y = Enregistrement_2010.trouveval(noeud2.InnerText) / Zoom_Print + origine_Print.Y
                    End If
                    If noeud2.LocalName = "Width" Then
                        ' Sizes are only divided by Zoom_Print, with no offset, since they are
                        ' lengths rather than positions.
                        txt.Width = Enregistrement_2010.trouveval(noeud2.InnerText) / Zoom_Print
                    End If
                    If noeud2.LocalName = "Height" Then
                        txt.Height = Enregistrement_2010.trouveval(noeud2.InnerText) / Zoom_Print
                    End If
                    If noeud2.LocalName = "Texte" Then
                        txt.Texte = noeud2.InnerText
                    End If
                    If noeud2.LocalName = "_Sizetexte" Then
                        ' Text size is scaled by the same factor as the box, so it stays in
                        ' proportion when the import is zoomed.
                        txt._Sizetexte = Enregistrement_2010.trouveval(noeud2.InnerText) / Zoom_Print
                    End If

                    If noeud2.LocalName = "Aligne" Then
                        txt.Aligne = Enregistrement_2010.trouveval(noeud2.InnerText)
                    End If

                    ' As in the full load, a record is kept only when its endbloc is reached.
                    If noeud2.LocalName = "endbloc" Then
                        Fdessin.Textes.Add(txt)
                    End If
                Next
            Next

        Catch ex As Exception
            ' A parsing error stops the import, and rows and texts already added stay in Fdessin.
            MsgBox("erreur d'ouverture de fichier")
            MsgBox(ex.Message)

        End Try

        ' Set after a finished import and after a caught error, but not after a failed Load.
        Fdessin.MemSave = True
    End Sub

    ''' <summary>
    ''' Reads only the geometrie section into local tables and converts it into a CEntitys list,
    ''' without touching any form. Rows with kind 1, 2 or 3 in column 1 become CEntity objects. A
    ''' file that cannot be loaded yields an empty list, not a message.
    ''' </summary>
    Function OuvrirFichierXml(ByVal PathSave As String) As CEntitys

        ' Local table of 16 columns by 100001 rows. It is filled only for as many records as the
        ' file holds, and the remaining rows stay 0, which ends the conversion loop below.
        Dim tableaudessin(15, 100000) As Single
        Dim tableauparams(100000) As String
        ' Ouvrir un flux XML en lecture
        Dim documentXml As New System.Xml.XmlDocument()
        documentXml.XmlResolver = Nothing
        ' Only the load is guarded: an error while filling the table, such as a column above 15 or
        ' more than 100001 records, reaches the caller.
        Try
            documentXml.Load(PathSave)
        Catch ex As Exception
            Dim entsVides As New CEntitys
            Return entsVides
        End Try

        ' -1 makes the first var0 fill row 0, which is where the conversion scan begins.
        Dim nombre As Integer = -1
        Dim invention, i As Integer
        i = 0
        Dim noeuds2, _
          noeuds1, _
          noeuds3 As Xml.XmlNodeList

        Dim ents As New CEntitys
        '-------------------------------------------------------------------------
        noeuds1 = documentXml.DocumentElement.GetElementsByTagName("geometrie")
        For Each noeud1 As Xml.XmlNode In noeuds1
            For Each noeud2 As Xml.XmlNode In noeud1.ChildNodes
                If Mid(noeud2.LocalName, 1, 3) = "var" Then

                    Dim index As Short = Val(Mid(noeud2.LocalName, 4))
                    ' Same row rule as the form loaders: var0 opens the row and must precede its
                    ' other columns.
                    If index = 0 Then nombre += 1

                    tableaudessin(index, nombre) = Enregistrement_2010.trouveval(noeud2.InnerText)

                End If
                ' Params are collected per row but are not used when building the entities below.
                If noeud2.LocalName = "params" Then
                    tableauparams(nombre) = noeud2.InnerText
                End If

            Next
        Next
        ' Rows are read in order until the first whose column 1 is 0. A record with kind 0
        ' therefore ends the list, even if later rows hold data.
        Do While tableaudessin(1, i) <> 0

            Select Case tableaudessin(1, i)
                ' Kind 1 takes two points: columns 3 and 4 for X and Y, columns 5 and 6 for X1 and
                ' Y1.
                Case 1
                    Dim ent As New CEntity(1)
                    ent.X = tableaudessin(3, i)
                    ent.Y = tableaudessin(4, i)

                    ent.X1 = tableaudessin(5, i)
                    ent.Y1 = tableaudessin(6, i)
                    ents.Add(ent)

                ' Kind 2 takes a centre from columns 3 and 4 and a radius from column 5.
                Case 2
                    Dim ent As New CEntity(2)
                    ent.X = tableaudessin(3, i)
                    ent.Y = tableaudessin(4, i)
                    ent.RAYON = tableaudessin(5, i)
                    ents.Add(ent)

                ' Kind 3 adds two angles, from columns 6 and 7, to the centre and radius of kind
                ' 2.
                Case 3
                    Dim ent As New CEntity(3)
                    ent.X = tableaudessin(3, i)
                    ent.Y = tableaudessin(4, i)
                    ent.RAYON = tableaudessin(5, i)
                    ent.AngelDep = tableaudessin(6, i)
                    ent.AngelEcart = tableaudessin(7, i)
                    ents.Add(ent)


                ' Rows of any other nonzero kind are skipped but do not stop the scan.
                Case Else

            End Select

            ' Moves to the next row for every kind, including the skipped ones.
            i += 1

        Loop

        ' Entities come out in file order, one per row of kind 1, 2 or 3.
        Return ents

    End Function

End Module
