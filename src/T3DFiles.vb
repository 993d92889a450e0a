Imports System.IO
Imports System.IO.Compression

''' <summary>
''' Archive .adfcp d'un contrat de phase : data.xml et ses images, dans un fichier zip.
''' </summary>
Public Class T3DFiles
    ' Fichiers à ranger, dans l'ordre d'ajout : chemin sur le disque, nom dans l'archive.
    Private fichiers As New List(Of KeyValuePair(Of String, String))

    ''' <summary>
    ''' chemin est le dossier d'extraction, ou l'archive à l'enregistrement ; Extract et Save
    ''' reçoivent de nouveau ces chemins, le constructeur n'en garde rien.
    ''' </summary>
    Public Sub New(ByVal chemin As String)
    End Sub

    ''' <summary>
    ''' Écrit chaque entrée de l'archive sous son seul nom dans le dossier, en remplaçant les
    ''' fichiers de même nom.
    ''' </summary>
    Public Sub Extract(ByVal archive As String, ByVal dossierDestination As String)
        Directory.CreateDirectory(dossierDestination)
        Using zip As ZipArchive = ZipFile.OpenRead(archive)
            For Each entree As ZipArchiveEntry In zip.Entries
                If entree.Name <> "" Then entree.ExtractToFile(Path.Combine(dossierDestination, entree.Name), True)
            Next
        End Using
    End Sub

    Public Sub Add_Files(ByVal cheminFichier As String, ByVal nomDansArchive As String)
        fichiers.Add(New KeyValuePair(Of String, String)(cheminFichier, nomDansArchive))
    End Sub

    ''' <summary>
    ''' Écrit l'archive avec les fichiers ajoutés ; une archive existante est remplacée.
    ''' </summary>
    Public Sub Save(ByVal archive As String)
        Using flux As New FileStream(archive, FileMode.Create)
            Using zip As New ZipArchive(flux, ZipArchiveMode.Create)
                For Each f As KeyValuePair(Of String, String) In fichiers
                    zip.CreateEntryFromFile(f.Key, f.Value)
                Next
            End Using
        End Using
    End Sub
End Class
