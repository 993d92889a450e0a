''' <summary>
''' Dialog that edits one text value of the object passed to the constructor. Loading fills the box
''' from its Out_CNC_trajectoire, Save writes the box back and closes, and Cancel closes without
''' changing it.
''' </summary>
Public Class EditTrajectoire
    Dim pq As PocheQuelconque
    Public Sub New(ByVal fi As Object)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        pq = fi
    End Sub

    Private Sub BtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSave.Click
        pq.Out_CNC_trajectoire = TextBoxEdit.Text
        Me.Close()
    End Sub

    Private Sub EditTrajectoire_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBoxEdit.Text = pq.Out_CNC_trajectoire

    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        Me.Close()
    End Sub
End Class
