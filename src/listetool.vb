''' <summary>
''' A UI control that edits one tool's row in the MagOutils table held by a FormDessin, where the
''' row is IDoutil and columns 0–7 hold description, diameter, radius, length, comment, material
''' index, teeth count and feed. Load fills the fields from that row. enregistretool writes them
''' back on every mouse move and before the choose button acts. Button1 then passes IDoutil to
''' whichever operation form objform is, via its changetool, and closes the Liste_outils window.
''' ModeTurn is public and rearranges the fields for turning tools.
''' </summary>
Public Class listetool

    ' ********************************************************************
    Dim IDoutil As Integer
    ''' <summary>
    ''' Owner of the MagOutils table; every read and write in this control uses row IDoutil.
    ''' </summary>
    Dim MyFormdessin As FormDessin
    Dim MyFormlisteoutils As Liste_outils
    ''' <summary>
    ''' The operation form that receives the chosen tool number in Button1_Click.
    ''' </summary>
    Dim objform As Form

    ''' <summary>
    ''' Only stores the references; the table is read later, in the Load handler.
    ''' </summary>
    Public Sub New(ByVal ID As Integer, ByVal formdess As FormDessin, ByVal formlistool As Liste_outils, ByVal obj As Form)
        MyFormdessin = formdess
        ' *************************************************************************
        IDoutil = ID
        objform = obj
        MyFormlisteoutils = formlistool

        ' Cet appel est requis par le concepteur.
        InitializeComponent()
        ' Ces lignes sont importantes. Ajoutez tout code d'initialisation après.

    End Sub

    ''' <summary>
    ''' Hides the teeth, diameter and length fields and relabels the feed as per revolution. The
    ''' feed field moves into the radius slot, and the radius moves left into the diameter column.
    ''' </summary>
    Public Sub ModeTurn()
        NbDents.Visible = False
        LabelNbDents.Visible = False
        LabelAvanceParDent.Text = "Avance par tour"
        LabelDiamOutil.Visible = False
        DiamOutil.Visible = False
        LabelLongOutil.Visible = False
        LongOutil.Visible = False
        ' These four lines copy the radius label and field positions before the lines below move
        ' them. Swapping the order would put the feed on top of the radius.
        LabelAvanceParDent.Top = LabelRayonOutil.Top
        LabelAvanceParDent.Left = LabelRayonOutil.Left
        AvanceParDent.Top = RayonOutil.Top
        AvanceParDent.Left = RayonOutil.Left + 5
        AvanceParDent.Width = AvanceParDent.Width + 15

        LabelRayonOutil.Left = LabelDiamOutil.Left
        RayonOutil.Left = LabelDiamOutil.Left
    End Sub
    Private Sub listetool_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Alternates the background by tool number so that adjacent rows in the list stand apart.
        If pair(IDoutil) Then
            Me.BackColor = Color.LavenderBlush
        Else
            Me.BackColor = Color.LightBlue
        End If

        ' Progress marker; if any step throws, the second message box reports the last step
        ' reached, for example "load3.2" when setting the diameter fails.
        Dim compteur As String = ""

        Try

            compteur = "1"
            Numoutil.Text = "T" & IDoutil
            compteur = "2"
            descriptionOutil.Text = MyFormdessin.MagOutils(IDoutil, 0)

            compteur = "3"
            compteur = "3.1"
            Dim val As Single
            ' Table cells are strings, possibly with a comma decimal separator, so each one goes
            ' through trouveval before it reaches a numeric control.
            val = trouveval(MyFormdessin.MagOutils(IDoutil, 1))
            compteur = "3.2"
            DiamOutil.Value = val
            compteur = "4"
            RayonOutil.Value = trouveval(MyFormdessin.MagOutils(IDoutil, 2))
            compteur = "5"
            LongOutil.Value = trouveval(MyFormdessin.MagOutils(IDoutil, 3))
            compteur = "6"
            CommentaireOutil.Text = MyFormdessin.MagOutils(IDoutil, 4)
            compteur = "7"
            chargeMat()
            compteur = "8"
            ' Teeth and feed are loaded only when the stored teeth count is non-zero. An empty or
            ' zero cell leaves both controls at their designer values.
            If trouveval(MyFormdessin.MagOutils(IDoutil, 6)) <> 0 Then
                NbDents.Value = trouveval(MyFormdessin.MagOutils(IDoutil, 6))
                AvanceParDent.Value = trouveval(MyFormdessin.MagOutils(IDoutil, 7))
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            MsgBox("load" & compteur)
        End Try

    End Sub
    ''' <summary>
    ''' Maps the material index in column 5 to one of four radio buttons. All four are cleared
    ''' first, so an index outside 0–3 leaves none checked. Any exception is swallowed.
    ''' </summary>
    Private Sub chargeMat()
        Try
            Dim chmat As Integer
            chmat = trouveval(MyFormdessin.MagOutils(IDoutil, 5))

            ChoixMat0.Checked = False
            ChoixMat1.Checked = False
            ChoixMat2.Checked = False
            ChoixMat3.Checked = False

            Select Case chmat
                Case 0
                    ChoixMat0.Checked = True
                Case 1
                    ChoixMat1.Checked = True
                Case 2
                    ChoixMat2.Checked = True
                Case 3
                    ChoixMat3.Checked = True
            End Select

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Inverse of chargeMat. If no button is checked, the function ends without a Return and yields
    ''' the Integer default 0.
    ''' </summary>
    Private Function returnchoixmat() As Integer
        If ChoixMat0.Checked Then Return 0
        If ChoixMat1.Checked Then Return 1
        If ChoixMat2.Checked Then Return 2
        If ChoixMat3.Checked Then Return 3
    End Function

    ''' <summary>
    ''' True only for even numbers from 0 to 20. Any number above 20, even or odd, gives False and a
    ''' light blue background.
    ''' </summary>
    Private Function pair(ByVal d As Integer) As Boolean
        Select Case d
            Case 0, 2, 4, 6, 8, 10, 12, 14, 16, 18, 20
                Return True
            Case Else
                Return False
        End Select
    End Function
    ''' <summary>
    ''' Writes every field back into the table row, storing the material as the index returned by
    ''' returnchoixmat.
    ''' </summary>
    Public Sub enregistretool()
        Try
            MyFormdessin.MagOutils(IDoutil, 0) = descriptionOutil.Text
            MyFormdessin.MagOutils(IDoutil, 1) = DiamOutil.Value
            MyFormdessin.MagOutils(IDoutil, 2) = RayonOutil.Value
            MyFormdessin.MagOutils(IDoutil, 3) = LongOutil.Value
            MyFormdessin.MagOutils(IDoutil, 4) = CommentaireOutil.Text
            MyFormdessin.MagOutils(IDoutil, 5) = returnchoixmat()
            MyFormdessin.MagOutils(IDoutil, 6) = NbDents.Value
            MyFormdessin.MagOutils(IDoutil, 7) = AvanceParDent.Value
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Converts a comma decimal separator to a dot before Val. For example, "12,5" becomes "12.5"
    ''' and then 12.5, while "" and non-numeric text such as "abc" give 0.
    ''' </summary>
    Private Function trouveval(ByVal c As String) As String
        Try
            Dim valeur As String = Replace(c, ",", ".")
            If valeur = "" Then Return 0
            Return (Val(valeur))
        Catch
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Saving on every mouse move keeps the table in step with the fields without needing an
    ''' explicit save.
    ''' </summary>
    Private Sub listetool_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        enregistretool()
    End Sub

    ''' <summary>
    ''' Saves first, so the operation form's changetool sees the current values. Each If tests one
    ''' operation type independently, and only a matching type is cast and called.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        enregistretool()
        If TypeOf objform Is Percage Then
            Dim obj As Percage
            obj = CType(objform, Percage)
            obj.changetool(IDoutil)
        End If
        If TypeOf objform Is Trajectoire Then
            Dim obj As Trajectoire
            obj = CType(objform, Trajectoire)
            obj.changetool(IDoutil)
        End If
        If TypeOf objform Is PocheQuelconque Then
            Dim obj As PocheQuelconque
            obj = CType(objform, PocheQuelconque)
            obj.changetool(IDoutil)
        End If

        If TypeOf objform Is gravure Then
            Dim obj As gravure
            obj = CType(objform, gravure)
            obj.changetool(IDoutil)
        End If

        If TypeOf objform Is ParcoursPolyligne Then
            Dim obj As ParcoursPolyligne
            obj = CType(objform, ParcoursPolyligne)
            obj.changetool(IDoutil)
        End If
        If TypeOf objform Is Lumiere Then
            Dim obj As Lumiere
            obj = CType(objform, Lumiere)
            obj.changetool(IDoutil)
        End If
        If TypeOf objform Is Surfacage Then
            Dim obj As Surfacage
            obj = CType(objform, Surfacage)
            obj.changetool(IDoutil)
        End If
        If TypeOf objform Is Poche Then
            Dim obj As Poche
            obj = CType(objform, Poche)
            obj.changetool(IDoutil)
        End If
        If TypeOf objform Is PochesCirculaires Then
            Dim obj As PochesCirculaires
            obj = CType(objform, PochesCirculaires)
            obj.changetool(IDoutil)
        End If
        If TypeOf objform Is TournageProfilEbauche Then
            Dim obj As TournageProfilEbauche
            obj = CType(objform, TournageProfilEbauche)
            obj.changetool(IDoutil)
        End If
        If TypeOf objform Is TrajectoireTournage Then
            Dim obj As TrajectoireTournage
            obj = CType(objform, TrajectoireTournage)
            obj.changetool(IDoutil)
        End If

        ' Closes the whole tool list window once the tool has been handed over.
        MyFormlisteoutils.Close()

    End Sub

    ''' <summary>
    ''' Keeps the diameter at twice the radius. For example, a radius of 3 sets the diameter to 6.
    ''' </summary>
    Private Sub RayonOutil_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles RayonOutil.LostFocus
        DiamOutil.Value = RayonOutil.Value * 2
    End Sub
    Private Sub RayonOutil_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RayonOutil.MouseDown
        DiamOutil.Value = RayonOutil.Value * 2
    End Sub

    ''' <summary>
    ''' The reverse link to the radius handlers: a diameter of 10 sets the radius to 5.
    ''' </summary>
    Private Sub DiamOutil_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DiamOutil.LostFocus
        RayonOutil.Value = DiamOutil.Value / 2
    End Sub
    Private Sub DiamOutil_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DiamOutil.MouseDown
        RayonOutil.Value = DiamOutil.Value / 2
    End Sub
End Class
