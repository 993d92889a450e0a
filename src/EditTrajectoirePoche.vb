''' <summary>
''' Dialog that edits five text slots of the object given to the constructor, one slot at a time,
''' starting with the slot the constructor's index selects. Load copies slots 1 to 5 into a local
''' array, so every edit happens on that copy. Save copies the five slots back and closes, while
''' Cancel closes and leaves the object untouched. Each tool button first stores the box into the
''' current slot, then changes TypeEdit and calls AppliqueColor to show the new slot.
''' </summary>
Public Class EditTrajectoirePoche
    Dim pq As Poche
    Dim TypeEdit As Integer

    ''' <summary>
    ''' Upper bound 5 gives indices 0 to 5, but only 1 to 5 are copied to and from the object.
    ''' </summary>
    Friend Out_CNC_finition(5) As String

    Public Sub New(ByVal fi As Object, ByVal TypeEdi As Integer)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        pq = fi
        TypeEdit = TypeEdi
    End Sub

    Private Sub BtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSave.Click
        ' KeyUp only catches keyboard edits, so the box is stored again here before the five slots
        ' are copied back.
        Out_CNC_finition(TypeEdit) = TextBoxEdit.Text

        pq.Out_CNC_finition(1) = Out_CNC_finition(1)
        pq.Out_CNC_finition(2) = Out_CNC_finition(2)
        pq.Out_CNC_finition(3) = Out_CNC_finition(3)
        pq.Out_CNC_finition(4) = Out_CNC_finition(4)
        pq.Out_CNC_finition(5) = Out_CNC_finition(5)

        Me.Close()
    End Sub


    Private Sub EditTrajectoire_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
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

    ''' <summary>
    ''' Clears all five button colours, then highlights the button matching TypeEdit in blue, sets
    ''' its caption and shows that slot's text. For example, TypeEdit 4 highlights SemiEbaucheTool,
    ''' shows "Semi finition" and loads slot 4.
    ''' </summary>
    Public Sub AppliqueColor()
        PassesTool.BackColor = Color.Empty
        IntermediaireTool.BackColor = Color.Empty
        ApprocheTool.BackColor = Color.Empty
        SemiEbaucheTool.BackColor = Color.Empty
        EbaucheTool.BackColor = Color.Empty

        Dim clr As Color = Color.Blue

        Select Case TypeEdit
            Case 1
                PassesTool.BackColor = clr
                LabelDescription.Text = "Evidement"
            Case 2
                IntermediaireTool.BackColor = clr
                LabelDescription.Text = "Intermédiaire"
            Case 3
                ApprocheTool.BackColor = clr
                LabelDescription.Text = "Approche"
            Case 4
                SemiEbaucheTool.BackColor = clr
                LabelDescription.Text = "Semi finition"
            Case 5
                EbaucheTool.BackColor = clr
                LabelDescription.Text = "Finition"
        End Select
        TextBoxEdit.Text = Out_CNC_finition(TypeEdit)
    End Sub

    Private Sub TextBoxEdit_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBoxEdit.KeyUp
        Out_CNC_finition(TypeEdit) = TextBoxEdit.Text
    End Sub

    ''' <summary>
    ''' PassesTool selects slot 1. The current slot's text is saved before TypeEdit changes, because
    ''' AppliqueColor then overwrites the box with the new slot.
    ''' </summary>
    Private Sub EvidementTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PassesTool.Click
        Out_CNC_finition(TypeEdit) = TextBoxEdit.Text
        TypeEdit = 1
        AppliqueColor()
    End Sub

    Private Sub IntermediaireTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IntermediaireTool.Click
        Out_CNC_finition(TypeEdit) = TextBoxEdit.Text
        TypeEdit = 2
        AppliqueColor()
    End Sub

    Private Sub ApprocheTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApprocheTool.Click
        Out_CNC_finition(TypeEdit) = TextBoxEdit.Text
        TypeEdit = 3
        AppliqueColor()
    End Sub

    Private Sub SemiFinitionTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SemiEbaucheTool.Click
        Out_CNC_finition(TypeEdit) = TextBoxEdit.Text
        TypeEdit = 4
        AppliqueColor()
    End Sub

    Private Sub FinitionTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EbaucheTool.Click
        Out_CNC_finition(TypeEdit) = TextBoxEdit.Text
        TypeEdit = 5
        AppliqueColor()
    End Sub

End Class
