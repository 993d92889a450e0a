''' <summary>
''' Shows one library drawing as a thumbnail, scaled into its ecran panel; bibliothequeview creates
''' it and sets Fbibliothequeview. The owner calls loadFile before display, and every repaint
''' recomputes zoom and origin from the entities' bounds, with Timer1 forcing repaints. Clicking the
''' thumbnail highlights it and hands its entities to FormDessin. The delete button removes the .adf
''' file and asks the owner to rebuild the list.
''' </summary>
Public Class ViewBiblio

    Friend entitys As CEntitys
    Friend origine As System.Drawing.PointF
    Friend zoom As Single

    Friend Fdessin As FormDessin
    Friend Fbibliothequeview As bibliothequeview

    ''' <summary>
    ''' Path of the loaded drawing; it stays empty when loadFile found no file.
    ''' </summary>
    Friend fileMem As String = ""

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    Public Sub New(ByVal fd As FormDessin)
        MyBase.New()
        InitializeComponent()
        Fdessin = fd
    End Sub

    Private Sub ViewBiblio_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ecran.BackColor = Color.White
        FormResize()
    End Sub
    Public Sub loadFile(ByVal biblio As CBiblio)
        ' Locates the drawing by the entry's id, not its File property. A missing file yields an
        ' empty CEntitys so painting still has an object, and fileMem is left unchanged.
        If System.IO.File.Exists(UserFolder + "\biblio_data\" + biblio.id + ".adf") Then
            entitys = OuvrirFichierXml(UserFolder + "\biblio_data\" + biblio.id + ".adf")
            fileMem = UserFolder + "\biblio_data\" + biblio.id + ".adf"
        Else
            entitys = New CEntitys
        End If
    End Sub
    Private Sub ViewBiblio_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        FormResize()
    End Sub
    ''' <summary>
    ''' Fills the control with ecran inside a 3-pixel margin, lays the label over ecran's bottom
    ''' edge at 90% width and pins the delete button top-right; e.g. a 200×100 control gives ecran
    ''' 194×94 at (3,3) and a label top of 3+94-18+2 = 81.
    ''' </summary>
    Public Sub FormResize()
        ecran.Width = Me.Width - 6
        ecran.Height = Me.Height - 6
        ecran.Left = 3
        ecran.Top = 3

        LabelDescription.Height = 18
        LabelDescription.Left = ecran.Left - 2
        LabelDescription.Top = ecran.Top + ecran.Height - LabelDescription.Height + 2
        LabelDescription.Width = CInt(ecran.Width * 0.9)

        BtnDelete.Left = ecran.Left + ecran.Width - BtnDelete.Width
        BtnDelete.Top = ecran.Top
    End Sub
    Private Sub ecran_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ecran.Paint
        If entitys IsNot Nothing Then
            e.Graphics.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
            e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            Dim decalMetrique_X As Single '---décalage point zero en métrique
            Dim decal_X As Single
            Dim largeurDessin As Single = entitys.MaxX(5) - entitys.MinX(5)
            Dim decal_Y As Single
            Dim decalMetrique_Y As Single
            Dim hauteurDessin As Single = entitys.MaxY(5) - entitys.MinY(5)


            ' Scale is chosen from the width alone, so decal_X below works out to zero; e.g. ecran
            ' width 194 and X from 10 to 107 give zoom 2 and origine.X = -20.
            zoom = ecran.Width / largeurDessin
            decalMetrique_X = entitys.MinX(5) * zoom * -1

            origine.X = decalMetrique_X

            decal_X = (ecran.Width - largeurDessin * zoom) / 2
            origine.X = origine.X + decal_X


            decalMetrique_Y = entitys.MinY(5) * zoom * -1
            ' Screen Y grows downward, so origine.Y is measured up from the bottom edge, then
            ' raised by half the spare height; e.g. height 94, MinY 0, drawing height 20, zoom 2:
            ' 94 - (94-40)/2 = 67.
            origine.Y = ecran.Height - decalMetrique_Y

            decal_Y = (ecran.Height - hauteurDessin * zoom) / 2
            origine.Y = origine.Y - decal_Y

            ' Shrinking after the origin is fixed contracts the drawing toward origine rather than
            ' around the panel centre; the zoom field keeps this reduced value.
            zoom = CSng(zoom * 0.6)
            entitys.Paint(e.Graphics, origine, zoom, Color.Black)

        End If

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ecran.Refresh()
    End Sub


    ''' <summary>
    ''' Clears every thumbnail's highlight through the owner before marking this one, so only one
    ''' appears selected.
    ''' </summary>
    Private Sub ecran_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ecran.Click
        Fbibliothequeview.deselectAll()
        Fdessin.InitTool87(entitys)
        ecran.BackColor = Color.NavajoWhite
    End Sub

    ''' <summary>
    ''' Delete errors are swallowed; LoadBiblio then skips entries whose file no longer exists, so
    ''' the thumbnail disappears while the index entry is not touched here.
    ''' </summary>
    Private Sub BtnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDelete.Click
        Dim resultat As DialogResult = MessageBox.Show(Me, "Voulez vous Supprimer cet élément ?", "!!!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        If resultat = DialogResult.Yes Then
            If System.IO.File.Exists(fileMem) Then
                Try
                    System.IO.File.Delete(fileMem)
                Catch ex As Exception
                End Try
                'recharge les bibliotheques
                Fbibliothequeview.LoadBiblio()
            End If
        End If
    End Sub
End Class
