''' <summary>
''' Fills the about box from the assembly's product, version, company and description attributes
''' when the form loads, and closes it when OK is clicked; the two handlers share no state and need
''' no set order.
''' </summary>
Public Class Apropos

    Private Sub Apropos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Nom, version, société et description viennent des attributs de l'assembly.
        Me.Text = "A propos de " & My.Application.Info.ProductName
        Me.LabelProductName.Text = My.Application.Info.ProductName
        Me.LabelVersion.Text = "Version " & My.Application.Info.Version.ToString
        Me.LabelCompanyName.Text = My.Application.Info.CompanyName
        Me.TextBoxDescription.Text = My.Application.Info.Description
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub
End Class
