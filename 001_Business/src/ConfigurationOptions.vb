''' <summary>
''' The saved profiles, which one is the default and which one is in use. They are kept in
''' Business's own user settings: the profiles' XML and the default profile's ID.
''' </summary>
Public Class ConfigurationOptions

#Region "Field Properties"

    Public Profiles As New ArrayList
    ''' <summary>
    ''' Always one of the objects in Profiles.
    ''' </summary>
    Public Property DefaultProfile As Profile
    Public Property CurrentProfile As Profile

#End Region

#Region "Constructors"

    ''' <summary>
    ''' Loads the saved profiles, with the default one current. With nothing saved there is one
    ''' new, empty profile.
    ''' </summary>
    Public Sub New()
        If My.Settings.ProfilesXML <> "" Then
            For Each x As XElement In XElement.Parse(My.Settings.ProfilesXML).Elements("profile")
                Dim p As New Profile(x.@ID, x.@Name)
                p.OutputPDF = CBool(x.@outputPDF)
                p.OutputPDFDirectory = x.@outputPDFDirectory
                p.OutputPDFPattern = x.@outputPDFPattern
                p.MasterRepositoryLocation = x.@MasterRepositoryLocation
                p.PublishRepositoryLocation = x.@PublishRepositoryLocation
                p.TemplateDirectory = x.@TemplateDirectory

                Dim c As XElement = x.<connectionString>(0)
                p.ConnectionString.Server = c.@Server
                p.ConnectionString.Instance = c.@Instance
                p.ConnectionString.Database = c.@Database
                p.ConnectionString.TrustedConnection = CBool(c.@TrustedConnection)
                p.ConnectionString.UserID = c.@UserID
                p.ConnectionString.Password = c.@Password

                For Each m As XElement In x.<mergeSources>.<mergeSource>
                    Dim s As New MergeFieldSource(m.@Name, m.@Value, m.@Type)
                    s.ID = m.@ID
                    For Each a As XElement In m.<parameter>
                        s.Parameters.Add(New MergeFieldSource.Parameter With {.Name = a.@Name, .Value = a.@Value})
                    Next
                    p.MergeFieldSources.Add(s)
                Next

                ' Ad-hoc sources are not saved, so they are read from the database again.
                p.PopulateAdHocSources()
                Profiles.Add(p)
            Next
        End If

        If Profiles.Count = 0 Then
            Profiles.Add(New Profile(""))
        End If

        ' The saved default, or the first profile when no ID matches.
        DefaultProfile = CType(Profiles(0), Profile)
        For Each p As Profile In Profiles
            If p.ID = My.Settings.DefaultProfileID Then
                DefaultProfile = p
                Exit For
            End If
        Next
        CurrentProfile = DefaultProfile
    End Sub

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Writes every profile inside one "profiles" element, and the default profile's ID.
    ''' </summary>
    Public Sub Save()
        Dim l As XElement = New XElement("profiles")
        For Each p As Profile In Profiles
            l.Add(XElement.Parse(p.ProfileAsXML))
        Next
        My.Settings.ProfilesXML = l.ToString()
        My.Settings.DefaultProfileID = DefaultProfile.ID
        My.Settings.Save()
    End Sub

#End Region

End Class
