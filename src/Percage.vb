''' <summary>
''' Edits the settings of one block stored in a FormDessin, addressed by IDbloc. On load the dialog
''' fills its controls from that block's FonctionFao and FonctionFaoString slots and sets the shared
''' globals ZonePoint, indexfao, outil, clickoutil and faooutil. Validating calls EnregistreDataBloc
''' to write the values back, then closes the form. changetool replaces the selected tool, and
''' closing resets faooutil to 0.
''' </summary>
Public Class Percage

    Dim ForDes As FormDessin
    Dim IDbloc As Integer

    Dim toolID As Integer

    Public Sub New(ByVal FormDess As FormDessin, ByVal IDaction As Integer)
        ForDes = FormDess
        IDbloc = IDaction
        Me.InitializeComponent()

    End Sub

    Private Sub btnchoixliste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnchoixliste.Click
        Dim fm As New Liste_outils(Me, ForDes, False)
        ' Passes Me to the tool list and disables this form while the list is shown.
        Me.Enabled = False
        fm.Show()
    End Sub

    Private Sub Percage_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        faooutil = 0

    End Sub

    Private Sub Percage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        indexfao = 0
        videprofilfao()

        ' Points the shared ZonePoint at this dialog's text box.
        ZonePoint = PZonePoint

        ' Slot 20 holds the tool ID; 0 means no tool, so the info panel is not loaded.
        toolID = CInt(ForDes.FonctionFao(IDbloc, 20))

        If Not toolID = 0 Then
            Infosoutil1.chargeinfos(toolID, ForDes)
        End If

        PZonePoint.Text = ForDes.FonctionFaoString(IDbloc, 0)
        depprof.Value = ForDes.FonctionFao(IDbloc, 2)
        finprof.Value = ForDes.FonctionFao(IDbloc, 3)
        pastaraud.Value = ForDes.FonctionFao(IDbloc, 4)


        LabelDescription.Text = NameFromAction(CInt(ForDes.FonctionFao(IDbloc, 1)))
        Me.Text = LabelDescription.Text

        ' Slot 1 holds the action code; codes 1 and 2 show the extra field from slot 4, and code 1
        ' relabels it "Passe".
        If ForDes.FonctionFao(IDbloc, 1) = 2 Or ForDes.FonctionFao(IDbloc, 1) = 1 Then
            Labeltaraud.Visible = True
            pastaraud.Visible = True
            If ForDes.FonctionFao(IDbloc, 1) = 1 Then
                Labeltaraud.Text = "Passe"
            End If
        End If
        Try

            ' Puts the caret at the end of the text; any failure is ignored.
            PZonePoint.SelectionStart = PZonePoint.Text.Length
            PZonePoint.SelectionLength = 0

        Catch ex As Exception

        End Try

        outil = 0
        clickoutil = 0
        ' Stays 14 while this dialog is open; FormClosed sets it back to 0.
        faooutil = 14
    End Sub


    Public Sub EnregistreDataBloc()
        ForDes.FonctionFaoString(IDbloc, 0) = PZonePoint.Text
        ForDes.FonctionFaoString(IDbloc, 1) = PremiereLigne(PZonePoint.Text) 'Premiere ligne
        ForDes.FonctionFao(IDbloc, 2) = depprof.Value
        ForDes.FonctionFao(IDbloc, 3) = finprof.Value
        ForDes.FonctionFao(IDbloc, 4) = pastaraud.Value
        ForDes.FonctionFao(IDbloc, 20) = toolID
    End Sub

    'Sert à obtenir la premiere ligne d'un bloc d'ordre de cnc
    Private Function PremiereLigne(ByVal s As String) As String

        ' Empty text gives "error";
        ' otherwise the first line, trimmed.
        Dim i As Integer = 1
        Dim l As Integer = s.Length
        Dim x As String = ""

        Do Until i = 0

            ' For "G1 X5" & vbCrLf & "Y2", the loop builds "G1 X5", meets Chr(13) at i = 6 and
            ' returns it.
            If Mid(s, i, 1) <> Chr(13) And Mid(s, i, 1) <> Chr(10) Then

                x = x & Mid(s, i, 1)

            Else

                Return Trim(x)

            End If

            i = i + 1

            If i > l Then

                ' With empty text, Mid returns "", so one pass runs before i passes l and "error"
                ' is returned.
                If l = 0 Then Return "error"
                Return Trim(x)

            End If

        Loop

        Return Trim(x)

    End Function

    Private Sub BtnValide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnValide.Click
        EnregistreDataBloc()
        Me.Close()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked

        Try
            ' Copies the point text of the block before this one; any exception leaves the text
            ' unchanged.
            PZonePoint.Text = ForDes.FonctionFaoString(IDbloc - 1, 0)
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Stores the new tool ID, which EnregistreDataBloc saves to slot 20, and reloads the info
    ''' panel.
    ''' </summary>
    Public Sub changetool(ByVal tid As Integer)
        toolID = tid
        Infosoutil1.chargeinfos(toolID, ForDes)
    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub
End Class
