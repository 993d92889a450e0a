''' <summary>
''' Checks the startup state on the UI thread: the main window is the shared FormP with a "Document
''' 1" child, its operation list matches data/listeoperation.xml, and licvalid is 0.
''' </summary>
Public Class DemarrageTests
    <Fact>
    Public Sub LaFenetrePrincipaleOuvreDocument1EtLesOperations()
        Ui(Sub()
               Dim fp = Programme.Fp()
               Assert.Same(fp, FormP)
               Assert.NotNull(fp.fd)
               Assert.Contains(fp.MdiChildren, Function(f) f.Text = "Document 1")
               ' noms des opérations lus dans data\listeoperation.xml
               Dim ops As New Xml.XmlDocument()
               ops.Load(InitialisePathUserMod.UserFolder & "/data/listeoperation.xml")
               Dim noms = ops.GetElementsByTagName("op").Cast(Of Xml.XmlNode).Select(Function(n) n.InnerText).ToList()
               Assert.True(noms.Count > 5)
               ' Assert.Equal compares the two lists item by item, so both the count and the order
               ' of the op elements in the file must match the ChoixAction items.
               Assert.Equal(noms, fp.ChoixAction.Items.Cast(Of Object).Select(Function(o) o.ToString()).ToList())
               Assert.Equal(0, CInt(ModuleStructures.licvalid))
           End Sub)
    End Sub
End Class
