''' <summary>
''' Dialog that reads the three numeric fields L1, L2 and L3 and passes them as Single to
''' create_cube_mise_en_plan of the FormDessin given at construction, then closes. Button2 closes
''' without drawing. The constructor casts its Object argument with CType, so an argument of any
''' other type throws there.
''' </summary>
Public Class cubagevite
    Dim formdes As FormDessin
    Public Sub New(ByVal fir As Object)
        formdes = CType(fir, FormDessin)
        InitializeComponent()

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub ButtonValid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonValid.Click
        ' Longueur, largeur et hauteur de la boîte, posée dépliée sur le dessin.
        formdes.create_cube_mise_en_plan(Convert.ToSingle(L1.Value), Convert.ToSingle(L2.Value), Convert.ToSingle(L3.Value))
        Me.Close()
    End Sub
End Class
