Partial Class FormPrincipale
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Menurecents As System.Windows.Forms.MenuItem
    Friend WithEvents MenuRecent1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuRecent2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuRecent3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuRecent4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuRecent5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemCDFADF As System.Windows.Forms.MenuItem
    Friend WithEvents MenuAfficheXY As System.Windows.Forms.MenuItem
    Friend WithEvents outilsPolyligne As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolEchelle As System.Windows.Forms.ToolStripButton
    Friend WithEvents CommentairesEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents MenuItem53 As System.Windows.Forms.MenuItem
    Friend WithEvents ZoomZone As System.Windows.Forms.ToolStripButton
    Friend WithEvents OutilPoint As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToIllustration As System.Windows.Forms.ToolStripButton
    Friend WithEvents PanneauIllustration As System.Windows.Forms.Panel
    Friend WithEvents ListBibliotheque As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PanelDataImages As System.Windows.Forms.Panel
    Friend WithEvents MenuQuitter As System.Windows.Forms.MenuItem
    Friend WithEvents BtnExportImage As System.Windows.Forms.Button

    Friend WithEvents ToolTexte As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem54 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem55 As System.Windows.Forms.MenuItem
    Friend WithEvents A4_Portrait As System.Windows.Forms.MenuItem
    Friend WithEvents A4_Paysage As System.Windows.Forms.MenuItem
    Friend WithEvents ToolFiltre As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripFiltres As System.Windows.Forms.ToolStrip
    Friend WithEvents FiltreLigne As System.Windows.Forms.ToolStripButton
    Friend WithEvents FiltreArc As System.Windows.Forms.ToolStripButton
    Friend WithEvents FiltreCercle As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolFonction As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolFonctionsDessin As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolToile As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolPercageReseaux As System.Windows.Forms.ToolStripButton
    Friend WithEvents TimerLittleRefresh As System.Windows.Forms.Timer
    Friend WithEvents FiltreCentreLigne As System.Windows.Forms.ToolStripButton
    Friend WithEvents FiltreExtremeLigne As System.Windows.Forms.ToolStripButton
    Friend WithEvents FiltreCardiLigne As System.Windows.Forms.ToolStripButton
    Friend WithEvents FiltreCentreCercle As System.Windows.Forms.ToolStripButton
    Friend WithEvents FiltreCardiCercle As System.Windows.Forms.ToolStripButton
    Friend WithEvents FiltreExtremeArc As System.Windows.Forms.ToolStripButton
    Friend WithEvents FiltreCentreArc As System.Windows.Forms.ToolStripButton
    Friend WithEvents MenuItem33 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem34 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuFaoTournage As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem51 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem52 As System.Windows.Forms.MenuItem
    Friend WithEvents deplaceorigine As System.Windows.Forms.MenuItem
    Friend WithEvents BtnExportImageToCP As System.Windows.Forms.Button
    Friend WithEvents MenuNouveauDessin As System.Windows.Forms.MenuItem
    Friend WithEvents MenuGammeUsinage As System.Windows.Forms.MenuItem
End Class
