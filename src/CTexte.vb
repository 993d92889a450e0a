''' <summary>
''' Represents one text label placed at a world point (X, Y) as top-left corner with Y upward, whose
''' box size comes from the measured text rather than from the caller. calculPoints rebuilds that
''' box, the move grip PoigneDeplace and three hit segments in ligne1 to ligne3 whenever Texte, X,
''' Y, Width, Height or Rotation is set, while Sizetexte, Aligne and Calque do not trigger it.
''' MouseOnTexte tests those segments, and Paint draws the string rotated about the box centre, with
''' outlines and the grip depending on the display mode.
''' </summary>
Public Class CTexte
    Private _X As Single
    Private _Y As Single
    Private _Width As Single
    Private _Height As Single
    Private _Sel_Width As Single
    Private _Sel_Height As Single
    Private _texte As String
    Friend _Sizetexte As Integer = 6
    Friend _Calque As Integer
    Friend _Aligne As Integer
    Private _isSelect As Boolean = False
    Private _isUnder As Boolean = False
    Private _ID As String

    Private ligne1 As New CEntity(1)
    Private ligne2 As New CEntity(1)
    Private ligne3 As New CEntity(1)
    Private _Rotation As Integer = 0
    Private formatTexteCenter As New System.Drawing.StringFormat


    ''' <summary>
    ''' The key joins raw position, size and text, with no space before the text, e.g. "10 20 46
    ''' 7.2Hello"; CTextes matches on it.
    ''' </summary>
    Public Property ID() As String
        Get
            ID = _X & " " & _Y & " " & _Width & " " & _Height & "" & _texte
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
            ' An empty string becomes two spaces so the text still measures to a non-zero width.
            If _texte = "" Then _texte = "  "
            calculPoints()
        End Set
    End Property
    Public Property X() As Single
        Get
            Return Math.Round(_X, 2)
        End Get
        Set(ByVal Value As Single)
            _X = Value
            calculPoints()
        End Set
    End Property
    Public Property Y() As Single
        Get
            Return Math.Round(_Y, 2)
        End Get
        Set(ByVal Value As Single)
            _Y = Value
            calculPoints()
        End Set
    End Property
    Public Property Width() As Single
        Get
            Return Math.Round(_Width, 2)
        End Get
        Set(ByVal Value As Single)
            ' calculPoints recomputes _Width from the text and _Height from the font size, so the
            ' value assigned here or to Height is replaced at once.
            _Width = Value
            calculPoints()
        End Set
    End Property
    Public Property Height() As Single
        Get
            Return Math.Round(_Height, 2)
        End Get
        Set(ByVal Value As Single)
            _Height = Value
            calculPoints()
        End Set
    End Property
    Public Property Rotation() As Integer
        Get
            Return _Rotation
        End Get
        Set(ByVal Value As Integer)
            _Rotation = Value
            calculPoints()
        End Set
    End Property
    Public Property Calque() As Integer
        Get
            Return _Calque
        End Get
        Set(ByVal Value As Integer)
            _Calque = Value
        End Set
    End Property
    Public Property Aligne() As Integer
        Get
            Return _Aligne
        End Get
        Set(ByVal Value As Integer)
            _Aligne = Value
        End Set
    End Property
    ''' <summary>
    ''' The backing field is an Integer, so assigning 7.5 stores 8 and 6.5 stores 6 under
    ''' round-half-to-even; no recompute of the box follows.
    ''' </summary>
    Public Property Sizetexte() As Single
        Get
            Return _Sizetexte
        End Get
        Set(ByVal Value As Single)
            _Sizetexte = Value
        End Set
    End Property
    Public Property isSelect() As Boolean
        Get
            Return _isSelect
        End Get
        Set(ByVal Value As Boolean)
            _isSelect = Value
        End Set
    End Property
    Public Property isUnder() As Boolean
        Get
            Return _isUnder
        End Get
        Set(ByVal Value As Boolean)
            _isUnder = Value
        End Set
    End Property
    Public Function MouseOnTexte(ByVal M As PointF) As Boolean
        MouseOnTexte = False
        ' Or evaluates all three MouseOnLine calls even after a hit; a point inside the box but
        ' away from every segment is not a hit.
        If ligne1.MouseOnLine(M, 4, 4) Or ligne2.MouseOnLine(M, 4, 4) Or ligne3.MouseOnLine(M, 4, 4) Then
            MouseOnTexte = True
        End If
    End Function
    ''' <summary>
    ''' Per-instance brush that Paint recolours by display mode.
    ''' </summary>
    Friend bBrush As New SolidBrush(Color.White)
    Friend PoigneDeplace As PointF
    Public Sub Paint(ByVal g As System.Drawing.Graphics, ByVal Origine As System.Drawing.Point, ByVal zoom As Single)
        Dim FontTexte As New Font("Arial", _Sizetexte * zoom, FontStyle.Regular, GraphicsUnit.Pixel)
        Dim r As New RectangleF
        Dim rr As RectangleF
        r.X = Origine.X + _X * zoom
        r.Y = Origine.Y - _Y * zoom
        r.Width = _Width * zoom
        r.Height = _Height * zoom

        rr.X = -(_Width / 2) * zoom
        rr.Y = -(_Height / 2) * zoom
        rr.Width = _Width * zoom
        rr.Height = _Height * zoom
        Dim p As New PointF
        p.X = r.X + (_Width * zoom) / 2
        p.Y = r.Y + (_Height * zoom) / 2
        g.TranslateTransform(p.X, p.Y)
        g.RotateTransform(_Rotation)
        ' Modes 1 and 3 turn a white brush black and mode 0 turns a black brush white; any other
        ' colour is left alone.
        If (FormP.fd.ModeAffichage = 1 Or FormP.fd.ModeAffichage = 3) And bBrush.Color = Color.White Then
            bBrush.Color = Color.Black
        End If
        If FormP.fd.ModeAffichage = 0 And bBrush.Color = Color.Black Then
            bBrush.Color = Color.White
        End If
        ' Aligne 0 centres, 1 aligns near, any other value far; vertical alignment is centred in
        ' every case.
        If _Aligne = 0 Then
            formatTexteCenter.Alignment = System.Drawing.StringAlignment.Center
            formatTexteCenter.LineAlignment = System.Drawing.StringAlignment.Center
        ElseIf _Aligne = 1 Then
            formatTexteCenter.Alignment = System.Drawing.StringAlignment.Near
            formatTexteCenter.LineAlignment = System.Drawing.StringAlignment.Center
        Else
            formatTexteCenter.Alignment = System.Drawing.StringAlignment.Far
            formatTexteCenter.LineAlignment = System.Drawing.StringAlignment.Center
        End If
        g.DrawString(_texte, FontTexte, bBrush, rr, formatTexteCenter)
        FontTexte.Dispose()

        ' Mode 3 skips the outlines but jumps to the transform reset instead of exiting, since
        ' leaving the Graphics translated and rotated would shift everything drawn after.
        If FormP.fd.ModeAffichage = 3 Then GoTo suite1

        If _isSelect Then
            g.DrawRectangle(Pens.Red, New Rectangle(rr.X, rr.Y, rr.Width, rr.Height))
        ElseIf _isUnder Then
            g.DrawRectangle(Pens.Gray, New Rectangle(rr.X, rr.Y, rr.Width, rr.Height))
        End If
suite1:
        g.RotateTransform(-_Rotation)
        g.TranslateTransform(p.X * -1, p.Y * -1)
        If FormP.fd.ModeAffichage = 3 Then Exit Sub
        If _isSelect Then
            dessinePoigneDeplace(g, PoigneDeplace.X, PoigneDeplace.Y, Origine, zoom)
        End If
    End Sub


    ''' <summary>
    ''' Width is Large(text) but at least the font size, height is 1.2 times the font size, e.g.
    ''' size 6 gives 7.2. Corners are mapped through rotationpoint about the box centre: ligne1
    ''' joins top-left to bottom-right, ligne2 bottom-left to top-right, ligne3 the middle of the
    ''' left and right sides, and the mapped top-left becomes the grip.
    ''' </summary>
    Public Sub calculPoints()
        _Width = Large(_texte)
        If _Width < _Sizetexte Then _Width = _Sizetexte
        _Height = _Sizetexte * 1.2
        Dim P_1, P_2 As PointF
        Dim pcentre As PointF = New PointF(_X + _Width / 2, _Y - _Height / 2)
        Dim pR As New PointF(pcentre.X, pcentre.Y)
        Dim p As PointF = New PointF(_X, _Y)
        P_1 = rotationpoint(pR, p, _Rotation)
        p = New PointF(_X + _Width, _Y - _Height)
        P_2 = rotationpoint(pR, p, _Rotation)
        ligne1.X = P_1.X
        ligne1.Y = P_1.Y
        PoigneDeplace.X = P_1.X
        PoigneDeplace.Y = P_1.Y
        ligne1.X1 = P_2.X
        ligne1.Y1 = P_2.Y
        p = New PointF(_X, _Y - _Height)
        P_1 = rotationpoint(pcentre, p, _Rotation)
        p = New PointF(_X + _Width, _Y)
        P_2 = rotationpoint(pcentre, p, _Rotation)
        ligne2.X = P_1.X
        ligne2.Y = P_1.Y
        ligne2.X1 = P_2.X
        ligne2.Y1 = P_2.Y

        p = New PointF(_X, _Y - _Height / 2)
        P_1 = rotationpoint(pcentre, p, _Rotation)
        p = New PointF(_X + _Width, _Y - _Height / 2)
        P_2 = rotationpoint(pcentre, p, _Rotation)
        ligne3.X = P_1.X
        ligne3.Y = P_1.Y
        ligne3.X1 = P_2.X
        ligne3.Y1 = P_2.Y

    End Sub
    ''' <summary>
    ''' Measures at the unzoomed font size and adds _Sizetexte as padding: a 40-pixel measure at
    ''' size 6 gives 46.
    ''' </summary>
    Public Function Large(ByVal txt As String) As Integer
        Dim FontTexte As New Font("Arial", _Sizetexte, FontStyle.Regular, GraphicsUnit.Pixel)
        Large = TextRenderer.MeasureText(txt, FontTexte, Size.Empty).Width + _Sizetexte
        FontTexte.Dispose()
    End Function
    Public Sub RotationApplique(ByVal Pnewrot As PointF)
        ' Same 5-degree snapping as for illustrations, but _Rotation is written directly without
        ' calculPoints, so the hit segments and grip keep the old angle until a setter runs.
        _Rotation = CInt(distancerayon(Pnewrot.X, Pnewrot.Y, X + _Width / 2, Y - _Height / 2, 0) * -1 * degrées / 5) * 5
    End Sub
End Class
