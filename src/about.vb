Public Class about
    ' The build number that the update check compares with the vendor's version.txt.
    Public build As Integer = My.Application.Info.Version.Build

    Private Sub about_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblVersion.Text = "Version " & My.Application.Info.Version.ToString(2) & "  (build " & build & ")"
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub
End Class
