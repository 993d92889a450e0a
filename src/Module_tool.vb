''' <summary>
''' Saves the tool magazine table of a FormDessin to an XML file and loads it back. The save writes
''' 20 magOutils rows under a cad root, and each row has children var0 to var10 holding MagOutils(n,
''' 0..10). The load walks those rows and rebuilds the table. It counts rows by their var0 element,
''' so it relies on the var0-first order that the save produces.
''' </summary>
Module Module_tool
    ''sauvegarde Fichier outil
    Public Sub SauvegardeFichierXmlTool(ByVal PathSave As String, ByVal Fdessin As FormDessin)

        Dim CadFile As New Xml.XmlDocument()
        Dim TRCadFile As Xml.XmlElement   'un element sans info et sans variable '
        Dim FileElement As Xml.XmlElement   'un element sans info mais avec variable '
        Dim n As Short
        Dim np As Short
        ' Starting from an empty cad root lets each row be appended to DocumentElement.
        CadFile.LoadXml("<cad></cad>")

        ' Rows start at 1, matching the load, which numbers the first row it reads as 1.
        For n = 1 To 20 '20 lignes possible dand l'array
            TRCadFile = CadFile.CreateElement("magOutils")
            For np = 0 To 10
                ' The element name carries the column index, for example var7 for column 7, which
                ' the load parses back.
                Dim ch As String = "var" + CStr(np)
                FileElement = CadFile.CreateElement(ch)
                FileElement.InnerText = Fdessin.MagOutils(n, np)
                TRCadFile.AppendChild(FileElement)
            Next np
            CadFile.DocumentElement.AppendChild(TRCadFile)
            np = 0
        Next n
        CadFile.Save(PathSave)
    End Sub
    ''reouvre fichier outils
    Public Sub OuvrirFichierXmlTool(ByVal PathSave As String, ByVal Fdessin As FormDessin)

        Dim MonXmlDoc As New Xml.XmlDocument()
        Dim nodelist1 As Xml.XmlNodeList
        Dim nodetrain As Xml.XmlNode
        Dim nodeelement As Xml.XmlNode
        Dim ntest As String
        Dim nb As Integer
        Dim np As Short

        Try
            MonXmlDoc.Load(PathSave)
        Catch ex As Exception
            MsgBox("Erreur chargement fichier")
            MsgBox(ex.Message)
            ' When the file fails to load, the table is left unchanged.
            Return
        End Try
        nb = 0 'init nombre d'outils
        nodelist1 = MonXmlDoc.DocumentElement.GetElementsByTagName("magOutils")  'liste des lignes '
        For Each nodetrain In nodelist1   ''on cherche une ligne'
            For Each nodeelement In nodetrain.ChildNodes
                ntest = Mid(nodeelement.LocalName, 1, 3)
                If ntest = "var" Then
                    ' Mid is 1-based, so for var10 Mid from position 4 gives "10", and Val turns
                    ' it into 10.
                    np = Val(Mid(nodeelement.LocalName, 4))
                    ' Each var0 starts a new row, and elements read before the first var0 go to
                    ' row 0.
                    If np = 0 Then
                        nb = nb + 1     'on incrémente le nombre d'outils'
                    End If
                    Fdessin.MagOutils(nb, np) = nodeelement.InnerText
                End If
            Next
        Next
    End Sub

End Module
