''' <summary>
''' Edits the text stored in slot 0 of block IDbloc on the FormDessin. Loading copies that text into
''' PZoneProfil and resets outil, clickoutil and faooutil to 0. Validating writes the edited text
''' back and then closes the form.
''' </summary>
Public Class Gcode
    Dim ForDes As FormDessin
    Dim IDbloc As Integer
    Dim toolID As Integer
    Public Sub New(ByVal FormDess As FormDessin, ByVal IDaction As Integer)
        ForDes = FormDess
        IDbloc = IDaction
        InitializeComponent()
    End Sub
    Private Sub btnchoixliste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ListeO As New Liste_outils(Me, ForDes, True)
        Me.Enabled = False
        ListeO.Show()
    End Sub
    Public Sub EnregistreDataBloc()
        ForDes.FonctionFaoString(IDbloc, 0) = PZoneProfil.Text
    End Sub
 
    Private Sub Trajectoire_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' faooutil goes back to 0 however the form closes, whether it was validated or not.
        faooutil = 0
    End Sub
    Private Sub Trajectoire_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PZoneProfil.Text = ForDes.FonctionFaoString(IDbloc, 0)
        outil = 0 : clickoutil = 0 : faooutil = 0
    End Sub

    Private Sub BtnValide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnValide.Click
        Call EnregistreDataBloc()
        Me.Close()
    End Sub
End Class
