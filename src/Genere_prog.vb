' Builds one CNC program text from the machining operations stored on the drawing form passed to
' the constructor, and either shows it in an editor window or hands it to an external simulator.
' On load the form lists the .par configuration files, reads datavc.xml into VC_table, fills
' listeVC, and restores the end-of-program line and VitesseMaxBroche from the drawing form.
' generesactions opens the selected configuration, walks the operation rows of FonctionFao, takes
' the template in TableauOpScript for each operation type, and replaces its bracketed tokens. The
' tokens take depths, tool numbers and path strings, plus S and F values that trouveS, trouveF and
' trouveF2 work out from MagOutils and the listeVC row. Closing the form copies the end line and
' maximum speed back to the drawing form, so the next instance starts from them.
Imports LANROVEL.Pross_Processeurs


Public Class Genere_prog

    ''' <summary>
    ''' Full paths of the .par files, one per entry of boxconfig and in the same order, so
    ''' boxconfig.SelectedIndex picks the path; it has room for 101 entries (0 to 100).
    ''' </summary>
    Dim AdressFichier(100) As String

    ''' <summary>
    ''' Script templates, read in column 0 with the row chosen by the operation type in
    ''' FonctionFao(operation, 1); it is Friend, so other code in the assembly can reach it.
    ''' </summary>
    Friend TableauOpScript(100, 10) As String

    ''' <summary>
    ''' Drawing form that owns the operation tables (FonctionFao, FonctionFaoString), the tool table
    ''' MagOutils, and the FinProg and VitesseMax settings that this form reads and writes back.
    ''' </summary>
    Dim fordes As FormDessin

    ''' <summary>
    ''' The drawing form is stored before InitializeComponent, so it is already set when the Load
    ''' handler reads FinProg and VitesseMax from it.
    ''' </summary>
    Public Sub New(ByVal fd As FormDessin)
        fordes = fd
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Must run after charge_data_vc has filled VC_table, because it only copies the names in
    ''' column 0 into listeVC.
    ''' </summary>
    Private Sub chargelistVc()
        'remplit le combobox  avec des combinaisons de vc disponibles
        Dim i As Short

        ' Only rows 0 to 99 are scanned; a row is shown only if its name is not empty, and in VB
        ' an unset (Nothing) entry also compares equal to "".
        While i < 100
            ' listeVC.SelectedIndex is later used directly as a VC_table row index, so list
            ' position and row number must agree; they do because charge_data_vc fills rows from 0
            ' with no gaps.
            If VC_table(i, 0) <> "" Then
                listeVC.Items.Add(VC_table(i, 0))
            End If
            i += 1
        End While

        ' Raises an exception if no name was added, because index 0 does not exist in an empty
        ' list.
        listeVC.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Fills VC_table from the XML file at path s: one row per "nom" element, with column 0 the
    ''' name and columns 1 to 4 the carbure_eb, carbure_fi, ars_eb and ars_fi texts as strings.
    ''' </summary>
    Sub charge_data_vc(ByVal s As String)
        Dim documentXML As New Xml.XmlDocument
        documentXML.Load(s)
        Dim lesvc As Xml.XmlNodeList
        Dim i As Integer = -1
        Dim x As Integer
        ' GetElementsByTagName returns every "vc" element at any depth below the root, in document
        ' order, not just direct children.
        lesvc = documentXML.DocumentElement.GetElementsByTagName("vc")
        'on scanne le fichier xml pour obtentir les dimensions utiles
        For Each descendant As Xml.XmlNode In lesvc

            For Each enfant As Xml.XmlNode In descendant.ChildNodes

                ' Each "nom" starts a new row, so the row counter moves on per name and not per vc
                ' element; two nom children in one vc give two rows, and a vc with no nom writes
                ' its values into the previous row.
                If enfant.LocalName = "nom" Then
                    i += 1
                    VC_table(i, 0) = enfant.InnerText

                End If

                ' Value children are written into the current row whatever their order relative to
                ' nom among siblings, provided a nom has already been seen.
                If enfant.LocalName = "carbure_eb" Then
                    VC_table(i, 1) = enfant.InnerText
                End If

                If enfant.LocalName = "carbure_fi" Then
                    VC_table(i, 2) = enfant.InnerText
                End If
                If enfant.LocalName = "ars_eb" Then
                    VC_table(i, 3) = enfant.InnerText
                End If
                If enfant.LocalName = "ars_fi" Then
                    VC_table(i, 4) = enfant.InnerText
                End If

            Next

            x = 0

        Next

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim fbp As New Pross_Processeur(Me)
        fbp.Show()

    End Sub


    ''' <summary>
    ''' Rebuilds boxconfig from the "config cnc" folder under UserFolder and refills AdressFichier
    ''' at the same indexes; entries of AdressFichier past the new count keep their old paths.
    ''' </summary>
    Public Sub Lister_configs()

        Me.boxconfig.Items.Clear()

        Dim EnrMachineDirectory As String
        ' The trailing backslash makes Len(EnrMachineDirectory) + 1 point at the first character
        ' of the entry name in the Mid call below.
        EnrMachineDirectory = UserFolder & "\config cnc\"

        'affiche la liste des fichiers de configuration
        Try
            Dim SousFichiers() As String = System.IO.Directory.GetFileSystemEntries(EnrMachineDirectory)
            Dim Fichier As String
            Dim compteur As Integer
            Dim sfich As String
            Dim sfich2 As String

            For Each Fichier In SousFichiers
                ' Cuts the directory prefix from the full path. For example, "…\config
                ' cnc\tour.par" becomes "tour.par".
                sfich = Mid(Fichier, Len(EnrMachineDirectory) + 1)
                ' Removes any backslash left in the name, so a subfolder entry is reduced to a
                ' bare name, and the File.Exists test below then filters it out.
                sfich = Replace(sfich, "\", "")

                ' Matches ".par" anywhere in the name, not only at the end; VB's And evaluates
                ' both sides, so IndexOf runs even for directories.
                If System.IO.File.Exists(Fichier) And sfich.IndexOf(".par") <> -1 Then
                    sfich2 = sfich
                    sfich2 = sfich2.Replace(".par", "")
                    boxconfig.Items.Add(sfich2)
                    ' Stored at the same position as the item just added to boxconfig, which keeps
                    ' the combo index and the path index in step.
                    AdressFichier(compteur) = Fichier
                    compteur += 1
                End If

            Next
        Catch ex As Exception
            MsgBox(ex.Message)

        End Try

        ' Selecting the first entry fails when no config was found; the empty handler then leaves
        ' the combo with no selection.
        Try
            Me.boxconfig.SelectedIndex = 0
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Writes the end-of-program text and the maximum speed back to the drawing form, and
    ''' Genere_prog_Load reads them back when the form is opened again.
    ''' </summary>
    Private Sub Genere_prog_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        fordes.FinProg = FinProgLine.Text
        fordes.VitesseMax = VitesseMaxBroche.Value

    End Sub

    ''' <summary>
    ''' Order matters: the configs are listed first, then VC_table is loaded before chargelistVc
    ''' reads it, and the saved settings are restored last.
    ''' </summary>
    Private Sub Genere_prog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Lister_configs()
        ' The XML is read from the data folder under UserFolder; a missing or malformed file
        ' raises out of the Load handler, because charge_data_vc does not catch it.
        charge_data_vc(UserFolder & "\data\datavc.xml")
        chargelistVc()
        FinProgLine.Text = fordes.FinProg
        VitesseMaxBroche.Value = fordes.VitesseMax
        ' 165 is the collapsed height that BtnOptions_Click tests for, so the options panel starts
        ' hidden.
        Me.Height = 165
    End Sub

    ''' <summary>
    ''' Simulgo chooses the output: False opens an editprog window with the text, True writes it to
    ''' prog_temp_adf.txt for the simulator.
    ''' </summary>
    Friend Sub generesactions(Optional ByVal Simulgo As Boolean = False)

        '**********************************************************************************************
        'routine qui génere le script des opérations, à partir des fonctions définies dans le pross_fao
        '**********************************************************************************************

        OuvrirFichierXmlProc(AdressFichier(boxconfig.SelectedIndex), Me)

        ' On genere le script de la routine cnc à créer

        Dim operation As Integer      'compteur d'operation
        ' CR LF pair, added after every operation block and before the end-of-program line.
        Dim entet_text As String = Chr(13) & Chr(10)  'saut de ligne en texte
        Dim stringconstruct As String = ""
        Dim stringnewline As String = ""

        ' Rows 0 to 999 of FonctionFao are all visited, in order, so the program text follows the
        ' row order of the operations.
        While operation < 1000
            ' A zero in column 0 marks an unused row; it is skipped whatever the other columns
            ' hold.
            If fordes.FonctionFao(operation, 0) <> 0 Then
                'specifie à partir de quel scripts à balayer

                ' TypeOp = 1     'regle type convexe
                ' TypeOp = 2   'regle type Concave
                ' TypeOp = 3   'regle type Poly 2d

                Select Case fordes.FonctionFao(operation, 1)

                    ' Types 0 to 3 fill depth, tool, point list and first-point tokens; an
                    ' operation type not listed in this Select adds nothing to the program.
                    Case 0, 1, 2, 3
                        Try
                            ' The template row is the operation type itself. For example, type 3
                            ' reads TableauOpScript(3, 0).
                            stringnewline = TableauOpScript( _
                                fordes.FonctionFao(operation, 1), _
                                0)
                            stringnewline = Replace(stringnewline, "[tool-num]", fordes.FonctionFao(operation, 20).ToString)
                            stringnewline = Replace(stringnewline, "[end-z]", fordes.FonctionFao(operation, 3).ToString)
                            stringnewline = Replace(stringnewline, "[start-z]", fordes.FonctionFao(operation, 2).ToString)

                            stringnewline = Replace(stringnewline, "[points]", fordes.FonctionFaoString(operation, 0).ToString)
                            stringnewline = Replace(stringnewline, "[first-point]", fordes.FonctionFaoString(operation, 1).ToString)

                            ' Type 2 does not use the tool table for S and F: S is fixed at 200,
                            ' and F is 200 times column 4. For example, a column 4 value of 0.5
                            ' gives F = 100.
                            If fordes.FonctionFao(operation, 1) <> 2 Then
                                stringnewline = Replace(stringnewline, "[val-s]", trouveS(fordes.FonctionFao(operation, 20)).ToString)
                                stringnewline = Replace(stringnewline, "[val-f]", trouveF(fordes.FonctionFao(operation, 20)).ToString)
                                stringnewline = Replace(stringnewline, "[val-f/2]", trouveF2(fordes.FonctionFao(operation, 20)).ToString)
                            Else
                                stringnewline = Replace(stringnewline, "[val-s]", "200")
                                stringnewline = Replace(stringnewline, "[val-f]", CInt(200 * fordes.FonctionFao(operation, 4)))
                            End If

                            stringnewline = Replace(stringnewline, "[pas-z]", fordes.FonctionFao(operation, 4).ToString)
                        Catch ex As Exception
                            MsgBox(ex.Message)
                        End Try

                        stringconstruct += stringnewline & entet_text

                    ' Drilling types 4 and 11 share one template logic; they differ only in the
                    ' template row the type selects.
                    Case 4, 11 ' perçage

                        ' Errors in this case are shown, and the text reached so far is still
                        ' appended.
                        Try
                            stringnewline = TableauOpScript( _
                                fordes.FonctionFao(operation, 1), _
                                0)
                            stringnewline = Replace(stringnewline, "[start-z]", fordes.FonctionFao(operation, 2).ToString)
                            stringnewline = Replace(stringnewline, "[end-z]", fordes.FonctionFao(operation, 3).ToString)
                            stringnewline = Replace(stringnewline, "[tool-num]", fordes.FonctionFao(operation, 20).ToString)

                            stringnewline = Replace(stringnewline, "[profil]", fordes.FonctionFaoString(operation, 0).ToString)
                            stringnewline = Replace(stringnewline, "[first-point]", fordes.FonctionFaoString(operation, 1).ToString)

                            stringnewline = Replace(stringnewline, "[val-s]", trouveS(fordes.FonctionFao(operation, 20)).ToString)
                            stringnewline = Replace(stringnewline, "[val-f]", trouveF(fordes.FonctionFao(operation, 20)).ToString)
                            stringnewline = Replace(stringnewline, "[val-f/2]", trouveF2(fordes.FonctionFao(operation, 20)).ToString)

                            ' Column 5 of the tool record, plus one, picks VC_table column 1 to 4.
                            ' For example, a value of 2 selects column 3, which holds the ars_eb
                            ' text of the chosen listeVC row.
                            Dim nterm As Integer = fordes.MagOutils(fordes.FonctionFao(operation, 20), 5) + 1
                            stringnewline = Replace(stringnewline, "[vc]", VC_table(listeVC.SelectedIndex, nterm).ToString)

                        Catch ex As Exception
                            MsgBox(ex.Message)
                        End Try
                        stringconstruct += stringnewline & entet_text

                        ' TypeOp = 5    'regle de poche interne
                    Case 5
                        ' Case 5 has no Try, so an exception here leaves generesactions and goes
                        ' to its caller.
                        stringnewline = TableauOpScript( _
                        fordes.FonctionFao(operation, 1), _
                        0)
                        stringnewline = Replace(stringnewline, "[tool-num]", fordes.FonctionFao(operation, 20).ToString)
                        stringnewline = Replace(stringnewline, "[val-s]", trouveS(fordes.FonctionFao(operation, 20)).ToString)
                        stringnewline = Replace(stringnewline, "[val-f]", trouveF(fordes.FonctionFao(operation, 20)).ToString)
                        stringnewline = Replace(stringnewline, "[val-f/2]", trouveF2(fordes.FonctionFao(operation, 20)).ToString)

                        ' FonctionFaoString column 2 names the pocket kind; if it is neither
                        ' "PocheCirculaire" nor "PocheQuelconque", the [profil] token stays in the
                        ' text as it is.
                        If fordes.FonctionFaoString(operation, 2) = "PocheCirculaire" Then
                            'génerer l'operation poche circulaire
                            stringnewline = Replace(stringnewline, "[profil]", genere_cycle_poche_circulaire(fordes.FonctionFao(operation, 2), _
                                                    fordes.FonctionFao(operation, 3), fordes.FonctionFao(operation, 10), _
                                                    fordes.FonctionFao(operation, 4), New PointF(fordes.FonctionFao(operation, 6), _
                                                    fordes.FonctionFao(operation, 7)), fordes.FonctionFao(operation, 5), fordes.FonctionFao(operation, 8), _
                                                    fordes.FonctionFaoString(operation, 0), fordes.FonctionFao(operation, 10)))


                        End If
                        ' The call passes the same columns as the circular case: start and end
                        ' depth from 2 and 3, column 10 both as rayon and as the descent type,
                        ' column 4 as the pass count, centre from 6 and 7, column 5 as finition,
                        ' column 8 as rayonfraise.
                        If fordes.FonctionFaoString(operation, 2) = "PocheQuelconque" Then


                            stringnewline = Replace(stringnewline, "[profil]", genere_cycle_poche_queconque(fordes.FonctionFao(operation, 2), _
                                                  fordes.FonctionFao(operation, 3), fordes.FonctionFao(operation, 10), _
                                                  fordes.FonctionFao(operation, 4), New PointF(fordes.FonctionFao(operation, 6), _
                                                  fordes.FonctionFao(operation, 7)), fordes.FonctionFao(operation, 5), fordes.FonctionFao(operation, 8), _
                                                  fordes.FonctionFaoString(operation, 0), fordes.FonctionFao(operation, 10)))


                        End If

                        stringconstruct += stringnewline & entet_text

                        'PRECFINI
                    Case 6
                        Try
                            stringnewline = TableauOpScript( _
                            fordes.FonctionFao(operation, 1), _
                            0)
                            stringnewline = Replace(stringnewline, "[tool-num]", fordes.FonctionFao(operation, 20).ToString)
                            ' Type 6 replaces only [font-profil], taken from string column 1,
                            ' apart from the tool and speed tokens.
                            stringnewline = Replace(stringnewline, "[font-profil]", fordes.FonctionFaoString(operation, 1).ToString)

                            stringnewline = Replace(stringnewline, "[val-s]", trouveS(fordes.FonctionFao(operation, 20)).ToString)
                            stringnewline = Replace(stringnewline, "[val-f]", trouveF(fordes.FonctionFao(operation, 20)).ToString)
                            stringnewline = Replace(stringnewline, "[val-f/2]", trouveF2(fordes.FonctionFao(operation, 20)).ToString)
                        Catch ex As Exception
                            MsgBox(ex.Message)
                        End Try

                        stringconstruct += stringnewline & entet_text


                        'DSGROSSIERE
                    Case 7
                        Try
                            stringnewline = TableauOpScript( _
                                fordes.FonctionFao(operation, 1), _
                                0)
                            stringnewline = Replace(stringnewline, "[tool-num]", fordes.FonctionFao(operation, 20).ToString)
                            stringnewline = Replace(stringnewline, "[profil]", fordes.FonctionFaoString(operation, 0).ToString)


                            stringnewline = Replace(stringnewline, "[val-s]", trouveS(fordes.FonctionFao(operation, 20)).ToString)
                            ' In type 7, both [val-f] and [val-f/2] receive the halved trouveF2
                            ' value.
                            stringnewline = Replace(stringnewline, "[val-f]", trouveF2(fordes.FonctionFao(operation, 20)).ToString)
                            stringnewline = Replace(stringnewline, "[val-f/2]", trouveF2(fordes.FonctionFao(operation, 20)).ToString)

                        Catch ex As Exception
                            MsgBox(ex.Message)
                        End Try

                        stringconstruct += stringnewline & entet_text

                        'DSFI
                    Case 8
                        Try
                            stringnewline = TableauOpScript( _
                                fordes.FonctionFao(operation, 1), _
                                0)
                            stringnewline = Replace(stringnewline, "[tool-num]", fordes.FonctionFao(operation, 20).ToString)
                            stringnewline = Replace(stringnewline, "[profil]", fordes.FonctionFaoString(operation, 0).ToString)


                            stringnewline = Replace(stringnewline, "[val-s]", trouveS(fordes.FonctionFao(operation, 20)).ToString)
                            stringnewline = Replace(stringnewline, "[val-f]", trouveF(fordes.FonctionFao(operation, 20)).ToString)
                            stringnewline = Replace(stringnewline, "[val-f/2]", trouveF2(fordes.FonctionFao(operation, 20)).ToString)

                            ' Depths are passed through CInt, so they lose their fraction with VB
                            ' banker's rounding. For example, -2.5 becomes -2 and -3.5 becomes -4.
                            stringnewline = Replace(stringnewline, "[start-z]", CInt(fordes.FonctionFao(operation, 2)).ToString)
                            stringnewline = Replace(stringnewline, "[end-z]", CInt(fordes.FonctionFao(operation, 3)).ToString)
                            stringnewline = Replace(stringnewline, "[pas-z]", CInt(fordes.FonctionFao(operation, 4)).ToString)

                        Catch ex As Exception
                            MsgBox(ex.Message)
                        End Try

                        stringconstruct += stringnewline & entet_text

                        'CONTOURFI
                    Case 9
                        Try
                            ' Type 9 fills the same tokens from the same columns as type 8; only
                            ' the template row differs.
                            stringnewline = TableauOpScript(fordes.FonctionFao(operation, 1), 0)
                            stringnewline = Replace(stringnewline, "[tool-num]", fordes.FonctionFao(operation, 20).ToString)
                            stringnewline = Replace(stringnewline, "[profil]", fordes.FonctionFaoString(operation, 0).ToString)

                            stringnewline = Replace(stringnewline, "[val-s]", trouveS(fordes.FonctionFao(operation, 20)).ToString)
                            stringnewline = Replace(stringnewline, "[val-f]", trouveF(fordes.FonctionFao(operation, 20)).ToString)
                            stringnewline = Replace(stringnewline, "[val-f/2]", trouveF2(fordes.FonctionFao(operation, 20)).ToString)

                            stringnewline = Replace(stringnewline, "[start-z]", CInt(fordes.FonctionFao(operation, 2)).ToString)
                            stringnewline = Replace(stringnewline, "[end-z]", CInt(fordes.FonctionFao(operation, 3)).ToString)
                            stringnewline = Replace(stringnewline, "[pas-z]", CInt(fordes.FonctionFao(operation, 4)).ToString)

                        Catch ex As Exception
                            MsgBox(ex.Message)
                        End Try

                        stringconstruct += stringnewline & entet_text

                        'SURFACAGE
                    Case 20
                        Try

                            stringnewline = TableauOpScript(fordes.FonctionFao(operation, 1), 0)
                            stringnewline = Replace(stringnewline, "[tool-num]", fordes.FonctionFao(operation, 20).ToString)

                            ' Surfacing takes its path pieces from string columns 4 to 11: four
                            ' paths, the whole recess text, and two XY start points.
                            stringnewline = Replace(stringnewline, "[trajet-finition]", fordes.FonctionFaoString(operation, 4).ToString)
                            stringnewline = Replace(stringnewline, "[trajet-semifinition]", fordes.FonctionFaoString(operation, 5).ToString)

                            stringnewline = Replace(stringnewline, "[trajet-approche]", fordes.FonctionFaoString(operation, 6).ToString)

                            stringnewline = Replace(stringnewline, "[trajet-intermediaire]", fordes.FonctionFaoString(operation, 7).ToString)
                            stringnewline = Replace(stringnewline, "[trajet-evidement]", fordes.FonctionFaoString(operation, 8).ToString)
                            stringnewline = Replace(stringnewline, "[all-evidement]", fordes.FonctionFaoString(operation, 9).ToString)

                            stringnewline = Replace(stringnewline, "[start-xy-trajet]", fordes.FonctionFaoString(operation, 10).ToString)
                            stringnewline = Replace(stringnewline, "[start-xy-evidement]", fordes.FonctionFaoString(operation, 11).ToString)

                            stringnewline = Replace(stringnewline, "[val-s]", trouveS(fordes.FonctionFao(operation, 20)).ToString)
                            stringnewline = Replace(stringnewline, "[val-f]", trouveF(fordes.FonctionFao(operation, 20)).ToString)
                            stringnewline = Replace(stringnewline, "[val-f/2]", trouveF2(fordes.FonctionFao(operation, 20)).ToString)

                            stringnewline = Replace(stringnewline, "[start-z]", CInt(fordes.FonctionFao(operation, 2)).ToString)
                            stringnewline = Replace(stringnewline, "[end-z]", CInt(fordes.FonctionFao(operation, 3)).ToString)
                            stringnewline = Replace(stringnewline, "[pas-z]", CInt(fordes.FonctionFao(operation, 4)).ToString)

                        Catch ex As Exception
                            MsgBox(ex.Message)
                        End Try

                        stringconstruct += stringnewline & entet_text

                    Case 21 'filetage


                        Try
                            stringnewline = TableauOpScript( _
                                fordes.FonctionFao(operation, 1), _
                                0)
                            stringnewline = Replace(stringnewline, "[tool-num]", fordes.FonctionFao(operation, 20).ToString)
                            ' Threading takes [profil] from string column 2, where the other
                            ' profile types read string column 0.
                            stringnewline = Replace(stringnewline, "[profil]", fordes.FonctionFaoString(operation, 2).ToString)
                            stringnewline = Replace(stringnewline, "[val-s]", trouveS(fordes.FonctionFao(operation, 20)).ToString)
                            stringnewline = Replace(stringnewline, "[val-f]", trouveF(fordes.FonctionFao(operation, 20)).ToString)
                            stringnewline = Replace(stringnewline, "[val-f/2]", trouveF2(fordes.FonctionFao(operation, 20)).ToString)
                            stringnewline = Replace(stringnewline, "[start-z]", CInt(fordes.FonctionFao(operation, 2)).ToString)
                            stringnewline = Replace(stringnewline, "[end-z]", CInt(fordes.FonctionFao(operation, 3)).ToString)
                            stringnewline = Replace(stringnewline, "[pas-z]", CInt(fordes.FonctionFao(operation, 4)).ToString)
                        Catch ex As Exception
                            MsgBox(ex.Message)
                        End Try
                        stringconstruct += stringnewline & entet_text

                        'CHANFREINOP
                    Case 10

                        ' The template is read outside the Try, so an invalid type row raises out
                        ' of generesactions here.
                        stringnewline = TableauOpScript( _
                                fordes.FonctionFao(operation, 1), _
                                0)
                        ' Stays 0 if column 20 cannot be read; the message below warns, but the
                        ' block is still built with tool 0.
                        Dim outil As Integer = 0
                        Try


                        outil = fordes.FonctionFao(operation, 20)
                        Catch ex As Exception

                        End Try
                        If outil = 0 Then
                            MsgBox("Pas d'outil / no tool !")
                        End If

                        stringnewline = Replace(stringnewline, "[tool-num]", outil.ToString)
                        stringnewline = Replace(stringnewline, "[trajet-passes]", fordes.FonctionFaoString(operation, 10))
                        stringnewline = Replace(stringnewline, "[trajet-intermediaire]", fordes.FonctionFaoString(operation, 9))
                        stringnewline = Replace(stringnewline, "[trajet-approche]", fordes.FonctionFaoString(operation, 8))
                        stringnewline = Replace(stringnewline, "[trajet-semi-ebauche]", fordes.FonctionFaoString(operation, 7))
                        stringnewline = Replace(stringnewline, "[trajet-ebauche]", fordes.FonctionFaoString(operation, 6))
                        ' Z comes from column 6 and X is twice column 7, both rounded to 2
                        ' decimals. For example, -15 and 12.5 give "Z-15 X25".
                        Dim start_zx As String
                        start_zx = "Z" & Math.Round(fordes.FonctionFao(operation, 6), 2).ToString
                        start_zx = start_zx & " X" & Math.Round((fordes.FonctionFao(operation, 7)) * 2, 2).ToString
                        stringnewline = Replace(stringnewline, "[start-zx]", start_zx)

                        ' The feed here is MagOutils column 7 used directly, not through trouveval
                        ' as in trouveF, and it falls back to 0.1 when the tool record cannot be
                        ' read.
                        Dim avanceoutil As Single = 0.1
                        Try
                            avanceoutil = fordes.MagOutils(outil, 7)
                        Catch ex As Exception

                        End Try
                        stringnewline = Replace(stringnewline, "[val-f]", avanceoutil.ToString)
                        ' Half the feed, rounded to 2 decimals. For example, 0.2 gives 0.1.
                        stringnewline = Replace(stringnewline, "[val-f/2]", Math.Round(avanceoutil / 2, 2).ToString)
                        ' Same VC_table column choice as in drilling, from tool column 5 plus one;
                        ' this line is not inside a Try, so a bad index raises out of
                        ' generesactions.
                        stringnewline = Replace(stringnewline, "[vc]", LANROVEL.VC_table(listeVC.SelectedIndex, CDbl(fordes.MagOutils(outil, 5) + 1)).ToString)
                        stringnewline = Replace(stringnewline, "[val-s]", trouveS(outil).ToString)

                        stringconstruct = stringconstruct & stringnewline & entet_text


                    ' Type 12 inserts the text of string column 0 as it stands, with no template
                    ' or token replacement.
                    Case 12
                        stringconstruct = stringconstruct _
                        & fordes.FonctionFaoString(operation, 0) & entet_text


                End Select
            End If
            operation += 1

        End While

        ' In editor mode, FinProgLine is passed to newprog separately; in simulator mode it is
        ' joined to the file text after an extra line break.
        If Simulgo = False Then

            '_______________________________________________________________________________________________
            'affichage du nouveau code parsé
            '_______________________________________________________________________________________________

            Dim editprog As New editprog(Me)
            editprog.newprog(stringconstruct, FinProgLine.Text)
            editprog.Show()
        Else
            ' GoSimulCNC_Click passes this same path to the simulator, so the file must be written
            ' before the process starts.
            WriteTexte(UserFolder & "\data\prog_temp_adf.txt", stringconstruct + entet_text + FinProgLine.Text)
        End If


    End Sub
    ''' <summary>
    ''' Builds a multi-pass pocket: rapid move above the centre, feed to prof_depart + 0.5, then
    ''' NBpasse equal Z steps, each one followed by the same profilpasse text. prof_fin + finition
    ''' is the last depth reached.
    ''' </summary>
    Function genere_cycle_poche_circulaire(ByVal prof_depart As Single, ByVal prof_fin As Single, ByVal rayon As Single, ByVal NBpasse As Integer, _
                                           ByVal Pcentre As PointF, ByVal finition As Single, ByVal rayonfraise As Single, ByVal _
                                           profilpasse As String, ByVal typdesc As Short) As String

        ' With prof_depart 0, the first reference height is 0.5, and every depth step is measured
        ' from it.
        Dim passe_z As Single = prof_depart + 0.5  'initialise la première hauteur de passe
        Dim entet_text As String = Chr(13) & Chr(10) 'saut de ligne en texte
        Dim sequenceprog As String

        sequenceprog = "G0 X" & Pcentre.X & "  Y" & Pcentre.Y _
        & " Z" & prof_depart + 2 & entet_text

        sequenceprog = sequenceprog & "G1 Z" & prof_depart + 0.5 & entet_text

        Dim deltapasse_z As Single
        ' Worked example: prof_depart 0, prof_fin -10, finition 0.5 and NBpasse 3 give (-10 + 0.5
        ' - 0.5) / 3 = -3.333, so the passes sit at -2.83, -6.17 and -9.5. With NBpasse 0 the
        ' Single division gives no exception, and the loop is skipped.
        deltapasse_z = (prof_fin + finition - passe_z) / NBpasse

        Dim compteur As Integer = 0
        ' The pass count sets the number of times profilpasse is repeated, and it is added
        ' unchanged at each depth.
        While compteur < NBpasse
            ' The bracketed label shows the unrounded depth, while the G1 move below uses it
            ' rounded to 2 decimals.
            sequenceprog = sequenceprog & "(PASSE PROF Z" & passe_z + deltapasse_z & ")" & entet_text

            ' typdesc 0 plunges straight down with G1; any other value inserts the text from
            ' génère_descente_elicoidale, built from the centre, the current height, rayonfraise
            ' and the step.
            If typdesc = 0 Then
                sequenceprog = sequenceprog & "G1 Z" & Math.Round(passe_z + deltapasse_z, 2) & entet_text
            Else
                'descente elicoidale
                sequenceprog = sequenceprog & génère_descente_elicoidale(Pcentre, passe_z, rayonfraise, deltapasse_z)
            End If

            sequenceprog = sequenceprog & profilpasse

            ' The height moves on only after the pass text is written, so each step starts from
            ' the depth of the pass before it.
            passe_z = passe_z + deltapasse_z

            compteur += 1

        End While

        ' Ends with a rapid move back above the centre at prof_depart + 2, with G40 on the same
        ' line.
        sequenceprog = sequenceprog & "G0 G40 X" & Pcentre.X & "  Y" & Pcentre.Y _
        & " Z" & prof_depart + 2 & entet_text

        Return sequenceprog

    End Function

    ''' <summary>
    ''' Same steps and same text as genere_cycle_poche_circulaire for the same arguments; the two
    ''' are chosen by the pocket kind in generesactions.
    ''' </summary>
    Function genere_cycle_poche_queconque(ByVal prof_depart As Single, ByVal prof_fin As Single, ByVal rayon As Single, ByVal NBpasse As Integer, _
                                          ByVal Pcentre As PointF, ByVal finition As Single, ByVal rayonfraise As Single, ByVal _
                                           profilpasse As String, ByVal typdesc As Short) As String

        Dim passe_z As Single = prof_depart + 0.5  'initialise la première hauteur de passe
        Dim entet_text As String = Chr(13) & Chr(10) 'saut de ligne en texte
        Dim sequenceprog As String


        sequenceprog = "G0 X" & Pcentre.X & "  Y" & Pcentre.Y _
        & " Z" & prof_depart + 2 & entet_text

        sequenceprog = sequenceprog & "G1 Z" & prof_depart + 0.5 & entet_text

        Dim deltapasse_z As Single
        deltapasse_z = (prof_fin + finition - passe_z) / NBpasse

        Dim compteur As Integer = 0
        While compteur < NBpasse
            sequenceprog = sequenceprog & "(PASSE PROF Z" & passe_z + deltapasse_z & ")" & entet_text
            If typdesc = 0 Then
                sequenceprog = sequenceprog & "G1 Z" & Math.Round(passe_z + deltapasse_z, 2) & entet_text
            Else
                'descente elicoidale
                sequenceprog = sequenceprog & génère_descente_elicoidale(Pcentre, passe_z, rayonfraise, deltapasse_z)
            End If

            sequenceprog = sequenceprog & profilpasse

            passe_z = passe_z + deltapasse_z

            compteur += 1

        End While

        sequenceprog = sequenceprog & "G0 G40 X" & Pcentre.X & "  Y" & Pcentre.Y _
        & " Z" & prof_depart + 2 & entet_text

        Return sequenceprog


    End Function

    ''' <summary>
    ''' Computes the S value for a tool as Vc × 318 / (2 × MagOutils column 2), capped at
    ''' VitesseMaxBroche. Vc comes from VC_table at the listeVC row and at column (tool column 5 +
    ''' 1).
    ''' </summary>
    Private Function trouveS(ByVal numtool As Integer) As Integer

        Try


            Dim cbvc As Integer = listeVC.SelectedIndex

            ' Doubled in the formula below. For example, Vc 100 with column 2 equal to 5 gives 100
            ' × 318 / 10 = 3180, which becomes 3000 if VitesseMaxBroche is 3000.
            Dim DiametOutil As Single = fordes.MagOutils(numtool, 2)

            Dim nterm As Integer = fordes.MagOutils(numtool, 5) + 1

            Dim VcTrouve As Double = VC_table(cbvc, nterm)

            'Vs=318*Vc/D

            Dim Svaleur As Integer = Math.Round(VcTrouve * 318 / (DiametOutil * 2))

            ' The cap applies after rounding, so the returned value never exceeds the
            ' VitesseMaxBroche setting.
            If Svaleur > CInt(VitesseMaxBroche.Value) Then
                Svaleur = VitesseMaxBroche.Value
            End If

            Return Svaleur

        Catch ex As Exception
            ' Any failure gives 1000, such as no listeVC selection (index -1), a bad tool number,
            ' a text Vc that cannot convert, or a zero column 2 whose infinite result cannot fit
            ' an Integer.
            Return 1000

        End Try


    End Function


    ''' <summary>
    ''' Feed = S * trouveval(column 7) * trouveval(column 6). As in trouveS, S here is limited
    ''' by VitesseMaxBroche. Any error returns 10.
    ''' </summary>
    Private Function trouveF(ByVal numtool As Integer) As Integer

        Try

            Dim cbvc As Integer = listeVC.SelectedIndex

            Dim DiametOutil As Single = fordes.MagOutils(numtool, 2)

            Dim nterm As Integer = fordes.MagOutils(numtool, 5) + 1

            Dim VcTrouve As Double = VC_table(cbvc, nterm)
            ' Repeats the capped S computation of trouveS, so F grows with S up to the speed cap.
            Dim Svaleur As Integer = Math.Round(VcTrouve * 318 / (DiametOutil * 2))
            If Svaleur > CInt(VitesseMaxBroche.Value) Then
                Svaleur = VitesseMaxBroche.Value
            End If

            Dim valenfoncement As Single
            'trouve la valeur d'enfoncement à partir de son nombre entier
            valenfoncement = Enregistrement_2010.trouveval(fordes.MagOutils(numtool, 7))


            Dim Fvaleur As Integer

            ' CInt rounds the product. For example, if S is 3000 and the two trouveval results are
            ' 0.05 and 2, F is 300.
            Fvaleur = CInt(Svaleur * valenfoncement * Enregistrement_2010.trouveval(fordes.MagOutils(numtool, 6)))

            Return Fvaleur

        Catch ex As Exception
            Return 10

        End Try


    End Function
    ''' <summary>
    ''' Same computation as trouveF, then halved; generesactions uses it for [val-f/2], and in type
    ''' 7 for [val-f] too.
    ''' </summary>
    Private Function trouveF2(ByVal numtool As Integer) As Integer

        'vitesse de rentrée en znégatif
        Try

            Dim cbvc As Integer = listeVC.SelectedIndex

            Dim DiametOutil As Single = fordes.MagOutils(numtool, 2)

            Dim nterm As Integer = fordes.MagOutils(numtool, 5) + 1

            Dim VcTrouve As Double = VC_table(cbvc, nterm)
            Dim Svaleur As Integer = Math.Round(VcTrouve * 318 / (DiametOutil * 2))
            If Svaleur > CInt(VitesseMaxBroche.Value) Then
                Svaleur = VitesseMaxBroche.Value
            End If


            Dim valenfoncement As Single
            'trouve la valeur d'enfoncement à partir de son nombre entier
            valenfoncement = Enregistrement_2010.trouveval(fordes.MagOutils(numtool, 7))


            Dim Fvaleur As Integer

            Fvaleur = CInt(Svaleur * valenfoncement * Enregistrement_2010.trouveval(fordes.MagOutils(numtool, 6)))

            ' F is rounded once by CInt, then halved and rounded again with banker's rounding. For
            ' example, 45 gives 22 and 47 gives 24.
            Return CInt(Fvaleur / 2)

        Catch ex As Exception

            ' Falls back to 10 on any error, which is the same value trouveF falls back to and not
            ' half of it.
            Return 10

        End Try


    End Function

    ''' <summary>
    ''' Builds in editor mode: Simulgo keeps its default False.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        generesactions()
    End Sub

    ''' <summary>
    ''' The VC editing window gets this form as its argument; listeVC is not reloaded here.
    ''' </summary>
    Private Sub BtnVC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnVC.Click
        Dim fenetreVC As New FormVCxml(Me)

        fenetreVC.Show()
    End Sub

    ''' <summary>
    ''' Toggles between the collapsed height 165 and the expanded height 275; from any other height,
    ''' it collapses.
    ''' </summary>
    Private Sub BtnOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOptions.Click

        If Me.Height = 165 Then
            Me.Height = 275
            Options.Visible = True
        Else
            Me.Height = 165
            Options.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Disabling the button stops a second click from starting the build and a second simulator
    ''' while this one runs.
    ''' </summary>
    Private Sub GoSimulCNC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoSimulCNC.Click

        ' The button is enabled again when the simulator is not found. After a launch the dialog closes.
        GoSimulCNC.Enabled = False

        Dim Adfichier As String = Application.StartupPath
        ' This finds the simulator only when the startup path contains "LANROVEL FAO". Otherwise
        ' the two fixed install paths are tried.
        Adfichier = Adfichier.Replace("LANROVEL FAO", "SIMUL CNC\SIMUL CNC.exe")

        If System.IO.File.Exists(Adfichier) = False Then
            Adfichier = "C:\Program Files\Veltavo\SIMUL CNC\SIMUL CNC.exe"
            If System.IO.File.Exists(Adfichier) = False Then
                Adfichier = "C:\Program Files (x86)\SIMUL CNC\SIMUL CNC.exe"
            End If
        End If

        If System.IO.File.Exists(Adfichier) = False Then
            MsgBox("Le programme n'a pas été trouvé")
            GoSimulCNC.Enabled = True
            Exit Sub
        End If


        ' generesactions(True) writes prog_temp_adf.txt before the process starts, because the
        ' simulator receives that file path as its argument.
        If System.IO.File.Exists(Adfichier) = True Then
            generesactions(True)
            Dim MyProcess As New System.Diagnostics.Process
            MyProcess.StartInfo.FileName = Adfichier
            ' The path is wrapped in double quotes, so spaces in UserFolder stay inside one
            ' argument.
            MyProcess.StartInfo.Arguments = """" & UserFolder & "\data\prog_temp_adf.txt"""
            MyProcess.Start()
            ' The form closes right after the launch, and FormClosed copies FinProgLine and the
            ' maximum speed back to the drawing form.
            Me.Close()

        End If


    End Sub
End Class
