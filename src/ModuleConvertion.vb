' Builds a CEntitys collection from a FormDessin's drawing table, converting entries from index 0
' until tableaudessin(1, i) is zero.
Imports Microsoft.Win32
Imports System.Reflection

#Region "DefaultLto"

Module ModuleConvertion

    Public Function ConvertToCentitys(ByVal fd As FormDessin) As CEntitys
        Dim ent As CEntity
        Dim ents As New CEntitys
        Dim i As Integer
        While fd.tableaudessin(1, i) <> 0.0F
            ent = Selection.ConvertToEntity(fd, i)
            ents.Add(ent)
            i += 1
        End While
        Return ents
    End Function
End Module

#End Region
