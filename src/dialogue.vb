''' <summary>
''' Builds the French on-screen prompt telling the user what to click or type next while a drawing
''' tool is active. Renvoie_parle is the entry point: it checks licvalid and, only when it equals 1,
''' asks Renvoie_français for the text. Renvoie_français reads two shared values and maps the pair
''' to a fixed string: outil gives the active tool number, and clickoutil gives how far the user has
''' got through that tool's steps. The prompt reflects those values at the moment of the call, so
''' they must be updated before the prompt is asked for.
''' </summary>
Module dialogue
    Function Renvoie_parle(ByVal texte As String) As String
        ' Any licvalid other than exactly 1, such as 0 or 2, makes the function return an empty
        ' string instead of a prompt, so the caller shows nothing.
        If licvalid = 1 Then
            Renvoie_parle = Renvoie_français(texte)
        Else
            Renvoie_parle = ""
        End If
    End Function
    ''' <summary>
    ''' Chooses the text with a nested Select Case: the outer one on outil picks the tool, and the
    ''' inner one on clickoutil picks the step within it. For example, outil = 3 with clickoutil = 2
    ''' gives the arc end-angle prompt.
    ''' </summary>
    Function Renvoie_français(ByVal texte As String) As String
        ' Starting from an empty string means any tool or step with no matching case returns ""
        ' rather than Nothing, such as outil = 3 with clickoutil = 3, or a tool number like 20
        ' that has no case at all.
        Dim result As String = ""
        Select Case outil 'regarde l'outil selectionné
            ' Line tool: step 0 asks for an absolute start point, and step 1 accepts a second
            ' point, a length, or X;Y offsets relative to the first point.
            Case 1
                Select Case clickoutil
                    Case 0
                        result = " Outil ligne sélectionner le premier point ou (X;Y)en absolue "
                    Case 1
                        result = " Outil ligne sélectionner le deuxième pointou (longueur) ou (X;Y)en relatif "
                End Select
            Case 2
                Select Case clickoutil
                    Case 0
                        result = " Outil cercle sélectionner le centre du cercle ou (X;Y)en absolue "
                    Case 1
                        result = " Outil cercle rentrer le rayon (R;10) ou le diamètre (D;10)en relatif "
                End Select
            ' The arc tool takes three steps: centre, start angle and end angle. The angles are
            ' given counter-clockwise, and the radius may be typed along with the start angle.
            Case 3
                Select Case clickoutil
                    Case 0
                        result = " Outil arc de cercle sélectionner le centre du cercle ou (X;Y) "
                    Case 1
                        result = " Outil arc de cercle rentrer l'angle de départ ou (angle sens anti horaire ; rayon) ( 45° ; 10 ) "
                    Case 2
                        result = " Outil arc de cercle rentrer l'angle de fin ou (angle sens anti horaire ; ) ( 145°; ) "
                End Select
            Case 4
                Select Case clickoutil
                    Case 0
                        result = " Outil rectangle(5 mn) sélectionner le point de départ du rectangle "
                    Case 1
                        result = " Outil rectangle(5 mn) sélectionner le point d'arrivée du rectangle ou click droit pour rectangle plus précis "
                End Select
            ' Tools 4 and 5 share the same two-step flow and differ only in the 5 mn or 1mn value
            ' named in their text.
            Case 5
                Select Case clickoutil
                    Case 0
                        result = " Outil rectangle(1mn) sélectionner le point de départ du rectangle "
                    Case 1
                        result = " Outil rectangle(1mn) sélectionner le point d'arrivée du rectangle ou click droit pour rectangle plus précis "
                End Select
            Case 6
                Select Case clickoutil
                    Case 0
                        result = " Outil lumière sélectionner le point de départ de la lumière "
                    Case 1
                        result = " Outil lumière sélectionner le rayon de la lumière "
                    Case 2
                        result = " Outil lumière sélectionner le point d'arrivée de la lumière "
                End Select
            Case 7
                Select Case clickoutil
                    Case 0
                        result = " Outil prolonger cliquer sur le coté d'une ligne à prolonger "
                End Select
            Case 8
                Select Case clickoutil
                    Case 0
                        result = " Outil effacer sélectionner une entitée pour l'effacer "
                End Select
            Case 9
                Select Case clickoutil
                    Case 0
                        result = " Outil congé sélectionner une entitée ligne de départ pour le rayon "
                    Case 1
                        result = " Outil congé sélectionner une entitée ligne d'arrivée pour le rayon "
                End Select
            Case 10
                Select Case clickoutil
                    Case 0
                        result = " Outil chanfrein sélectionner une entitée ligne de départ pour le chanfrein "
                    Case 1
                        result = " Outil chanfrein sélectionner une entitée ligne d'arrivée pour le chanfrein "
                End Select
            ' Tool 11 runs four steps: centre, ISO size, projection line and depth. Tool 43 below
            ' repeats its first two prompts without the projection steps.
            Case 11
                Select Case clickoutil
                    Case 0
                        result = " Outil tarauge + projetion sélectionner un point de centre pour le taraudage "
                    Case 1
                        result = " Outil tarauge + projetion sélectionner une valeur de taraudage ISO "
                    Case 2
                        result = " Outil tarauge + projetion sélectionner un ligne de projection "
                    Case 3
                        result = " Outil tarauge + projetion sélectionner une profondeur de taraudage "
                End Select
            Case 12
                Select Case clickoutil
                    Case 0
                        result = " Outil parralelle sélectionner une entitée de reférence "
                    Case 1
                        result = " Outil parralelle définisser l'écart "
                End Select
            Case 13
                Select Case clickoutil
                    Case 0
                        result = "Selectionner le point d'origine de la grille"
                End Select
            ' Tool numbers jump from 13 to 30 and have other gaps (14–29, 32, 39, 42, 44–49, and
            ' anything above 52). Those values hit no case and yield the empty string.
            Case 30
                Select Case clickoutil
                    Case 0
                        result = "Selectionner une entitée à ajuster"
                End Select
            Case 31
                Select Case clickoutil
                    Case 0
                        result = "Selectionner un point de départ pour déplacer les entités selectionnés"
                    Case 1
                        result = "Selectionner un point d'arriver les entités selectionnés"
                End Select
            Case 33
                Select Case clickoutil
                    Case 0
                        result = "Selectionner un point de l'axe de symétrie pour les entités selectionnés"
                    Case 1
                        result = "Selectionner un autre point de l'axe de symétrie pour les entités selectionnés"
                End Select
            Case 34
                Select Case clickoutil
                    Case 0
                        result = "Selectionner un point de départ pour copier les entités selectionnés"
                    Case 1
                        result = "Selectionner un point d'arriver les entités selectionnés"
                End Select
            Case 35
                Select Case clickoutil
                    Case 0
                        result = "Selectionner un point de référence pour la rotation des entités selectionnés"
                    Case 1
                        result = "Selectionner l'angle de rotation"
                End Select
            Case 36
                Select Case clickoutil
                    Case 0
                        result = "Remplisser la fenêtre reseau pour définir le reseau des entités selectionnés"
                End Select
            Case 37
                Select Case clickoutil
                    Case 0
                        result = "Selectionner un point de centre pour le reseau polaire des entités selectionnés"
                    Case 1
                        result = "Remplisser la fenêtre reseau pour définir le reseau des entités selectionnés"
                End Select
            ' Tools 38, 40, 41, 50 and 51 return their text without checking clickoutil, so the
            ' same prompt appears at every step.
            Case 38
                result = "Selectionner un point ou une entitée pour réaliser des cotations (click droit sur le texte pour + d'options)"
            Case 40
                result = "Permet de saisir des annotations "
            Case 41
                result = "Selectionner un point de référence pour l'origine"
            Case 43
                Select Case clickoutil
                    Case 0
                        result = " Outil tarauge  sélectionner un point de centre pour le taraudage "
                    Case 1
                        result = " Outil tarauge  sélectionner une valeur de taraudage ISO "
                End Select
            Case 50
                result = "Cliquer sur un cercle ou un arc de cercle"
            Case 51
                result = "Cliquer sur une ligne "
            ' Tool 52 asks for two entities, then a radius, then which circle; a clickoutil above
            ' 3 returns an empty string.
            Case 52
                Select Case clickoutil
                    Case 0
                        result = " première entitée pour la tangence "
                    Case 1
                        result = " deuxième entitée pour la tangence "
                    Case 2
                        result = "Rayon ? "
                    Case 3
                        result = "Quel cercle ?"
                End Select
        End Select
        ' Some strings carry leading or trailing spaces and others do not; the text is returned
        ' exactly as written, spacing included.
        Return result
    End Function
End Module
