''' <summary>
''' Variables et fonctions partagées par toutes les fenêtres du programme.
''' </summary>
Public Module Module_général
    Public FormP As FormPrincipale
    'pas d'accrochage angulaire en degrés (1 ou 5, menu Incrément)
    Public angle_ligne As Single = 1
    'index courant dans pointsréserve, commun aux cycles de perçage de faoform
    Public countper As Integer
    Public pointsréserve(10000) As PointF
    Public matiereactu As Short
    'nombre de clics des lumières (faooutil 18/19)
    Public nombrelum As Short

    Public Function Nomfichier(ByVal nomcomplet As String) As String
        ' Dir returns "" for a missing file. Otherwise the text after the last backslash or slash
        ' is the bare name.
        If Dir(nomcomplet) <> "" Then
            Dim Vformes() As String
            Vformes = Split(nomcomplet.Replace("/", "\"), "\", , CompareMethod.Text)
            Return Vformes(UBound(Vformes))
        Else
            MsgBox("Le fichier n'existe pas : " & nomcomplet)
            Return ""
        End If
    End Function
End Module
