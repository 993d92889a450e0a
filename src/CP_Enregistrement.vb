''' <summary>
''' Writes one Lignes_CPs collection and one C_PHASES collection to an XML file at a given path.
''' SauvegardeCPCOLL builds a document whose root d holds a single datas element: first id_cp, then
''' one Lignes_CP element per line from ElementObjectCP, then one C_PHASE element per phase from
''' ElementObjectPH. Both helpers must be given the same XmlDocument that will hold their results,
''' because they only create elements and leave attaching them to the caller.
''' </summary>
Module CP_Enregistrement
    Sub SauvegardeCPCOLL(ByVal coll_lignes_cps As Lignes_CPs, ByVal coll_phases As C_PHASES, ByVal pth As String)
        Dim docxml As New Xml.XmlDocument

        ' The root is a placeholder d element; everything saved hangs under it, so DocumentElement
        ' below is this d.
        docxml.LoadXml("<d></d>")
        Dim ThisNode As Xml.XmlElement = docxml.CreateElement("data")

        Dim foetal As Xml.XmlElement = docxml.CreateElement("datas")
        Dim element As Xml.XmlElement = docxml.CreateElement("id_cp")

        element.InnerText = coll_lignes_cps.id_cp
        foetal.AppendChild(element)

        Dim i As Integer = 0
        ' With an empty collection Count - 1 is -1 and the loop body never runs, leaving only
        ' id_cp and any phase records.
        For i = 0 To coll_lignes_cps.Count - 1
            foetal.AppendChild(ElementObjectCP(coll_lignes_cps.item(i), docxml))
        Next

        i = 0
        For i = 0 To coll_phases.Count - 1
            ' Phases are appended after all lines, so the file holds two consecutive runs of
            ' records rather than interleaved ones.
            foetal.AppendChild(ElementObjectPH(coll_phases.Item(i), docxml))
        Next

        ' datas is attached only once it is fully built.
        docxml.DocumentElement.AppendChild(foetal)
        ' Save writes to pth, replacing any existing file there.
        docxml.Save(pth)
    End Sub

    ''' <summary>
    ''' Builds one detached Lignes_CP element whose children carry the line's property values as
    ''' text, in a fixed order that ends with an empty FinObj element.
    ''' </summary>
    Public Function ElementObjectCP(ByVal Objet As Lignes_CP, ByVal XmlDoc As Xml.XmlDocument) As Xml.XmlElement
        Dim strElt1 As Xml.XmlElement
        Dim Elt1UseM As Xml.XmlElement
        Elt1UseM = XmlDoc.CreateElement("Lignes_CP")

        strElt1 = XmlDoc.CreateElement("ID_STR")
        ' Assigning InnerText escapes characters such as < and &, so property values are stored as
        ' text and never parsed as markup.
        strElt1.InnerText = Objet.ID_STR
        Elt1UseM.AppendChild(strElt1)

        strElt1 = XmlDoc.CreateElement("ID_PHASE")
        strElt1.InnerText = Objet.ID_PHASE
        Elt1UseM.AppendChild(strElt1)

        strElt1 = XmlDoc.CreateElement("NUM_PHASE")
        strElt1.InnerText = Objet.NUM_PHASE
        Elt1UseM.AppendChild(strElt1)

        strElt1 = XmlDoc.CreateElement("OPERATION")
        strElt1.InnerText = Objet.OPERATION
        Elt1UseM.AppendChild(strElt1)

        strElt1 = XmlDoc.CreateElement("OPERATION_FAB")
        strElt1.InnerText = Objet.OPERATION_FAB
        Elt1UseM.AppendChild(strElt1)

        strElt1 = XmlDoc.CreateElement("OPERATION_VER")
        strElt1.InnerText = Objet.OPERATION_VER
        Elt1UseM.AppendChild(strElt1)

        strElt1 = XmlDoc.CreateElement("VC")
        strElt1.InnerText = Objet.VC
        Elt1UseM.AppendChild(strElt1)

        strElt1 = XmlDoc.CreateElement("VF")
        strElt1.InnerText = Objet.VF
        Elt1UseM.AppendChild(strElt1)

        strElt1 = XmlDoc.CreateElement("N")
        strElt1.InnerText = Objet.N
        Elt1UseM.AppendChild(strElt1)

        strElt1 = XmlDoc.CreateElement("F")
        strElt1.InnerText = Objet.F
        Elt1UseM.AppendChild(strElt1)

        strElt1 = XmlDoc.CreateElement("FZ")
        strElt1.InnerText = Objet.FZ
        Elt1UseM.AppendChild(strElt1)

        ' Each record, line or phase, ends with this empty FinObj child.
        strElt1 = XmlDoc.CreateElement("FinObj")
        strElt1.InnerText = ""
        Elt1UseM.AppendChild(strElt1)

        Return Elt1UseM
    End Function

    ''' <summary>
    ''' Builds one C_PHASE element the same way; only the ten properties listed here are written, so
    ''' DESIGNATION, nb_ligne and the image dimensions are not saved.
    ''' </summary>
    Public Function ElementObjectPH(ByVal Objet As C_PHASE, ByVal XmlDoc As Xml.XmlDocument) As Xml.XmlElement
        Dim strElt1 As Xml.XmlElement
        Dim Elt1UseM As Xml.XmlElement
        Elt1UseM = XmlDoc.CreateElement("C_PHASE")


        strElt1 = XmlDoc.CreateElement("ID_PHASE")
        strElt1.InnerText = Objet.ID_PHASE
        Elt1UseM.AppendChild(strElt1)

        strElt1 = XmlDoc.CreateElement("IMAGENAME")
        strElt1.InnerText = Objet.IMAGENAME
        Elt1UseM.AppendChild(strElt1)

        strElt1 = XmlDoc.CreateElement("NOM")
        strElt1.InnerText = Objet.NOM
        Elt1UseM.AppendChild(strElt1)

        strElt1 = XmlDoc.CreateElement("ENSEMBLE")
        strElt1.InnerText = Objet.ENSEMBLE
        Elt1UseM.AppendChild(strElt1)

        strElt1 = XmlDoc.CreateElement("MATIERE")
        strElt1.InnerText = Objet.MATIERE
        Elt1UseM.AppendChild(strElt1)

        strElt1 = XmlDoc.CreateElement("MATERIEL")
        strElt1.InnerText = Objet.MATERIEL
        Elt1UseM.AppendChild(strElt1)

        strElt1 = XmlDoc.CreateElement("NOMBRE")
        strElt1.InnerText = Objet.NOMBRE
        Elt1UseM.AppendChild(strElt1)

        strElt1 = XmlDoc.CreateElement("PIECE")
        strElt1.InnerText = Objet.PIECE
        Elt1UseM.AppendChild(strElt1)

        strElt1 = XmlDoc.CreateElement("COMMENTAIRE")
        strElt1.InnerText = Objet.COMMENTAIRE
        Elt1UseM.AppendChild(strElt1)

        strElt1 = XmlDoc.CreateElement("COMMENTAIRE2")
        strElt1.InnerText = Objet.COMMENTAIRE2
        Elt1UseM.AppendChild(strElt1)

        strElt1 = XmlDoc.CreateElement("FinObj")
        strElt1.InnerText = ""
        Elt1UseM.AppendChild(strElt1)

        Return Elt1UseM
    End Function
End Module
