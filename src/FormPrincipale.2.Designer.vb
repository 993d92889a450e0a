Partial Class FormPrincipale
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents Fichier As System.Windows.Forms.MenuItem
    Friend WithEvents Nouveau As System.Windows.Forms.MenuItem
    Friend WithEvents Ouvrir As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents Enregistrer As System.Windows.Forms.MenuItem
    Friend WithEvents Enregistrersous As System.Windows.Forms.MenuItem
    Friend WithEvents Accrochebutton As System.Windows.Forms.ToolBarButton
    Friend WithEvents Imagefonctions As System.Windows.Forms.ImageList
    Public WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Public WithEvents Noteinfo As System.Windows.Forms.TextBox
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem17 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem18 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem19 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem20 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem21 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem22 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem23 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem24 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem25 As System.Windows.Forms.MenuItem
    Friend WithEvents ImageListoffice As System.Windows.Forms.ImageList
    Friend WithEvents menuzoom As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem26 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem27 As System.Windows.Forms.MenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents C_OUVRIR As System.Windows.Forms.OpenFileDialog
    Friend WithEvents MenuItem28 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem29 As System.Windows.Forms.MenuItem
    Friend WithEvents Imagexpoffice As System.Windows.Forms.ImageList
    Friend WithEvents BtnRetourPhase As System.Windows.Forms.Button
    Friend WithEvents MenuItem58 As System.Windows.Forms.MenuItem
    Friend WithEvents Export_dxf As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem50 As System.Windows.Forms.MenuItem
    Friend WithEvents I_file_CB As System.Windows.Forms.MenuItem
    Friend WithEvents Export_cb As System.Windows.Forms.MenuItem
    Friend WithEvents ToolOblong As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToBibliotheque As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBibliotheque As System.Windows.Forms.ToolStripButton
    Friend WithEvents I_file_SVG As System.Windows.Forms.MenuItem
    Friend WithEvents ImageToGCode As System.Windows.Forms.MenuItem
    Friend WithEvents MenuImageBack As System.Windows.Forms.MenuItem

End Class
