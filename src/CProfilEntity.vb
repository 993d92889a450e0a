''' <summary>
''' Profil formé d'entités CEntity (poches, tournage, décalages).
''' </summary>
Public Class CProfilEntity
    ''' <summary>
    ''' Entitys keeps the order that Parcours follows. StringToObjet and SortByProfilTurn replace
    ''' the whole collection, and SimplyProfilWithIntersection edits it and removes items from it.
    ''' </summary>
    Public Entitys As New CEntitys
    ''' <summary>
    ''' ReturnPointf falls back to PStart for any entity that has no reference point.
    ''' </summary>
    Public PStart As PointF
    Public PToucheFirst As PointF
    ''' <summary>
    ''' TransformeToProfil overwrites PStartProfil each time it runs, so a later ConcatToString
    ''' saves the start point that was actually used.
    ''' </summary>
    Public PStartProfil As PointF
    ''' <summary>
    ''' CentreDessin sets Origine and Zoom, and Paint uses them. Neither is serialized, so a
    ''' reloaded profile keeps Zoom 1 until it is centred again.
    ''' </summary>
    Public Origine As PointF
    Public Zoom As Single = 1
    ''' <summary>
    ''' Stays Nothing until TrouveTrajectoire has run, so TransformeToTrajectoire returns "" before
    ''' that.
    ''' </summary>
    Public PointTraject() As PointF
    'point de référence (côté intérieur) de chaque entité, rempli par TrouvePointsRef
    Private PointsRef As New Dictionary(Of CEntity, PointF)

    ''' <summary>
    ''' Relit la chaîne de ConcatToString : un enregistrement "P;..." pour les points puis
    ''' "type;X;Y;X1;Y1;RAYON;AngelDep;AngelEcart" par entité, séparés par "|".
    ''' </summary>
    Public Sub StringToObjet(ByVal concat As String)
        ' Resetting first means a Nothing input leaves an empty profile, and earlier entities
        ' never survive a reload.
        Entitys = New CEntitys
        If concat Is Nothing Then Exit Sub
        ' A record with any other field count is skipped without error, and so is a 7-field record
        ' whose first field is not "P".
        For Each rec As String In concat.Split("|"c)
            Dim v() As String = rec.Split(";"c)
            If v.Length = 7 And v(0) = "P" Then
                PStart = New PointF(trouveval(v(1)), trouveval(v(2)))
                PToucheFirst = New PointF(trouveval(v(3)), trouveval(v(4)))
                PStartProfil = New PointF(trouveval(v(5)), trouveval(v(6)))
            ElseIf v.Length = 8 Then
                Dim E As New CEntity(CInt(trouveval(v(0))))
                E.X = trouveval(v(1)) : E.Y = trouveval(v(2))
                E.X1 = trouveval(v(3)) : E.Y1 = trouveval(v(4))
                E.RAYON = trouveval(v(5))
                E.AngelDep = trouveval(v(6)) : E.AngelEcart = trouveval(v(7))
                Entitys.Add(E)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Writes the format that StringToObjet reads: the point record first, then one 8-field record
    ''' per entity. For example, an empty profile with all points at the origin gives
    ''' "P;0;0;0;0;0;0".
    ''' </summary>
    Public Function ConcatToString() As String
        Dim s As String = "P;" & Nb(PStart.X) & ";" & Nb(PStart.Y) & ";" & Nb(PToucheFirst.X) & ";" & Nb(PToucheFirst.Y) & ";" & Nb(PStartProfil.X) & ";" & Nb(PStartProfil.Y)
        For i As Integer = 0 To Entitys.Count - 1
            With Entitys(i)
                s &= "|" & .TypeGeo & ";" & Nb(.X) & ";" & Nb(.Y) & ";" & Nb(.X1) & ";" & Nb(.Y1) & ";" & Nb(.RAYON) & ";" & Nb(.AngelDep) & ";" & Nb(.AngelEcart)
            End With
        Next
        Return s
    End Function

    'nombre écrit avec le point décimal quelle que soit la culture
    Private Function Nb(ByVal v As Single) As String
        ' The "R" format writes enough digits for the text to parse back to the same Single. The
        ' invariant culture keeps "." as the decimal mark, so it cannot clash with the ";" and "|"
        ' separators (a French culture would write 1,5).
        Return v.ToString("R", Globalization.CultureInfo.InvariantCulture)
    End Function

    Public Sub Paint(ByVal g As Graphics, ByVal col As Color)
        Entitys.Paint(g, Origine, Zoom, col)
    End Sub

    ''' <summary>
    ''' Cadre le profil dans l'écran (90 % de la place), Y vers le haut.
    ''' </summary>
    Public Sub CentreDessin(ByVal ecran As PictureBox)
        Dim r As RectangleF = RectDessin
        ' A profile that is a single point has width and height both 0 and is skipped. If only one
        ' of them is 0, the 0.001 floor below keeps the division finite, so the other axis sets
        ' the zoom.
        If Entitys.Count = 0 Or (r.Width <= 0 And r.Height <= 0) Then Exit Sub
        ' Example: a 500x400 screen and a 100x50 profile give Min(5, 8) = 5, so Zoom = 4.5.
        Zoom = 0.9 * Math.Min(ecran.Width / Math.Max(r.Width, 0.001), ecran.Height / Math.Max(r.Height, 0.001))
        Origine.X = ecran.Width / 2 - (r.X + r.Width / 2) * Zoom
        ' The Y term is added because Y points up. With screen y = Origine.Y - y*Zoom, the profile
        ' centre lands at the screen centre.
        Origine.Y = ecran.Height / 2 + (r.Y + r.Height / 2) * Zoom
    End Sub

    Public ReadOnly Property RectDessin() As RectangleF
        Get
            ' Because Y points up, r.Y is the lowest Y and r.Bottom the highest; TrouveTrajectoire
            ' relies on this when it scans rows upward.
            Return New RectangleF(Entitys.MinX(0), Entitys.MinY(0), Entitys.MaxX(0) - Entitys.MinX(0), Entitys.MaxY(0) - Entitys.MinY(0))
        End Get
    End Property

    ''' <summary>
    ''' Pour chaque entité, un point à 0.1 du milieu côté intérieur du contour fermé ; si le
    ''' contour n'est pas fermé, le côté de M.
    ''' </summary>
    Public Sub TrouvePointsRef(ByVal M As PointF)
        ' The contour is converted to segments once and shared by every inside test in the loop
        ' below.
        Dim segs As List(Of PointF()) = Segments()
        ' Clearing drops entries for entities removed since the last call.
        PointsRef.Clear()
        For i As Integer = 0 To Entitys.Count - 1
            Dim E As CEntity = Entitys(i)
            Dim mil, n As PointF
            If E.TypeGeo = ModuleStructures.TypeGeo.Droite Then
                mil = New PointF((E.X + E.X1) / 2, (E.Y + E.Y1) / 2)
                Dim l As Single = distancepyta(E.X, E.Y, E.X1, E.Y1)
                ' A zero-length line gets a zero normal, so both probes fall on its midpoint and
                ' the choice is made by the distance to M.
                If l = 0 Then l = 1
                ' This is the unit left normal (-dy, dx)/l of the line.
                n = New PointF(-(E.Y1 - E.Y) / l, (E.X1 - E.X) / l)
            Else
                mil = E.ExtremMilieu
                ' This is the radial unit vector from the centre (X, Y) through mil.
                n = New PointF((mil.X - E.X) / E.RAYON, (mil.Y - E.Y) / E.RAYON)
            End If
            Dim pa As New PointF(mil.X + n.X * 0.1F, mil.Y + n.Y * 0.1F)
            Dim pb As New PointF(mil.X - n.X * 0.1F, mil.Y - n.Y * 0.1F)
            Dim ia As Boolean = EstDedans(pa, segs), ib As Boolean = EstDedans(pb, segs)
            ' If exactly one probe is inside, it wins. If both are inside or both outside, as
            ' happens with an open contour, the probe nearer M is used, and a tie goes to pb.
            If ia <> ib Then
                PointsRef(E) = If(ia, pa, pb)
            ElseIf distancepyta(pa.X, pa.Y, M.X, M.Y) < distancepyta(pb.X, pb.Y, M.X, M.Y) Then
                PointsRef(E) = pa
            Else
                PointsRef(E) = pb
            End If
        Next
    End Sub

    Public Function ReturnPointf(ByVal ent As CEntity) As PointF
        ' Any entity missing from the dictionary, for example because TrouvePointsRef has not run,
        ' gets PStart.
        If PointsRef.ContainsKey(ent) Then Return PointsRef(ent)
        Return PStart
    End Function

    ''' <summary>
    ''' G-code du contour à partir de PStartProfil (le bout libre de la première entité). b : écrit
    ''' d'abord le G1 jusqu'au point de départ.
    ''' </summary>
    Public Function TransformeToProfil(ByVal b As Boolean) As String
        If Entitys.Count = 0 Then Return ""
        Dim E0 As CEntity = Entitys(0)
        Dim p1 As PointF = Bout(E0, True), p2 As PointF = Bout(E0, False)
        ' The start is E0's end that lies farther from E1, which is its free end. Example: E0 runs
        ' (0,0)-(10,0) and E1 starts at (10,0). Then p1 is 10 from E1 and p2 is 0, so the start
        ' stays (0,0). With a single entity, or on a tie, the first end is used.
        PStartProfil = p1
        If Entitys.Count > 1 Then
            Dim E1 As CEntity = Entitys(1)
            If DistBouts(p1, E1) < DistBouts(p2, E1) Then PStartProfil = p2
        End If
        Return Parcours(PStartProfil, False, b)
    End Function

    ''' <summary>
    ''' Tournage : X du dessin -> Z, Y du dessin -> diamètre X = 2*Y, en partant du bout le plus
    ''' proche de PointStart.
    ''' </summary>
    Public Function TransformeToProfilTurn(ByVal PointStart As PointF, ByVal b As Boolean) As String
        If Entitys.Count = 0 Then Return ""
        Dim E0 As CEntity = Entitys(0)
        Dim p As PointF = Bout(E0, True)
        ' The start is whichever end of E0 is nearer PointStart; a tie keeps the first end.
        If distancepyta(Bout(E0, False).X, Bout(E0, False).Y, PointStart.X, PointStart.Y) < distancepyta(p.X, p.Y, PointStart.X, PointStart.Y) Then p = Bout(E0, False)
        Dim s As String = ""
        ' Lathe coordinates: PointStart (50, 10) gives "G0 Z50 X20".
        If b Then s = "G0 Z" & Math.Round(PointStart.X, 3) & " X" & Math.Round(PointStart.Y * 2, 3) & sl
        ' Parcours always gets b = True here, so a G1 to the chosen end always follows.
        Return s & Parcours(p, True, True)
    End Function

    'enchaîne les entités dans l'ordre de la liste, chacune prise par son bout le plus proche
    Private Function Parcours(ByVal depart As PointF, ByVal turn As Boolean, ByVal b As Boolean) As String
        Dim s As String = ""
        Dim cur As PointF = depart
        'mode R / IJ du dessin actif (0 = R sans dessin)
        Dim ModeInterpol As Integer = 0
        ' With no drawing form open, ModeInterpol stays 0.
        If FormP IsNot Nothing AndAlso FormP.fd IsNot Nothing Then ModeInterpol = FormP.fd.ModeInterpolation
        If b Then s = Ligne("G1 ", cur, turn) & sl
        For i As Integer = 0 To Entitys.Count - 1
            Dim E As CEntity = Entitys(i)
            ' d1 is True when the first end is nearer the current point (ties included), so the
            ' entity is run from that end to the other one. Gaps are not checked: a disconnected
            ' entity is reached by its own move.
            Dim d1 As Boolean = distancepyta(Bout(E, True).X, Bout(E, True).Y, cur.X, cur.Y) <= distancepyta(Bout(E, False).X, Bout(E, False).Y, cur.X, cur.Y)
            Dim fin As PointF = Bout(E, Not d1)
            If E.TypeGeo = ModuleStructures.TypeGeo.Droite Then
                s &= Ligne("G1 ", fin, turn) & sl
            ElseIf E.TypeGeo = ModuleStructures.TypeGeo.Arc Then
                'comme CcmValideFaoOutil20 : écart positif parcouru depuis Extrem1 = G2
                Dim codeG As String = If((E.AngelEcart > 0) = d1, "G2 ", "G3 ")
                Dim pdep As PointF = Bout(E, d1)
                ' A single radius-form move cannot tell a sweep over 180 degrees from its short
                ' complement. Splitting the arc at ExtremMilieu keeps each move under a half turn,
                ' and pdep hands RAYON_R_OR_IJ the start point of each move.
                If Math.Abs(E.AngelEcart) > 180 Then
                    s &= Ligne(codeG, E.ExtremMilieu, turn) & E.RAYON_R_OR_IJ(ModeInterpol, pdep) & sl
                    pdep = E.ExtremMilieu
                End If
                s &= Ligne(codeG, fin, turn) & E.RAYON_R_OR_IJ(ModeInterpol, pdep) & sl
            End If
            ' Only lines and arcs write code. Any other type, such as a full circle, writes
            ' nothing, but cur still moves to its far end.
            cur = fin
        Next
        Return s
    End Function

    Private Function Ligne(ByVal codeG As String, ByVal p As PointF, ByVal turn As Boolean) As String
        ' Turning example: p (12.3456, 5) gives "G1 Z12.346 X10", because Y is written as a
        ' diameter.
        If turn Then Return codeG & "Z" & Math.Round(p.X, 3) & " X" & Math.Round(p.Y * 2, 3)
        Return codeG & "X" & Math.Round(p.X, 3) & " Y" & Math.Round(p.Y, 3)
    End Function

    Private Shared Function Bout(ByVal E As CEntity, ByVal premier As Boolean) As PointF
        If E.TypeGeo = ModuleStructures.TypeGeo.Droite Then
            If premier Then Return New PointF(E.X, E.Y) Else Return New PointF(E.X1, E.Y1)
        End If
        ' For anything other than a line, the ends come from Extrem1 and Extrem2, so arcs and
        ' circles share this path.
        If premier Then Return E.Extrem1 Else Return E.Extrem2
    End Function

    Private Shared Function DistBouts(ByVal p As PointF, ByVal E As CEntity) As Single
        ' This is the distance from p to whichever end of E is nearer.
        Return Math.Min(distancepyta(p.X, p.Y, Bout(E, True).X, Bout(E, True).Y), distancepyta(p.X, p.Y, Bout(E, False).X, Bout(E, False).Y))
    End Function

    ''' <summary>
    ''' Évidement en aller-retour horizontaux, pas = rayon d'outil, le centre de l'outil restant
    ''' dans le contour à au moins rayonOutil du bord. PointTraject(0) est le point d'entrée.
    ''' </summary>
    Public Sub TrouveTrajectoire(ByVal rayonOutil As Single)
        Dim segs As List(Of PointF()) = Segments()
        Dim pts As New List(Of PointF)
        ' An empty contour or a radius of 0 or less gives an empty array rather than Nothing, so
        ' TransformeToTrajectoire returns "".
        If segs.Count = 0 Or rayonOutil <= 0 Then PointTraject = pts.ToArray : Exit Sub
        Dim r As RectangleF = RectDessin
        ' This is the horizontal sampling step, separate from the row spacing (rayonOutil).
        ' Example: r = 1 gives 0.25, and r = 4 is capped at 0.5.
        Dim pas As Single = Math.Min(rayonOutil / 4, 0.5)
        Dim sens As Boolean = True
        ' Rows run upward from the bottom edge plus r. If the profile is lower than 2r, no row
        ' exists.
        Dim y As Single = r.Y + rayonOutil, ymax As Single = r.Bottom - rayonOutil
        Do While y <= ymax
            'tronçons valides de la rangée
            Dim tr As New List(Of PointF)
            Dim x As Single = r.X, debut As Single = 0, dedans As Boolean = False
            ' Scanning one step past the right edge ends on a sample outside the contour, so a run
            ' that touches the right side still gets closed.
            Do While x <= r.Right + pas
                Dim ok As Boolean = Valide(New PointF(x, y), rayonOutil, segs)
                ' A run start is stored as a PointF with X = start and Y = end. Both edges are
                ' refined between the last sample on one side and the first sample on the other.
                If ok And Not dedans Then debut = Affine(x, x - pas, y, rayonOutil, segs)
                If Not ok And dedans Then tr.Add(New PointF(debut, Affine(x - pas, x, y, rayonOutil, segs)))
                dedans = ok
                x += pas
            Loop
            ' Runs on alternate rows are reversed and their ends swapped below, so the tool
            ' zigzags. TransformeToTrajectoire then joins every consecutive point with a straight
            ' G1, including the step from one run to the next.
            If Not sens Then tr.Reverse()
            For Each t As PointF In tr
                If sens Then
                    pts.Add(New PointF(t.X, y)) : pts.Add(New PointF(t.Y, y))
                Else
                    pts.Add(New PointF(t.Y, y)) : pts.Add(New PointF(t.X, y))
                End If
            Next
            ' The direction flips only after a row that produced runs.
            If tr.Count > 0 Then sens = Not sens
            'dernière rangée au ras du bord haut
            If y < ymax And y + rayonOutil > ymax Then y = ymax Else y += rayonOutil
        Loop
        PointTraject = pts.ToArray
    End Sub

    'bord d'un tronçon entre un x valide et un x non valide, par dichotomie (reste valide)
    Private Function Affine(ByVal xok As Single, ByVal xko As Single, ByVal y As Single, ByVal r As Single, ByVal segs As List(Of PointF())) As Single
        ' Twelve halvings shrink the interval by a factor of 4096; with a step of 0.5 the edge is
        ' found to about 0.00012.
        For i As Integer = 1 To 12
            Dim xm As Single = (xok + xko) / 2
            If Valide(New PointF(xm, y), r, segs) Then xok = xm Else xko = xm
        Next
        ' The valid side is returned, so the refined edge never leaves the allowed zone.
        Return xok
    End Function

    Private Function Valide(ByVal p As PointF, ByVal r As Single, ByVal segs As List(Of PointF())) As Boolean
        ' The 0.001 margin lets points sitting at exactly r from the edge count as valid. AndAlso
        ' skips the distance pass for points outside the contour.
        Return EstDedans(p, segs) AndAlso DistanceBord(p, segs) >= r - 0.001
    End Function

    Public Function TransformeToTrajectoire() As String
        Dim s As String = ""
        If PointTraject Is Nothing Then Return ""
        For i As Integer = 0 To PointTraject.Length - 1
            s &= Ligne("G1 ", PointTraject(i), False) & sl
        Next
        Return s
    End Function

    'contour en segments (arcs en 30 cordes, cercles en 36)
    Private Function Segments() As List(Of PointF())
        Dim l As New List(Of PointF())
        For i As Integer = 0 To Entitys.Count - 1
            Dim E As CEntity = Entitys(i)
            Select Case E.TypeGeo
                Case ModuleStructures.TypeGeo.Droite
                    l.Add({New PointF(E.X, E.Y), New PointF(E.X1, E.Y1)})
                Case ModuleStructures.TypeGeo.Arc
                    ' ExtremByEcart(0..30) gives 31 points, so each arc becomes 30 chords. Circles
                    ' use chords of 10 degrees (PI/18), and other types add no segment.
                    For k As Integer = 0 To 29
                        l.Add({E.ExtremByEcart(k), E.ExtremByEcart(k + 1)})
                    Next
                Case ModuleStructures.TypeGeo.Cercle
                    For k As Integer = 0 To 35
                        l.Add({New PointF(E.X + E.RAYON * Math.Cos(k * Math.PI / 18), E.Y + E.RAYON * Math.Sin(k * Math.PI / 18)),
                               New PointF(E.X + E.RAYON * Math.Cos((k + 1) * Math.PI / 18), E.Y + E.RAYON * Math.Sin((k + 1) * Math.PI / 18))})
                    Next
            End Select
        Next
        Return l
    End Function

    'pair-impair sur une demi-droite horizontale
    Private Shared Function EstDedans(ByVal p As PointF, ByVal segs As List(Of PointF())) As Boolean
        Dim c As Boolean = False
        For Each s As PointF() In segs
            ' The half-open test counts a vertex shared by two segments only once. Horizontal
            ' segments never pass it, which keeps the division below finite.
            If (s(0).Y > p.Y) <> (s(1).Y > p.Y) Then
                ' The point toggles for each crossing to its right. Example: in the square 0..10,
                ' p (5,5) is crossed only by the x = 10 edge, so it is inside.
                If p.X < s(0).X + (p.Y - s(0).Y) * (s(1).X - s(0).X) / (s(1).Y - s(0).Y) Then c = Not c
            End If
        Next
        Return c
    End Function

    Private Shared Function DistanceBord(ByVal p As PointF, ByVal segs As List(Of PointF())) As Single
        ' An empty segment list returns Single.MaxValue.
        Dim d As Single = Single.MaxValue
        For Each s As PointF() In segs
            d = Math.Min(d, DistSeg(p, s(0), s(1)))
        Next
        Return d
    End Function

    Private Shared Function DistSeg(ByVal p As PointF, ByVal a As PointF, ByVal b As PointF) As Single
        Dim dx As Double = b.X - a.X, dy As Double = b.Y - a.Y
        Dim t As Double = 0
        ' The projection is clamped to [0,1], so points past an end measure to that end. A
        ' zero-length segment measures to a.
        If dx * dx + dy * dy > 0 Then t = Math.Max(0, Math.Min(1, ((p.X - a.X) * dx + (p.Y - a.Y) * dy) / (dx * dx + dy * dy)))
        Return distancepyta(p.X, p.Y, a.X + t * dx, a.Y + t * dy)
    End Function

    ''' <summary>
    ''' Range les entités le long du profil de tournage : de la plus à droite (côté PointStart)
    ''' vers la gauche, chaque suivante étant celle dont un bout touche le bout libre courant.
    ''' </summary>
    Public Sub SortByProfilTurn()
        ' Working on a copy lets entities be picked in any order; the sorted collection replaces
        ' Entitys at the end.
        Dim reste As New List(Of CEntity)
        For i As Integer = 0 To Entitys.Count - 1
            reste.Add(Entitys(i))
        Next
        Dim trie As New CEntitys
        Dim cur As PointF
        Do While reste.Count > 0
            Dim E As CEntity = Nothing
            If trie.Count > 0 Then
                ' After the first pick, the next entity is the one with an end nearest the free
                ' end. It is accepted only within 0.1, and ties keep list order.
                E = reste.OrderBy(Function(o) DistBouts(cur, o)).First
                If DistBouts(cur, E) > 0.1 Then E = Nothing
            End If
            If E Is Nothing Then
                'reprise : l'entité la plus à droite, entrée par son bout de droite
                E = reste.OrderByDescending(Function(o) o.MaxX(0)).First
                cur = If(Bout(E, True).X >= Bout(E, False).X, Bout(E, True), Bout(E, False))
            End If
            ' The new free end is the end of E that was not entered: the second end when the first
            ' is nearer or tied.
            cur = If(distancepyta(Bout(E, True).X, Bout(E, True).Y, cur.X, cur.Y) <= distancepyta(Bout(E, False).X, Bout(E, False).Y, cur.X, cur.Y), Bout(E, False), Bout(E, True))
            trie.Add(E)
            reste.Remove(E)
        Loop
        Entitys = trie
    End Sub

    ''' <summary>
    ''' Raccorde chaque entité à la suivante à leur intersection (bouts les plus proches déplacés
    ''' dessus) et retire les droites devenues nulles ou retournées (chevauchement).
    ''' </summary>
    Public Sub SimplyProfilWithIntersection()
        Dim i As Integer = 0
        Do While i < Entitys.Count - 1
            Dim A As CEntity = Entitys(i), B As CEntity = Entitys(i + 1)
            'bouts en regard
            Dim ba As Boolean = DistBouts(Bout(A, True), B) < DistBouts(Bout(A, False), B)
            Dim bb As Boolean = DistBouts(Bout(B, True), A) < DistBouts(Bout(B, False), A)
            Dim pa As PointF = Bout(A, ba), pb As PointF = Bout(B, bb)
            ' The midpoint of the facing ends picks which of two intersection points is used.
            Dim ref As New PointF((pa.X + pb.X) / 2, (pa.Y + pb.Y) / 2)
            Dim P As PointF
            ' If the supports do not meet (parallel lines, a line missing a circle, circles apart,
            ' nested or concentric), the pair is left as it is.
            If Intersection(A, B, ref, P) Then
                Dim retireA As Boolean = Deplace(A, ba, P), retireB As Boolean = Deplace(B, bb, P)
                ' When B collapses, A is tried again with its new neighbour without advancing. If
                ' both collapse, only B is removed on this pass.
                If retireB Then Entitys.Remove(B.ID) : Continue Do
                ' When A collapses, i steps back so that the previous entity gets joined to B.
                If retireA Then Entitys.Remove(A.ID) : If i > 0 Then i -= 1
                If retireA Then Continue Do
            End If
            ' i advances only when nothing was removed, and the loop stops at the last pair.
            i += 1
        Loop
    End Sub

    'déplace un bout ; True si une droite devient nulle ou s'inverse
    Private Shared Function Deplace(ByVal E As CEntity, ByVal premier As Boolean, ByVal P As PointF) As Boolean
        If E.TypeGeo = ModuleStructures.TypeGeo.Droite Then
            Dim fixe As PointF = Bout(E, Not premier), old As PointF = Bout(E, premier)
            If premier Then E.X = P.X : E.Y = P.Y Else E.X1 = P.X : E.Y1 = P.Y
            ' The dot product of (P - fixed) and (old - fixed) is checked. Example: with fixed
            ' (0,0) and old (10,0), P (-2,0) gives -20, which counts as reversed, while P (4,0)
            ' gives 40 and keeps the line.
            Return (P.X - fixe.X) * (old.X - fixe.X) + (P.Y - fixe.Y) * (old.Y - fixe.Y) <= 0.0001
        End If
        ' Ends of arcs and circles are set through Extrem1 and Extrem2 and are never reported for
        ' removal.
        If premier Then E.Extrem1 = P Else E.Extrem2 = P
        Return False
    End Function

    'intersection des supports (droite infinie / cercle complet) la plus proche de ref
    Private Shared Function Intersection(ByVal A As CEntity, ByVal B As CEntity, ByVal ref As PointF, ByRef P As PointF) As Boolean
        Dim sol As New List(Of PointF)
        Dim la As Boolean = A.TypeGeo = ModuleStructures.TypeGeo.Droite, lb As Boolean = B.TypeGeo = ModuleStructures.TypeGeo.Droite
        If la And lb Then
            Dim d1x As Double = A.X1 - A.X, d1y As Double = A.Y1 - A.Y, d2x As Double = B.X1 - B.X, d2y As Double = B.Y1 - B.Y
            Dim den As Double = d1x * d2y - d1y * d2x
            If Math.Abs(den) < 0.000001 Then Return False
            ' Solving A + t*d1 = B + s*d2 gives t. Example: with A (0,0)-(10,0) and B
            ' (5,-5)-(5,5), den = 100 and t = 0.5, giving (5,0).
            Dim t As Double = ((B.X - A.X) * d2y - (B.Y - A.Y) * d2x) / den
            sol.Add(New PointF(A.X + t * d1x, A.Y + t * d1y))
        ElseIf la Or lb Then
            Dim L As CEntity = If(la, A, B), C As CEntity = If(la, B, A)
            Dim dx As Double = L.X1 - L.X, dy As Double = L.Y1 - L.Y
            Dim fx As Double = L.X - C.X, fy As Double = L.Y - C.Y
            ' This solves |L + t*d - C|² = R² for t. A tangent line gives two equal roots.
            Dim qa As Double = dx * dx + dy * dy, qb As Double = 2 * (fx * dx + fy * dy), qc As Double = fx * fx + fy * fy - C.RAYON * C.RAYON
            Dim disc As Double = qb * qb - 4 * qa * qc
            ' A zero-length line (qa = 0) or a negative discriminant means there is no
            ' intersection.
            If qa = 0 Or disc < 0 Then Return False
            For Each sg As Integer In {-1, 1}
                Dim t As Double = (-qb + sg * Math.Sqrt(disc)) / (2 * qa)
                sol.Add(New PointF(L.X + t * dx, L.Y + t * dy))
            Next
        Else
            Dim d As Double = distancepyta(A.X, A.Y, B.X, B.Y)
            If d = 0 Or d > A.RAYON + B.RAYON Or d < Math.Abs(A.RAYON - B.RAYON) Then Return False
            ' m is the distance from A's centre to the common chord and h is half the chord.
            ' Example: two circles of radius 5 centred at (0,0) and (6,0) give m = 3 and h = 4, so
            ' the points are (3,-4) and (3,4). Max(0, ...) absorbs small negative rounding errors.
            Dim m As Double = (A.RAYON * A.RAYON - B.RAYON * B.RAYON + d * d) / (2 * d)
            Dim h As Double = Math.Sqrt(Math.Max(0, A.RAYON * A.RAYON - m * m))
            Dim ux As Double = (B.X - A.X) / d, uy As Double = (B.Y - A.Y) / d
            For Each sg As Integer In {-1, 1}
                sol.Add(New PointF(A.X + m * ux - sg * h * uy, A.Y + m * uy + sg * h * ux))
            Next
        End If
        ' Every entity that is not a line is treated as its full circle, so the point may lie
        ' outside an arc's sweep.
        P = sol.OrderBy(Function(q) distancepyta(q.X, q.Y, ref.X, ref.Y)).First
        Return True
    End Function
End Class
