' Builds a CNC drilling program (lines such as M6, G81, G83, G84, G82, G80 and G40) from the
' form's numeric inputs and from hole points sent in by outside callers. Each tab holds one
' operation. Its *exe routine rebuilds a tool-change line and a cycle line whenever an input
' changes, and its renvoie* method adds one rounded "X.. Y.." line per point to that tab's list. A
' validate button appends the header, cycle line, point list and "G80" to prog, which Label54
' mirrors. Some buttons also carry the point list on to the next operation. Shared fields tie it
' together: faooutil gets a per-tab code (14–17, 20) and returns to 0 on the main tab, indexfao
' resets to -1, and countper indexes the shared pointsréserve array.
Option Strict Off
Option Explicit On
Partial Public Class faoform
    Inherits System.Windows.Forms.Form
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click

        tabcontrol1.SelectedTab = TabPage2
    End Sub
    ''' <summary>
    ''' Adds one centering point. It stores the rounded point in the next pointsréserve slot and
    ''' appends a text line to pointlist. Unlike the three sibling methods, it does not set sl
    ''' itself, so it relies on the line break already held in sl, which faoform_Load sets.
    ''' </summary>
    Public Sub renvoiecentreperçages(ByVal xa As Single, ByVal ya As Single)
        ' Coordinates are rounded to 3 decimals, both for the stored point and for the text. For
        ' example, xa = 12.34567 gives 12.346, so the line reads "X12.346 Y…".
        pointsréserve(countper).X = Math.Round(xa, 3)
        pointsréserve(countper).Y = Math.Round(ya, 3)

        Dim txtxy As String

        txtxy = "X"
        Dim [byval] As String
        [byval] = Math.Round(xa, 3)
        txtxy = txtxy & [byval]
        txtxy = txtxy & " Y"
        [byval] = Math.Round(ya, 3)
        txtxy = txtxy & [byval]
        pointlist.Text = pointlist.Text & txtxy & sl
        ' countper is shared by all four renvoie* methods, so points from every operation go into
        ' consecutive pointsréserve slots. Tab changes and the validate buttons never reset
        ' countper.
        countper += 1

    End Sub
    ''' <summary>
    ''' Same as renvoiecentreperçages, but the line goes to the drilling list Listperc1. It also
    ''' resets sl to CR+LF first, so it does not depend on the form having loaded.
    ''' </summary>
    Public Sub renvoiecentreperçagesg83(ByVal xa As Single, ByVal ya As Single)
        sl = Chr(13) & Chr(10)
        pointsréserve(countper).X = Math.Round(xa, 3)
        pointsréserve(countper).Y = Math.Round(ya, 3)

        Dim txtxy As String

        txtxy = "X"
        Dim [byval] As String
        [byval] = Math.Round(xa, 3)
        txtxy = txtxy & [byval]
        txtxy = txtxy & " Y"
        [byval] = Math.Round(ya, 3)
        txtxy = txtxy & [byval]
        Listperc1.Text = Listperc1.Text & txtxy & sl
        countper += 1
    End Sub
    ''' <summary>
    ''' Same point handling as the other renvoie* methods, but the line is added to the tapping list
    ''' tarau7.
    ''' </summary>
    Public Sub renvoiecentretarauge(ByVal xa As Single, ByVal ya As Single)
        sl = Chr(13) & Chr(10)
        pointsréserve(countper).X = Math.Round(xa, 3)
        pointsréserve(countper).Y = Math.Round(ya, 3)

        Dim txtxy As String

        txtxy = "X"
        Dim [byval] As String
        [byval] = Math.Round(xa, 3)
        txtxy = txtxy & [byval]
        txtxy = txtxy & " Y"
        [byval] = Math.Round(ya, 3)
        txtxy = txtxy & [byval]
        tarau7.Text = tarau7.Text & txtxy & sl
        countper += 1

    End Sub
    ''' <summary>
    ''' Same point handling as the other renvoie* methods, but the line is added to the counterbore
    ''' list lama8.
    ''' </summary>
    Public Sub renvoiecentrelamage(ByVal xa As Single, ByVal ya As Single)
        sl = Chr(13) & Chr(10)
        pointsréserve(countper).X = Math.Round(xa, 3)
        pointsréserve(countper).Y = Math.Round(ya, 3)

        Dim txtxy As String

        txtxy = "X"
        Dim [byval] As String
        [byval] = Math.Round(xa, 3)
        txtxy = txtxy & [byval]
        txtxy = txtxy & " Y"
        [byval] = Math.Round(ya, 3)
        txtxy = txtxy & [byval]
        lama8.Text = lama8.Text & txtxy & sl
        countper += 1
    End Sub

    ''' <summary>
    ''' Opens the centering page and switches faooutil to code 14. It also resets indexfao and
    ''' clears pointlist so that new points start a fresh list. Buttons 4, 6 and 7 do the same for
    ''' codes 15, 16 and 17 with their own lists.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button5.Click
        tabcontrol1.SelectedTab = TabPage3
        faooutil = 14
        indexfao = -1
        pointlist.Text = ""
    End Sub

    ''' <summary>
    ''' sl must be set here before any validate button or renvoiecentreperçages uses it, because
    ''' those concatenate it without setting it.
    ''' </summary>
    Private Sub faoform_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sl = Chr(13) & Chr(10)
        Me.tabcontrol1.SelectedTab = Me.TabPage9
        indexfao = -1
        ' Selecting index 0 raises matilist_SelectedIndexChanged, so matiereactu starts at 0.
        matilist.SelectedIndex = 0
        Me.Width = 256
        ' Label54 is made a tall strip at the form's origin. prog_TextChanged and the validate
        ' buttons keep its text equal to prog.
        Me.Label54.Height = 6000
        Me.Label54.Width = 600
        Me.Label54.Left = 0
        Me.Label54.Top = 0
        ' langue 0 and 1 both give English and 2 gives French. Any other value keeps the captions
        ' already set on the controls.
        Select Case langue
            Case 0, 1
                traductanglais()
            Case 2
                traductfrancais()
        End Select
    End Sub
    ''' <summary>
    ''' Tab indexes 2 to 5 map to codes 14 to 17, matching Buttons 5, 4, 6 and 7. Selecting one of
    ''' those tabs empties that tab's point list.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabcontrol1.SelectedIndexChanged
        If tabcontrol1.SelectedIndex = 2 Then
            faooutil = 14
            indexfao = -1
            pointlist.Text = ""
        End If
        If tabcontrol1.SelectedIndex = 3 Then
            faooutil = 15
            indexfao = -1
            Listperc1.Text = ""
        End If
        If tabcontrol1.SelectedIndex = 4 Then
            faooutil = 16
            indexfao = -1
            tarau7.Text = ""
        End If
        If tabcontrol1.SelectedIndex = 5 Then
            faooutil = 17
            indexfao = -1
            lama8.Text = ""
        End If
        ' The cutting-speed table is reloaded from disk on every tab change, whichever tab is
        ' chosen.
        validvc()
    End Sub

    Private Sub NumericUpDown2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown2.ValueChanged
        pointexe()
    End Sub
    ''' <summary>
    ''' Rebuilds the centering lines from the current inputs. Example: tool 3, speed 1500, Z -2,
    ''' return 2, feed 100 gives "M6 T3 D3 S1500" and "G81 Z-2 ER2 F100". The values are turned into
    ''' text by implicit conversion, so the decimal separator follows the current culture.
    ''' </summary>
    Private Sub pointexe()
        Dim numoutil As String
        Dim vitesse As String
        numoutil = NumericUpDown1.Value
        vitesse = NumericUpDown2.Value
        Dim ligne As String
        ligne = "M6 T" & numoutil
        ligne = ligne & " D" & numoutil
        ligne = ligne & " S" & vitesse
        Textpoint2.Text = ligne
        Dim profz As String
        ' vitesse is reused here: it now holds the feed from NumericUpDown3 instead of the spindle
        ' speed.
        vitesse = NumericUpDown3.Value
        Dim remontee As String
        profz = point1.Value
        remontee = point2.Value
        ligne = "G81 Z" & profz
        ligne = ligne & " ER" & remontee
        ligne = ligne & " F" & vitesse

        Textpoint1.Text = ligne
    End Sub
    ''' <summary>
    ''' Builds the peck-drilling pair. perca7 is written right after P, with "Q2" joined on with no
    ''' space. Example: Z -10, return 2, step 1, feed 80 gives "G83 Z-10 ER2 P1Q2 F80".
    ''' </summary>
    Private Sub percaexe()
        Dim numoutil As String
        Dim vitesse As String
        numoutil = perca1.Value
        vitesse = perca2.Value
        Dim ligne As String
        ligne = "M6 T" & numoutil
        ligne = ligne & " D" & numoutil
        ligne = ligne & " S" & vitesse
        Textperc2.Text = ligne
        Dim profz As String
        Dim remontee As String
        Dim passe As String
        vitesse = perca3.Value
        profz = perca4.Value
        remontee = perca5.Value
        passe = perca7.Value
        ligne = "G83 Z" & profz
        ligne = ligne & " ER" & remontee
        ligne = ligne & " P" & passe & "Q2"
        ligne = ligne & " F" & vitesse

        Textperc1.Text = ligne
    End Sub
    ''' <summary>
    ''' Builds the tapping pair. The feed is not an input of its own; it is spindle speed times the
    ''' pitch in pastarau.
    ''' </summary>
    Private Sub taraudexe()
        Dim numoutil As String
        Dim vitesse As String
        numoutil = tarau1.Value
        vitesse = tarau2.Value
        Dim ligne As String
        ligne = "M6 T" & numoutil
        ligne = ligne & " D" & numoutil
        ligne = ligne & " S" & vitesse
        tarau5.Text = ligne
        Dim profz As String
        ' Example: tarau2 = 500 and pitch 1.25 give F625. The same tarau2 value also appears as
        ' S500 in the tool-change line.
        vitesse = tarau2.Value * pastarau.Value
        profz = tarau3.Value
        Dim remontee As String
        remontee = tarau4.Value
        ligne = "G84 Z" & profz
        ligne = ligne & " ER" & remontee
        ligne = ligne & " F" & vitesse

        tarau6.Text = ligne
    End Sub
    ''' <summary>
    ''' Builds the counterbore pair with a G82 cycle. The fixed " EF1 " suffix, trailing space
    ''' included, goes at the end of the cycle line.
    ''' </summary>
    Private Sub lamaexe()
        Dim numoutil As String
        Dim vitesse As String
        numoutil = lama1.Value
        vitesse = lama2.Value
        Dim ligne As String
        ligne = "M6 T" & numoutil
        ligne = ligne & " D" & numoutil
        ligne = ligne & " S" & vitesse
        lama6.Text = ligne
        Dim profz As String
        vitesse = lama3.Value
        profz = lama4.Value
        Dim remontee As String
        remontee = lama5.Value
        ligne = "G82 Z" & profz
        ligne = ligne & " ER" & remontee
        ligne = ligne & " F" & vitesse
        ligne = ligne & " EF1 "
        lama7.Text = ligne
    End Sub
    Private Sub NumericUpDown1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown1.ValueChanged
        pointexe()
    End Sub

    Private Sub NumericUpDown3_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown3.ValueChanged
        pointexe()
    End Sub

    Private Sub point1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles point1.ValueChanged
        pointexe()
    End Sub

    Private Sub point2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles point2.ValueChanged
        pointexe()
    End Sub

    Private Sub perca1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles perca1.ValueChanged
        percaexe()
    End Sub

    Private Sub perca2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles perca2.ValueChanged
        percaexe()
    End Sub

    Private Sub perca3_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles perca3.ValueChanged
        percaexe()
    End Sub

    Private Sub perca7_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles perca7.ValueChanged
        percaexe()
    End Sub

    Private Sub perca4_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles perca4.ValueChanged
        percaexe()
    End Sub

    Private Sub perca5_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles perca5.ValueChanged
        percaexe()
    End Sub

    Private Sub Button4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button4.Click
        tabcontrol1.SelectedTab = TabPage4
        faooutil = 15
        indexfao = -1
        Listperc1.Text = ""
    End Sub

    ''' <summary>
    ''' Maps the thread list position to a pitch in pastarau. Several positions share a pitch, for
    ''' example 7 and 8 both give 2. Any index outside 0 to 14, such as -1 after the selection is
    ''' cleared, leaves pastarau unchanged.
    ''' </summary>
    Private Sub taraubox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles taraubox.SelectedIndexChanged
        Select Case taraubox.SelectedIndex
            Case 0
                pastarau.Value = 0.5
            Case 1
                pastarau.Value = 0.7
            Case 2
                pastarau.Value = 0.8
            Case 3
                pastarau.Value = 1
            Case 4
                pastarau.Value = 1.25
            Case 5
                pastarau.Value = 1.5
            Case 6
                pastarau.Value = 1.75
            Case 7
                pastarau.Value = 2
            Case 8
                pastarau.Value = 2
            Case 9
                pastarau.Value = 2.5
            Case 10
                pastarau.Value = 2.5
            Case 11
                pastarau.Value = 2.5
            Case 12
                pastarau.Value = 3
            Case 13
                pastarau.Value = 3
            Case 14
                pastarau.Value = 3.5
        End Select
        ' Setting pastarau already raises pastarau_ValueChanged, which rebuilds the lines. This
        ' call also covers the case where the pitch did not change.
        taraudexe()
    End Sub

    Private Sub tarau1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tarau1.ValueChanged
        taraudexe()
    End Sub

    Private Sub pastarau_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pastarau.ValueChanged
        taraudexe()
    End Sub

    Private Sub tarau2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tarau2.ValueChanged
        taraudexe()
    End Sub

    Private Sub tarau3_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tarau3.ValueChanged
        taraudexe()
    End Sub

    Private Sub tarau4_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tarau4.ValueChanged
        taraudexe()
    End Sub

    Private Sub Button6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button6.Click
        tabcontrol1.SelectedTab = TabPage5
        faooutil = 16
        indexfao = -1
        tarau7.Text = ""
    End Sub

    Private Sub Button7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button7.Click
        tabcontrol1.SelectedTab = TabPage6
        faooutil = 17
        indexfao = -1
        lama8.Text = ""
    End Sub

    ''' <summary>
    ''' Appends the centering block to prog: the tool line tagged "(POINTAGE)", the G81 line, the
    ''' point lines (each already ending in sl), then "G80" to end the cycle. It then goes back to
    ''' the main tab with faooutil set to 0.
    ''' </summary>
    Private Sub pointvalide_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pointvalide.Click
        prog.Text = prog.Text & Textpoint2.Text & " (POINTAGE)" & sl
        prog.Text = prog.Text & Textpoint1.Text & sl
        prog.Text = prog.Text & pointlist.Text
        prog.Text = prog.Text + "G80" + sl
        tabcontrol1.SelectedTab = TabPage1
        faooutil = 0
        Label54.Text = prog.Text
    End Sub

    ''' <summary>
    ''' Appends the centering block as pointvalide does, then reuses the same points for drilling.
    ''' The list is copied into listepoints before the tab switch.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button8.Click
        prog.Text = prog.Text & Textpoint2.Text & " (POINTAGE)" & sl
        prog.Text = prog.Text & Textpoint1.Text & sl
        prog.Text = prog.Text & pointlist.Text
        prog.Text = prog.Text + "G80" + sl
        Dim listepoints As String
        listepoints = pointlist.Text
        tabcontrol1.SelectedTab = TabPage4
        ' Switching tabs raises SelectedIndexChanged, whose branches empty an operation's list.
        ' Filling Listperc1 after the switch keeps the copied points.
        Listperc1.Text = listepoints
        faooutil = 15
        indexfao = -1
    End Sub

    Private Sub Button11_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button11.Click
        prog.Text = prog.Text & Textperc2.Text & " (PERCAGE)" & sl
        prog.Text = prog.Text & Textperc1.Text & sl
        prog.Text = prog.Text & Listperc1.Text
        prog.Text = prog.Text + "G80" + sl
        tabcontrol1.SelectedTab = TabPage1
        faooutil = 0
        Label54.Text = prog.Text
    End Sub

    ''' <summary>
    ''' Appends the drilling block, then passes Listperc1's points to the tapping list. As with
    ''' Button8, the list is assigned after the tab switch.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button10.Click
        prog.Text = prog.Text & Textperc2.Text & " (PERCAGE)" & sl
        prog.Text = prog.Text & Textperc1.Text & sl
        prog.Text = prog.Text & Listperc1.Text
        prog.Text = prog.Text + "G80" + sl
        Dim listepoints As String
        listepoints = Listperc1.Text
        tabcontrol1.SelectedTab = TabPage5
        tarau7.Text = listepoints
        faooutil = 16
        indexfao = -1
    End Sub

    ''' <summary>
    ''' Appends the drilling block, then passes Listperc1's points to the counterbore list. As with
    ''' Button8, the list is assigned after the tab switch.
    ''' </summary>
    Private Sub Button12_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button12.Click
        prog.Text = prog.Text & Textperc2.Text & " (PERCAGE)" & sl
        prog.Text = prog.Text & Textperc1.Text & sl
        prog.Text = prog.Text & Listperc1.Text
        prog.Text = prog.Text + "G80" + sl
        Dim listepoints As String
        listepoints = Listperc1.Text
        tabcontrol1.SelectedTab = TabPage6
        lama8.Text = listepoints
        faooutil = 17
        indexfao = -1
    End Sub

    ''' <summary>
    ''' The tapping header comment includes the text shown in taraubox. For example, a list entry
    ''' "M6" gives "(TARAUDAGE M6)".
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button9.Click
        Dim filetage As String
        filetage = taraubox.Text
        prog.Text = prog.Text & tarau5.Text & " (TARAUDAGE " & filetage & ")" & sl
        prog.Text = prog.Text & tarau6.Text & sl
        prog.Text = prog.Text & tarau7.Text
        prog.Text = prog.Text + "G80" + sl
        tabcontrol1.SelectedTab = TabPage1
        faooutil = 0
        Label54.Text = prog.Text
    End Sub

    ''' <summary>
    ''' Appends the counterbore block: tool line tagged "(LAMAGE)", G82 line, points and "G80". It
    ''' then returns to the main tab.
    ''' </summary>
    Private Sub Button14_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button14.Click
        prog.Text = prog.Text & lama6.Text & " (LAMAGE)" & sl
        prog.Text = prog.Text & lama7.Text & sl
        prog.Text = prog.Text & lama8.Text
        prog.Text = prog.Text + "G80" + sl
        tabcontrol1.SelectedTab = TabPage1
        faooutil = 0
        Label54.Text = prog.Text
    End Sub

    Private Sub lama1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lama1.ValueChanged
        lamaexe()
    End Sub

    Private Sub lama2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lama2.ValueChanged
        lamaexe()
    End Sub

    Private Sub lama3_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lama3.ValueChanged
        lamaexe()
    End Sub

    Private Sub lama4_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lama4.ValueChanged
        lamaexe()
    End Sub

    Private Sub lama5_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lama5.ValueChanged
        lamaexe()
    End Sub
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        outil = 0
        clickoutil = 0
    End Sub
    Private Sub Button13_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        nombrelum = 0

        faooutil = 18
        indexfao = -1
        outil = 0
        clickoutil = 0
    End Sub
    ''' <summary>
    ''' Setting NumericUpDown1 raises its ValueChanged handler, so the default centering tool also
    ''' rebuilds the centering lines.
    ''' </summary>
    Private Sub reg2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles reg2.ValueChanged
        NumericUpDown1.Value = reg2.Value
    End Sub
    ''' <summary>
    ''' Computes spindle speed (po.ROT) and feed (po.AVA). It looks up vc in vctableau by material,
    ''' finishing/roughing flag and tool type, in that index order. ROT = 318 * vc / dia; for
    ''' example, vc 100 and dia 10 give 3180. AVA = ROT * ndents * 0.3 when ebaufini is 0, otherwise
    ''' * 0.1. With 2 teeth that gives 1908 or 636. avance is a Short, so the fraction is rounded
    ''' away, and a product above 32767 raises an overflow.
    ''' </summary>
    Private Sub vcconditioncalcul(ByVal typeoutil As Short, ByVal mativc As Short, ByVal dia As Single, ByVal ebaufini As Short, ByVal ndents As Short, ByRef po As Cadvitesse)
        Dim vc, avance As Short
        Dim varcalc As Single
        vc = vctableau(mativc, ebaufini, typeoutil)
        varcalc = 318 * vc
        varcalc = varcalc / dia
        po.ROT = varcalc
        If ebaufini = 0 Then
            avance = (varcalc * ndents) * 0.3 'avance finission
        Else
            avance = (varcalc * ndents) * 0.1 ' avance ebauche
        End If
        po.AVA = avance
    End Sub
    Private Sub Buttonvc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonvc.Click
        Dim form As New Formvc
        form.Show()
    End Sub
    Private Sub vligeregl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vligeregl.Click
        validvc()
        tabcontrol1.SelectedTab = TabPage1
        faooutil = 0
    End Sub
    Private Sub validvc()
        'récupération des données deja enregistrer
        On Error Resume Next
        Dim varx, vary, nfich, orientlign As Short
        Dim txt As String
        Dim fich As System.IO.StreamReader
        Dim fflux As System.IO.Stream
        Dim nfic As String
        ' nfich counts the lines read, starting at 1. The loop stops when it reaches 37, so at
        ' most 36 values are read: first index 0 to 8, four values each.
        nfich = 1

        nfic = cheminapply & "\vcsave.txt"
        fflux = System.IO.File.OpenRead(nfic)
        fich = New System.IO.StreamReader(fflux, System.Text.Encoding.ASCII)
        ' Under On Error Resume Next, a failed OpenRead leaves fflux Nothing. The StreamReader
        ' constructor then fails, fich stays Nothing, and the method leaves without touching
        ' vctableau.
        If fich Is Nothing Then Exit Sub
        fich.BaseStream.Seek(0, IO.SeekOrigin.Begin)
        ' A file with fewer than 36 lines stops at its end. Entries it doesn't reach keep their
        ' earlier values.
        Do While fich.Peek() > -1
            txt = fich.ReadLine()
            Dim valeurvc As Short
            valeurvc = Val(txt)
            vctableau(varx, vary, orientlign) = valeurvc
            orientlign += 1
            If orientlign = 2 Then
                orientlign = 0
            End If
            If orientlign = 0 Then
                vary += 1
                If vary = 2 Then
                    vary = 0
                    varx += 1
                End If
            End If
            nfich += 1
            If nfich = 37 Then
                Exit Do
            End If
        Loop
        fich.Close()
        fflux.Close()
    End Sub
    ''' <summary>
    ''' matiereactu follows the selected material; faoform_Load selects entry 0 first.
    ''' </summary>
    Private Sub matilist_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles matilist.SelectedIndexChanged
        matiereactu = matilist.SelectedIndex
    End Sub

    Private Sub Button16_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        faooutil = 20
        indexfao = -1
        outil = 0
        clickoutil = 0
    End Sub


    ''' <summary>
    ''' Closing the form puts faooutil and clickoutil back to 0.
    ''' </summary>
    Private Sub faoform_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Closed
        faooutil = 0
        clickoutil = 0
    End Sub

    Private Sub Button15_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        nombrelum = 0
        faooutil = 19
        indexfao = -1
        outil = 0
        clickoutil = 0
    End Sub

    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        exitone()
    End Sub
    ''' <summary>
    ''' Shared cancel path for the cancel buttons. It returns to the main tab and resets faooutil,
    ''' nombrelum, indexfao (-1), outil and clickoutil. Nothing already appended to prog is removed.
    ''' </summary>
    Private Sub exitone()
        tabcontrol1.SelectedTab = TabPage1
        faooutil = 0
        nombrelum = 0
        faooutil = 0
        indexfao = -1
        outil = 0
        clickoutil = 0
    End Sub
    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        exitone()
    End Sub

    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        exitone()
    End Sub

    Private Sub Button21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button21.Click
        exitone()
    End Sub

    Private Sub Button22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button22.Click
        exitone()
    End Sub

    Private Sub Button23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        exitone()
    End Sub

    Private Sub Button24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button24.Click
        exitone()
    End Sub

    Private Sub Button27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        exitone()
    End Sub

    Private Sub Button28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button28.Click
        exitone()
    End Sub

    Private Sub Button29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        exitone()
    End Sub

    Private Sub Button30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        exitone()
    End Sub

    Private Sub Button25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Button32_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        exitone()
    End Sub

    ''' <summary>
    ''' Keeps the preview label identical to prog after every change, including edits typed straight
    ''' into prog.
    ''' </summary>
    Private Sub prog_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles prog.TextChanged
        Label54.Text = prog.Text
    End Sub

    ''' <summary>
    ''' Sets the French captions. Later captions are copied from controls set earlier in this
    ''' method, for example Label9 from Label4. Moving a copy above its source would show the old
    ''' caption.
    ''' </summary>
    Private Sub traductfrancais()
        Text = "FAO fraisage"
        Label28.Text = _
            "Infos Usinage"
        Label27.Text = _
            "Matière :"
        Label30.Text = _
            "Outil de pointage par default :"
        Buttonvc.Text = _
            "vitesses de coupe ...."
        Label48.Text = _
            "Ajouter une opération"
        Button1.Text = _
            "Perçages taraudages"
        Label26.Text = _
            "Aperçu programme actuel :"

        Button31.Text = "Editer et Exporter programme  ..."

        Button5.Text = _
            "Pointages"


        Button4.Text = _
            "Perçages "


        Button6.Text = _
            "Taraudages"


        Button7.Text = _
            "Lamages"

        '-----------pointages-----------pointages-----------
        Label2.Text = Button5.Text


        Label4.Text = _
            "outil N°"


        Label5.Text = _
            "rotation"


        Label6.Text = _
            "avance"

        Label1.Text = "profondeur en  Z"

        Label3.Text = _
            "point de remontée"


        pointvalide.Text = _
            "valider l'opération"


        Button8.Text = _
            "valider puis perçer"


        Button24.Text = _
            "Annuler"


        '--------percage ---------percage ---------percage 
        Label11.Text = Button4.Text


        Label9.Text = Label4.Text


        Label8.Text = Label5.Text


        Label12.Text = Label1.Text


        Label10.Text = Label3.Text


        Button11.Text = pointvalide.Text

        Button21.Text = Button24.Text


        Label13.Text = "incrementation passe"


        Button10.Text = _
            "valider puis tarauder"


        Button12.Text = _
            "valider puis lamer"

        '--------- taraudage   ---------
        Label19.Text = Button6.Text


        Label17.Text = Label4.Text


        Label16.Text = Label5.Text


        Label20.Text = Label1.Text


        Label18.Text = Label3.Text


        Button22.Text = Button24.Text


        Button9.Text = pointvalide.Text


        Label14.Text = "Pas"


        tarau.Text = "(taraudage :)"


        '---------lamage  ---------lamage   ---------lamage  ---------

        Label24.Text = Button7.Text


        Label22.Text = Label4.Text


        Label21.Text = Label5.Text


        Label15.Text = Label6.Text


        Label25.Text = Label1.Text


        Label23.Text = Label3.Text


        Button17.Text = Button24.Text


        Button14.Text = pointvalide.Text
    End Sub
    ''' <summary>
    ''' Sets the English captions using the same copy-from-earlier-control order as traductfrancais.
    ''' Button31 keeps the French wording here as well.
    ''' </summary>
    Private Sub traductanglais()
        Text = "FAO Milling"
        Label28.Text = _
            "Machining parameters "
        Label27.Text = _
            "Work material :"
        Label30.Text = _
            "Centering Tool default :"
        Buttonvc.Text = _
            "Cutting speed ...."
        Label48.Text = _
            "Add operation"
        Button1.Text = _
            "Drilling Tapping"
        Label26.Text = _
            " overview current program :"

        Button31.Text = "Editer et Exporter programme  ..."

        Button5.Text = _
            "Centering"


        Button4.Text = _
            "Drilling "


        Button6.Text = _
            "Tapping"


        Button7.Text = _
            "spot facing"


        '-----------pointages-----------pointages-----------
        Label2.Text = Button5.Text


        Label4.Text = _
            "tool N°"


        Label5.Text = _
            "spindle"


        Label6.Text = _
            "feed"

        Label1.Text = _
            "machining depth"


        Label3.Text = _
            "return point"


        pointvalide.Text = _
            "valid operation"


        Button8.Text = _
            "valid and Drilling"


        Button24.Text = _
            "Cancel"


        '--------percage ---------percage ---------percage 
        Label11.Text = Button4.Text


        Label9.Text = Label4.Text


        Label8.Text = Label5.Text


        Label12.Text = Label1.Text


        Label10.Text = Label3.Text


        Button11.Text = pointvalide.Text


        Button21.Text = Button24.Text


        Label13.Text = _
            "increment cutting"


        Button10.Text = _
            "valid and Tapping"


        Button12.Text = _
            "valid and spot facing"

        '--------- taraudage   ---------
        Label19.Text = Button6.Text


        Label17.Text = Label4.Text


        Label16.Text = Label5.Text


        Label20.Text = Label1.Text


        Label18.Text = Label3.Text


        Button22.Text = Button24.Text


        Button9.Text = pointvalide.Text


        Label14.Text = "Lead"


        tarau.Text = "(tap :)"


        '---------lamage  ---------lamage   ---------lamage  ---------
        Label24.Text = Button7.Text


        Label22.Text = Label4.Text


        Label21.Text = Label5.Text


        Label15.Text = Label6.Text


        Label25.Text = Label1.Text


        Label23.Text = Label3.Text


        Button17.Text = Button24.Text


        Button14.Text = pointvalide.Text
    End Sub


    ''' <summary>
    ''' When licvalid is 0, a message is shown and nothing else happens. Otherwise this form is
    ''' hidden and an editprog window, given a reference to this form, is opened and loaded with the
    ''' full prog text.
    ''' </summary>
    Private Sub Button31_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button31.Click
        If licvalid = 0 Then
            MessageBox.Show("La fonction éditer exporter n'est pas valable sans licence!")
            Exit Sub
        End If
        Me.Visible = False


        Dim listprog As New editprog(Me)
        listprog.Show()

        listprog.newprog(prog.Text, "")

    End Sub

    ''' <summary>
    ''' Starts a new profile. It zeroes profilfao, resets profilindex, and writes a default header
    ''' (tool 1, spindle 1000) into Profiltext. It then opens the profile page under code 20.
    ''' </summary>
    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        supprimprofil()
        profilindex = 0
        Profiltext.Text = "(PROFIL)" & sl & "M6 T1 D1" & sl & "M3 S1000" & sl
        tabcontrol1.SelectedTab = Profilecran
        faooutil = 20
        ' Les clics du profil (ChargeProfilFAO20) réécrivent ZoneProfil ; l'en-tête reste devant.
        entete = Profiltext.Text
        ' ZoneProfil is pointed at zoneclics, so text written to ZoneProfil raises
        ' zoneclics_TextChanged.
        ZoneProfil = zoneclics
    End Sub
    ''' <summary>
    ''' Header text saved when a profile starts; it stays in front of the click text in Profiltext.
    ''' </summary>
    Private entete As String
    ''' <summary>
    ''' A text box created with the form. WithEvents lets zoneclics_TextChanged react when
    ''' ZoneProfil writes to it.
    ''' </summary>
    Private WithEvents zoneclics As New TextBox
    ''' <summary>
    ''' Rebuilds Profiltext on each change as the saved header plus the current click text. Editing
    ''' Profiltext by hand is undone by the next change to zoneclics.
    ''' </summary>
    Private Sub zoneclics_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles zoneclics.TextChanged
        Profiltext.Text = entete & zoneclics.Text
    End Sub
    Private Sub Button13_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        exitone()
    End Sub

    ''' <summary>
    ''' Clears all eight rows of profilfao for columns 0 to 999. réal is never assigned, so every
    ''' cell is set to 0.
    ''' </summary>
    Friend Sub supprimprofil()
        Dim iac As Short
        Dim réal As Single
        While (iac < 1000)
            profilfao(0, iac) = réal
            profilfao(1, iac) = réal
            profilfao(2, iac) = réal
            profilfao(3, iac) = réal
            profilfao(4, iac) = réal
            profilfao(5, iac) = réal
            profilfao(6, iac) = réal
            profilfao(7, iac) = réal

            iac = iac + 1
        End While

    End Sub
    ''' <summary>
    ''' Appends the profile to prog followed by G40, then returns to the main tab.
    ''' </summary>
    Private Sub Button15_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        ' Commas and semicolons become dots before appending. For example, "X12,5" becomes
        ' "X12.5".
        Profiltext.Text = Replace(Profiltext.Text, ",", ".")
        Profiltext.Text = Replace(Profiltext.Text, ";", ".")
        prog.Text = prog.Text & Profiltext.Text & sl
        prog.Text = prog.Text & "G40" & sl

        tabcontrol1.SelectedTab = TabPage1
        faooutil = 0
        Label54.Text = prog.Text
    End Sub
End Class
