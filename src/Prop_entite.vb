''' <summary>
''' Builds a read-only snapshot of one drawing entity's properties as name and value rows in
''' DataProp, all at construction time. The first row is always the entity's ID. The entity's type
''' code in tableaudessin(1, ent) then decides which rows follow. For type 1, LisseObjet is called
''' first; then rows show two points, a length and an angle in each direction. For type 3, rows show
''' centre, radius and angles straight from the array. Other types show only the ID row. The
''' FormDessin is not kept after construction, so the grid does not update when the drawing changes.
''' </summary>
Public Class Prop_entite
    ''' <summary>
    ''' ent is the index into the second dimension of tableaudessin, where each column holds one
    ''' entity.
    ''' </summary>
    Private ent As Integer
    Public Sub New(ByVal en As Integer, ByVal fd As FormDessin)

        ' Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()

        ent = en 'initialisation de la variable

        Dim NewRow As DataGridViewRow = New DataGridViewRow()

        'd'abord l'identifiant
        Dim ligneID(1) As String
        ligneID(0) = "ID"
        ligneID(1) = ent.ToString

        ' Rows.Add with a string array fills one cell per element, so DataProp needs at least two
        ' columns for the name and the value.
        DataProp.Rows.Add(ligneID)

        Select Case fd.tableaudessin(1, ent) 'on regarde le type d'objet
            Case 1
                ' LisseObjet runs before columns 3 to 6 are read, so the displayed coordinates and
                ' derived values are those after that call.
                fd.LisseObjet(ent)

                Dim XA1(1) As String
                XA1(0) = "XA1"
                XA1(1) = CStr(fd.tableaudessin(3, ent))
                DataProp.Rows.Add(XA1)

                Dim YA2(1) As String
                YA2(0) = "YA2"
                YA2(1) = CStr(fd.tableaudessin(4, ent))
                DataProp.Rows.Add(YA2)

                Dim XB1(1) As String
                XB1(0) = "XB1"
                XB1(1) = CStr(fd.tableaudessin(5, ent))
                DataProp.Rows.Add(XB1)

                Dim YB2(1) As String
                YB2(0) = "YB2"
                YB2(1) = CStr(fd.tableaudessin(6, ent))
                DataProp.Rows.Add(YB2)

                'Pythagore directement
                Dim distancà As Single
                distancà = distancepyta(fd.tableaudessin(3, ent), fd.tableaudessin(4, ent), fd.tableaudessin(5, ent), fd.tableaudessin(6, ent))
                Dim diste(1) As String
                diste(0) = "Longueur"
                diste(1) = CStr(distancà)
                DataProp.Rows.Add(diste)

                Dim ang1 As Single
                ' distancerayon is given point A then point B with a final argument of 0. Its
                ' result is multiplied by degrées and shown with a degree sign appended.
                ang1 = distancerayon(fd.tableaudessin(3, ent), fd.tableaudessin(4, ent), fd.tableaudessin(5, ent), fd.tableaudessin(6, ent), 0)
                Dim angle1(1) As String
                angle1(0) = "Angle1"
                angle1(1) = CStr(ang1 * degrées) & "°"
                DataProp.Rows.Add(angle1)

                Dim ang2 As Single
                ' Same call with the two points swapped, so Angle2 measures from B toward A
                ' instead of from A toward B.
                ang2 = distancerayon(fd.tableaudessin(5, ent), fd.tableaudessin(6, ent), fd.tableaudessin(3, ent), fd.tableaudessin(4, ent), 0)
                Dim angle2(1) As String
                angle2(0) = "Angle2"
                angle2(1) = CStr(ang2 * degrées) & "°"
                DataProp.Rows.Add(angle2)


            ' Columns 3 to 7 are shown as stored, with no conversion. Unlike the type 1 angles,
            ' these angle values get no degree sign.
            Case 3
                Dim xu(1) As String
                xu(0) = "X"
                xu(1) = CStr(fd.tableaudessin(3, ent))
                DataProp.Rows.Add(xu)


                Dim y(1) As String
                y(0) = "Y"
                y(1) = CStr(fd.tableaudessin(4, ent))
                DataProp.Rows.Add(y)

                Dim r(1) As String
                r(0) = "Rayon"
                r(1) = CStr(fd.tableaudessin(5, ent))
                DataProp.Rows.Add(r)

                Dim a1(1) As String
                a1(0) = "Angle depart"
                a1(1) = CStr(fd.tableaudessin(6, ent))
                DataProp.Rows.Add(a1)

                Dim a2(1) As String
                a2(0) = "Angle écart"
                a2(1) = CStr(fd.tableaudessin(7, ent))
                DataProp.Rows.Add(a2)


        End Select

    End Sub
End Class
