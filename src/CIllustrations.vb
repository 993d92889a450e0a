''' <summary>
''' Keeps the drawing's illustrations in an ArrayList, paints them in list order so later items
''' cover earlier ones, and routes mouse tests to them. MouseOnIllustr clears every selection, then
''' selects the first item under the pointer and records it in IllustrationEdit. MouseOnResize and
''' MouseOnRotation then test the handle rectangles that item stored during its last Paint, so a
''' repaint must follow selection before those handle tests give results.
''' </summary>
Public Class CIllustrations
    Implements IEnumerable
    Implements ICollection

    Private _Entitys As ArrayList = New ArrayList()
    Public LastIntTouche As String
    Public IllustrationEdit As CIllustration
    Public DecalageM As PointF

    ReadOnly Property Count() As Integer Implements ICollection.Count
        Get
            Count = _Entitys.Count
        End Get
    End Property

    ''' <summary>
    ''' An out-of-range index yields Nothing instead of an exception.
    ''' </summary>
    Default ReadOnly Property Item(ByVal Key As Integer) As CIllustration
        Get
            Try
                Dim objReturn As CIllustration = _Entitys.Item(Key)
                Return objReturn
            Catch ex As Exception
                Return Nothing
            End Try

        End Get
    End Property

    ''' <summary>
    ''' Removes only the first item whose position-and-size key matches; Exit For is required
    ''' because the loop bound was fixed before RemoveAt shrank the list, so continuing would read
    ''' past the end.
    ''' </summary>
    Public Sub Remove(ByVal ID As String)
        Dim i As Integer
        Dim objReturn As CIllustration

        For i = 0 To _Entitys.Count - 1
            objReturn = _Entitys.Item(i)
            If objReturn.ID = ID Then
                _Entitys.RemoveAt(i)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Scans the whole list without stopping, so among items sharing a key the last one is
    ''' returned; Nothing when none matches.
    ''' </summary>
    Public Function GetByID(ByVal ID_obj As String) As CIllustration
        Dim i As Integer
        Dim objReturn As CIllustration
        GetByID = Nothing
        For i = 0 To _Entitys.Count - 1
            objReturn = _Entitys.Item(i)
            If objReturn.ID = ID_obj Then
                GetByID = objReturn
            End If
        Next
    End Function

    Public Sub DeSelect()
        Dim i As Integer
        Dim objReturn As CIllustration
        For i = 0 To _Entitys.Count - 1
            objReturn = _Entitys.Item(i)
            objReturn.isSelect = False
        Next
    End Sub

    Public Sub DeUnder()
        Dim i As Integer
        Dim objReturn As CIllustration
        For i = 0 To _Entitys.Count - 1
            objReturn = _Entitys.Item(i)
            objReturn.isUnder = False
        Next
    End Sub

    Public Sub Add(ByRef Vobj As CIllustration)
        _Entitys.Add(Vobj)
    End Sub

    Sub CopyTo(ByVal array As System.Array, ByVal index As Integer) Implements System.Collections.ICollection.CopyTo

    End Sub

    ReadOnly Property IsSynchronized() As Boolean Implements System.Collections.ICollection.IsSynchronized
        Get
            Return False
        End Get
    End Property

    ReadOnly Property SyncRoot() As Object Implements System.Collections.ICollection.SyncRoot
        Get
            Return Nothing
        End Get
    End Property

    Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return Nothing
    End Function
    Public Sub Paint(ByVal g As System.Drawing.Graphics, ByVal Origine As System.Drawing.Point, ByVal zoom As Single)
        Dim i As Integer
        Dim objReturn As CIllustration
        For i = 0 To _Entitys.Count - 1
            objReturn = _Entitys.Item(i)
            objReturn.Paint(g, Origine, zoom)
        Next
    End Sub
    ''' <summary>
    ''' Nothing in IllustrationEdit gives False through AndAlso before any field is read; bounds are
    ''' strict, in screen pixels, and r_Resize holds whatever the last selected Paint left there.
    ''' </summary>
    Public Function MouseOnResize(ByVal M As PointF, ByVal val_zoom As Single) As Boolean
        MouseOnResize = False

        If (IllustrationEdit IsNot Nothing AndAlso M.X > IllustrationEdit.r_Resize.X AndAlso M.X < IllustrationEdit.r_Resize.X + IllustrationEdit.r_Resize.Width) AndAlso (M.Y > IllustrationEdit.r_Resize.Y AndAlso M.Y < IllustrationEdit.r_Resize.Y + IllustrationEdit.r_Resize.Height) Then
            MouseOnResize = True
        End If

    End Function
    Public Function MouseOnRotation(ByVal M As PointF, ByVal val_zoom As Single) As Boolean
        MouseOnRotation = False

        If (IllustrationEdit IsNot Nothing AndAlso M.X > IllustrationEdit.rRotation.X AndAlso M.X < IllustrationEdit.rRotation.X + IllustrationEdit.rRotation.Width) AndAlso (M.Y > IllustrationEdit.rRotation.Y AndAlso M.Y < IllustrationEdit.rRotation.Y + IllustrationEdit.rRotation.Height) Then
            MouseOnRotation = True
        End If

    End Function
    ''' <summary>
    ''' Clears every isSelect first though the item test sets none, so afterwards nothing is
    ''' selected; a hit stores the first matching item in IllustrationEdit, while a miss leaves
    ''' IllustrationEdit unchanged.
    ''' </summary>
    Public Function MouseisOnIllustr(ByVal M As PointF) As Boolean
        Dim i As Integer
        Dim objReturn As CIllustration
        DeSelect()
        For i = 0 To _Entitys.Count - 1
            objReturn = _Entitys.Item(i)
            If objReturn.MouseisOnIllustr(M) Then
                IllustrationEdit = objReturn
                Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' The first item in list order wins, which is the one drawn underneath any later overlapping
    ''' item.
    ''' </summary>
    Public Function MouseOnIllustr(ByVal M As PointF) As Boolean
        Dim i As Integer
        Dim objReturn As CIllustration
        DeSelect()
        For i = 0 To _Entitys.Count - 1
            objReturn = _Entitys.Item(i)
            If objReturn.MouseOnIllustr(M) Then
                IllustrationEdit = objReturn
                Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Only hover flags change; IllustrationEdit is left as it was.
    ''' </summary>
    Public Function MouseMoveOnIllustr(ByVal M As PointF) As Boolean
        Dim i As Integer
        Dim objReturn As CIllustration
        DeUnder()
        For i = 0 To _Entitys.Count - 1
            objReturn = _Entitys.Item(i)
            If objReturn.MouseMoveOnIllustr(M) Then
                Return True
            End If
        Next
        Return False
    End Function

End Class
