''' <summary>
''' Keeps the drawing's text labels in an ArrayList and coordinates hover, selection, editing and
''' layer-based display. Paint draws only labels whose layer is visible, and MouseSelectOnTexte puts
''' the label to edit into ElementEdit and sets isEdit. chargevaleurs and isOnPoigneMove then work
''' on that ElementEdit, so they need a prior successful selection.
''' </summary>
Public Class CTextes
    Implements IEnumerable
    Implements ICollection

    Private _Entitys As ArrayList = New ArrayList()
    Public LastIntTouche As String
    Public ElementEdit As CTexte
    Public isEdit As Integer = 0
    Public DecalageM As PointF
    ReadOnly Property Count() As Integer Implements ICollection.Count
        Get
            Count = _Entitys.Count

        End Get
    End Property
    ''' <summary>
    ''' An out-of-range index yields Nothing.
    ''' </summary>
    Default ReadOnly Property Item(ByVal Key As Integer) As CTexte
        Get
            Try
                Dim objReturn As CTexte = _Entitys.Item(Key)
                Return objReturn
            Catch ex As Exception
                Return Nothing
            End Try

        End Get
    End Property

    ''' <summary>
    ''' Removes the first item with a matching text-and-box key; Exit For avoids reading past the
    ''' end of the shrunken list.
    ''' </summary>
    Public Sub Remove(ByVal ID As String)
        Dim i As Integer
        Dim objReturn As CTexte
        For i = 0 To _Entitys.Count - 1
            objReturn = _Entitys.Item(i)
            If objReturn.ID = ID Then
                _Entitys.RemoveAt(i)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the last match, or Nothing.
    ''' </summary>
    Public Function GetByID(ByVal ID_obj As String) As CTexte
        Dim i As Integer
        Dim objReturn As CTexte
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
        Dim objReturn As CTexte
        For i = 0 To _Entitys.Count - 1
            objReturn = _Entitys.Item(i)
            objReturn.isSelect = False
        Next

    End Sub

    ''' <summary>
    ''' Each pass removes the first label on the layer and calls itself again, restarting the scan
    ''' over the shortened list; recursion ends on a pass that finds none, so its depth equals the
    ''' number removed.
    ''' </summary>
    Public Sub RemoveByCalque(ByVal numCalque As Integer)
        Dim i As Integer
        Dim Removeok As Boolean = False
        Dim objReturn As CTexte
        For i = 0 To _Entitys.Count - 1
            objReturn = _Entitys.Item(i)
            If objReturn.Calque = numCalque Then
                Me.Remove(objReturn.ID)
                Removeok = True
                Exit For
            End If
        Next
        If Removeok Then RemoveByCalque(numCalque)

    End Sub

    Public Sub DeUnder()
        Dim i As Integer
        Dim objReturn As CTexte
        For i = 0 To _Entitys.Count - 1
            objReturn = _Entitys.Item(i)
            objReturn.isUnder = False
        Next
    End Sub

    Public Sub Add(ByRef Vobj As CTexte)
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
    Public Sub Paint(ByVal g As System.Drawing.Graphics, ByVal Origine As System.Drawing.Point, ByVal zoom As Single, ByVal fd As FormDessin)
        Dim i As Integer
        Dim objReturn As CTexte
        Dim Visible As Short
        For i = 0 To _Entitys.Count - 1
            objReturn = _Entitys.Item(i)
            ' Only a value of 1 from fichiercalque(2, layer) draws the label; a layer named
            ' _cartouche is hidden unless toolbar button 3 is pushed.
            Visible = fd.fichiercalque(2, objReturn.Calque)
            If FormP.ToolBar1.Buttons(3).Pushed = False Then
                If fd.calquenom(objReturn.Calque) = "_cartouche" Then Visible = 0
            End If
            If Visible = 1 Then objReturn.Paint(g, Origine, zoom)
        Next
    End Sub

    ''' <summary>
    ''' Clears every hover flag, then flags only the first label whose segments are under the
    ''' pointer.
    ''' </summary>
    Public Function MouseIsOnTexte(ByVal M As PointF) As Boolean
        MouseIsOnTexte = False
        Dim i As Integer
        Dim objReturn As CTexte
        DeUnder()
        For i = 0 To _Entitys.Count - 1
            objReturn = _Entitys.Item(i)
            If objReturn.MouseOnTexte(M) Then
                objReturn.isUnder = True
                MouseIsOnTexte = True
                Exit Function
            End If
        Next
    End Function
    ''' <summary>
    ''' Clears every selection first; a hit makes the first matching label ElementEdit with isEdit
    ''' 1, while a miss sets isEdit to 0 but leaves ElementEdit pointing at the previous label.
    ''' </summary>
    Public Function MouseSelectOnTexte(ByVal M As PointF) As Boolean
        MouseSelectOnTexte = False
        Dim i As Integer
        Dim objReturn As CTexte
        DeSelect()
        For i = 0 To _Entitys.Count - 1
            objReturn = _Entitys.Item(i)
            If objReturn.MouseOnTexte(M) Then
                ElementEdit = objReturn
                ElementEdit.isSelect = True
                isEdit = 1
                MouseSelectOnTexte = True
                Exit Function
            End If
        Next
        isEdit = 0
    End Function

    ''' <summary>
    ''' Copies ElementEdit's text, angle, size and alignment into the form's text panel and shows it
    ''' at (0, 0); ElementEdit must not be Nothing.
    ''' </summary>
    Public Sub chargevaleurs(ByVal fd As FormDessin)
        fd.latence = 3
        fd.TTexteValue.Text = ElementEdit.Texte
        fd.NTexteAngle.Value = ElementEdit.Rotation
        fd.NTexteTaille.Value = ElementEdit._Sizetexte
        fd.CTexteAlign.SelectedIndex = ElementEdit._Aligne
        fd.PAN_TEXTE.Top = 0
        fd.PAN_TEXTE.Left = 0
        fd.PAN_TEXTE.Visible = True
    End Sub
    ''' <summary>
    ''' XT and YT are world coordinates; the accepted square reaches 4 / zoom world units either
    ''' side of the grip, so about 4 screen pixels at any zoom (zoom 2 gives 2 units). On a hit
    ''' DecalageM keeps the pointer's offset from the label's X and Y so a drag does not make it
    ''' jump.
    ''' </summary>
    Public Function isOnPoigneMove(ByVal XT As Single, ByVal YT As Single, ByVal zoom As Single) As Boolean
        If (XT > ElementEdit.PoigneDeplace.X - 4 / zoom And XT < ElementEdit.PoigneDeplace.X + 4 / zoom) AndAlso (YT > ElementEdit.PoigneDeplace.Y - 4 / zoom And YT < ElementEdit.PoigneDeplace.Y + 4 / zoom) Then
            DecalageM.X = XT - ElementEdit.X
            DecalageM.Y = YT - ElementEdit.Y
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Matching ignores case and surrounding spaces, and every matching label is replaced; setting
    ''' Texte recomputes the box, and an empty value becomes two spaces.
    ''' </summary>
    Public Sub PlaceValeurByName(ByVal key As String, ByVal texte As String)
        Dim i As Integer
        Dim objReturn As CTexte

        For i = 0 To _Entitys.Count - 1
            objReturn = _Entitys.Item(i)
            If objReturn.Texte.Trim.ToLower = key.Trim.ToLower Then
                objReturn.Texte = texte
            End If
        Next
    End Sub
End Class
