Imports System.IO
Imports System.Reflection
Imports Business
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the program's windows as a user would, and sets up the profiles and the database the
''' tests share (MariaDB's "formletters" database, with the README's script loaded).
''' </summary>
Friend Module Ui

    ''' <summary>Runs an action; each window but the Editor that opens meanwhile goes to the next answer, or is closed.</summary>
    Friend Function WithDialogs(ByVal run As Action, ParamArray answers() As Action(Of Form)) As List(Of Form)
        Dim seen As New List(Of Form)
        Dim failure As Exception = Nothing
        Dim pending As New Queue(Of Action(Of Form))(answers)
        Dim known As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form)())
        Dim timer As New Timer With {.Interval = 200}
        Dim started As Date = Now
        AddHandler timer.Tick, Sub()
                                   ' A window its answer left open is closed after a while, so a test fails instead of hanging.
                                   If Now > started.AddSeconds(20) Then
                                       For Each f As Form In seen.Where(Function(w) w.Visible).ToList()
                                           failure = If(failure, New TimeoutException(f.Text & " stayed open"))
                                           f.Close()
                                       Next
                                   End If
                                   For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       If f.Visible AndAlso Not TypeOf f Is Editor AndAlso known.Add(f) Then
                                           seen.Add(f)
                                           Try
                                               If pending.Count > 0 Then pending.Dequeue()(f) Else f.Close()
                                           Catch ex As Exception
                                               failure = If(failure, ex)
                                               f.Close()
                                           End Try
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Try
            run()
        Finally
            timer.Dispose()
        End Try
        If failure IsNot Nothing Then Throw New Exception("Answering a window failed", failure)
        Return seen
    End Function

    Friend Function Click(ByVal text As String) As Action(Of Form)
        Return Sub(f) All(f).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = text).PerformClick()
    End Function

    ''' <summary>Types a path into a file dialog and accepts it.</summary>
    Friend Function FileName(ByVal path As String) As Action(Of Form)
        Return Sub(f)
                   All(f).OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                   All(f).OfType(Of Button)().First(Function(b) b.Text = "Save" Or b.Text = "Open").PerformClick()
               End Sub
    End Function

    Friend Function All(ByVal parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(All(c)))
    End Function

    ''' <summary>Raises a protected On... event method, as a click or a key press would.</summary>
    Friend Sub Raise(ByVal target As Object, ByVal method As String, ByVal e As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {e.GetType()}, Nothing).Invoke(target, {e})
    End Sub

    ''' <summary>Opens the menus along the path from the ribbon and returns the last one's entries.</summary>
    Friend Function Menu(ByVal e As Editor, ParamArray path() As String) As ToolStripItemCollection
        Dim items As ToolStripItemCollection = CType(e.RibbonControl1, MenuStrip).Items
        For Each caption As String In path
            Dim item As ToolStripMenuItem = items.OfType(Of ToolStripMenuItem)().FirstOrDefault(Function(i) i.Text = caption)
            If item Is Nothing Then Throw New ArgumentException(caption & " is not among " & String.Join(", ", items.Cast(Of ToolStripItem)().Select(Function(i) i.Text)))
            item.ShowDropDown()
            items = item.DropDownItems
        Next
        Return items
    End Function

    Friend Function NewEditor() As Editor
        Dim e As Editor = Nothing
        WithDialogs(Sub()
                        e = New Editor()
                        e.Show()
                        Application.DoEvents()
                    End Sub)
        Return e
    End Function

#Region "Profiles and data"

    Friend Const LetterRtf As String = "{\rtf1\ansi{\fonttbl{\f0 Arial;}}\f0 Dear {\field{\*\fldinst{MERGEFIELD FirstName}}{\fldrslt{\u171\'abFirstName\u187\'bb}}},\par Regards\par}"
    Private prepared As Boolean

    Friend Function NewFolder() As String
        Dim d As String = Path.Combine(Path.GetTempPath(), "fld-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function

    ''' <summary>The form of path the program accepts, \\tmp\x for /tmp/x (MONO_IOMAP maps it back).</summary>
    Friend Function WinPath(ByVal p As String) As String
        Return "\" & p.Replace("/", "\")
    End Function

    Friend Function TestProfile(ByVal name As String) As Profile
        Dim p As New Profile(name)
        p.ConnectionString.Server = "localhost"
        p.ConnectionString.Database = "formletters"
        p.ConnectionString.TrustedConnection = True
        Return p
    End Function

    Friend Function LoadConfig() As ConfigurationOptions
        Dim c As ConfigurationOptions = Nothing
        WithDialogs(Sub() c = New ConfigurationOptions())
        Return c
    End Function

    ''' <summary>Makes these the saved profiles, the first one default, as Options' Save does.</summary>
    Friend Sub SaveProfiles(ParamArray profiles() As Profile)
        PrepareDatabase()
        Dim c As ConfigurationOptions = LoadConfig()
        c.Profiles.Clear()
        c.Profiles.AddRange(profiles)
        c.DefaultProfile = profiles(0)
        c.Save()
    End Sub

    ''' <summary>A Customers table, a stored procedure with a parameter, and one ad-hoc query.</summary>
    Friend Sub PrepareDatabase()
        If prepared Then Return
        Dim db As New Expert1.DataAccess.DatabaseHelper(Expert1.DataAccess.Providers.SqlClient, TestProfile("").ConnectionString.ConnectionStringValue)
        For Each sql As String In {"CREATE TABLE IF NOT EXISTS Customers (Id INT PRIMARY KEY, FirstName VARCHAR(50), Amount DECIMAL(10,2))",
                                   "DELETE FROM Customers",
                                   "INSERT INTO Customers VALUES (1, 'Ann', 50), (2, 'Bob', 150), (3, 'Cy', 250)",
                                   "CREATE OR REPLACE PROCEDURE Select_Customer(IN Id INT) SELECT * FROM Customers WHERE Customers.Id = Id",
                                   "DELETE FROM AdHocQueries",
                                   "INSERT INTO AdHocQueries (Description, `SQL`) VALUES ('Big customers', 'SELECT FirstName, Amount FROM Customers WHERE Amount > 100')"}
            Using command As Common.DbCommand = db.CreateCommand(CommandType.Text, sql)
                command.Connection.Open()
                command.ExecuteNonQuery()
                command.Connection.Close()
            End Using
        Next
        prepared = True
    End Sub

#End Region

End Module
