''' <summary>
''' A profile's database connection, kept in SQL Server's terms.
''' </summary>
Public Class ConnectionString

#Region "Field Properties"

    Public Property Server As String = ""
    Public Property Instance As String = ""
    Public Property Database As String = ""
    Public Property UserID As String = ""
    Public Property Password As String = ""
    Public Property TrustedConnection As Boolean

#End Region

#Region "Public Read-Only Properties"

    ''' <summary>
    ''' For example "Data Source=db01\SQLEXPRESS;Initial Catalog=Letters;Integrated Security=True".
    ''' Without TrustedConnection, User ID and Password take the place of Integrated Security.
    ''' </summary>
    Public ReadOnly Property ConnectionStringValue() As String
        Get
            Dim c As String = "Data Source=" & Me.Server
            If Me.Instance <> "" Then c &= "\" & Me.Instance
            c &= ";Initial Catalog=" & Me.Database
            If Me.TrustedConnection Then
                c &= ";Integrated Security=True"
            Else
                c &= ";User ID=" & Me.UserID & ";Password=" & Me.Password
            End If
            Return c
        End Get
    End Property
    ''' <summary>
    ''' The "connectionString" element that Profile.ProfileAsXML writes, one attribute for each
    ''' property.
    ''' </summary>
    Public ReadOnly Property ConnectionStringXML() As XElement
        Get
            Dim c As XElement = New XElement("connectionString")
            c.Add(New XAttribute("Server", Me.Server))
            c.Add(New XAttribute("Instance", Me.Instance))
            c.Add(New XAttribute("Database", Me.Database))
            c.Add(New XAttribute("TrustedConnection", Me.TrustedConnection))
            c.Add(New XAttribute("UserID", Me.UserID))
            c.Add(New XAttribute("Password", Me.Password))
            Return c
        End Get
    End Property

#End Region

End Class
