' Declares the application's main window as a Windows Forms Form, holding only state: references
' to other forms it can open, a private document counter, a mode string, and the controls for its
' toolbars, menus, help providers and timers. Most controls are declared WithEvents, so handlers
' bound with Handles clauses follow whatever instance is assigned to each field. Two generations
' of WinForms controls sit side by side: ToolStrip items near the top, and the older ToolBar,
' MenuItem and ImageList controls in the designer region.
Partial Public Class FormPrincipale
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Dim at class level makes this Private to FormPrincipale, and as a Short it cannot go above
    ''' 32767.
    ''' </summary>
    Dim Nombredocs As Short
    Friend type_fd As Short '2 pour faoform 0 pour tous les autres.
    ''' <summary>
    ''' These form references are plain Friend fields, not WithEvents, so Handles clauses cannot
    ''' bind to their events, and each stays Nothing until assigned.
    ''' </summary>
    Friend fd As FormDessin
    Friend fd_cp As FormCP
    Friend jfao As faoform
    Friend Filfao As filform
    Friend Turnfao As faoturn
    Friend SplashInfos As splash_infos

    ''' <summary>
    ''' Assigning a new instance to any WithEvents field detaches Handles-bound handlers from the
    ''' old control and attaches them to the new one.
    ''' </summary>
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents Nouveaudocument As System.Windows.Forms.ToolStripButton
    Friend WithEvents ouvrirfichier As System.Windows.Forms.ToolStripButton
    Friend WithEvents printdocument As System.Windows.Forms.ToolStripButton
    Friend WithEvents enregiButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents retourdessin As System.Windows.Forms.ToolStripButton
    Friend WithEvents zoomplusmoins As System.Windows.Forms.ToolStripButton
    Friend WithEvents zoometendu As System.Windows.Forms.ToolStripButton
    Friend WithEvents Deplacedessin As System.Windows.Forms.ToolStripButton
    Friend WithEvents Calquestool As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' These ToolStripComboBox fields sit inside a ToolStrip, so their items and selected value go
    ''' through the ToolStripComboBox members rather than a standalone ComboBox.
    ''' </summary>
    Friend WithEvents Combocalque As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents Combotrait As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents outilligne As System.Windows.Forms.ToolStripButton
    Friend WithEvents Cercle As System.Windows.Forms.ToolStripButton
    Friend WithEvents Arc As System.Windows.Forms.ToolStripButton
    Friend WithEvents Rectangle As System.Windows.Forms.ToolStripButton
    Friend WithEvents ButtonConge As System.Windows.Forms.ToolStripButton
    Friend WithEvents ButtonChanfrein As System.Windows.Forms.ToolStripButton
    Friend WithEvents ButtonTaraudage As System.Windows.Forms.ToolStripButton
    Friend WithEvents ButtonLumiere As System.Windows.Forms.ToolStripButton
    Friend WithEvents ButtonCubage As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip3 As System.Windows.Forms.ToolStrip
    Friend WithEvents ButtonEffacer As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnAjust As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnParallele As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnProlonge As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnRotation As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnCopier As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnReseaupolaire As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnReseauRectangulaire As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnMirror As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnDeplace As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnCotation As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnAnnotation As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnGrille As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnOrigine As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Panelcnc and CNCcontain are ordinary Panel containers, declared among the ToolStrip fields
    ''' rather than in the designer region.
    ''' </summary>
    Friend WithEvents Panelcnc As System.Windows.Forms.Panel
    Friend WithEvents ToolStrip4 As System.Windows.Forms.ToolStrip
    Friend WithEvents AjoutActionCNCFAO As System.Windows.Forms.ToolStripButton
    Friend WithEvents ChoixAction As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents Voletcnc As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CNCcontain As System.Windows.Forms.Panel
    ''' <summary>
    ''' I_fichier_dxf is an older-style MenuItem declared among the ToolStrip fields, so it belongs
    ''' to a MainMenu or ContextMenu rather than a ToolStrip.
    ''' </summary>
    Friend WithEvents I_fichier_dxf As System.Windows.Forms.MenuItem
    Friend WithEvents ToolStrip5 As System.Windows.Forms.ToolStrip

    ''' <summary>
    ''' Friend, so any code in the assembly can read or change this mode string, which is Nothing
    ''' until assigned.
    ''' </summary>
    Friend modefao As String

#Region " CODE GENERE PAR WINDOWSFORM "

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' With the older ToolBar control, ToolBarButton has no Click event of its own; presses on the
    ''' buttons below arrive through this bar's ButtonClick event, with the pressed button in the
    ''' event arguments.
    ''' </summary>
    Friend WithEvents Toolcalque As System.Windows.Forms.ToolBar
    ''' <summary>
    ''' An ImageList supplies button images to a ToolBar by index, so reordering its images changes
    ''' which picture each button shows.
    ''' </summary>
    Friend WithEvents Imagecalque As System.Windows.Forms.ImageList
    Friend WithEvents nouveaucalque As System.Windows.Forms.ToolBarButton
    Friend WithEvents visiblecalque As System.Windows.Forms.ToolBarButton
    Friend WithEvents blockcalque As System.Windows.Forms.ToolBarButton
    Friend WithEvents supprimecalque As System.Windows.Forms.ToolBarButton
    Friend WithEvents gestop As System.Windows.Forms.ToolBarButton
    Friend WithEvents grille As System.Windows.Forms.ToolBarButton
    Friend WithEvents MenuItem30 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem31 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem32 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Each HelpProvider keeps its own per-control help strings and keywords, so a control can
    ''' carry different help on each of these two providers.
    ''' </summary>
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents Helpdao As System.Windows.Forms.HelpProvider
    Friend WithEvents MenuItem35 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem36 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem37 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem38 As System.Windows.Forms.MenuItem
    Friend WithEvents prolongdroite As System.Windows.Forms.ToolBarButton
    Friend WithEvents misvue As System.Windows.Forms.ToolBarButton
    Friend WithEvents MenuItem39 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem40 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem41 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem42 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem43 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem44 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' A Windows.Forms.Timer raises Tick on the UI thread, only while Enabled is True, at every
    ''' Interval in milliseconds.
    ''' </summary>
    Friend WithEvents AfficheModeDemo As System.Windows.Forms.Timer
    Friend WithEvents MenuItem45 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem46 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem47 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem48 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' toolbiblio, toolarcs2 and toolarcs are further older-style ToolBars; each reports its
    ''' buttons' presses through its own ButtonClick event.
    ''' </summary>
    Friend WithEvents toolbiblio As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents outiimages As System.Windows.Forms.ImageList
    Friend WithEvents outildlist As System.Windows.Forms.ImageList
    Friend WithEvents toolarcs2 As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton14 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton15 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton16 As System.Windows.Forms.ToolBarButton
    Friend WithEvents toolarcs As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton17 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton18 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton19 As System.Windows.Forms.ToolBarButton
    Friend WithEvents MenuItem49 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Timer2 is a second Windows.Forms.Timer, independent of AfficheModeDemo, with its own
    ''' Interval and Enabled state.
    ''' </summary>
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
#End Region

End Class
