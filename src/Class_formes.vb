''' <summary>
''' Holds plain geometry records whose coordinates and radius are stored unscaled and read back
''' multiplied by a zoom factor, plus list classes for them. CGeo carries a type number, three
''' points, a radius, an ID and a selection flag, and Clone copies the stored geometry into a new
''' CGeo. CLumiere keeps two endpoints and a radius the same way, and CLumieres.Add acts as a
''' toggle: adding a segment whose endpoints match a stored light, in either direction, removes that
''' light instead of storing the new one. CGeos and CLumieres look entries up by ID with linear
''' scans.
''' </summary>
Public Class CGeo

        Dim _TypeGeo As Integer
        Dim _X, _Y As Single
        Dim _X1, _Y1 As Single
        Dim _X2, _Y2 As Single
        Dim _RAYON As Single
        ''' <summary>
        ''' Zoom gets no starting value, so it is 0 until set and every scaled getter returns 0
        ''' before that.
        ''' </summary>
        Dim _Zoom As Single
        Dim _ID As String
        Dim _isSelect As Boolean

        Public Sub New(ByVal IdType As Integer)
            _TypeGeo = IdType
        End Sub

        Public Property TypeGeo() As Integer
            Get
                Return _TypeGeo
            End Get
            Set(ByVal Value As Integer)
                _TypeGeo = Value
            End Set
        End Property
        Property Zoom() As Single
            Get
                Return _Zoom
            End Get
            Set(ByVal Value As Single)
                _Zoom = Value
            End Set
        End Property
        Property ID() As String
            Get
                Return _ID
            End Get
            Set(ByVal Value As String)
                _ID = Value

            End Set
        End Property

        Property X() As Single
            Get
                ' Setters store the raw value and getters return it times _Zoom; with Zoom 2,
                ' setting X to 5 reads back 10.
                Return _X * _Zoom
            End Get
            Set(ByVal Value As Single)
                _X = Value
            End Set
        End Property

        Property Y() As Single
            Get
                Return _Y * _Zoom
            End Get
            Set(ByVal Value As Single)
                _Y = Value
            End Set
        End Property
        Property X1() As Single
            Get
                Return _X1 * _Zoom
            End Get
            Set(ByVal Value As Single)
                _X1 = Value
            End Set
        End Property

        Property Y1() As Single
            Get
                Return _Y1 * _Zoom
            End Get
            Set(ByVal Value As Single)
                _Y1 = Value
            End Set
        End Property
        Property X2() As Single
            Get
                Return _X2 * _Zoom
            End Get
            Set(ByVal Value As Single)
                _X2 = Value
            End Set
        End Property

        Property Y2() As Single
            Get
                Return _Y2 * _Zoom
            End Get
            Set(ByVal Value As Single)
                _Y2 = Value
            End Set
        End Property
        Property RAYON() As Single
            Get
                Return _RAYON * _Zoom
            End Get
            Set(ByVal Value As Single)
                _RAYON = Value
            End Set
        End Property
        Property isSelect() As Boolean
            Get
                Return _isSelect
            End Get
            Set(ByVal Value As Boolean)
                _isSelect = Value
            End Set
        End Property

        Public Function Clone() As CGeo
        ' Copies type, points and radius through the setters, which store them unscaled, so the
        ' copy holds the same raw geometry; Zoom, ID and isSelect are not copied, leaving the
        ' copy's Zoom at 0 until set.
        Dim tmp As New CGeo(_TypeGeo)
        tmp.X = _X
        tmp.Y = _Y
        tmp.X1 = _X1
        tmp.Y1 = _Y1
        tmp.X2 = _X2
        tmp.Y2 = _Y2
        tmp.RAYON = _RAYON
        Return tmp
        End Function

End Class

Public Class CGeos
    Implements IEnumerable, ICollection
    ''' <summary>
    ''' Entries kept in insertion order, with no sorting or duplicate checks.
    ''' </summary>
    Dim _Geos As New ArrayList()
    ReadOnly Property Count() As Integer Implements ICollection.Count
        Get
            Count = _Geos.Count()
        End Get
    End Property
    Default ReadOnly Property Item(ByVal Key As Integer) As CGeo
        Get
            ' An index out of range returns Nothing because the exception is caught.
            Try
                Dim tmp As CGeo
                tmp = CType(_Geos.Item(Key), CGeo)
                Return tmp
            Catch ex As Exception
            End Try
            Return Nothing
        End Get

    End Property

    Sub Remove(ByVal ID As String)
        Dim i As Integer
        Dim tmp As CGeo
        For i = 0 To _Geos.Count() - 1
            tmp = CType(_Geos.Item(i), CGeo)
            If tmp.ID = ID Then
                _Geos.RemoveAt(i)
                ' Only the first geometry with this ID is removed; stopping also keeps the fixed
                ' loop bound from running past the shortened list.
                Exit For
            End If
        Next

    End Sub
    Function GetByID(ByVal ID_obj As String) As CGeo
        Dim i As Integer
        Dim tmp As CGeo
        GetByID = Nothing
        For i = 0 To _Geos.Count() - 1
            tmp = CType(_Geos.Item(i), CGeo)
            ' The scan continues after a hit, so the last geometry with the ID is returned, or
            ' Nothing.
            If tmp.ID = ID_obj Then
                GetByID = tmp
            End If
        Next

    End Function
    Sub DeSelect()
        Dim i As Integer
        Dim tmp As CGeo
        For i = 0 To _Geos.Count() - 1
            tmp = CType(_Geos.Item(i), CGeo)
            tmp.isSelect = False
        Next
    End Sub


    ''' <summary>
    ''' Appends as given; the same CGeo can be added twice.
    ''' </summary>
    Sub Add(ByRef Vobj As CGeo)
        _Geos.Add(Vobj)
    End Sub
    Sub CopyTo(ByVal array As System.Array, ByVal index As Integer) Implements System.Collections.ICollection.CopyTo

    End Sub

    ReadOnly Property IsSynchronized() As Boolean Implements System.Collections.ICollection.IsSynchronized
        Get
            IsSynchronized = False
        End Get
    End Property

    ReadOnly Property SyncRoot() As Object Implements System.Collections.ICollection.SyncRoot
        Get
            SyncRoot = Nothing
        End Get
    End Property

    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return Nothing
    End Function
End Class

''''          Class Lumieres
Public Class CLumiere
    ''' <summary>
    ''' Friend fields give CLumieres.Add direct access to the raw, unscaled endpoints.
    ''' </summary>
    Friend _X1, _Y1 As Single
    Friend _X2, _Y2 As Single
    Friend _RAYON As Single
    ''' <summary>
    ''' Starts at 1, so getters return the stored values until another zoom is set.
    ''' </summary>
    Friend _Zoom As Single = 1
    Public ID As Integer 'id au format timestamp
    Property Zoom() As Single
        Get
            Return _Zoom
        End Get
        Set(ByVal Value As Single)
            _Zoom = Value
        End Set
    End Property

    Property X1() As Single
        Get
            Return _X1 * _Zoom
        End Get
        Set(ByVal Value As Single)
            _X1 = Value
        End Set
    End Property

    Property Y1() As Single
        Get
            Return _Y1 * _Zoom
        End Get
        Set(ByVal Value As Single)
            _Y1 = Value
        End Set
    End Property
    Property X2() As Single
        Get
            Return _X2 * _Zoom
        End Get
        Set(ByVal Value As Single)
            _X2 = Value
        End Set
    End Property

    Property Y2() As Single
        Get
            Return _Y2 * _Zoom
        End Get
        Set(ByVal Value As Single)
            _Y2 = Value
        End Set
    End Property
    Property RAYON() As Single
        Get
            Return _RAYON * _Zoom
        End Get
        Set(ByVal Value As Single)
            _RAYON = Value
        End Set
    End Property
End Class

''' <summary>
''' Lights in insertion order; Add never leaves two lights with the same rounded segment, since a
''' repeat removes the stored one.
''' </summary>
Public Class CLumieres
    Implements IEnumerable, ICollection
    Dim _Lumieres As New ArrayList()
    ReadOnly Property Count() As Integer Implements ICollection.Count
        Get
            Count = _Lumieres.Count()
        End Get
    End Property
    Default ReadOnly Property Item(ByVal Key As Integer) As CLumiere
        Get
            Try
                Dim tmp As CLumiere
                tmp = CType(_Lumieres.Item(Key), CLumiere)
                Return tmp
            Catch ex As Exception
            End Try
            Return Nothing
        End Get

    End Property

    Sub Remove(ByVal ID As Integer)
        Dim i As Integer
        Dim tmp As CLumiere
        For i = 0 To _Lumieres.Count() - 1
            tmp = CType(_Lumieres.Item(i), CLumiere)
            ' Removes only the first light with this integer ID.
            If tmp.ID = ID Then
                _Lumieres.RemoveAt(i)
                Exit For
            End If
        Next

    End Sub
    Function GetByID(ByVal ID_obj As Integer) As CLumiere
        Dim i As Integer
        Dim tmp As CLumiere
        GetByID = Nothing
        For i = 0 To _Lumieres.Count() - 1
            tmp = CType(_Lumieres.Item(i), CLumiere)
            If tmp.ID = ID_obj Then
                ' The scan continues after a hit, so the last light with the ID is returned, or
                ' Nothing.
                GetByID = tmp
            End If
        Next

    End Function
    Sub DeSelect()
        Dim i As Integer
        Dim tmp As CLumiere
        For i = 0 To _Lumieres.Count() - 1
            tmp = CType(_Lumieres.Item(i), CLumiere)
        Next
    End Sub


    Sub Add(ByRef Vobj As CLumiere)
        Dim i As Integer
        Dim tmp As CLumiere
        Dim estTrouve As Boolean = False
        Dim iTrouve As Integer = -1
        For i = 0 To _Lumieres.Count() - 1
            tmp = CType(_Lumieres.Item(i), CLumiere)
            ' Same segment in the same direction after rounding the raw endpoints to 2 decimals,
            ' with ID playing no part; e.g. stored (1.004, 2) to (3, 4) matches a new (1.0, 2) to
            ' (3, 4).
            If Math.Round(Vobj._X1, 2) = Math.Round(tmp._X1, 2) And Math.Round(Vobj._Y1, 2) = Math.Round(tmp._Y1, 2) And Math.Round(Vobj._X2, 2) = Math.Round(tmp._X2, 2) And Math.Round(Vobj._Y2, 2) = Math.Round(tmp._Y2, 2) Then
                estTrouve = True
                If iTrouve < 0 Then iTrouve = i
            End If
            ' Same segment reversed: a new (3, 4) to (1, 2) matches a stored (1, 2) to (3, 4).
            If Math.Round(Vobj._X2, 2) = Math.Round(tmp._X1, 2) And Math.Round(Vobj._Y2, 2) = Math.Round(tmp._Y1, 2) And Math.Round(Vobj._X1, 2) = Math.Round(tmp._X2, 2) And Math.Round(Vobj._Y1, 2) = Math.Round(tmp._Y2, 2) Then
                estTrouve = True
                If iTrouve < 0 Then iTrouve = i
            End If

        Next
        ' Endpoints are rounded on the new light whether or not it ends up stored, so the caller's
        ' object is changed either way.
        Vobj.X1 = Math.Round(Vobj._X1, 2)
        Vobj.Y1 = Math.Round(Vobj._Y1, 2)
        Vobj.X2 = Math.Round(Vobj._X2, 2)
        Vobj.Y2 = Math.Round(Vobj._Y2, 2)
        ' No match stores the new light; a match only removes, so adding the same segment twice in
        ' a row leaves it absent.
        If estTrouve = False Then
            _Lumieres.Add(Vobj)
        Else
            ' This removes the first stored light whose segment matches the new light.
            _Lumieres.RemoveAt(iTrouve)
        End If
    End Sub
    Sub CopyTo(ByVal array As System.Array, ByVal index As Integer) Implements System.Collections.ICollection.CopyTo

    End Sub

    ReadOnly Property IsSynchronized() As Boolean Implements System.Collections.ICollection.IsSynchronized
        Get
            IsSynchronized = False
        End Get
    End Property

    ReadOnly Property SyncRoot() As Object Implements System.Collections.ICollection.SyncRoot
        Get
            SyncRoot = Nothing
        End Get
    End Property

    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return Nothing
    End Function
End Class
