' Lets the user edit five CNC text blocks, one at a time, that are held on the
' TournageProfilEbauche passed in at construction. On load, the five strings are copied into a
' local array. Each tool button stores the text box into the slot being edited, switches slots,
' then redraws through AppliqueColor. Edits touch only the local copy until Save writes all five
' back; Cancel closes without copying, so the profile keeps its earlier text.
Imports System.Drawing.Color

Public Class EditTrajectoireTurn
    ' Out_CNC_finition
    ' 1=passes
    ' 2=intermediaire
    ' 3=approche
    ' 4=semieboche
    ' 5=ebauche

    Dim pq As TournageProfilEbauche
    Dim TypeEdit As Integer
    ''' <summary>
    ''' Slots 1 to 5 follow the list above; index 0 is never read or written.
    ''' </summary>
    Friend Out_CNC_finition(5) As String
    ''' <summary>
    ''' fi must hold a TournageProfilEbauche for the assignment to pq to succeed, and TypeEdi picks
    ''' the slot shown first.
    ''' </summary>
    Sub New(ByVal fi As Object, ByVal TypeEdi As Integer)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        pq = fi
        TypeEdit = TypeEdi
    End Sub

    Private Sub BtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSave.Click

        ' Captures the box once more, since KeyUp only fires on key releases and misses text
        ' changed by other means.
        Out_CNC_finition(TypeEdit) = TextBoxEdit.Text
        pq.Out_CNC_finition(1) = Out_CNC_finition(1)
        pq.Out_CNC_finition(2) = Out_CNC_finition(2)
        pq.Out_CNC_finition(3) = Out_CNC_finition(3)
        pq.Out_CNC_finition(4) = Out_CNC_finition(4)
        pq.Out_CNC_finition(5) = Out_CNC_finition(5)

        Me.Close()
    End Sub

    Private Sub EditTrajectoire_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Working on a copy is what lets Cancel discard edits without touching pq.
        Out_CNC_finition(1) = pq.Out_CNC_finition(1)
        Out_CNC_finition(2) = pq.Out_CNC_finition(2)
        Out_CNC_finition(3) = pq.Out_CNC_finition(3)
        Out_CNC_finition(4) = pq.Out_CNC_finition(4)
        Out_CNC_finition(5) = pq.Out_CNC_finition(5)
        AppliqueColor()
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        Me.Close()
    End Sub

    Public Sub AppliqueColor()

        ' Clearing all five first leaves exactly one button highlighted after the Select below,
        ' when TypeEdit is 1 to 5.
        PassesTool.BackColor = Empty
        ToolIntermediaire.BackColor = Empty
        ToolApproche.BackColor = Empty
        SemiEbaucheTool.BackColor = Empty
        EbaucheTool.BackColor = Empty

        Dim titiC As System.Drawing.Color = Blue
        Select Case TypeEdit

            Case 1 ' passes
                PassesTool.BackColor = titiC
                LabelDescription.Text = "Passes"

            Case 2 'Intermediaire  
                ToolIntermediaire.BackColor = titiC
                LabelDescription.Text = "Intermédiaire"

            Case 3 ' approche
                ToolApproche.BackColor = titiC
                LabelDescription.Text = "Approche"

            Case 4 'Semi ebauche
                SemiEbaucheTool.BackColor = titiC
                LabelDescription.Text = "Semi ébauche"

            Case 5 'EbaucheTool 
                EbaucheTool.BackColor = titiC
                LabelDescription.Text = "Ebauche"

        End Select

        ' Reloads the box from the newly chosen slot; for example, switching from 1 to 4 shows
        ' slot 4's saved text.
        TextBoxEdit.Text = Out_CNC_finition(TypeEdit)

    End Sub

    Private Sub TextBoxEdit_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBoxEdit.KeyUp
        Out_CNC_finition(TypeEdit) = TextBoxEdit.Text
    End Sub

    Private Sub SemiFinitionTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SemiEbaucheTool.Click
        ' Saves the outgoing slot before TypeEdit changes, or AppliqueColor would overwrite the
        ' box and lose that text.
        Out_CNC_finition(TypeEdit) = TextBoxEdit.Text
        TypeEdit = 4
        AppliqueColor()
    End Sub

    Private Sub FinitionTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EbaucheTool.Click
        Out_CNC_finition(TypeEdit) = TextBoxEdit.Text
        TypeEdit = 5
        AppliqueColor()
    End Sub

    Private Sub PassesTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PassesTool.Click
        Out_CNC_finition(TypeEdit) = TextBoxEdit.Text
        TypeEdit = 1
        AppliqueColor()
    End Sub

    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolIntermediaire.Click
        Out_CNC_finition(TypeEdit) = TextBoxEdit.Text
        TypeEdit = 2
        AppliqueColor()
    End Sub

    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolApproche.Click
        Out_CNC_finition(TypeEdit) = TextBoxEdit.Text
        TypeEdit = 3
        AppliqueColor()
    End Sub
End Class
