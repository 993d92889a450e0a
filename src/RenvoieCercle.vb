' Returns the first arc or circle in fd.tableaudessin whose centre lies closer to M than its
' radius, as an entity retyped cmdARC.
Option Explicit On
Imports LANROVEL.Cmd_PrimitiveGraphique
Module RenvoieCercle
     Public Function trouveCercleEntity(ByVal M As PointF, ByVal fd As FormDessin) As CEntity
        Dim indobjet As Integer
        Dim entity As New CEntity(cmdARC)
        entity.RAYON = 0
        ' a peut etre pas trouver solution pour appel prox
        indobjet = Survole_Entite_Rapide_Cercle(M.X, M.Y, fd)
        ' With no match, the caller gets a fresh cmdARC entity with RAYON 0, which is how a miss
        ' can be recognised.
        If indobjet = -1 Then Return entity
        entity = Selection.ConvertToEntity(fd, indobjet)
        entity.TypeGeo = cmdARC
        Return entity
    End Function
    Private Function Survole_Entite_Rapide_Cercle(ByVal sx As Single, ByRef sy As Single, ByVal fd As FormDessin)
        Dim typeelem As Single
        Dim EntityTempo As CEntity
        Dim indice As Short
        indice = 0
        While fd.tableaudessin(1, indice) <> 0
            typeelem = fd.tableaudessin(1, indice)
            If typeelem = cmdARC OrElse typeelem = cmdCERCLE Then  ' arc ou cercle
                EntityTempo = Selection.ConvertToEntity(fd, indice)
                ' The test is on the disc, not the curve: any point inside the radius selects the
                ' first such row in table order.
                If distancepyta(sx, sy, EntityTempo.X, EntityTempo.Y) < (EntityTempo.RAYON) Then
                    Return indice
                End If
            End If

            indice += 1
        End While
        Return -1
    End Function
End Module
