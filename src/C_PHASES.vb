''' <summary>
''' Keeps an ordered list of C_PHASE objects identified by ID_PHASE, refusing duplicates in Add so
''' that any ID matches at most one entry. Entries are reached by zero-based index through the
''' default Item property, or by ID through GetByID and Remove.
''' </summary>
Public Class C_PHASES
    Implements System.Collections.IEnumerable, System.Collections.ICollection
    Private _CParams As New ArrayList

    Public ReadOnly Property Count() As Integer Implements System.Collections.ICollection.Count
        Get
            Return _CParams.Count()
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal Key As Integer) As C_PHASE
        Get
            ' An out-of-range or negative index raises inside ArrayList and is turned into
            ' Nothing, so callers must check the result.
            Try
                Dim vobj As C_PHASE = _CParams.Item(Key)
                Return vobj
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
    End Property

    Public Sub Remove(ByVal ID_PHASE As String)
        Dim i As Integer
        Dim vobj As C_PHASE
        For i = 0 To _CParams.Count - 1
            vobj = _CParams.Item(i)
            If vobj.ID_PHASE = ID_PHASE Then
                _CParams.RemoveAt(i)
                ' Leaving right after RemoveAt is required: the loop's upper bound was fixed
                ' before removal, so going on would index past the shortened list.
                Exit For
            End If
        Next
    End Sub

    Public Function GetByID(ByVal ID_PHASE As String) As C_PHASE
        Dim i As Integer
        Dim vobj As C_PHASE
        Dim vresult As C_PHASE = Nothing
        ' The scan does not stop at a match, so it returns the last matching entry, or Nothing
        ' when none matches.
        For i = 0 To _CParams.Count - 1
            vobj = _CParams.Item(i)
            If vobj.ID_PHASE = ID_PHASE Then
                vresult = vobj
            End If
        Next
        Return vresult
    End Function

    Public Sub Add(ByRef Vobj As C_PHASE)
        ' Nothing, and any object whose ID_PHASE is already present, are ignored without error;
        ' accepted objects keep insertion order.
        If Vobj Is Nothing Then Exit Sub
        Dim i As Integer
        Dim vobjmp As C_PHASE
        For i = 0 To _CParams.Count - 1
            vobjmp = _CParams.Item(i)
            If vobjmp.ID_PHASE = Vobj.ID_PHASE Then
                Exit Sub
            End If
        Next
        Me._CParams.Add(Vobj)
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
        Return Nothing
    End Function

    Function trouveval(ByVal s As String) As Single
        ' Commas become dots so either decimal separator parses; empty text becomes 0, and Val
        ' reads only the leading number, e.g. "3,5" gives 3.5 and "12 mm" gives 12.
        s = Replace(s, ",", ".")
        If s = "" Then
            s = "0"
        End If
        Return Val(s)
    End Function
End Class
