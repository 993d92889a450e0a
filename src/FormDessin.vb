' Declares a Windows Forms form as a partial class whose code here holds shared state rather than
' behavior: Friend and Public fields for Single and String arrays, points, entity collections,
' print and preview components, and controls declared WithEvents so Handles clauses can bind to
' their events. Apart from VitesseMax and the fixed-size texteprovisoire, no field is given a
' value here, so every array and object reference starts as Nothing and must be created before
' use. The Dispose override releases the components container and then the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormDessin
    Inherits System.Windows.Forms.Form
#Region "DECLARATIONS Globales"

    'DECLARATION VARIABLES
#Region "Variables"
    ''' <summary>
    ''' Holds the components that must be disposed with the form; Dispose tests it for Nothing, so
    ''' leaving it unassigned is allowed.
    ''' </summary>
    Dim components As System.ComponentModel.IContainer

    'Declaration variable panel PAN_OBLONG

    'MODIFICATION OBJET

    'Gestion du texte et calque de la commande dynamique

    'tempo animation

    Friend MemSave As Boolean
    Friend latence As Integer
    ''' <summary>
    ''' Multidimensional arrays like this one start as Nothing, so code that indexes them must ReDim
    ''' them first; a ReDim without Preserve discards what they held.
    ''' </summary>
    Friend fichierfonction(,) As Single
    Friend valentite As Integer
    Friend SuperEdition As Integer
    Friend PoigneDeplace As PointF
    Friend Decalage As PointF
    Friend ActionSuperEdition As Integer
    Friend EditArc As ReglageArc
    Friend EditLine As ReglageLine
    Friend EditCercle As ReglageCercle
    Friend DupliqueEnt As Integer
    Friend PoigneEditModeEdit As Boolean
    Friend PoigneEditNbr As Integer
    ''' <summary>
    ''' PointF is a structure, so an element read from PoigneEdit into a local is a copy and must be
    ''' assigned back to change the array.
    ''' </summary>
    Friend PoigneEdit() As PointF
    Friend PoigneID As Integer
    Friend ActionPoigneEdit As Integer
    Friend tool_85_Angle1 As ValeurAngle
    Friend tool_85_Angle2 As ValeurAngle
    Friend tool_85_Centre1 As ValeurPoint1
    Friend tool_86_Angle1 As ValeurAngle
    Friend tool_86_Angle2 As ValeurAngle
    Friend tool_86_Centre1 As ValeurPoint1
    Friend coll_86 As CEntitys

    'Declarations variables MODE POSITION POINT OU INTERSECTION

    'DECLARATION COMMANDE SAISIE
    Friend taraudval() As Single

    'gestion des textes
    ''' <summary>
    ''' Each CadPoint in fichierfao is a separate value once allocated. Changing a copy taken from
    ''' the array does not change the element stored in it.
    ''' </summary>
    Friend fichierfao() As ModuleStructures.CadPoint
    ''' <summary>
    ''' WithEvents lets Handles clauses attach to this item's events; assigning a new instance to
    ''' the field moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents MenuItem28 As System.Windows.Forms.MenuItem

    ''' <summary>
    ''' Single fields default to 0, so all four limits are equal until code assigns them.
    ''' </summary>
    Friend Limite_X_Max As Single
    Friend Limite_X_Min As Single
    Friend Limite_Y_Max As Single
    Friend Limite_Y_Min As Single

    ''' <summary>
    ''' These Int16 fields range from -32768 to 32767; with Visual Basic's default overflow
    ''' checking, assigning an Integer outside that range throws an OverflowException.
    ''' </summary>
    Friend valordre As Int16
    Friend evalordre As Int16
    Friend oreta As Int16
    Friend ToolCursor As TheCursor

    Friend WithEvents ModeDiametre2fois As System.Windows.Forms.MenuItem
    Friend WithEvents ModeDiametre As System.Windows.Forms.MenuItem
    Friend WithEvents HScrollBar1 As System.Windows.Forms.HScrollBar

    Friend WithEvents Panelchangecotation As System.Windows.Forms.Panel
    Friend WithEvents Textcota As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents VScrollBar1 As System.Windows.Forms.VScrollBar
    Friend WithEvents Contextcotation As System.Windows.Forms.ContextMenu

    'print
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog

    Friend WithEvents EYR As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents EXR As System.Windows.Forms.NumericUpDown
    Friend WithEvents Previewdessin As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents Dessin_imprime As System.Drawing.Printing.PrintDocument
    ''' <summary>
    ''' A one-dimensional Single array that stays Nothing until allocated, unlike the NumericUpDown
    ''' and Panel controls around it.
    ''' </summary>
    Friend fichierimprime() As Single
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Nyr As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents RectPanel As System.Windows.Forms.Panel
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Nxr As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button

    Friend déplaceorigineimprime As Int16
    Friend WithEvents RPanel As System.Windows.Forms.Panel
    Friend WithEvents AP As System.Windows.Forms.NumericUpDown

    'declarations variables
    Friend WithEvents Dessin_image As System.Windows.Forms.PictureBox
    Friend fileimage As String
    Friend zoomimage As Single
    Friend locationimage As Point
    Friend sizeimage As Point
    Friend WithEvents PanelImage As System.Windows.Forms.Panel
    Friend WithEvents DeleteImageFond As System.Windows.Forms.Button
    Friend WithEvents ImageLabel As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents CheckImageVisible As System.Windows.Forms.CheckBox
    Friend WithEvents CheckOpac50 As System.Windows.Forms.CheckBox
    Friend WithEvents TrackBarZoomImage As System.Windows.Forms.TrackBar
#End Region 'Variables


    'declaration tableau elements a dessiner
#Region "Tableau et variables"
    Friend tableaudessin(,) As Single
    Friend TableauParams() As String
    Friend fichierintersec(,) As Single
    Friend fichiercalque(,) As Single
    Friend calquenom() As String
    Friend indexcalque() As Int16
    Friend fichiercartouche() As String
    Friend commentairesA As String
    Friend commentairesB As String
    Friend FonctionFao(,) As Single
    Friend oldFonctionFao(,) As Single
    Friend FonctionFaoString(,) As String
    Friend oldFonctionFaoString(,) As String
    Friend MagOutils(,) As String
    Friend FinProg As String
    ''' <summary>
    ''' This is the only field with an initializer, so every new form starts with VitesseMax at
    ''' 10000.
    ''' </summary>
    Friend VitesseMax As Int32 = 10000
    Friend pointfao As ModuleStructures.CadPoint
    Friend pointfaoactuel As ModuleStructures.CadPoint

    Friend ModeInterpolation As Int32

    'declaration des variables et tableaux
    Friend texteprovisoire(7) As String
    Friend zoom As Single
    ''' <summary>
    ''' These four fields are Public rather than Friend, so code outside the assembly can also read
    ''' and change them.
    ''' </summary>
    Public anglevis As Single
    Public longvis As Single
    Public Mdimensiongrand As Single
    Public Mdimensionpetit As Single
    ''' <summary>
    ''' Holds a MouseEventArgs reference that is Nothing until assigned, so reading it before that
    ''' throws a NullReferenceException.
    ''' </summary>
    Friend etemp As MouseEventArgs
    Friend pmove As Point
    Friend pmovef As PointF
    Friend droiteaccrox As Single
    Friend droiteaccroy As Single
    'Declarations variables déplacement d'objets
    Friend élement As String
    Friend déplax As Single
    Friend déplay As Single

    Friend CotationID As Int32
    Friend cotfonc(,) As Single
    Friend cotn() As Int16

    'tableau stockage one shot valeurs cotations éléments

    Friend PXYcotation() As Single

    Friend sizevariable As Single
    Friend anglecotvar As Single
    Friend longueurcotvar As Single
    Friend cote_select As Int16
    Friend fichiercotation(,) As Single
    Friend textcotation(,) As String
    Friend memfonction() As Single

    Friend fichiertangent(,) As Single
    ''' <summary>
    ''' A two-dimensional array of CEntity references; allocating it creates only empty slots, each
    ''' Nothing until an entity is stored.
    ''' </summary>
    Friend EntityTangent(,) As CEntity
    Friend STOPS As Int16
    Friend départ As Int16
    Friend tempotexte As String
    Friend temposize As Single
    Friend finchar As Int16
    Friend fichiergrille(,) As ModuleStructures.CadPoint
    Friend mempos As ModuleStructures.CadPoint
    Friend grillex As Single
    Friend grilley As Single
    Friend entseul As Int16
    Friend carréimp As Int16
    ''' <summary>
    ''' Like components, which Dim makes Private, faolien can be reached only from code inside this
    ''' class.
    ''' </summary>
    Private faolien As faoform
    Friend nopaint As Int16
    Friend CommentPaint As String

    'nouveaux outils vectoriels
    Friend ObjetGeometry As CGeos
    Friend ModeAffichage As Int32

    'Mode édition Superposition
    Friend Illustrations As CIllustrations
    Friend IllustrationTmp As CIllustration

    Friend Textes As CTextes
    Friend TexteTmp As CTexte
    Friend TexteisMove As Boolean

    Friend Fd_Cp As FormCP

    'Depart biblio perso
    Friend UserBiblio As bibliothequeview
    Friend BiblioActive As Boolean
    Friend BiblioEntitys As CEntitys
    Friend BiblioAngle As Int32

#End Region

#End Region

    ''' <summary>
    ''' DebuggerNonUserCode makes the debugger step over this method by default.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes MyBase.Dispose run even if disposing the components throws, so
        ' the form still releases its own resources.
        Try
            ' Contained components are released only when disposing is True, meaning the call came
            ' from Dispose and not from finalization, and only when a container exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
