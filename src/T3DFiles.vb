''' <summary>
''' Archive .adfcp d'un contrat de phase : data.xml et ses images.
''' </summary>
Public Class T3DFiles
    Public Sub New(ByVal chemin As String)
    End Sub
    Public Sub Extract(ByVal archive As String, ByVal dossierDestination As String)
    End Sub
    Public Sub Add_Files(ByVal cheminFichier As String, ByVal nomDansArchive As String)
    End Sub
    Public Sub Save(ByVal archive As String)
    End Sub
End Class
