''' <summary>
''' Edits the script text tied to each machining action of a machine configuration and saves or
''' loads it as a file. The actions listed in ChoixAction come from charge_data_operation, and
''' ActionFromName maps the selected name to a row of TableauOpScript, whose column 0 holds the
''' script shown in Textscript; trouve_snap lists the tags that action's script can use. Enregistrer
''' copies the edited text back into the array and sets enr to mark unsaved changes. The menu items
''' and BtnSave pass the whole form to SauvegardeFichierXmlProc or OuvrirFichierXmlProc, and after a
''' save through a dialog fgp.Lister_configs is called so the owning form refreshes its
''' configuration list.
''' </summary>
Public Class Pross_Processeur
    ''' <summary>
    ''' Rows 0 to 100 by columns 0 to 10; only column 0 is read or written here, at the row given by
    ''' the action number.
    ''' </summary>
    Friend TableauOpScript(100, 10) As String
    ''' <summary>
    ''' Kept from the constructor so that saves can ask it to reload its list of configurations.
    ''' </summary>
    Friend fgp As Genere_prog
    ''' <summary>
    ''' True once a script has been stored in the array since the last save; FormClosed uses it to
    ''' decide whether to offer a save.
    ''' </summary>
    Friend enr As Boolean = False
    Sub New(ByVal fg As Genere_prog)
        fgp = fg
        InitializeComponent()
    End Sub

    Private Sub chargeChoixAction()
        ' Clearing first keeps a repeated call from adding every action twice.
        ChoixAction.Items.Clear()
        Dim ld As ArrayList = charge_data_operation()
        For Each a In ld
            ChoixAction.Items.Add(a)
        Next
        ' Setting the index raises SelectedIndexChanged, so the first action's script and tags
        ' appear at load; an empty action list would make this fail.
        ChoixAction.SelectedIndex = 0
    End Sub
    Private Sub ChoixAction_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChoixAction.SelectedIndexChanged
        ChargeActions()
    End Sub
    Private Sub ChargeActions()
        Dim i As Integer = ActionFromName(ChoixAction.SelectedItem)     ' charge le choix de l'action
        ' Action 12 and names not found (-1) show an empty script and "-" instead of tags.
        If i > -1 And i <> 12 Then                                      ' verifie si l'action existe
            Textscript.Text = TableauOpScript(ActionFromName(ChoixAction.SelectedItem), 0)
            Labelsnap.Text = trouve_snap(ActionFromName(ChoixAction.SelectedItem))
        Else
            Textscript.Text = ""
            Labelsnap.Text = "-"
        End If
    End Sub

    Private Sub Enregistrer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Enregistrer.Click
        enr = True
        ' Stores the text for any found action; the pink button and enr show that the array
        ' differs from the file.
        Dim i As Integer = ActionFromName(ChoixAction.SelectedItem)     ' charge le choix de l'action
        If i > -1 Then                                      ' verifie si l'action existe
            TableauOpScript(i, 0) = Textscript.Text
        End If
        BtnSave.BackColor = Color.Pink
    End Sub

    ''' <summary>
    ''' Builds the tag list for action number a, one tag per line. For example, a = 4 gives [val-s],
    ''' [val-f], [start-z], [end-z], [profil], [first-point], [tool-num]; a number with no Case,
    ''' such as 9, gives only [val-s] and [val-f].
    ''' </summary>
    Private Function trouve_snap(ByVal a As Integer) As String
        Dim retour As String
        Dim at As String = vbNewLine
        retour = ""
        Select Case a
            ' Cases 0 to 3 and 4 end without a trailing line break, while the later cases end with
            ' one.
            Case 0, 3 ' point stop
                retour = "[start-z]" & at
                retour &= "[end-z]" & at
                retour &= "[points]" & at
                retour &= "[first-point]" & at
                retour &= "[tool-num]"
            Case 1, 2 'spirale 
                retour = "[start-z]" & at
                retour &= "[end-z]" & at
                retour &= "[pas-z]" & at
                retour &= "[points]" & at
                retour &= "[first-point]" & at
                retour &= "[tool-num]"
            Case 4 'pocket
                retour = "[start-z]" & at
                retour &= "[end-z]" & at
                retour &= "[profil]" & at
                retour &= "[first-point]" & at
                retour &= "[tool-num]"
            Case 5 'Plan
                retour &= "[profil]" & at
            Case 6  'entaillage 
                retour &= "[font-profil]" & at
                retour &= "[tool-num]"
            Case 7 'gravure
                retour = "[profil]" & at
                retour &= "[tool-num]" & at
                retour &= "[start-z]" & at
                retour &= "[end-z]" & at
                retour &= "[pas-z]" & at
            Case 8 '3d profil
                retour = "[profil]" & at
                retour &= "[tool-num]" & at
                retour &= "[start-z]" & at
                retour &= "[end-z]" & at
                retour &= "[pas-z]" & at
            Case 20  ' trochoidal finition
                retour = "[trajet-finition]" & at
                retour &= "[trajet-semifinition]" & at
                retour &= "[trajet-approche]" & at
                retour &= "[trajet-intermediaire]" & at
                retour &= "[trajet-evidement]" & at
                retour &= "[all-evidement]" & at
                retour &= "[start-xy-evidement]" & at
                retour &= "[start-xy-trajet]" & at
                retour &= "[all-evidement]" & at
                retour &= "[tool-num]" & at
                retour &= "[start-z]" & at
                retour &= "[end-z]" & at
                retour &= "[pas-z]" & at
            Case 21  ' Ware japonnaise
                retour = "[profil]" & at
                retour &= "[tool-num]" & at
                retour &= "[start-z]" & at
                retour &= "[end-z]" & at
                retour &= "[pas-z]" & at
            Case 10   '3d usinage trochoidal 
                retour = "[trajet-ebauche]" & at
                retour &= "[trajet-semi-ebauche]" & at
                retour &= "[trajet-approche]" & at
                retour &= "[trajet-intermediaire]" & at
                retour &= "[trajet-passes]" & at
                retour &= "[start-zx]" & at
                retour &= "[tool-num]" & at
                retour &= "[vc]" & at
            Case 11   '3d finition en spirale 
                retour &= "[profil]" & at
                retour &= "[tool-num]" & at
                retour &= "[vc]" & at
        End Select

        ' The speed and feed tags are put in front of every action's list, whatever the Case.
        retour = "[val-s]" & at & "[val-f]" & at & retour
        Return retour
    End Function

    Private Sub EnregistrerCeFichierDeConfigurationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnregistrerCeFichierDeConfigurationToolStripMenuItem.Click
        SaveListProc.InitialDirectory = UserFolder & "\config cnc"
        ' Cancelling the dialog or leaving the name empty changes nothing.
        If SaveListProc.ShowDialog() = Windows.Forms.DialogResult.OK AndAlso SaveListProc.FileName <> "" Then
            enr = False
            PathFile.Text = SaveListProc.FileName
            BtnSave.Visible = True
            ' After this, BtnSave writes again to the path now held in PathFile without asking.
            SauvegardeFichierXmlProc(SaveListProc.FileName, Me)
            fgp.Lister_configs()
        End If
    End Sub

    Private Sub OuvrirUnFichierToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OuvrirUnFichierToolStripMenuItem.Click
        OpenFileProc.InitialDirectory = UserFolder & "\config cnc"
        If OpenFileProc.ShowDialog() = Windows.Forms.DialogResult.OK AndAlso OpenFileProc.FileName <> "" Then
            PathFile.Text = OpenFileProc.FileName
            BtnSave.Visible = True
            ' The loaded file replaces the form's data, so ChargeActions is needed to show the new
            ' script for the action already selected.
            OuvrirFichierXmlProc(OpenFileProc.FileName, Me)
            ChargeActions()
        End If
    End Sub


    Private Sub Pross_Processeur_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Closing asks only when edits were stored but not written; answering No discards them.
        If enr = True Then
            Dim retour As DialogResult = MessageBox.Show(Me, "Attention vous n'avez pas enregistrer les modifications de la machine ! Voulez vous enregistrer ?", "Attention", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            If retour = Windows.Forms.DialogResult.Yes Then
                ' This dialog starts under the application's startup folder rather than
                ' UserFolder.
                SaveListProc.InitialDirectory = System.Windows.Forms.Application.StartupPath & "\config cnc\milling"
                If SaveListProc.ShowDialog() = Windows.Forms.DialogResult.OK AndAlso SaveListProc.FileName <> "" Then
                    SauvegardeFichierXmlProc(SaveListProc.FileName, Me)
                    fgp.Lister_configs()
                End If
            End If
        End If
    End Sub

    Private Sub Pross_Processeur_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        chargeChoixAction()
        ' PathFile stays empty until a file is opened or saved through the menu.
        PathFile.Text = ""
    End Sub

    Private Sub BtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSave.Click
        ' Writes to the last opened or saved path and clears the unsaved marks set by
        ' Enregistrer_Click.
        SauvegardeFichierXmlProc(PathFile.Text, Me)
        BtnSave.BackColor = Color.Empty
        enr = False
    End Sub
End Class
