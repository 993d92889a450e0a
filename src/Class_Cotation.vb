''' <summary>
''' Holds a rotated text label placed in drawing coordinates and draws it on a Graphics surface at a
''' given origin and zoom. Setting position, size or rotation calls calculPoints, which sizes the
''' text box from the text length and font size and rebuilds three rotated guide lines and the move
''' handle; MouseOnTexte hit-tests against those lines. CCotations keeps the labels in a list,
''' paints them in order, tracks hover and selection flags, remembers the selected label in
''' ElementEdit and copies its values into a FormDessin panel. The text must be set before any
''' property that triggers calculPoints, since calculPoints reads its length.
''' </summary>
Public Class CCotation
    'Private & Prop
    Private _X, _Y As Single
    ''' <summary>
    ''' Box size in drawing units; calculPoints overwrites both from the text length and _Sizetexte,
    ''' so values given through Width or Height are replaced at once.
    ''' </summary>
    Private _Width, _Height As Single
    Private _Sel_Width, _Sel_Height As Single


    Private _texte As String
    ''' <summary>
    ''' Font height in drawing units, 6 from the constructor; Paint scales it by zoom to pixels and
    ''' calculPoints derives the box size from it.
    ''' </summary>
    Friend _Sizetexte As Integer

    Private _isSelect As Boolean = False
    Private _isUnder As Boolean = False
    Private _ID As String
    ''' <summary>
    ''' Hit-test segments in drawing units: the two diagonals and the horizontal midline of the
    ''' rotated box, rebuilt by calculPoints.
    ''' </summary>
    Private ligne1, ligne2, ligne3 As CEntity
    ''' <summary>
    ''' Angle in degrees, applied around the box centre both by Paint and by calculPoints.
    ''' </summary>
    Private _Rotation As Integer = 45
    ''' <summary>
    ''' Centred both ways so the text sits in the middle of a rectangle that Paint centres on the
    ''' rotation point.
    ''' </summary>
    Private formatTexteCenter As New StringFormat

    'temporaire
    Friend bBrush As SolidBrush ''''' element tmp de remplissage
    ''' <summary>
    ''' Move handle in drawing units, placed by calculPoints on the rotated corner (X, Y) and tested
    ''' by CCotations.isOnPoigneMove.
    ''' </summary>
    Friend PoigneDeplace As PointF
    Public Sub New()
        ''init texte
        formatTexteCenter.Alignment = StringAlignment.Center
        formatTexteCenter.LineAlignment = StringAlignment.Center
        _Sizetexte = 6
        ligne1 = New CEntity(1) '' 1=ligne
        ligne2 = New CEntity(1)
        ligne3 = New CEntity(1)
        ' Starts white; Paint switches it between white and black to follow the display mode.
        bBrush = New SolidBrush(Color.White)
    End Sub
    'acces aux valeurs public
    Public Property ID() As String
        Get
            ' Built from position and size, not from the value stored by the setter, so
            ' CCotations.Remove and GetByID match labels by their current geometry and moving a
            ' label changes its ID.
            Return _X & " " & _Y & " " & _Width & " " & _Height
        End Get
        Set(ByVal Value As String)
            _ID = Value
        End Set
    End Property
    Public Property Texte() As String
        Get
            Return _texte
        End Get
        Set(ByVal Value As String)
            _texte = Value
        End Set
    End Property
    Property X() As Single

        Get
            ' Getters round to 2 decimals while the field keeps full precision, e.g. 3.14159 reads
            ' back as 3.14.
            Return Math.Round(_X, 2)
        End Get
        Set(ByVal Value As Single)
            _X = Value
            ' Each geometry setter rebuilds the hit lines and handle so they stay in step with the
            ' box.
            calculPoints()
        End Set

    End Property
    Property Y() As Single

        Get
            Return Math.Round(_Y, 2)
        End Get
        Set(ByVal Value As Single)
            _Y = Value
            calculPoints()
        End Set

    End Property
    Property Width() As Single

        Get
            Return Math.Round(_Width, 2)
        End Get
        Set(ByVal Value As Single)
            _Width = Value
            calculPoints()
        End Set
    End Property
    Property Height() As Single
        Get
            Return Math.Round(_Height, 2)
        End Get
        Set(ByVal Value As Single)
            _Height = Value
            calculPoints()
        End Set
    End Property

    Property Rotation() As Integer
        Get
            Return _Rotation
        End Get
        Set(ByVal Value As Integer)
            _Rotation = Value
            calculPoints()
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

    Property isUnder() As Boolean
        Get
            Return _isUnder
        End Get
        Set(ByVal Value As Boolean)
            _isUnder = Value
        End Set
    End Property
    Public Function MouseOnTexte(ByVal M As System.Drawing.PointF) As Boolean
        MouseOnTexte = False
        ' Or evaluates all three tests; the result is true when MouseOnLine reports M on any of
        ' the two diagonals or the midline, so only these segments are tested, not the whole box
        ' area.
        If ligne1.MouseOnLine(M, 2, 4) Or ligne2.MouseOnLine(M, 2, 4) Or ligne3.MouseOnLine(M, 2, 4) Then
            MouseOnTexte = True
        End If
    End Function
    Public Sub Paint(ByVal g As Graphics, ByVal Origine As System.Drawing.Point, ByVal zoom As Single)
        ' Font size is in pixels scaled by zoom, and the font is disposed once the string is
        ' drawn.
        Dim bArial As New Font("Arial", _Sizetexte * zoom, FontStyle.Regular, GraphicsUnit.Pixel)
        Dim rectTexte As RectangleF, rectTexte_rot As RectangleF
        'position de base non tourné
        rectTexte = New RectangleF
        ' Screen position of the box's top-left corner: Y is subtracted from Origine.Y because
        ' drawing Y grows upward while screen Y grows downward.
        rectTexte.X = Origine.X + (_X * zoom)
        rectTexte.Y = Origine.Y - (_Y * zoom)
        rectTexte.Width = _Width * zoom
        rectTexte.Height = _Height * zoom
        'passage a l'origine
        rectTexte_rot = New RectangleF()
        ' Same box moved so its centre is at (0, 0), letting the rotation below turn it about its
        ' own centre.
        rectTexte_rot.X = -(_Width / 2) * zoom
        rectTexte_rot.Y = -(_Height / 2) * zoom
        rectTexte_rot.Width = _Width * zoom
        rectTexte_rot.Height = _Height * zoom
        Dim PointRotationTexte As New PointF
        PointRotationTexte.X = rectTexte.X + (_Width * zoom) / 2
        PointRotationTexte.Y = rectTexte.Y + (_Height * zoom) / 2
        ' Moves the graphics origin to the box centre on screen, then rotates; everything drawn
        ' until the matching undo is in this rotated frame.
        g.TranslateTransform(PointRotationTexte.X, PointRotationTexte.Y)
        g.RotateTransform(CInt(_Rotation))

        ' Mode 1 forces black text and mode 0 forces white; other modes leave the brush as it is.
        If FormP.fd.ModeAffichage = 1 And bBrush.Color = Color.White Then bBrush.Color = Color.Black
        If FormP.fd.ModeAffichage = 0 And bBrush.Color = Color.Black Then bBrush.Color = Color.White

        g.DrawString(_texte, bArial, bBrush, rectTexte_rot, formatTexteCenter)
        bArial.Dispose()
        If _isSelect Then
            ' The float rectangle is converted to whole pixels for the outline; red marks
            ' selection and takes priority over the grey hover outline.
            g.DrawRectangle(Pens.Red, New Rectangle(rectTexte_rot.X, rectTexte_rot.Y, rectTexte_rot.Width, rectTexte_rot.Height))
        ElseIf _isUnder Then
            g.DrawRectangle(Pens.Gray, New Rectangle(rectTexte_rot.X, rectTexte_rot.Y, rectTexte_rot.Width, rectTexte_rot.Height))
        End If
        ' Undoes rotation first, then translation, the reverse of the set-up order, so the
        ' caller's Graphics is left in its original frame.
        g.RotateTransform(CInt(-_Rotation))
        g.TranslateTransform(PointRotationTexte.X * -1, PointRotationTexte.Y * -1)
        If _isSelect Then
            ' Drawn after the transforms are undone, since the handle position is in drawing
            ' coordinates rather than in the rotated frame.
            dessinePoigneDeplace(g, PoigneDeplace.X, PoigneDeplace.Y, Origine, zoom)
        End If
    End Sub
    Public Sub calculPoints()
        Dim PT1, PT2 As PointF
        ' Example: text "ABC" at size 6 gives a width of 3 * 3 * 1.1 = 9.9 and a height of 6 * 1.2
        ' = 7.2; the box runs from (X, Y) right and down to (X + W, Y - H).
        _Width = _texte.Length * (_Sizetexte / 2) * 1.1
        _Height = _Sizetexte * 1.2
        ' Each point is passed with the box centre and _Rotation to rotationpoint; ligne1 is the
        ' diagonal from corner (X, Y) to (X + W, Y - H), and its start also becomes the move
        ' handle.
        PT1 = rotationpoint(New PointF(_X + (_Width / 2), _Y - (_Height / 2)), New PointF(_X, _Y), _Rotation)
        PT2 = rotationpoint(New PointF(_X + (_Width / 2), _Y - (_Height / 2)), New PointF(_X + _Width, _Y - _Height), _Rotation)
        ligne1.X = PT1.X
        ligne1.Y = PT1.Y
        PoigneDeplace.X = PT1.X
        PoigneDeplace.Y = PT1.Y
        ligne1.X1 = PT2.X
        ligne1.Y1 = PT2.Y
        ' ligne2 is the other diagonal, from (X, Y - H) to (X + W, Y).
        PT1 = rotationpoint(New PointF(_X + (_Width / 2), _Y - (_Height / 2)), New PointF(_X, _Y - _Height), _Rotation)
        PT2 = rotationpoint(New PointF(_X + (_Width / 2), _Y - (_Height / 2)), New PointF(_X + _Width, _Y), _Rotation)
        ligne2.X = PT1.X
        ligne2.Y = PT1.Y
        ligne2.X1 = PT2.X
        ligne2.Y1 = PT2.Y
        'ligne du milieu
        PT1 = rotationpoint(New PointF(_X + (_Width / 2), _Y - (_Height / 2)), New PointF(_X, _Y - (_Height / 2)), _Rotation)
        PT2 = rotationpoint(New PointF(_X + (_Width / 2), _Y - (_Height / 2)), New PointF(_X + _Width, _Y - (_Height / 2)), _Rotation)
        ligne3.X = PT1.X
        ligne3.Y = PT1.Y
        ligne3.X1 = PT2.X
        ligne3.Y1 = PT2.Y
    End Sub

    Public Sub RotationApplique(ByVal Pnewrot As System.Drawing.PointF)
        ' The distancerayon value is negated, scaled by degrées and snapped to a multiple of 5: a
        ' product of 47 gives 47 / 5 = 9.4, CInt makes 9, so the angle is 45. calculPoints is not
        ' called here, so the hit lines keep the old angle until it next runs.
        _Rotation = CInt(distancerayon(Pnewrot.X, Pnewrot.Y, X + _Width / 2, Y - _Height / 2, 0) * -1 * degrées / 5) * 5
    End Sub
End Class
''' <summary>
''' Labels in insertion order; earlier labels win hit tests, and hover, selection and edit state are
''' kept here across calls.
''' </summary>
Public Class CCotations
    Implements IEnumerable, ICollection
    Private _Entitys As New ArrayList()
    ReadOnly Property Count() As Integer Implements ICollection.Count
        Get
            Count = _Entitys.Count()
        End Get
    End Property
    ''' <summary>
    ''' An index out of range returns Nothing instead of throwing, because the exception is caught.
    ''' </summary>
    Default ReadOnly Property Item(ByVal Key As Integer) As CCotation
        Get
            Try
                Dim tmp As CCotation
                tmp = CType(_Entitys.Item(Key), CCotation)
                Return tmp
            Catch ex As Exception
            End Try
            Return Nothing
        End Get

    End Property

    Sub Remove(ByVal ID As String)
        Dim i As Integer
        Dim tmp As CCotation
        For i = 0 To _Entitys.Count() - 1
            tmp = CType(_Entitys.Item(i), CCotation)
            If tmp.ID = ID Then
                ' Exit For stops after the first match; the loop bound was fixed at the start, so
                ' going on after RemoveAt would index past the shortened list.
                _Entitys.RemoveAt(i)
                Exit For
            End If
        Next

    End Sub
    Function GetByID(ByVal ID_obj As String) As CCotation
        Dim i As Integer
        Dim tmp As CCotation
        GetByID = Nothing
        ' The loop does not stop at a hit, so when several labels share an ID the last one is
        ' returned; Nothing when none match.
        For i = 0 To _Entitys.Count() - 1
            tmp = CType(_Entitys.Item(i), CCotation)
            If tmp.ID = ID_obj Then
                GetByID = tmp
            End If
        Next

    End Function
    Sub DeSelect()
        Dim i As Integer
        Dim tmp As CCotation
        For i = 0 To _Entitys.Count() - 1
            tmp = CType(_Entitys.Item(i), CCotation)
            tmp.isSelect = False
        Next
    End Sub
    Sub DeUnder()
        Dim i As Integer
        Dim tmp As CCotation
        For i = 0 To _Entitys.Count() - 1
            tmp = CType(_Entitys.Item(i), CCotation)
            tmp.isUnder = False
        Next
    End Sub

    ''' <summary>
    ''' Appends without checking for an existing label with the same ID.
    ''' </summary>
    Sub Add(ByRef Vobj As CCotation)
        _Entitys.Add(Vobj)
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
    Public Sub Paint(ByVal g As Graphics, ByVal Origine As System.Drawing.Point, ByVal zoom As Single)
        Dim i As Integer
        Dim tmp As CCotation
        For i = 0 To _Entitys.Count() - 1
            tmp = CType(_Entitys.Item(i), CCotation)
            ' Labels are painted in list order, so later ones draw over earlier ones.
            tmp.Paint(g, Origine, zoom)
        Next
    End Sub


    Function MouseIsOnTexte(ByVal M As System.Drawing.PointF) As Boolean
        Dim i As Integer
        Dim tmp As CCotation
        ' Clears every hover flag first, so at most one label, the first hit in list order, is
        ' marked as under the pointer.
        DeUnder()
        For i = 0 To _Entitys.Count() - 1
            tmp = CType(_Entitys.Item(i), CCotation)
            If tmp.MouseOnTexte(M) Then
                tmp.isUnder = True
                Return True
            End If
        Next
        Return False
    End Function
    Public ElementEdit As CCotation
    Public Function MouseSelectOnTexte(ByVal M As System.Drawing.PointF) As Boolean
        Dim i As Integer
        Dim tmp As CCotation
        ' Clears every selection, then makes the first hit in list order the edited label with
        ' isEdit set to 1.
        DeSelect()
        For i = 0 To _Entitys.Count() - 1
            tmp = CType(_Entitys.Item(i), CCotation)
            If tmp.MouseOnTexte(M) Then
                ElementEdit = tmp
                ElementEdit.isSelect = True
                isEdit = 1
                Return True
            End If
        Next
        ' With no hit isEdit becomes 0, but ElementEdit keeps whatever label it held before.
        isEdit = 0
        Return False
    End Function

    ''' <summary>
    ''' Needs ElementEdit set, normally by a successful MouseSelectOnTexte; copies its text, angle
    ''' and size into the form and shows PAN_TEXTE in the top-left corner.
    ''' </summary>
    Public Sub chargevaleurs(ByVal fd As FormDessin)
        fd.latence = 3
        fd.TTexteValue.Text = ElementEdit.Texte
        fd.NTexteAngle.Value = ElementEdit.Rotation
        fd.NTexteTaille.Value = ElementEdit._Sizetexte
        fd.PAN_TEXTE.Top = 0
        fd.PAN_TEXTE.Left = 0
        fd.PAN_TEXTE.Visible = True
    End Sub
    Public LastIntTouche As String
    Public isEdit As Integer = 0
    Public DecalageM As PointF
    Public Function isOnPoigneMove(ByVal XT As Single, ByVal YT As Single, ByVal zoom As Single) As Boolean
        ' The hit square spans plus or minus 4 / zoom drawing units around the handle, about 4
        ' pixels on screen at any zoom; at zoom 2 it spans 2 units each way. ElementEdit must be
        ' set.
        If XT > ElementEdit.PoigneDeplace.X - (4 / zoom) And XT < ElementEdit.PoigneDeplace.X + (4 / zoom) And YT > ElementEdit.PoigneDeplace.Y - (4 / zoom) And YT < ElementEdit.PoigneDeplace.Y + (4 / zoom) Then
            ' Only on a hit, records the pointer's offset from the label's rounded X and Y in
            ' DecalageM.
            DecalageM.X = XT - ElementEdit.X
            DecalageM.Y = YT - ElementEdit.Y
            Return True
        End If
        Return False
    End Function
End Class
