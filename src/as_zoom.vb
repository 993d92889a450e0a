''' <summary>
''' Zoom de la fenêtre de dessin : molette, recentrage et fenêtre de zoom.
''' </summary>
Public Module as_zoom
    'fenêtre de zoom en unités du dessin (outil 101)
    Public RectangleZoom As RectangleF
    'facteur d'un cran de molette
    Private Const PasZoom As Single = 1.1F

    ' recentre la vue sur le point p du dessin
    Public Sub zoom_normal(ByVal p As Point, ByVal fd As FormDessin)
        fd.origine.Left = CInt(fd.Dessin_image.Width / 2 - p.X * fd.zoom)
        fd.origine.Top = CInt(fd.Dessin_image.Height / 2 + p.Y * fd.zoom)
        Try
            fd.HScrollBar1.Value = fd.origine.Left
            fd.VScrollBar1.Value = fd.origine.Top
        Catch ex As Exception
        End Try
        fd.Dessin_image.Refresh()
    End Sub

    Public Sub Effectue_zoom_normal(ByVal p As Point, ByVal fd As FormDessin)
        ZoomAutour(p, fd, fd.zoom * PasZoom)
    End Sub

    Public Sub Effectue_zoom_global(ByVal p As Point, ByVal fd As FormDessin)
        ZoomAutour(p, fd, fd.zoom / PasZoom)
    End Sub

    ' change le zoom en gardant le point p du dessin au même endroit de l'écran
    Friend Sub ZoomAutour(ByVal p As PointF, ByVal fd As FormDessin, ByVal nouveauzoom As Single)
        fd.origine.Left = CInt(fd.origine.Left + p.X * (fd.zoom - nouveauzoom))
        fd.origine.Top = CInt(fd.origine.Top - p.Y * (fd.zoom - nouveauzoom))
        fd.zoom = nouveauzoom
    End Sub
End Module
