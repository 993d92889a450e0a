''' <summary>
''' Lets the user open a DXF file and import its layers one by one into the main drawing. On load, a
''' converter is created and bound to FormP.fd and this form. Opening a file loads it, clears the
''' record of imported layers and sets step 1. Picking a layer passes its index to the converter,
''' and Suivant imports that layer.
''' </summary>
Public Class Imports_dxf
    Dim etape As Integer
    Dim chemindxf As String
    Dim s As Class_convert_dxf
    Dim CalqueHisto As String = ""
    Dim NbAction As Integer

    Private Sub ButtonSuivant_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSuivant.Click
        ' CalqueHisto stores imported indexes as "0;2;", and the leading ";" makes "2" match whole
        ' entries only, never "12", so each layer is imported at most once per file.
        If etape = 1 And (";" & CalqueHisto).IndexOf(";" & ListeCalques.SelectedIndex.ToString & ";") = -1 Then
            s.ChargeElement()
            CalqueHisto = CalqueHisto & ListeCalques.SelectedIndex.ToString & ";"
            NbAction += 1
        End If
        'rafraichir
        FormP.fd.Dessin_image.Refresh()
        ' The view zooms to extents only after the first import since the form loaded.
        If NbAction = 1 Then FormP.fd.zoomEtendu()
    End Sub

    Private Sub BtnOpenDxf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOpenDxf.Click
        If OpenFileDxf.ShowDialog() = System.Windows.Forms.DialogResult.OK AndAlso OpenFileDxf.FileName <> "" Then
            chemindxf = OpenFileDxf.FileName
            Label1.Text = chemindxf
            s.ChargeFichier(chemindxf)
            CalqueHisto = ""
            etape = 1
        End If
    End Sub

    Private Sub Imports_dxf_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        s = New Class_convert_dxf(FormP.fd, Me)
    End Sub

    Private Sub ListeCalques_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListeCalques.SelectedIndexChanged
        s.ChangeNumCalque(ListeCalques.SelectedIndex)
    End Sub

    Private Sub BtnFermer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFermer.Click
        Me.Close()
    End Sub
End Class
