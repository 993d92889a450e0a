Partial Module Execute_Click_Down
    'position du curseur en unités du dessin (Y vers le haut)
    Public XT As Single
    Public YT As Single

    Public Sub Dessin_image_Move_mouse(ByVal e As MouseEventArgs)
    End Sub

    Public Sub Dessin_Image_Click_Down_Illustration()
    End Sub

    Public Sub Dessin_image_illustration(ByVal g As Graphics, ByVal fd As FormDessin)
    End Sub
End Module
