Partial Class FormDessin
    ''' <summary>
    ''' Clic gauche dans le dessin pendant une opération FAO : aiguillage sur faooutil.
    ''' </summary>
    Friend Sub traiteFaoAction(ByVal e As MouseEventArgs)
    End Sub
End Class
