''' <summary>
''' Objets CamBam (XML) qui remplacent "#ENTITIES#" dans template.cb, sous la forme que relit
''' FormImportCamBam.loadXML : cercle (centre et diamètre), arc, ligne de deux points.
''' </summary>
Public Class ExportCB

    Public Function Rendu(ByVal entites As CEntitys) As String
        Dim sb As New System.Text.StringBuilder
        Dim i As Integer
        ' Parcours par Count et Item, CEntitys.GetEnumerator renvoyant Nothing.
        For i = 0 To entites.Count - 1
            Dim o As CEntity = entites.Item(i)
            Dim id As String = CStr(i + 1)
            Select Case o.TypeGeo
                Case ModuleStructures.TypeGeo.Droite
                    sb.Append("<line id=""" & id & """><pts><p>" & Point(o.X, o.Y) & "</p><p>" & Point(o.X1, o.Y1) & "</p></pts></line>" & vbCrLf)
                Case ModuleStructures.TypeGeo.Cercle
                    sb.Append("<circle id=""" & id & """ c=""" & Point(o.X, o.Y) & """ d=""" & ExportDXF.Nombre(o.RAYON * 2) & """ />" & vbCrLf)
                Case ModuleStructures.TypeGeo.Arc
                    ' "s" : angle de début, en degrés dans le sens trigonométrique comme le code 50
                    ' du DXF ; "w" : étendue de l'arc (CamBam), relue par loadXML comme fin = s + w.
                    Dim angles As Single() = ExportDXF.AnglesDXF(o)
                    sb.Append("<arc id=""" & id & """ p=""" & Point(o.X, o.Y) & """ r=""" & ExportDXF.Nombre(o.RAYON) & """ s=""" & ExportDXF.Nombre(angles(0)) & """ w=""" & ExportDXF.Nombre(Math.Abs(o.AngelEcart)) & """ />" & vbCrLf)
            End Select
        Next i
        Return sb.ToString()
    End Function

    Private Function Point(ByVal x As Single, ByVal y As Single) As String
        Return ExportDXF.Nombre(x) & "," & ExportDXF.Nombre(y) & ",0"
    End Function
End Class
