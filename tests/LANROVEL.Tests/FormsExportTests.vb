Imports System.IO

''' <summary>
''' Each test round-trips the same three-entity drawing through an exporter and the matching
''' importer, then checks the geometry that comes back. The last test does the same for a file
''' archive.
''' </summary>
Public Class FormsExportTests

    ' Une ligne, un cercle et un arc (angles GDI+ de CEntity : départ 30, écart 90).
    Private Function Dessin() As CEntitys
        Dim ents As New CEntitys
        ' Type codes as Compare reads them: 1 is a line from X,Y to X1,Y1, 2 is a circle with
        ' centre and RAYON, and 3 is an arc that also carries AngelDep and AngelEcart.
        Dim l As New CEntity(1) : l.X = 1.5 : l.Y = -2 : l.X1 = 40.25 : l.Y1 = 12 : ents.Add(l)
        Dim c As New CEntity(2) : c.X = 10 : c.Y = 20 : c.RAYON = 7.5 : ents.Add(c)
        Dim a As New CEntity(3) : a.X = -5 : a.Y = 3 : a.RAYON = 12 : a.AngelDep = 30 : a.AngelEcart = 90 : ents.Add(a)
        Return ents
    End Function

    ' Compare les objets relus à ceux du dessin, dans le même ordre de type (ligne, cercle, arc).
    Private Sub Compare(ByVal ents As CEntitys, ByVal lus As List(Of CBlocDXF))
        ' Exactly three objects must come back, so a reader that drops or duplicates an entity
        ' fails before any field is compared.
        Assert.Equal(3, lus.Count)
        For i As Integer = 0 To 2
            Dim o As CEntity = ents(i)
            ' Matching by TypeGeo instead of by position lets the reader return objects in any
            ' order. This works only because each type appears once in the drawing. A missing type
            ' gives Nothing here and fails on the next line.
            Dim r As CBlocDXF = lus.Find(Function(b) b.TypeGeo = o.TypeGeo)
            ' Precision 3 rounds both values to three decimals before comparing. For example,
            ' 40.25 must come back as 40.25, while tiny drift from text formatting is tolerated.
            Assert.Equal(o.X, r.X, 3) : Assert.Equal(o.Y, r.Y, 3)
            If o.TypeGeo = 1 Then Assert.Equal(o.X1, r.X1, 3) : Assert.Equal(o.Y1, r.Y1, 3)
            If o.TypeGeo <> 1 Then Assert.Equal(o.RAYON, r.RAYON, 3)
            If o.TypeGeo = 3 Then Assert.Equal(o.AngelDep, r.AngelDep, 3) : Assert.Equal(o.AngelEcart, r.AngelEcart, 3)
        Next
    End Sub

    Private Function Remplit(ByVal template As String, ByVal corps As String) As String
        ' The GUID name in the temp folder keeps runs apart. The template's extension is carried
        ' over to the filled file.
        Dim f As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & Path.GetExtension(template))
        Dim modele As String = InitialisePathUserMod.LireTexte(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, template))
        ' The placeholder must exist in the template; otherwise Replace would leave the template
        ' unchanged and the exported body would never reach the file.
        Assert.Contains("#ENTITIES#", modele)
        InitialisePathUserMod.SauverTexte(f, modele.Replace("#ENTITIES#", corps))
        Return f
    End Function

    <Fact>
    Public Sub ExportDxf_RelireParLeLecteurDxf()
        Dim ents As CEntitys = Dessin()
        Dim f As String = Remplit("template.dxf", New ExportDXF().Rendu(ents))
        Dim s As New ConvertDxfToLanroVelFao
        s.chargeFichier(f)
        ' The reader is driven in this order: load the file, call changeNumCalque(0), then
        ' chargeElements. Only after that is objetsDXF read.
        s.changeNumCalque(0)
        s.chargeElements()
        Dim lus As New List(Of CBlocDXF)
        For i As Integer = 0 To s.objetsDXF.Count - 1
            lus.Add(s.objetsDXF(i))
        Next
        Compare(ents, lus)
    End Sub

    <Fact>
    Public Sub ExportCamBam_RelireParFormImportCamBam()
        Dim ents As CEntitys = Dessin()
        Dim f As String = Remplit("template.cb", New ExportCB().Rendu(ents))
        Dim imp As New FormImportCamBam
        ' The collection is created before the import runs, since the import adds its objects to
        ' imp.objetsDXF.
        imp.objetsDXF = New CBlocDXFs
        ' loadXML is a private instance method, so it is reached through reflection with the file
        ' path as its only argument.
        GetType(FormImportCamBam).GetMethod("loadXML", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(imp, New Object() {f})
        Dim lus As New List(Of CBlocDXF)
        For i As Integer = 0 To imp.objetsDXF.Count - 1
            lus.Add(imp.objetsDXF(i))
        Next
        Compare(ents, lus)
    End Sub

    <Fact>
    Public Sub T3DFiles_EnregistrerPuisExtraire()
        Dim src As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())
        ' Separate source and destination folders make the byte comparison read extracted copies,
        ' not the originals.
        Dim dest As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())
        Directory.CreateDirectory(src)
        File.WriteAllText(Path.Combine(src, "data.xml"), "<CP><PHASE nom=""1"" /></CP>")
        File.WriteAllBytes(Path.Combine(src, "image1.png"), New Byte() {137, 80, 78, 71, 0, 255, 3})
        ' The archive is written inside the source folder, so dest receives only what Extract
        ' writes.
        Dim archive As String = Path.Combine(src, "fiche.adfcp")
        Dim t As New T3DFiles(archive)
        For Each n As String In New String() {"data.xml", "image1.png"}
            t.Add_Files(Path.Combine(src, n), n)
        Next
        t.Save(archive)
        Dim x As New T3DFiles(dest)
        x.Extract(archive, dest)
        For Each n As String In New String() {"data.xml", "image1.png"}
            Assert.Equal(File.ReadAllBytes(Path.Combine(src, n)), File.ReadAllBytes(Path.Combine(dest, n)))
        Next
        ' Exactly two files in dest shows that Extract produced only the two archived entries and
        ' nothing else.
        Assert.Equal(2, Directory.GetFiles(dest).Length)
    End Sub
End Class
