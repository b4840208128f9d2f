Imports Business
Imports Xunit

''' <summary>The Options dialog as the Editor opens it, on the saved configuration.</summary>
Public Class OptionsTests

    ''' <summary>
    ''' Link labels have no PerformClick, so this raises the protected OnLinkClicked through
    ''' Ui.Raise with the label's first link, as a mouse click on it would.
    ''' </summary>
    Private Shared Sub Follow(ByVal link As LinkLabel)
        Raise(link, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(link.Links(0)))
    End Sub

    ''' <summary>
    ''' The profile is built only through the dialog's controls. It is then read back with a fresh
    ''' LoadConfig, as the Editor would do after a restart.
    ''' </summary>
    <Fact>
    Public Sub ProfileMadeInOptionsComesBackAfterARestart()
        ' Starts from a single saved profile, Main, which is also the default.
        SaveProfiles(TestProfile("Main"))
        Using o As New Options(LoadConfig())
            o.Show()
            ' WithDialogs closes any window that opens here and returns it. The Assert.Empty below
            ' therefore means no message box appeared during the whole edit.
            Dim shown = WithDialogs(Sub()
                                        ' Index 0 is not a saved profile: the other tests reach
                                        ' Main at 1 and Other at 2. Selecting it and naming it
                                        ' leads to a second profile, Letters, after Main.
                                        o.cmbProfile.SelectedIndex = 0
                                        o.txtProfileName.Text = "Letters"
                                        o.txtServer.Text = "localhost"
                                        o.txtDatabase.Text = "formletters"
                                        o.cmbTrustedConnection.SelectedItem = "Yes"
                                        Follow(o.btnNewMergeSource)
                                        o.txtMergeName.Text = "Customers"
                                        o.txtMergeSourceValue.Text = "Customers"
                                        o.cmbSourceType.SelectedItem = "View or Table"
                                        ' The second click starts another source. Both Customers
                                        ' and Customer by id are expected back, so the first one's
                                        ' fields must be kept when this click moves on.
                                        Follow(o.btnNewMergeSource)
                                        o.txtMergeName.Text = "Customer by id"
                                        o.txtMergeSourceValue.Text = "Select_Customer"
                                        o.cmbSourceType.SelectedItem = "Stored Procedure"
                                        ' Parameters go to the source being shown, Customer by id.
                                        ' The second parameter, @City, is given no default value.
                                        Follow(o.btnNewMergeSourceParameter)
                                        o.txtParameterName.Text = "@Id"
                                        o.txtParameterDefaultValue.Text = "2"
                                        Follow(o.btnNewMergeSourceParameter)
                                        o.txtParameterName.Text = "@City"
                                        o.btnSave.PerformClick()
                                    End Sub)
            Assert.Empty(shown)
        End Using

        Dim config As ConfigurationOptions = LoadConfig()
        ' Letters is expected to be the default even though chkMakeDefault is never set here.
        Dim saved As Profile = config.DefaultProfile
        Assert.Equal({"Main", "Letters"}, config.Profiles.Cast(Of Profile)().Select(Function(p) p.Name))
        Assert.Equal("Letters", saved.Name)
        ' Server, database and trusted connection "Yes" come back as Data Source, Initial Catalog
        ' and Integrated Security=True, in that order.
        Assert.Equal("Data Source=localhost;Initial Catalog=formletters;Integrated Security=True", saved.ConnectionString.ConnectionStringValue)
        Assert.Equal({"Customers", "Customer by id"}, saved.MergeFieldSources.Cast(Of MergeFieldSource)().Select(Function(m) m.Name))
        Dim source As MergeFieldSource = saved.MergeFieldSources(1)
        Assert.Equal({"Customer by id", "Select_Customer", "Stored Procedure"}, {source.Name, source.Value, source.Type})
        ' Parameters keep the order they were entered in: @Id at 0 with "2", @City at 1.
        Assert.Equal({"@Id", "2", "@City"}, {source.Parameters(0).Name, source.Parameters(0).Value, source.Parameters(1).Name})
    End Sub

    ''' <summary>
    ''' Editing and saving without changes, switching to index 0, setting PDF output and opening and
    ''' closing the pattern popup must all pass without any window opening.
    ''' </summary>
    <Fact>
    Public Sub NothingSelectedIsNotWrittenBack()
        Dim p As Profile = TestProfile("Main")
        p.MergeFieldSources.Add(New MergeFieldSource("All customers", "Select_All", "Stored Procedure"))
        SaveProfiles(p)
        Using o As New Options(LoadConfig())
            o.Show()
            Dim shown = WithDialogs(Sub()
                                        ' No profile is picked first, so this edits the profile
                                        ' loaded as default.
                                        Follow(o.btnEditProfile)
                                        o.btnSave.PerformClick()
                                        o.cmbProfile.SelectedIndex = 0
                                        o.cmbOutputPDF.SelectedItem = "Yes"
                                        o.PopupOutputPDFPattern.ShowPopup()
                                        ' The popup is closed through the ToolStripDropDown that
                                        ' hosts its container, as clicking outside it would.
                                        CType(o.PopupContainerControl1.Parent, ToolStripDropDown).Close()
                                    End Sub)
            Assert.Empty(shown)
        End Using
    End Sub

    ''' <summary>
    ''' Only browsing to another profile, without ticking make-default, must not move the default
    ''' away from Main.
    ''' </summary>
    <Fact>
    Public Sub BrowsingToAnotherProfileKeepsTheDefault()
        Dim other As Profile = TestProfile("Other")
        other.MergeFieldSources.Add(New MergeFieldSource("Customers", "Customers", "View or Table"))
        SaveProfiles(TestProfile("Main"), other)
        Using o As New Options(LoadConfig())
            o.Show()
            o.cmbProfile.SelectedIndex = 2
            Assert.False(o.chkMakeDefault.Checked)
            Assert.Empty(WithDialogs(Sub() o.btnSave.PerformClick()))
        End Using
        Assert.Equal("Main", LoadConfig().DefaultProfile.Name)
    End Sub

    ''' <summary>
    ''' The dialog gets this same config object, and nothing is reloaded afterwards. The asserts at
    ''' the end therefore check what the dialog left in memory.
    ''' </summary>
    <Fact>
    Public Sub DeletingAParameterASourceAndTheDefaultProfile()
        Dim main As Profile = TestProfile("Main")
        Dim source As New MergeFieldSource("Customer by id", "Select_Customer", "Stored Procedure")
        source.Parameters.Add(New MergeFieldSource.Parameter With {.Name = "@Id"})
        source.Parameters.Add(New MergeFieldSource.Parameter With {.Name = "@City"})
        main.MergeFieldSources.Add(source)
        main.MergeFieldSources.Add(New MergeFieldSource("Orders", "Orders", "View or Table"))
        SaveProfiles(main, TestProfile("Other"))
        Dim config As ConfigurationOptions = LoadConfig()
        ' Other becomes the default only in memory. Deleting it later has to hand the default to
        ' Main.
        config.DefaultProfile = config.Profiles(1)
        Using o As New Options(config)
            o.Show()
            Dim shown = WithDialogs(Sub()
                                        o.cmbProfile.SelectedIndex = 1
                                        Follow(o.btnEditProfile)
                                        ' The first parameter, @Id, is the one shown after Edit,
                                        ' so deleting it shows @City next.
                                        Follow(o.btnDeleteMergeSourceParameter)
                                        Assert.Equal("@City", o.txtParameterName.Text)
                                        Follow(o.btnDeleteMergeSource)
                                        Assert.Equal("Orders", o.txtMergeName.Text)
                                        ' Index 2 is Other, the current default. Its deletion asks
                                        ' "Are You Sure?", which Click("OK") answers by matching
                                        ' the button text with its ampersand removed.
                                        o.cmbProfile.SelectedIndex = 2
                                        Follow(o.btnDeleteProfile)
                                    End Sub, Click("OK"))
            Assert.Equal({"Are You Sure?"}, shown.Select(Function(f) f.Text))
        End Using
        Dim kept As Profile = config.Profiles.Cast(Of Profile)().Single()
        Assert.Equal({"Main", "Orders"}, {kept.Name, kept.MergeFieldSources.Cast(Of MergeFieldSource)().Single().Name})
        ' Assert.Same requires the remaining profile object itself to be the default, not an equal
        ' copy.
        Assert.Same(kept, config.DefaultProfile)
    End Sub

    ''' <summary>
    ''' Edits made to one parameter, source or profile must survive moving the selection away before
    ''' Save.
    ''' </summary>
    <Fact>
    Public Sub EditsAreKeptOnMovingToAnotherParameterOrProfile()
        Dim main As Profile = TestProfile("Main")
        Dim source As New MergeFieldSource("Customers", "Customers", "View or Table")
        source.Parameters.Add(New MergeFieldSource.Parameter With {.Name = "@Id", .Value = "1"})
        source.Parameters.Add(New MergeFieldSource.Parameter With {.Name = "@City"})
        main.MergeFieldSources.Add(source)
        Dim other As Profile = TestProfile("Other")
        other.MergeFieldSources.Add(New MergeFieldSource("Orders", "Orders", "View or Table"))
        SaveProfiles(main, other)
        Using o As New Options(LoadConfig())
            o.Show()
            Dim shown = WithDialogs(Sub()
                                        Follow(o.btnEditProfile)
                                        o.cmbSourceType.SelectedItem = "Stored Procedure"
                                        o.txtParameterDefaultValue.Text = "5"
                                        ' Moving to @City must first store "5" on @Id, the
                                        ' parameter that was showing.
                                        o.cmbParameters.SelectedIndex = 1
                                        o.txtMergeName.Text = "Customer by id"
                                        ' Moving to Other must keep Main's pending edits, which
                                        ' are saved only on the next line.
                                        o.cmbProfile.SelectedIndex = 2
                                        o.btnSave.PerformClick()
                                    End Sub)
            Assert.Empty(shown)
        End Using
        ' Profiles(0) is Main, and its only source was Customers before the rename.
        Dim saved As MergeFieldSource = CType(LoadConfig().Profiles(0), Profile).MergeFieldSources(0)
        Assert.Equal({"Customer by id", "Stored Procedure", "5"}, {saved.Name, saved.Type, saved.Parameters(0).Value})
    End Sub

    ''' <summary>
    ''' A server name with a space and a relative repository folder must stop Save. Deleting the
    ''' only profile must also be refused.
    ''' </summary>
    <Fact>
    Public Sub InvalidSettingsOrLastProfileAreRefused()
        SaveProfiles(TestProfile("Main"))
        Using o As New Options(LoadConfig())
            o.Show()
            Dim shown = WithDialogs(Sub()
                                        Follow(o.btnEditProfile)
                                        o.txtServer.Text = "my db"
                                        o.txtMasterRepositoryDirectory.Text = "Letters"
                                        ' Leaving the folder field is simulated here, so its
                                        ' validator can show valMasterRepository.
                                        Raise(o.txtMasterRepositoryDirectory, "OnLostFocus", EventArgs.Empty)
                                        o.btnSave.PerformClick()
                                        Follow(o.btnDeleteProfile)
                                    End Sub)
            Assert.True(o.valMasterRepository.Visible)
            ' Save shows three messages, one per settings group, and the refused delete shows the
            ' fourth.
            Assert.Equal({"Incorrect Profile Settings Value", "Incorrect Connection Settings Value", "Incorrect Merge Field Settings Value", "An Error Occured"}, shown.Select(Function(f) f.Text))
        End Using
        ' Nothing was saved, so the reload still shows Main with server localhost.
        Dim config As ConfigurationOptions = LoadConfig()
        Assert.Equal("Main", config.DefaultProfile.Name)
        Assert.Equal("localhost", config.DefaultProfile.ConnectionString.Server)
    End Sub
End Class
