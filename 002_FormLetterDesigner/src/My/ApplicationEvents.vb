Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' An error no handler caught is shown as the program's other handlers show theirs, and the
        ''' program goes on.
        ''' </summary>
        Private Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            MessageBox.Show(e.Exception.Message, "An Error Occured", MessageBoxButtons.OK, MessageBoxIcon.Error)
            e.ExitApplication = False
        End Sub

    End Class

End Namespace
