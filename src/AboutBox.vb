''' <summary>
''' Shows the assembly information set in ThermaSense.vbproj. OK closes it.
''' </summary>
Public Class AboutBox
    Private Sub AboutBox_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "About " & My.Application.Info.ProductName
        lblProductName.Text = My.Application.Info.ProductName
        lblVersion.Text = "Version " & My.Application.Info.Version.ToString(2)
        lblDescription.Text = My.Application.Info.Description
    End Sub
End Class
