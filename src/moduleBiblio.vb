' Saves and loads the library list as XML: SauvegardeBiblios writes each CBiblio as a data element
' under the root d, and OuvrirBiblios reads them back field by field. The reader depends on the
' writer's child order, with id first and end last.
Imports System.Xml
Module moduleBiblio
    Friend Base_Biblio As CBiblios
    ''' <summary>
    ''' Fields are written in the order id, Title, Rubrique, File, Commentaire, end; the empty end
    ''' element is what makes OuvrirBiblios keep the record.
    ''' </summary>
    Sub SauvegardeBiblios(ByVal Biblios As CBiblios, ByVal pth As String)
        Dim XmlD As XmlDocument
        XmlD = New XmlDocument()
        XmlD.LoadXml("<d></d>")
        For i = 0 To Biblios.Count - 1
            Dim monbiblio As CBiblio
            monbiblio = Biblios.Item(i)
            'ON BOUCLE POUR AVOIR toutes les valeurs du tableau, et tout ceux ,si limit
            Dim objet As XmlElement
            Dim var As XmlElement

            objet = XmlD.CreateElement("data")

            var = XmlD.CreateElement("id")
            var.InnerText = monbiblio.id
            objet.AppendChild(var)
            var = XmlD.CreateElement("Title")
            var.InnerText = monbiblio.Title
            objet.AppendChild(var)
            var = XmlD.CreateElement("Rubrique")
            var.InnerText = monbiblio.Rubrique
            objet.AppendChild(var)
            var = XmlD.CreateElement("File")
            var.InnerText = monbiblio.File
            objet.AppendChild(var)
            var = XmlD.CreateElement("Commentaire")
            var.InnerText = monbiblio.Commentaire
            objet.AppendChild(var)
            var = XmlD.CreateElement("end")
            var.InnerText = ""
            objet.AppendChild(var)
            XmlD.DocumentElement.AppendChild(objet)
        Next
        XmlD.Save(pth)
    End Sub
    Function OuvrirBiblios(ByVal Pth As String) As CBiblios

        Dim XmlD As XmlDocument
        XmlD = New XmlDocument()
        ' With XmlResolver set to Nothing, Load does not resolve external resources such as a DTD.
        XmlD.XmlResolver = Nothing
        ' Any load failure, including a missing file, yields an empty collection instead of an
        ' exception.
        Try
            XmlD.Load(Pth)
        Catch ex As Exception
            Return New CBiblios
        End Try
        Dim _Biblios As New CBiblios
        Dim mybiblio As New CBiblio
        Dim datas As XmlNodeList = XmlD.DocumentElement.GetElementsByTagName("data")
        For Each objet As XmlNode In datas
            For Each thiselement As XmlNode In objet.ChildNodes

                ' An id child starts a new CBiblio; any field read before an id goes into the
                ' previous record or the one created above.
                If thiselement.LocalName = "id" Then
                    mybiblio = New CBiblio
                    mybiblio.id = thiselement.InnerText
                End If
                If thiselement.LocalName = "Title" Then mybiblio.Title = thiselement.InnerText
                If thiselement.LocalName = "Rubrique" Then mybiblio.Rubrique = thiselement.InnerText
                If thiselement.LocalName = "File" Then mybiblio.File = thiselement.InnerText
                If thiselement.LocalName = "Commentaire" Then mybiblio.Commentaire = thiselement.InnerText
                ' On end the record is kept only if UserFolder\biblio_data\<id>.adf exists, so
                ' entries whose data file is gone are dropped without notice.
                If thiselement.LocalName = "end" Then
                    ' on ajoute seulement les biblios dont le fichier data existe
                    If System.IO.File.Exists(UserFolder & "\biblio_data\" & mybiblio.id & ".adf") Then
                        _Biblios.Add(mybiblio)
                    End If
                End If
            Next
        Next
        Return _Biblios
    End Function
End Module
