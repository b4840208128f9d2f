Imports Business
Imports Xunit

''' <summary>The Business library as Options, Editor and Profile use it.</summary>
Public Class BusinessTests

    <Fact>
    Public Sub ProfilesSurviveSaveAndANewConfiguration()
        Dim first As Profile = TestProfile("First")
        first.OutputPDF = True
        first.OutputPDFPattern = "<name>_<date>"
        first.ConnectionString.Instance = "SQLEXPRESS"
        Dim source As New MergeFieldSource("One customer", "Select_Customer", "Stored Procedure")
        source.Parameters.Add(New MergeFieldSource.Parameter With {.Name = "@Id", .Value = "3"})
        first.MergeFieldSources.Add(source)
        Dim second As Profile = TestProfile("Second")
        SaveProfiles(second, first)

        Dim config As ConfigurationOptions = LoadConfig()
        ' Profiles come back in the order SaveProfiles got them, second before first, and are
        ' compared through their XML form, so the PDF pattern, instance and parameterised source
        ' set on the first must match after the reload.
        Assert.Equal({second.ProfileAsXML, first.ProfileAsXML}, config.Profiles.Cast(Of Profile)().Select(Function(p) p.ProfileAsXML))
        ' Same checks identity, so the first loaded profile must be the very object used as both
        ' default and current, not an equal copy.
        Assert.Same(config.Profiles(0), config.DefaultProfile)
        Assert.Same(config.DefaultProfile, config.CurrentProfile)
        ' The reloaded first profile is expected to hold just the ad hoc source "Big customers",
        ' though this test added none itself.
        Assert.Equal({"Big customers"}, CType(config.Profiles(1), Profile).AdHocSources.Cast(Of MergeFieldSource)().Select(Function(s) s.Name))
    End Sub

    <Fact>
    Public Sub ConnectionStringHasSqlServersTwoForms()
        Dim c As New ConnectionString With {.Server = "db01", .Instance = "SQLEXPRESS", .Database = "Letters", .TrustedConnection = True}
        ' With TrustedConnection the instance joins the server as "db01\SQLEXPRESS" and Integrated
        ' Security takes the place of credentials; without it Data Source is the bare server and
        ' User ID and Password follow.
        Assert.Equal("Data Source=db01\SQLEXPRESS;Initial Catalog=Letters;Integrated Security=True", c.ConnectionStringValue)
        c = New ConnectionString With {.Server = "db01", .Database = "Letters", .UserID = "clerk", .Password = "pw"}
        Assert.Equal("Data Source=db01;Initial Catalog=Letters;User ID=clerk;Password=pw", c.ConnectionStringValue)
    End Sub

    <Fact>
    Public Sub FailingOrCancelledSourceLeavesATableInNoDataSet()
        SaveProfiles(TestProfile("Main"))
        Dim profile As Profile = TestProfile("Main")
        Dim data As MailMergeDataBuilder = Nothing
        ' OK answers the error box raised for the missing table; the data set must stay Nothing
        ' rather than become an empty one.
        Dim shown = WithDialogs(Sub() data = New MailMergeDataBuilder(profile, New MergeFieldSource("Missing", "NoSuchTable", "View or Table")), Click("OK"))
        Assert.Equal("An Error Occured", shown.Single().Text)
        Assert.Null(data.DataSource.DataSet)

        Dim withParameter As New MergeFieldSource("One customer", "Select_Customer", "Stored Procedure")
        withParameter.Parameters.Add(New MergeFieldSource.Parameter With {.Name = "@Id", .Value = "1"})
        ' Closing the parameter prompt instead of confirming it cancels the load and again leaves
        ' no data set.
        shown = WithDialogs(Sub() data = New MailMergeDataBuilder(profile, withParameter), Sub(f) f.Close())
        Assert.Equal("Please Enter Values", shown.Single().Text)
        Assert.Null(data.DataSource.DataSet)
    End Sub

    <Fact>
    Public Sub ProfileFindsSourcesAndBuildsOutputPaths()
        Dim p As Profile = TestProfile("Main")
        Dim own As New MergeFieldSource("Customers", "Customers", "View or Table")
        Dim adHoc As New MergeFieldSource("Big customers", "SELECT 1", "AdHoc Query")
        p.MergeFieldSources.Add(own)
        p.AdHocSources.Add(adHoc)
        ' Ad hoc sources are indexed after the profile's own: with one own source the first ad hoc
        ' source is at 1, MergeSources returns it at that index, and an unknown ID gives -1.
        Assert.Equal(1, p.GetIndexOfMergeFieldSource(adHoc.ID))
        Assert.Same(adHoc, p.MergeSources(p.GetIndexOfMergeFieldSource(adHoc.ID)))
        Assert.Equal(-1, p.GetIndexOfMergeFieldSource("unknown"))

        p.PublishRepositoryLocation = "\\srv\published"
        ' Only the file name of the draft is kept, joined to the publish location by a single
        ' backslash whether or not the location already ends in one.
        Assert.Equal("\\srv\published\Letter.rtf", p.PublishFilePath("\\srv\drafts\Letter.rtf"))
        p.PublishRepositoryLocation = "\\srv\published\"
        Assert.Equal("\\srv\published\Letter.rtf", p.PublishFilePath("\\srv\drafts\Letter.rtf"))

        p.OutputPDFDirectory = "\\srv\pdf"
        p.OutputPDFPattern = "<name>_<date>"
        ' <name> becomes the file name without extension and <date> today's date as yyyy.MM.dd.
        Assert.Equal("\\srv\pdf\Letter_" & Now.ToString("yyyy.MM.dd") & ".pdf", p.GetOutputPDFFilePath("\\srv\drafts\Letter.rtf"))
        p.OutputPDFPattern = "<name>: <date>?"
        ' Characters not allowed in file names are dropped from the result: "Letter: <date>?"
        ' yields "Letter " followed by the date, with the ':' and '?' removed.
        Assert.Equal("\\srv\pdf\Letter " & Now.ToString("yyyy.MM.dd") & ".pdf", p.GetOutputPDFFilePath("\\srv\drafts\Letter.rtf"))
    End Sub
End Class
