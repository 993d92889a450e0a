''' <summary>
''' Holds one placed image in world coordinates, where (X, Y) is the top-left corner and Y grows
''' upward, with its size, rotation in degrees and selection and hover flags. Paint maps it to the
''' screen through an origin and zoom, draws the image rotated about its centre and stores the
''' handle rectangles that CIllustrations hit-tests. The three mouse functions share one box test
''' and differ only in the flag they raise.
''' </summary>
Public Class CIllustration
    Private _TypeIllustr As Integer
    Private _X As Single
    Private _Y As Single
    Private _Width As Single
    Private _Height As Single
    Private _MyZoom As Single = 1
    Private _isSelect As Boolean = False
    Private _isUnder As Boolean = False
    Private _image As String
    Private _ID As String
    Private _Rotation As Integer
    ''' <summary>
    ''' World distance from the centre to the rotation handle; Paint sets it to the width while it
    ''' is 0, and RotationApplique sets it from the pointer.
    ''' </summary>
    Public Rot_Diagonale As Single
    Public Property TypeIllustr() As Integer
        Get
            Return _TypeIllustr
        End Get
        Set(ByVal Value As Integer)
            _TypeIllustr = Value
        End Set
    End Property
    ''' <summary>
    ''' Returns a key built from the raw position and size, e.g. "10 20 50 30", which CIllustrations
    ''' compares in Remove and GetByID.
    ''' </summary>
    Public Property ID() As String
        Get
            Return _X & " " & _Y & " " & _Width & " " & _Height
        End Get
        Set(ByVal Value As String)
            _ID = Value
        End Set
    End Property
    Public Property X() As Single
        Get
            Return Math.Round(_X, 2)
        End Get
        Set(ByVal Value As Single)
            _X = Value
        End Set
    End Property
    Public Property Y() As Single
        Get
            Return Math.Round(_Y, 2)
        End Get
        Set(ByVal Value As Single)
            _Y = Value
        End Set
    End Property
    Public Property imageUrl() As String
        Get
            Return _image
        End Get
        Set(ByVal Value As String)
            _image = Value
        End Set
    End Property
    Public Property Width() As Single
        Get
            Return Math.Round(_Width * _MyZoom, 2)
        End Get
        Set(ByVal Value As Single)
            _Width = Value
        End Set
    End Property
    Public Property Height() As Single
        Get
            Return Math.Round(_Height * _MyZoom, 2)
        End Get
        Set(ByVal Value As Single)
            _Height = Value
        End Set
    End Property
    ''' <summary>
    ''' Width-to-height ratio kept by P_Width and P_Height: with 2, setting P_Width to 200 makes the
    ''' height 100.
    ''' </summary>
    Public Proportion As Single = 1
    Public Property P_Width() As Single
        Get
            Return Math.Round(_Width * _MyZoom, 2)
        End Get
        Set(ByVal Value As Single)
            _Width = Value
            _Height = _Width / Proportion
        End Set
    End Property
    Public Property P_Height() As Single
        Get
            Return Math.Round(_Height * _MyZoom, 2)
        End Get
        Set(ByVal Value As Single)
            _Height = Value
            _Width = _Height * Proportion
        End Set
    End Property
    Private _Level As Integer
    Public Property Level() As Integer
        Get
            Return _Level
        End Get
        Set(ByVal Value As Integer)
            _Level = Value
        End Set
    End Property
    Public Property Rotation() As Integer
        Get
            Return _Rotation
        End Get
        Set(ByVal Value As Integer)
            _Rotation = Value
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


    Public Sub New(ByVal TypeIllust As Integer)
        _TypeIllustr = TypeIllust
        _Rotation = 0
        _Level = 2
    End Sub

    ''' <summary>
    ''' Strict world-space test: the point must lie right of X, left of X + Width, below Y and above
    ''' Y - Height, so points on an edge miss. A hit sets isSelect; a miss leaves it as it was.
    ''' </summary>
    Public Function MouseOnIllustr(ByVal M As PointF) As Boolean
        MouseOnIllustr = False
        If (M.X > _X And M.Y < _Y) AndAlso (M.X < _X + Width And M.Y > _Y - Height) Then
            MouseOnIllustr = True
            _isSelect = True
        End If
    End Function
    Public Function MouseisOnIllustr(ByVal M As PointF) As Boolean
        MouseisOnIllustr = False
        If (M.X > _X And M.Y < _Y) AndAlso (M.X < _X + Width And M.Y > _Y - Height) Then
            MouseisOnIllustr = True
        End If
    End Function
    Public Function MouseMoveOnIllustr(ByVal M As PointF) As Boolean
        MouseMoveOnIllustr = False
        If (M.X > _X And M.Y < _Y) AndAlso (M.X < _X + Width And M.Y > _Y - Height) Then
            MouseMoveOnIllustr = True
            _isUnder = True
        End If
    End Function
    ''' <summary>
    ''' Screen rectangles refreshed by Paint; rRotation changes on every call but r_Resize only
    ''' while the item is selected.
    ''' </summary>
    Private rResize As New RectangleF
    Public rRotation As New RectangleF
    Public r_Resize As New Rectangle
    Public Sub Paint(ByVal g As System.Drawing.Graphics, ByVal Origine As System.Drawing.Point, ByVal zoom As Single)
        Dim r As New RectangleF
        Dim ra As RectangleF
        ' Subtracting the world Y flips the upward world axis onto the downward screen axis.
        r.X = Origine.X + _X * zoom
        r.Y = Origine.Y - _Y * zoom
        r.Width = _Width * zoom
        r.Height = _Height * zoom
        ' ra is the same box centred on (0, 0), so after translating to p the image turns about
        ' its own middle.
        ra.X = -(_Width / 2) * zoom
        ra.Y = -(_Height / 2) * zoom
        ra.Width = _Width * zoom
        ra.Height = _Height * zoom

        If Rot_Diagonale = 0 Then Rot_Diagonale = _Width
        Dim p As New PointF
        p.X = r.X + (_Width * zoom) / 2
        p.Y = r.Y + (_Height * zoom) / 2

        ' _Rotation is in degrees for RotateTransform and is scaled by radians for Cos and Sin;
        ' the -5 centres the 10-pixel box, so Rot_Diagonale 50, angle 0 and zoom 2 put it from p.X
        ' + 95 to p.X + 105.
        rRotation.X = p.X + (Rot_Diagonale * Math.Cos(_Rotation * radians)) * zoom - 5
        rRotation.Y = p.Y + (Rot_Diagonale * Math.Sin(_Rotation * radians)) * zoom - 5

        rRotation.Width = 10
        rRotation.Height = 10

        rResize.X = r.X + r.Width
        rResize.Y = r.Y + r.Height
        rResize.Width = 10
        rResize.Height = 10
        ' Transforms are undone in reverse order so the outlines below, and later items painted on
        ' the same Graphics, are not rotated.
        g.TranslateTransform(p.X, p.Y)
        g.RotateTransform(_Rotation)
        g.DrawImage(Image.FromFile((InitialisePathUserMod.UserFolder & _image).Replace("\", "/")), ra)
        g.RotateTransform(-_Rotation)
        g.TranslateTransform(p.X * -1, p.Y * -1)
        If _isSelect Then
            g.DrawLine(Pens.GreenYellow, p.X, p.Y, rRotation.X + 5, rRotation.Y + 5)
            g.DrawRectangle(Pens.Red, New Rectangle(r.X, r.Y, r.Width, r.Height))

            g.FillRectangle(Brushes.Chocolate, New Rectangle(rResize.X, rResize.Y, rResize.Width, rResize.Height))
            g.DrawRectangle(Pens.Black, New Rectangle(rRotation.X, rRotation.Y, rRotation.Width, rRotation.Height))
            g.FillRectangle(Brushes.GreenYellow, New Rectangle(rRotation.X, rRotation.Y, rRotation.Width, rRotation.Height))

            r_Resize.X = r.X + r.Width
            r_Resize.Y = r.Y + r.Height
            r_Resize.Width = 10
            r_Resize.Height = 10
        ElseIf _isUnder Then
            g.DrawRectangle(Pens.Gray, New Rectangle(r.X, r.Y, r.Width, r.Height))
        End If
    End Sub
    Public Sub RotationApplique(ByVal Pnewrot As PointF)
        ' The distancerayon angle is negated, scaled by degrées and snapped to a multiple of 5: 47
        ' gives CInt(9.4) * 5 = 45, and 62.5 gives 60 since CInt rounds halves to even. The centre
        ' uses world X and Y, so Pnewrot must be in world units.
        _Rotation = CInt(distancerayon(Pnewrot.X, Pnewrot.Y, X + _Width / 2, Y - _Height / 2, 0) * -1 * degrées / 5) * 5
        Rot_Diagonale = distancepyta(Pnewrot.X, Pnewrot.Y, X + _Width / 2, Y - _Height / 2)
    End Sub

End Class
