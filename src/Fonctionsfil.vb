Imports System.IO

''' <summary>
''' Réglage des fonctions de faoturn et filform : fonctionsfil.txt dans cheminapply. La première
''' ligne est un en-tête ; la ligne n + 1 donne le code de la fonction n de leur liste.
''' </summary>
Public Class Fonctionsfil
    ' Mêmes noms et même ordre que ListBox1 de faoturn et de filform.
    Dim nomsfonctions() As String = {"Dépouille à angle constant", "Dépouille à angles vifs", "Dépouille avec rayons constants", "Données d'origine", "Stop inconditionnel", "Stop conditionnel", "Fin de programme", "Enclenchement déroulement du fil", "Déclenchement déroulement du fil", "Enfilage automatique", "Enclenchement arrosage", "Coupure automatique du fil", "Point de marquage pour réenfilage", "Remplissage du bac de travail"}

    ''' <summary>
    ''' Les indices 1 à 14 tiennent les fonctions ; l'élément 0 reste inutilisé, comme casevc.
    ''' </summary>
    Dim casefil(14) As TextBox
    Dim entete As String = "Fonctions"
    ' Lignes au-delà de la 14e fonction, réécrites telles quelles.
    Dim suite As New List(Of String)

    Private Sub Fonctionsfil_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Short
        For i = 1 To 14
            Dim etiquette As New Label
            etiquette.Text = nomsfonctions(i - 1)
            etiquette.Location = New Point(8, 10 + (i - 1) * 26)
            etiquette.Size = New Size(210, 20)
            casefil(i) = New TextBox
            casefil(i).Location = New Point(220, 8 + (i - 1) * 26)
            casefil(i).Size = New Size(180, 20)
            PanelFonctions.Controls.Add(etiquette)
            PanelFonctions.Controls.Add(casefil(i))
        Next i

        ' casefil doit être rempli avant cet appel, car la lecture écrit dedans.
        Call opengrille()
    End Sub

    Private Sub opengrille()
        ' Un fichier absent ou illisible est ignoré pour que la fenêtre s'ouvre quand même. Sans
        ' fichier, la sortie évite que Resume Next fasse tourner la boucle sans fin.
        On Error Resume Next

        Dim fichier As StreamReader
        Dim i As Short = 0

        If Not File.Exists(cheminapply & "\fonctionsfil.txt") Then Exit Sub
        fichier = New StreamReader(File.OpenRead(cheminapply & "\fonctionsfil.txt"), System.Text.Encoding.ASCII)
        Do Until fichier.Peek() = -1
            If i = 0 Then
                entete = fichier.ReadLine()
            ElseIf i <= 14 Then
                casefil(i).Text = fichier.ReadLine()
            Else
                suite.Add(fichier.ReadLine())
            End If
            i = i + 1
        Loop
        fichier.Close()
    End Sub

    Private Sub enregfil()
        Dim lignes As New List(Of String)
        Dim i As Short

        lignes.Add(entete)
        For i = 1 To 14
            lignes.Add(casefil(i).Text)
        Next i
        lignes.AddRange(suite)
        ' faoturn et filform lisent ce fichier en ASCII.
        File.WriteAllLines(cheminapply & "\fonctionsfil.txt", lignes.ToArray(), System.Text.Encoding.ASCII)
    End Sub

    Private Sub Fonctionsfil_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Call enregfil()
    End Sub
End Class
