''' <summary>
''' Lists library drawings as a vertical stack of ViewBiblio thumbnails in PanelControls, filtered
''' by the category picked in ComboType. It reads the shared Base_Biblio list, which must be loaded
''' before this form loads. LoadBiblio rebuilds the thumbnails on load, on category change and after
''' a thumbnail deletes its file. deselectAll lets a clicked thumbnail clear the others' highlight.
''' </summary>
Public Class bibliothequeview
    Friend Fdessin As FormDessin

    Public Sub New(ByVal fd As FormDessin)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Fdessin = fd

    End Sub

    Private Sub bibliothequeview_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadBiblio()
        PanelControls.BorderStyle = BorderStyle.None
    End Sub

    Friend Sub LoadType()
        ComboType.Items.Clear()
        ComboType.Items.Add("--")
        Dim i As Integer
        Dim rub As String = ""
        For i = 0 To Base_Biblio.Count - 1
            Dim item As CBiblio = Base_Biblio.Item(i)
            ' Seen categories are kept in a ';'-terminated string; the leading ';' makes the
            ' search match whole names only, e.g. with "Portes;" seen, ";Port;" is not found in
            ' ";Portes;", so "Port" is added. Matching here is case-sensitive.
            If (";" & rub).IndexOf(";" & item.Rubrique & ";") = -1 Then
                ComboType.Items.Add(item.Rubrique)
                rub += item.Rubrique + ";"
            End If
        Next
        ' Changing the selection raises SelectedIndexChanged, which rebuilds the thumbnails
        ' through LoadBiblio.
        ComboType.SelectedIndex = 0
    End Sub
    Friend Sub LoadBiblio()
        ' Disposing a control removes it from the collection, so counting down keeps the remaining
        ' indexes valid.
        For j As Integer = PanelControls.Controls.Count - 1 To 0 Step -1
            PanelControls.Controls(j).Dispose()
        Next
        PanelControls.Controls.Clear()
        Dim decal As Integer = 0
        Dim i As Integer
        For i = 0 To Base_Biblio.Count - 1
            Dim item As CBiblio = Base_Biblio.Item(i)
            ' Index 0 is the "--" entry meaning every category; otherwise the match ignores case
            ' and surrounding spaces.
            If ComboType.SelectedIndex = 0 Or item.Rubrique.ToLower.Trim = ComboType.Text.ToLower.Trim Then
                'afficher la bibliotheque

                Dim vgp As ViewBiblio = New ViewBiblio(Fdessin)
                vgp.Fbibliothequeview = Me
                vgp.Left = 2
                vgp.Top = decal
                vgp.Width = PanelControls.Width - 18

                vgp.loadFile(item)

                vgp.LabelDescription.Text = Base_Biblio.Item(i).Title

                ' Uses the same path as loadFile; thumbnails without a file are disposed and do
                ' not advance decal, so the stack has no gaps.
                If System.IO.File.Exists(UserFolder + "\biblio_data\" & item.id & ".adf") Then
                    PanelControls.Controls.Add(vgp)
                    decal += vgp.Height + 2
                Else
                    vgp.Dispose()
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Puts the combo in the 25-pixel strip above the panel and lets the panel fill the rest.
    ''' </summary>
    Private Sub bibliothequeview_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        PanelControls.Left = 2
        PanelControls.Top = 25
        PanelControls.Width = Me.Width - 4
        PanelControls.Height = Me.Height - PanelControls.Top
        ComboType.Top = PanelControls.Top - ComboType.Height
        ComboType.Left = PanelControls.Left
        ComboType.Width = PanelControls.Width
    End Sub
    Private Sub ComboType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboType.SelectedIndexChanged
        LoadBiblio()
    End Sub
    Friend Sub deselectAll()
        Dim c As Control
        For Each c In PanelControls.Controls
            ' Matches by full type name, so only ViewBiblio controls in the LANROVEL namespace are
            ' reset.
            If c.GetType.ToString = "LANROVEL.ViewBiblio" Then
                Dim v As ViewBiblio = CType(c, ViewBiblio)
                v.ecran.BackColor = System.Drawing.Color.White
            End If
        Next

    End Sub


End Class
