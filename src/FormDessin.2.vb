' Keeps numbered snapshots of the drawing, tidies drawing values and manages the list of machining
' operations shown in the CNC panel. Operations are rows of FonctionFao and FonctionFaoString, and
' a row is in use when its column 0 is nonzero. AjoutAction fills the first free row.
' reorganiseActionsFao, MonteFao and BaisseFao move rows by way of the oldFonctionFao buffers, and
' afficheActions rebuilds the panel from the rows in use. Preserve_Tableau saves the whole form as
' a numbered XML file, and supprimtableau clears the drawing, intersection and dimension tables.
Partial Public Class FormDessin
    Inherits System.Windows.Forms.Form

    ''''''''''''''''   FONCTIONS PERMETTANT D'ENREGISTRER LES DESSINS EN VUE D'UN ETAT ANTERIEUR   ''''''''''''''''''''
    ''''''''''''''''   FONCTIONS PERMETTANT D'ENREGISTRER LES DESSINS EN VUE D'UN ETAT ANTERIEUR   ''''''''''''''''''''
    ''''''''''''''''   FONCTIONS PERMETTANT D'ENREGISTRER LES DESSINS EN VUE D'UN ETAT ANTERIEUR   ''''''''''''''''''''

    Friend Sub Preserve_Tableau()
        ' Only on the first call are the counters set to zero, with oreta marking them as started,
        ' so the first snapshot is E0.ang.
        If oreta = 0 Then
            evalordre = 0 : valordre = 0 : oreta = 1
        End If
        Dim gl As String
        gl = valordre
        gl = "E" & gl
        Dim NomFichier As String
        NomFichier = InitialisePathUserMod.UserFolder & "\" & "Preserve" & "\" & gl & ".ang"
        Enregistrement_2010.SauvegardeFichierXml(NomFichier, Me, False)
        ' After E0.ang is saved, valordre becomes 1 so the next snapshot is E1.ang, and evalordre
        ' takes the same value.
        valordre = valordre + 1
        evalordre = valordre
    End Sub

    ''' <summary>
    ''' Rounds values 3 to 6 of drawing entry ent to three decimals, so 1.23456 becomes 1.235.
    ''' </summary>
    Friend Sub LisseObjet(ByVal ent As Integer)
        tableaudessin(3, ent) = Math.Round(tableaudessin(3, ent), 3)
        tableaudessin(4, ent) = Math.Round(tableaudessin(4, ent), 3)
        tableaudessin(5, ent) = Math.Round(tableaudessin(5, ent), 3)
        tableaudessin(6, ent) = Math.Round(tableaudessin(6, ent), 3)
    End Sub

    '###########################################################################################################################
    '###########################################################################################################################
    '############################################# PARTIE MANAGEMENT DU FAO2 D #################################################
    '###########################################################################################################################
    '###########################################################################################################################

    Friend Sub AjoutAction(ByVal a As Integer)
        Dim valvide As Integer
        valvide = TrouveOperationLibre()
        ' When all 1000 rows are taken the action is not stored, but the panel is still redrawn.
        If valvide <> -1 Then
            FonctionFao(valvide, 0) = 1
            FonctionFao(valvide, 1) = a
        End If

        Me.afficheActions()

    End Sub

    ''' <summary>
    ''' Returns the first row from 0 to 999 whose column 0 is zero, or -1 when none is free.
    ''' </summary>
    Friend Function TrouveOperationLibre() As Integer

        Dim i As Short, trouve As Integer = -1
        While i < 1000
            If FonctionFao(i, 0) = 0 Then
                trouve = i
                Exit While
            End If
            i = i + 1
        End While
        Return trouve

    End Function

    ''' <summary>
    ''' Empties the CNC panel and disposes the operation blocks it held.
    ''' </summary>
    Friend Sub videBlocsCnc()
        ' The controls are copied to an array first, so disposing them does not change the
        ' collection being walked. With no controls the array is empty and nothing is disposed.
        Dim anciensBlocs(FormP.CNCcontain.Controls.Count - 1) As Control
        FormP.CNCcontain.Controls.CopyTo(anciensBlocs, 0)
        FormP.CNCcontain.Controls.Clear()
        For Each ancienBloc As Control In anciensBlocs
            ancienBloc.Dispose()
        Next
    End Sub

    Friend Sub afficheActions()

        FormP.fd = Me

        Dim i As Integer
        Dim cncbloc As BlocCnc
        Dim cptaction As Integer
        Dim hauteUnAction As Integer
        Dim hauteEnCours As Integer

        Try
            videBlocsCnc()
        Catch ex As Exception
            MsgBox("partie clear")
        End Try

        cncbloc = Nothing
        Dim gl As String = ""

        Try

            ' Each row in use gets a block placed under the one before it. With blocks 40 high the
            ' tops are 0, 40 and 80, and only the first block has its haut control hidden.
            While i < 1000
                If FonctionFao(i, 0) <> 0 Then
                    ' vrai si action présente
                    ' création d'un bloc controler puis remplissage
                    cncbloc = New BlocCnc(Me, i)

                    ' gl records how far the loop got and is shown with any error message.
                    gl = "0"

                    If cptaction = 0 Then
                        cncbloc.haut.Visible = False
                    End If

                    gl = "1"

                    FormP.CNCcontain.Controls.Add(cncbloc)

                    gl = "2"


                    gl = "3"

                    hauteUnAction = cncbloc.Height
                    cncbloc.Top = hauteEnCours
                    cncbloc.Left = 0

                    hauteEnCours = hauteEnCours + hauteUnAction

                    gl = "4"

                    cptaction += 1

                End If

                i += 1

            End While

        Catch ex As Exception
            MsgBox(ex.Message & " " & gl)
        End Try

        ' Hides bas on the last block created. When no row is in use cncbloc is still Nothing, and
        ' the exception this raises is ignored.
        Try
            cncbloc.bas.Visible = False
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Packs the rows in use to the front and keeps their order, so rows 0, 3 and 7 become rows 0,
    ''' 1 and 2. The rows are copied into the old buffer, cleared, then copied back.
    ''' </summary>
    Friend Sub reorganiseActionsFao()
        Dim i As Integer = 0, id As Integer = 0

        ' purge old
        While i < 1000
            ' Clears column 0 of the first n old rows, where n is the number of old rows in use.
            If oldFonctionFao(i, 0) <> 0 Then
                oldFonctionFao(id, 0) = 0
                id += 1
            End If
            i += 1
        End While

        i = 0 : id = 0
        While i < 1000
            If FonctionFao(i, 0) <> 0 Then
                affecte_to_old(i, id)
                id += 1
            End If
            i += 1
        End While

        i = 0
        While i < 1000
            If FonctionFao(i, 0) <> 0 Then
                vide_fonction(i)
            End If
            i += 1
        End While

        i = 0 : id = 0
        While i < 1000
            If oldFonctionFao(i, 0) <> 0 Then
                affecte_to_new(i, id)
                id += 1
            End If
            i += 1
        End While

    End Sub

    ''' <summary>
    ''' Swaps row aid with row aid - 1 through old rows 0 and 1, so aid must be at least 1. With aid
    ''' = 3, rows 3 and 2 exchange.
    ''' </summary>
    Friend Sub MonteFao(ByVal aid As Integer)

        Dim i As Integer = 0, id As Integer = 0

        ' purge old
        While i < 1000
            If oldFonctionFao(i, 0) <> 0 Then
                oldFonctionFao(id, 0) = 0
                id += 1
            End If
            i += 1
        End While

        affecte_to_old(aid, 0)
        affecte_to_old(aid - 1, 1)

        affecte_to_new(0, aid - 1)
        affecte_to_new(1, aid)

    End Sub

    ''' <summary>
    ''' Does the same swap with row aid + 1, so with aid = 3, rows 3 and 4 exchange.
    ''' </summary>
    Friend Sub BaisseFao(ByVal aid As Integer)

        Dim i As Integer = 0, id As Integer = 0

        ' purge old
        While i < 1000
            If oldFonctionFao(i, 0) <> 0 Then
                oldFonctionFao(id, 0) = 0
                id += 1
            End If
            i += 1
        End While

        affecte_to_old(aid, 0)
        affecte_to_old(aid + 1, 1)

        affecte_to_new(0, aid + 1)
        affecte_to_new(1, aid)

    End Sub

    ''' <summary>
    ''' Copies all 21 columns of row a, both numbers and text, into old row b.
    ''' </summary>
    Private Sub affecte_to_old(ByVal a As Integer, ByVal b As Integer)
        Dim i As Integer
        i = 0
        While i < 21
            oldFonctionFao(b, i) = FonctionFao(a, i)
            oldFonctionFaoString(b, i) = FonctionFaoString(a, i)
            i += 1
        End While
    End Sub

    ''' <summary>
    ''' Copies all 21 columns of old row a back into row b.
    ''' </summary>
    Private Sub affecte_to_new(ByVal a As Integer, ByVal b As Integer)
        Dim i As Integer
        i = 0
        While i < 21
            FonctionFao(b, i) = oldFonctionFao(a, i)
            FonctionFaoString(b, i) = oldFonctionFaoString(a, i)
            i += 1
        End While
    End Sub

    ''' <summary>
    ''' Sets row a to zeros and empty strings, so TrouveOperationLibre treats it as free.
    ''' </summary>
    Private Sub vide_fonction(ByVal a As Integer)
        Dim i As Integer
        i = 0
        While i < 21
            FonctionFao(a, i) = 0
            FonctionFaoString(a, i) = ""
            i += 1
        End While
    End Sub

    Friend Sub supprimtableau()

        Dim c As Short
        c = 0
        ' Each of these loops stops at the first zero flag, so entries after a gap keep their
        ' values.
        While tableaudessin(1, c) <> 0
            tableaudessin(1, c) = 0
            c = c + 1
        End While

        c = 0
        While fichierintersec(3, c) <> 0
            fichierintersec(3, c) = 0
            c = c + 1
        End While
        c = 0
        While fichiercotation(1, c) <> 0
            fichiercotation(1, c) = 0
            c = c + 1
        End While
        ' textes et illustrations sont relus avec l'état : sans cela le retour les doublerait
        Textes = New CTextes() : Illustrations = New CIllustrations

    End Sub

    Private Sub validefaooutil20(ByVal XT As Single, ByVal YT As Single, ByVal ex As Single, ByVal ey As Single,
                                    ByVal accroval As Short, Optional ByVal IsTurn As Boolean = False)

        ' Passes the form itself along with the coordinates.
        Call CcmValideFaoOutil20(XT, YT, Me, ex, ey, accroval, IsTurn)

    End Sub

    Friend Sub ChargeProfilFAO20()

        ' charge les éléments dans la liste  
        Dim i As Integer
        ZoneProfil.Text = ""
        ' Writes profilString(0) to profilString(profilindex - 1), each followed by sl. When
        ' profilindex is 0 the box stays empty.
        While i < profilindex
            ZoneProfil.Text = ZoneProfil.Text & profilString(i) & sl
            i += 1
        End While

    End Sub

End Class
