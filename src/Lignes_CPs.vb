''' <summary>
''' Lignes_CP is one row of string fields, each stored and returned as given, and can give them back
''' as an array in a fixed column order. Lignes_CPs keeps these rows in an ArrayList and uses ID_STR
''' as the key: Add, Remove and GetByID all find rows by it, and Add turns away a second row with an
''' ID_STR already present. Rows can also be counted by ID_PHASE or read by position. trouveval
''' turns text with a comma or a dot as the decimal mark into a Single.
''' </summary>
Public Class Lignes_CP
    ''' <summary>
    ''' The default key joins three Rnd() values, each below 5000, with underscores, for example
    ''' "1234.5_87.2_4001.9_"; a caller may replace it through ID_STR before adding the row.
    ''' </summary>
    Private _ID_STR As String = CStr(Rnd() * 5000) & "_" & CStr(Rnd() * 5000) & "_" & CStr(Rnd() * 5000) & "_"
    Public Property ID_STR() As String
        Get
            Return _ID_STR
        End Get
        Set(ByVal Value As String)
            _ID_STR = Value
        End Set
    End Property
    Private _ID_PHASE As String
    Public Property ID_PHASE() As String
        Get
            Return _ID_PHASE
        End Get
        Set(ByVal Value As String)
            _ID_PHASE = Value
        End Set
    End Property
    Private _NUM_PHASE As String
    Public Property NUM_PHASE() As String
        Get
            Return _NUM_PHASE
        End Get
        Set(ByVal Value As String)
            _NUM_PHASE = Value
        End Set
    End Property
    Private _OPERATION As String
    Public Property OPERATION() As String
        Get
            Return _OPERATION
        End Get
        Set(ByVal Value As String)
            _OPERATION = Value
        End Set
    End Property
    Private _VC As String
    Public Property VC() As String
        Get
            Return _VC
        End Get
        Set(ByVal Value As String)
            _VC = Value
        End Set
    End Property
    Private _N As String
    Public Property N() As String
        Get
            Return _N
        End Get
        Set(ByVal Value As String)
            _N = Value
        End Set
    End Property
    Private _F As String
    Public Property F() As String
        Get
            Return _F
        End Get
        Set(ByVal Value As String)
            _F = Value
        End Set
    End Property
    Private _FZ As String
    Public Property FZ() As String
        Get
            Return _FZ
        End Get
        Set(ByVal Value As String)
            _FZ = Value
        End Set
    End Property
    Private _VF As String
    Public Property VF() As String
        Get
            Return _VF
        End Get
        Set(ByVal Value As String)
            _VF = Value
        End Set
    End Property
    Private _OPERATION_FAB As String
    Public Property OPERATION_FAB() As String
        Get
            Return _OPERATION_FAB
        End Get
        Set(ByVal Value As String)
            _OPERATION_FAB = Value
        End Set
    End Property
    Private _OPERATION_VER As String
    Public Property OPERATION_VER() As String
        Get
            Return _OPERATION_VER
        End Get
        Set(ByVal Value As String)
            _OPERATION_VER = Value
        End Set
    End Property
    ''' <summary>
    ''' Gives ten strings in this order: ID_STR, NUM_PHASE, OPERATION, VC, N, F, FZ, VF,
    ''' OPERATION_FAB, OPERATION_VER; ID_PHASE is left out. The property has no declared type, so
    ''' callers receive an Object.
    ''' </summary>
    Public ReadOnly Property toRow()
        Get
            Dim row() As String = {ID_STR, NUM_PHASE, OPERATION, VC, N, F, FZ, VF, OPERATION_FAB, OPERATION_VER}
            Return row
        End Get
    End Property
End Class
Public Class Lignes_CPs
    Implements System.Collections.IEnumerable, System.Collections.ICollection
    ''' <summary>
    ''' Holds only Lignes_CP instances, because Add takes only that type; the other members cast
    ''' elements back to it.
    ''' </summary>
    Private _CParams As New ArrayList

    ''' <summary>
    ''' Three Rnd() values below 50, then year, month, day, hour, minute and second joined with no
    ''' zero padding, so March 5 gives "35"; ends with "_R".
    ''' </summary>
    Public id_cp As String = Rnd() * 50 & "_" & Rnd() * 50 & "_" & Rnd() * 50 & "_" & Now.Year & Now.Month & Now.Day & Now.Hour & Now.Minute & Now.Second & "_R"
    Public ReadOnly Property Count() As Int32 Implements System.Collections.ICollection.Count
        Get
            Return (_CParams.Count())
        End Get
    End Property
    Default Public ReadOnly Property Item(ByVal Key As Integer) As Lignes_CP
        Get
            ' An index outside 0 to Count-1 makes ArrayList throw; the exception is caught and the
            ' property returns Nothing.
            Try
                Dim VobjRetour As Lignes_CP = _CParams(Key)
                Return VobjRetour
            Catch e As Exception
            End Try
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' Only the first row with that ID is removed. Exit For is also needed because RemoveAt
    ''' shortens the list while the loop bound stays fixed.
    ''' </summary>
    Public Sub Remove(ByVal ID_STR As String)
        For i As Integer = 0 To _CParams.Count - 1
            Dim tmp_obj As Lignes_CP = _CParams(i)
            If tmp_obj.ID_STR = ID_STR Then
                _CParams.RemoveAt(i)
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Counts the rows whose ID_PHASE equals the argument; returns 0 for an empty list or when none
    ''' match.
    ''' </summary>
    Public Function numberForPhase(ByVal ID_PHASE As String) As Integer
        Dim count As Integer = 0
        For i As Integer = 0 To _CParams.Count - 1
            Dim tmp_obj As Lignes_CP = _CParams(i)
            If tmp_obj.ID_PHASE = ID_PHASE Then
                count += 1
            End If
        Next
        Return count
    End Function
    ''' <summary>
    ''' Scans the whole list and keeps the last match. Add stops duplicate IDs at insert time, so
    ''' there are several matches only if an ID_STR was changed afterwards. Returns Nothing when no
    ''' row matches.
    ''' </summary>
    Public Function GetByID(ByVal ID_STR As String) As Lignes_CP
        Dim obj As Lignes_CP = Nothing
        For i As Integer = 0 To _CParams.Count - 1
            Dim tmp_obj As Lignes_CP = _CParams(i)
            If tmp_obj.ID_STR = ID_STR Then
                obj = tmp_obj
            End If
        Next
        Return obj
    End Function

    ''' <summary>
    ''' Does nothing for Nothing or for an ID_STR already present, and gives no signal either way.
    ''' </summary>
    Public Sub Add(ByRef Vobj As Lignes_CP)
        If (Vobj Is Nothing) Then
            Exit Sub
        End If
        For i As Integer = 0 To _CParams.Count - 1
            Dim tmp_obj As Lignes_CP = _CParams(i)
            If tmp_obj.ID_STR = Vobj.ID_STR Then
                Exit Sub
            End If
        Next
        _CParams.Add(Vobj)
    End Sub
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
    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return (Nothing)

    End Function

    ''' <summary>
    ''' Changes commas to dots so that Val reads a comma decimal: "12,5" gives 12.5, and an empty
    ''' string gives 0. Val stops at the first character it cannot parse, so "1,234.5" becomes
    ''' "1.234.5" and gives 1.234.
    ''' </summary>
    Function trouveval(ByVal s As String) As Single
        s = Replace(s, ",", ".")
        If s = "" Then s = "0"
        Return (Val(s))
    End Function
End Class
