Imports System.XML
Module Module_ppc
    ''' <summary>
    ''' Parallel tables filled by charge_data_operation: slot k pairs the name of the k-th "op"
    ''' entry read with the id from the "val" that follows it; 101 slots (0 to 100).
    ''' </summary>
    Public ActionsName(100) As String
    Public ActionsId(100) As Integer

    Public Sub SauvegardeFichierXmlProc(ByVal PathSave As String, ByVal Fpps As Pross_Processeur)
        Dim i As Short
        Dim j As Short
        Dim xmlResultXml As XmlDocument
        Dim xmlResultXmlElement As XmlElement
        Dim xmlResultXmlElement2 As XmlElement
        ' Builds a root "pros" element holding 101 "op" elements, each with children var0 to var10
        ' taken from TableauOpScript(i, j), so the table is always written in full.
        xmlResultXml = New XmlDocument()
        xmlResultXml.LoadXml("<pros></pros>")
        For i = 0 To 100
            xmlResultXmlElement = xmlResultXml.createElement("op")
            For j = 0 To 10
                xmlResultXmlElement2 = xmlResultXml.createElement("var" & j)
                xmlResultXmlElement2.InnerText = Fpps.TableauOpScript(i, j)
                xmlResultXmlElement.appendChild(xmlResultXmlElement2)
            Next
            xmlResultXml.documentElement.appendChild(xmlResultXmlElement)
        Next
        xmlResultXml.save(PathSave)
    End Sub
    ''' <summary>
    ''' Reverses SauvegardeFichierXmlProc. If the file fails to load, two message boxes appear and
    ''' TableauOpScript is left unchanged.
    ''' </summary>
    Public Sub OuvrirFichierXmlProc(ByVal PathSave As String, ByVal Fpps As Pross_Processeur)
        Dim ListXml As XmlNodeList
        Dim XmlNode1 As XmlNode
        Dim XmlNode2 As XmlNode
        Dim XmlDoc As XmlDocument
        Dim NumRow As Integer
        Dim NumCell As Short
        XmlDoc = New XmlDocument
        Try
            XmlDoc.load(PathSave)
        Catch ex As Exception
            MsgBox("Erreur chargement fichier")
            MsgBox(ex.Message)
            Exit Sub
        End Try
        ' Starts at -1 so the first var0 moves to row 0. Rows are counted by var0 occurrences, not
        ' by "op" elements.
        NumRow = -1
        ListXml = XmlDoc.DocumentElement.GetElementsByTagName("op")
        For Each XmlNode1 In ListXml
            For Each XmlNode2 In XmlNode1.ChildNodes
                If Mid(XmlNode2.LocalName, 1, 3) = "var" Then
                    ' The number after "var" is the column. For example, "var10" gives Val("10") =
                    ' 10.
                    NumCell = Val(Mid(XmlNode2.LocalName, 4))
                    ' A var0 opens a new row, so each "op" must list var0 before its other cells.
                    If NumCell = 0 Then
                        NumRow = NumRow + 1
                    End If
                    Fpps.TableauOpScript(NumRow, NumCell) = XmlNode2.InnerText
                End If
            Next
        Next
    End Sub


    ''' <summary>
    ''' Same reading as the Pross_Processeur overload, but it fills the TableauOpScript of a
    ''' Genere_prog.
    ''' </summary>
    Public Sub OuvrirFichierXmlProc(ByVal PathSave As String, ByVal fgp As Genere_prog)
        Dim ListXml As XmlNodeList
        Dim XmlNode1 As XmlNode
        Dim XmlNode2 As XmlNode
        Dim XmlDoc As XmlDocument
        Dim NumRow As Integer
        Dim NumCell As Short
        XmlDoc = New XmlDocument
        Try
            XmlDoc.load(PathSave)
        Catch ex As Exception
            MsgBox("Erreur chargement fichier")
            MsgBox(ex.Message)
            Exit Sub
        End Try
        NumRow = -1
        ListXml = XmlDoc.DocumentElement.GetElementsByTagName("op")
        For Each XmlNode1 In ListXml
            For Each XmlNode2 In XmlNode1.ChildNodes
                If Mid(XmlNode2.LocalName, 1, 3) = "var" Then
                    NumCell = Val(Mid(XmlNode2.LocalName, 4))
                    If NumCell = 0 Then
                        NumRow = NumRow + 1
                    End If
                    fgp.TableauOpScript(NumRow, NumCell) = XmlNode2.InnerText
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Reads the operation catalogue under the user folder. It returns the "op" texts in file order
    ''' and refills ActionsName and ActionsId as it goes.
    ''' </summary>
    Public Function charge_data_operation() As ArrayList
        Dim tableau As ArrayList
        Dim liste As XmlNodeList
        Dim XmlNode1 As XmlNode
        Dim XmlNode2 As XmlNode
        Dim XmlDoc As XmlDocument
        Dim ok As Boolean = False

        Dim numlb_compteur As Integer

        tableau = New ArrayList

        Dim path_fich As String = InitialisePathUserMod.UserFolder & "\data\listeoperation.xml"

        XmlDoc = New XmlDocument()
        Try
            XmlDoc.load(path_fich)
        Catch
            MsgBox("erreur chargement")
            ' On a load failure the caller gets Nothing instead of a list, and the tables keep
            ' their previous contents.
            Return Nothing
        End Try
        numlb_compteur = -1
        liste = XmlDoc.DocumentElement.GetElementsByTagName("data")
        For Each XmlNode1 In liste
            For Each XmlNode2 In XmlNode1.ChildNodes
                ' Each "op" takes the next slot. A following "val" stores its id in that same
                ' slot, so a "val" always belongs to the latest "op".
                If XmlNode2.LocalName = "op" Then
                    tableau.Add(XmlNode2.InnerText)
                    numlb_compteur = numlb_compteur + 1
                    ActionsName(numlb_compteur) = XmlNode2.InnerText
                End If
                If XmlNode2.LocalName = "val" Then
                    ActionsId(numlb_compteur) = CInt(XmlNode2.InnerText)
                End If
            Next
        Next
        Return tableau
    End Function


    ''' <summary>
    ''' Linear search that returns the id of the first slot whose name matches exactly. It returns
    ''' -1 when no slot matches.
    ''' </summary>
    Public Function ActionFromName(ByVal ActionName As String) As Integer
        Dim i As Integer
        For i = 0 To 100
            If ActionsName(i) = ActionName Then
                Return ActionsId(i)
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Skips unfilled slots and returns the first name whose id matches, with every "--- " removed.
    ''' For example, "--- X" becomes "X". If no slot matches, it returns the text "erreur".
    ''' </summary>
    Public Function NameFromAction(ByVal IDAction As Integer) As String
        Dim i As Integer
        For i = 0 To 100
            If ActionsName(i) IsNot Nothing AndAlso ActionsId(i) = IDAction Then
                Return ActionsName(i).Replace("--- ", "")
            End If
        Next
        Return "erreur"
    End Function
End Module
