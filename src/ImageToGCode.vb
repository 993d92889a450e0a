' Turns a loaded bitmap into a list of CGeometrieIB segments and then into a G-code program, using
' one of three modes held in outilIB. Mode 1 traces dark regions automatically: trouveProfilR and
' trouveProfilL cut same-colour runs and step up row by row, then etapeSuivante finds the next
' start with nouveauDepart. Mode 2 adds segments from mouse clicks, and mode 3 sweeps every row,
' taking each run's depth from pixel brightness. Every mode reads pixels from workImage and
' appends to geometriesIB, so an image must be loaded through paintImage first. The export then
' maps the stored coordinates to machine units through RealWidth, ZDepart and ZEnd.
Imports System.Drawing.Imaging

Class ImageToGCode

    ''' <summary>
    ''' Snapped mouse position in image pixels; written by ecran_MouseMove and read by the
    ''' line-probe timer.
    ''' </summary>
    Dim ptsearch As Point
    Dim PtMouseMoveIB As Point
    ''' <summary>
    ''' Slots filled by findPoint at the index its caller passes.
    ''' </summary>
    Dim ptFind() As Point
    Dim geometriesIB As CGeometriesIB
    Dim tempGeometrieIB As CGeometrieIB
    Dim PointDepart As Point
    Dim PointA As PointF
    Dim PointB As PointF
    Dim pointColor As Color
    ''' <summary>
    ''' Active mode: 0 none, 1 automatic trace, 2 manual clicks (also set by etapeSuivante once a
    ''' trace chains on), 3 grayscale sweep; saveProg picks the generator from it.
    ''' </summary>
    Dim outilIB As Integer
    Dim SubOutilIB As Integer
    ''' <summary>
    ''' Becomes 1 after the first manual click, so only later clicks produce segments.
    ''' </summary>
    Dim clickOutilIB As Integer
    ''' <summary>
    ''' Screen pixels per image pixel; ecran is sized to the image times this factor and r5 divides
    ''' by it.
    ''' </summary>
    Dim zoomIB As Single
    Dim slIB As String
    ''' <summary>
    ''' Bitmap that every pixel test reads; printParcours replaces it with a copy that has the path
    ''' painted on it.
    ''' </summary>
    Dim workImage As Bitmap
    Friend fileImage As String
    Dim MSG_Global As String
    Dim MSG_Start As String
    ''' <summary>
    ''' Row and column where nouveauDepart resumes its scan.
    ''' </summary>
    Dim lastNvDepart As Point
    Dim totalLoop As Integer

    Public Sub New()
        InitializeComponent()
        ' These two handlers have no Handles clause, so they are attached here after the controls
        ' exist.
        AddHandler ecran.MouseDown, AddressOf ecran_MouseDown
        AddHandler Tool3.Click, AddressOf Tool3_Click
    End Sub

    ''' <summary>
    ''' outilIB 1: the click (snapped by r5) is where nouveauDepart starts looking for the first
    ''' dark pixel, to the right then upward; the trace starts there with a plunge. outilIB 2: each
    ''' click after the first adds a cut segment from PointA (kept in screen pixels) to the click.
    ''' </summary>
    Private Sub ecran_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        If outilIB = 1 Then
            ' Example with zoomIB 2 and e.X 37: Fix(37/4)*4 = 36, then 36/2 gives image column 18.
            lastNvDepart = New Point(r5(e.X), r5(e.Y))
            Dim ptDepart As Point = nouveauDepart()
            ' (-1,-1) means no dark pixel was found between the click and the top rows.
            If ptDepart.X = -1 Then Return
            lastNvDepart = ptDepart
            MSG_Global = ""
            ProgressGlobal2.Maximum = workImage.Height
            ProgressGlobal.Visible = True
            ProgressGlobal2.Visible = True
            ' A plunge marker (ZEND 0) goes before the first cut, so the export lowers the tool at
            ' the start point.
            addPointDescente(ptDepart)
            trouveProfilR(ptDepart)
        ElseIf outilIB = 2 Then
            If clickOutilIB = 1 Then
                tempGeometrieIB = New CGeometrieIB(1)
                ' PointA stays in screen pixels; it is converted with the current zoom only when
                ' the segment is built.
                tempGeometrieIB.X = r5(PointA.X)
                tempGeometrieIB.Y = r5(PointA.Y)
                tempGeometrieIB.X1 = r5(e.X)
                tempGeometrieIB.Y1 = r5(e.Y)
                ' ZEND -1 marks a cutting move at ZEnd depth in recupZProgBW.
                tempGeometrieIB.ZEND = -1
                geometriesIB.Add(tempGeometrieIB)
            End If
            PointA = New PointF(e.X, e.Y)
            clickOutilIB = 1
            ecran.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Grayscale mode: the sweep starts at the left of the bottom row and goes up row by row.
    ''' </summary>
    Private Sub Tool3_Click(ByVal sender As Object, ByVal e As EventArgs)
        PanelChoseTool.Visible = False
        outilIB = 3
        ProgressGlobal2.Maximum = workImage.Height
        ' The sweep starts at column 0 of the bottom row.
        ptBalayFoto = New Point(0, workImage.Height - 1)
        ProgressGlobal.Visible = True
        ProgressGlobal2.Visible = True
        trouveProfilRPhoto()
    End Sub

    Private Sub TrouveProfil_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
     
        geometriesIB = New CGeometriesIB()

        BulleInfos.Refresh()
        NoVisibleTools()

        ' Shows the start message in the info bubble, which TimerPlaceTools keeps in sync with
        ' MSG_Global.
        MSG_Global = MSG_Start

        BulleInfos.Visible = True

    End Sub

    Private Sub TrouveProfil_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        BtnChargerImage.Left = PanelContain.Width / 2 - BtnChargerImage.Width / 2
        BtnChargerImage.Top = PanelContain.Height / 2 - BtnChargerImage.Height / 2
        BulleInfos.Left = PanelContain.Left + PanelContain.Width / 2 - BulleInfos.Width / 2
        BulleInfos.Top = PanelContain.Top - (BulleInfos.Height - 8)

        ' Recomputes the zoom as 90% of the panel height only when the panel has grown past the
        ' displayed image. For example, a 600-pixel panel and a 400-pixel image give 1.5 * 0.9 =
        ' 1.35.
        If IO.File.Exists(fileImage) Then
            If ecran.Width < PanelContain.Width Then
                If PanelContain.Height > ecran.Height Then

                    Dim img As Image = System.Drawing.Image.FromFile(fileImage)
                    zoomIB = PanelContain.Height / img.Height
                    zoomIB = zoomIB * 0.9
                    img.Dispose()

                    paintImage()
                End If
            End If
        End If
        replaceEcranCenter()

        BtnAnnul.Left = PanelContain.Left + PanelContain.Width - BtnAnnul.Width - 5
        BtnAnnul.Top = PanelContain.Top + 5

    End Sub
    Private Sub replaceEcranCenter()
        ecran.Left = (PanelContain.Width - ecran.Width) / 2
        ecran.Top = (PanelContain.Height - ecran.Height) / 2
    End Sub

    Private Sub BtnChargerImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnChargerImage.Click
        OpenFileImg.FileName = ""
        OpenFileImg.Filter = "Tous les formats d'images (*.jpg;*.jpeg;*.gif;*.png;*.tiff;*.bmp))|*.jpg;*.jpeg;*.gif;*.png;*.tiff;*.bmp|GIFs (*.gif)|*.gif|JPEGs (*.jpg)|*.jpg;*.jpeg|PNG (*.png)|*.png"
        OpenFileImg.ShowDialog()
        fileImage = OpenFileImg.FileName

        If fileImage <> "" Then
            If IO.File.Exists(fileImage) Then

                BtnChargerImage.Visible = False

                Dim img As Image = System.Drawing.Image.FromFile(fileImage)


                ' Scales the image height to the panel height. When both are equal the zoom is 1.
                If PanelContain.Height >= img.Height Then

                    zoomIB = PanelContain.Height / img.Height

                End If

                If PanelContain.Height < img.Height Then

                    zoomIB = PanelContain.Height / img.Height

                End If
                ' The image is opened only to read its size; paintImage reloads it from the path.
                img.Dispose()

                paintImage()
                StartTools()
                replaceEcranCenter()
                PanelChoseTool.Left = (PanelContain.Width - PanelChoseTool.Width) / 2
                PanelChoseTool.Top = (PanelContain.Height - PanelChoseTool.Height) / 2
                PanelChoseTool.Visible = True

            Else
                ' A missing file clears the path, so paintImage and the resize handler skip it.
                fileImage = ""
            End If

        End If

    End Sub

    Private Sub paintImage()


        If IO.File.Exists(fileImage) Then
            Dim img As Image = System.Drawing.Image.FromFile(fileImage)
            ' The picture box takes the zoomed size, while workImage keeps the image's own pixel
            ' size.
            ecran.Width = CInt(img.Width * zoomIB)
            ecran.Height = CInt(img.Height * zoomIB)

            ' Copying into a new Bitmap lets the file image be disposed, which releases the file
            ' that Image.FromFile holds open.
            workImage = New Bitmap(img)
            img.Dispose()
            ecran.Image = workImage

            Try
                ' The real width defaults to the image width in pixels; if the assignment throws,
                ' 500 is used.
                RealWidth.Value = workImage.Width
            Catch ex As Exception
                RealWidth.Value = 500
            End Try

        End If

    End Sub
    Private Function findPoint(ByVal ptstart As Point, ByVal id As Integer) As Boolean

        'Find all pout the image for start a profil line

        Dim ptNew As New Point
        ' Stores the hit in ptFind(id) and returns True only when touchePointX found a dark pixel.
        ptNew = touchePointX(ptstart)

        If ptNew.X <> -1 Then
            ptFind(id) = ptNew
            Return True

        End If

        Return False

    End Function

    Private Function touchePointX(ByVal ptstart As Point) As Point

        Dim ptNew As New Point(ptstart.X, ptstart.Y)

        ' Scans the row from the left and returns the first pixel whose channels are all under
        ' 155, which is stricter than controlLarge's 200. Returns (-1,-1) when the row has none.
        For x As Integer = 0 To ecran.Width - 1
            ptNew = New Point(x, ptstart.Y)
            Dim col As Color = workImage.GetPixel(x, ptstart.Y)

            If col.R < 155 And col.G < 155 And col.B < 155 Then
                Return ptNew

            End If
        Next
        Return New Point(-1, -1)

    End Function

    Private Sub findLineV(ByVal ptstart As Point)

        Dim pt1 As Point
        Dim pt2 As Point
        Dim pta As Point
        Dim ptb As Point
        Dim fin As Boolean = False
        Dim totalDistance As Single

        ptb = New Point(ptstart.X, ptstart.Y)
        pt1 = New Point(ptstart.X, ptstart.Y)

        ' Walks upward in steps of 2 while pixels stay dark. pt1 becomes the first step that
        ' fails; for example, start y 50 with dark pixels at 48 and 46 but not 44 gives 44.
        ptb.Y = ptb.Y - 2
        While controlLarge(ptb)
            fin = True
            ptb.Y = ptb.Y - 2
            If ptb.Y < 0 Then
                Exit While
            End If
        End While

        If fin = True Then
            pt1 = ptb
        End If


        fin = False
        pta = New Point(ptstart.X, ptstart.Y)
        pt2 = New Point(ptstart.X, ptstart.Y)

        pta.Y = pta.Y + 2
        While controlLarge(pta)
            fin = True
            pta.Y = pta.Y + 2
            If pta.Y > workImage.Height - 1 Then
                Exit While
            End If
        End While

        If fin = True Then
            pt2 = pta
        End If

        ' A segment is kept only if the dark stretch is longer than 15 pixels.
        totalDistance = distancepyta(pt1.X, pt1.Y, pt2.X, pt2.Y)

        If totalDistance > 15 Then
            tempGeometrieIB = New CGeometrieIB(1)
            ' Multiplying by zoomIB and then applying r5 snaps to the 4-screen-pixel grid in image
            ' units: at zoom 2, y 45 gives 90, then 88, then 44.
            tempGeometrieIB.X = r5(pt1.X * zoomIB)
            tempGeometrieIB.Y = r5(pt1.Y * zoomIB)
            tempGeometrieIB.X1 = r5(pt2.X * zoomIB)
            tempGeometrieIB.Y1 = r5(pt2.Y * zoomIB)


            geometriesIB.Add(tempGeometrieIB)


        End If


    End Sub
    Private Sub findLineH(ByVal ptstart As Point)


        Dim pt1 As Point
        Dim pt2 As Point
        Dim pta As Point
        Dim ptb As Point
        Dim fin As Boolean = False
        Dim totalDistance As Single

        ptb = New Point(ptstart.X, ptstart.Y)
        pt1 = New Point(ptstart.X, ptstart.Y)

        ' Same probe as findLineV along the row: 2-pixel steps left and right, kept above 15
        ' pixels.
        ptb.X = ptb.X - 2
        While controlLarge(ptb)
            fin = True
            ptb.X = ptb.X - 2
            If ptb.X < 0 Then
                Exit While
            End If
        End While

        If fin = True Then
            pt1 = ptb
        End If


        fin = False
        pta = New Point(ptstart.X, ptstart.Y)
        pt2 = New Point(ptstart.X, ptstart.Y)

        pta.X = pta.X + 2
        While controlLarge(pta)
            fin = True
            pta.X = pta.X + 2
            If pta.X > workImage.Width - 1 Then
                Exit While
            End If
        End While

        If fin = True Then
            pt2 = pta
        End If

        totalDistance = distancepyta(pt1.X, pt1.Y, pt2.X, pt2.Y)

        If totalDistance > 15 Then
            tempGeometrieIB = New CGeometrieIB(1)
            tempGeometrieIB.X = r5(pt1.X * zoomIB)
            tempGeometrieIB.Y = r5(pt1.Y * zoomIB)
            tempGeometrieIB.X1 = r5(pt2.X * zoomIB)
            tempGeometrieIB.Y1 = r5(pt2.Y * zoomIB)
            geometriesIB.Add(tempGeometrieIB)

        End If

    End Sub
    ''' <summary>
    ''' Cuts one run of pixels with exactly the start colour going right and records it as a cut
    ''' segment. It then keeps tracing in order: right if the next pixel is dark, otherwise up,
    ''' otherwise up-left through trouveProfilL. When none of these is dark, it retracts and hands
    ''' over to etapeSuivante. The resulting path zigzags up through a dark region, and each run
    ''' adds one level of recursion.
    ''' </summary>
    Private Sub trouveProfilR(ByVal ptstart As Point)

        Dim startColor As Color = workImage.GetPixel(ptstart.X, ptstart.Y)
        Dim distance As Single
        Dim ptEnd As Point
        Dim pta As Point
        Dim fin As Boolean = False

        fin = False
        pta = New Point(ptstart.X, ptstart.Y)
        ptEnd = New Point(ptstart.X, ptstart.Y)
        pta.X = pta.X + 1
        ' ptEnd becomes the first pixel that differs from the start colour, so the segment covers
        ' the run plus one pixel.
        While controlSame(pta, startColor)
            fin = True
            pta.X += 1
            If pta.X > ecran.Width Then
                Exit While
            End If
        End While

        ptEnd.Y = pta.Y
        ptEnd.X = pta.X
        distance = distancepyta(ptstart.X, ptstart.Y, ptEnd.X, ptEnd.Y)
        tempGeometrieIB = New CGeometrieIB(1)
        tempGeometrieIB.X = ptstart.X
        tempGeometrieIB.Y = ptstart.Y
        tempGeometrieIB.X1 = ptEnd.X
        tempGeometrieIB.Y1 = ptEnd.Y
        tempGeometrieIB.ZEND = -1
        geometriesIB.Add(tempGeometrieIB)

        ' A run reaching the right border is cut up to the border itself; the probes below stay in
        ' the image.
        If ptEnd.X >= workImage.Width Then
            ptEnd.X = workImage.Width - 1
        End If

        ' A dark pixel just after the run, such as a slightly different shade, starts a new run on
        ' the same row.
        pta.Y = ptEnd.Y
        pta.X = ptEnd.X + 1

        If pta.X < workImage.Width AndAlso controlLarge(pta) Then
            trouveProfilR(pta)
        Else


            ' Directly above the run's end: the next row is traced leftward.
            pta.Y = ptEnd.Y - 1
            pta.X = ptEnd.X

            If controlLarge(pta) Then
                trouveProfilL(pta)
            Else

                ' Up-left is tried next, which catches a region whose edge slants inward.
                pta.Y = ptEnd.Y - 1
                pta.X = ptEnd.X - 1

                If controlLarge(pta) Then
                    trouveProfilL(pta)
                Else

                    If geometriesIB.Count > 630 Then
                        Dim zfinal As Single = Math.Round(ZEnd.Value, 2)
                        Dim mytest As String = "G0 X" & appliqueZoomCoordX(ptEnd.X) & " Y" & appliqueZoomCoordY(ptEnd.Y) & " Z" & zfinal

                        If mytest = "G0 X67 Y54 Z1 (R)" Then
                            System.Diagnostics.Debugger.Break()
                        End If

                    End If

                    ' The retract goes at the last failed probe point (up-left of the run end)
                    ' before the next start is searched.
                    addPointRemonte(pta)
                    etapeSuivante()
                End If

            End If

        End If

    End Sub
    ''' <summary>
    ''' Mirror of trouveProfilR going left: it cuts the run, then continues left, up or up-right,
    ''' where the last two switch back to trouveProfilR.
    ''' </summary>
    Private Sub trouveProfilL(ByVal ptstart As Point)

        Dim startColor As Color = workImage.GetPixel(ptstart.X, ptstart.Y)
        Dim distance As Single
        Dim ptEnd As Point
        Dim pta As Point
        Dim fin As Boolean = False

        fin = False
        pta = New Point(ptstart.X, ptstart.Y)
        ptEnd = New Point(ptstart.X, ptstart.Y)
        pta.X = pta.X - 1
        While controlSame(pta, startColor)
            fin = True
            pta.X = pta.X - 1
            If pta.X < 0 Then
                Exit While
            End If
        End While

        ' A run that reaches the left border ends at column 0.
        If pta.X < 0 Then
            pta.X = 0
        End If

        ptEnd.X = pta.X
        ptEnd.Y = pta.Y
        distance = distancepyta(ptstart.X, ptstart.Y, ptEnd.X, ptEnd.Y)
        tempGeometrieIB = New CGeometrieIB(1)
        tempGeometrieIB.X = ptstart.X
        tempGeometrieIB.Y = ptstart.Y
        tempGeometrieIB.X1 = ptEnd.X
        tempGeometrieIB.Y1 = ptEnd.Y
        tempGeometrieIB.ZEND = -1
        geometriesIB.Add(tempGeometrieIB)

        pta.Y = ptEnd.Y
        pta.X = ptEnd.X - 1
        If pta.X >= 0 AndAlso controlLarge(pta) Then
            trouveProfilL(pta)
        Else
            pta.Y = ptEnd.Y - 1
            pta.X = ptEnd.X

            If controlLarge(pta) Then
                trouveProfilR(pta)

            Else
                ' Up-right is the fallback so the zigzag can follow a region that widens to the
                ' right.
                pta.Y = ptEnd.Y - 1
                pta.X = ptEnd.X + 1

                If controlLarge(pta) Then
                    trouveProfilR(pta)
                Else
                    addPointRemonte(pta)
                    etapeSuivante()

                End If
            End If


        End If

    End Sub

    ''' <summary>
    ''' Zero-length marker with ZEND 1, which recupZProgBW writes as a rapid move at ZDepart tagged
    ''' (R).
    ''' </summary>
    Private Sub addPointRemonte(ByVal pt As Point)
        tempGeometrieIB = New CGeometrieIB(1)
        tempGeometrieIB.X = pt.X
        tempGeometrieIB.Y = pt.Y
        tempGeometrieIB.X1 = pt.X
        tempGeometrieIB.Y1 = pt.Y
        tempGeometrieIB.ZEND = 1
        geometriesIB.Add(tempGeometrieIB)

    End Sub
    ''' <summary>
    ''' Zero-length marker with ZEND 0, which recupZProgBW writes as a feed to ZEnd tagged (D).
    ''' </summary>
    Private Sub addPointDescente(ByVal pt As Point)
        tempGeometrieIB = New CGeometrieIB(1)
        tempGeometrieIB.X = pt.X
        tempGeometrieIB.Y = pt.Y
        tempGeometrieIB.X1 = pt.X
        tempGeometrieIB.Y1 = pt.Y
        tempGeometrieIB.ZEND = 0
        geometriesIB.Add(tempGeometrieIB)

    End Sub


    Private Sub etapeSuivante()

        If outilIB = 2 Or outilIB = 1 Then
            ' Repaints the path onto workImage before the next start is searched, so the scan
            ' reads the updated pixels.
            printParcours()
            totalLoop = 0

            ' ProgressGlobal counts chained steps. When it is full, the whole recursive chain
            ' returns, and TimerRelance resumes from a timer tick with a fresh call stack.
            If ProgressGlobal.Value < ProgressGlobal.Maximum Then
                ProgressGlobal.Value += 1
                ProgressGlobal.Refresh()
            Else
                ProgressGlobal.Value = ProgressGlobal.Maximum
                TimerRelance.Enabled = True
                Return
            End If
            Dim newDepart As Point
            newDepart = nouveauDepart()

            ' If the scan lands on the previous start again, the origin moves one column right.
            ' For example, (10,50) found twice makes the scan restart at (11,50).
            If newDepart.X = lastNvDepart.X And newDepart.Y = lastNvDepart.Y Then
                If lastNvDepart.X < workImage.Width - 1 Then
                    lastNvDepart.X = lastNvDepart.X + 1
                End If
            End If
            newDepart = nouveauDepart()
            If newDepart.X > -1 Then
                lastNvDepart = newDepart
                ' A retract at the new start followed by a plunge, so the tool travels lifted. In
                ' the export this becomes G0 to the old point (R), G0 to the new point (R), then
                ' G1 down (D).
                addPointRemonte(newDepart)
                addPointDescente(newDepart)
                trouveProfilR(newDepart)
                ' From now on the mode is 2, which the export handles the same way as 1.
                outilIB = 2
                totalLoop += 1
            Else
                ' No dark pixel is left above the last start, so the program is finalised.
                finalizeGCode()
            End If
        End If


    End Sub
    Private Sub printParcours()

        Dim img As Image
        Dim gr As Graphics

        ' Builds a white bitmap of the file's size, draws the original at 1:1, then paints all
        ' geometries at scale 1.0 with Color.White.
        img = System.Drawing.Image.FromFile(fileImage)

        workImage = New Bitmap(img.Width, img.Height)

        gr = Graphics.FromImage(workImage)
        gr.Clear(Color.White)
        If IO.File.Exists(fileImage) Then
            gr.DrawImage(img, 0, 0, img.Width, img.Height)

            geometriesIB.Paint(gr, New PointF(0, 0), 1.0, Color.White)

        End If
        gr.Dispose()
        img.Dispose()

    End Sub


    Private Function nouveauDepart() As Point
        Dim NewPtDepart As Point
        NewPtDepart = New Point(lastNvDepart.X, lastNvDepart.Y)
        Dim trouve As Boolean = False
        ' Scans rightward along the row, wrapping to column 1 of the row above. Rows 1 and 0 are
        ' not scanned. For example, with width 100, a start at (98,40) checks 98 and 99, then
        ' continues at (1,39).
        While NewPtDepart.Y > 1
            If controlLarge(NewPtDepart) Then
                trouve = True
                Exit While
            End If
            NewPtDepart.X += 1
            If NewPtDepart.X = workImage.Width Then
                NewPtDepart.Y -= 1
                NewPtDepart.X = 1

            End If

        End While

        If trouve Then
            Return NewPtDepart
        Else
            Return New Point(-1, -1)
        End If

    End Function

    ''' <summary>
    ''' Current sweep position for grayscale mode; the two photo methods move it between calls.
    ''' </summary>
    Dim ptBalayFoto As Point
    ''' <summary>
    ''' Records the run of identical colour to the right as one segment. Its ZEND is the brightness
    ''' at the run start, from 0 (black) to 1 (white). At the right border it moves up one row and
    ''' sweeps left.
    ''' </summary>
    Private Sub trouveProfilRPhoto()

        If ptBalayFoto.Y <= 0 Then
            finalizeGCode()
            Return
        End If

        Dim startColor As Color = workImage.GetPixel(ptBalayFoto.X, ptBalayFoto.Y)
        Dim pta As Point
        Dim fin As Boolean = False

        fin = False
        pta = New Point(ptBalayFoto.X, ptBalayFoto.Y)

        pta.X += 1


        While controlSame(pta, startColor)
            pta.X += 1
            If pta.X >= workImage.Width Then
                Exit While
            End If
        End While

        ' Keeps X1 on the last column when the run reached the border.
        If pta.X = workImage.Width Then
            pta.X = workImage.Width - 1
        End If

        tempGeometrieIB = New CGeometrieIB(1)
        tempGeometrieIB.X = ptBalayFoto.X
        tempGeometrieIB.Y = ptBalayFoto.Y
        tempGeometrieIB.X1 = pta.X
        tempGeometrieIB.Y1 = pta.Y
        tempGeometrieIB.ZEND = returnZ(ptBalayFoto)
        geometriesIB.Add(tempGeometrieIB)


        ptBalayFoto.X = pta.X

        If ptBalayFoto.X >= workImage.Width - 1 Then

            ptBalayFoto.Y -= 1
            ' ProgressGlobal2 counts finished rows: with height 300, row 298 gives 2.
            ProgressGlobal2.Value = ProgressGlobal2.Maximum - ptBalayFoto.Y
            If ptBalayFoto.Y <= 0 Then
                finalizeGCode()
                Return
            End If

            trouveProfilLPhoto()
        Else

            ' As in etapeSuivante, a full ProgressGlobal makes the recursion return and resume
            ' from TimertrouveProfilRPhoto.
            If ProgressGlobal.Value < ProgressGlobal.Maximum Then
                ProgressGlobal.Value += 1
                ProgressGlobal.Refresh()
                trouveProfilRPhoto()
            Else
                TimertrouveProfilRPhoto.Enabled = True

            End If

        End If
    End Sub

    ''' <summary>
    ''' Leftward counterpart: the run stops at column 1 or earlier, and reaching column 1 or less
    ''' moves up a row and switches back to rightward.
    ''' </summary>
    Private Sub trouveProfilLPhoto()
        If ptBalayFoto.Y <= 0 Then
            finalizeGCode()
            Return
        End If

        Dim startColor As Color = workImage.GetPixel(ptBalayFoto.X, ptBalayFoto.Y)
        Dim pta As Point
        Dim fin As Boolean = False

        fin = False
        pta = New Point(ptBalayFoto.X, ptBalayFoto.Y)

        pta.X -= 1

        While controlSame(pta, startColor)
            pta.X -= 1
            If pta.X < 1 Then
                Exit While
            End If
        End While

        tempGeometrieIB = New CGeometrieIB(1)
        tempGeometrieIB.X = ptBalayFoto.X
        tempGeometrieIB.Y = ptBalayFoto.Y
        tempGeometrieIB.X1 = pta.X
        tempGeometrieIB.Y1 = pta.Y
        tempGeometrieIB.ZEND = returnZ(ptBalayFoto)
        geometriesIB.Add(tempGeometrieIB)


        ptBalayFoto.X = pta.X

        If ptBalayFoto.X <= 1 Then

            ptBalayFoto.Y = ptBalayFoto.Y - 1
            If ptBalayFoto.Y = 0 Then
                finalizeGCode()
                Return
            End If

            trouveProfilRPhoto()
        Else
            trouveProfilLPhoto()
        End If

    End Sub
    Private Sub finalizeGCode()
        MSG_Global = ""
        ProgressGlobal.Value = ProgressGlobal.Maximum
        ProgressGlobal2.Value = ProgressGlobal2.Maximum
        BulleInfos.Visible = True

        PanelGCode.Visible = True
        ' Block count shown to the user: two moves per geometry plus two.
        LabelNumberBlocs.Text = (geometriesIB.Count * 2) + 2 & " Blocks"

    End Sub

    ''' <summary>
    ''' Snaps a screen coordinate down to a multiple of 4 and converts it to image pixels. For
    ''' example, with zoomIB 0.5 and i 13, Fix(3.25)*4 = 12, then 12/0.5 = 24.
    ''' </summary>
    Private Function r5(ByVal i As Single) As Single
        Return Fix(i / 4) * 4 / zoomIB
    End Function

    Private Sub ecran_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ecran.Paint

        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

        ' Geometries are drawn scaled by zoomIB only once a segment has been built.
        If tempGeometrieIB Is Nothing = False Then
            geometriesIB.Paint(e.Graphics, New PointF(0, 0), zoomIB, Color.Orange)

        End If


    End Sub

    Private Sub ecran_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ecran.MouseMove

        PtMouseMoveIB.X = r5(e.X)
        PtMouseMoveIB.Y = r5(e.Y)

        ' The window title shows the depth that the grayscale export would give the pixel under
        ' the cursor.
        Text = returnRealZ(returnZ(PtMouseMoveIB))

        If outilIB = 2 Then
            ecran.Cursor = Cursors.Cross

            If clickOutilIB = 1 Then
                ' Rubber-band segment from the last click to the cursor; it is held in
                ' tempGeometrieIB and not added to geometriesIB.
                Dim geom2 As New CGeometrieIB(1)
                geom2.X = r5(PointA.X)
                geom2.Y = r5(PointA.Y)
                geom2.X1 = PtMouseMoveIB.X
                geom2.Y1 = PtMouseMoveIB.Y
                tempGeometrieIB = geom2

            End If
            ecran.Refresh()


        End If
    End Sub

    Private Sub TimerControleLigne_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Any error, such as a cursor position outside the bitmap, makes execution continue at the
        ' next statement.
        On Error Resume Next
        If workImage Is Nothing = False Then
            If outilIB = 1 Then
                If controlLarge(PtMouseMoveIB) Then
                    findLineV(PtMouseMoveIB)
                    findLineH(PtMouseMoveIB)
                    ecran.Refresh()
                End If

                Dim col As Color = workImage.GetPixel(PtMouseMoveIB.X, PtMouseMoveIB.Y)
                LabelColor.Text = col.R & " " & col.G & " " & col.B

            End If
        End If
    End Sub

    ''' <summary>
    ''' Dark means every channel is below 200: (180,190,199) passes and (180,190,200) does not. No
    ''' bounds check is made here, so callers keep X inside the image.
    ''' </summary>
    Private Function controlLarge(ByVal PtCtr As Point) As Boolean
        Dim col As Color

        Dim val As Integer = 200
        col = workImage.GetPixel(PtCtr.X, PtCtr.Y)
        If col.R < val And col.G < val And col.B < val Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Returns Color.GetBrightness, which is 0 for black and 1 for white. Past the right or bottom
    ''' edge the function ends without a Return and so yields 0. A null workImage or an exception
    ''' yields 1.
    ''' </summary>
    Private Function returnZ(ByVal PtCtr As Point) As Single
        Try

            If workImage Is Nothing = False Then
                If PtCtr.X < workImage.Width And PtCtr.Y < workImage.Height Then
                    Dim col As Color
                    col = workImage.GetPixel(PtCtr.X, PtCtr.Y)
                    Dim zz As Single = col.GetBrightness()
                    Return zz
                End If
            Else
                Return 1
            End If
        Catch ex As Exception
            Return 1
        End Try

    End Function

    ''' <summary>
    ''' Maps brightness to depth: 1 gives ZDepart and 0 gives ZEnd. For example, ZDepart 0, ZEnd -2
    ''' and val 0.25 give 0.75 * -2 + 0 = -1.5.
    ''' </summary>
    Private Function returnRealZ(ByVal val As Single) As Single

        Dim p0 As Single = 1 - val
        Dim curC As Single = ZEnd.Value - ZDepart.Value
        Dim val2 As Single = p0 * (curC) + ZDepart.Value

        val2 = Math.Round(val2, 2)

        Return val2
    End Function

    ''' <summary>
    ''' Exact RGB match with alpha ignored; a point outside the image throws and returns False,
    ''' which ends the run loops at the borders.
    ''' </summary>
    Private Function controlSame(ByVal PtCtr As Point, ByVal col As Color) As Boolean
        Try

            Dim colTemp As Color
            Dim val As Integer = 200
            colTemp = workImage.GetPixel(PtCtr.X, PtCtr.Y)
            If colTemp.R = col.R And colTemp.G = col.G And colTemp.B = col.B Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try

    End Function

    Private Sub ProfilManuel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProfilManuel.Click
        outilIB = 2
        tempGeometrieIB = Nothing
    End Sub

    ''' <summary>
    ''' PointA is scaled by the same factor as the zoom so it stays over the same image point;
    ''' paintImage then resizes ecran.
    ''' </summary>
    Private Sub btnPlus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPlus.Click
        zoomIB = zoomIB * 1.1
        PointA.X = PointA.X * 1.1
        PointA.Y = PointA.Y * 1.1
        paintImage()
        replaceEcranCenter()
    End Sub

    Private Sub btnMoins_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoins.Click
        zoomIB = zoomIB * 0.9
        PointA.X = PointA.X * 0.9
        PointA.Y = PointA.Y * 0.9
        paintImage()
        replaceEcranCenter()
    End Sub


#Region "Outils"

    Private Sub NoVisibleTools()
        btnPlus.Visible = False
        btnMoins.Visible = False
        BulleInfos.Visible = False
    End Sub

    Private Sub StartTools()
        MSG_Global = ""
        btnMoins.Visible = True
        btnPlus.Visible = True
    End Sub


    Private Sub TimerPlaceTools_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerPlaceTools.Tick

        ' Polled by a timer: the bubble shows only while a message is set, and the cancel button
        ' only while a mode is active.
        If MSG_Global = "" Then
            BulleInfos.Visible = False
        Else
            BulleInfos.Visible = True
            BulleInfos.Refresh()
        End If

        If outilIB <> 0 Then
            BtnAnnul.Visible = True
        Else
            BtnAnnul.Visible = False
        End If

    End Sub

    Private Sub BulleInfos_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles BulleInfos.Paint
        BulleInfos.BackColor = Color.Transparent

        Dim txt As String = MSG_Global
        Dim format As New StringFormat()
        format.Alignment = StringAlignment.Center
        format.LineAlignment = StringAlignment.Center
        ' Centres the message inside a 10-pixel side margin.
        e.Graphics.DrawString(txt, LabelFont.Font, Brushes.Black, New Rectangle(10, 2, BulleInfos.Width - 20, BulleInfos.Height - 30), format)

    End Sub

    Private Sub BtnAnnul_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAnnul.Click
        PanelGCode.Visible = False
        ResetAllTool()
        ' Reloading from the file replaces the workImage that printParcours had painted.
        paintImage()
    End Sub

    Private Sub ResetAllTool()
        ProgressGlobal2.Visible = False
        ProgressGlobal.Visible = False
        outilIB = 0
        SubOutilIB = 0
        MSG_Global = ""
        ecran.Cursor = Cursors.Cross
        ' A fresh collection discards every traced segment before a new mode is chosen.
        geometriesIB = New CGeometriesIB()
        PanelChoseTool.Visible = True

    End Sub


#End Region
    Private Sub TimerRelance_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerRelance.Tick
        ' Disabled first so it fires once; resetting ProgressGlobal to 1 gives the next chain a
        ' new step budget.
        TimerRelance.Enabled = False
        ProgressGlobal.Value = 1
        ' Shows the bitmap that printParcours last rebuilt.
        ecran.Image = workImage

        ecran.Refresh()
        etapeSuivante()
    End Sub

    Private Sub Tool1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tool1.Click
        PanelChoseTool.Visible = False
        MSG_Global = "Sélectionner le point de départ de la gravure (le pus bas possible)"
        ' The next click on ecran starts the automatic trace.
        outilIB = 1
    End Sub

    Private Sub TimertrouveProfilRPhoto_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimertrouveProfilRPhoto.Tick
        TimertrouveProfilRPhoto.Enabled = False
        ProgressGlobal.Value = 1
        ecran.Refresh()
        trouveProfilRPhoto()
    End Sub

    Private Sub BtnSaveFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSaveFile.Click
        SaveFileDialog1.Title = "Save as"
        SaveFileDialog1.Filter = "Program ISO(*.iso)|*.iso|File text(*.txt)|*.txt|File NC(*.NC)|*.NC|All files (*.*)|*.*"
        ' Cancelling the dialog leaves without writing.
        If SaveFileDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Return

        If SaveFileDialog1.FileName = "" Then
            Return
        End If

        Dim ProgG As String = ""
        If outilIB = 3 Then
            ProgG = Me.recupZProg()
        End If

        If outilIB = 1 Or outilIB = 2 Then
            ProgG = Me.recupZProgBW()
        End If

        Me.saveProg(SaveFileDialog1.FileName)


    End Sub
    ''' <summary>
    ''' Builds the program for the current mode and overwrites the file; other modes write an empty
    ''' string.
    ''' </summary>
    Private Sub saveProg(ByVal filex As String)
        Dim ProgG As String = ""
        If outilIB = 3 Then
            ProgG = Me.recupZProg()
        End If

        If outilIB = 1 Or outilIB = 2 Then
            ProgG = Me.recupZProgBW()
        End If

        Me.SauverTexte(filex, ProgG)
    End Sub

    Private Function recupZProg() As String

        Me.Cursor = Cursors.WaitCursor

        Dim prog As String = ""
        Dim retourchariot As String = vbCrLf

        ' Header: rapid move over the first geometry, rapid to 1 above ZDepart, then feed down to
        ' ZDepart at F800.
        prog = "G0 X" & appliqueZoomCoordX(geometriesIB(0).X) & " Y" & appliqueZoomCoordY(geometriesIB(0).Y) & retourchariot
        prog += "G0  Z" & CStr(Math.Round(ZDepart.Value + 1, 2)) & retourchariot
        prog += "G1 Z" & Math.Round(ZDepart.Value, 2) & " F800 " & retourchariot

        Dim progc As String = ""
        Dim tempGeom As CGeometrieIB = Nothing

        For i As Integer = 0 To geometriesIB.Count - 1
            Dim geom As CGeometrieIB = geometriesIB(i)

            ' Both ends use the run's brightness-derived depth; the second line is skipped when
            ' its text matches the first.
            Dim coord1 As String = "G1 X" & appliqueZoomCoordX(geom.X) & " Y" & appliqueZoomCoordY(geom.Y) & " Z" & returnRealZ(geom.ZEND) & retourchariot
            Dim coord2 As String = "G1 X" & appliqueZoomCoordX(geom.X1) & " Y" & appliqueZoomCoordY(geom.Y1) & " Z" & returnRealZ(geom.ZEND) & retourchariot

            progc += coord1

            If coord2 <> coord1 Then
                progc += coord2

            End If

            ' Text is gathered in the small progc buffer and moved into prog every 2000
            ' characters, which limits how often the large string is copied.
            If progc.Length > 2000 Then
                prog += progc
                progc = ""
            End If

        Next
        prog += progc
        ' Lifts to ZDepart, and M02 ends the program.
        prog += "G0 Z" & Math.Round(ZDepart.Value, 2) & retourchariot
        prog += "M02" & retourchariot

        Me.Cursor = Cursors.Default
        Return prog
    End Function

    Private Function recupZProgBW() As String

        Me.Cursor = Cursors.WaitCursor

        Dim prog As String = ""
        Dim retourchariot As String = vbCrLf

        prog = "G0 X" & appliqueZoomCoordX(geometriesIB(0).X) & " Y" & appliqueZoomCoordY(geometriesIB(0).Y) & retourchariot
        prog += "G0  Z" & CStr(Math.Round(ZDepart.Value + 1, 2)) & retourchariot
        prog += "G1 Z" & Math.Round(ZDepart.Value, 2) & " F800 " & retourchariot
        ' After the header, the tool feeds down to ZEnd before the first cut.
        prog += "G1 Z" & Math.Round(ZEnd.Value, 2) & retourchariot

        Dim tempGeom As CGeometrieIB = Nothing

        For i As Integer = 0 To geometriesIB.Count - 1
            Dim geom As CGeometrieIB = geometriesIB(i)

            ' ZEND -1 is a cut at ZEnd, 1 is a rapid retract at ZDepart, and 0 is a plunge to
            ' ZEnd; text in parentheses is a G-code comment.
            If geom.ZEND = -1 Then
                Dim Zent5 As Single = Math.Round(ZEnd.Value, 2)
                Dim coord1 As String = "G1 X" & appliqueZoomCoordX(geom.X) & " Y" & appliqueZoomCoordY(geom.Y) & " Z" & Zent5 & retourchariot
                Dim coord2 As String = "G1 X" & appliqueZoomCoordX(geom.X1) & " Y" & appliqueZoomCoordY(geom.Y1) & " Z" & Zent5 & retourchariot

                prog += coord1

                If coord2 <> coord1 Then
                    prog += coord2

                End If
            Else
                If geom.ZEND = 1 Then
                    Dim Zent5 As Single = Math.Round(ZDepart.Value, 2)
                    Dim coord1 As String = "G0 X" & appliqueZoomCoordX(geom.X) & " Y" & appliqueZoomCoordY(geom.Y) & " Z" & Zent5 & " (R)" & retourchariot

                    prog += coord1
                End If

                If geom.ZEND = 0 Then
                    Dim Zent5 As Single = Math.Round(ZEnd.Value, 2)
                    Dim coord1 As String = "G1 X" & appliqueZoomCoordX(geom.X) & " Y" & appliqueZoomCoordY(geom.Y) & " Z" & Zent5 & " (D)" & retourchariot

                    prog += coord1
                End If

            End If

        Next
        prog += "G0 Z" & Math.Round(ZDepart.Value, 2) & retourchariot
        prog += "M02" & retourchariot

        Me.Cursor = Cursors.Default
        Return prog
    End Function



    ''' <summary>
    ''' Pixels to machine units: width 400 and RealWidth 200 give 0.5, so x 100 becomes 50.
    ''' </summary>
    Function appliqueZoomCoordX(ByVal coord As Single) As Single

        Dim rColWith As Single = RealWidth.Value / workImage.Width

        coord = coord * rColWith
        Return coord
    End Function

    ''' <summary>
    ''' Flips Y so the bottom row is 0, then scales by the width ratio so the aspect ratio is kept.
    ''' For example, height 300 with ratio 0.5 maps y 100 to 100.
    ''' </summary>
    Function appliqueZoomCoordY(ByVal coord As Single) As Single

        'Coordonnée a l'envers

        coord = (workImage.Height - coord)

        Dim rColWith As Single = RealWidth.Value / workImage.Width

        coord = coord * rColWith

        Return coord
    End Function

    Sub SauverTexte(ByVal FilePath As String, ByVal texte As String)
        Try
            ' False overwrites the file; any failure is shown in a message box.
            My.Computer.FileSystem.WriteAllText(FilePath, texte, False)
        Catch ex As Exception
            MsgBox("Erreur : " & ex.Message)
        End Try
    End Sub

    Private Sub GoSimulCNC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoSimulCNC.Click

        GoSimulCNC.Enabled = False

        ' Looks for the external simulator beside the install folder, then in two fixed install
        ' locations.
        Dim fileProgSimulCNC As String = System.Windows.Forms.Application.StartupPath

        fileProgSimulCNC = fileProgSimulCNC.Replace("LANROVEL FAO", "SIMUL CNC\SIMUL CNC.exe")

        If IO.File.Exists(fileProgSimulCNC) = False Then
            fileProgSimulCNC = "C:\Program Files\Garretro softs\SIMUL CNC\SIMUL CNC.exe"

            If IO.File.Exists(fileProgSimulCNC) = False Then
                fileProgSimulCNC = "C:\Program Files (x86)\SIMUL CNC\SIMUL CNC.exe"
            End If

        End If

        If fileProgSimulCNC.IndexOf("exe") <> -1 AndAlso IO.File.Exists(fileProgSimulCNC) Then
            ' The program is written to a temporary file in the user folder, and its quoted path
            ' is passed as the simulator's argument.
            saveProg(InitialisePathUserMod.UserFolder & "\prog_temp_adf_pts_to_pts.txt")
            Dim myProcess As New Process
            myProcess.StartInfo.FileName = fileProgSimulCNC
            myProcess.StartInfo.Arguments = """" & InitialisePathUserMod.UserFolder & "\prog_temp_adf_pts_to_pts.txt"""
            myProcess.Start()

            GoSimulCNC.Enabled = True
        Else
            GoSimulCNC.Enabled = True
            MsgBox("Le programme SIMUL CNC n'a pas été trouvé")
            Return
        End If

    End Sub

End Class
