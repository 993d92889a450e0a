' Shows a turning profile taken from profilfao, lets the user pick a start point, computes
' horizontal roughing passes against that profile and appends them as lathe G-code to the program
' text of the faoturn form given to the constructor. Load copies the profile into tableaudessin,
' fits the zoom, adds a vertical boundary line and computes passes into tableaupasse; painting
' draws both arrays through dessine. Pass endpoints come from touche_entité, a hit test in drawing
' units that trouvepointZ and controlXpasse probe step by step. Screen and drawing coordinates are
' linked by origine and zoom, with drawing Y pointing up.
Imports System.Drawing.Drawing2D
Imports System.Math
Public Class EbaucheTurn

    ''' <summary>
    ''' Entity table: row is the field index (1 = type, 3 to 8 geometry), column is one entity;
    ''' loops stop at the first column whose type is 0, so entries must stay packed from column 0.
    ''' </summary>
    Friend tableaudessin(15, 10000) As Single
    ''' <summary>
    ''' Pass table: row 0 is 1 for a used pass, rows 1-2 its start point, 3-4 the end of the cut,
    ''' 5-6 the point reached after backing off by one pass depth.
    ''' </summary>
    Friend tableaupasse(10, 10000) As Single
    ''' <summary>
    ''' Next free column in tableaudessin, advanced by chargeprofil and createlignemin.
    ''' </summary>
    Dim tableauencours As Short
    Dim passeencours As Short
    ''' <summary>
    ''' Pixel position of drawing point (0,0) on ecran; screen x = origine.X + X*zoom and screen y =
    ''' origine.Y - Y*zoom.
    ''' </summary>
    Dim origine As PointF
    Dim zoom As Double = 1
    Dim lignemin As Single
    ''' <summary>
    ''' Tool start point in drawing units (X is the Z axis of the lathe, Y the radius); set from the
    ''' bounds, then by mouse clicks.
    ''' </summary>
    Dim PointDEP As PointF
    Dim faot As faoturn

    Public Sub New(ByVal fi As Object)
        faot = CType(fi, faoturn)
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Order matters: trouvezoom needs the loaded entities, createlignemin needs lignemin from
    ''' trouvezoom, and calculpasses needs PointDEP and the boundary line. Any exception is
    ''' swallowed, leaving the form partly set up.
    ''' </summary>
    Private Sub EbaucheTurn_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try


            origine.Y = ecran.Height - 10
            origine.X = 10
            HScrollBar1.Value = origine.X
            VScrollBar1.Value = origine.Y
            chargeprofil()
            trouvezoom()
            createlignemin()
            calculpasses()
            ecran.Refresh()
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Copies every profilfao row with a nonzero type into consecutive columns, so rows with type 0
    ''' are dropped and the zero-type end marker that later loops rely on is kept.
    ''' </summary>
    Private Sub chargeprofil()
        Dim ind As Short
        While ind < 1000
            If profilfao(1, ind) <> Nothing Then
                tableaudessin(0, tableauencours) = profilfao(0, ind)  'numero de ligne
                tableaudessin(1, tableauencours) = profilfao(1, ind)  'type element
                tableaudessin(2, tableauencours) = profilfao(2, ind)  'id_symbole
                tableaudessin(3, tableauencours) = profilfao(3, ind)  'X dep
                tableaudessin(4, tableauencours) = profilfao(4, ind)  'Y dep
                tableaudessin(5, tableauencours) = profilfao(5, ind)  'X FIN
                tableaudessin(6, tableauencours) = profilfao(6, ind)  'Y FIN
                tableaudessin(7, tableauencours) = profilfao(7, ind) 'add1
                tableaudessin(8, tableauencours) = profilfao(8, ind)
                tableaudessin(9, tableauencours) = profilfao(9, ind)
                tableaudessin(10, tableauencours) = profilfao(10, ind)
                tableauencours += 1
            End If
            ind += 1
        End While
    End Sub

    ''' <summary>
    ''' Only type 1 lines count toward the bounds; the extremes start at 0 and are Short, so the box
    ''' always takes in 0 and is rounded to whole units.
    ''' </summary>
    Private Sub trouvezoom()
        Dim ind1 As Short
        Dim fin As Short = 16
        Dim z, xmax, xmin, ymax, ymin As Short
        While tableaudessin(1, ind1) <> Nothing
            Select Case tableaudessin(1, ind1)

                Case 1
                    If tableaudessin(3, ind1) > xmax Then xmax = tableaudessin(3, ind1)
                    If tableaudessin(5, ind1) > xmax Then xmax = tableaudessin(5, ind1)
                    If tableaudessin(3, ind1) < xmin Then xmin = tableaudessin(3, ind1)
                    If tableaudessin(5, ind1) < xmin Then xmin = tableaudessin(5, ind1)
                    If tableaudessin(4, ind1) < ymin Then ymin = tableaudessin(4, ind1)
                    If tableaudessin(6, ind1) < ymin Then ymin = tableaudessin(6, ind1)
                    If tableaudessin(4, ind1) > ymax Then ymax = tableaudessin(4, ind1)
                    If tableaudessin(6, ind1) > ymax Then ymax = tableaudessin(6, ind1)

            End Select
            ind1 += 1
        End While
        z = xmax - xmin
        ' Example: lines spanning X from -20 to 80 with Width 550 give z = 100 and zoom =
        ' 500/100*0.8 = 4, then origine.X moves right by 20*4+10 = 90 pixels.
        zoom = (Width - 50) / z
        zoom = zoom * 0.8
        PointDEP.X = xmax + 2
        PointDEP.Y = ymax + 2
        lignemin = xmin
        ' This shift is in pixels, |xmin| scaled by zoom, plus 10.
        If xmin < 0 Then origine.X += CSng(xmin * -1 * zoom) + 10
    End Sub


    ''' <summary>
    ''' Lines and circles are passed to dessine with every coordinate scaled; for type 3 only fields
    ''' 3 to 5 are scaled and fields 6 to 8 go through as stored.
    ''' </summary>
    Private Sub DESSINEtype(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim ind As Single
        Dim ind1 As Short

        Try
            Dim fin As Short = 16
            While tableaudessin(1, ind1) <> Nothing
                Select Case tableaudessin(1, ind1)
                    Case 1
                        dessine(e, (tableaudessin(3, ind1) * zoom), (tableaudessin(4, ind1) * zoom), (tableaudessin(5, ind1) * zoom), (tableaudessin(6, ind1) * zoom), (tableaudessin(7, ind1) * zoom), (tableaudessin(8, ind1) * zoom), 1, fin, origine.X, origine.Y, "", 0)
                    Case 2
                        dessine(e, (tableaudessin(3, ind1) * zoom), (tableaudessin(4, ind1) * zoom), (tableaudessin(5, ind1) * zoom), (tableaudessin(6, ind1) * zoom), (tableaudessin(7, ind1) * zoom), (tableaudessin(8, ind1) * zoom), 2, fin, origine.X, origine.Y, "", 0)
                    Case 3
                        dessine(e, (tableaudessin(3, ind1) * zoom), (tableaudessin(4, ind1) * zoom), (tableaudessin(5, ind1) * zoom), tableaudessin(6, ind1), tableaudessin(7, ind1), tableaudessin(8, ind1), 3, fin, origine.X, origine.Y, "", 0)
                End Select
                ind1 += 1
            End While
        Catch ex As Exception
            Text = ex.Message
        End Try


        ' Draws each used pass as two segments, cut then back-off, using style 9 instead of the
        ' entity style 16.
        While ind < 1000
            If tableaupasse(0, CInt(ind)) = 1 Then
                dessine(e, (tableaupasse(1, CInt(ind)) * zoom), (tableaupasse(2, CInt(ind)) * zoom), (tableaupasse(3, CInt(ind)) * zoom), (tableaupasse(4, CInt(ind)) * zoom), (tableaudessin(5, CInt(ind)) * zoom), (tableaudessin(6, CInt(ind)) * zoom), 1, 9, origine.X, origine.Y, "", 0)
                dessine(e, (tableaupasse(3, CInt(ind)) * zoom), (tableaupasse(4, CInt(ind)) * zoom), (tableaupasse(5, CInt(ind)) * zoom), (tableaupasse(6, CInt(ind)) * zoom), (tableaudessin(5, CInt(ind)) * zoom), (tableaudessin(6, CInt(ind)) * zoom), 1, 9, origine.X, origine.Y, "", 0)
            End If
            ind += 1
        End While

    End Sub

    Private Sub ecran_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ecran.Paint
        Try

            DESSINEtype(e)
            ' Marks PointDEP with a 10-pixel blue dot and a crosshair reaching 500 pixels each
            ' way.
            Using poi As New SolidBrush(Color.Blue), pon As Pen = New Pen(Color.Blue)
            e.Graphics.FillEllipse(poi, origine.X + CInt(PointDEP.X * zoom) - 5, origine.Y - CInt(PointDEP.Y * zoom) - 5, 10, 10)

            e.Graphics.DrawLine(pon, origine.X + CInt(PointDEP.X * zoom), origine.Y - CInt(PointDEP.Y * zoom), origine.X + CInt(PointDEP.X * zoom) - 500, origine.Y - CInt(PointDEP.Y * zoom))
            e.Graphics.DrawLine(pon, origine.X + CInt(PointDEP.X * zoom), origine.Y - CInt(PointDEP.Y * zoom), origine.X + CInt(PointDEP.X * zoom) + 500, origine.Y - CInt(PointDEP.Y * zoom))

            e.Graphics.DrawLine(pon, origine.X + CInt(PointDEP.X * zoom), origine.Y - CInt(PointDEP.Y * zoom), origine.X + CInt(PointDEP.X * zoom), origine.Y - CInt(PointDEP.Y * zoom) - 500)
            e.Graphics.DrawLine(pon, origine.X + CInt(PointDEP.X * zoom), origine.Y - CInt(PointDEP.Y * zoom), origine.X + CInt(PointDEP.X * zoom), origine.Y - CInt(PointDEP.Y * zoom) + 500)
            End Using
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Appends a type 1 line from (lignemin-1, 0) to (lignemin-1, 2500) just left of the profile,
    ''' so the leftward scan in trouvepointZ finds a hit for any height strictly between 0 and 2500.
    ''' </summary>
    Private Sub createlignemin()
        tableaudessin(0, tableauencours) = Nothing
        tableaudessin(1, tableauencours) = 1
        tableaudessin(2, tableauencours) = Nothing
        tableaudessin(3, tableauencours) = lignemin - 1
        tableaudessin(4, tableauencours) = Nothing
        tableaudessin(5, tableauencours) = lignemin - 1
        tableaudessin(6, tableauencours) = 2500
        tableauencours += 1
    End Sub

    ''' <summary>
    ''' Returns the column of the first entity under (sx, sy) in drawing units, or -1. All lines are
    ''' tested first, then type 3 arcs, then type 2 circles, so a line wins over an arc or circle at
    ''' the same point.
    ''' </summary>
    Public Function touche_entité(ByVal sx As Single, ByRef sy As Single)
        Dim ind As Short
        Dim r, c As Single
        Dim a As Double
        Dim g As Short
        Dim x1, y1, x2, y2, d1 As Single
        Dim z As Short
        ' z is 0 on both branches, so circle distances below are compared in whole units.
        If zoom > 15 Then z = 0 Else z = 0

        While tableaudessin(1, ind) <> Nothing
            x1 = tableaudessin(3, ind)
            y1 = tableaudessin(4, ind)
            x2 = tableaudessin(5, ind)
            y2 = tableaudessin(6, ind)
            Select Case tableaudessin(1, ind)
                Case 1
                    g = 1
                    ' On a line y = y1 - (sx-x1)*a, so a hit needs Int((sx-x1)*a) within 1 of y1 -
                    ' sy with sx strictly between the ends. Example: line (0,0)-(10,10) gives a =
                    ' -1; at (5,5) Int(-5) = -5 equals y1 - sy = -5, so it hits.
                    a = (y1 - y2) / (x2 - x1)
                    If Int((sx - tableaudessin(3, ind)) * a) < tableaudessin(4, ind) - sy + g And Int((sx - tableaudessin(3, ind)) * a) > tableaudessin(4, ind) - sy - g And sx < tableaudessin(5, ind) And sx > tableaudessin(3, ind) Then
                        Return ind
                    End If
                    If Int((sx - tableaudessin(3, ind)) * a) < tableaudessin(4, ind) - sy + g And Int((sx - tableaudessin(3, ind)) * a) > tableaudessin(4, ind) - sy - g And sx > tableaudessin(5, ind) And sx < tableaudessin(3, ind) Then
                        Return ind
                    End If
                    ' Vertical lines make a unusable, so they are matched here instead: rounded sx
                    ' equals both rounded end X and sy lies strictly between the end Y values.
                    If Round(sx) = Round(tableaudessin(3, ind)) And Round(sx) = Round(tableaudessin(5, ind)) Then
                        If tableaudessin(4, ind) > tableaudessin(6, ind) Then
                            If sy < tableaudessin(4, ind) And sy > tableaudessin(6, ind) Then Return ind

                        Else
                            If sy > tableaudessin(4, ind) And sy < tableaudessin(6, ind) Then Return ind
                        End If
                    End If

            End Select

            ind += 1
        End While
        ind = 0
        While tableaudessin(1, ind) <> Nothing
            x1 = tableaudessin(3, ind)
            y1 = tableaudessin(4, ind)
            x2 = tableaudessin(5, ind)
            y2 = tableaudessin(6, ind)
            Select Case tableaudessin(1, ind)

                Case 3
                    r = (sx - x1) * (sx - x1)
                    r += (y1 - sy) * (y1 - sy)
                    r = Math.Sqrt(r)
                    r = Round(r, 2)
                    ' Arc: fields 3-4 are the centre, 5 the radius (accepted within ±1), 6 the
                    ' start angle and 7 the sweep.
                    If r > tableaudessin(5, ind) - 1 And r < tableaudessin(5, ind) + 1 Then
                        Dim s, e As Single
                        s = Round(tableaudessin(6, ind), 2)
                        e = Round(tableaudessin(7, ind), 2)
                        e = s + e
                        If e > 360 Then e -= 360
                        ' Both limits are mirrored as 360 minus the angle. Example: start 30,
                        ' sweep 60 give e = 270 and s = 330, so c from 270 to 330 hits; when s <=
                        ' e the range wraps through 0.
                        e = 360 - e
                        s = 360 - s
                        c = agl2L((sx - tableaudessin(3, ind)), (sy - tableaudessin(4, ind))) * degrées
                        c = Round(c, 2)
                        If c <= s And c >= e And s >= e Then Return ind
                        If s <= e AndAlso (c <= s Or c >= e) Then Return ind

                    End If

            End Select
            ind += 1
        End While

        ind = 0
        While tableaudessin(1, ind) <> Nothing
            x1 = tableaudessin(3, ind)
            y1 = tableaudessin(4, ind)
            x2 = tableaudessin(5, ind)
            y2 = tableaudessin(6, ind)
            Select Case tableaudessin(1, ind)
                Case 2
                    d1 = (sx - tableaudessin(3, ind)) * (sx - tableaudessin(3, ind))
                    d1 += (tableaudessin(4, ind) - sy) * (tableaudessin(4, ind) - sy)
                    d1 = Sqrt(d1)
                    ' Circle: the distance to centre (3,4) rounded to z decimals must equal the
                    ' rounded radius in field 5, so with radius 10 a distance of 10.4 hits and
                    ' 10.6 does not.
                    d1 = Round(d1, z)
                    If d1 = Round(tableaudessin(5, ind), z) Then Return ind
            End Select

            ind += 1
        End While
        Return -1

    End Function


    ''' <summary>
    ''' Rebuilds the passes from PointDEP, each one lower by the depth in profpasse, until y reaches
    ''' 0 or drops below the first profile point straight under PointDEP.
    ''' </summary>
    Private Sub calculpasses()
        Dim ind As Short
        Dim profp, y As Single

        profp = profpasse.Value
        y = PointDEP.Y - profp

        ' Found by scanning down from PointDEP; 0 when nothing is hit.
        Dim ly As Single = controlXpasse(PointDEP)
        While ind < 1000
            ' Clears the used flag of the first 1000 passes so that fewer new passes leave no
            ' stale ones for painting or output.
            tableaupasse(0, ind) = Nothing
            ind += 1
        End While
        passeencours = 0
        While y > 0
            tableaupasse(0, passeencours) = 1
            tableaupasse(1, passeencours) = PointDEP.X
            tableaupasse(2, passeencours) = y
            Dim xpasse As Single = trouvepointZ(New PointF(PointDEP.X, y)).X
            tableaupasse(3, passeencours) = xpasse
            tableaupasse(4, passeencours) = y
            tableaupasse(5, passeencours) = xpasse
            tableaupasse(6, passeencours) = y + profp
            passeencours += 1
            y = y - profp
            ' Tested after y is lowered, so the first pass is stored whatever ly is. Example:
            ' PointDEP.Y 22, depth 2, ly 15 gives passes at 20, 18 and 16, then y = 14 ends the
            ' loop.
            If y < ly Then Exit While

        End While

    End Sub

    ''' <summary>
    ''' Walks left from p in 0.05 steps, up to 10000 steps, until touche_entité hits, then returns
    ''' that X plus EpaissLimit and 0.1, which keeps the cut that far right of the profile. With no
    ''' hit it returns about p.X - 500.
    ''' </summary>
    Private Function trouvepointZ(ByVal p As PointF) As PointF
        Dim i As Short
        Dim ptn As PointF

        ptn.X = p.X
        ptn.Y = p.Y
        While i < 10000
            Dim intery As Object = touche_entité(ptn.X, ptn.Y)
            If intery <> -1 Then
                ptn.X = ptn.X + CSng(EpaissLimit.Value) + 0.1
                Return (ptn)
            End If
            i += 1
            ptn.X = ptn.X - 0.05
        End While
        Return ptn

    End Function

    ''' <summary>
    ''' Walks straight down from p in 0.1 steps and returns the first Y that touche_entité hits, or
    ''' 0 if it gets to Y = 0 first.
    ''' </summary>
    Private Function controlXpasse(ByVal p As PointF) As Single
        Dim ptn As PointF
        ptn.X = p.X
        ptn.Y = p.Y
        While ptn.Y > 0
            Dim intery As Object = touche_entité(ptn.X, ptn.Y)
            If intery <> -1 Then Return ptn.Y
            ptn.Y = ptn.Y - 0.1

        End While
        Return 0
    End Function

    ''' <summary>
    ''' Inverts the screen mapping to set PointDEP in drawing units, rounded to 4 decimals; the
    ''' passes are only rebuilt by Button1.
    ''' </summary>
    Private Sub ecran_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ecran.MouseDown
        PointDEP.X = Round((e.X - origine.X) / zoom, 4)
        PointDEP.Y = Round((origine.Y - e.Y) / zoom, 4)
        ecran.Refresh()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        calculpasses()
        ecran.Refresh()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        zoom += 0.2
        ecran.Refresh()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Lowers zoom only while it is above 0.2, so a positive zoom never becomes 0 or negative.
        If zoom > 0.2 Then zoom -= 0.2
        ecran.Refresh()
    End Sub

    Private Sub HScrollBar1_Scroll(ByVal sender As System.Object, ByVal e As ScrollEventArgs) Handles HScrollBar1.Scroll
        origine.X = HScrollBar1.Value
        ecran.Refresh()
    End Sub

    Private Sub VScrollBar1_Scroll(ByVal sender As System.Object, ByVal e As ScrollEventArgs) Handles VScrollBar1.Scroll
        origine.Y = VScrollBar1.Value
        ecran.Refresh()
    End Sub

    ''' <summary>
    ''' G-code is built from the drawing: Z is drawing X and X is drawing Y doubled, turning the
    ''' radius into a diameter. It picks tool NumT, starts the spindle at constant surface speed 70,
    ''' moves rapidly to a point 2 units beyond PointDEP on both axes, then feeds at 0.15 to
    ''' PointDEP.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim ind As Single

        faot.prog.Text += "(EBAUCHE TOURNAGE)" & sl
        faot.prog.Text += "M6 T" & NumT.Value & sl
        faot.prog.Text += "M3 G96 S70" & sl
        faot.prog.Text = faot.prog.Text & "G0 Z" & PointDEP.X + 2 & " X" & (PointDEP.Y + 2) * 2 & sl
        faot.prog.Text = faot.prog.Text & "G1 F0.15 Z" & PointDEP.X & " X" & PointDEP.Y * 2 & sl

        ' Each used pass becomes a feed to its start, a feed along the cut, a feed back by one
        ' depth, and a rapid return to the start.
        While ind < 1000
            If tableaupasse(0, CInt(ind)) = 1 Then
                faot.prog.Text = faot.prog.Text & "G1 Z" & tableaupasse(1, CInt(ind)) & " X" & tableaupasse(2, CInt(ind)) * 2 & sl
                faot.prog.Text = faot.prog.Text & "G1 Z" & tableaupasse(3, CInt(ind)) & " X" & tableaupasse(4, CInt(ind)) * 2 & sl
                faot.prog.Text = faot.prog.Text & "G1 Z" & tableaupasse(5, CInt(ind)) & " X" & tableaupasse(6, CInt(ind)) * 2 & sl
                faot.prog.Text = faot.prog.Text & "G0 Z" & tableaupasse(1, CInt(ind)) & " X" & tableaupasse(2, CInt(ind)) * 2 & sl
            End If
            ind += 1
        End While
        ' Finishes with a rapid move back to the approach point and G80, copies the program into
        ' Label54, and closes the form.
        faot.prog.Text = faot.prog.Text & "G0 Z" & PointDEP.X + 2 & " X" & (PointDEP.Y + 2) * 2 & sl

        faot.prog.Text += "G80" & sl
        faot.Label54.Text = faot.prog.Text
        MsgBox("Le cycle d'ébauche à été ajouté au programme")
        Me.Close()
    End Sub
End Class
