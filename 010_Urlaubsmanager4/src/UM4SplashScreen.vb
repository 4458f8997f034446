Partial Public NotInheritable Class UM4SplashScreen

    Private Sub UM4SplashScreen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The designer text is the format string. For example, version 4.2.17 shows "Version
        ' 4.2.17", and the revision is not shown.
        Version.Text = System.String.Format(Version.Text, My.Application.Info.Version.Major, My.Application.Info.Version.Minor, My.Application.Info.Version.Build)
        Copyright.Text = My.Application.Info.Copyright
    End Sub

End Class
