' Stores user-drawn geometry, imported DXF blocks and entities, dimension annotations and
' title-block texts as rows in shared global tables, and paints the drawing with its snap
' overlays. Every store routine picks a row the same way: the last row marked 255 that comes
' before the first empty row, or else that empty row. Layer and line style always come from the
' layer and line-type combo boxes on FormP, not from the incoming data. Interactive stores then
' run recherche_intersections and Refresh, and the Paint path (DESSINEtype) draws all entities
' before the snap, tangent and intersection overlays.
Option Strict Off
Option Explicit On

Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports System.Windows.Forms
Imports LANROVEL.Module_graphique
Imports LANROVEL.ModuleStructures
Imports LANROVEL.Module_général
Imports LANROVEL.Modulefonction1
Partial Public Class FormDessin
    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "

#End Region
    ''' <summary>
    ''' Saves the pending annotation of kind t into a row of fichiercotation, and its text into the
    ''' textcotation row with the same index. t is ByRef but is never changed here. Because of On
    ''' Error Resume Next, a failing statement is skipped and the rest still runs, so the refresh
    ''' and state resets at the end happen even after an error.
    ''' </summary>
    Friend Sub enregistrecotation(ByRef t As Short, ByVal cota As String)
        'ici les enregistrement d'élements cotés.
        On Error Resume Next
        Dim a As Short
        ' dif holds the last row whose column 1 is 255 seen before the first row whose column 1 is
        ' 0. For column 1 values 1,255,3,255,0 the scan ends at row 4 and row 3 is reused. The
        ' scan stops only on a 0, so the table needs a free row.
        Dim dif As Short = -1
        'verifie si il n'y as pas deja 255
        Do Until fichiercotation(1, a) = 0
            If fichiercotation(1, a) = 255 Then dif = a
            a = a + 1
        Loop
        If dif <> -1 Then a = dif
        Preserve_Tableau()
        ' Cases 1 to 5 copy PXYcotation(3..10) into columns 3 to 10 and pass columns 9 and 10 as
        ' the text position. They differ only in type code, column 11 and text angle: 0 for kind
        ' 1, 270 for kind 2, a computed value for kind 3, 0 for kind 4 (column 11 set to 2 in
        ' kinds 2 to 4), and 0 with column 11 copied for kind 5.
        Select Case t
            Case 1
                fichiercotation(1, a) = 1
                fichiercotation(2, a) = indexcalque(FormP.Combocalque.SelectedIndex)
                fichiercotation(3, a) = PXYcotation(3)
                fichiercotation(4, a) = PXYcotation(4)
                fichiercotation(5, a) = PXYcotation(5)
                fichiercotation(6, a) = PXYcotation(6)
                fichiercotation(7, a) = PXYcotation(7)
                fichiercotation(8, a) = PXYcotation(8)
                fichiercotation(9, a) = PXYcotation(9) '' echelle
                fichiercotation(10, a) = PXYcotation(10)
                ' enregistre texte cote sur horizontal 
                texte_enregistre(a, 0, cota, "arial black", texteprovisoire(3), fichiercotation(9, a), fichiercotation(10, a))
            Case 2
                fichiercotation(1, a) = 2
                fichiercotation(2, a) = indexcalque(FormP.Combocalque.SelectedIndex)
                fichiercotation(3, a) = PXYcotation(3)
                fichiercotation(4, a) = PXYcotation(4)
                fichiercotation(5, a) = PXYcotation(5)
                fichiercotation(6, a) = PXYcotation(6)
                fichiercotation(7, a) = PXYcotation(7)
                fichiercotation(8, a) = PXYcotation(8)
                fichiercotation(9, a) = PXYcotation(9) '' echelle
                fichiercotation(10, a) = PXYcotation(10)
                fichiercotation(11, a) = 2
                ' enregistre texte cote sur vertical 
                texte_enregistre(a, 270, cota, "arial black", texteprovisoire(3), fichiercotation(9, a), fichiercotation(10, a))
            Case 3
                fichiercotation(1, a) = 3
                fichiercotation(2, a) = indexcalque(FormP.Combocalque.SelectedIndex)
                fichiercotation(3, a) = PXYcotation(3)
                fichiercotation(4, a) = PXYcotation(4)
                fichiercotation(5, a) = PXYcotation(5)
                fichiercotation(6, a) = PXYcotation(6)
                fichiercotation(7, a) = PXYcotation(7)
                fichiercotation(8, a) = PXYcotation(8)
                fichiercotation(9, a) = PXYcotation(9) '' echelle
                fichiercotation(10, a) = PXYcotation(10)
                fichiercotation(11, a) = 2
                Dim ab As Single
                ' The text angle starts from distancerayon over the two points stored in columns 3
                ' to 6 (final argument 0) and is then scaled by degrées.
                ab = distancerayon((fichiercotation(3, a)), (fichiercotation(4, a)), (fichiercotation(5, a)), (fichiercotation(6, a)), 0)
                ab = ab * degrées
                ' Values in the open range 90 to 271 are turned by 180, then the sign is flipped.
                ' For example, 120 becomes -60 and then 60, 45 becomes -45, and 300 is not folded
                ' and becomes -300.
                If ab > 90 And ab < 271 Then ab = ab - 180
                ab = ab * -1
                ' enregistre texte de la cote.
                texte_enregistre(a, ab, cota, "arial black", texteprovisoire(3), fichiercotation(9, a), fichiercotation(10, a))
            Case 4
                fichiercotation(1, a) = 4
                fichiercotation(2, a) = indexcalque(FormP.Combocalque.SelectedIndex)
                fichiercotation(3, a) = PXYcotation(3)
                fichiercotation(4, a) = PXYcotation(4)
                fichiercotation(5, a) = PXYcotation(5)
                fichiercotation(6, a) = PXYcotation(6)
                fichiercotation(7, a) = PXYcotation(7)
                fichiercotation(8, a) = PXYcotation(8)
                fichiercotation(9, a) = PXYcotation(9) '' echelle
                fichiercotation(10, a) = PXYcotation(10)
                fichiercotation(11, a) = 2
                ' enregistre texte de la cote.
                texte_enregistre(a, 0, cota, "arial black", texteprovisoire(3), fichiercotation(9, a), fichiercotation(10, a))
            Case 5
                fichiercotation(1, a) = 5
                fichiercotation(2, a) = indexcalque(FormP.Combocalque.SelectedIndex)
                fichiercotation(3, a) = PXYcotation(3)
                fichiercotation(4, a) = PXYcotation(4)
                fichiercotation(5, a) = PXYcotation(5)
                fichiercotation(6, a) = PXYcotation(6)
                fichiercotation(7, a) = PXYcotation(7)
                fichiercotation(8, a) = PXYcotation(8)
                fichiercotation(9, a) = PXYcotation(9) '' echelle
                fichiercotation(10, a) = PXYcotation(10)
                fichiercotation(11, a) = PXYcotation(11)
                ' enregistre texte de la cote.
                texte_enregistre(a, 0, cota, "arial black", texteprovisoire(3), fichiercotation(9, a), fichiercotation(10, a))
            ' Kinds 6 and 7 take every text parameter from texteprovisoire: angle (5), text (6),
            ' font (4), size (3) and position (1, 2). They leave columns 3 to 8 unwritten and set
            ' columns 9 to 11 only after the text is stored.
            Case 6
                fichiercotation(1, a) = 6
                fichiercotation(2, a) = indexcalque(FormP.Combocalque.SelectedIndex)
                'CARTOUCHE
                texte_enregistre(a, texteprovisoire(5), texteprovisoire(6), texteprovisoire(4), texteprovisoire(3), texteprovisoire(1), texteprovisoire(2))
                fichiercotation(9, a) = PXYcotation(9) '' echelle
                fichiercotation(10, a) = PXYcotation(10)
                fichiercotation(11, a) = PXYcotation(11)
            Case 7
                fichiercotation(1, a) = 7
                fichiercotation(2, a) = indexcalque(FormP.Combocalque.SelectedIndex)
                texte_enregistre(a, texteprovisoire(5), texteprovisoire(6), texteprovisoire(4), texteprovisoire(3), texteprovisoire(1), texteprovisoire(2))
                fichiercotation(9, a) = PXYcotation(9) '' echelle
                fichiercotation(10, a) = PXYcotation(10)
                fichiercotation(11, a) = PXYcotation(11)
        End Select
        ' After any kind, the drawing is repainted and the click counter and cotn points are
        ' cleared. The next click then starts a fresh annotation instead of extending this one.
        Dessin_image.Refresh()
        clickoutil = 0
        cotn(0) = 0
        cotn(1) = 0
        cotn(2) = 0
        cotn(3) = 0
        DE_Selectionne()
        texteprovisoire(0) = 0

    End Sub
    ''' <summary>
    ''' Fills textcotation row a, which uses the same index as the fichiercotation row it belongs
    ''' to. Column 0 is set to 1 as a used flag, then come x, y, size, font and angle. With Option
    ''' Strict Off, the string and single arguments are converted on assignment.
    ''' </summary>
    Public Sub texte_enregistre(ByVal a As Short, ByVal angle As Single, ByVal texte As String, ByVal police As String, ByVal taille As String, ByVal x1 As String, ByVal y1 As String)
        textcotation(a, 0) = 1
        textcotation(a, 1) = x1
        textcotation(a, 2) = y1
        textcotation(a, 3) = taille
        textcotation(a, 4) = police
        textcotation(a, 5) = angle
        ' Title-block keywords are replaced by the matching fichiercartouche entry (indexes 0 to
        ' 8, so "date" stores fichiercartouche(1)). Any other text is stored verbatim.
        Select Case texte
            Case "dessinateur" : textcotation(a, 6) = fichiercartouche(0)
            Case "date" : textcotation(a, 6) = fichiercartouche(1)
            Case "piece" : textcotation(a, 6) = fichiercartouche(2)
            Case "nplan" : textcotation(a, 6) = fichiercartouche(3)
            Case "repere" : textcotation(a, 6) = fichiercartouche(4)
            Case "nombre" : textcotation(a, 6) = fichiercartouche(5)
            Case "echelle" : textcotation(a, 6) = fichiercartouche(6)
            Case "tolerance" : textcotation(a, 6) = fichiercartouche(7)
            Case "matiere" : textcotation(a, 6) = fichiercartouche(8)
            Case Else : textcotation(a, 6) = texte
        End Select
        ' Column 7 always comes from texteprovisoire(7), whatever the caller passed.
        textcotation(a, 7) = texteprovisoire(7)
    End Sub
    ''' <summary>
    ''' Stores interactive geometry held in XYCORDO. dt offsets the stored type code, so t=1 with
    ''' dt=10 stores 11. A nonzero s skips the intersection search. A t other than 1, 2, 3 or 6
    ''' writes nothing, yet the chosen row still gets an intersection search and becomes
    ''' DupliqueEnt, and the drawing is repainted.
    ''' </summary>
    Public Sub enregistre_type(ByRef t As Short, Optional ByVal s As Short = 0, Optional ByVal dt As Short = 0)
        Dim a As Short
        ' Uses the same row-choice rule as enregistrecotation, but with no error handler, so
        ' running off the end of the table raises.
        Dim dif As Short = -1
        ' enregistre les elements du dessin  (ligne , cercle ,arc , ellipse ,poly)
        Do Until tableaudessin(1, a) = 0
            If tableaudessin(1, a) = 255 Then dif = a
            a = a + 1
        Loop
        If dif <> -1 Then a = dif
        Select Case t
            Case 1
                ' enregistre une ligne
                tableaudessin(1, a) = 1 + dt
                ' The layer comes from indexcalque, indexed by the selected layer combo entry.
                ' Column 10 stores the selected line-type index.
                tableaudessin(2, a) = indexcalque(FormP.Combocalque.SelectedIndex)
                tableaudessin(3, a) = XYCORDO(0, 1)
                tableaudessin(4, a) = XYCORDO(0, 2)
                tableaudessin(5, a) = XYCORDO(1, 1)
                tableaudessin(6, a) = XYCORDO(1, 2)
                ' The midpoint is also written back into XYCORDO(2, ·), which is shared state. For
                ' example, (0,0) to (3,5) gives (1.5, 2.5), stored in columns 7 and 8 rounded to 3
                ' decimals.
                XYCORDO(2, 1) = (XYCORDO(0, 1) + XYCORDO(1, 1)) / 2
                XYCORDO(2, 2) = (XYCORDO(0, 2) + XYCORDO(1, 2)) / 2
                tableaudessin(7, a) = Math.Round(XYCORDO(2, 1), 3)
                tableaudessin(8, a) = Math.Round(XYCORDO(2, 2), 3)
                tableaudessin(10, a) = FormP.Combotrait.SelectedIndex
            Case 2
                ' enregistre un cercle
                tableaudessin(1, a) = 2 + dt
                tableaudessin(2, a) = indexcalque(FormP.Combocalque.SelectedIndex)
                tableaudessin(3, a) = XYCORDO(0, 1)
                tableaudessin(4, a) = XYCORDO(0, 2)
                tableaudessin(5, a) = XYCORDO(1, 1)
                ' Columns 5 and 6 both receive XYCORDO(1,1). Columns 7 and 8 are set to 0 and 360
                ' as a full sweep.
                tableaudessin(6, a) = XYCORDO(1, 1)
                tableaudessin(7, a) = 0
                tableaudessin(8, a) = 360
                tableaudessin(10, a) = FormP.Combotrait.SelectedIndex
            Case 3
                ' enregistre un arc
                tableaudessin(1, a) = 3 + dt
                tableaudessin(2, a) = indexcalque(FormP.Combocalque.SelectedIndex)
                tableaudessin(3, a) = XYCORDO(0, 1)
                tableaudessin(4, a) = XYCORDO(0, 2)
                ' Arc values are rounded to 4 decimals. LissageArc then lifts a negative column 6
                ' into the 0 to 360 range.
                tableaudessin(5, a) = Math.Round(XYCORDO(1, 1), 4)
                tableaudessin(6, a) = Math.Round(XYCORDO(1, 2), 4)
                tableaudessin(7, a) = Math.Round(XYCORDO(2, 1), 4)
                tableaudessin(8, a) = 0
                tableaudessin(10, a) = FormP.Combotrait.SelectedIndex
                LissageArc(a)
            Case 6
                ' enregistre un polyligne
                tableaudessin(1, a) = 6 + dt
                tableaudessin(2, a) = indexcalque(FormP.Combocalque.SelectedIndex)
                tableaudessin(3, a) = XYCORDO(0, 1)
                tableaudessin(4, a) = XYCORDO(0, 2)
                tableaudessin(5, a) = XYCORDO(1, 1)
                tableaudessin(6, a) = XYCORDO(1, 2)
                tableaudessin(7, a) = XYCORDO(2, 1)
                tableaudessin(8, a) = 0
                tableaudessin(10, a) = FormP.Combotrait.SelectedIndex

        End Select
        ' recherche des intersections pour calcul des accrochages

        If s = 0 Then recherche_intersections(a)

        'memorise l'identifiant du dernier element dessiner
        DupliqueEnt = a

        'lance le retracage

        Dessin_image.Refresh()


    End Sub

    ''' <summary>
    ''' Overload for imported CBlocDXF objects: geometry comes from the object, while layer and line
    ''' type still come from the FormP combos. Unlike the XYCORDO overload, it does not call
    ''' Refresh. TypeGeo 4 or any unlisted value writes no row but still runs the intersection
    ''' search and sets DupliqueEnt.
    ''' </summary>
    Public Sub enregistre_type(ByVal VDXF As CBlocDXF, Optional ByVal s As Short = 0)
        Dim a As Integer
        Dim dif As Short = -1
        ' enregistre les elements du dessin  (ligne , cercle ,arc , ellipse ,poly)
        Do Until tableaudessin(1, a) = 0
            If tableaudessin(1, a) = 255 Then dif = a
            a = a + 1
        Loop
        If dif <> -1 Then a = dif
        Select Case VDXF.TypeGeo
            Case 1
                ' enregistre une ligne
                tableaudessin(1, a) = 1
                tableaudessin(2, a) = indexcalque(FormP.Combocalque.SelectedIndex)
                tableaudessin(3, a) = VDXF.X
                tableaudessin(4, a) = VDXF.Y
                tableaudessin(5, a) = VDXF.X1
                tableaudessin(6, a) = VDXF.Y1
                ' Like the interactive line case, this overwrites XYCORDO(2, ·) with the midpoint
                ' before rounding it into columns 7 and 8.
                XYCORDO(2, 1) = (VDXF.X + VDXF.X1) / 2
                XYCORDO(2, 2) = (VDXF.Y + VDXF.Y1) / 2
                tableaudessin(7, a) = Math.Round(XYCORDO(2, 1), 3)
                tableaudessin(8, a) = Math.Round(XYCORDO(2, 2), 3)
                tableaudessin(10, a) = FormP.Combotrait.SelectedIndex
            Case 2
                ' enregistre un cercle
                tableaudessin(1, a) = 2
                tableaudessin(2, a) = indexcalque(FormP.Combocalque.SelectedIndex)
                tableaudessin(3, a) = VDXF.X
                tableaudessin(4, a) = VDXF.Y
                ' Circle radius goes to column 5. Column 6 is zeroed here, unlike the interactive
                ' circle.
                tableaudessin(5, a) = VDXF.RAYON
                tableaudessin(6, a) = 0
                tableaudessin(7, a) = 0
                tableaudessin(8, a) = 360
                tableaudessin(10, a) = FormP.Combotrait.SelectedIndex
            Case 3
                ' enregistre un arc
                tableaudessin(1, a) = 3
                tableaudessin(2, a) = indexcalque(FormP.Combocalque.SelectedIndex)
                tableaudessin(3, a) = VDXF.X
                tableaudessin(4, a) = VDXF.Y
                tableaudessin(5, a) = VDXF.RAYON
                ' AngelDep goes to column 6 and AngelEcart to column 7. LissageArc turns a stored
                ' -90 in column 6 into 270.
                tableaudessin(6, a) = VDXF.AngelDep
                tableaudessin(7, a) = VDXF.AngelEcart
                tableaudessin(8, a) = 0
                tableaudessin(10, a) = FormP.Combotrait.SelectedIndex
                LissageArc(a)
            Case 5
                ' enregistre un texte
                tableaudessin(1, a) = 5
                tableaudessin(2, a) = indexcalque(FormP.Combocalque.SelectedIndex)
                tableaudessin(3, a) = 0
                ' Text entities keep all coordinates at zero. The string itself lives in
                ' TableauParams at the same row index.
                TableauParams(a) = VDXF.TEXTE
                tableaudessin(4, a) = 0
                tableaudessin(5, a) = 0
                tableaudessin(6, a) = 0
                tableaudessin(7, a) = 0
                tableaudessin(8, a) = 0
                tableaudessin(10, a) = FormP.Combotrait.SelectedIndex
            Case 6
                ' enregistre un point
                tableaudessin(1, a) = 6
                tableaudessin(2, a) = indexcalque(FormP.Combocalque.SelectedIndex)
                tableaudessin(3, a) = VDXF.X
                tableaudessin(4, a) = VDXF.Y
                tableaudessin(5, a) = 0
                tableaudessin(6, a) = 0
                tableaudessin(7, a) = 0
                tableaudessin(8, a) = 0
                tableaudessin(10, a) = FormP.Combotrait.SelectedIndex
                ' Column 6 was just set to 0, so LissageArc leaves this point row unchanged.
                LissageArc(a)

        End Select
        ' recherche des intersections pour calcul des accrochages

        If s = 0 Then recherche_intersections(a)

        'memorise l'identifiant du dernier element dessiner
        DupliqueEnt = a

    End Sub
    ''' <summary>
    ''' Mirrors the CBlocDXF overload for CEntity but has no text case. TypeGeo 5 therefore writes
    ''' no row but still triggers the intersection search and sets DupliqueEnt.
    ''' </summary>
    Public Sub enregistre_type(ByVal VEntity As CEntity, Optional ByVal s As Short = 0)
        Dim a As Integer
        Dim dif As Short = -1
        ' enregistre les elements du dessin  (ligne , cercle ,arc , ellipse ,poly)
        Do Until tableaudessin(1, a) = 0
            If tableaudessin(1, a) = 255 Then dif = a
            a = a + 1
        Loop
        If dif <> -1 Then a = dif
        Select Case VEntity.TypeGeo
            Case 1
                ' enregistre une ligne
                tableaudessin(1, a) = 1
                tableaudessin(2, a) = indexcalque(FormP.Combocalque.SelectedIndex)
                tableaudessin(3, a) = VEntity.X
                tableaudessin(4, a) = VEntity.Y
                tableaudessin(5, a) = VEntity.X1
                tableaudessin(6, a) = VEntity.Y1
                XYCORDO(2, 1) = (VEntity.X + VEntity.X1) / 2
                XYCORDO(2, 2) = (VEntity.Y + VEntity.Y1) / 2
                tableaudessin(7, a) = Math.Round(XYCORDO(2, 1), 3)
                tableaudessin(8, a) = Math.Round(XYCORDO(2, 2), 3)
                tableaudessin(10, a) = FormP.Combotrait.SelectedIndex
            Case 2
                ' enregistre un cercle
                tableaudessin(1, a) = 2
                tableaudessin(2, a) = indexcalque(FormP.Combocalque.SelectedIndex)
                tableaudessin(3, a) = VEntity.X
                tableaudessin(4, a) = VEntity.Y
                tableaudessin(5, a) = VEntity.RAYON
                tableaudessin(6, a) = 0
                tableaudessin(7, a) = 0
                tableaudessin(8, a) = 360
                tableaudessin(10, a) = FormP.Combotrait.SelectedIndex
            Case 3
                ' enregistre un arc
                tableaudessin(1, a) = 3
                tableaudessin(2, a) = indexcalque(FormP.Combocalque.SelectedIndex)
                tableaudessin(3, a) = VEntity.X
                tableaudessin(4, a) = VEntity.Y
                tableaudessin(5, a) = VEntity.RAYON
                tableaudessin(6, a) = VEntity.AngelDep
                tableaudessin(7, a) = VEntity.AngelEcart
                tableaudessin(8, a) = 0
                tableaudessin(10, a) = FormP.Combotrait.SelectedIndex
                LissageArc(a)
            Case 6
                ' enregistre un point
                tableaudessin(1, a) = 6
                tableaudessin(2, a) = indexcalque(FormP.Combocalque.SelectedIndex)
                tableaudessin(3, a) = VEntity.X
                tableaudessin(4, a) = VEntity.Y
                tableaudessin(5, a) = 0
                tableaudessin(6, a) = 0
                tableaudessin(7, a) = 0
                tableaudessin(8, a) = 0
                tableaudessin(10, a) = FormP.Combotrait.SelectedIndex
                LissageArc(a)
        End Select
        ' recherche des intersections pour calcul des accrochages

        If s = 0 Then recherche_intersections(a)

        'memorise l'identifiant du dernier element dessiner
        DupliqueEnt = a
    End Sub
    ''' <summary>
    ''' Adds 360 once to a negative column 6 (-90 becomes 270). A value below -360, such as -400,
    ''' only reaches -40, and values of 0 or above are untouched.
    ''' </summary>
    Public Sub LissageArc(ByVal ident As Integer)
        'rajoute a la valeur de l'angle 0 et 360 degrer a l'arc
        Dim a As Single = tableaudessin(6, ident)
        Dim b As Single = tableaudessin(7, ident)
        If a < 0 Then
            tableaudessin(6, ident) = 360 + a
        End If
    End Sub

    ''' <summary>
    ''' Replaces a polyline row with one line row per consecutive pair of vertices, then deletes the
    ''' polyline row.
    ''' </summary>
    Public Sub Explose_Polyligne(ByVal Tableau_identifiant As Integer)
        Dim i As Integer
        Dim Polys As String
        Dim pStart As System.Drawing.Point
        Dim pEnd As System.Drawing.Point
        Dim Items() As String
        Dim sItems As String
        Dim px As String
        Dim py As String
        Try
            ' The vertex list is a string of "x#y" items separated by "!", and either axis may use
            ' a comma as its decimal separator.
            Polys = TableauParams(Tableau_identifiant)
            Items = Split(Polys, "!")
            For Each sItems In Items
                If sItems = "" Then GoTo suivant
                Try
                    ' pEnd keeps the previous vertex before pStart is overwritten with the current
                    ' one.
                    pEnd = pStart
                Catch ex As Exception

                End Try
                ' For "12,5#7", IndexOf gives 4, so Mid takes "12,5", which becomes "12.5" and Val
                ' gives 12.5. py is Mid from position 5, "#7", stripped to "7". Point holds
                ' integers, so 12.5 is converted on assignment and becomes 12.
                px = Mid(sItems, 1, sItems.IndexOf("#")).Replace("#", "")
                pStart.X = Val(Replace(px, ",", "."))
                py = Mid(sItems, sItems.IndexOf("#") + 1).Replace("#", "")
                pStart.Y = Val(Replace(py, ",", "."))
                ' A segment is stored from the second counted item onward, drawn from the current
                ' vertex to the previous one. Empty items also advance i.
                If i >= 1 Then
                    XYCORDO(0, 1) = pStart.X
                    XYCORDO(0, 2) = pStart.Y
                    XYCORDO(1, 1) = pEnd.X
                    XYCORDO(1, 2) = pEnd.Y
                    ' Each segment goes through the interactive overload with s=0, so each one
                    ' searches intersections and repaints.
                    enregistre_type(1)
                End If
suivant:
                i = i + 1
            Next
        Catch ex As Exception

        End Try
        ' This runs after both Try blocks, so the polyline row is removed even when parsing stops
        ' partway.
        supprent(Tableau_identifiant)


    End Sub


    ' routine de dessin
    Private Sub DESSINEtype(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' Paint handler body: draws every stored entity through Draw_Dessin, then draws the
        ' overlays on top.
        Try
            ' STOPS = 1 suppresses all painting, overlays included.
            If STOPS = 1 Then Exit Sub
            Draw_Dessin.DESSINEAlltype(e.Graphics, zoom, New Point(origine.Left, origine.Top), Me)

            ' mode selection
            If FormP.ToolBar1.Buttons(0).Pushed = True Then DESSINEaccro(e)

            ' mode calcul tangent
            DESSINEtangent(e)
            'Dessine les intersections
            DESSINEIntersection(e)

        Catch ex As Exception
            ' An exception is only written to debug output, and any overlays not yet drawn are
            ' skipped for that paint.
            Debug.WriteLine(ex.ToString())

        End Try
    End Sub

    ''' <summary>
    ''' Draws the current snap point scaled by zoom, as a label carrying élement plus a marker.
    ''' </summary>
    Private Sub DESSINEaccro(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' Toolbar button 1 chooses the variant: the label is offset by (5,15) instead of (2,10),
        ' and different style codes are passed to dessine.
        If FormP.ToolBar1.Buttons(1).Pushed = True Then
            dessine(e, Selection.accrox * zoom + 5, Selection.accroy * zoom + 15, 0, 0, 0, 0, 4, 222, origine.Left, origine.Top, élement, 0)
            dessine(e, Selection.accrox * zoom, Selection.accroy * zoom, 5, 0, 0, 0, 2, 10, origine.Left, origine.Top, "", 0)
        Else
            dessine(e, Selection.accrox * zoom + 2, Selection.accroy * zoom + 10, 0, 0, 0, 0, 4, 7, origine.Left, origine.Top, élement, 0)
            dessine(e, Selection.accrox * zoom, Selection.accroy * zoom, 5, 0, 0, 0, 2, 5, origine.Left, origine.Top, "", 0)
        End If

    End Sub

    Private Sub DESSINEtempo(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' Shown only with button 2 pushed, tool 1 and one click done. A numeric value compared
        ' with Nothing compares with 0, so a temporary snap at exactly 0 on either axis hides this
        ' preview.
        If FormP.ToolBar1.Buttons(2).Pushed = True AndAlso (outil = 1 And clickoutil = 1 And Selection.tempoaccrox <> Nothing And Selection.tempoaccroy <> Nothing) Then
            dessine(e, Selection.tempoaccrox * zoom, Selection.tempoaccroy * zoom, 3, 0, 0, 0, 2, 10, origine.Left, origine.Top, "", 0)
            ' Draws a line from the temporary snap point to the droiteaccro point, both scaled by
            ' zoom, followed by the " press space " prompt.
            dessine(e, Selection.tempoaccrox * zoom, Selection.tempoaccroy * zoom, (droiteaccrox * zoom), (droiteaccroy * zoom), 0, 0 * zoom, 1, 10, origine.Left, origine.Top, "", 3)
            dessine(e, Selection.tempoaccrox * zoom, Selection.tempoaccroy * zoom, 0, 0, 0, 0, 4, 10, origine.Left, origine.Top, "  press space ", 0)
        End If
    End Sub
    ''' <summary>
    ''' Draws the grid origin marker, then marks only the grid points near the mouse position
    ''' mempos.
    ''' </summary>
    Private Sub DESSINEgrille(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' dessine les intersections du sagrille
        Try
            Dim xo, yo As Single
            Dim xcas As Short
            Dim x, y, x1, y1 As Single
            x = mempos.X - 20
            x1 = mempos.X + 20
            y = mempos.Y - 20
            y1 = mempos.Y + 20
            dessine(e, grillex * zoom, grilley * zoom, 20, 0, 0, 0, 2, 12, origine.Left, origine.Top, "", 0)
            ' Walks xo from 0 to 100 and yo from 0 to 100, 10201 points in all. yo resets to 0 and
            ' xo advances once yo has passed 99.
            While xo < 101
                ' xcas counts the axes on which the grid point lies strictly within 20 of mempos.
                ' With mempos (100,100), point (110,95) scores 2 and is drawn, while (130,95)
                ' scores 1 and is not.
                If (fichiergrille(xo, yo).X > x And fichiergrille(xo, yo).X < x1) Or fichiergrille(xo, yo).X < x And fichiergrille(xo, yo).X > x1 Then xcas = xcas + 1
                If (fichiergrille(xo, yo).Y > y And fichiergrille(xo, yo).Y < y1) Or fichiergrille(xo, yo).Y < y And fichiergrille(xo, yo).Y > y1 Then xcas = xcas + 1
                If xcas >= 2 Then dessine(e, fichiergrille(xo, yo).X * zoom, fichiergrille(xo, yo).Y * zoom, 0.5, 0, 0, 0, 2, 12, origine.Left, origine.Top, "", 0)
                xcas = 0
                If yo > 99 Then
                    xo = xo + 1
                    yo = 0
                Else
                    yo = yo + 1
                End If
            End While
        Catch ex As Exception

        End Try

    End Sub
    Private Sub DESSINEtangent(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' affiche les 4 tangentes a un point 

        If (outil = 52 And clickoutil = 3) Then
            ' Draws rows 0 to 3: each call scales columns 3 to 5 of fichiertangent row i and
            ' columns 6 to 8 of tableaudessin row i by zoom.
            Dim i As Short = 0
            dessine(e, fichiertangent(3, i) * zoom, fichiertangent(4, i) * zoom, fichiertangent(5, i) * zoom, tableaudessin(6, i) * zoom, tableaudessin(7, i) * zoom, tableaudessin(8, i) * zoom, 2, 7, origine.Left, origine.Top, "", 0)
            i = 1
            dessine(e, fichiertangent(3, i) * zoom, fichiertangent(4, i) * zoom, fichiertangent(5, i) * zoom, tableaudessin(6, i) * zoom, tableaudessin(7, i) * zoom, tableaudessin(8, i) * zoom, 2, 7, origine.Left, origine.Top, "", 0)
            i = 2
            dessine(e, fichiertangent(3, i) * zoom, fichiertangent(4, i) * zoom, fichiertangent(5, i) * zoom, tableaudessin(6, i) * zoom, tableaudessin(7, i) * zoom, tableaudessin(8, i) * zoom, 2, 7, origine.Left, origine.Top, "", 0)
            i = 3
            dessine(e, fichiertangent(3, i) * zoom, fichiertangent(4, i) * zoom, fichiertangent(5, i) * zoom, tableaudessin(6, i) * zoom, tableaudessin(7, i) * zoom, tableaudessin(8, i) * zoom, 2, 7, origine.Left, origine.Top, "", 0)
        End If
    End Sub
    ''' <summary>
    ''' Walks fichierintersec from row 0 and scales the coordinates of each live row by zoom.
    ''' </summary>
    Private Sub DESSINEIntersection(ByVal e As System.Windows.Forms.PaintEventArgs)
        'il s'agit d'intersection d'element avec d'autres element du meme calque ou non.
        ' les intersections sont calculé par la procedure recherche intersection()
        Dim I As Short
        Dim d1x1 As Single
        Dim d1y1 As Single
        On Error GoTo L1
        ' Control jumps straight to the check at L2. The walk ends at the first row whose column 3
        ' is 0, skips rows marked 255, and an error sends control to L1, which moves on to the
        ' next row.
        GoTo L2
L0:
        If fichierintersec(3, I) <> 255 Then
            d1x1 = fichierintersec(1, I) * zoom
            d1y1 = fichierintersec(2, I) * zoom

        End If
L1:
        I = I + 1
L2:
        If fichierintersec(3, I) <> Nothing Then GoTo L0
    End Sub
End Class
