''' <summary>
''' Declares the program's shared data: value structures for 2D points and segments, records of
''' machining settings, and module-level globals that any module or form can read and write.
''' CadPoint and CadLine are the input and output types of the geometry routines in Modulefonction1.
''' radians and degrées are rewritten by agl2L on every call and read by many of those routines.
''' videprofilfao rewinds the profile buffer before it is refilled.
''' </summary>
Module ModuleStructures
    ''' <summary>
    ''' A value type: assigning it or passing it ByVal copies both coordinates, which is why the
    ''' geometry routines return points through ByRef parameters.
    ''' </summary>
    Public Structure CadPoint
        Public X As Single
        Public Y As Single
    End Structure

    ''' <summary>
    ''' The geometry routines treat p1 and p2 as two points fixing an infinite line when they
    ''' compute slopes, feet of perpendiculars and intersections.
    ''' </summary>
    Public Structure CadLine
        Public p1 As CadPoint
        Public p2 As CadPoint
    End Structure

    Public Structure Cadcontrol
        Public ABSOLUE As Int16
        Public PERCAGE As Int16
        Public CORRECTION As Int16
        Public OUTIL As Int16
        Public F As Single
        Public S As Int16
        Public T As Int16
        Public D As Int16
    End Structure

    Public Structure Cadprog
        Public X As Single
        Public Y As Single
        Public Z As Single
        Public G As Int16
        Public EB As Single
        Public EF As Single
        Public R As Single
        Public P As Single
        Public Q As Single
        Public K As Single
        Public I As Single
        Public j As Single
        Public D As Int16
        Public M6 As Int16
        Public M3 As Int16
        Public ER As Single
        Public T As Int16
        Public PERCAGE As Int16
        Public RETOURG77 As Int16
        Public pocheg45 As Int16
        Public pocheg45EX As Single
        Public pocheg45EY As Single
        Public pocheg45r As Single
        Public pocheg87 As Int16
        Public pocheg87EX As Single
        Public pocheg87EY As Single
        Public pocheg87r As Single
        Public Appeldecycleg79 As Int16
        Public decalageorigine As Int16
        Public M98 As Int16
        Public M98P As Int16
        Public M98L As Int16
        Public ND As Int16
        Public NF As Int16
        Public Gtournage As Int16
    End Structure

    Public Structure Cadvitesse
        Public ROT As Int16
        Public AVA As Int16
    End Structure
#Region "VARIABLE GENERALE"
    ''' <summary>
    ''' VB array upper bounds are inclusive, so this holds 6 by 3 values.
    ''' </summary>
    Public XYCORDO(5, 2) As Single
    Public pointpublic As System.Drawing.PointF
    Public largrav As Single
    Public hautgrav As Single
    Public textegrav As String
    Public hautpolice As Single

    Public langue As Int16
    Public clickoutil As Int16
    Public outil As Int16
    Public faooutil As Int16
    Public stopfordxf As Byte
    Public nomprop As String
    Public licvalid As Int16
#End Region

#Region "VARIABLE GLOBALE FAO/RALVENOR"

    ''' <summary>
    ''' 10001 rows of 13 strings each, and every entry is Nothing until assigned; op below has the
    ''' same 10001 rows.
    ''' </summary>
    Public textcotationtransfert(10000, 12) As String
    Public op(10000) As Single
    Public tiretspe(1) As Single
    Public tiretspe2(3) As Single
    Public tiretspe3(1) As Single
    ''' <summary>
    ''' Upper bounds 8, 1 and 1 give 9 × 2 × 2 elements.
    ''' </summary>
    Public vctableau(8, 1, 1) As Int16
    Public VC_table(100, 10) As String
    Public droiteangle As Single
#End Region
    ''' <summary>
    ''' These hold π/180 and 180/π once agl2L has run. Until then they are 0, and any angle
    ''' multiplied by them is 0.
    ''' </summary>
    Public radians As Double
    Public degrées As Double
    Public outilast As Int16
    Public programmecourant As String
    Public cheminapply As String
    Public lnom As Int16
    Public sl As String

#Region "VARIABLE SUR LA FAO"
    Public indexfao As Int16
    ''' <summary>
    ''' 16 rows by 1001 columns, addressed as (row, entry).
    ''' </summary>
    Public profilfao(15, 1000) As Single
    Public profilString(1000) As String
    Public profilPoint(1000) As PointF
    Public profilindex As Long
    ''' <summary>
    ''' Clears rows 0 to 8 of columns 0 to 999 and sets profilindex back to 0. Rows 9 to 15, column
    ''' 1000, profilString and profilPoint keep their contents.
    ''' </summary>
    Public Sub videprofilfao()
        profilindex = 0
        For a As Int16 = 0 To 999
            profilfao(0, a) = 0
            profilfao(1, a) = 0
            ' Row 2 is the one row reset to -1 instead of 0, so a cleared entry can be told apart
            ' from one whose row 2 holds 0.
            profilfao(2, a) = -1
            profilfao(3, a) = 0
            profilfao(4, a) = 0
            profilfao(5, a) = 0
            profilfao(6, a) = 0
            profilfao(7, a) = 0
            profilfao(8, a) = 0

        Next

    End Sub

#End Region
    Public SCREEN_DRAW As Boolean = False    'transfert dessin ici
    Public ZOOM_CP As Single = 0.7
    Friend MouseXY As PointF
    Public formok As FormDessin 'On rappelle l' instance de FormDessin
    Public ORI_CP As Point
    'codes de type des entités, identiques à ceux de tableaudessin(1, i)
    Public Enum TypeGeo
        Droite = 1
        Cercle = 2
        Arc = 3
    End Enum
End Module
