' Runs an update check off the UI thread. Run starts the worker only when it is idle. DoWork
' fetches a version string into e.Result. The completion handler compares that string with the
' running application's version and opens the About dialog when an update is reported.
Imports System.ComponentModel
Public Class BackgroundUpdater

#Region "Fields"

    Friend WithEvents BackgroundWorker1 As New BackgroundWorker

#End Region

#Region "Constants"

    Private Const VERSION_URL As String = "http://updates.example/downloads/designer/version.txt"
    Private Const UPDATE_URL As String = "http://updates.example/downloads/designer/FormLetterDesignerSetup.msi"

#End Region

#Region "Public Methods"

    Public Sub Run()

        ' Skipping the call while the worker is busy matters, because RunWorkerAsync throws
        ' InvalidOperationException on a worker that is still running.
        If Not BackgroundWorker1.IsBusy Then
            BackgroundWorker1.RunWorkerAsync()
        End If
    End Sub

#End Region

#Region "Private Methods"

    Private Sub backgroundWorker1_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles BackgroundWorker1.DoWork

        Try

            Dim worker As BackgroundWorker = DirectCast(sender, BackgroundWorker)

            If worker.CancellationPending Then
                e.Cancel = True
            Else

                Dim updateService As Taldevia.UpdateServices.Updater = New Taldevia.UpdateServices.Updater()

                ' The fetched text becomes e.Result, which the completion handler reads back as a
                ' string.
                e.Result = updateService.CheckForUpdate(VERSION_URL)
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub backgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted

        If Taldevia.UpdateServices.Updater.UpdateAvailable(My.Application.Info.Version.ToString, CStr(e.Result)) Then
            About.ShowDialog()
        ElseIf e.Cancelled Or IsNothing(e.Result) Or Not IsNothing(e.Error) Then
            Exit Sub
        End If

    End Sub

#End Region

End Class
