''' <summary>
''' Holds a chosen pointer shape for the Dessin_image surface of a FormDessin and applies it on
''' demand. The constructor loads the custom .cur files from the data folder beside the executable.
''' Each setter only records a code in _cursor, and nothing changes on screen until RENDER maps that
''' code to a cursor, so callers pick a shape and then call RENDER.
''' </summary>
Public Class TheCursor
    Dim fd_cible As FormDessin

    ''' <summary>
    ''' Shape code read by RENDER, from 0 to 12. It starts at 0, which gives the cross.
    ''' </summary>
    Dim _cursor As Integer
    '== Plusieurs formes ==
    Dim MoveAjusteCursor As Cursor
    Dim MoveAjusteCursor_n As Cursor
    Dim MoveHandCursor As Cursor
    Dim CloseHandCursor As Cursor
    Dim LoupeCursor As Cursor
    Dim CotationCursor As Cursor
    Dim CotationCursor_n As Cursor
    Dim EffaceCursor As Cursor
    Dim perpendiculaireCursor As Cursor
    Dim ZoomPlusCursor As Cursor

    Dim tangenCursor As Cursor


    ''' <summary>
    ''' Every file is loaded up front, so a missing or unreadable cursor file makes construction
    ''' throw before fd is stored.
    ''' </summary>
    Sub New(ByVal fd As FormDessin)
        MoveHandCursor = New System.Windows.Forms.Cursor(Application.StartupPath + "/data/h_point.cur")
        MoveAjusteCursor = New System.Windows.Forms.Cursor(Application.StartupPath + "/data/ajuste.cur")
        MoveAjusteCursor_n = New System.Windows.Forms.Cursor(Application.StartupPath + "/data/ajuste_n.cur")
        LoupeCursor = New System.Windows.Forms.Cursor(Application.StartupPath + "/data/loupe.cur")
        CotationCursor = New System.Windows.Forms.Cursor(Application.StartupPath + "/data/cotation.cur")
        CotationCursor_n = New System.Windows.Forms.Cursor(Application.StartupPath + "/data/cotation_n.cur")
        EffaceCursor = New System.Windows.Forms.Cursor(Application.StartupPath + "/data/efface.cur")
        perpendiculaireCursor = New System.Windows.Forms.Cursor(Application.StartupPath + "/data/perpen.cur")
        ZoomPlusCursor = New System.Windows.Forms.Cursor(Application.StartupPath + "/data/loupeplus.cur")
        tangenCursor = New System.Windows.Forms.Cursor(Application.StartupPath + "/data/tangen.cur")
        CloseHandCursor = New System.Windows.Forms.Cursor(Application.StartupPath + "/data/h_move.cur")
        fd_cible = fd
    End Sub
    Sub Standard()
        _cursor = 0
    End Sub
    Sub Ajuster()
        _cursor = 1
    End Sub
    Sub MoveHand()
        _cursor = 2
    End Sub
    Sub CloseHand()
        _cursor = 12
    End Sub
    Sub MoveAll()
        _cursor = 3
    End Sub
    Sub Loupe()
        _cursor = 4
    End Sub
    Sub Cotation()
        _cursor = 5
    End Sub
    Sub Efface()
        _cursor = 6
    End Sub
    Sub Tangent()
        _cursor = 7
    End Sub
    Sub Perpendiculaire()
        _cursor = 8
    End Sub
    Sub Resize()
        _cursor = 9
    End Sub
    Sub ZoomPlus()
        _cursor = 10
    End Sub
    Sub Hand()
        _cursor = 11
    End Sub
    ''' <summary>
    ''' Codes 1 and 5 switch to their _n variant whenever fd_cible.ModeAffichage is not 0. Codes 0,
    ''' 3, 9 and 11 use stock system cursors, and any code outside 0 to 12 leaves the current cursor
    ''' as it is. ModeAffichage is read on each call, so RENDER must run again after it changes.
    ''' </summary>
    Sub RENDER()
        With fd_cible.Dessin_image
            Select Case _cursor
                Case 0 'Standard
                    .Cursor = Cursors.Cross
                Case 1 '    Ajuster
                    If fd_cible.ModeAffichage = 0 Then
                        .Cursor = MoveAjusteCursor
                    Else
                        .Cursor = MoveAjusteCursor_n
                    End If
                Case 2 'Deplace point
                    .Cursor = MoveHandCursor
                Case 3 ' Deplace forme
                    .Cursor = Cursors.SizeAll
                Case 4 ' Zoom
                    .Cursor = LoupeCursor
                Case 5 ' Cotation
                    If fd_cible.ModeAffichage = 0 Then
                        .Cursor = CotationCursor
                    Else
                        .Cursor = CotationCursor_n
                    End If
                Case 6 ' Efface
                    .Cursor = EffaceCursor
                Case 7 ' tangentiel
                    .Cursor = tangenCursor
                Case 8 ' perpendiculaire
                    .Cursor = perpendiculaireCursor
                Case 9 ' resize   
                    .Cursor = Cursors.SizeNWSE
                Case 10 ' zoomPlus
                    .Cursor = ZoomPlusCursor
                Case 11 ' hand
                    .Cursor = Cursors.Hand
                Case 12 ' closehand
                    .Cursor = CloseHandCursor

            End Select
        End With
    End Sub
End Class
