Imports System.Globalization

''' <summary>
''' Corps de la section ENTITIES d'un fichier DXF, qui remplace "#ENTITIES#" dans template.dxf.
''' Seuls les lignes, cercles et arcs sont écrits, tous sur le calque 0.
''' </summary>
Public Class ExportDXF

    Public Function Rendu(ByVal entites As CEntitys) As String
        Dim lignes As New List(Of String)
        Dim i As Integer
        ' CEntitys.GetEnumerator renvoie Nothing : le parcours se fait par Count et Item.
        For i = 0 To entites.Count - 1
            Dim o As CEntity = entites.Item(i)
            Select Case o.TypeGeo
                Case ModuleStructures.TypeGeo.Droite
                    lignes.AddRange(New String() {"  0", "LINE", "  8", "0", " 10", Nombre(o.X), " 20", Nombre(o.Y), " 11", Nombre(o.X1), " 21", Nombre(o.Y1)})
                Case ModuleStructures.TypeGeo.Cercle
                    lignes.AddRange(New String() {"  0", "CIRCLE", "  8", "0", " 10", Nombre(o.X), " 20", Nombre(o.Y), " 40", Nombre(o.RAYON)})
                Case ModuleStructures.TypeGeo.Arc
                    Dim angles As Single() = AnglesDXF(o)
                    lignes.AddRange(New String() {"  0", "ARC", "  8", "0", " 10", Nombre(o.X), " 20", Nombre(o.Y), " 40", Nombre(o.RAYON), " 50", Nombre(angles(0)), " 51", Nombre(angles(1))})
            End Select
        Next i
        Return String.Join(vbCrLf, lignes.ToArray())
    End Function

    ''' <summary>
    ''' Angles de début et de fin DXF (degrés, sens trigonométrique, dans 0..360) d'un arc de
    ''' CEntity. Ses angles sont ceux de GDI+ : l'angle écran a vaut 360 - a dans le plan, donc
    ''' l'arc va de -AngelDep à -(AngelDep + AngelEcart), soit, compté dans le sens
    ''' trigonométrique, de -(AngelDep + AngelEcart) à -AngelDep quand AngelEcart est positif.
    ''' Exemple : AngelDep 30, AngelEcart 90 donnent 240 et 330.
    ''' </summary>
    Friend Shared Function AnglesDXF(ByVal o As CEntity) As Single()
        Dim debut As Single = -o.AngelDep - o.AngelEcart
        Dim fin As Single = -o.AngelDep
        If o.AngelEcart < 0 Then
            debut = -o.AngelDep
            fin = -o.AngelDep - o.AngelEcart
        End If
        Return New Single() {Normalise(debut), Normalise(fin)}
    End Function

    Private Shared Function Normalise(ByVal a As Single) As Single
        a = a Mod 360
        If a < 0 Then a = a + 360
        Return a
    End Function

    ''' <summary>
    ''' Nombre écrit avec le point décimal quelle que soit la culture, sans exposant.
    ''' </summary>
    Friend Shared Function Nombre(ByVal v As Single) As String
        Return v.ToString("0.######", CultureInfo.InvariantCulture)
    End Function
End Class
