''' <summary>
''' Outils de dessin, d'édition, de cotation, de texte et d'illustration, sur la fenêtre de dessin
''' ouverte au démarrage (FormP.fd). Document remis à neuf avant chaque test : zoom 2, origine
''' écran (100, 400), accrochage relâché.
''' </summary>
Friend Module Planche
    Friend Function Neuf() As FormDessin
        Dim fd = FormP.fd
        fd.end_outil()
        For Each t As Array In {fd.tableaudessin, fd.fichierintersec, fd.fichiercotation, fd.textcotation, fd.memfonction}
            Array.Clear(t, 0, t.Length)
        Next
        fd.fichiercalque(2, 0) = 1 : fd.fichiercalque(3, 0) = 1
        fd.Textes = New CTextes() : fd.Illustrations = New CIllustrations()
        fd.zoom = 2 : fd.origine.Left = 100 : fd.origine.Top = 400
        fd.CotationID = -1 : fd.ModeAffichage = 0
        FormP.Accrochebutton.Pushed = False
        outil = 0 : clickoutil = 0 : faooutil = 0
        Return fd
    End Function

    ' souris au point du dessin (x, y)
    Friend Function Souris(ByVal x As Single, ByVal y As Single, Optional ByVal b As MouseButtons = MouseButtons.Left) As MouseEventArgs
        Return New MouseEventArgs(b, 1, CInt(FormP.fd.origine.Left + x * FormP.fd.zoom), CInt(FormP.fd.origine.Top - y * FormP.fd.zoom), 0)
    End Function

    ' la souris passe en (x, y) puis y clique
    Friend Sub Clic(ByVal x As Single, ByVal y As Single, Optional ByVal b As MouseButtons = MouseButtons.Left)
        Execute_Click_Down.Dessin_image_Move_mouse(Souris(x, y, MouseButtons.None))
        Execute_Click_Down.Dessin_image_Click_Down(Souris(x, y, b))
    End Sub

    ' l'outil t reçoit les clics donnés par paires (x, y)
    Friend Sub Avec(ByVal t As Integer, ParamArray ByVal xy() As Single)
        outil = t : clickoutil = 0
        For i = 0 To xy.Length - 1 Step 2
            Clic(xy(i), xy(i + 1))
        Next
    End Sub

    ' entité i : type, puis lignes 3 à 8 du tableau
    Friend Function Ent(ByVal i As Integer) As Single()
        Return Enumerable.Range(1, 8).Select(Function(r) FormP.fd.tableaudessin(r, i)).ToArray()
    End Function

    ' nombre d'entités du type donné (0 : toutes)
    Friend Function Nb(Optional ByVal t As Integer = 0) As Integer
        Dim n = 0, i = 0
        While FormP.fd.tableaudessin(1, i) <> 0
            If FormP.fd.tableaudessin(1, i) <> 255 And (t = 0 Or FormP.fd.tableaudessin(1, i) = t) Then n += 1
            i += 1
        End While
        Return n
    End Function

    Friend Sub Proche(ByVal attendu As Single(), ByVal vu As Single(), Optional ByVal prec As Integer = 2)
        Assert.Equal(attendu.Length, vu.Length)
        For i = 0 To attendu.Length - 1
            Assert.True(Math.Abs(attendu(i) - vu(i)) < 10 ^ -prec, $"{i}: attendu {attendu(i)}, vu {vu(i)} ({String.Join(" ", vu)})")
        Next
    End Sub
End Module

Public Class OutilsTests
End Class
