''' <summary>
''' Saves the drawing of the given FormDessin as a new library entry when Save is clicked with a
''' non-empty title. It reloads the library index from the user's biblio_data XML, appends a CBiblio
''' built from the text boxes, and writes the index back. It then saves the drawing to a file named
''' by the entry's id. The parameterless constructor leaves Fdessin unset, so saving relies on the
''' FormDessin overload.
''' </summary>
Public Class Bibliotheque
    Private Fdessin As FormDessin

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    Public Sub New(ByVal fd As FormDessin)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Fdessin = fd
    End Sub

    Private Sub BtnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnSave.Click
        If TextTitle.Text <> "" Then
            'Ecrire le fichier

            Base_Biblio = OuvrirBiblios(UserFolder + "\biblio_data\biblio_data.xml") 'ouvre les données xml

            Dim item As CBiblio = New CBiblio()
            item.Rubrique = TextRubrique.Text
            item.Title = TextTitle.Text
            item.Commentaire = TextCommentaire.Text
            item.File = RatioTitleForFile(TextTitle.Text) + "_" + item.id + ".adf"
            Base_Biblio.Add(item)

            SauvegardeBiblios(Base_Biblio, UserFolder + "\biblio_data\biblio_data.xml")
            SauvegardeFichierXml(UserFolder + "\biblio_data\" & item.id & ".adf", Me.Fdessin, True)

            TextTitle.BackColor = Color.Pink

            Me.Close()


        End If
    End Sub
    ''' <summary>
    ''' Turns apostrophes and spaces into underscores and é, è, à into plain letters; e.g. "Porte
    ''' d'entrée" becomes "Porte_d_entree". Other characters pass through unchanged.
    ''' </summary>
    Private Function RatioTitleForFile(ByVal s As String) As String
        s = s.Replace("'", "_")
        s = s.Replace("é", "e")
        s = s.Replace("è", "e")
        s = s.Replace("à", "a")
        s = s.Replace(" ", "_")
        Return s
    End Function
End Class
