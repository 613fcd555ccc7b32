''' <summary>
''' The About box: product name, version, copyright and description from the assembly, through
''' My.Application.Info.
''' </summary>
Public Class frmAbout

    Private Sub frmAbout_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "About " & My.Application.Info.ProductName
        lbproduct.Text = My.Application.Info.ProductName
        lbversion.Text = "Version " & My.Application.Info.Version.ToString(2)
        lbcopyright.Text = My.Application.Info.Copyright
        lbdescription.Text = My.Application.Info.Description
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

End Class
