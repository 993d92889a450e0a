' Edits the shared VC_table through a list and five text boxes, with the XML file under UserFolder
' as its store. Each row holds a name in column 0 and four values in columns 1 to 4. Loading fills
' rows from 0 and lists the nonempty names, so a list index equals a table row. Choosing an entry
' shows its row, and saving writes the boxes back and rewrites the file.
Imports System.Xml

Public Class FormVCxml
    Private fgp As Genere_prog

    Public Sub New(ByVal fi As Object)

        ' Cet appel est requis par le Concepteur Windows Form.
        fgp = fi
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Empty names are skipped; setting the index to 0 raises SelectedIndexChanged, so the first
    ''' row is shown at once.
    ''' </summary>
    Private Sub chargelistVc()
        For i As Int16 = 0 To 99 Step 1
            If Not VC_table(i, 0) = "" Then
                listeVC.Items.Add(VC_table(i, 0))
            End If
        Next
        listeVC.SelectedIndex = 0
    End Sub

    Public Sub charge_data_vc(ByVal s As String)
        Dim flagdata, i As Integer
        Dim nodes As XmlNodeList
        Dim node, soustree As XmlNode
        Dim db_xml As New XmlDocument

        ' With no resolver, loading does not fetch external DTDs or entities.
        db_xml.XmlResolver = Nothing
        db_xml.Load(s)
        ' Starts at -1 because each <nom> opens the next row, so <nom> must precede the other four
        ' elements in its <vc>; rows past the last one read keep their old contents.
        i = -1
        nodes = db_xml.DocumentElement.GetElementsByTagName("vc")
        For Each node In nodes ' <vc>
            For Each soustree In node.ChildNodes ' <nom> <carbure_eb> <carbure_fi> <ars_eb> <ars_fi>
                If soustree.LocalName = "nom" Then
                    i = i + 1
                    VC_table(i, 0) = soustree.InnerText
                End If
                If soustree.LocalName = "carbure_eb" Then
                    VC_table(i, 1) = soustree.InnerText
                End If
                If soustree.LocalName = "carbure_fi" Then
                    VC_table(i, 2) = soustree.InnerText
                End If
                If soustree.LocalName = "ars_eb" Then
                    VC_table(i, 3) = soustree.InnerText
                End If
                If soustree.LocalName = "ars_fi" Then
                    VC_table(i, 4) = soustree.InnerText
                End If
            Next soustree
            flagdata = 0
        Next node
    End Sub

    ''' <summary>
    ''' Rows with an empty name are dropped, so rows 0 "A", 1 "" and 2 "B" are written as two
    ''' &lt;vc&gt; elements and reload as rows 0 and 1.
    ''' </summary>
    Public Sub save_data_vc(ByVal s As String)
        Dim i As Int16
        Dim db_xml As New XmlDocument
        db_xml.LoadXml("<data></data>")
        Dim data0, data1 As XmlElement
        For i = 0 To 99 Step 1
            If Not VC_table(i, 0) = "" Then
                data0 = db_xml.CreateElement("vc")
                data1 = db_xml.CreateElement("nom")
                data1.InnerText = VC_table(i, 0)
                data0.AppendChild(data1)
                data1 = db_xml.CreateElement("carbure_eb")
                data1.InnerText = VC_table(i, 1)
                data0.AppendChild(data1)
                data1 = db_xml.CreateElement("carbure_fi")
                data1.InnerText = VC_table(i, 2)
                data0.AppendChild(data1)
                data1 = db_xml.CreateElement("ars_eb")
                data1.InnerText = VC_table(i, 3)
                data0.AppendChild(data1)
                data1 = db_xml.CreateElement("ars_fi")
                data1.InnerText = VC_table(i, 4)
                data0.AppendChild(data1)
                db_xml.DocumentElement.AppendChild(data0)
            End If
        Next i
        db_xml.Save(s)
    End Sub

    ''' <summary>
    ''' The form given to the constructor reloads the file so it sees what was saved.
    ''' </summary>
    Private Sub FormVCxml_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        fgp.charge_data_vc(UserFolder & "\data\datavc.xml")
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        charge_data_vc(UserFolder & "\data\datavc.xml")
        chargelistVc()
    End Sub

    Private Sub chargeinfos()
        Dim i As Integer
        ' The list index is used as the table row, which relies on the nonempty rows being
        ' contiguous from row 0.
        i = listeVC.SelectedIndex
        Textnom.Text = VC_table(i, 0)
        TextVar1.Text = VC_table(i, 1)
        TextVar2.Text = VC_table(i, 2)
        TextVar3.Text = VC_table(i, 3)
        TextVar4.Text = VC_table(i, 4)
    End Sub

    Private Sub listeVC_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles listeVC.SelectedIndexChanged
        chargeinfos()
    End Sub

    Private Sub BtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSave.Click
        Dim i As Integer

        i = listeVC.SelectedIndex
        ' The table must be updated first, since save_data_vc writes from the table, not from the
        ' boxes.
        VC_table(i, 0) = Textnom.Text
        VC_table(i, 1) = TextVar1.Text
        VC_table(i, 2) = TextVar2.Text
        VC_table(i, 3) = TextVar3.Text
        VC_table(i, 4) = TextVar4.Text
        save_data_vc(UserFolder & "\data\datavc.xml")
    End Sub
End Class
