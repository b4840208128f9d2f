' Stand-in for Taldevia.UpdateServices, the maker's update library, which is not available here.
' It keeps the two calls BackgroundUpdater makes. The request goes through WebClient, so under
' Mono the http_proxy environment setting decides where it really goes (a run points it at a
' local server; the URL itself is left as the program gives it).
Public Class Updater

    ''' <summary>
    ''' Returns the text found at url, without surrounding white space. Failures throw.
    ''' </summary>
    Public Function CheckForUpdate(ByVal url As String) As String

        Using Client As New System.Net.WebClient()
            Return Client.DownloadString(url).Trim()
        End Using

    End Function

    ''' <summary>
    ''' True only when latest is a version higher than current; False when either is Nothing or
    ''' not a version.
    ''' </summary>
    Public Shared Function UpdateAvailable(ByVal current As String, ByVal latest As String) As Boolean

        Dim CurrentVersion As Version = Nothing
        Dim LatestVersion As Version = Nothing

        If Not Version.TryParse(current, CurrentVersion) OrElse Not Version.TryParse(latest, LatestVersion) Then
            Return False
        End If

        Return LatestVersion > CurrentVersion

    End Function

End Class
