Public Class SelectTemplate

    ''' <summary>
    ''' Lists the file names (without their directory) of the files in the current profile's
    ''' TemplateDirectory. A blank or missing directory leaves the list empty.
    ''' </summary>
    Public Sub New(ByVal Config As Business.ConfigurationOptions)

        ' This call is required by the designer.
        InitializeComponent()

        Dim TemplateDirectory As String = Config.CurrentProfile.TemplateDirectory

        If TemplateDirectory <> "" AndAlso System.IO.Directory.Exists(TemplateDirectory) Then
            For Each TemplateFile As String In System.IO.Directory.GetFiles(TemplateDirectory)
                lstTemplates.Items.Add(System.IO.Path.GetFileName(TemplateFile))
            Next
        End If

    End Sub

    ''' <summary>
    ''' The chosen file name; the caller joins it to TemplateDirectory. Nothing when none is chosen.
    ''' </summary>
    Public ReadOnly Property SelectedTemplate As String
        Get
            Return CStr(lstTemplates.SelectedItem)
        End Get
    End Property

    ''' <summary>
    ''' OK is only available while a template is chosen.
    ''' </summary>
    Private Sub lstTemplates_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstTemplates.SelectedIndexChanged

        btnOK.Enabled = lstTemplates.SelectedIndex <> -1

    End Sub

    ''' <summary>
    ''' A double-click on an entry accepts it; one on the empty part of the list does nothing.
    ''' </summary>
    Private Sub lstTemplates_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles lstTemplates.MouseDoubleClick

        If lstTemplates.IndexFromPoint(e.Location) <> ListBox.NoMatches Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        End If

    End Sub

End Class
