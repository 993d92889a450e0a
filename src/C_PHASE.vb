''' <summary>
''' Holds the descriptive text of a single phase along with display sizes worked out from its line
''' count. The constructor gives each instance a generated ID_PHASE, which C_PHASES uses as its
''' identity when adding, finding and removing. Most properties simply wrap a string field, while
''' Iwidth and Iheight compute their values in the getter.
''' </summary>
Public Class C_PHASE
    Private _ID_PHASE As String
    Private _NOM As String
    Private _ENSEMBLE As String
    Private _PIECE As String
    Private _MATIERE As String
    Private _NOMBRE As String
    Private _DESIGNATION As String
    Private _MATERIEL As String
    Private _commentaire As String
    Private _commentaire2 As String
    Private _imageName As String
    Private _Iwidth As Integer
    Private _nblignes As Integer
    Private _Iheight As Integer


    Public Property Iwidth() As Integer
        Set(ByVal Value As Integer)
            _Iwidth = Value
        End Set
        Get
            ' Width is a constant 805, written back into the field on every read.
            _Iwidth = 805
            Return _Iwidth
        End Get
    End Property

    Public Property Iheight() As Integer
        Set(ByVal Value As Integer)
            _Iheight = Value
        End Set
        Get
            _Iheight = 1150 - _nblignes * 35 - 240
            ' The cap equals the fixed width, so the height never exceeds the width.
            If _Iheight > 805 Then
                _Iheight = 805
            End If
            Return _Iheight
        End Get
    End Property

    Public Property nb_ligne() As Integer
        Set(ByVal Value As Integer)
            ' Changing the line count is what changes Iheight on its next read.
            _nblignes = Value
        End Set
        Get
            Return _nblignes
        End Get
    End Property

    Sub New()
        ' The ID joins PHA, CInt of Rnd() * 5000 (0 to 5000) and the current day, year, hour,
        ' month, minute and second; two instances made in the same second differ only through the
        ' random part.
        _ID_PHASE = "PHA" & CInt(Rnd() * 5000) & "_" & Date.Now.Day & "_" & Date.Now.Year & "_" & Date.Now.Hour & "_" & Date.Now.Month & "_" & Date.Now.Minute & "_" & Date.Now.Second
    End Sub


    Public Property IMAGENAME() As String
        Get
            Return _imageName
        End Get
        Set(ByVal Value As String)
            _imageName = Value
        End Set
    End Property

    Public Property COMMENTAIRE() As String
        Get
            Return _commentaire
        End Get
        Set(ByVal Value As String)
            _commentaire = Value
        End Set
    End Property

    Public Property COMMENTAIRE2() As String
        Get
            Return _commentaire2
        End Get
        Set(ByVal Value As String)
            _commentaire2 = Value
        End Set
    End Property

    Public Property ID_PHASE() As String
        Get
            Return _ID_PHASE
        End Get
        Set(ByVal Value As String)
            ' Replacing the ID after the object is in a C_PHASES changes how that collection finds
            ' and removes it.
            _ID_PHASE = Value
        End Set
    End Property

    Public Property NOM() As String
        Get
            Return _NOM
        End Get
        Set(ByVal Value As String)
            _NOM = Value
        End Set
    End Property

    Public Property ENSEMBLE() As String
        Get
            Return _ENSEMBLE
        End Get
        Set(ByVal Value As String)
            _ENSEMBLE = Value
        End Set
    End Property

    Public Property PIECE() As String
        Get
            Return _PIECE
        End Get
        Set(ByVal Value As String)
            _PIECE = Value
        End Set
    End Property

    Public Property MATIERE() As String
        Get
            Return _MATIERE
        End Get
        Set(ByVal Value As String)
            _MATIERE = Value
        End Set
    End Property

    Public Property NOMBRE() As String
        Get
            Return _NOMBRE
        End Get
        Set(ByVal Value As String)
            _NOMBRE = Value
        End Set
    End Property

    Public Property DESIGNATION() As String
        Get
            Return _DESIGNATION
        End Get
        Set(ByVal Value As String)
            _DESIGNATION = Value
        End Set
    End Property

    Public Property MATERIEL() As String
        Get
            Return _MATERIEL
        End Get
        Set(ByVal Value As String)
            _MATERIEL = Value
        End Set
    End Property

End Class
