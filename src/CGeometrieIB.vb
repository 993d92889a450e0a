''' <summary>
''' Élément de trajectoire de l'image vers G-code, en pixels de l'image (Y vers le bas).
''' </summary>
Public Class CGeometrieIB
    Public Enum GeometrieType
        Ligne = 1
        Cercle = 2
        Arc = 3
        Annotation = 101
    End Enum

    Public TypeGeo As Integer
    Public X As Single
    Public Y As Single
    Public X1 As Single
    Public Y1 As Single
    Public RAYON As Single
    Public ZEND As Single
    Public isSelect As Boolean

    Sub New(ByVal IdType As Integer)
        TypeGeo = IdType
    End Sub

    ''' <summary>
    ''' Clé tirée de la géométrie, comme CEntity.ID : deux éléments égaux partagent la même clé.
    ''' </summary>
    Public ReadOnly Property ID() As String
        Get
            Return Entite().ID
        End Get
    End Property

    ''' <summary>
    ''' Même géométrie en CEntity, pour reprendre ses calculs (le sens de Y n'y change rien).
    ''' </summary>
    Private Function Entite() As CEntity
        Dim E As New CEntity(TypeGeo)
        E.X = X : E.Y = Y : E.X1 = X1 : E.Y1 = Y1 : E.RAYON = RAYON
        Return E
    End Function

    ''' <summary>
    ''' Pixels de l'image vers l'écran sans inverser Y : Origine + (X,Y) * zoom. Trait de 2 px,
    ''' pour que printParcours efface bien les pixels déjà tracés. Un arc sans angles est dessiné
    ''' comme son cercle ; une annotation est un carré de ±4 pixels de l'image autour de son point.
    ''' </summary>
    Public Sub Paint(ByVal g As Graphics, ByVal Origine As PointF, ByVal zoom As Single, ByVal col As Color)
        Using p As New Pen(col, 2)
            If TypeGeo = GeometrieType.Ligne Then g.DrawLine(p, Origine.X + X * zoom, Origine.Y + Y * zoom, Origine.X + X1 * zoom, Origine.Y + Y1 * zoom)
            If TypeGeo = GeometrieType.Cercle Or TypeGeo = GeometrieType.Arc Then g.DrawEllipse(p, Origine.X + (X - RAYON) * zoom, Origine.Y + (Y - RAYON) * zoom, RAYON * 2 * zoom, RAYON * 2 * zoom)
            If TypeGeo = GeometrieType.Annotation Then g.DrawRectangle(p, Origine.X + (X - 4) * zoom, Origine.Y + (Y - 4) * zoom, 8 * zoom, 8 * zoom)
        End Using
    End Sub

    ''' <summary>
    ''' Boîte de CEntity (cercle entier pour arc et cercle) élargie de dec ; une annotation est son
    ''' seul point.
    ''' </summary>
    Public Function MinX(Optional ByVal dec As Integer = 0) As Single
        If TypeGeo = GeometrieType.Annotation Then Return X - dec
        Return Entite().MinX(dec)
    End Function
    Public Function MinY(Optional ByVal dec As Integer = 0) As Single
        If TypeGeo = GeometrieType.Annotation Then Return Y - dec
        Return Entite().MinY(dec)
    End Function
    Public Function MaxX(Optional ByVal dec As Integer = 0) As Single
        If TypeGeo = GeometrieType.Annotation Then Return X + dec
        Return Entite().MaxX(dec)
    End Function
    Public Function MaxY(Optional ByVal dec As Integer = 0) As Single
        If TypeGeo = GeometrieType.Annotation Then Return Y + dec
        Return Entite().MaxY(dec)
    End Function

    ''' <summary>
    ''' M en pixels de l'image : vrai à moins de 4 pixels d'écran (4 / zoom pixels de l'image) du
    ''' segment, bouts compris.
    ''' </summary>
    Public Function MouseOnLine(ByVal M As PointF, ByVal zoom As Single) As Boolean
        Dim L2 As Single = (X1 - X) ^ 2 + (Y1 - Y) ^ 2
        Dim t As Single = 0
        If L2 > 0 Then t = Math.Max(0, Math.Min(1, ((M.X - X) * (X1 - X) + (M.Y - Y) * (Y1 - Y)) / L2))
        Return distancepyta(X + t * (X1 - X), Y + t * (Y1 - Y), M.X, M.Y) < 4 / zoom
    End Function
    ''' <summary>
    ''' Aucun angle n'est gardé : l'arc se teste comme son cercle.
    ''' </summary>
    Public Function MouseOnArc(ByVal M As PointF, ByVal snap As Integer) As Boolean
        Return MouseOnCercle(M, snap)
    End Function
    Public Function MouseOnCercle(ByVal M As PointF, ByVal snap As Integer) As Boolean
        Return Math.Abs(distancepyta(X, Y, M.X, M.Y) - RAYON) < snap
    End Function
    ''' <summary>
    ''' Même carré de ±4 pixels de l'image que celui dessiné par Paint.
    ''' </summary>
    Public Function MouseOnAnnotation(ByVal M As PointF) As Boolean
        Return Math.Abs(M.X - X) <= 4 And Math.Abs(M.Y - Y) <= 4
    End Function
End Class
