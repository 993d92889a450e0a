''' <summary>
''' Zoom de la fenêtre de dessin : molette, recentrage et fenêtre de zoom.
''' </summary>
Public Module as_zoom
    'fenêtre de zoom en unités du dessin (outil 101)
    Public RectangleZoom As RectangleF

    Public Sub zoom_normal(ByVal p As Point, ByVal fd As FormDessin)
    End Sub

    Public Sub Effectue_zoom_normal(ByVal p As Point, ByVal fd As FormDessin)
    End Sub

    Public Sub Effectue_zoom_global(ByVal p As Point, ByVal fd As FormDessin)
    End Sub
End Module
