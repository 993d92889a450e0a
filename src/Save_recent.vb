' Keeps a most-recent-first list of files in a shared array and stores it as XML in the user
' folder. ajoutrecent pushes a new entry to the top and then rewrites the file through
' SauvegardeFichierXmlRF. OuvrirFichierXmlRF refills the array from that same file, so it must run
' before any addition for earlier entries to be kept. Errors while adding or loading are swallowed
' silently.
Option Explicit On
Imports System.Xml 'Spécifie l'espace de noms que l'on veut utiliser

Module Save_recent
    ''' <summary>
    ''' Columns 0 to 2 hold the path, a timestamp string and the path again; only rows 0 to 10 are
    ''' shifted and saved.
    ''' </summary>
    Public RecentFichier(20, 2) As String


    'Lecture du fichier des recent pour le réactualisé à chaque sauvegarde ou ouverture de table.'

    Public Sub ajoutrecent(ByVal s As String)
        Try
            Dim i As Int16
            ' Copying from the bottom up moves each row before it is overwritten, and the old row
            ' 10 is discarded. When the loop ends, i equals 0, so the new entry lands in row 0.
            For i = 10 To 1 Step -1
                RecentFichier(i, 0) = RecentFichier(i - 1, 0)
                RecentFichier(i, 1) = RecentFichier(i - 1, 1)
                RecentFichier(i, 2) = RecentFichier(i - 1, 2)
            Next

            RecentFichier(i, 0) = s
            ' The parts are not zero-padded, so a time of 9:05 gives "H_9:5".
            RecentFichier(i, 1) = Now.Year & "_" & Now.Month & "_" & Now.Day & "_H_" & Now.Hour & ":" & Now.Minute
            RecentFichier(i, 2) = s
            SauvegardeFichierXmlRF(InitialisePathUserMod.UserFolder + "/data/recent_users.xml")
        Catch ex As Exception
        End Try
    End Sub

    Public Sub SauvegardeFichierXmlRF(ByVal PathSave As String)
        Dim document As New XmlDocument
        document.LoadXml("<fil></fil>")
        ' Eleven datafil elements are always written, empty rows included, and each holds var0 to
        ' var2 in column order.
        For i As Int16 = 0 To 10
            Dim element As XmlElement = document.CreateElement("datafil")
            Dim child As System.Xml.XmlElement
            Dim nomVar As String = "var0"
            child = document.CreateElement(nomVar)
            child.InnerText = RecentFichier(i, 0)
            element.AppendChild(child)
            nomVar = "var1"
            child = document.CreateElement(nomVar)
            child.InnerText = RecentFichier(i, 1)
            element.AppendChild(child)
            nomVar = "var2"
            child = document.CreateElement(nomVar)
            child.InnerText = RecentFichier(i, 2)
            element.AppendChild(child)
            document.DocumentElement.AppendChild(element)
        Next
        document.Save(PathSave)
    End Sub

    Public Sub OuvrirFichierXmlRF()
        Try

            Dim monDocument As XmlDocument
            monDocument = New XmlDocument
            Try
                monDocument.Load(InitialisePathUserMod.UserFolder + "/data/recent_users.xml")
            Catch ex As Exception
                ' A missing or unreadable file leaves the array as it was.
                Exit Sub
            End Try

            Dim numeroDonnee As Integer = -1
            Dim listeDonnee As XmlNodeList = monDocument.DocumentElement.GetElementsByTagName("datafil")
            Dim node1 As XmlNode
            For Each node1 In listeDonnee 'parent "datafil"
                Dim node2 As XmlNode
                For Each node2 In node1.ChildNodes ' varxx
                    If Mid(node2.LocalName, 1, 3) = "var" Then
                        ' The number after "var" selects the column, and each var0 starts a new
                        ' row, so rows fill from 0 in file order.
                        Dim numerovariable As Int16 = CShort(Val(Mid(node2.LocalName, 4)))
                        If numerovariable = 0 Then
                            numeroDonnee += 1
                        End If
                        RecentFichier(numeroDonnee, numerovariable) = node2.InnerText
                    End If
                Next
            Next
        Catch ex As Exception
        End Try
    End Sub

End Module
