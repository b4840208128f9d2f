' Edits the profiles held in a Business.ConfigurationOptions object. A profile covers its
' repository and output directories, PDF output, database connection, and merge field sources with
' their stored-procedure parameters. Three combo boxes (profiles, merge sources, parameters) share
' one set of editor controls, and each keeps a "previous item" index. When a selection changes,
' the values still on screen are written back into the item that was being edited, and only then
' is the new item loaded. Updates cascade from profile to merge source to parameter. Save
' validates, writes the form into the selected profile, persists the configuration and reloads the
' profile list.
Imports System.ComponentModel
Public Class Options
    ''' <summary>
    ''' The caller's configuration object; every edit on the form changes its profiles in place, and
    ''' nothing is persisted until Save calls Config.Save.
    ''' </summary>
    Private Config As Business.ConfigurationOptions
    ''' <summary>
    ''' -1 means no profile is loaded into the editors; otherwise it is the cmbProfile index whose
    ''' values the editors show, so UpdatePreviousProfile knows where to write them back.
    ''' </summary>
    Private cmbProfile_PreviousItem As Integer = -1
    ''' <summary>
    ''' Same role for cmbMergeSources: -1 makes ValidatePreviousMergeSource and
    ''' UpdatePreviousMergeSource do nothing, so it is reset whenever the list is rebuilt or an item
    ''' is removed.
    ''' </summary>
    Private cmbMergeSources_PreviousItem As Integer = -1
    ''' <summary>
    ''' Same role for cmbParameters, read by UpdatePreviousParameter.
    ''' </summary>
    Private cmbParameters_PreviousItem As Integer = -1

    ''' <summary>
    ''' Returns True only when every character, compared in lower case, is a digit, an ASCII letter
    ''' or one of ( ) . _ -; for example "Sales_DB-1" passes and "my db" fails on the space.
    ''' </summary>
    Private Shared Function IsValid(ByVal Name As String) As Boolean
        'If you do not find the character in your "good list", return false

        Dim IsGoodCharacter As Boolean = False
        Dim nextLetter As Char
        Dim letter As Char
        ' An empty Name skips the loop and returns the initial False, so an empty string counts as
        ' invalid.
        For Each letter In Name.ToLower
            ' The flag is reset for each candidate that does not match and set only on a match, so
            ' after the inner loop it tells whether this letter was found at all.
            For Each nextLetter In "0123456789abcdefghijklmnopqrstuvwxyz()._-"
                If letter = nextLetter Then
                    IsGoodCharacter = True
                    Exit For
                Else
                    IsGoodCharacter = False
                End If
            Next
            If IsGoodCharacter = False Then
                Return False
            End If
        Next
        Return IsGoodCharacter
    End Function

    ''' <summary>
    ''' Accepts an absolute path that starts with a drive letter and colon or with a backslash.
    ''' After that comes either a lone backslash or one or more segments of a backslash, a
    ''' non-backslash character, and then characters other than / : * ? &lt; &gt; " |.
    ''' </summary>
    Private Shared Function CheckPath(ByVal Path As String) As Boolean

        ' "C:\" and "C:\Docs\Letters" match. "\\server\share" matches as a leading backslash
        ' followed by segments. "C:" and the relative "Docs\Letters" do not match.
        Const PATTERN As String = "^(([a-zA-Z]\:)|(\\))(\\{1}|((\\{1})[^\\]([^/:*?<>""|]*))+)$"

        Dim match As New Text.RegularExpressions.Regex(PATTERN)

        Return match.IsMatch(Path)
    End Function

    Private Sub SetDefaultValue_cmbProfile()

        ' The default is selected only if that same object is among the listed items; setting
        ' SelectedItem raises cmbProfile_SelectedIndexChanged, which loads it into the editors.
        If Not IsNothing(Config.DefaultProfile) Then
            If cmbProfile.Items.Contains(Config.DefaultProfile) Then
                cmbProfile.SelectedItem = Config.DefaultProfile

            End If
        End If

    End Sub
    ''' <summary>
    ''' Rebuilds the profile list from Config.Profiles and then reselects the default profile, so
    ''' callers end up with the default loaded when one exists.
    ''' </summary>
    Private Sub Populate_cmbProfile()
        cmbProfile.Items.Clear()

        Dim ProfileEntry As Object
        For Each ProfileEntry In Config.Profiles
            cmbProfile.Items.Add(ProfileEntry)
        Next

        ' The placeholder goes in at index 0, so real profiles sit at indexes 1 to n;
        ' cmbProfile_SelectedIndexChanged recognises it by its name and creates a profile instead
        ' of loading one.
        cmbProfile.Items.Insert(0, New Business.Profile("<New Profile>"))
        SetDefaultValue_cmbProfile()
    End Sub

    ''' <summary>
    ''' Writes every editor on the form into the profile currently selected, then cascades to its
    ''' selected merge source and parameter; used by Save.
    ''' </summary>
    Private Sub UpdateSelectedProfile()
        Dim SelectedProfile As Business.Profile = cmbProfile.SelectedItem

        SelectedProfile.Name = txtProfileName.Text
        SelectedProfile.MasterRepositoryLocation = txtMasterRepositoryDirectory.Text
        SelectedProfile.PublishRepositoryLocation = txtPublishDirectory.Text
        SelectedProfile.TemplateDirectory = txtTemplateDirectory.Text
        ' Only the exact item "Yes" yields True; "No" or no selection stores False.
        SelectedProfile.OutputPDF = IIf(cmbOutputPDF.SelectedItem = "Yes", True, False)
        SelectedProfile.OutputPDFDirectory = txtOutputPDFDirectory.Text
        SelectedProfile.OutputPDFPattern = txtOutputPDFPattern.Text
        SelectedProfile.ConnectionString.Server = txtServer.Text
        SelectedProfile.ConnectionString.Instance = txtInstance.Text
        SelectedProfile.ConnectionString.Database = txtDatabase.Text

        ' With a trusted connection the credentials are blanked rather than kept, so a profile
        ' never stores a user and password it does not use.
        If cmbTrustedConnection.SelectedItem = "No" Then
            SelectedProfile.ConnectionString.TrustedConnection = False
            SelectedProfile.ConnectionString.UserID = txtUserID.Text
            SelectedProfile.ConnectionString.Password = txtPassword.Text
        Else
            SelectedProfile.ConnectionString.TrustedConnection = True
            SelectedProfile.ConnectionString.UserID = ""
            SelectedProfile.ConnectionString.Password = ""
        End If

        UpdateSelectedMergeSource()

    End Sub

    ''' <summary>
    ''' Called when the profile selection has already changed but the editors still show the old
    ''' profile. It writes them into the item at the remembered index, so edits are kept when
    ''' switching profiles.
    ''' </summary>
    Private Sub UpdatePreviousProfile()

        If cmbProfile_PreviousItem <> -1 Then
            Dim PreviousProfile As Business.Profile = cmbProfile.Items(cmbProfile_PreviousItem)

            PreviousProfile.Name = txtProfileName.Text
            PreviousProfile.MasterRepositoryLocation = txtMasterRepositoryDirectory.Text
            PreviousProfile.PublishRepositoryLocation = txtPublishDirectory.Text
            PreviousProfile.TemplateDirectory = txtTemplateDirectory.Text
            PreviousProfile.OutputPDF = IIf(cmbOutputPDF.SelectedItem = "Yes", True, False)
            PreviousProfile.OutputPDFDirectory = txtOutputPDFDirectory.Text
            PreviousProfile.OutputPDFPattern = txtOutputPDFPattern.Text
            PreviousProfile.ConnectionString.Server = txtServer.Text
            PreviousProfile.ConnectionString.Instance = txtInstance.Text
            PreviousProfile.ConnectionString.Database = txtDatabase.Text

            If cmbTrustedConnection.SelectedItem = "No" Then
                PreviousProfile.ConnectionString.TrustedConnection = False
                PreviousProfile.ConnectionString.UserID = txtUserID.Text
                PreviousProfile.ConnectionString.Password = txtPassword.Text
            Else
                PreviousProfile.ConnectionString.TrustedConnection = True
                PreviousProfile.ConnectionString.UserID = ""
                PreviousProfile.ConnectionString.Password = ""
            End If

            If PreviousProfile.Name <> txtProfileName.Text Then
                PreviousProfile.Name = txtProfileName.Text
            End If

            ' A ticked Make Default box makes the profile being left the default, before the newly
            ' selected one is loaded and the box is refreshed.
            If chkMakeDefault.Checked Then
                Config.DefaultProfile = PreviousProfile
            End If

            ' Also writes back the merge source and parameter that were on screen, since they
            ' belong to the profile being left.
            UpdatePreviousMergeSource()
        End If


    End Sub

    ''' <summary>
    ''' Returns False at the first failing check after showing its message. The directory checks
    ''' rely on the validator labels that the LostFocus handlers show or hide, not on the current
    ''' text.
    ''' </summary>
    Private Function ValidateProfileSettings() As Boolean
        If txtProfileName.Text = "" Then
            MessageBox.Show("You must enter a name for the Profile", "Incorrect Profile Settings Value", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        If valMasterRepository.Visible = True Then
            MessageBox.Show("You have entered an incorrect value for Master Repository. Please enter a correct value.", "Incorrect Profile Settings Value", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        If valOutputPDFDirectory.Visible = True Then
            MessageBox.Show("You have entered an incorrect value for Output PDF Directory. Please enter a correct value.", "Incorrect Profile Settings Value", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        If valPublishDirectory.Visible = True Then
            MessageBox.Show("You have entered an incorrect value for Publish Directory. Please enter a correct value.", "Incorrect Profile Settings Value", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        If valTemplateDirectory.Visible = True Then
            MessageBox.Show("You have entered an incorrect value for Template Directory. Please enter a correct value.", "Incorrect Profile Settings Value", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Server and Database must be non-empty and pass IsValid; Instance is not checked here.
    ''' </summary>
    Private Function ValidateConnectionSettings() As Boolean
        If txtServer.Text = "" Or Not IsValid(txtServer.Text) Then
            MessageBox.Show("You must enter a value for Server in Connection Settings", "Incorrect Connection Settings Value", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        If txtDatabase.Text = "" Or Not IsValid(txtDatabase.Text) Then
            MessageBox.Show("You must enter a value for Database in Connection Settings", "Incorrect Connection Settings Value", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        ' SQL authentication needs both a user and a password; for example a user with an empty
        ' password fails.
        If cmbTrustedConnection.SelectedItem = "No" And (txtUserID.Text = "" Or txtPassword.Text = "") Then
            MessageBox.Show("You have opted to use SQL Authentication, you must enter a value for both User and Password in Connection Settings", "Incorrect Connection Settings Value", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Checks the merge source shown in the editors: a list with at least one entry, a name, a
    ''' source value made only of IsValid characters and a source type.
    ''' </summary>
    Private Function ValidateMergeFieldSettings() As Boolean
        If cmbMergeSources.Items.Count < 1 Then
            MessageBox.Show("Incorrect Merge Field Settings Value: You must have a Merge Field Source to be able to Insert Merge Fields.", "Incorrect Merge Field Settings Value", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        If txtMergeName.Text = "" Then
            MessageBox.Show("Incorrect Merge Field Settings Value: You must enter a name for the Merge Field .", "Incorrect Merge Field Settings Value", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        If txtMergeSourceValue.Text = "" Or Not IsValid(txtMergeSourceValue.Text) Then
            MessageBox.Show("Incorrect Merge Field Settings Value: You must enter a Source Value for the Merge Field Source.", "Incorrect Merge Field Settings Value", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        If cmbSourceType.SelectedItem = "" Then
            MessageBox.Show("Incorrect Merge Field Settings Value: You must select a Source Type for the Merge Field Source.", "Incorrect Merge Field Settings Value", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        ' Fails only when a stored-procedure source has a parameter selected and both its name and
        ' default value are empty; either one alone is enough.
        If cmbSourceType.SelectedItem = "Stored Procedure" And cmbParameters.SelectedIndex <> -1 And (txtParameterName.Text = "" And txtParameterDefaultValue.Text = "") Then
            MessageBox.Show("Incorrect Merge Field Settings Value: You have opted to add a parameter and you have not entered either a name or a default value.", "Incorrect Merge Field Settings Value", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Returns True when no merge source was loaded yet. When the values shown for the previous
    ''' source lack a name or source value, it also moves the selection back and returns False, so
    ''' cmbMergeSources_SelectedIndexChanged loads nothing.
    ''' </summary>
    Private Function ValidatePreviousMergeSource() As Boolean
        If cmbMergeSources_PreviousItem <> -1 Then
            If txtMergeName.Text = "" Then
                ' Moving the selection back keeps the user on the source that is missing values.
                cmbMergeSources.SelectedIndex = cmbMergeSources_PreviousItem
                MessageBox.Show("You must enter a name for the merge source before it is saved.", "Invalid Value for Merge Source Descriptive Name", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            If txtMergeSourceValue.Text = "" Then
                cmbMergeSources.SelectedIndex = cmbMergeSources_PreviousItem
                MessageBox.Show("You must enter a Source Value for the merge source before it is saved.", "Invalid Value for Source Value", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Writes the merge source editors into the source at the remembered index, then the parameter
    ''' editors into that source's remembered parameter.
    ''' </summary>
    Private Sub UpdatePreviousMergeSource()
        If cmbMergeSources_PreviousItem <> -1 Then
            Dim PreviousMergeSource As Business.MergeFieldSource = cmbMergeSources.Items(cmbMergeSources_PreviousItem)
            PreviousMergeSource.Name = txtMergeName.Text
            PreviousMergeSource.Value = txtMergeSourceValue.Text
            PreviousMergeSource.Type = cmbSourceType.SelectedItem

            UpdatePreviousParameter(PreviousMergeSource)

            If PreviousMergeSource.Name <> txtMergeName.Text Then
                PreviousMergeSource.Name = txtMergeName.Text
            End If

        End If

    End Sub

    ''' <summary>
    ''' Returns early when no merge source is selected, for example when the profile has none.
    ''' </summary>
    Private Sub UpdateSelectedMergeSource()
        Dim MergeSource As Business.MergeFieldSource = cmbMergeSources.SelectedItem
        If IsNothing(MergeSource) Then Exit Sub
        MergeSource.Name = txtMergeName.Text
        MergeSource.Value = txtMergeSourceValue.Text
        MergeSource.Type = cmbSourceType.SelectedItem
        UpdateSelectedParameter()

    End Sub
    ''' <summary>
    ''' Writes the parameter editors into the item at cmbParameters_PreviousItem; nothing happens
    ''' until a parameter has been loaded.
    ''' </summary>
    Private Sub UpdatePreviousParameter(ByVal MergeSource As Business.MergeFieldSource)
        ' Parameters are written back only when the form shows a stored procedure source.
        If cmbSourceType.SelectedItem = "Stored Procedure" Then
            If cmbParameters_PreviousItem <> -1 Then
                Dim PreviousParameter As Business.MergeFieldSource.Parameter = cmbParameters.Items(cmbParameters_PreviousItem)
                PreviousParameter.Name = txtParameterName.Text
                PreviousParameter.Value = txtParameterDefaultValue.Text

                If PreviousParameter.Name <> txtParameterName.Text Then
                    PreviousParameter.Name = txtParameterName.Text
                End If

            End If
        End If
    End Sub

    Private Sub UpdateSelectedParameter()
        If cmbSourceType.SelectedItem = "Stored Procedure" And Not IsNothing(cmbParameters.SelectedItem) Then
            Dim Parameter As Business.MergeFieldSource.Parameter = cmbParameters.SelectedItem
            Parameter.Name = txtParameterName.Text
            Parameter.Value = txtParameterDefaultValue.Text
        End If
    End Sub

    ''' <summary>
    ''' Clears the merge source editors and the remembered index before rebuilding the list.
    ''' Selecting index 0 then raises cmbMergeSources_SelectedIndexChanged with nothing to validate
    ''' or write back, so the first source loads cleanly.
    ''' </summary>
    Private Sub Populate_cmbMergeSources(ByVal MergeSources As ArrayList)
        txtMergeName.Text = ""
        txtMergeSourceValue.Text = ""
        cmbSourceType.SelectedItem = ""
        cmbMergeSources_PreviousItem = -1
        cmbMergeSources.Items.Clear()

        Dim MergeSourceEntry As Object
        For Each MergeSourceEntry In MergeSources
            cmbMergeSources.Items.Add(MergeSourceEntry)
        Next

        ' An empty list hides both the merge source and parameter panels, since there is nothing
        ' to edit.
        If cmbMergeSources.Items.Count > 0 Then
            cmbMergeSources.SelectedIndex = 0
        Else
            cmbMergeSources_PreviousItem = -1
            MergeSourcePanel.Visible = False
            ParameterPanel.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the parameter list in the order of MergeSource.Parameters.
    ''' cmbParameters_SelectedIndexChanged relies on this order, because it reads the parameter by
    ''' the combo index.
    ''' </summary>
    Private Sub Populate_cmbParameters(ByVal MergeSource As Business.MergeFieldSource)
        txtParameterName.Text = ""
        txtParameterDefaultValue.Text = ""
        ' Reset first so selecting index 0 below loads the first parameter without writing the
        ' cleared editors into any parameter.
        cmbParameters_PreviousItem = -1

        cmbParameters.Items.Clear()

        Dim MergeSourceParameter As Object
        For Each MergeSourceParameter In MergeSource.Parameters
            cmbParameters.Items.Add(MergeSourceParameter)
        Next

        If cmbParameters.Items.Count <> 0 Then
            cmbParameters.SelectedIndex = 0
        Else
            cmbParameters_PreviousItem = -1
        End If


    End Sub


    ''' <summary>
    ''' Creates a profile with a new GUID as its ID and a numbered name, adds it to the
    ''' configuration, selects it and opens every editor. For example, with two profiles the new one
    ''' is named "New Profile 2".
    ''' </summary>
    Private Sub NewProfile()

        Try
            Dim NewProfileEntry As New Business.Profile(Guid.NewGuid.ToString, "New Profile " + CStr(Config.Profiles.Count))
            Config.Profiles.Add(NewProfileEntry)
            Populate_cmbProfile()
            ' Selecting it raises cmbProfile_SelectedIndexChanged, which loads the new, still
            ' empty profile into the editors.
            cmbProfile.SelectedIndex = cmbProfile.Items.IndexOf(NewProfileEntry)
            chkMakeDefault.Checked = True

            ConnectionPanel.Visible = True
            ToggleCurrentProfile(True)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "An Error Occured", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Turns editing of the whole form on or off. The Make Default box is handled separately: it is
    ''' disabled when there is no default or when the shown name equals the default profile's name,
    ''' and enabled otherwise.
    ''' </summary>
    Private Sub ToggleCurrentProfile(ByVal Enabled As Boolean)

        txtProfileName.Enabled = Enabled
        txtMasterRepositoryDirectory.Enabled = Enabled
        txtPublishDirectory.Enabled = Enabled
        txtTemplateDirectory.Enabled = Enabled
        cmbOutputPDF.Enabled = Enabled
        txtOutputPDFDirectory.Enabled = Enabled
        PopupOutputPDFPattern.Visible = Enabled
        sbMasterBrowseButton.Enabled = Enabled
        sbOutputBrowseButton.Enabled = Enabled
        sbPublishBrowseButton.Enabled = Enabled
        sbTemplateBrowseButton.Enabled = Enabled
        If IsNothing(Config.DefaultProfile) Then
            chkMakeDefault.Enabled = False
        Else
            ' Compares by Name, so a different profile that shares the default's name also
            ' disables the box.
            If Config.DefaultProfile.Name = txtProfileName.Text Then
                chkMakeDefault.Enabled = False
            Else
                chkMakeDefault.Enabled = True
            End If
        End If

        txtServer.Enabled = Enabled
        txtInstance.Enabled = Enabled
        txtDatabase.Enabled = Enabled
        cmbTrustedConnection.Enabled = Enabled
        txtUserID.Enabled = Enabled
        txtPassword.Enabled = Enabled

        cmbMergeSources.Enabled = Enabled
        txtMergeName.Enabled = Enabled
        txtMergeSourceValue.Enabled = Enabled
        cmbSourceType.Enabled = Enabled
        cmbParameters.Enabled = Enabled
        txtParameterName.Enabled = Enabled
        txtParameterDefaultValue.Enabled = Enabled

        btnDeleteMergeSource.Enabled = Enabled
        btnDeleteMergeSourceParameter.Enabled = Enabled
        btnNewMergeSource.Enabled = Enabled
        btnNewMergeSourceParameter.Enabled = Enabled

    End Sub

    ''' <summary>
    ''' Keeps a reference to the caller's configuration, fills the profile list (which loads the
    ''' default, if any) and opens the form read-only until Edit is clicked.
    ''' </summary>
    Public Sub New(ByRef ConfigurationOptions As Business.ConfigurationOptions)
        InitializeComponent()

        Config = ConfigurationOptions

        Try
            Populate_cmbProfile()
            ToggleCurrentProfile(False)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "An Error Occured", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try

            ' And does not short-circuit, so all three validators run and more than one message
            ' can appear; the profile is written and saved only when all return True.
            If ValidateProfileSettings() And ValidateConnectionSettings() And ValidateMergeFieldSettings() Then
                UpdateSelectedProfile()

                ' Cleared before Populate_cmbProfile, so the reload it triggers cannot write the
                ' form back into a profile by an index from the old list.
                cmbMergeSources_PreviousItem = -1
                cmbProfile_PreviousItem = -1
                cmbParameters_PreviousItem = -1

                If chkMakeDefault.Checked Then
                    Dim SelectedProfile As Business.Profile = cmbProfile.SelectedItem
                    Config.DefaultProfile = SelectedProfile
                End If

                Config.Save()
                ' Rebuilding the list reselects the default profile, so after saving, the editors
                ' show the default rather than necessarily the profile just saved.
                Populate_cmbProfile()
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "An Error Occured", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "An Error Occured", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' When a profile is selected, it should check to see if there are any previously selected profiles and if so will set the previous value the updated value of the previous selected profile as currently shown on the form. Then it will go ahead and repopulate the form with the newly selected profile.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmbProfile_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbProfile.SelectedIndexChanged

        Try
            ' Removing the selected item leaves nothing selected, and nothing to load.
            If cmbProfile.SelectedIndex = -1 Then Exit Sub
            'Set Previous Profile Settings
            UpdatePreviousProfile()
            'Set Current Selected Settings
            Dim SelectedProfile As Business.Profile = cmbProfile.SelectedItem
            ' Any item named exactly "<New Profile>" is handled as the placeholder and creates a
            ' new profile instead of being loaded.
            If SelectedProfile.Name = "<New Profile>" Then
                NewProfile()
            Else
                txtProfileName.Text = SelectedProfile.Name
                txtMasterRepositoryDirectory.Text = SelectedProfile.MasterRepositoryLocation
                txtPublishDirectory.Text = SelectedProfile.PublishRepositoryLocation
                txtTemplateDirectory.Text = SelectedProfile.TemplateDirectory
                cmbOutputPDF.SelectedItem = IIf(SelectedProfile.OutputPDF, "Yes", "No")
                ' The PDF directory and pattern are shown only while PDF output is on; otherwise
                ' the editors are blanked, and a later write-back stores the blanks.
                txtOutputPDFDirectory.Text = IIf(SelectedProfile.OutputPDF, SelectedProfile.OutputPDFDirectory, "")
                txtOutputPDFPattern.Text = IIf(SelectedProfile.OutputPDF, SelectedProfile.OutputPDFPattern, "")

                ' The box is ticked when no default exists yet or when IDs match, so the first
                ' profile opened with no default is offered as the default.
                If IsNothing(Config.DefaultProfile) Then
                    chkMakeDefault.Checked = True
                ElseIf Config.DefaultProfile.ID = SelectedProfile.ID Then
                    chkMakeDefault.Checked = True
                Else
                    chkMakeDefault.Checked = False
                End If
                txtServer.Text = SelectedProfile.ConnectionString.Server
                txtInstance.Text = SelectedProfile.ConnectionString.Instance
                txtDatabase.Text = SelectedProfile.ConnectionString.Database

                cmbTrustedConnection.SelectedItem = IIf(SelectedProfile.ConnectionString.TrustedConnection, "Yes", "No")

                txtUserID.Text = SelectedProfile.ConnectionString.UserID
                txtPassword.Text = SelectedProfile.ConnectionString.Password


                ' Merge sources are loaded before the profile index is recorded; the remembered
                ' index is then set so the next profile change writes back into this profile.
                Populate_cmbMergeSources(SelectedProfile.MergeFieldSources)
                cmbProfile_PreviousItem = cmbProfile.SelectedIndex
                ConnectionPanel.Visible = True
                ToggleCurrentProfile(False)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "An Error Occured", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' "Yes" hides and blanks the credentials, "No" shows them, and no selection leaves the panel
    ''' as it is.
    ''' </summary>
    Private Sub cmbTrustedConnection_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTrustedConnection.SelectedIndexChanged
        Try
            If cmbTrustedConnection.SelectedItem = "Yes" Then
                AuthenticationDetailsPanel.Visible = False
                txtUserID.Text = ""
                txtPassword.Text = ""
            ElseIf cmbTrustedConnection.SelectedItem = "No" Then
                AuthenticationDetailsPanel.Visible = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "An Error Occured", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnEditProfile_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles btnEditProfile.LinkClicked
        ToggleCurrentProfile(True)
    End Sub

    Private Sub btnDeleteProfile_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles btnDeleteProfile.LinkClicked
        Try
            ' The count excludes the placeholder, so the last real profile can never be deleted.
            If Config.Profiles.Count <= 1 Then
                Throw New Exception("Cannot Delete Profile, you must have at least one Profile")
            Else
                If MessageBox.Show("Are you Sure You Want To Delete This Connection?", "Are You Sure?", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.OK Then
                    ' When the default profile is deleted, or there is none, the last listed of the
                    ' remaining profiles becomes the default.
                    If IsNothing(Config.DefaultProfile) OrElse Config.DefaultProfile.ID = CType(cmbProfile.SelectedItem, Business.Profile).ID Then
                        ' With the list [placeholder, A, B, C], deleting C at index 3 makes B
                        ' (index 2) the default; deleting A or B makes C (index 3) the default.
                        Config.DefaultProfile = cmbProfile.Items(IIf(cmbProfile.SelectedIndex = cmbProfile.Items.Count - 1, cmbProfile.Items.Count - 2, cmbProfile.Items.Count - 1))
                    End If

                    Config.Profiles.Remove(cmbProfile.SelectedItem)
                    cmbProfile.Items.Remove(cmbProfile.SelectedItem)

                    ' Reset so loading the next profile does not write the deleted profile's
                    ' on-screen values into another profile.
                    cmbProfile_PreviousItem = -1
                    cmbMergeSources_PreviousItem = -1
                    cmbParameters_PreviousItem = -1
                    ' Index 1 is the first real profile, since index 0 is the placeholder.
                    cmbProfile.SelectedIndex = 1

                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Error Deleting Connection: " + ex.Message, "An Error Occured", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the validator label when a non-empty path fails CheckPath and hides it when the path
    ''' passes; an empty box leaves the label as it was. ValidateProfileSettings reads this label on
    ''' Save.
    ''' </summary>
    Private Sub txtTemplateDirectory_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTemplateDirectory.LostFocus
        Try
            If txtTemplateDirectory.Text <> "" Then
                If CheckPath(txtTemplateDirectory.Text) = False Then
                    valTemplateDirectory.Visible = True
                Else
                    valTemplateDirectory.Visible = False
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "An Error Occured", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same check for the master repository directory and its label.
    ''' </summary>
    Private Sub txtMasterRepositoryDirectory_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMasterRepositoryDirectory.LostFocus
        Try
            If txtMasterRepositoryDirectory.Text <> "" Then
                If CheckPath(txtMasterRepositoryDirectory.Text) = False Then
                    valMasterRepository.Visible = True
                Else
                    valMasterRepository.Visible = False
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "An Error Occured", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same check for the PDF output directory and its label.
    ''' </summary>
    Private Sub txtOutputPDFDirectory_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOutputPDFDirectory.LostFocus
        Try
            If txtOutputPDFDirectory.Text <> "" Then
                If CheckPath(txtOutputPDFDirectory.Text) = False Then
                    valOutputPDFDirectory.Visible = True
                Else
                    valOutputPDFDirectory.Visible = False
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "An Error Occured", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same check for the publish directory and its label.
    ''' </summary>
    Private Sub txtPublishDirectory_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPublishDirectory.LostFocus
        Try
            If txtPublishDirectory.Text <> "" Then
                If CheckPath(txtPublishDirectory.Text) = False Then
                    valPublishDirectory.Visible = True
                Else
                    valPublishDirectory.Visible = False
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "An Error Occured", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub sbMasterBrowseButton_OnClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbMasterBrowseButton.Click
        ' Setting Text from code raises no LostFocus, so a path chosen here does not update the
        ' validator label.
        Using ChooseMasterDirBrowser As New FolderBrowserDialog
            ChooseMasterDirBrowser.Description = "Select Document Master Repository Directory"
            ChooseMasterDirBrowser.ShowNewFolderButton = True
            If ChooseMasterDirBrowser.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtMasterRepositoryDirectory.Text = ChooseMasterDirBrowser.SelectedPath
            End If
        End Using


    End Sub
    Private Sub sbPublishBrowseButton_OnClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbPublishBrowseButton.Click
        Using ChoosePublishDirBrowser As New FolderBrowserDialog
            ChoosePublishDirBrowser.Description = "Select Document Publishing Directory"
            ChoosePublishDirBrowser.ShowNewFolderButton = True
            If ChoosePublishDirBrowser.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtPublishDirectory.Text = ChoosePublishDirBrowser.SelectedPath
            End If
        End Using
    End Sub
    Private Sub sbTemplateBrowseButton_OnClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbTemplateBrowseButton.Click
        Using ChooseTemplateDirBrowser As New FolderBrowserDialog
            ChooseTemplateDirBrowser.Description = "Select Template Directory"
            ChooseTemplateDirBrowser.ShowNewFolderButton = True
            If ChooseTemplateDirBrowser.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtTemplateDirectory.Text = ChooseTemplateDirBrowser.SelectedPath
            End If
        End Using
    End Sub
    Private Sub sbOutputBrowseButton_OnClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbOutputBrowseButton.Click
        Using ChooseOutputDirBrowser As New FolderBrowserDialog
            ChooseOutputDirBrowser.Description = "Select Output Directory"
            ChooseOutputDirBrowser.ShowNewFolderButton = True
            If ChooseOutputDirBrowser.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtOutputPDFDirectory.Text = ChooseOutputDirBrowser.SelectedPath
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Only the exact item "Yes" shows the PDF directory and pattern editors.
    ''' </summary>
    Private Sub cmbOutputPDF_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbOutputPDF.SelectedIndexChanged
        If cmbOutputPDF.SelectedItem = "Yes" Then
            OutputPDFPanel.Visible = True
        Else
            OutputPDFPanel.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Shows the pattern typed in the popup as the editor's text, and writes it into the selected
    ''' profile each time the text is queried.
    ''' </summary>
    Private Sub PopupOutputPDFPattern_QueryDisplayText(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.QueryDisplayTextEventArgs) Handles PopupOutputPDFPattern.QueryDisplayText
        e.DisplayText = txtOutputPDFPattern.Text
        cmbProfile.SelectedItem.OutputPDFPattern = txtOutputPDFPattern.Text
    End Sub

    Private Sub NameLinkLabel_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles NameLinkLabel.LinkClicked
        ' Assigning SelectedText inserts the token at the caret, replacing any text that is
        ' selected; the other token links work the same way.
        txtOutputPDFPattern.SelectedText = "<name>"
    End Sub

    Private Sub RandomLinkLabel_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles RandomLinkLabel.LinkClicked
        txtOutputPDFPattern.SelectedText = "<random>"
    End Sub

    Private Sub DateLinkLabel_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles DateLinkLabel.LinkClicked
        txtOutputPDFPattern.SelectedText = "<date>"
    End Sub

    Private Sub TimeLinkLabel_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles TimeLinkLabel.LinkClicked
        txtOutputPDFPattern.SelectedText = "<time>"
    End Sub

    ''' <summary>
    ''' Validates and writes back the source that was shown, then loads the newly selected source
    ''' into the editors.
    ''' </summary>
    Private Sub cmbMergeSources_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMergeSources.SelectedIndexChanged
        Try
            ' Nothing to load when the selected item was removed, or when ValidatePreviousMergeSource
            ' moved the selection back to the shown source.
            If cmbMergeSources.SelectedIndex = -1 Or cmbMergeSources.SelectedIndex = cmbMergeSources_PreviousItem Then Exit Sub
            If ValidatePreviousMergeSource() Then
                UpdatePreviousMergeSource()

                Dim SelectedMergeSource As Business.MergeFieldSource = cmbMergeSources.SelectedItem
                txtMergeName.Text = SelectedMergeSource.Name
                txtMergeSourceValue.Text = SelectedMergeSource.Value

                ' Changing the source type raises cmbSourceType_SelectedIndexChanged, which fills
                ' the parameters. When the type is already equal, that event does not fire, so the
                ' parameters are filled here for stored procedures.
                If cmbSourceType.SelectedItem <> SelectedMergeSource.Type Then
                    cmbSourceType.SelectedItem = SelectedMergeSource.Type
                Else
                    If SelectedMergeSource.Type = "Stored Procedure" Then
                        Populate_cmbParameters(SelectedMergeSource)
                    End If
                End If

                ' Recorded last, so a refusal by ValidatePreviousMergeSource leaves the old index
                ' in place.
                cmbMergeSources_PreviousItem = cmbMergeSources.SelectedIndex
                MergeSourcePanel.Visible = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "An Error Occured", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reads cmbMergeSources.SelectedItem, which already points at the newly selected source when
    ''' this runs from cmbMergeSources_SelectedIndexChanged.
    ''' </summary>
    Private Sub cmbSourceType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSourceType.SelectedIndexChanged
        Try
            If cmbSourceType.SelectedItem = "Stored Procedure" Then
                Dim SelectedMergeSource As Business.MergeFieldSource = cmbMergeSources.SelectedItem
                Populate_cmbParameters(SelectedMergeSource)
                ParameterPanel.Visible = True
            Else
                ParameterPanel.Visible = False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "An Error Occured", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmbParameters_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbParameters.SelectedIndexChanged
        Try
            ' Removing the selected item leaves nothing selected, and nothing to load.
            If cmbParameters.SelectedIndex = -1 Then Exit Sub
            Dim SelectedMergeSource As Business.MergeFieldSource = cmbMergeSources.SelectedItem
            ' Fetches the parameter from the model list by the combo index, which matches because
            ' Populate_cmbParameters adds them in list order.
            Dim SelectedParameter As Business.MergeFieldSource.Parameter = SelectedMergeSource.Parameters(cmbParameters.SelectedIndex)
            ' Writes the editors into the previously shown parameter before they are overwritten
            ' with the new one's values.
            UpdatePreviousParameter(SelectedMergeSource)
            txtParameterName.Text = SelectedParameter.Name
            txtParameterDefaultValue.Text = SelectedParameter.Value
            cmbParameters_PreviousItem = cmbParameters.SelectedIndex
            ParameterPanel.Visible = True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "An Error Occured", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the edits on screen, then appends a numbered source to the selected profile and
    ''' selects it. For example, with three sources the name is "New Merge Field Source 3".
    ''' </summary>
    Private Sub btnNewMergeSource_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles btnNewMergeSource.LinkClicked
        Try
            UpdatePreviousMergeSource()
            Dim NewMergeSource As New Business.MergeFieldSource
            NewMergeSource.Name = "New Merge Field Source " + CStr(cmbProfile.SelectedItem.MergeFieldSources.Count)
            cmbProfile.SelectedItem.MergeFieldSources.Add(NewMergeSource)
            ' Repopulating selects and loads index 0 first. Selecting the new source afterwards
            ' validates that first source and writes it back before loading the new one.
            Populate_cmbMergeSources(cmbProfile.SelectedItem.MergeFieldSources)


            cmbMergeSources.SelectedItem = NewMergeSource
            ConnectionPanel.Visible = True
            txtMergeName.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "An Error Occured", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnDeleteMergeSource_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles btnDeleteMergeSource.LinkClicked
        Try
            ' Refuses when only one source is left, so a profile keeps at least one merge source.
            If cmbProfile.SelectedItem.MergeFieldSources.Count <= 1 Then
                Throw New Exception("Cannot delete Merge Field Source, you must have at least one Merge Field Source")
            Else
                cmbProfile.SelectedItem.MergeFieldSources.Remove(cmbMergeSources.SelectedItem)
                cmbMergeSources.Items.Remove(cmbMergeSources.SelectedItem)
                ' Reset so that selecting index 0 does not write the deleted source's on-screen
                ' values into the source now at that index.
                cmbMergeSources_PreviousItem = -1
                cmbParameters_PreviousItem = -1
                cmbMergeSources.SelectedIndex = 0
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "An Error Occured", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub btnNewMergeSourceParameter_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles btnNewMergeSourceParameter.LinkClicked
        Try


            ' Writes back the current source and parameter first, because Populate_cmbParameters
            ' clears the parameter editors.
            UpdatePreviousMergeSource()
            Dim SelectedMergeSource As Business.MergeFieldSource = cmbMergeSources.SelectedItem
            Dim NewParameter As New Business.MergeFieldSource.Parameter
            ' Numbered from the count before adding; with two parameters the new one is "New
            ' Parameter 2".
            NewParameter.Name = "New Parameter " + CStr(SelectedMergeSource.Parameters.Count)
            SelectedMergeSource.Parameters.Add(NewParameter)
            Populate_cmbParameters(SelectedMergeSource)
            cmbParameters.SelectedItem = NewParameter
            ConnectionPanel.Visible = True
            txtParameterName.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "An Error Occured", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike sources, parameters may be removed down to none. With none left, the editors are
    ''' blanked; otherwise the first parameter is loaded without writing back the deleted one.
    ''' </summary>
    Private Sub btnDeleteMergeSourceParameter_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles btnDeleteMergeSourceParameter.LinkClicked
        Try
            Dim SelectedMergeSource As Business.MergeFieldSource = cmbMergeSources.SelectedItem
            SelectedMergeSource.Parameters.Remove(cmbParameters.SelectedItem)
            cmbParameters.Items.Remove(cmbParameters.SelectedItem)
            cmbParameters_PreviousItem = -1
            If cmbParameters.Items.Count < 1 Then
                txtParameterName.Text = ""
                txtParameterDefaultValue.Text = ""
            Else
                cmbParameters.SelectedIndex = 0
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "An Error Occured", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub Textboxes_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtServer.KeyPress, txtInstance.KeyPress, txtDatabase.KeyPress, txtMergeSourceValue.KeyPress
        ' Backspace is let through so text can still be deleted. Any other typed character outside
        ' the IsValid set is dropped. Only typed characters are filtered here, so the save checks
        ' call IsValid again.
        If e.KeyChar = ControlChars.Back Then
            e.Handled = False
        ElseIf "0123456789abcdefghijklmnopqrstuvwxyz()._-".IndexOf(Char.ToLower(e.KeyChar)) = -1 Then
            e.Handled = True
        End If

    End Sub


End Class
