Imports System
Imports System.Math
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

Module ModuleCalques
#Region "  CALQUES "
    Sub afficheicocalque(ByVal fd As FormDessin)
        fd = FormP.ActiveMdiChild
        Dim j As Int16

        j = fd.indexcalque(FormP.Combocalque.SelectedIndex)

        If fd.fichiercalque(2, j) = 0 Then
            FormP.visiblecalque.ImageIndex = 4
        Else
            FormP.visiblecalque.ImageIndex = 5
        End If
        If fd.fichiercalque(3, j) = 0 Then
            FormP.blockcalque.ImageIndex = 0
        Else
            FormP.blockcalque.ImageIndex = 1
        End If

    End Sub
    Sub nouveau_calque(ByVal fd As FormDessin)
        fd = FormP.ActiveMdiChild
        Dim nom, nom_defaut As String

        nom_defaut = FormP.Combocalque.Items.Count

        nom_defaut = "calque " & nom_defaut
        nom = InputBox("Saisissez le nom du calque", "Création d'un nouveau calque", nom_defaut)

        Add_Calque(nom, fd)
        Calque_Chargement(fd)
    End Sub
    Public Function ReturnIDCalqueByNom(ByVal Ncalque As String, ByVal fd As FormDessin) As Integer
        Dim x As Integer
        For x = 0 To 20
            If Not fd.fichiercalque(1, x) = 0 And fd.calquenom(x) = Ncalque Then
                Return x
            End If
        Next
        Return -1
    End Function
    Sub Add_Calque(ByVal Ncalque As String, ByVal fd As FormDessin)
        Dim i As Int16 = 1
        Dim j As Int16
        If Ncalque = "" Then
            Exit Sub
        End If
        While i < 21
            If Not fd.fichiercalque(1, i) = 0 And fd.calquenom(i) = Ncalque Then
                Exit Sub
            End If
            i = i + 1
        End While
        i = 0
        While i < 21
            If fd.fichiercalque(1, i) = 0 Then
                j = i
                i = 100
            End If
            i = i + 1
        End While
        If i = 21 Then
            MsgBox("nombre de calques trop élevée")
            Exit Sub
        End If
        fd.fichiercalque(1, j) = 1
        fd.fichiercalque(2, j) = 1
        fd.fichiercalque(3, j) = 1
        fd.calquenom(j) = Ncalque
    End Sub
    Sub Supprimer_Calque(ByVal fd As FormDessin)
        Dim reponse As DialogResult

        reponse = MessageBox.Show(fd, "voulez vous supprimer tout les éléments du calque?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If reponse = Windows.Forms.DialogResult.Yes Then
            fd = FormP.ActiveMdiChild
            If fd.indexcalque(FormP.Combocalque.SelectedIndex) = 0 Then
                MessageBox.Show("Calque principal impossible à supprimer !!", "", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Stop)
                Exit Sub
            End If
            fd.fichiercalque(1, fd.indexcalque(FormP.Combocalque.SelectedIndex)) = 0
            fd.fichiercalque(2, fd.indexcalque(FormP.Combocalque.SelectedIndex)) = 0
            fd.fichiercalque(3, fd.indexcalque(FormP.Combocalque.SelectedIndex)) = 0
            fd.Supprimercalque(fd.indexcalque(FormP.Combocalque.SelectedIndex))
            Calque_Chargement(fd)
        End If
    End Sub
    Friend Sub Calque_Chargement(ByVal fd As FormDessin)
        On Error GoTo tt
        Dim i As Int16
        Dim j As Int16 = 1
        Dim calquecourant As Int16
        If FormP.Combocalque.Items.Count = 0 Then
            calquecourant = 0
        Else
            calquecourant = FormP.Combocalque.SelectedIndex
        End If
        FormP.Combocalque.Items.Clear()
        While i < 21
            If i = 0 Then
                FormP.Combocalque.Items.Add("calque courant")
                fd.indexcalque(0) = 0
            Else
                If Not fd.fichiercalque(1, i) = 0 Then
                    FormP.Combocalque.Items.Add(fd.calquenom(i))
                    fd.indexcalque(j) = i
                    j = j + 1

                End If
            End If
            i = i + 1
        End While
tt:
        FormP.Combocalque.SelectedIndex = 0

    End Sub
#End Region
End Module
