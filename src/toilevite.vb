''' <summary>
''' Collects up to four numbers and passes them as Single to create_toile_mise_en_plan on the
''' FormDessin given to the constructor, then closes.
''' </summary>
Public Class toilevite
    Dim formdes As FormDessin
    Public Sub New(ByVal fir As Object)
        formdes = CType(fir, FormDessin)
        InitializeComponent()

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonValid.Click
        ' A zero fourth value selects the three-argument call; any other value is passed as the
        ' fourth argument.
        If L4.Value = CDec(0) Then
            formdes.create_toile_mise_en_plan(Convert.ToSingle(L1.Value), Convert.ToSingle(L2.Value), Convert.ToSingle(L3.Value))
        Else
            formdes.create_toile_mise_en_plan(Convert.ToSingle(L1.Value), Convert.ToSingle(L2.Value), Convert.ToSingle(L3.Value), Convert.ToSingle(L4.Value))
        End If
        Me.Close()
    End Sub
End Class
