''' <summary>
''' Dialog that edits one machining block of the drawing form: a list of slot shapes, each two
''' centres joined by two straight sides and closed by arcs of one radius, plus start depth, end
''' depth, depth step and tool. Load reads the block's numeric slots and its serialized shape string
''' from the drawing form, rebuilds the list and sets faooutil to 60 so drawing clicks add shapes
''' here through BlocCncLumiere. Two timers keep the preview fitted and repainted. Validating writes
''' back the generated G-code, the serialized list and the numeric values; shapes only reach the
''' block on validation.
''' </summary>
Public Class Lumiere

    ''' <summary>
    ''' Drawing form that owns the block tables read and written through FonctionFao and
    ''' FonctionFaoString.
    ''' </summary>
    Dim ForDes As FormDessin
    ''' <summary>
    ''' Index of the edited block in those tables; slots used are 1 (action), 2 (start depth), 3
    ''' (end depth), 4 (step), 20 (tool), and string slots 0 (program) and 1 (shape list).
    ''' </summary>
    Dim IDbloc As Integer
    Dim toolID As Integer


    Public Lumieres As CLumieres
    ''' <summary>
    ''' Preview offset: X is added to shape X, and shape Y is subtracted from Origine.Y, so the Y
    ''' axis points up on screen.
    ''' </summary>
    Dim Origine As PointF
    Dim MyZoom As Single
    ''' <summary>
    ''' Bounding box of the preview in screen coordinates, recomputed on every TimerPaint tick.
    ''' </summary>
    Dim MinX As Single
    Dim MaxX As Single
    Dim MinY As Single
    Dim MaxY As Single

    ''' <summary>
    ''' Serialized shape list, one "X1|Y1|X2|Y2|R" record per shape, each record ended by "@".
    ''' </summary>
    Dim ConcatLumiere As String
    ''' <summary>
    ''' Shape number written in each program header; LumiereToProgramme sets it.
    ''' </summary>
    Dim CountLumiere As Integer

    Public Sub New(ByVal FormDess As FormDessin, ByVal IDaction As Integer)
        ForDes = FormDess
        IDbloc = IDaction
        InitializeComponent()
        'les clics faooutil 60 ajoutent les lumières à ce bloc
        BlocCncLumiere = Me
    End Sub


    Private Sub btnchoixliste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnchoixliste.Click
        ' The tool list receives this form so it can hand back a choice, presumably through
        ' changetool; this form stays disabled meanwhile.
        Dim frm As New Liste_outils(Me, ForDes, False)
        Me.Enabled = False
        frm.Show()
    End Sub

    Private Sub Lumiere_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Stops drawing clicks from adding shapes once the dialog is gone.
        faooutil = 0
    End Sub

    Private Sub Lumiere_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        indexfao = 0
        videprofilfao()
        toolID = ForDes.FonctionFao(IDbloc, 20)
        If toolID <> 0 Then Infosoutil1.chargeinfos(toolID, ForDes)
        depprof.Value = ForDes.FonctionFao(IDbloc, 2)
        finprof.Value = ForDes.FonctionFao(IDbloc, 3)
        If ForDes.FonctionFao(IDbloc, 4) <> 0 Then Profpasses.Value = ForDes.FonctionFao(IDbloc, 4)
        ' Keeps the start depth above the end depth: with end 5 and start 3, start becomes 7.
        If finprof.Value >= depprof.Value Then
            depprof.Value = finprof.Value + 2
        End If

        LabelDescription.Text = NameFromAction(ForDes.FonctionFao(IDbloc, 1))

        ' The list must be parsed before the first paint or save, since both walk Lumieres.
        ConcatLumiere = ForDes.FonctionFaoString(IDbloc, 1)
        ConcatLumiereToObjet()

        Text = LabelDescription.Text
        outil = 0
        clickoutil = 0
        ' Tool mode 60 routes later clicks on the drawing to this block.
        faooutil = 60
    End Sub

    Public Sub EnregistreDataBloc()
        ' renseigne les proprietes concernant les autres variables du bloc

        ForDes.FonctionFaoString(IDbloc, 0) = LumiereToProgramme()
        ForDes.FonctionFaoString(IDbloc, 1) = ConcatLumiereToString()

        ForDes.FonctionFao(IDbloc, 2) = depprof.Value
        ForDes.FonctionFao(IDbloc, 3) = finprof.Value
        ForDes.FonctionFao(IDbloc, 4) = Profpasses.Value
        ForDes.FonctionFao(IDbloc, 20) = toolID


    End Sub

    ''' <summary>
    ''' Builds every depth pass for one shape, from the start depth down to the end depth. With
    ''' start 5, end 0 and step 2, the pass depths are 3, 1 and then 0, because the last step is
    ''' clamped to the end depth. Each pass rises to the start depth, moves rapidly over the first
    ''' centre, feeds down and cuts the outline.
    ''' </summary>
    Private Function GenereAllPasseForLum(ByVal lum As CLumiere) As String
        Dim value1 As Single
        Dim value2 As Single
        Dim prof As Single
        Dim temp As String

        temp = "(LUMIERE N" & CountLumiere.ToString & ")" & sl
        prof = depprof.Value
        value2 = depprof.Value
        value1 = finprof.Value

        value2 = value2 - Profpasses.Value

        ' A step larger than the full depth still gives one pass, at the end depth.
        If value2 < value1 Then value2 = value1

        While value2 >= value1


            temp += "G0 G40" & " Z" & Math.Round(prof, 2) & sl
            temp += "G0 X" & Math.Round(lum._X1, 2) & " Y" & Math.Round(lum._Y1, 2) & sl
            temp += "G1 Z" & Math.Round(value2, 2) & sl
            temp += GenereTrajectForLum(lum)

            temp += "G0 Z" & Math.Round(prof, 2) & sl

            ' Exit once the end depth has been cut; the clamp below ensures that depth is reached
            ' exactly.
            If value2 = value1 Then Exit While
            value2 -= Profpasses.Value
            If value2 < value1 Then value2 = value1

        End While

        Return temp
    End Function

    ''' <summary>
    ''' Cuts the outline of one shape with left cutter compensation. The value distancerayon returns
    ''' for the two centres serves as the axis angle in radians. The points at plus and minus 90
    ''' degrees from that angle lie one radius to either side of each centre. The path enters at the
    ''' plus side of centre 1 and arcs counter-clockwise to its minus side. It then runs straight to
    ''' the minus side of centre 2, arcs to its plus side and returns straight to the entry.
    ''' Compensation is cancelled back on centre 1.
    ''' </summary>
    Private Function GenereTrajectForLum(ByVal lum As CLumiere) As String
        Dim decalage As Single

        Dim coordparrallele1, coorpartcercle As PointF
        Dim angele As Single
        Dim precision As Integer

        Dim entree As PointF


        angele = distancerayon(lum._X2, lum._Y2, lum._X1, lum._Y1, 0)
        precision = 3
        decalage = 90
        decalage = decalage * radians
        Dim temp As String = ""


        ' Starts and ends on the centre with compensation off, so G41 is only active along the
        ' outline.
        temp = "G1 G40 X" & Math.Round(lum._X1, precision) & " Y" & Math.Round(lum._Y1, precision) & sl

        'premiere partie

        entree.X = lum._X1 + lum._RAYON * Math.Cos(angele + decalage)
        entree.Y = lum._Y1 + lum._RAYON * Math.Sin(angele + decalage)
        temp += "G1 G41 X" & Math.Round(entree.X, precision) & " Y" & Math.Round(entree.Y, precision) & sl

        coorpartcercle.X = lum._X1 + lum._RAYON * Math.Cos(angele - decalage)
        coorpartcercle.Y = lum._Y1 + lum._RAYON * Math.Sin(angele - decalage)
        ' The radius is written unrounded, unlike the coordinates, which keep three decimals.
        temp += "G3 X" & Math.Round(coorpartcercle.X, precision) & " Y" & Math.Round(coorpartcercle.Y, precision) & " R" & lum._RAYON & sl

        coorpartcercle.X = lum._X2 + lum._RAYON * Math.Cos(angele - decalage)
        coorpartcercle.Y = lum._Y2 + lum._RAYON * Math.Sin(angele - decalage)
        temp += "G1 X" & Math.Round(coorpartcercle.X, precision) & " Y" & Math.Round(coorpartcercle.Y, precision) & sl

        'deuxieme partie

        coordparrallele1.X = lum._X2 + lum._RAYON * Math.Cos(angele + decalage)
        coordparrallele1.Y = lum._Y2 + lum._RAYON * Math.Sin(angele + decalage)
        temp += "G3 X" & Math.Round(coordparrallele1.X, precision) & " Y" & Math.Round(coordparrallele1.Y, precision) & " R" & lum._RAYON & sl

        temp += "G1 X" & Math.Round(entree.X, precision) & " Y" & Math.Round(entree.Y, precision) & sl
        temp += "G1 G40 X" & Math.Round(lum._X1, precision) & " Y" & Math.Round(lum._Y1, precision) & sl

        Return temp
    End Function

    ''' <summary>
    ''' Serializes from the underscored members, the same values the program uses. Two shapes give,
    ''' for example, "0|0|20|0|3@10|5|10|25|2@".
    ''' </summary>
    Private Function ConcatLumiereToString() As String
        Dim temp As String = ""
        Dim index As Integer

        If Lumieres Is Nothing Then Return ""

        For index = 0 To Lumieres.Count - 1
            With Lumieres.Item(index)

                ' Each record ends with "@", so the parser has to skip the empty item after the
                ' last one.
                temp += ._X1 & "|" & ._Y1 & "|" & ._X2 & "|" & ._Y2 & "|" & ._RAYON & "@"

            End With
        Next
        Return temp
    End Function

    ''' <summary>
    ''' Rebuilds Lumieres from ConcatLumiere and always replaces the collection, so an empty string
    ''' leaves an empty list, not Nothing. Fields are read by position, and blank fields keep the
    ''' default value. A shape is added only when its fifth field, the radius, is present, so
    ''' "10|0|30|0" is dropped and fields after the fifth are ignored.
    ''' </summary>
    Private Sub ConcatLumiereToObjet()
        Dim ligne() As String
        Dim listvariables() As String
        Dim index, index2 As Integer
        Dim mylumiere As CLumiere
        Lumieres = New CLumieres()

        If ConcatLumiere = "" Then Exit Sub
        ligne = ConcatLumiere.Split("@"c)

        For index = 0 To ligne.Length - 1

            If ligne(index).Trim <> "" Then
                listvariables = ligne(index).Split("|"c)
                index2 = 0
                mylumiere = New CLumiere()

                While index2 < listvariables.Length
                    If listvariables(index2).Trim <> "" Then
                        If index2 = 0 Then mylumiere.X1 = trouveval(listvariables(index2))
                        If index2 = 1 Then mylumiere.Y1 = trouveval(listvariables(index2))
                        If index2 = 2 Then mylumiere.X2 = trouveval(listvariables(index2))
                        If index2 = 3 Then mylumiere.Y2 = trouveval(listvariables(index2))
                        If index2 = 4 Then
                            mylumiere.RAYON = trouveval(listvariables(index2))
                            Lumieres.Add(mylumiere)
                        End If
                    End If
                    index2 += 1
                End While

            End If
        Next

    End Sub


    Private Sub BtnValide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnValide.Click
        ' renseigne les proprietes concernant les autres variables du bloc
        EnregistreDataBloc()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Records the chosen tool; it is saved to slot 20 only on validation.
    ''' </summary>
    Public Sub changetool(ByVal tid As Integer)
        toolID = tid
        Infosoutil1.chargeinfos(toolID, ForDes)
    End Sub

    Private Sub ecran_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ecran.MouseMove

    End Sub

    ''' <summary>
    ''' Draws, for each shape, a circle at each centre and the two sides joining them. Plain
    ''' properties are read after Zoom is set, so the preview follows MyZoom. The Point fields round
    ''' the side ends to whole pixels.
    ''' </summary>
    Private Sub ecran_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ecran.Paint
        Dim index As Integer

        Dim mylumiere As CLumiere
        Dim decalage As Single
        Dim angele As Single

        Dim coordparrallele1, coordparrallele2 As Point

        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

        If Lumieres Is Nothing Then Exit Sub

        For index = 0 To Lumieres.Count - 1
            mylumiere = Lumieres.Item(index)
            mylumiere.Zoom = MyZoom

            ' The 2 and 18 arguments select the circle style passed to dessine; the sides below
            ' use 1 and 17.
            dessine(e, mylumiere.X1, mylumiere.Y1, mylumiere.RAYON, 0, 0, 0, 2, 18, Origine.X, Origine.Y, "", 0)
            dessine(e, mylumiere.X2, mylumiere.Y2, mylumiere.RAYON, 0, 0, 0, 2, 18, Origine.X, Origine.Y, "", 0)

            angele = distancerayon(mylumiere._X2, mylumiere._Y2, mylumiere._X1, mylumiere._Y1, 0)

            decalage = 90
            decalage = decalage * radians

            coordparrallele1.X = mylumiere.X1 + mylumiere.RAYON * Math.Cos(angele - decalage)
            coordparrallele1.Y = mylumiere.Y1 + mylumiere.RAYON * Math.Sin(angele - decalage)

            coordparrallele2.X = mylumiere.X2 + mylumiere.RAYON * Math.Cos(angele - decalage)
            coordparrallele2.Y = mylumiere.Y2 + mylumiere.RAYON * Math.Sin(angele - decalage)

            dessine(e, coordparrallele1.X, coordparrallele1.Y, coordparrallele2.X, coordparrallele2.Y, 0, 0, 1, 17, Origine.X, Origine.Y, "", 0)

            decalage = -90
            decalage = decalage * radians

            coordparrallele1.X = mylumiere.X1 + mylumiere.RAYON * Math.Cos(angele - decalage)
            coordparrallele1.Y = mylumiere.Y1 + mylumiere.RAYON * Math.Sin(angele - decalage)

            coordparrallele2.X = mylumiere.X2 + mylumiere.RAYON * Math.Cos(angele - decalage)
            coordparrallele2.Y = mylumiere.Y2 + mylumiere.RAYON * Math.Sin(angele - decalage)

            dessine(e, coordparrallele1.X, coordparrallele1.Y, coordparrallele2.X, coordparrallele2.Y, 0, 0, 1, 17, Origine.X, Origine.Y, "", 0)

        Next

    End Sub
    ''' <summary>
    ''' Builds a line parallel to the segment at distance lg. The angles from the midpoint to the
    ''' two ends are opposite, so subtracting 90 degrees at one end and adding 90 at the other moves
    ''' both ends to the same side.
    ''' </summary>
    Private Sub parralleledroite(ByVal X1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal lg As Single, ByRef dl As CadLine)
        Dim p1, p2 As CadPoint
        Dim milieux_X As Single, milieux_Y As Single
        milieux_X = (X1 + x2) / 2
        milieux_Y = (y1 + y2) / 2

        trouvepointparrallele1(X1, y1, distancerayon(milieux_X, milieux_Y, X1, y1, 0), lg, p1)
        trouvepointparrallele2(x2, y2, distancerayon(milieux_X, milieux_Y, x2, y2, 0), lg, p2)
        dl.p1 = p1
        dl.p2 = p2
    End Sub
    Private Sub trouvepointparrallele1(ByVal X1 As Single, ByVal y1 As Single, ByVal angle As Single, ByVal lg As Single, ByRef dl As CadPoint)
        Dim decalage As Single
        Dim an As Single

        decalage = 90
        decalage = decalage * radians
        an = angle - decalage
        dl.X = X1 + lg * Math.Cos(an)
        dl.Y = y1 + lg * Math.Sin(an)
    End Sub
    Private Sub trouvepointparrallele2(ByVal X1 As Single, ByVal y1 As Single, ByVal angle As Single, ByVal lg As Single, ByRef dl As CadPoint)
        Dim decalage As Single
        Dim an As Single

        decalage = 90
        decalage = decalage * radians
        an = angle + decalage
        dl.X = X1 + lg * Math.Cos(an)
        dl.Y = y1 + lg * Math.Sin(an)
    End Sub

    ''' <summary>
    ''' Fits the preview step by step. It computes the screen bounding box of all shapes including
    ''' their radius. If the left or top edge is under 5 it moves the origin by 4; if over 10 it
    ''' moves back by 2. Only when the origin did not move does it change zoom: by 4 percent up if
    ''' everything fits 20 pixels inside the panel, down if an edge passes within 10.
    ''' </summary>
    Private Sub TimerPaint_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerPaint.Tick
        Dim samezoom As Boolean
        Dim index As Integer

        Dim mylumiere As CLumiere
        Dim decalage As Single
        Dim angele As Single

        Dim coordparrallele1, coordparrallele2 As Point

        If Lumieres Is Nothing Then Exit Sub

        ' Sentinel bounds that any real shape replaces.
        MinX = 10000
        MaxX = -10000
        MinY = 10000
        MaxY = -10000

        For index = 0 To Lumieres.Count - 1
            mylumiere = Lumieres.Item(index)
            mylumiere.Zoom = MyZoom
            angele = distancerayon(mylumiere._X2, mylumiere._Y2, mylumiere._X1, mylumiere._Y1, 0)

            decalage = 90
            decalage = decalage * radians

            coordparrallele1.X = mylumiere.X1 + mylumiere.RAYON * Math.Cos(angele - decalage)
            coordparrallele1.Y = mylumiere.Y1 + mylumiere.RAYON * Math.Sin(angele - decalage)

            coordparrallele2.X = mylumiere.X2 + mylumiere.RAYON * Math.Cos(angele - decalage)
            coordparrallele2.Y = mylumiere.Y2 + mylumiere.RAYON * Math.Sin(angele - decalage)

            decalage = -90
            decalage = decalage * radians

            coordparrallele1.X = mylumiere.X1 + mylumiere.RAYON * Math.Cos(angele - decalage)
            coordparrallele1.Y = mylumiere.Y1 + mylumiere.RAYON * Math.Sin(angele - decalage)

            coordparrallele2.X = mylumiere.X2 + mylumiere.RAYON * Math.Cos(angele - decalage)
            coordparrallele2.Y = mylumiere.Y2 + mylumiere.RAYON * Math.Sin(angele - decalage)


            If mylumiere.X1 - mylumiere.RAYON + Origine.X < MinX Then MinX = mylumiere.X1 - mylumiere.RAYON + Origine.X
            If mylumiere.X2 - mylumiere.RAYON + Origine.X < MinX Then MinX = mylumiere.X2 - mylumiere.RAYON + Origine.X

            If Origine.Y - (mylumiere.Y1 + mylumiere.RAYON) < MinY Then MinY = Origine.Y - (mylumiere.Y1 + mylumiere.RAYON)
            If Origine.Y - (mylumiere.Y2 + mylumiere.RAYON) < MinY Then MinY = Origine.Y - (mylumiere.Y2 + mylumiere.RAYON)

            If mylumiere.X1 + mylumiere.RAYON + Origine.X > MaxX Then MaxX = mylumiere.X1 + mylumiere.RAYON + Origine.X
            If mylumiere.X2 + mylumiere.RAYON + Origine.X > MaxX Then MaxX = mylumiere.X2 + mylumiere.RAYON + Origine.X

            If Origine.Y - (mylumiere.Y1 - mylumiere.RAYON) > MaxY Then MaxY = Origine.Y - (mylumiere.Y1 - mylumiere.RAYON)
            If Origine.Y - (mylumiere.Y2 - mylumiere.RAYON) > MaxY Then MaxY = Origine.Y - (mylumiere.Y2 - mylumiere.RAYON)
        Next


        ' With no shapes the box stays at the sentinels, so nothing is moved or zoomed.
        If Lumieres.Count = 0 Then Exit Sub

        samezoom = False

        ' The 5 to 10 band is left alone, so a box starting at MinX 7 stays put while MinX 3 moves
        ' to 7 after one tick.
        If MinX < 5 Then
            Origine.X += 4
            samezoom = True
        End If

        If MinY < 5 Then
            Origine.Y += 4
            samezoom = True
        End If

        If MinX > 10 Then
            Origine.X -= 2

            samezoom = True
        End If

        If MinY > 10 Then
            Origine.Y -= 2

            samezoom = True
        End If

        If samezoom = False Then
            If MinX > 5 And MaxX < (ecran.Width - 20) And MinY > 5 And MaxY < (ecran.Height - 20) Then
                MyZoom *= 1.04
            End If


            If (MinX > 5 And MaxX > (ecran.Width - 10)) Or (MinY > 5 And MaxY > (ecran.Height - 10)) Then
                MyZoom *= 0.96

            End If
        End If

    End Sub


    Private Function LumiereToProgramme() As String
        Dim i As Integer
        Dim temp As String

        temp = ""
        ' Shapes are numbered from 1 in list order in the program headers.
        CountLumiere = 1

        For i = 0 To Lumieres.Count - 1
            temp += (GenereAllPasseForLum(Lumieres.Item(i)))
            CountLumiere += 1
        Next

        Return temp

    End Function

    ''' <summary>
    ''' Clears only this dialog's list; the block keeps its old data unless Valider is then pressed.
    ''' </summary>
    Private Sub BtnEffacer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnEffacer.Click
        Lumieres = New CLumieres()
        ConcatLumiere = ""
    End Sub

    ''' <summary>
    ''' Repaints continuously so origin and zoom changes from TimerPaint show up.
    ''' </summary>
    Private Sub TimerRefreshPaint_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerRefreshPaint.Tick
        ecran.Refresh()
    End Sub
End Class
