Public NotInheritable Class SplashScreen

    ''' <summary>
    ''' Fills in the running version; My.Application shows this form while the Editor loads.
    ''' </summary>
    Private Sub SplashScreen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Version.Text = String.Format(Version.Text, My.Application.Info.Version.ToString)

    End Sub

End Class
