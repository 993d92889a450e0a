' Shared state and helpers for producing machine coordinate text. Public module-level fields hold
' references to text boxes, trajectory forms and machining-block objects so any other code can
' reach them without passing them around, alongside single values, a point and an angle array.
' fonctionRenvoieXY turns one coordinate pair into a text line, and trouveimageCNC maps a numeric
' action ID to an icon loaded from disk. The object fields start as Nothing, so callers must
' assign them before use.
Option Strict Off
Option Explicit On
Imports System.Math
Imports system.drawing

Module Module_FAO_global


    Public ZonePoint As TextBox
    Public ZoneProfil As TextBox
    Public TrajForm As Trajectoire
    Public TrajFormT As TrajectoireTournage

    Public PqProfil As PocheQuelconque
    Public BlocCncLumiere As Lumiere
    Public BlocSurfacage As Surfacage
    Public BlocCncEbauche As TournageProfilEbauche

    Public BlocPoche As Poche
    Public BlocPocheCirculaire As PochesCirculaires

    Public BlocCncTournageTrajectoire As TrajectoireTournage

    ''' <summary>
    ''' Builds "X&lt;xa&gt; Y&lt;ya&gt;" plus a newline, with each value rounded to 3 decimals; e.g.
    ''' xa=12.3456, ya=-4.5 gives "X12.346 Y-4.5".
    ''' </summary>
    Public Function fonctionRenvoieXY(ByVal xa As Single, ByVal ya As Single) As String


        fonctionRenvoieXY = "X"

        Dim valtemp As String = CStr(Math.Round(xa, 3))

        fonctionRenvoieXY = CStr(fonctionRenvoieXY & valtemp)
        fonctionRenvoieXY = CStr(fonctionRenvoieXY & " Y")
        valtemp = CStr(Math.Round(ya, 3))

        fonctionRenvoieXY = CStr(fonctionRenvoieXY & valtemp)

        ' CStr follows the current culture, so a comma decimal separator would appear here; the
        ' replace turns it into a period, and the line holds no other commas to disturb.
        fonctionRenvoieXY = Replace(fonctionRenvoieXY, ",", ".")
        fonctionRenvoieXY = CStr(fonctionRenvoieXY & vbNewLine)
    End Function

    Public LgRayon As Single
    Public AngleRayon As Single
    Public PQRayon As Single
    Public pdepaPQ As PointF
    ''' <summary>
    ''' Bound 1000 gives 1001 entries, indices 0 through 1000.
    ''' </summary>
    Public PQangle(1000) As Single
    Public PQanglecount As Integer
    ''' <summary>
    ''' Returns the icon for an action ID, or Nothing for IDs with no case, such as 13 to 19 or
    ''' negatives. Image.FromFile throws if the file is missing and keeps the file locked until the
    ''' image is disposed.
    ''' </summary>
    Public Function trouveimageCNC(ByVal IDaction As Integer) As Image


        trouveimageCNC = Nothing

        Select Case IDaction

            Case 0
                trouveimageCNC = Image.FromFile(Application.StartupPath & "/imagesactioncnc/pointage.gif")

            Case 1
                trouveimageCNC = Image.FromFile(Application.StartupPath & "/imagesactioncnc/percage.gif")

            Case 2
                trouveimageCNC = Image.FromFile(Application.StartupPath & "/imagesactioncnc/taraudage g84.gif")

            Case 3
                trouveimageCNC = Image.FromFile(Application.StartupPath & "/imagesactioncnc/lamage.gif")

            Case 4
                trouveimageCNC = Image.FromFile(Application.StartupPath & "/imagesactioncnc/trajectoire.gif")

            Case 5
                trouveimageCNC = Image.FromFile(Application.StartupPath & "/imagesactioncnc/poche rectangulaire.gif")
            Case 6
                trouveimageCNC = Image.FromFile(Application.StartupPath & "/imagesactioncnc/gravure.gif")

            Case 7
                trouveimageCNC = Image.FromFile(Application.StartupPath & "/imagesactioncnc/polyligne.gif")
            Case 8
                trouveimageCNC = Image.FromFile(Application.StartupPath & "/imagesactioncnc/lumieres.gif")
            Case 9
                trouveimageCNC = Image.FromFile(Application.StartupPath & "/imagesactioncnc/Surfacage.gif")
            Case 10
                trouveimageCNC = Image.FromFile(Application.StartupPath & "/imagesactioncnc/profilturn.jpg")
            Case 11
                trouveimageCNC = Image.FromFile(Application.StartupPath & "/imagesactioncnc/trajectturn.jpg")

            ' IDs 5 and 20 load the same picture.
            Case 20
                trouveimageCNC = Image.FromFile(Application.StartupPath & "/imagesactioncnc/poche rectangulaire.gif")

            Case 21
                trouveimageCNC = Image.FromFile(Application.StartupPath & "/imagesactioncnc/poche circulaire.gif")
            Case 12
                trouveimageCNC = Image.FromFile(Application.StartupPath & "/imagesactioncnc/gcode.jpg")
        End Select


    End Function

End Module
