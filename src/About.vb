''' <summary>
''' Dialog that shows the assembly version in VersionLogiciel when it loads and closes itself on OK.
''' </summary>
Public Class About

    Private Sub About_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        VersionLogiciel.Text = "Version " & My.Application.Info.Version.ToString()
    End Sub

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        Me.Close()
    End Sub
End Class
