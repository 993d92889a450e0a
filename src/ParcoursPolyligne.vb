' Fills a form from one block of the drawing's operation table (IDbloc), lets the user tick
' polylines found in the drawing, and turns their stored coordinates into G1 lines in the point
' text box. Validating writes the text, its first line, both depths and the tool back into the
' same slots and closes the form. IndexRef links each list row to its drawing entry, so BtnOk
' relies on the list built at load. toolID is set at load or by changetool and is saved only on
' validation.
Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports System.Math
Imports System.Windows.Forms
Imports Microsoft.VisualBasic

Public Class ParcoursPolyligne
    Dim ForDes As FormDessin
    Dim IDbloc As Integer
    Dim toolID As Integer
    ''' <summary>
    ''' Starts with 501 slots; ChargeCheckedPolyligne enlarges it when more polylines are found.
    ''' </summary>
    Dim IndexRef(500) As Integer
    Sub New(ByVal FormDess As FormDessin, ByVal IDaction As Integer)
        ForDes = FormDess
        IDbloc = IDaction

        ' Cette méthode est appelée par le Concepteur Windows Form.
        InitializeComponent()

        ' Ajoutez le code d'initialisation après l'appel à InitializeComponent


    End Sub

#Region "boutons"


    Private Sub btnchoixliste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnchoixliste.Click
        Dim listout As New Liste_outils(Me, ForDes, False)
        ' The form stays disabled while the tool list is shown; nothing in this class enables it
        ' again.
        Me.Enabled = False
        listout.Show()
    End Sub

#End Region

#Region "fonctions basiques"


    Private Sub Percage_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        faooutil = 0
    End Sub

    Private Sub Percage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        indexfao = 0


        videprofilfao()
        ZonePoint = PZonePoint
        'test son existence
        toolID = ForDes.FonctionFao(IDbloc, 20)
        If toolID <> 0 Then Infosoutil1.chargeinfos(toolID, ForDes)

        PZonePoint.Text = ForDes.FonctionFaoString(IDbloc, 0)
        depprof.Value = ForDes.FonctionFao(IDbloc, 2)
        finprof.Value = ForDes.FonctionFao(IDbloc, 3)
        ' Slot 1 holds the action code; it is read here but never written back.
        LabelDescription.Text = NameFromAction(ForDes.FonctionFao(IDbloc, 1))
        Me.Text = LabelDescription.Text
        Try
            ' Puts the caret after the loaded text; any error is ignored.
            PZonePoint.SelectionStart = PZonePoint.Text.Length
            PZonePoint.SelectionLength = 0
        Catch ex As Exception

        End Try
        outil = 0
        clickoutil = 0
        faooutil = 0
        'chargement des polylignes
        ChargeCheckedPolyligne()
    End Sub

    Sub ChargeCheckedPolyligne()
        CheckedPolyligne.Items.Clear()
        Dim iPoly, nPoly As Integer
        ' The scan stops at the first entry of type 0. Type 5 entries are polylines. IndexRef maps
        ' list position to drawing index and grows when more slots are needed.
        While ForDes.tableaudessin(1, iPoly) <> 0
            Select Case ForDes.tableaudessin(1, iPoly)
                Case 5
                    ' For example, at the 502nd polyline nPoly is 501, above the bound 500, so the
                    ' array grows to bound 1002 and keeps its entries.
                    If nPoly > UBound(IndexRef) Then ReDim Preserve IndexRef(nPoly * 2)
                    IndexRef(nPoly) = iPoly
                    CheckedPolyligne.Items.Add("Polyligne " & nPoly)
                    nPoly += 1
            End Select
            iPoly += 1
        End While
    End Sub

    Sub EnregistreDataBloc()
        ForDes.FonctionFaoString(IDbloc, 0) = PZonePoint.Text

        ' For example, "G1 X1 Y2" followed by CR LF and "G1 X3 Y4" stores "G1 X1 Y2".
        ForDes.FonctionFaoString(IDbloc, 1) = PremiereLigne(PZonePoint.Text)

        ForDes.FonctionFao(IDbloc, 2) = depprof.Value
        ForDes.FonctionFao(IDbloc, 3) = finprof.Value
        ForDes.FonctionFao(IDbloc, 20) = toolID
    End Sub


    Private Function PremiereLigne(ByVal s As String) As String
        Dim i As Integer = 1
        Dim [long] As Integer = s.Length
        Dim final As String = ""
        While i <> 0
            ' Stops at the first CR or LF, so with CRLF endings the LF is never reached.
            If Mid(s, i, 1) <> Chr(13) And Mid(s, i, 1) <> Chr(10) Then
                final += Mid(s, i, 1)
            Else
                Return Trim(final)
            End If
            i += 1
            ' Text with no line break returns the whole text, trimmed.
            If i > [long] Then
                Return Trim(final)
            End If
        End While
        Return Trim(final)
    End Function

    Private Sub BtnValide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnValide.Click
        EnregistreDataBloc()
        Close()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Try
            ' Copies the text of the previous block; any failure, such as a missing block, is
            ' ignored.
            PZonePoint.Text = ForDes.FonctionFaoString(IDbloc - 1, 0)
        Catch ex As Exception
        End Try
    End Sub

    Sub changetool(ByVal tid As Integer)
        toolID = tid
        Infosoutil1.chargeinfos(toolID, ForDes)
    End Sub

#End Region

    Private Sub BtnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOk.Click
        ' Any text already in the box is replaced.
        PZonePoint.Text = ""
        Dim itemcheck, compteur As Integer
        Dim data As String
        Dim p As PointF
        While itemcheck < CheckedPolyligne.Items.Count
            If CheckedPolyligne.CheckedIndices.Contains(itemcheck) Then
                data = ForDes.TableauParams(IndexRef(itemcheck))
                ' The parameter string holds "x#y" chunks separated by "!".
                Dim coord() As String = Split(data, "!")
                Dim c As String
                Dim xs, ys As String
                For Each c In coord
                    If c <> "" Then
                        ' IndexOf is zero-based and Mid is one-based. For "12,5#3", IndexOf is 4,
                        ' so xs is "12,5" and ys is "#3", which becomes "3". Commas become dots
                        ' because Val reads only dots, giving X 12.5 and Y 3.
                        xs = Mid$(c, 1, c.IndexOf("#")).Replace("#", "")
                        p.X = Val(Replace(xs, ",", "."))
                        ys = Mid$(c, c.IndexOf("#") + 1).Replace("#", "")
                        p.Y = Val(Replace(ys, ",", "."))
                        ' compteur counts every chunk, empty or not, across all ticked polylines
                        ' and is never reset, so only the first chunk overall yields no G1 line.
                        If compteur >= 1 Then
                            PZonePoint.Text = PZonePoint.Text & "G1 X" & p.X & " Y" & p.Y & sl
                        End If
                    End If
                    compteur += 1
                Next
            End If
            itemcheck += 1
        End While
    End Sub

End Class
