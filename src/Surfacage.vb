''' <summary>
''' Edits one surfacing block stored in the drawing form's FonctionFao table, addressed by the block
''' ID given at construction. Load copies slots 2 to 9 and the tool ID in slot 20 into the controls,
''' sets the shared faooutil flag to 61 and redraws the drawing. Option buttons and size controls
''' redraw it again while the dialog is open. Validation writes the values back along with the
''' generated G-code in FonctionFaoString slot 0, and closing clears the shared flags. changetool is
''' public so that a caller holding this form can swap the tool before validation.
''' </summary>
Public Class Surfacage
    Dim ForDes As FormDessin
    Dim IDbloc As Integer
    Dim toolID As Integer
    Public PointCentreSurfacage As PointF
    Public DiametreFraise As Integer = 30
    ''' <summary>
    ''' Holds 1 to 4, mirroring whichever of OP1 to OP4 is checked.
    ''' </summary>
    Public AngleAttaque As Integer = 1
    Public Sub New(ByVal FormDess As FormDessin, ByVal IDaction As Integer)
        ForDes = FormDess
        IDbloc = IDaction
        ' Cet appel est requis par le concepteur.
        InitializeComponent()
        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().

    End Sub

    Private Sub btnchoixliste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnchoixliste.Click
        Dim listoutils As New Liste_outils(Me, ForDes, False)
        ' The dialog stays disabled while the tool list, which receives this form, is open.
        Me.Enabled = False
        listoutils.Show()
    End Sub

    Private Sub Surfacage_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Undoes the faooutil value of 61 set in Load and drops the shared block reference before
        ' the redraw.
        faooutil = 0
        BlocSurfacage = Nothing
        ForDes.Dessin_image.Refresh()
    End Sub

    Private Sub Surfacage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        indexfao = 0
        videprofilfao()
        ' A tool ID of 0 skips loading the info panel, but slot 2 of MagOutils is still read for
        ' the diameter.
        toolID = ForDes.FonctionFao(IDbloc, 20)
        DiametreFraise = trouveval(ForDes.MagOutils(toolID, 2))
        If toolID <> 0 Then Me.Infosoutil1.chargeinfos(toolID, ForDes)
        ' Setting a control outside its range throws, so the remaining fields keep their designer
        ' defaults and the exception is discarded.
        Try
            depprof.Value = ForDes.FonctionFao(IDbloc, 2)
            finprof.Value = ForDes.FonctionFao(IDbloc, 3)
            Profpasses.Value = ForDes.FonctionFao(IDbloc, 4)
            HeightSurfacage.Value = ForDes.FonctionFao(IDbloc, 5)
            WidthSurfacage.Value = ForDes.FonctionFao(IDbloc, 6)
            PointCentreSurfacage.X = ForDes.FonctionFao(IDbloc, 8)
            PointCentreSurfacage.Y = ForDes.FonctionFao(IDbloc, 9)
        Catch ex As Exception

        End Try
        ' Keeps the end depth strictly below the start depth; if both are 0, finprof becomes -0.5.
        If finprof.Value >= depprof.Value Then finprof.Value = depprof.Value - 0.5
        Try
            AngleAttaque = ForDes.FonctionFao(IDbloc, 7)
            ' A stored 0 means no direction was ever saved, so it falls back to the first option.
            If AngleAttaque = 0 Then AngleAttaque = 1
            OP1.Checked = False : OP2.Checked = False : OP3.Checked = False : OP4.Checked = False
            Select Case AngleAttaque
                Case 1
                    OP1.Checked = True
                Case 2
                    OP2.Checked = True
                Case 3
                    OP3.Checked = True
                Case 4
                    OP4.Checked = True
            End Select

        Catch ex As Exception

        End Try
        Me.Text = LabelDescription.Text
        outil = 0
        clickoutil = 0
        faooutil = 61
        ForDes.Dessin_image.Refresh()

    End Sub
    Sub EnregistreDataBloc()
        ' The G-code is built from the current control values, so it matches the numbers saved
        ' just after.
        ForDes.FonctionFaoString(IDbloc, 0) = GenereAllPasseForSurfacage
        ForDes.FonctionFao(IDbloc, 2) = depprof.Value
        ForDes.FonctionFao(IDbloc, 3) = finprof.Value
        ForDes.FonctionFao(IDbloc, 4) = Profpasses.Value

        ForDes.FonctionFao(IDbloc, 5) = HeightSurfacage.Value
        ForDes.FonctionFao(IDbloc, 6) = WidthSurfacage.Value
        ForDes.FonctionFao(IDbloc, 7) = AngleAttaque
        ForDes.FonctionFao(IDbloc, 8) = PointCentreSurfacage.X
        ForDes.FonctionFao(IDbloc, 9) = PointCentreSurfacage.Y
        ForDes.FonctionFao(IDbloc, 20) = toolID
    End Sub
    ''' <summary>
    ''' Steps down from the start depth by Profpasses, clamping the last pass to the end depth. With
    ''' a start of 0, an end of -2.5 and a step of 1, passes run at -1, -2 and -2.5, followed by a
    ''' rapid move back to Z0.
    ''' </summary>
    Private Function GenereAllPasseForSurfacage() As String
        Dim strgcod As String = "(SURFACAGE)" & sl
        Dim ZstartForProf As Single = Me.depprof.Value
        Dim zfprof As Single = finprof.Value
        Dim zprof As Single = depprof.Value
        zprof -= Profpasses.Value
        If zprof < zfprof Then zprof = zfprof
        While zprof >= zfprof
            ' Passes twice the value parsed from the tool's magazine slot 2, and the start depth
            ' rounded to two decimals.
            strgcod += Genere_Surfacage(trouveval(ForDes.MagOutils(toolID, 2)) * 2, PointCentreSurfacage, WidthSurfacage.Value, HeightSurfacage.Value, zprof, AngleAttaque, Math.Round(ZstartForProf, 2))
            ' Without this exit, the clamp would keep zprof at zfprof and repeat the final pass
            ' forever.
            If zprof = zfprof Then Exit While
            zprof -= Profpasses.Value
            If zprof < zfprof Then zprof = zfprof
        End While
        strgcod += "G0 Z" & Math.Round(ZstartForProf, 2) & sl
        Return strgcod
    End Function
    ''' <summary>
    ''' Returns the trimmed text before the first CR or LF, or the whole trimmed string if there is
    ''' none; an empty string gives "".
    ''' </summary>
    Private Function PremiereLigne(ByVal s As String) As String
        Dim aa As Integer = 1
        Dim ba As Integer = s.Length
        Dim sdtrs As String = ""
        Do While aa <> 0
            If Mid(s, aa, 1) <> vbCr And Mid(s, aa, 1) <> vbLf Then
                sdtrs &= Mid(s, aa, 1)
            Else
                Return Trim(sdtrs)
            End If
            aa += 1
            If aa > ba Then Exit Do
        Loop
        Return Trim(sdtrs)
    End Function

    Private Sub BtnValide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnValide.Click
        EnregistreDataBloc()
        Me.Close()
    End Sub

    ''' <summary>
    ''' The new tool is only stored in the block when BtnValide runs.
    ''' </summary>
    Public Sub changetool(ByVal tid As Integer)
        toolID = tid
        Infosoutil1.chargeinfos(toolID, ForDes)
        DiametreFraise = trouveval(ForDes.MagOutils(toolID, 2))
    End Sub

    Private Sub OP1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OP1.CheckedChanged
        Try
            ' Unchecking the previous option also raises this event, so only the checked side
            ' updates the direction.
            If OP1.Checked = True Then
                AngleAttaque = 1
                ForDes.Dessin_image.Refresh()
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub OP2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OP2.CheckedChanged
        Try
            If OP2.Checked = True Then
                AngleAttaque = 2
                ForDes.Dessin_image.Refresh()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub OP3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OP3.CheckedChanged
        Try
            If OP3.Checked = True Then
                AngleAttaque = 3
                ForDes.Dessin_image.Refresh()
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub OP4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OP4.CheckedChanged
        Try
            If OP4.Checked = True Then
                AngleAttaque = 4
                ForDes.Dessin_image.Refresh()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Redraws so the preview follows the new size.
    ''' </summary>
    Private Sub HeightSurfacage_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HeightSurfacage.ValueChanged
        ForDes.Dessin_image.Refresh()
    End Sub

    Private Sub WidthSurfacage_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WidthSurfacage.ValueChanged
        ForDes.Dessin_image.Refresh()
    End Sub

    Private Sub depprof_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles depprof.ValueChanged

        ' Applies the same rule as Load whenever the start depth changes; editing finprof itself
        ' is not checked here.
        If finprof.Value >= depprof.Value Then finprof.Value = depprof.Value - 0.5

    End Sub
End Class
