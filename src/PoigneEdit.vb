''' <summary>
''' Draws and drags edit handles, the points held in fd.PoigneEdit, with fd.ActionPoigneEdit as a
''' small state: 0 idle, 1 cursor over a handle, 2 dragging. Mouse move detects hovering and moves
''' the dragged handle, and mouse down starts the drag from the hover state. While dragging, the
''' handle's position is copied into the centre fields of tool 85 or 86 and the picture is
''' refreshed.
''' </summary>
Module PoigneEdit
    Public Sub dessinePoigneEdit(ByVal g As Graphics, _
                                 ByVal zoom_val As Single, _
                                 ByVal origine_val As Point, _
                                 ByVal p As PointF)
        Dim zoom_print As Single
        zoom_print = zoom_val

        Dim origine_print As Point
        origine_print = origine_val

        dessineClassique(g, _
                                       p.X * zoom_print, _
                                       p.Y * zoom_print, _
                                       4, 0, 0, 0, 11, 21, origine_print.X, origine_print.Y, "", 0)

        'Position

        Dim x_num As Single
        ' The label shows the handle's drawing-unit position rounded to 2 decimals. For example,
        ' (3.14159, 2) shows as 3.14 and 2.
        x_num = p.X
        x_num = Math.Round(x_num, 2)
        Dim y_num As Single
        y_num = p.Y
        y_num = Math.Round(y_num, 2)
        Dim Position As String
        Position = "X : " & x_num
        Position += sl & "Y : " & y_num

        ' The label offset of 5 and 8 is added after zooming, so it stays the same size on screen
        ' at any zoom.
        dessineClassique(g, p.X * zoom_print + 5, p.Y * zoom_print + 8, 4, 0, 0, 0, 4, 5, origine_print.X, origine_print.Y, Position, 0)

    End Sub
    Public Sub PoigneEdit_MouseDown(ByVal e As System.Windows.Forms.MouseEventArgs, _
                                    ByVal fd As FormDessin)
        ' A left press only starts a drag when a handle is already hovered (state 1).
        If e.Button = Windows.Forms.MouseButtons.Left And fd.PoigneEditModeEdit Then
            If fd.ActionPoigneEdit = 1 Then
                Dim LX As Single = (e.X - fd.origine.Left) / fd.zoom
                Dim LY As Single = ((fd.origine.Top) - e.Y) / fd.zoom

                fd.ActionPoigneEdit = 2

            End If
        End If

    End Sub
    Public Sub PoigneEdit_MouseUp(ByVal e As System.Windows.Forms.MouseEventArgs, _
                                  ByVal fd As FormDessin)
        If outil = 85 Then ' cercle

        End If
    End Sub
    Public Sub PoigneEdit_MouseMove(ByVal XT As Single, _
                                    ByVal YT As Single, _
                                    ByVal zoom As Single, _
                                    ByVal fd As FormDessin)
        Dim i As Integer

        If fd.PoigneEditModeEdit Then
            Dim survolpromot As Boolean = False
            For i = 0 To fd.PoigneEditNbr - 1
                ' The hit box is 4 screen pixels on each side, converted to drawing units by
                ' dividing by zoom. At zoom 2, a handle at (10, 10) catches the cursor strictly
                ' between 8 and 12 on each axis. When boxes overlap, the last matching handle wins
                ' PoigneID.
                If XT > fd.PoigneEdit(i).X - (4 / zoom) And XT < fd.PoigneEdit(i).X + (4 / zoom) Then
                    If YT > fd.PoigneEdit(i).Y - (4 / zoom) And YT < fd.PoigneEdit(i).Y + (4 / zoom) Then
                        survolpromot = True
                        fd.PoigneID = i
                    End If
                End If
            Next i

            ' Hovering moves state 0 to 1 and switches the cursor. Leaving drops state 1 back to
            ' 0, while a drag (state 2) continues even off the handle.
            If survolpromot = True Then
                If fd.ActionPoigneEdit = 0 Or fd.ActionPoigneEdit = 1 Then
                    fd.ActionPoigneEdit = 1
                    fd.ToolCursor.MoveAll()
                    fd.ToolCursor.RENDER()

                End If
            Else
                If fd.ActionPoigneEdit = 1 Then
                    fd.ActionPoigneEdit = 0

                End If
            End If

            ' While dragging, the hovered handle follows the cursor, and its position is also
            ' written to the active tool's centre fields so the tool preview follows it.
            If fd.ActionPoigneEdit = 2 Then
                fd.PoigneEdit(fd.PoigneID).X = XT
                fd.PoigneEdit(fd.PoigneID).Y = YT

                If outil = 85 Then 'cercle
                    fd.tool_85_Centre1.PosX.Text = XT
                    fd.tool_85_Centre1.PosY.Text = YT
                End If

                If outil = 86 Then 'volume
                    fd.tool_86_Centre1.PosX.Text = XT
                    fd.tool_86_Centre1.PosY.Text = YT
                End If

                fd.Dessin_image.Refresh()

            End If

            If fd.ActionPoigneEdit = 0 Then
                fd.ToolCursor.Standard()
                fd.ToolCursor.RENDER()
            End If

        End If
    End Sub
End Module
