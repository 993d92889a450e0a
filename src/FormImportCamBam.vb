' Reads a CamBam XML drawing and copies its shapes into the drawing held by a FormDessin. Opening
' a file parses the children of every "objects" element (circles, arcs, lines, point sets,
' polylines and rectangles) into CBlocDXF entries in objetsDXF, and logs each one to TextLog. The
' import button then passes each entry to f_dessin.enregistre_type, adds a CTexte for type 6
' entries, refreshes and zooms the drawing, and closes the form. The caller must set f_dessin, and
' a file must be opened first, because import requires both f_dessin and cheminXML.
Imports System.Xml

Public Class FormImportCamBam

    ''' <summary>
    ''' Stays empty until a file is chosen, and BtnImportFile does nothing while it is empty.
    ''' </summary>
    Dim cheminXML As String = ""

    ''' <summary>
    ''' Set from outside the form; if it is Nothing, the import step skips all copying but still
    ''' closes the form.
    ''' </summary>
    Friend f_dessin As FormDessin
    Friend objetsDXF As CBlocDXFs

    Private Sub BtnOpenDxf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOpenDxf.Click
        ' A cancelled dialog leaves the previous path and objects untouched.
        If OpenFileXML.ShowDialog() <> DialogResult.OK Then Exit Sub
        ' objetsDXF is emptied before each file is read, so only the last file loaded is kept.
        If Not OpenFileXML.FileName = "" Then
            Me.Cursor = Cursors.WaitCursor
            ' Repaints so the wait cursor shows before the synchronous parse blocks the UI thread.
            Me.Refresh()
            cheminXML = OpenFileXML.FileName
            objetsDXF = New CBlocDXFs
            loadXML(cheminXML)

            Me.Cursor = Cursors.Default
            ' Enabled even when loadXML failed, in which case the fresh collection stays empty.
            BtnImportFile.Enabled = True
        End If
    End Sub

    Private Sub FormImportDxf_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Makes sure objetsDXF is never Nothing, even if no file is opened before import.
        objetsDXF = New CBlocDXFs

    End Sub

    ''' <summary>
    ''' Each recognised child node adds entries to objetsDXF in document order and appends a log
    ''' line; unrecognised node names are ignored.
    ''' </summary>
    Private Sub loadXML(ByVal pathXML As String)
        Dim xDoc As New Xml.XmlDocument
        ' On a load error, two message boxes are shown and nothing is added.
        Try
            xDoc.Load(pathXML)
        Catch ex As Exception
            MsgBox("Error load file !")
            MsgBox(ex.Message)
            Exit Sub
        End Try
        ' GetElementsByTagName finds "objects" elements at any depth, but only their direct
        ' children are examined.
        Dim xvaleur As Xml.XmlNodeList = xDoc.DocumentElement.GetElementsByTagName("objects")
        For Each xNode As Xml.XmlNode In xvaleur
            For Each xn As Xml.XmlNode In xNode.ChildNodes

                If xn.LocalName = "circle" Then

                    ' The "c" attribute holds the centre as "x,y".
                    Dim ch As String = xn.Attributes("c").Value
                    Dim cc As String() = ch.Split(",")
                    Dim LigCercle As New CBlocDXF(2)
                    LigCercle.X = Enregistrement_2010.trouveval(cc(0))
                    LigCercle.Y = Enregistrement_2010.trouveval(cc(1))
                    ch = xn.Attributes("d").Value
                    ' The "d" value is halved to get the radius, so d = 10 stores RAYON = 5; arcs
                    ' below read "r" directly.
                    LigCercle.RAYON = Enregistrement_2010.trouveval(ch) / 2
                    objetsDXF.Add(LigCercle)
                    TextLog.Text = TextLog.Text & LigCercle.toLiteral & sl
                End If

                If xn.LocalName = "arc" Then

                    Dim ch As String = xn.Attributes("p").Value
                    Dim cc As String() = ch.Split(",")
                    Dim Ligarc As New CBlocDXF(3)
                    Ligarc.X = Enregistrement_2010.trouveval(cc(0))
                    Ligarc.Y = Enregistrement_2010.trouveval(cc(1))
                    ch = xn.Attributes("r").Value
                    Ligarc.RAYON = Enregistrement_2010.trouveval(ch)
                    ' s is the start angle and s + w the end angle, e.g. s = 30, w = 60 gives sAng
                    ' 30 and eAng 90.
                    Dim sAng As Single = Enregistrement_2010.trouveval(xn.Attributes("s").Value)
                    ' "w" est l'étendue (sweep) de l'arc CamBam : l'angle de fin vaut s + w
                    Dim eAng As Single = sAng + Enregistrement_2010.trouveval(xn.Attributes("w").Value)
                    ' With the example, the span is 90 - 30 = 60 and the stored start is 360 - 90
                    ' = 270.
                    Ligarc.AngelEcart = Me.calculAngleEcart(sAng, eAng)
                    Ligarc.AngelDep = Me.calculAngleDep(sAng, eAng, Ligarc.AngelEcart)
                    objetsDXF.Add(Ligarc)
                    TextLog.Text = TextLog.Text & Ligarc.toLiteral & sl
                End If


                If xn.LocalName = "line" Then
                    ' Consecutive points become segments, so n points give n - 1 entries of type 1
                    ' and a single point gives none; the 0,0 start value is never used because
                    ' FirstPts is still False at the first point.
                    Dim FirstPts As Boolean = False
                    Dim PtsPrecedente As New PointF(0, 0)
                    For Each xn1 As Xml.XmlNode In xn.ChildNodes
                        If xn1.LocalName = "pts" Then
                            For Each xn2 As Xml.XmlNode In xn1.ChildNodes
                                If xn2.LocalName = "p" Then
                                    Dim ch As String = xn2.InnerText
                                    Dim cc As String() = ch.Split(",")
                                    If FirstPts Then
                                        Dim LigLine As New CBlocDXF(1)
                                        LigLine.X = PtsPrecedente.X
                                        LigLine.Y = PtsPrecedente.Y
                                        LigLine.X1 = Enregistrement_2010.trouveval(cc(0))
                                        LigLine.Y1 = Enregistrement_2010.trouveval(cc(1))
                                        objetsDXF.Add(LigLine)
                                        TextLog.Text = TextLog.Text & LigLine.toLiteral & sl

                                    End If
                                    ' The current point is kept as the start of the next segment.
                                    PtsPrecedente.X = Enregistrement_2010.trouveval(cc(0))
                                    PtsPrecedente.Y = Enregistrement_2010.trouveval(cc(1))
                                    FirstPts = True
                                End If
                            Next
                        End If
                    Next
                End If

                '    <points npoints="12">
                '      <pts>
                '        <p>-45,135</p>
                If xn.LocalName = "points" Then
                    ' Each "p" becomes its own type 6 entry with only X and Y set.
                    For Each xn1 As Xml.XmlNode In xn.ChildNodes
                        If xn1.LocalName = "pts" Then
                            For Each xn2 As Xml.XmlNode In xn1.ChildNodes
                                If xn2.LocalName = "p" Then
                                    Dim ch As String = xn2.InnerText
                                    Dim cc As String() = ch.Split(",")
                                    Dim LigPoints As New CBlocDXF(6)
                                    LigPoints.X = Enregistrement_2010.trouveval(cc(0))
                                    LigPoints.Y = Enregistrement_2010.trouveval(cc(1))
                                    objetsDXF.Add(LigPoints)
                                    TextLog.Text = TextLog.Text & LigPoints.toLiteral & sl
                                End If
                            Next
                        End If
                    Next
                End If

                ' Polylines and rectangles are stored as one type 5 entry whose coordinates are
                ' encoded in TEXTE.
                If xn.LocalName = "pline" Or xn.LocalName = "rect" Then
                    Dim ligNew As New CBlocDXF(5)
                    Dim chainepoints As String = ""
                    Dim FirstPts As Boolean = False
                    Dim prePt As PointF
                    ' The attribute string is converted implicitly to Boolean.
                    Dim FermeClose As Boolean = xn.Attributes("Closed").Value
                    For Each xn1 As Xml.XmlNode In xn.ChildNodes
                        If xn1.LocalName = "pts" Then
                            For Each xn2 As Xml.XmlNode In xn1.ChildNodes
                                If xn2.LocalName = "p" Then
                                    Dim ch As String = xn2.InnerText
                                    Dim cc As String() = ch.Split(",")
                                    If Not FirstPts Then
                                        prePt.X = Enregistrement_2010.trouveval(cc(0))
                                        prePt.Y = Enregistrement_2010.trouveval(cc(1))
                                        FirstPts = True
                                    End If
                                    ' Each point is appended as "x#y!", so points 0,0 and 10,0
                                    ' give "0#0!10#0!".
                                    chainepoints = chainepoints & Enregistrement_2010.trouveval(cc(0)) & "#" & Enregistrement_2010.trouveval(cc(1)) & "!"
                                End If
                            Next
                        End If
                    Next
                    If FermeClose Then
                        ' A closed shape repeats its first point, which makes the example
                        ' "0#0!10#0!0#0!".
                        chainepoints = chainepoints & prePt.X & "#" & prePt.Y & "!"
                    End If
                    ' Only the word "Polyline" is logged, not the coordinates.
                    TextLog.Text = TextLog.Text & "Polyline" & sl
                    ligNew.TEXTE = chainepoints
                    objetsDXF.Add(ligNew)
                End If

            Next
        Next
    End Sub

    Private Sub BtnImportFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnImportFile.Click
        Me.Cursor = Cursors.WaitCursor

        If Not cheminXML = "" And Not f_dessin Is Nothing Then
            Dim coef As Integer = 1
            ' coef is 1 when there are 1000 or more objects and 0 otherwise; it is passed
            ' unchanged to enregistre_type.
            If objetsDXF.Count < 1000 Then coef = 0
            For i As Integer = 0 To objetsDXF.Count - 1
                Dim leCBlocparcouru As CBlocDXF = objetsDXF(i)
                ' Only entries with an empty Block are imported.
                If leCBlocparcouru.Block = "" Then
                    If leCBlocparcouru.TypeGeo = 1 Or leCBlocparcouru.TypeGeo = 2 Or leCBlocparcouru.TypeGeo = 3 Or leCBlocparcouru.TypeGeo = 5 Or leCBlocparcouru.TypeGeo = 6 Then
                        f_dessin.enregistre_type(leCBlocparcouru, coef)
                    End If
                    If leCBlocparcouru.TypeGeo = 6 Then 'text
                        Dim couche_Texte As New CTexte
                        couche_Texte.X = leCBlocparcouru.X
                        couche_Texte.Y = leCBlocparcouru.Y
                        ' X1 and Y1 are treated as the opposite corner, so X = 2 and X1 = 7 give
                        ' Width 5.
                        couche_Texte.Width = leCBlocparcouru.X1 - leCBlocparcouru.X
                        couche_Texte.Height = leCBlocparcouru.Y1 - leCBlocparcouru.Y
                        couche_Texte.Texte = leCBlocparcouru.TEXTE
                        ' Text sizes below 1 are raised to 1.
                        If leCBlocparcouru.TexteHeight < 1 Then
                            couche_Texte.Sizetexte = 1
                        Else
                            couche_Texte.Sizetexte = leCBlocparcouru.TexteHeight
                        End If
                        couche_Texte.Rotation = 0
                        couche_Texte.Calque = 0
                        f_dessin.Textes.Add(couche_Texte)
                    End If
                End If
            Next

            f_dessin.Dessin_image.Refresh()
            ' Refreshes the picture, then zooms to the extents of the drawing.
            f_dessin.zoomEtendu()
        End If
        Me.Cursor = Cursors.Default
        ' The form closes whether or not anything was imported.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns the positive sweep from a6 to a7 in degrees, wrapping through 0: 0 to 90 gives 90,
    ''' 270 to 45 gives 90 + 45 = 135, and equal angles give 0.
    ''' </summary>
    Private Function calculAngleEcart(ByVal a6 As Single, ByVal a7 As Single) As Single
        If a6 = 360 Then a6 = 0
        If a7 = 360 Then a7 = 0
        ' An end angle of 360 (turned into 0) that lies below the start becomes 360 again, so 270
        ' to 360 gives 90 rather than wrapping.
        If a6 > a7 AndAlso a7 = 0 Then a7 = 360
        Dim dd As Single = 0
        If a7 > a6 Then dd = a7 - a6
        If a6 > a7 Then
            a6 = 360 - a6
            dd = a6 + a7
        End If
        Return dd
    End Function



    ''' <summary>
    ''' Uses only a7: the start angle is 360 minus the end angle s + w, e.g. s = 0, w = 90 gives 270.
    ''' </summary>
    Private Function calculAngleDep(ByVal a6 As Single, ByVal a7 As Single, ByVal ecart As Single) As Single
        ' An end angle above 360, e.g. s = 300, w = 120, gives -60.
        Dim dd As Single = 360 - a7
        Return dd
    End Function
End Class
