''' <summary>
''' Shows a panel of 20 tool-slot controls and lets the user save the tool list to a file or load it
''' from a chosen file, the default file, or a .lto file picked from a cutting-tool folder. On load,
''' the combo box of .lto files is filled, then the slots are built. Each load path calls
''' OuvrirFichierXmlTool and then chargeoutils, so the slots are rebuilt after the data changes.
''' Each slot receives the drawing form, this form and the form passed as ob, and that form is
''' re-enabled when this one closes.
''' </summary>
Public Class Liste_outils

    ''' <summary>
    ''' Only indexes 1 to 20 are filled by chargeoutils, so index 0 stays Nothing.
    ''' </summary>
    Dim ListBlocOutil(40) As listetool
    Dim obj As Form
    ''' <summary>
    ''' Set once in the constructor and applied to every slot each time the slots are rebuilt.
    ''' </summary>
    Dim IsTurn As Boolean

    Private MyFormdessin As FormDessin

    Public Sub New(ByVal ob As Form, ByVal formDes As FormDessin, Optional ByVal Turn As Boolean = False) 'constructeur de la classe
        obj = ob
        MyFormdessin = formDes
        IsTurn = Turn
        InitializeComponent()
    End Sub

    Private Sub Liste_outils_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        obj.Enabled = True
    End Sub

    Private Sub Liste_outils_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ListeCuttingTools()
        chargeoutils()
    End Sub

    Private Sub chargeoutils()
        Dim Compt As Int16
        Dim YPos As Integer
        Dim Ypas As Integer

        ' Disposing a control removes it from its parent's Controls, so index 0 always holds the
        ' next remaining one and the loop ends when the panel is empty.
        While PanelTool.Controls.Count > 0
            PanelTool.Controls(0).Dispose()
        End While
        PanelTool.Controls.Clear()

        ' Compt runs from 0 to 19, so slots are numbered 1 to 20 and stacked with a 5-pixel gap.
        ' For example, a slot height of 30 gives tops of 0, 35 and 70.
        While Compt < 20
            Dim ButtonChoixTool As listetool
            ButtonChoixTool = New listetool(Compt + 1, MyFormdessin, Me, obj)
            ListBlocOutil(Compt + 1) = ButtonChoixTool
            Ypas = ButtonChoixTool.Height
            If IsTurn = True Then REM sets the mode to turning if asked
                ButtonChoixTool.ModeTurn()
            End If
            PanelTool.Controls.Add(ButtonChoixTool)
            ButtonChoixTool.Top = YPos
            ButtonChoixTool.Left = 1
            YPos = YPos + Ypas + 5
            Compt = Compt + 1
        End While
    End Sub

    Private Sub EnregistrerCeFichierToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnregistrerCeFichierToolStripMenuItem.Click
        ' A cancelled dialog or an empty file name returns without writing anything.
        If SaveListTool.ShowDialog() <> DialogResult.OK Then Exit Sub
        If SaveListTool.FileName = "" Then Exit Sub
        SauvegardeFichierXmlTool(SaveListTool.FileName, MyFormdessin)
    End Sub

    Private Sub ChargerUnFichierOutilToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChargerUnFichierOutilToolStripMenuItem.Click
        If OpenFileTool.ShowDialog() <> DialogResult.OK Then Exit Sub
        If OpenFileTool.FileName = "" Then Exit Sub
        OuvrirFichierXmlTool(OpenFileTool.FileName, MyFormdessin)
        chargeoutils()
    End Sub

    Private Sub EnregistrerCeFichierCommeFichierParDefaultToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnregistrerCeFichierCommeFichierParDefaultToolStripMenuItem.Click
        ' Writes default.lto in UserFolder without a dialog, replacing any file already there.
        SauvegardeFichierXmlTool(UserFolder & "\default.lto", MyFormdessin)
    End Sub

    Private Sub ChargerLeFichierParDéfautToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChargerLeFichierParDéfautToolStripMenuItem.Click
        OuvrirFichierXmlTool(UserFolder & "\default.lto", MyFormdessin) REM loads default list of tool
        chargeoutils()
    End Sub

    Private Sub ListeCuttingTools() REM loads list of cutting tool file
        Dim OneFic As String
        Dim Tbfic() As String

        ComboListe.Items.Clear()

        Try

            Dim OneCuttingToolFile As String = UserFolder
            ' If UserFolder does not contain that text, the path stays unchanged before
            ' \listoftools is appended.
            OneCuttingToolFile = OneCuttingToolFile.Replace("LANROVEL FAO", "TOOL CUT MANAGER")
            OneCuttingToolFile = OneCuttingToolFile + "\listoftools" REM list all cutting tool file
            Tbfic = System.IO.Directory.GetFileSystemEntries(OneCuttingToolFile)

            For Each OneFic In Tbfic
                ' Mid is 1-based, so starting at Len + 1 keeps the text right after the folder
                ' path. For example, "…\listoftools\a.lto" gives "\a.lto", and the next line
                ' strips the backslash to leave "a.lto".
                Dim ListCuttingTool As String = Mid(OneFic, Len(OneCuttingToolFile) + 1) REM Remove the first path to display only cutting tool file
                ListCuttingTool = Replace(ListCuttingTool, "\", "")
                ' IndexOf accepts ".lto" anywhere in the name, not only at the end.
                If System.IO.File.Exists(OneFic) And ListCuttingTool.IndexOf(".lto") <> -1 Then REM only cutting tool file
                    Dim SelListCuttingTool As String = ListCuttingTool
                    ComboListe.Items.Add(SelListCuttingTool) REM list of cutting tool file
                End If
            Next

            ' This throws when the combo is empty, as does GetFileSystemEntries when the folder is
            ' missing. The empty Catch swallows both, and the check below then disables the combo
            ' and the load button.
            ComboListe.SelectedIndex = 0
        Catch EX As Exception
        End Try

        If ComboListe.Items.Count = 0 Then
            ComboListe.Enabled = False
            BtnLoadListe.Enabled = False
        End If
    End Sub

    Private Sub BtnLoadListe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnLoadListe.Click
        Dim SelListCuttingTool As String = UserFolder
        SelListCuttingTool = SelListCuttingTool.Replace("LANROVEL FAO", "TOOL CUT MANAGER")
        ' Rebuilds the same folder path as ListeCuttingTools and appends the file name shown in
        ' the combo.
        SelListCuttingTool = SelListCuttingTool + "\listoftools" + "\" + ComboListe.Text REM path of selected cutting tool file
        OuvrirFichierXmlTool(SelListCuttingTool, MyFormdessin) REM loads selected cutting tool file
        chargeoutils()
    End Sub
End Class
