' Handles several main-window events. A timer tick keeps the export buttons in step with whether
' fd has an Fd_Cp, and repaints fd's drawing while outil is 85. Two buttons open the library
' window and the image-to-G-code window. A toggle shows or hides fd's library pane. A menu item
' loads a background image, storing its path and pixel size on fd.
Option Strict Off
Option Explicit On
Imports System
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Math
Imports Microsoft


Partial Public Class FormPrincipale
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "


#End Region
    Private Sub TimerLittleRefresh_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerLittleRefresh.Tick
        ' Any failing statement in the tick is skipped rather than raised, so a null fd while
        ' outil is 85 does not surface an error.
        On Error Resume Next
        If isNoActiveMenu() Then Return
        ' Fd_Cp decides which export is offered: when it is set, the export-to-it and return
        ' buttons show and plain image export hides; when it is null, the reverse applies.
        If Not fd Is Nothing Then
            If Not fd.Fd_Cp Is Nothing Then
                BtnExportImageToCP.Visible = True
                BtnRetourPhase.Visible = True
                BtnExportImage.Visible = False
            Else
                BtnExportImageToCP.Visible = False
                BtnRetourPhase.Visible = False
                BtnExportImage.Visible = True
            End If
        End If
        If outil = 85 Then
            fd.Dessin_image.Refresh()
        End If

    End Sub

    Private Sub ToBibliotheque_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToBibliotheque.Click
        Dim f As Bibliotheque = New Bibliotheque(fd)
        f.Show()
    End Sub

    Private Sub ToolBibliotheque_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBibliotheque.Click
        ' Turning the library off skips the isNoActiveMenu check, so it can always be closed.
        ' Turning it on is refused while that check is true, and clears the panels first.
        ' FormResize then lays the form out again.
        If fd.BiblioActive = True Then
            fd.BiblioActive = False
        Else
            If isNoActiveMenu() Then Return
            fd.BiblioActive = True
            effacePanneaux()
        End If
        fd.FormResize()

    End Sub

    Private Sub ImageToGCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImageToGCode.Click
        Dim f As ImageToGCode = New ImageToGCode
        f.Show()
    End Sub

    Private Sub MenuImageBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuImageBack.Click
        Dim k As String
        k = AquerirIMG()
        If k <> "" Then
            fd.fileimage = k
            ' Only width and height are read; Using disposes the image at once, and fd keeps the
            ' path rather than the image.
            Using img As System.Drawing.Image = System.Drawing.Image.FromFile(k.Replace("\", "/"))
                fd.sizeimage.X = img.Width
                fd.sizeimage.Y = img.Height
            End Using
        End If
    End Sub
End Class
