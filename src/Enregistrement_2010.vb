' Serializes a drawing form's state into an XML document rooted at cad and saves it to a path. The
' main routine writes one infos block of scalar settings, then fixed-size blocks for 21 layers and
' 20 tool slots. Next come the variable-length tables, each ending at a zero sentinel in a key
' column. Last, the illustration and text collections are written through the two element
' builders. A shared counter i is reset to zero after each inner loop so every table row starts
' again at var0, and idebug names the current stage so a failure message reports where saving
' stopped.
Imports System.Xml
Module Enregistrement_2010
    Sub SauvegardeFichierXml(ByVal PathSave As String, ByVal obj As Object)

    End Sub
    ''' <summary>
    ''' Writes a whole drawing, or with onlySelection True only the geometry rows flagged as
    ''' selected; every other block (infos, layers, intersections, dimensions, tools, functions,
    ''' illustrations, texts) is written in full either way.
    ''' </summary>
    Sub SauvegardeFichierXml(ByVal PathSave As String, ByVal Fdessin As FormDessin, Optional ByVal onlySelection As Boolean = False)
        'sauvegarde d'un fichier dessin ou d'une selection d'un fichier dessin
        'enregistrement en Parametres
        Dim idebug As String = "DEPART SAVE"
        ' i indexes columns within a row and j indexes rows; Short is enough for i since no inner
        ' loop goes past 20.
        Dim i As Short
        Dim infos, var, Xfichier, geometrie, cotation, textcotation, magOutils, fonctionFao, objet As XmlElement
        Dim j As Integer
        Dim k As Integer
        Try
            ' The root cad is created by parsing a literal so that DocumentElement exists for
            ' every later AppendChild.
            Dim xmlDoc As XmlDocument = New XmlDocument()
            'on initialise le xml
            xmlDoc.LoadXml("<cad></cad>")
            '--------------------------------------------------------------------------------------------------------------------------
            'infos
            infos = xmlDoc.CreateElement("infos")
            'zoom
            var = xmlDoc.CreateElement("zoom")
            ' Values reach InnerText through implicit string conversion, so numbers follow the
            ' current culture's format and may contain a decimal comma; trouveval below turns such
            ' a comma back into a point before calling Val.
            var.InnerText = Fdessin.zoom
            infos.AppendChild(var)
            'fileimage
            var = xmlDoc.CreateElement("fileimage")
            var.InnerText = Fdessin.fileimage
            infos.AppendChild(var)
            'sizeimageX
            var = xmlDoc.CreateElement("sizeimageX")
            var.InnerText = Fdessin.sizeimage.X
            infos.AppendChild(var)
            'sizeimageY
            var = xmlDoc.CreateElement("sizeimageY")
            var.InnerText = Fdessin.sizeimage.Y
            infos.AppendChild(var)
            'locationimageX
            var = xmlDoc.CreateElement("locationimageX")
            var.InnerText = Fdessin.locationimage.X
            infos.AppendChild(var)
            'locationimageY
            var = xmlDoc.CreateElement("locationimageY")
            var.InnerText = Fdessin.locationimage.Y
            infos.AppendChild(var)
            'zoomimage
            var = xmlDoc.CreateElement("zoomimage")
            var.InnerText = Fdessin.zoomimage
            infos.AppendChild(var)
            'origine
            var = xmlDoc.CreateElement("origineleft")
            var.InnerText = Fdessin.origine.Left
            infos.AppendChild(var)
            var = xmlDoc.CreateElement("originetop")
            var.InnerText = Fdessin.origine.Top
            infos.AppendChild(var)
            'sizevariable :
            var = xmlDoc.CreateElement("sizevariable")
            var.InnerText = Fdessin.sizevariable
            infos.AppendChild(var)

            var = xmlDoc.CreateElement("anglecotvar")
            var.InnerText = Fdessin.anglecotvar
            infos.AppendChild(var)

            var = xmlDoc.CreateElement("longueurcotvar")
            var.InnerText = Fdessin.longueurcotvar
            infos.AppendChild(var)
            'fichierimprime()

            var = xmlDoc.CreateElement("fichierimprime1")
            ' Print file slots 1 to 8 are written under numbered names, and fichiercartouche below
            ' follows the same scheme; index 0 of either array is not saved.
            var.InnerText = Fdessin.fichierimprime(1)
            infos.AppendChild(var)
            var = xmlDoc.CreateElement("fichierimprime2")
            var.InnerText = Fdessin.fichierimprime(2)
            infos.AppendChild(var)
            var = xmlDoc.CreateElement("fichierimprime3")
            var.InnerText = Fdessin.fichierimprime(3)
            infos.AppendChild(var)
            var = xmlDoc.CreateElement("fichierimprime4")
            var.InnerText = Fdessin.fichierimprime(4)
            infos.AppendChild(var)
            var = xmlDoc.CreateElement("fichierimprime5")
            var.InnerText = Fdessin.fichierimprime(5)
            infos.AppendChild(var)
            var = xmlDoc.CreateElement("fichierimprime6")
            var.InnerText = Fdessin.fichierimprime(6)
            infos.AppendChild(var)

            var = xmlDoc.CreateElement("fichierimprime7")
            var.InnerText = Fdessin.fichierimprime(7)
            infos.AppendChild(var)

            var = xmlDoc.CreateElement("fichierimprime8")
            var.InnerText = Fdessin.fichierimprime(8)
            infos.AppendChild(var)

            'fichiercartouche()
            var = xmlDoc.CreateElement("fichiercartouche1")
            var.InnerText = Fdessin.fichiercartouche(1)
            infos.AppendChild(var)

            var = xmlDoc.CreateElement("fichiercartouche2")
            var.InnerText = Fdessin.fichiercartouche(2)
            infos.AppendChild(var)

            var = xmlDoc.CreateElement("fichiercartouche3")
            var.InnerText = Fdessin.fichiercartouche(3)
            infos.AppendChild(var)
            var = xmlDoc.CreateElement("fichiercartouche4")
            var.InnerText = Fdessin.fichiercartouche(4)
            infos.AppendChild(var)
            var = xmlDoc.CreateElement("fichiercartouche5")
            var.InnerText = Fdessin.fichiercartouche(5)
            infos.AppendChild(var)
            var = xmlDoc.CreateElement("fichiercartouche6")
            var.InnerText = Fdessin.fichiercartouche(6)
            infos.AppendChild(var)
            var = xmlDoc.CreateElement("fichiercartouche7")
            var.InnerText = Fdessin.fichiercartouche(7)
            infos.AppendChild(var)
            var = xmlDoc.CreateElement("fichiercartouche8")
            var.InnerText = Fdessin.fichiercartouche(8)
            infos.AppendChild(var)

            var = xmlDoc.CreateElement("commentairesA")
            var.InnerText = Fdessin.commentairesA
            infos.AppendChild(var)
            var = xmlDoc.CreateElement("commentairesB")
            var.InnerText = Fdessin.commentairesB
            infos.AppendChild(var)

            var = xmlDoc.CreateElement("ModeAffichage")
            var.InnerText = Fdessin.ModeAffichage
            infos.AppendChild(var)

            var = xmlDoc.CreateElement("ModeInterpolation")
            var.InnerText = Fdessin.ModeInterpolation
            infos.AppendChild(var)

            ' infos is attached only after all its children are built, and it is the first child
            ' of cad, ahead of the layer blocks.
            xmlDoc.DocumentElement.AppendChild(infos)
            'Fin infos generale
            '-------------------------------------------------------------------------------------
            i = 0
            'CalqueInfos 
            While i < 21
                ' Exactly 21 layers (indices 0 to 20) are written whether used or not; each keeps
                ' four numeric columns rounded to 3 decimals, so 12.34567 becomes 12.346, plus its
                ' name from calquenom.
                Xfichier = xmlDoc.CreateElement("calque")

                var = xmlDoc.CreateElement("var0")
                var.InnerText = Math.Round(Fdessin.fichiercalque(0, i), 3)
                Xfichier.AppendChild(var)

                var = xmlDoc.CreateElement("var1")
                var.InnerText = Math.Round(Fdessin.fichiercalque(1, i), 3)
                Xfichier.AppendChild(var)

                var = xmlDoc.CreateElement("var2")
                var.InnerText = Math.Round(Fdessin.fichiercalque(2, i), 3)
                Xfichier.AppendChild(var)

                var = xmlDoc.CreateElement("var3")
                var.InnerText = Math.Round(Fdessin.fichiercalque(3, i), 3)
                Xfichier.AppendChild(var)

                var = xmlDoc.CreateElement("calquenom")
                var.InnerText = Fdessin.calquenom(i)
                Xfichier.AppendChild(var)

                xmlDoc.DocumentElement.AppendChild(Xfichier)
                i = i + 1
            End While
            'ON BOUCLE POUR AVOIR toutes les valeurs du tableau, et tout ceux ,si limit
            i = 0
            ' Column j of tableaudessin is one drawing element with rows 0 to 15; a zero in row 1
            ' marks the end of the table, so entries after the first such zero are never saved.
            j = 0
            ' idebug is reassigned before each table loop, so the error handler reports the last
            ' stage entered.
            idebug = "TABLEAU ELEMENTS DESSINS"
            While Fdessin.tableaudessin(1, j) <> 0
                ' Not binds tighter than Or, so the test reads (Not onlySelection) Or flag = 1:
                ' with onlySelection False every element passes, with True only those whose row 9
                ' equals 1. Skipped elements still advance j and are still subject to the sentinel
                ' check.
                If Not onlySelection Or Fdessin.tableaudessin(9, j) = 1 Then
                    geometrie = xmlDoc.CreateElement("geometrie")
                    While i < 16
                        Dim varName As String = "var" & i
                        var = xmlDoc.CreateElement(varName)
                        ' Rounded to 4 decimals, so 3.141592 is written as 3.1416.
                        var.InnerText = Math.Round(Fdessin.tableaudessin(i, j), 4)
                        geometrie.AppendChild(var)
                        i = i + 1
                    End While
                    'on ajoute aussi la chaine 'PARAMS' qui est en force 64 128 256 18777
                    var = xmlDoc.CreateElement("params")
                    ' TableauParams is indexed by the same j, so each geometrie block carries its
                    ' own params string after var15.
                    var.InnerText = Fdessin.TableauParams(j)
                    geometrie.AppendChild(var)
                    'fin params
                    xmlDoc.DocumentElement.AppendChild(geometrie)
                    ' i returns to 0 only inside the If, which is enough because the inner loop
                    ' runs only there.
                    i = 0
                End If
                ' The cap of 100000 stops the scan if no zero sentinel turns up; the same guard
                ' follows the intersection, dimension and text tables.
                j = j + 1
                'securite :
                If j > 100000 Then Exit While
            End While
            'TABLEAU INTERSECTIONS
            idebug = "TABLEAU ELEMENTS INTERSECTIONS"
            j = 0
            ' Intersections end at the first entry with zero in row 3, and each entry writes rows
            ' 0 to 5; i is 0 here because every earlier loop resets it.
            While Fdessin.fichierintersec(3, j) <> 0
                objet = xmlDoc.CreateElement("inters")
                While i < 6
                    Dim varName As String = "var" & i
                    var = xmlDoc.CreateElement(varName)
                    var.InnerText = Math.Round(Fdessin.fichierintersec(i, j), 4)
                    objet.AppendChild(var)
                    i = i + 1
                End While
                xmlDoc.DocumentElement.AppendChild(objet)
                i = 0
                j = j + 1
                'securite :
                If j > 100000 Then Exit While
            End While

            'TABLEAU COTATION
            idebug = "TABLEAU ELEMENTS COTATIONS"
            j = 0
            ' Dimension entries end at a zero in row 1 and write rows 0 to 10.
            While Fdessin.fichiercotation(1, j) <> 0
                cotation = xmlDoc.CreateElement("cotation")
                While i < 11
                    Dim varName As String = "var" & i
                    var = xmlDoc.CreateElement(varName)
                    var.InnerText = Math.Round(Fdessin.fichiercotation(i, j), 4)
                    cotation.AppendChild(var)
                    i = i + 1
                End While
                xmlDoc.DocumentElement.AppendChild(cotation)
                i = 0
                j = j + 1
                'securite :
                If j > 100000 Then Exit While
            End While

            'TABLEAU TEXTCOTATION
            idebug = "TABLEAU ELEMENTS TEXTCOTATIONS"
            j = 0
            ' textcotation is indexed row first (j, i), unlike the numeric tables. Column 1 holds
            ' a string, so its comma is replaced by a point before Val, which reads only a point
            ' as decimal separator. For example "2,5" gives 2.5 and the loop continues, while ""
            ' or "0" ends the table.
            While Val(Replace(Fdessin.textcotation(j, 1), ",", ".")) <> 0
                textcotation = xmlDoc.CreateElement("textcotation")
                While i < 7
                    Dim varName As String = "var" & i
                    var = xmlDoc.CreateElement(varName)
                    ' Text cells are written as they are, without rounding.
                    var.InnerText = Fdessin.textcotation(j, i)
                    textcotation.AppendChild(var)
                    i = i + 1
                End While
                xmlDoc.DocumentElement.AppendChild(textcotation)
                i = 0
                j = j + 1
                'securite :
                If j > 100000 Then Exit While
            End While
            'TABLEAU MagOutils

            idebug = "TABLEAU OUTILS FAO"
            ' Tool slots 1 to 20 are always written, 20 magOutils blocks in all with slot 0
            ' skipped; each writes columns 0 to 10.
            j = 1
            While j < 21
                magOutils = xmlDoc.CreateElement("magOutils")
                While i < 11
                    Dim varName As String = "var" & i
                    var = xmlDoc.CreateElement(varName)
                    var.InnerText = Fdessin.MagOutils(j, i)
                    magOutils.AppendChild(var)
                    i = i + 1
                End While
                xmlDoc.DocumentElement.AppendChild(magOutils)
                i = 0
                j = j + 1
            End While
            ' 2009 : tableau FonctionFao
            ' -------------------------------------------
            idebug = "TABLEAU Fonctions FAO"
            j = 0
            ' Functions end at the first row whose column 0 is zero and are capped at 1000 rows.
            ' Each block holds numeric columns var0 to var20, followed by string columns str0 to
            ' str20 taken from FonctionFaoString at the same row.
            While Fdessin.FonctionFao(j, 0) <> 0
                fonctionFao = xmlDoc.CreateElement("fonctionFao")
                i = 0
                While (i < 21)
                    Dim varName As String = "var" & i
                    var = xmlDoc.CreateElement(varName)
                    var.InnerText = Fdessin.FonctionFao(j, i)
                    fonctionFao.AppendChild(var)
                    i = i + 1
                End While
                i = 0
                While (i < 21)
                    Dim varName As String = "str" & i
                    var = xmlDoc.CreateElement(varName)
                    var.InnerText = Fdessin.FonctionFaoString(j, i)
                    fonctionFao.AppendChild(var)
                    i = i + 1
                End While
                xmlDoc.DocumentElement.AppendChild(fonctionFao)
                i = 0
                j = j + 1
                'securite :
                If j > 1000 Then Exit While

            End While
            'ILLUSTRATIONS
            'on lui passe une variable objet (anglais !) car un imageterrain ne déclare pas le meme nombre de variable qu'un point ou un trait
            For k = 0 To Fdessin.Illustrations.Count - 1
                ' The collections are read with zero-based Item from 0 to Count - 1, so an empty
                ' collection writes nothing; illustrations are appended before texts.
                xmlDoc.DocumentElement.AppendChild(ElementIllustration(Fdessin.Illustrations.Item(k), xmlDoc))
            Next
            k = 0
            For k = 0 To Fdessin.Textes.Count - 1
                xmlDoc.DocumentElement.AppendChild(ElementTexte(Fdessin.Textes.Item(k), xmlDoc))

            Next
            ' Save runs only after the whole document is built, so an exception in any earlier
            ' stage means this routine never writes to PathSave.
            xmlDoc.Save(PathSave)
        Catch ex As Exception
            ' Errors are reported in three successive message boxes: a fixed text, the exception
            ' message, then the idebug stage. The routine then returns normally, so the caller
            ' gets no failure signal.
            MsgBox("erreur de sauvegarde de fichier")
            MsgBox(ex.Message)
            MsgBox(idebug)

        End Try
    End Sub
    ''' <summary>
    ''' Builds one illustrations element from a CIllustration for the caller to append to the root;
    ''' the endbloc child with fixed text 1 is always its last child.
    ''' </summary>
    Function ElementIllustration(ByVal Objet As CIllustration, ByVal XmlDoc As XmlDocument) As XmlElement
        Dim objet1, var As XmlElement
        objet1 = XmlDoc.CreateElement("illustrations")
        var = XmlDoc.CreateElement("ID")
        var.InnerText = Objet.ID
        objet1.AppendChild(var)
        var = XmlDoc.CreateElement("X")
        var.InnerText = Objet.X
        objet1.AppendChild(var)
        var = XmlDoc.CreateElement("Y")
        var.InnerText = Objet.Y
        objet1.AppendChild(var)
        var = XmlDoc.CreateElement("Width")
        var.InnerText = Objet.Width
        objet1.AppendChild(var)
        var = XmlDoc.CreateElement("Height")
        var.InnerText = Objet.Height
        objet1.AppendChild(var)
        var = XmlDoc.CreateElement("imageUrl")
        var.InnerText = Objet.imageUrl
        objet1.AppendChild(var)
        var = XmlDoc.CreateElement("Proportion")
        var.InnerText = Objet.Proportion
        objet1.AppendChild(var)
        var = XmlDoc.CreateElement("Rotation")
        var.InnerText = Objet.Rotation
        objet1.AppendChild(var)
        var = XmlDoc.CreateElement("Level")
        var.InnerText = Objet.Level
        objet1.AppendChild(var)
        var = XmlDoc.CreateElement("Rot_Diagonale")
        var.InnerText = Objet.Rot_Diagonale
        objet1.AppendChild(var)
        var = XmlDoc.CreateElement("endbloc")
        var.InnerText = "1"
        objet1.AppendChild(var)
        Return objet1
    End Function
    ''' <summary>
    ''' Same layout as ElementIllustration for a CTexte, under the name textes. It holds text
    ''' content, size, layer and alignment instead of the image fields, and ends with the same
    ''' endbloc child.
    ''' </summary>
    Function ElementTexte(ByVal Objet As CTexte, ByVal XmlDoc As XmlDocument) As XmlElement
        Dim objet1, var As XmlElement
        objet1 = XmlDoc.CreateElement("textes")
        var = XmlDoc.CreateElement("ID")
        var.InnerText = Objet.ID
        objet1.AppendChild(var)
        var = XmlDoc.CreateElement("X")
        var.InnerText = Objet.X
        objet1.AppendChild(var)
        var = XmlDoc.CreateElement("Y")
        var.InnerText = Objet.Y
        objet1.AppendChild(var)
        var = XmlDoc.CreateElement("Width")
        var.InnerText = Objet.Width
        objet1.AppendChild(var)
        var = XmlDoc.CreateElement("Height")
        var.InnerText = Objet.Height
        objet1.AppendChild(var)
        var = XmlDoc.CreateElement("Rotation")
        var.InnerText = Objet.Rotation
        objet1.AppendChild(var)
        var = XmlDoc.CreateElement("_Sizetexte")
        var.InnerText = Objet._Sizetexte
        objet1.AppendChild(var)
        var = XmlDoc.CreateElement("Texte")
        var.InnerText = Objet.Texte
        objet1.AppendChild(var)
        var = XmlDoc.CreateElement("Calque")
        var.InnerText = Objet.Calque
        objet1.AppendChild(var)
        var = XmlDoc.CreateElement("Aligne")
        var.InnerText = Objet.Aligne
        objet1.AppendChild(var)
        var = XmlDoc.CreateElement("endbloc")
        var.InnerText = "1"
        objet1.AppendChild(var)
        Return objet1
    End Function
    ''' <summary>
    ''' Replaces commas with points so that a decimal comma parses, maps an empty string to "0",
    ''' then lets Val read the leading number: "12,5" gives 12.5, "3.2cm" gives 3.2, "abc" gives 0.
    ''' If an exception occurs, the message is shown and the function returns 0, its default value.
    ''' </summary>
    Function trouveval(ByVal s As String) As Single
        'permet de presque convertir n'importe quoi en VAL !
        Try
            s = Replace(s, ",", ".")
            If s = "" Then s = "0"
            trouveval = Val(s)
        Catch ex As Exception
            MsgBox("erreur de conversion : " & s)
        End Try
    End Function
End Module
