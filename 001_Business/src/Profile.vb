' Holds one profile's settings (connection string, merge sources, PDF output naming, repository
' and template locations) and derives values from them. ProfileAsXML serializes the settings and
' the profile's own merge sources, but not the ad hoc ones. PopulateAdHocSources loads the ad hoc
' sources from the database. MergeSources joins both lists, and GetIndexOfMergeFieldSource
' searches that joined list. PublishFilePath and GetOutputPDFFilePath build target paths from the
' configured locations. Errors in construction and ad hoc loading are shown in a message box, not
' thrown.
Imports System.Data.Common
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports System.Xml.Linq

Public Class Profile

#Region "Field Properties"

    ''' <summary>
    ''' Set only by the constructors and exposed read-only through ID.
    ''' </summary>
    Private _ID As String
    Public Property Name As String
    Public Property ConnectionString As New ConnectionString
    ''' <summary>
    ''' Profile-owned sources; unlike AdHocSources, these are written out by ProfileAsXML.
    ''' </summary>
    Public MergeFieldSources As New ArrayList
    ''' <summary>
    ''' Filled only by PopulateAdHocSources and left out of ProfileAsXML, so these sources are not
    ''' saved with the profile.
    ''' </summary>
    Public AdHocSources As New ArrayList
    Public Property OutputPDF As Boolean
    Public Property OutputPDFPattern As String = ""
    Public Property OutputPDFDirectory As String = ""
    Public Property MasterRepositoryLocation As String = ""
    Public Property PublishRepositoryLocation As String = ""
    Public Property TemplateDirectory As String = ""

#End Region

#Region "Public Read-Only Properties"

    Public ReadOnly Property ID() As String
        Get
            Return _ID
        End Get
    End Property
    ''' <summary>
    ''' Each MergeFieldSources item is cast to MergeFieldSource, so any other item type in the list
    ''' makes this getter throw.
    ''' </summary>
    Public ReadOnly Property ProfileAsXML() As String
        Get
            Dim p As XElement = New XElement("profile")
            p.Add(New XAttribute("ID", Me.ID))
            p.Add(New XAttribute("Name", Me.Name))
            p.Add(Me.ConnectionString.ConnectionStringXML)

            Dim l As XElement = New XElement("mergeSources")
            For Each s As MergeFieldSource In Me.MergeFieldSources
                l.Add(s.MergeFieldSourceXML)
            Next
            p.Add(l)

            p.Add(New XAttribute("outputPDF", Me.OutputPDF))
            p.Add(New XAttribute("outputPDFDirectory", Me.OutputPDFDirectory))
            p.Add(New XAttribute("outputPDFPattern", Me.OutputPDFPattern))
            p.Add(New XAttribute("MasterRepositoryLocation", Me.MasterRepositoryLocation))
            p.Add(New XAttribute("PublishRepositoryLocation", Me.PublishRepositoryLocation))
            p.Add(New XAttribute("TemplateDirectory", Me.TemplateDirectory))

            Return (p.ToString())
        End Get
    End Property
    Public ReadOnly Property MergeSources() As ArrayList
        Get
            ' Builds a new list on every read, with profile sources first and ad hoc sources after
            ' them. The first ad hoc source therefore has index MergeFieldSources.Count. Adding to
            ' or removing from the result leaves the profile's lists unchanged.
            Dim m As New ArrayList(Me.MergeFieldSources)
            m.AddRange(Me.AdHocSources)
            Return m
        End Get
    End Property

#End Region

#Region "Constructors"

    Public Sub New(ByVal ID As String, ByVal Name As String)
        Try
            _ID = ID
            Me.Name = Name
        Catch ex As Exception
            MessageBox.Show("An Error Occured on profile creation: " & ex.Message, "An Error Occured", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Sub New(ByVal Name As String)
        ' A new GUID string becomes the ID, so every profile built this way gets a distinct
        ' identifier.
        MyClass.New(Guid.NewGuid.ToString(), Name)
    End Sub

#End Region

#Region "Public Methods"

    'Compare the profile Merge Fields Sources to the Merge Field Sources Template and return the index of a particular ID
    Public Function GetIndexOfMergeFieldSource(ByVal ID As String) As Integer
        ' The index is into the combined MergeSources list, not MergeFieldSources, and
        ' MergeSources is rebuilt on each access in this loop; -1 means no match.
        For i As Integer = 0 To MergeSources.Count - 1
            Dim m As MergeFieldSource = CType(MergeSources(i), MergeFieldSource)
            If m.ID = ID Then
                Return i
            End If
        Next
        Return -1
    End Function
    Public Function PublishFilePath(ByVal CurrentFilePath As String) As String
        Dim f As String = IO.Path.GetFileName(CurrentFilePath)
        ' Example: location "C:\pub" and file "C:\docs\a.rtf" give "C:\pub\a.rtf"; "C:\pub\" gives
        ' the same result without a doubled backslash.
        If PublishRepositoryLocation.EndsWith("\") Then
            Return PublishRepositoryLocation & f
        Else
            Return String.Format("{0}\{1}", PublishRepositoryLocation, f)
        End If
    End Function
    Public Function GetOutputPDFFilePath(ByVal OriginalFilePath As String) As String
        Dim date1, OriginalName, PDFOutputName, time As String
        OriginalName = IO.Path.GetFileNameWithoutExtension(OriginalFilePath)
        Dim rnd As New Random

        ' Hour, minute and second are not zero-padded, so 14:05:09 becomes "14.5.9".
        time = String.Format("{0}.{1}.{2}", Hour(Now), Minute(Now), Second(Now))
        date1 = Date.Now.ToString("yyyy.MM.dd")
        ' Matches the characters \ / | : ? " * < > so they can be stripped from the file name.
        Dim RegexObj As New Regex("(\\|\/|\||\:|\?|\""|\*|\<|\>)")

        ' Turns the tokens into format slots. Literal braces in the pattern make String.Format
        ' throw. An empty pattern yields the name ".pdf".
        PDFOutputName = OutputPDFPattern
        PDFOutputName = PDFOutputName.Replace("<name>", "{0}")
        PDFOutputName = PDFOutputName.Replace("<random>", "{1}")
        PDFOutputName = PDFOutputName.Replace("<date>", "{2}")
        PDFOutputName = PDFOutputName.Replace("<time>", "{3}")

        OriginalName = String.Format(PDFOutputName, OriginalName, rnd.Next(), date1, time)
        ' Runs after substitution, so forbidden characters from the original name and unknown
        ' tokens' angle brackets are removed too. Example: "<name>-<time>" with "Letter.rtf" at
        ' 14:05:09 becomes "Letter-14.5.9".
        OriginalName = RegexObj.Replace(OriginalName, "")

        ' The directory itself is not stripped, and no check is made for a trailing backslash.
        Return String.Format("{0}\{1}.pdf", OutputPDFDirectory, OriginalName)
    End Function
    Public Sub PopulateAdHocSources()
        Try
            ' Opens a SqlClient helper using this profile's connection string.
            Dim oDatabaseHelper As New Expert1.DataAccess.DatabaseHelper(Expert1.DataAccess.Providers.SqlClient, ConnectionString.ConnectionStringValue)
            Dim oCommand As DbCommand
            Dim ds As DataSet

            ' The stored procedure is called without parameters. Its rows land in the "Results"
            ' table.
            oCommand = oDatabaseHelper.CreateCommand(CommandType.StoredProcedure, "Select_AdHocQueries")
            ds = New DataSet
            Call oDatabaseHelper.LoadDataSet(oCommand, ds, "Results")

            ' AdHocSources is not cleared first, so a second call appends the same rows again.
            For Each r As DataRow In ds.Tables("Results").Rows
                ' Each row's Description and SQL columns become a source labelled "AdHoc Query". A
                ' null column makes CStr throw, and rows already added stay in the list.
                Me.AdHocSources.Add(New MergeFieldSource(CStr(r.Item("Description")), CStr(r.Item("SQL")), "AdHoc Query"))
            Next

        Catch ex As Exception
            MessageBox.Show("An Error Occured on Populating AdHoc Merge Sources: " & ex.Message, "An Error Occured", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region


End Class
