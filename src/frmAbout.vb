''' <summary>
''' Fills the title and version labels from the running application's assembly information when the
''' dialog loads.
''' </summary>
Public Class frmAbout

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblTitle.Text = My.Application.Info.Title
        lblVersion.Text = "バージョン " & My.Application.Info.Version.ToString
    End Sub
End Class
