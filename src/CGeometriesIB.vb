''' <summary>
''' Keeps CGeometrieIB shapes in an untyped ArrayList and provides duplicate-checked adding,
''' removal, selection, drawing, extents and hit tests over them. Add and AddCercle compare a new
''' shape with every stored one before appending it, and AddCercle instead removes by the new
''' shape's ID on a match. Hit tests walk the list in insertion order and stop at the first match.
''' EntityClickDown and IsToucheProfilPrecis record the matching ID in LastIntTouch, and
''' EntityClickDown also sets isSelect, which deSelect and RemoveBySelect later act on.
''' IsCercleToucheProfil builds on the two-argument IsToucheProfil by probing several points around
''' a centre.
''' </summary>
Public Class CGeometriesIB
    Implements System.Collections.IEnumerable, System.Collections.ICollection

    Public Sub New()
        _Entitys = New ArrayList
    End Sub

#Region "*** Propriétés Communes ***"
    Private _Entitys As ArrayList
    ''' <summary>
    ''' Written only by EntityClickDown and IsToucheProfilPrecis when they find a hit; a miss leaves
    ''' it unchanged, so it can still hold an ID from an earlier call.
    ''' </summary>
    Public LastIntTouch As String
    Public Ratio As Single

    Public ReadOnly Property Count() As Integer Implements System.Collections.ICollection.Count
        Get
            Return _Entitys.Count
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal Key As Integer) As CGeometrieIB
        Get
            ' Any exception from the lookup or the cast, such as an out-of-range Key, is
            ' swallowed, so a bad index yields Nothing instead of throwing.
            Try
                Dim T As CGeometrieIB = CType(_Entitys.Item(Key), CGeometrieIB)
                Return T
            Catch ex As Exception
            End Try
            Return Nothing
        End Get
    End Property

#End Region

#Region "*** Méthodes Communes : Add/Remove ***"


    ''' <summary>
    ''' Stops after the first element whose ID matches, so later elements with the same ID stay; an
    ''' unknown ID changes nothing.
    ''' </summary>
    Public Sub Remove(ByVal ID As String)
        Dim I As Integer
        Dim Vobj As CGeometrieIB

        For I = 0 To _Entitys.Count - 1
            Vobj = _Entitys.Item(I)
            If Vobj.ID = ID Then
                _Entitys.RemoveAt(I)
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' After each RemoveAt it recurses to start a fresh pass, because the For bound was fixed on
    ''' entry and continuing would skip the shifted next element and index past the end. Recursion
    ''' ends on a pass that finds nothing selected, so depth equals the number of selected shapes.
    ''' The argument a is only passed along.
    ''' </summary>
    Public Sub RemoveBySelect(ByVal a As Integer)
        Dim I As Integer
        Dim Vobj As CGeometrieIB

        For I = 0 To _Entitys.Count - 1
            Vobj = CType(_Entitys.Item(I), CGeometrieIB)
            If Vobj.isSelect = True Then
                _Entitys.RemoveAt(I)
                RemoveBySelect(a)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Scans the whole list without stopping, so with duplicate IDs the last match is returned;
    ''' Nothing when none match.
    ''' </summary>
    Public Function getByID(ByVal ID_obj As String) As CGeometrieIB
        Dim r As CGeometrieIB = Nothing
        Dim I As Integer
        Dim Vobj As CGeometrieIB

        For I = 0 To _Entitys.Count - 1
            Vobj = CType(_Entitys.Item(I), CGeometrieIB)
            If Vobj.ID = ID_obj Then
                r = Vobj
            End If
        Next
        Return r
    End Function

    ''' <summary>
    ''' Clears every selection flag; because EntityClickDown skips selected shapes, this also
    ''' restarts its stepping through overlapping shapes.
    ''' </summary>
    Public Sub deSelect()
        Dim Vobj As CGeometrieIB
        For I As Integer = 0 To _Entitys.Count - 1
            Vobj = CType(_Entitys.Item(I), CGeometrieIB)
            Vobj.isSelect = False
        Next
    End Sub

    ''' <summary>
    ''' A stored shape counts as a duplicate only if TypeGeo, X and Y match and then, for type 1, X1
    ''' and Y1 match, for type 3, RAYON matches, or for type 101, nothing more is needed. Any other
    ''' TypeGeo is always appended. Example: two type-3 shapes at (5,5) with RAYON 2 and 3 are both
    ''' kept.
    ''' </summary>
    Public Sub Add(ByRef Vobj As CGeometrieIB)
        Dim T As CGeometrieIB
        Dim EgalObject As Boolean = False
        Dim I As Integer

        For I = 0 To _Entitys.Count - 1
            T = CType(_Entitys.Item(I), CGeometrieIB)
            If T.TypeGeo = Vobj.TypeGeo And T.X = Vobj.X And T.Y = Vobj.Y Then
                If T.TypeGeo = 1 And T.X1 = Vobj.X1 And T.Y1 = Vobj.Y1 Then EgalObject = True
                If T.TypeGeo = 3 And T.RAYON = Vobj.RAYON Then EgalObject = True
                If T.TypeGeo = 101 And T.X = Vobj.X And T.Y = Vobj.Y Then EgalObject = True
            End If
        Next
        If Not EgalObject Then _Entitys.Add(Vobj)

    End Sub
    ''' <summary>
    ''' A zero radius is rejected outright. On a match of TypeGeo, X, Y and RAYON, nothing is added
    ''' and Remove deletes the first stored shape with the candidate's ID. So adding the same
    ''' circle, with the same ID, a second time removes the stored one.
    ''' </summary>
    Public Sub AddCercle(ByRef Vobj As CGeometrieIB)
        Dim T As CGeometrieIB
        Dim EgalObject As Boolean = False
        Dim I As Integer
        If Vobj.RAYON = 0 Then Exit Sub

        For I = 0 To _Entitys.Count - 1
            T = CType(_Entitys.Item(I), CGeometrieIB)
            If T.TypeGeo = Vobj.TypeGeo And T.X = Vobj.X And T.Y = Vobj.Y And T.RAYON = Vobj.RAYON Then
                EgalObject = True
            End If
        Next
        If Not EgalObject Then _Entitys.Add(Vobj) Else Remove(Vobj.ID)

    End Sub


#End Region

#Region "*** Méthode ICollection ***"

    Public Sub CopyTo(ByVal array As System.Array, ByVal index As Integer) Implements System.Collections.ICollection.CopyTo
    End Sub

    Public ReadOnly Property IsSynchronized() As Boolean Implements System.Collections.ICollection.IsSynchronized
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property SyncRoot() As Object Implements System.Collections.ICollection.SyncRoot
        Get
            Return Nothing
        End Get
    End Property


#End Region

#Region "*** IEnumerable ***"
    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return Nothing
    End Function

#End Region

#Region "--- Points + Dessin ---"

    ''' <summary>
    ''' Draws in list order with one origin, zoom and colour, so later shapes are painted over
    ''' earlier ones.
    ''' </summary>
    Public Sub Paint(ByVal g As Graphics, ByVal Origine As PointF, ByVal zoom As Single, ByVal col As Color)
        Dim Vobj As CGeometrieIB
        For I As Integer = 0 To _Entitys.Count - 1
            Vobj = CType(_Entitys.Item(I), CGeometrieIB)
            Vobj.Paint(g, Origine, zoom, col)
        Next

    End Sub

    ''' <summary>
    ''' Seeded from the first entity. An empty collection returns 10000 from the Min functions and -10000 from
    ''' the Max functions, so min exceeds max. dec is passed through to each entity.
    ''' </summary>
    Public Function MinX(Optional ByVal dec As Integer = 0) As Single
        Dim Vobj As CGeometrieIB
        Dim valRet As Single = 10000
        For I As Integer = 0 To _Entitys.Count - 1
            Vobj = CType(_Entitys.Item(I), CGeometrieIB)
            ' The I = 0 test replaces the 10000 seed with the first shape's value, so shapes with
            ' MinX 12000 and 15000 give 12000, not the seed.
            If I = 0 OrElse Vobj.MinX(dec) < valRet Then valRet = Vobj.MinX(dec)
        Next
        Return valRet
    End Function

    Public Function MinY(Optional ByVal dec As Integer = 0) As Single
        Dim Vobj As CGeometrieIB
        Dim valRet As Single = 10000
        For I As Integer = 0 To _Entitys.Count - 1
            Vobj = CType(_Entitys.Item(I), CGeometrieIB)
            If I = 0 OrElse Vobj.MinY(dec) < valRet Then valRet = Vobj.MinY(dec)
        Next
        Return valRet
    End Function

    Public Function MaxX(Optional ByVal dec As Integer = 0) As Single

        Dim Vobj As CGeometrieIB
        Dim valRet As Single = -10000
        For I As Integer = 0 To _Entitys.Count - 1
            Vobj = CType(_Entitys.Item(I), CGeometrieIB)
            ' Likewise, shapes with MaxX -20000 and -15000 give -15000, not the -10000 seed.
            If I = 0 OrElse Vobj.MaxX(dec) > valRet Then valRet = Vobj.MaxX(dec)
        Next
        Return valRet
    End Function

    Public Function MaxY(Optional ByVal dec As Integer = 0) As Single
        Dim Vobj As CGeometrieIB
        Dim valRet As Single = -10000
        For I As Integer = 0 To _Entitys.Count - 1
            Vobj = CType(_Entitys.Item(I), CGeometrieIB)
            If I = 0 OrElse Vobj.MaxY(dec) > valRet Then valRet = Vobj.MaxY(dec)
        Next
        Return valRet
    End Function

    ''' <summary>
    ''' Always probes the centre, plus a point rayon away along each axis whose sens value is
    ''' nonzero, on that value's side. With fullColide it also probes (M.X ± rayon, M.Y + rayon) on
    ''' the sensX side. Example: M (10,10), rayon 5, sensX 1, sensY -1 probes (10,5), (15,10),
    ''' (10,10), and with fullColide (15,15). And does not short-circuit, so later probes still run
    ''' after a hit, but r stays True.
    ''' </summary>
    Public Function IsCercleToucheProfil(ByVal M As PointF, ByVal rayon As Single, ByVal sensX As Single, ByVal sensY As Single, Optional ByVal fullColide As Boolean = False, Optional ByVal zoom As Single = 1.0) As Boolean

        Dim r As Boolean = False


        If sensY < 0 Then
            If IsToucheProfil(New PointF(M.X, M.Y - rayon), zoom) And r = False Then
                'renvoi
                r = True
            End If
        End If
        If sensX < 0 Then
            If IsToucheProfil(New PointF(M.X - rayon, M.Y), zoom) And r = False Then
                'renvoi
                r = True
            End If

        End If
        If sensY > 0 Then
            If IsToucheProfil(New PointF(M.X, M.Y + rayon), zoom) And r = False Then
                'renvoi
                r = True
            End If

        End If
        If sensX > 0 Then
            If IsToucheProfil(New PointF(M.X + rayon, M.Y), zoom) And r = False Then
                'renvoi
                r = True
            End If
        End If
        If IsToucheProfil(New PointF(M.X, M.Y), zoom) And r = False Then
            r = True
        End If


        If sensX > 0 And fullColide = True Then
            If IsToucheProfil(New PointF(M.X + rayon, M.Y + rayon), zoom) And r = False Then
                'renvoi
                r = True
            End If
        End If
        If sensX < 0 And fullColide = True Then
            If IsToucheProfil(New PointF(M.X - rayon, M.Y + rayon), zoom) And r = False Then
                'renvoi
                r = True
            End If

        End If

        Return r
    End Function

    ''' <summary>
    ''' Tests only Ligne and Arc shapes. Lines are checked with the caller's zoom and arcs with snap
    ''' 1. The first hit stores its ID in LastIntTouch.
    ''' </summary>
    Public Function IsToucheProfilPrecis(ByVal M As PointF, ByVal zoom As Single) As Boolean
        Dim Vobj As CGeometrieIB
        Dim r As Boolean = False
        For I As Integer = 0 To _Entitys.Count - 1
            Vobj = CType(_Entitys.Item(I), CGeometrieIB)
            'la mouse est elle sur la ligne
            If Vobj.TypeGeo = CGeometrieIB.GeometrieType.Ligne Then
                If Vobj.MouseOnLine(M, zoom) Then
                    LastIntTouch = Vobj.ID
                    Return True
                End If
            End If

            'la mouse est elle sur Arc
            If Vobj.TypeGeo = CGeometrieIB.GeometrieType.Arc Then
                'la mouse est elle sur le cercle
                If Vobj.MouseOnArc(M, 1) Then
                    LastIntTouch = Vobj.ID
                    Return True
                End If
            End If
        Next
        Return r
    End Function

    ''' <summary>
    ''' Same Ligne and Arc test with a caller-chosen arc snap, but LastIntTouch is not updated.
    ''' </summary>
    Public Function IsToucheProfil(ByVal M As PointF, ByVal snap As Integer, ByVal zoom As Single) As Boolean
        Dim Vobj As CGeometrieIB
        Dim r As Boolean = False
        For I As Integer = 0 To _Entitys.Count - 1
            Vobj = CType(_Entitys.Item(I), CGeometrieIB)
            'la mouse est elle sur la ligne
            If Vobj.TypeGeo = CGeometrieIB.GeometrieType.Ligne Then
                If Vobj.MouseOnLine(M, zoom) Then
                    Return True
                End If
            End If

            'la mouse est elle sur Arc
            If Vobj.TypeGeo = CGeometrieIB.GeometrieType.Arc Then
                'la mouse est elle sur le cercle
                If Vobj.MouseOnArc(M, snap) Then
                    Return True
                End If
            End If
        Next

        Return r
    End Function

    ''' <summary>
    ''' Uses snap 6 for arcs and is the overload that IsCercleToucheProfil calls; circles and
    ''' annotations never count as a hit here.
    ''' </summary>
    Public Function IsToucheProfil(ByVal M As PointF, ByVal zoom As Single) As Boolean
        Dim Vobj As CGeometrieIB
        Dim r As Boolean = False


        For I As Integer = 0 To _Entitys.Count - 1
            Vobj = CType(_Entitys.Item(I), CGeometrieIB)

            'la mouse est elle sur la ligne
            If Vobj.TypeGeo = CGeometrieIB.GeometrieType.Ligne Then
                If Vobj.MouseOnLine(M, zoom) Then
                    Return True
                End If
            End If

            'la mouse est elle sur Arc
            If Vobj.TypeGeo = CGeometrieIB.GeometrieType.Arc Then
                'la mouse est elle sur le cercle
                If Vobj.MouseOnArc(M, 6) Then
                    Return True
                End If
            End If
        Next

        Return r
    End Function

    ''' <summary>
    ''' Skips shapes that are already selected, so repeated clicks at one spot select the next
    ''' unselected shape underneath until none remain. It tests Annotation, Ligne, Cercle and Arc,
    ''' the last two with snap 6. The first hit is selected and recorded without clearing other
    ''' selections, so call deSelect first when only one shape should be selected.
    ''' </summary>
    Public Function EntityClickDown(ByVal M As PointF, ByVal zoom As Single) As Boolean
        Dim Vobj As CGeometrieIB
        Dim r As Boolean = False
        For I As Integer = 0 To _Entitys.Count - 1
            Vobj = CType(_Entitys.Item(I), CGeometrieIB)
            If Not Vobj.isSelect Then
                If Vobj.TypeGeo = CGeometrieIB.GeometrieType.Annotation Then
                    If Vobj.MouseOnAnnotation(M) Then
                        Vobj.isSelect = True
                        LastIntTouch = Vobj.ID
                        Return True
                    End If
                End If

                'la mouse est elle sur la ligne
                If Vobj.TypeGeo = CGeometrieIB.GeometrieType.Ligne Then
                    If Vobj.MouseOnLine(M, zoom) Then
                        Vobj.isSelect = True
                        LastIntTouch = Vobj.ID
                        Return True
                    End If
                End If
                If Vobj.TypeGeo = CGeometrieIB.GeometrieType.Cercle Then
                    If Vobj.MouseOnCercle(M, 6) Then
                        Vobj.isSelect = True
                        LastIntTouch = Vobj.ID
                        Return True
                    End If
                End If
                'la mouse est elle sur Arc
                If Vobj.TypeGeo = CGeometrieIB.GeometrieType.Arc Then
                    'la mouse est elle sur le cercle
                    If Vobj.MouseOnArc(M, 6) Then
                        Vobj.isSelect = True
                        LastIntTouch = Vobj.ID
                        Return True
                    End If
                End If
            End If
        Next
        Return r
    End Function

    ''' <summary>
    ''' Returns the ID of the first annotation under M regardless of selection, or an empty string
    ''' when there is none. It does not change isSelect or LastIntTouch, and zoom is not used.
    ''' </summary>
    Public Function annotationsClickDown(ByVal M As PointF, ByVal zoom As Single) As String

        Dim Vobj As CGeometrieIB
        For I As Integer = 0 To _Entitys.Count - 1
            Vobj = CType(_Entitys.Item(I), CGeometrieIB)
            If Vobj.TypeGeo = CGeometrieIB.GeometrieType.Annotation Then
                If Vobj.MouseOnAnnotation(M) Then
                    Return Vobj.ID
                End If
            End If
        Next
        Return ""
    End Function
#End Region


End Class
