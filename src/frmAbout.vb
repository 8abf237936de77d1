''' <summary>
''' Shows the application's title and its major.minor version from the assembly information, and
''' closes itself when OK is clicked.
''' </summary>
Public Class frmAbout

    Private Sub frmAbout_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        lblTitle.Text = My.Application.Info.Title
        lblVersion.Text = "Version " & My.Application.Info.Version.ToString(2)
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

End Class
