' Training window that starts on a welcome menu and then steps through a tutorial read from an XML
' file. Each step's text, image file name and wav file name sit in three parallel arrays under the
' same step number. The tuto links load a file, hide the menu panel and show step 0, and the two
' buttons move forward or back through ChargeTuto. The other links open a FormationWeb form on a
' web page and close this one. Panel1.Visible serves as the "at menu" flag that the buttons check.
Imports System.Xml
Public Class FormationEcran
    ''' <summary>
    ''' Parallel arrays of 201 slots (0 to 200), all indexed by step number; filled by
    ''' OuvrirFichierXmlTutoByVal and read by ChargeTuto.
    ''' </summary>
    Dim texteformation(200) As String
    Dim imageformation(200) As String
    Dim audio(200) As String
    Dim IDTuto As Integer
    ''' <summary>
    ''' Blanks every slot, so loading a shorter tutorial after a longer one leaves none of the old
    ''' steps behind; Button1 depends on an empty image name to find the end.
    ''' </summary>
    Public Sub videtuto()
        For n = 0 To 200
            texteformation(n) = ""
            imageformation(n) = ""
            audio(n) = ""
        Next
    End Sub

    ''' <summary>
    ''' Each "description" child of a "data" element opens a new step, and "image" and "audio"
    ''' children go into the step of the latest description; a data element holding description,
    ''' image and audio, then one holding only a description, gives steps 0 and 1.
    ''' </summary>
    Private Sub OuvrirFichierXmlTutoByVal(ByVal PathSave As String)


        Dim XnList As XmlNodeList
        Dim XnSingle As XmlNode
        Dim Xndetails As XmlNode
        Dim itutolecture As Integer
        '--------------------------------------
        videtuto()

        ' Lecture du fichier XML
        Dim xmlDom As XmlDocument = New XmlDocument
        ' With no resolver, external resources referenced by the file are not fetched while
        ' loading.
        xmlDom.XmlResolver = Nothing
        Try
            xmlDom.Load(PathSave)
        Catch ex As Exception
            MsgBox("Erreur chargement fichier")
            MsgBox(ex.Message)
            ' After a failed load the arrays stay blank from videtuto, so ChargeTuto shows empty
            ' text.
            Exit Sub
        End Try

        ' Starts at -1 so the first description lands in slot 0.
        itutolecture = -1

        XnList = xmlDom.DocumentElement.GetElementsByTagName("data")
        For Each XnSingle In XnList
            For Each Xndetails In XnSingle.ChildNodes
                If Xndetails.LocalName = "description" Then
                    itutolecture = itutolecture + 1
                    texteformation(itutolecture) = Xndetails.InnerText
                End If
                If Xndetails.LocalName = "image" Then
                    imageformation(itutolecture) = Xndetails.InnerText
                End If
                If Xndetails.LocalName = "audio" Then
                    audio(itutolecture) = Xndetails.InnerText
                End If
            Next
        Next
    End Sub

    Private Sub FormationEcran_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Stops any wav still playing from the menu or a step.
            My.Computer.Audio.Stop()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub FormationEcran_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AfficheMenuInitial()
    End Sub

    Private Sub MenuToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuToolStripMenuItem.Click
        AfficheMenuInitial()
    End Sub

    ''' <summary>
    ''' Clicks on Button1 and Button2 are ignored while Panel1 is visible.
    ''' </summary>
    Private Sub AfficheMenuInitial()
        PictureEcran.Visible = False
        PictureEcran.Top = Panel1.Top
        PictureEcran.Left = Panel1.Left

        Panel1.Visible = True
        LabelComment.Text = "Bienvenue dans le centre de formation." + Chr(13) + Chr(10) + "Choisissez un tutoriel."
        Try
            My.Computer.Audio.Play(Application.StartupPath + "\formationdata\intro.wav")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ChargeTuto()
        ' "[br]" markers in the tutorial text become line breaks.
        LabelComment.Text = texteformation(IDTuto).Replace("[br]", Chr(13) + Chr(10))
        ' The old image is detached from the control before being disposed, so the control never
        ' paints a disposed image and the file is released.
        Dim ancienneImage As Image = PictureEcran.Image
        PictureEcran.Image = Nothing
        If ancienneImage IsNot Nothing Then ancienneImage.Dispose()

        Try
            ' A missing or unreadable image leaves the picture empty instead of stopping the step.
            PictureEcran.Image = Image.FromFile(Application.StartupPath + "/formationdata/" + imageformation(IDTuto))
        Catch ex As Exception
            PictureEcran.Image = Nothing
        End Try

        Try
            My.Computer.Audio.Play(Application.StartupPath + "\formationdata\" + audio(IDTuto))
        Catch ex As Exception
        End Try

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Panel1.Visible Then Exit Sub 'si on est au menu principal on ne fait rien
        ' A next step counts only if it has an image name, so a step with text but no image ends
        ' forward navigation.
        If imageformation(IDTuto + 1) <> "" Then
            IDTuto = IDTuto + 1
            ChargeTuto()
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If Panel1.Visible Then Exit Sub ''si on est au menu principal on ne fait rien
        ' Step 0 is the lower bound.
        If IDTuto > 0 Then
            IDTuto = IDTuto - 1
            ChargeTuto()
        End If
    End Sub


    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try
            PictureEcran.Refresh()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim nomfichier As String
        ' Reset before loading and calling ChargeTuto so the tutorial opens on its first step.
        IDTuto = 0
        nomfichier = Application.StartupPath + "\formationdata\tuto1.xml"
        OuvrirFichierXmlTutoByVal(nomfichier)
        PictureEcran.Visible = True
        Panel1.Visible = False
        ChargeTuto()
    End Sub

    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Dim nomfichier As String
        IDTuto = 0
        nomfichier = Application.StartupPath + "\formationdata\tuto2.xml"
        OuvrirFichierXmlTutoByVal(nomfichier)
        PictureEcran.Visible = True
        Panel1.Visible = False
        ChargeTuto()
    End Sub

    Private Sub LinkLabel3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        ' The web form gets the page address through its constructor; this form closes after
        ' showing it.
        Dim formationweb As New FormationWeb("http://www.formation-cfao.example/tutoriels/rainure_de_clavette_en_erosion_fil.html")

        formationweb.Show()
        Me.Close()
    End Sub

    Private Sub LinkLabel4_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel4.LinkClicked
        Dim formationweb As New FormationWeb("http://www.formation-cfao.example/tutoriels/reglage_de_post_processeur.html")

        formationweb.Show()
        Me.Close()
    End Sub

    Private Sub LinkPhoto3DGCode_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkPhoto3DGCode.LinkClicked
        Dim formationweb As New FormationWeb("http://www.formation-cfao.example/tutoriels/realiser-un-programme-Gcode-a-partir-d-une-image.html")

        formationweb.Show()
        Me.Close()
    End Sub

End Class
