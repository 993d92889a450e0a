''' <summary>
''' Reads an SVG file as XML and turns its polyline, path and circle elements into CBlocDXF entries
''' held in objetsDXF, writing each segment or circle entry to TextLog as it is made. Opening a file
''' stores its path in cheminXML, replaces objetsDXF and calls loadXML, which passes every "g"
''' element and then the root to loadElements; that method picks a parser by child tag name.
''' Importing needs cheminXML and f_dessin to be set: it sends geometric entries to
''' f_dessin.enregistre_type, builds CTexte objects for text entries, then refreshes and zooms the
''' drawing and closes the form.
''' </summary>
Public Class FormImportSVG


    ''' <summary>
    ''' Stays empty until a file is chosen, so the import click skips all copying when nothing was
    ''' opened.
    ''' </summary>
    Private cheminXML As String = ""
    ''' <summary>
    ''' Must be assigned by the caller before importing; when it is Nothing the import click only
    ''' resets the cursor and closes the form.
    ''' </summary>
    Friend f_dessin As FormDessin
    Friend objetsDXF As CBlocDXFs

    Private Sub BtnOpenDxf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOpenDxf.Click
        If OpenFileXML.ShowDialog() = DialogResult.OK AndAlso OpenFileXML.FileName <> "" Then
            Me.Cursor = Cursors.WaitCursor
            Me.Refresh()
            'recuperer le chemin du fichier xml , g dans une string
            cheminXML = OpenFileXML.FileName
            Me.Cursor = Cursors.WaitCursor
            Me.Refresh()
            ' objetsDXF is emptied before each file is read, so only the last file loaded is kept.
            objetsDXF = New CBlocDXFs
            loadXML(cheminXML)
            Cursor = Cursors.Default
            BtnImportFile.Enabled = True
        End If
    End Sub

    Private Sub FormImportDxf_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Created on load so the import click has a collection to read even when no file has been
        ' opened.
        objetsDXF = New CBlocDXFs
    End Sub

    Private Sub loadXML(ByVal pathXML As String)
        Dim list As Xml.XmlNodeList
        Dim noeud As Xml.XmlNode
        Dim xmlDoc As New Xml.XmlDocument
        Try
            xmlDoc.Load(pathXML)
        Catch ex As Exception
            MsgBox("Error load file !")
            MsgBox(ex.Message)
            Exit Sub
        End Try

        ' GetElementsByTagName returns "g" elements at any depth, matched on their full tag name,
        ' while loadElements only looks at direct children, so shapes inside nested groups are
        ' reached through their own group entry.
        list = xmlDoc.DocumentElement.GetElementsByTagName("g")

        For Each noeud In list
            loadElements(noeud)
        Next
        ' The root is handled last so shapes lying outside any group are also read.
        loadElements(xmlDoc.DocumentElement)
    End Sub


    Private Sub loadElements(ByVal noeudObj As Xml.XmlNode)
        Dim noeud_enf As Xml.XmlNode
        For Each noeud_enf In noeudObj.ChildNodes
            ' LocalName is lowercased so tag matching ignores case and any namespace prefix.
            If noeud_enf.LocalName.ToLower = "polyline" Then traitePolyline(noeud_enf)
            If noeud_enf.LocalName.ToLower = "path" Then
                ' Both path parsers run on every path, and each returns early on commands it does
                ' not handle.
                traitePathMz(noeud_enf)
                traitePathMa(noeud_enf)
            End If
            If noeud_enf.LocalName.ToLower = "circle" Then traiteCircles(noeud_enf)
        Next
    End Sub

    ''' <summary>
    ''' Splits the points attribute on spaces into "x,y" pairs and links each pair to the previous
    ''' one, so N points give N-1 segments; "0,0 10,0 10,5" gives (0,0)-(10,0) and (10,0)-(10,5). A
    ''' missing points attribute makes GetNamedItem return Nothing and the Value call throws.
    ''' </summary>
    Private Sub traitePolyline(ByVal noeudEnf As Xml.XmlNode)
        Dim P1 As New System.Drawing.PointF(0, 0)
        Dim t() As String
        Dim n1, n2 As New System.Drawing.PointF(0, 0)
        Dim liste As String = noeudEnf.Attributes.GetNamedItem("points").Value.ToString.Trim
        Dim i As Integer
        Dim bloc As CBlocDXF
        For Each point As String In liste.Split(" ")
            t = point.Split(",")
            If i = 0 Then
                n1.X = trouveval(t(0))
                n1.Y = trouveval(t(1))
                P1.X = trouveval(t(0))
                P1.Y = trouveval(t(1))
            End If
            If i <> 0 Then
                n2.X = trouveval(t(0))
                n2.Y = trouveval(t(1))
                bloc = New CBlocDXF(1)
                bloc.X = n1.X
                bloc.Y = n1.Y
                bloc.X1 = n2.X
                bloc.Y1 = n2.Y
                objetsDXF.Add(bloc)
                TextLog.Text = TextLog.Text & bloc.toLiteral & sl
                ' The end point becomes the start of the next segment, chaining the segments.
                n1.X = n2.X
                n1.Y = n2.Y
            End If
            i += 1
        Next
    End Sub

    ''' <summary>
    ''' Handles paths made only of M, Z and coordinate pairs; the data is uppercased first, so
    ''' relative commands are treated the same as absolute ones. "M10,10 20,10 20,20 Z" becomes
    ''' "10,10 20,10 20,20" and gives two segments.
    ''' </summary>
    Private Sub traitePathMz(ByVal noeudEnf As Xml.XmlNode)
        Dim P1 As New System.Drawing.PointF(0, 0)
        Dim n1, n2 As New System.Drawing.PointF(0, 0)
        Dim data As String = noeudEnf.Attributes.GetNamedItem("d").Value.ToString.Trim.ToUpper
        Dim i As Integer
        Dim pts() As String
        Dim bloc As CBlocDXF

        data = data.Replace("M", "")
        data = data.Replace("Z", "")
        ' Collapses double spaces only once; any empty tokens that remain are skipped by the check
        ' below.
        data = data.Replace("  ", " ")
        data = data.Trim

        If data.IndexOf("A") <> -1 Or data.IndexOf("Q") <> -1 Or data.IndexOf("T") <> -1 Or data.IndexOf("S") <> -1 Then Exit Sub
        If data.IndexOf("H") <> -1 Or data.IndexOf("V") <> -1 Or data.IndexOf("C") <> -1 Or data.IndexOf("L") <> -1 Then Exit Sub


        For Each point In data.Split(" ")
            If point <> "" And point.IndexOf(",") <> -1 Then
                pts = point.Split(",")
                If i = 0 Then
                    n1.X = trouveval(pts(0))
                    n1.Y = trouveval(pts(1))
                    P1.X = trouveval(pts(0))
                    P1.Y = trouveval(pts(1))
                End If
                If i <> 0 Then
                    n2.X = trouveval(pts(0))
                    n2.Y = trouveval(pts(1))
                    bloc = New CBlocDXF(1)
                    bloc.X = n1.X
                    bloc.Y = n1.Y
                    bloc.X1 = n2.X
                    bloc.Y1 = n2.Y
                    objetsDXF.Add(bloc)
                    TextLog.Text = TextLog.Text & bloc.toLiteral & sl
                    n1.X = n2.X
                    n1.Y = n2.Y
                End If
            End If
            i += 1
        Next
    End Sub

    ''' <summary>
    ''' Handles paths made of M and A commands, which traitePathMz skips; a path with no A token
    ''' adds nothing here. Letters are split off and commas become spaces, giving a flat token list
    ''' that is read by index.
    ''' </summary>
    Private Sub traitePathMa(ByVal noeudEnf As Xml.XmlNode)
        Dim P1 As New System.Drawing.PointF(0, 0)
        Dim n2 As New System.Drawing.PointF(0, 0)
        Dim i As Integer
        Dim ctrArc As New System.Drawing.PointF
        Dim t1 As String
        Dim data As String = noeudEnf.Attributes.GetNamedItem("d").Value.ToString.Trim.ToUpper
        Dim rayX, rayY, rotat As Integer

        data = data.Trim

        If data.IndexOf("Q") <> -1 Or data.IndexOf("T") <> -1 Or data.IndexOf("S") <> -1 Then Exit Sub
        If data.IndexOf("H") <> -1 Or data.IndexOf("V") <> -1 Or data.IndexOf("C") <> -1 Or data.IndexOf("L") <> -1 Then Exit Sub


        data = data.Replace("M", "M ")
        data = data.Replace("A", "A ")
        data = data.Replace(",", " ")
        data = data.Replace("  ", " ")
        t1 = ""
        i = 0
        ' i counts every token, empty ones included, so data.Split(" ")(i + k) stays aligned; t1
        ' holds the previous token. For "M10,10 A5,5 0 0,1 20,0" the tokens are M 10 10 A 5 5 0 0
        ' 1 20 0, giving P1=(10,10) and n2=(10+20,10+0)=(30,10).
        For Each point In data.Split(" ")
            If point <> "" Then
                If t1 = "M" Then
                    P1.X = trouveval(point)
                    P1.Y = trouveval(data.Split(" ")(i + 1))
                End If
                If t1 = "A" Then
                    ctrArc.X = trouveval(point)
                    ctrArc.Y = trouveval(data.Split(" ")(i + 1))
                    rayX = trouveval(data.Split(" ")(i + 2))
                    rayY = trouveval(data.Split(" ")(i + 3))
                    rotat = trouveval(data.Split(" ")(i + 4))
                    n2.X = P1.X + trouveval(data.Split(" ")(i + 5))
                    n2.Y = P1.Y + trouveval(data.Split(" ")(i + 6))
                    Dim bl As New CBlocDXF(1)
                    bl.X = P1.X
                    bl.Y = P1.Y
                    bl.X1 = n2.X
                    bl.Y1 = n2.Y
                    objetsDXF.Add(bl)
                End If
                t1 = point
            End If
            i += 1
        Next
    End Sub

    ''' <summary>
    ''' Removes the command letters A, M, Z, T, C, S, V and H, then splits on commas; assigning text
    ''' to X and Y relies on Visual Basic's implicit String-to-Single conversion, which throws on
    ''' non-numeric text.
    ''' </summary>
    Private Function returnPoint(ByVal str As String) As System.Drawing.PointF
        Dim t() As String
        Dim n2 As New System.Drawing.PointF(0, 0)
        str = str.Replace("A", "")
        str = str.Replace("M", "")
        str = str.Replace("Z", "")
        str = str.Replace("T", "")
        str = str.Replace("C", "")
        str = str.Replace("S", "")
        str = str.Replace("V", "")
        str = str.Replace("H", "")
        t = str.Split(",")
        n2.X = t(0)
        n2.Y = t(0)
        Return n2
    End Function

    ''' <summary>
    ''' Circle entries use constructor argument 2, where segment entries above use 1; the trouveval
    ''' results are held as strings and converted implicitly when assigned to the entry's fields.
    ''' </summary>
    Private Sub traiteCircles(ByVal noeudEnf As Xml.XmlNode)
        Dim cx As String = trouveval(noeudEnf.Attributes.GetNamedItem("cx").Value.ToString.Trim)
        Dim cy As String = trouveval(noeudEnf.Attributes.GetNamedItem("cy").Value.ToString.Trim)
        Dim rayon As String = trouveval(noeudEnf.Attributes.GetNamedItem("r").Value.ToString.Trim)
        Dim bloc As New CBlocDXF(2)
        bloc.X = cx
        bloc.Y = cy
        bloc.RAYON = rayon
        objetsDXF.Add(bloc)
        TextLog.Text = TextLog.Text & bloc.toLiteral & sl
    End Sub

    Private Sub BtnImportFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnImportFile.Click
        Me.Cursor = Cursors.WaitCursor
        Dim bl As CBlocDXF
        Dim t As CTexte
        If cheminXML <> "" And f_dessin IsNot Nothing Then
            Dim ecart_col As Integer = 1
            ' The column offset passed to enregistre_type is 0 below 1000 entries and 1 from 1000
            ' up, so 500 entries give 0 and 1000 give 1.
            If objetsDXF.Count < 1000 Then ecart_col = 0
            For i = 0 To objetsDXF.Count - 1

                bl = objetsDXF.Item(i)

                ' Only entries with an empty Block are imported.
                If bl.Block = "" Then
                    If bl.TypeGeo = ConvertBloc.LIGNE Or bl.TypeGeo = ConvertBloc.CERCLE Or bl.TypeGeo = ConvertBloc.SPLINE Or bl.TypeGeo = ConvertBloc.POLYLIGNE Or bl.TypeGeo = ConvertBloc.ARC Then
                        f_dessin.enregistre_type(bl, ecart_col)
                    End If
                    If bl.TypeGeo = ConvertBloc.TEXTE Then
                        t = New CTexte
                        t.X = bl.X
                        t.Y = bl.Y
                        ' Width and height come from the corner difference, so X=2 and X1=12 give
                        ' a width of 10.
                        t.Width = bl.X1 - bl.X
                        t.Height = bl.Y1 - bl.Y
                        t.Texte = bl.TEXTE
                        ' Text heights below 1 are raised to 1, so 0.5 becomes 1.
                        If bl.TexteHeight < 1 Then
                            t.Sizetexte = 1
                        Else
                            t.Sizetexte = bl.TexteHeight
                        End If
                        t.Rotation = 0
                        t.Calque = 0
                        f_dessin.Textes.Add(t)
                    End If
                End If
            Next
            ' Refresh and zoom run once, after all entries are added.
            f_dessin.Dessin_image.Refresh()
            f_dessin.zoomEtendu()
        End If
        Me.Cursor = Cursors.Default
        Me.Close()
    End Sub

    ''' <summary>
    ''' Gives the span in degrees going from a6 upward to a7, with 360 read as 0. For a6=350 and
    ''' a7=10 this is 10+10=20; for a6=90 and a7=0, a7 becomes 360 and the span is 270; equal angles
    ''' give 0.
    ''' </summary>
    Private Function calculAngleEcart(ByVal a6 As Single, ByVal a7 As Single) As Single
        If a6 = 360 Then a6 = 0
        If a7 = 360 Then a7 = 0

        If a6 > a7 Then
            If a7 = 0 Then a7 = 360
        End If

        Dim angle As Single = 0
        If a7 > a6 Then angle = a7 - a6
        If a6 > a7 Then
            a6 = 360 - a6
            angle = a6 + a7
        End If
        Return angle
    End Function
    ''' <summary>
    ''' Returns 360 minus a7, so a7=90 gives 270.
    ''' </summary>
    Private Function calculAngleDep(ByVal a6 As Single, ByVal a7 As Single, ByVal ecart As Single) As Single
        Dim angleDep As Single = 360 - a7
        Return angleDep
    End Function

End Class
