''' <summary>
''' Edits three drawing settings on the FormDessin passed to the constructor, using three numeric
''' controls. Loading fills the controls from the form, saving writes them back as Single, and one
''' button applies the first value to dimension text and redraws.
''' </summary>
Public Class OptionDessin
    Dim fdes As FormDessin
    Public Sub New(ByVal o As Object)

        '  Cet appel de la conception est requis par le Concepteur Windows Form.
        InitializeComponent()

        '   Ajoutez tout initialisation après l'appel InitializeComponent().
        fdes = CType(o, FormDessin)


    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        Me.Close()
    End Sub

    Private Sub OptionDessin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A zero size is replaced by 10 on the form itself, not just in the control.
        If fdes.sizevariable = 0 Then fdes.sizevariable = 10
        cot1.Value = New Decimal(CInt(fdes.sizevariable))
        cot2.Value = New Decimal(CInt(fdes.anglecotvar))
        cot3.Value = New Decimal(CInt(fdes.longueurcotvar))
    End Sub

    Private Sub BtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSave.Click
        fdes.sizevariable = Convert.ToSingle(cot1.Value)
        fdes.anglecotvar = Convert.ToSingle(cot2.Value)
        fdes.longueurcotvar = Convert.ToSingle(cot3.Value)
        Me.Close()
    End Sub

    Private Sub BtnAllCotation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAllCotation.Click
        Dim index As Short = 0
        ' Walks row 1 until its first zero entry, skipping entries equal to 255, and sets column 3
        ' of each other entry's text to the first control's value.
        While fdes.fichiercotation(1, index) <> 0
            If fdes.fichiercotation(1, index) <> 255 Then fdes.textcotation(index, 3) = CStr(cot1.Value)
            index += 1S
        End While
        fdes.Refresh()
    End Sub


End Class
