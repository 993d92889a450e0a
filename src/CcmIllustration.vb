''' <summary>
''' Builds a clickable thumbnail gallery of the images in the selected library folder.
''' ChargeDataBibliotheque gets file names from Lister_Images_ByRep, disposes the panel's old
''' PictureBoxes and their images, then lays out one box per file in rows, sizing each by its shape
''' and shrinking or wrapping it when the row runs out. Each box keeps its relative path in Tag for
''' IllustrationStart, its click handler.
''' </summary>
Public Class CcmIllustration
    Public Function Lister_Rep_ByRep(ByVal filePath As String) As ArrayList
        Dim files As ArrayList = New ArrayList
        Dim index As Integer = 0
        Try
            Dim fe As String, subitem As String
            Dim sb() As String = IO.Directory.GetFileSystemEntries(filePath)
            For Each fe In sb
                subitem = Mid(fe, Len(filePath) + 1)
                subitem = Replace(subitem, "\", "")
                ' Keeps directories and any file whose name contains ".exe". Any error is
                ' swallowed, so the list holds only what was gathered before it.
                If Not (IO.File.Exists(fe) And subitem.IndexOf(".exe") = -1) Then
                    files.Add(subitem)
                End If
            Next
        Catch ex As Exception
        End Try
        Return files
    End Function

    Public Function Lister_Images_ByRep(ByVal filePath As String) As ArrayList
        Dim files As ArrayList = New ArrayList
        Dim index As Integer = 0
        Try
            Dim fe As String, subitem As String
            Dim sb() As String = IO.Directory.GetFileSystemEntries(filePath)
            For Each fe In sb
                subitem = Mid(fe, Len(filePath) + 1)
                subitem = Replace(subitem, "\", "")
                ' The substring test is case-sensitive, so ".PNG" is skipped, and ".png" anywhere
                ' in the name counts.
                If (IO.File.Exists(fe) And (subitem.IndexOf(".wmf") <> -1 Or subitem.IndexOf(".emf") <> -1 Or subitem.IndexOf(".png") <> -1)) Then
                    files.Add(subitem)
                End If
            Next
        Catch ex As Exception
        End Try
        Return files
    End Function

    Public Sub ChargeDataBibliotheque()
        Dim url As String = "\bibliotheque\" & FormP.ListBibliotheque.SelectedItem & "\"
        Dim files As ArrayList = Lister_Images_ByRep(UserFolder & url)
        Dim indexFile As Object
        Dim posX As Integer = 1
        Dim posy As Integer = 1
        Dim maxYrow As Integer = 0

        Dim ValPxsize As Integer
        Dim widthCol As Integer = FormP.PanelDataImages.Width - 25
        Dim col3 As Integer = (FormP.PanelDataImages.Width - 25) / 3
        Dim col2 As Integer = (FormP.PanelDataImages.Width - 25) / 2
        ValPxsize = widthCol
        ' The controls are copied out before Clear so they can still be disposed, with their
        ' images, after leaving the panel.
        Dim oldControls(FormP.PanelDataImages.Controls.Count - 1) As Control
        FormP.PanelDataImages.Controls.CopyTo(oldControls, 0)
        FormP.PanelDataImages.Controls.Clear()
        For Each oldC As Control In oldControls
            Dim oldP As PictureBox = TryCast(oldC, PictureBox)
            If oldP IsNot Nothing Then
                Dim oldImg As Image = oldP.Image
                oldP.Image = Nothing
                If oldImg IsNot Nothing Then oldImg.Dispose()
                oldP.Dispose()
            End If
        Next

        For Each indexFile In files
            Dim img As Image = Image.FromFile((UserFolder & url & indexFile).Replace("\", "/"))
            Dim p As PictureBox = New PictureBox
            p.Text = ""
            p.SizeMode = PictureBoxSizeMode.StretchImage
            Dim prop As Single = CSng(img.Width / img.Height)
            Dim AdjustCol As Boolean = False
            ' Width is chosen by shape. Roughly square images (equal after dividing by 20 and
            ' rounding) and tall ones take a third. Images at least twice as wide as high take the
            ' full width, and the rest take half. With widthCol 375, an 800x600 image gets 188
            ' wide and 141 high.
            If Math.Round(img.Width / 20) = Math.Round(img.Height / 20) Then
                p.Width = col3
                AdjustCol = True
            End If
            If img.Width >= img.Height * 2 Then
                p.Width = widthCol
                AdjustCol = True
            End If
            If img.Height >= img.Width * 2 Then
                p.Width = col3
                AdjustCol = True
            End If
            If AdjustCol = False Then p.Width = col2
            p.Height = CInt(p.Width / prop)
            Dim ValSup As Integer = 0
            ' On overflow, if more than 25 pixels remain in the row, the box shrinks to fit and is
            ' centred on the row's tallest box; otherwise it wraps. Example: a first 125-wide box
            ' leaves 249, so a following 375-wide box becomes 244 wide at x 128.
            If posX + p.Width > FormP.PanelDataImages.Width Then
                If ValPxsize > 25 Then
                    p.Width = ValPxsize - 5

                    p.Height = CInt(p.Width / prop)

                    ValSup = CInt((maxYrow - p.Height) / 2)

                Else
                    posX = 1
                    posy = posy + maxYrow + 2
                    maxYrow = 0
                End If
            End If

            If p.Height > maxYrow Then
                maxYrow = p.Height
            End If

            p.Left = posX
            p.Top = posy + ValSup
            p.Cursor = Cursors.Hand
            p.BackColor = Color.White
            p.BorderStyle = BorderStyle.FixedSingle
            p.Image = img
            p.Tag = url & indexFile
            ValPxsize = widthCol - (p.Left + p.Width)
            AddHandler p.Click, AddressOf IllustrationStart
            FormP.PanelDataImages.Controls.Add(p)
            posX = posX + p.Width + 2

            If posX > FormP.PanelDataImages.Width Then
                posX = 1
                posy = posy + maxYrow + 2
                maxYrow = 0

            End If

        Next

    End Sub
End Class
