 ''' <summary>
 ''' Stores a library entry with an id and four text fields (Rubrique, Title, Commentaire, File),
 ''' and CBiblios keeps such entries in a list searched and removed by id. Each new entry gets its
 ''' id from its constructor, so callers need not assign one.
 ''' </summary>
 Public Class CBiblio
     Dim _id As String
     Dim _Rubrique, _Title, _Commentaire, _File As String
     Public Property id() As String
         Get
             Return _id
         End Get
         Set(ByVal Value As String)
             _id = Value
         End Set
     End Property
     Public Property Rubrique() As String
         Get
             Return _Rubrique
         End Get
         Set(ByVal Value As String)
             _Rubrique = Value
         End Set
     End Property
     Public Property Title() As String
         Get
             Return _Title
         End Get
         Set(ByVal Value As String)
             _Title = Value
         End Set
     End Property
     Public Property Commentaire() As String
         Get
             Return _Commentaire
         End Get
         Set(ByVal Value As String)
             _Commentaire = Value
         End Set
     End Property
     Public Property File() As String
         Get
             Return _File
         End Get
         Set(ByVal Value As String)
             _File = Value
         End Set
     End Property
     Sub New()
         Dim rnd1 As Integer = CInt(Rnd() * 1500) 'on initialise l'élement aléatoire
         Dim rnd2 As Integer = CInt(Rnd() * 1500)
         ' The id joins a random number from 0 to 1500, the month, year, day, hour, minute and
         ' second, and a second random number with underscores; parts are not zero-padded, and
         ' entries made in the same second differ only by the random parts.
         _id = rnd1.ToString & "_" & Now.Month & "_" & Now.Year & "_" & Now.Day & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second & "_" & rnd2
     End Sub
 End Class

 Public Class CBiblios
     Implements IEnumerable, ICollection
     Dim _entitee As New ArrayList()
     ReadOnly Property Count() As Integer Implements ICollection.Count
         Get
             Count = _entitee.Count()
         End Get
     End Property
     ''' <summary>
     ''' Returns Nothing for an index out of range, since the exception is caught.
     ''' </summary>
     Default ReadOnly Property Item(ByVal Key As Integer) As CBiblio
         Get
             Try
                 Dim tmp As CBiblio
                 tmp = CType(_entitee.Item(Key), CBiblio)
                 Return tmp
             Catch ex As Exception
             End Try
             Return Nothing
         End Get

     End Property

     Sub Remove(ByVal ID As String)
         Dim i As Integer
         Dim tmp As CBiblio
         For i = 0 To _entitee.Count() - 1
             tmp = CType(_entitee.Item(i), CBiblio)
             If tmp.id = ID Then
                 _entitee.RemoveAt(i)
                 ' Stops at the first matching id; the loop bound is fixed at the start, so going
                 ' on after RemoveAt would index past the end.
                 Exit For
             End If
         Next

     End Sub
     Function GetByID(ByVal ID_obj As String) As CBiblio
         Dim i As Integer
         Dim tmp As CBiblio
         GetByID = Nothing
         ' Scans the whole list and returns the last entry with that id, or Nothing.
         For i = 0 To _entitee.Count() - 1
             tmp = CType(_entitee.Item(i), CBiblio)
             If tmp.id = ID_obj Then
                 GetByID = tmp
             End If
         Next

     End Function

     ''' <summary>
     ''' Appends without checking for a duplicate id.
     ''' </summary>
     Sub Add(ByRef Vobj As CBiblio)
         _entitee.Add(Vobj)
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
