' Lets the user pick one image file and places a copy in the Temp folder under UserFolder,
' returning the copy's full path or an empty string. AquerirIMG builds the destination name and
' clears any file already there. It then passes source and destination to SimplifieImageByCopie.
' That routine re-encodes an oversized picture as a JPEG within 960x720 and copies smaller files
' unchanged, using GetEncoderInfo to find the JPEG codec.
Imports System.Drawing.Imaging
Imports System
Imports System.Math
Imports Microsoft.VisualBasic

Module AquisitionImage
#Region "Aquisition"
    Function AquerirIMG() As String
        Dim of1 As New OpenFileDialog()
        of1.Filter = "Tous les formats d'images (*.jpg;*.jpeg;*.gif;*.png)" & "|*.jpg;*.jpeg;*.gif;*.png" & "|GIFs (*.gif)|*.gif" & "|JPEGs (*.jpg)|*.jpg;*.jpeg" & "|PNG (*.png)|*.png"
        of1.FileName = ""
        of1.Multiselect = False
        of1.Title = "Inserer une image ...."


        Dim dr As DialogResult = of1.ShowDialog()

        ' Abort, Cancel and Ignore all mean no file was chosen; any other result, such as OK, goes
        ' on to the copy.
        If dr = Windows.Forms.DialogResult.Abort Or dr = Windows.Forms.DialogResult.Cancel Or dr = Windows.Forms.DialogResult.Ignore Then
            of1.Dispose()
            Return ("")

        Else
            Dim NewFIC As String = ""
            If Not of1.FileName = "" Then


                Dim numRandom As String
                ' This clock-based prefix is only a fallback: it is replaced below by the picked
                ' file's last write time, so picking the same unchanged file again gives the same
                ' destination name.
                numRandom = "alea_" & System.DateTime.Now.Month & "_" & System.DateTime.Now.Day & "_" & System.DateTime.Now.Hour & "_" & System.DateTime.Now.Minute & "_" & System.DateTime.Now.Second & "_"

                Try
                    Dim InfoFichier As System.IO.FileInfo
                    InfoFichier = New System.IO.FileInfo(of1.FileName)
                    numRandom = InfoFichier.LastWriteTime.Year.ToString & "_" & InfoFichier.LastWriteTime.Month.ToString & "_" & InfoFichier.LastWriteTime.Day.ToString & "_" & InfoFichier.LastWriteTime.Hour.ToString & "_" & InfoFichier.LastWriteTime.Minute.ToString & "_" & InfoFichier.LastWriteTime.Second.ToString & "_"
                Catch ex As Exception : End Try
                NewFIC = numRandom & Nomfichier(of1.FileName)
                Dim imgdest As String = UserFolder & "\Temp\" & NewFIC
                Try
                    ' A stale file with the same name is removed first, through both Kill and
                    ' File.Delete, with every error ignored, for example when nothing is there
                    ' yet.
                    Kill(imgdest)
                Catch ex As Exception
                End Try
                Try
                    System.IO.File.Delete(imgdest)
                Catch ex As Exception
                End Try
                Try
                    SimplifieImageByCopie(of1.FileName, imgdest)
                Catch ex As Exception
                    Try
                        ' One retry. If it also fails, an empty name is returned.
                        SimplifieImageByCopie(of1.FileName, imgdest)
                    Catch ex1 As Exception
                        imgdest = ""
                    End Try
                End Try
                ' The caller gets the full path under Temp, not just the generated name, or an
                ' empty string when both copy attempts failed.
                NewFIC = imgdest
            End If
            of1.Dispose()
            Return NewFIC
        End If


    End Function


    Sub SimplifieImageByCopie(ByVal imageOrigine As String, ByVal imageDestination As String)
        'preparations pour chargment des images

        Dim objImage As Image = Image.FromFile(imageOrigine.Replace("\", "/"))
        If objImage.Width > 960 Or objImage.Height > 720 Then
            Dim intWidth As Integer
            Dim intHeight As Integer

            Dim R1 As Single
            ' pour eviter poure de diminuer une image deja petite
            intWidth = objImage.Width
            intHeight = objImage.Height
            ' Landscape fits within 960x720, otherwise the height. Example: 1920x1080 gives R1 = 0.5,
            ' so 960x540. Square 1000x1000 becomes 720x720.
            If intWidth > intHeight Then
                R1 = Min(960 / intWidth, 720 / intHeight)
                ' Assigning the Single products to Integer rounds them. Example: 1000x800 gives R1
                ' = Min(0.96, 0.9) = 0.9, so 900x720.
                intWidth = intWidth * R1
                intHeight = intHeight * R1
            End If
            If intHeight >= intWidth Then
                R1 = 720 / intHeight
                intHeight = 720
                intWidth = intWidth * R1
            End If

            Dim bmPhoto As New Bitmap(intWidth, intHeight)
            Dim grPhoto As Graphics = Graphics.FromImage(bmPhoto)
            grPhoto.DrawImage(objImage, 0, 0, intWidth, intHeight)
            grPhoto.Dispose()
            ' The source is disposed before saving because Image.FromFile keeps its file locked
            ' while the image is alive.
            objImage.Dispose()

            Dim myEncoderParameters As New EncoderParameters(1)
            ' The resized copy is always written as JPEG at quality 80, whatever extension
            ' imageDestination carries.
            myEncoderParameters.Param(0) = New EncoderParameter(Encoder.Quality, 80&)
            Dim myImageCodecInfo As ImageCodecInfo = GetEncoderInfo("image/jpeg")
            bmPhoto.Save(imageDestination.Replace("\", "/"), myImageCodecInfo, myEncoderParameters)
            bmPhoto.Dispose()


        Else
            ' Disposing first releases the lock taken by Image.FromFile so FileCopy can read the
            ' source. A copy failure is rethrown so the retry in AquerirIMG sees it.
            objImage.Dispose()
            Try
                FileCopy(imageOrigine, imageDestination)
            Catch ex As Exception
                Throw
            End Try
        End If
    End Sub

    Function GetEncoderInfo(ByVal mimeType As String) As ImageCodecInfo
        Dim j As Integer
        Dim encoders As ImageCodecInfo()

        encoders = ImageCodecInfo.GetImageEncoders()

        For j = 0 To encoders.Length - 1
            ' Linear search over the installed encoders: the first whose MimeType equals the
            ' argument wins, and Nothing is returned when none match.
            If encoders(j).MimeType = mimeType Then Return encoders(j)

        Next j

        Return Nothing

    End Function

#End Region

End Module
