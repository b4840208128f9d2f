' Stand-in for the maker's Expert1.DataAccess data-access library: only the members that the
' Form Letter Designer's Business library calls. SQL Server is not available here, so the SqlClient
' provider hands the commands to MariaDB through MySqlConnector, after turning the SQL Server
' connection string into MariaDB's.
Imports System.Data.Common
Imports MySqlConnector

''' <summary>
''' The database providers the helper can talk to.
''' </summary>
Public Enum Providers
    SqlClient
End Enum

''' <summary>
''' Creates commands on one connection string and loads their results into data sets.
''' </summary>
Public Class DatabaseHelper

#Region "Constants"

    ''' <summary>
    ''' MariaDB's local socket, which stands in for a Windows sign-in (Integrated Security).
    ''' </summary>
    Private Const UNIX_SOCKET As String = "/run/mysqld/mysqld.sock"

#End Region

#Region "Fields"

    Private _ConnectionString As String

#End Region

#Region "Constructors"

    ''' <summary>
    ''' Takes a connection string in SQL Server's form (Data Source, Initial Catalog, then
    ''' Integrated Security or User ID and Password).
    ''' </summary>
    Public Sub New(ByVal provider As Providers, ByVal connectionString As String)
        Dim s As New DbConnectionStringBuilder With {.ConnectionString = connectionString}
        Dim b As New MySqlConnectionStringBuilder

        If s.ContainsKey("Initial Catalog") Then b.Database = CStr(s("Initial Catalog"))

        Dim integrated As String = ""
        If s.ContainsKey("Integrated Security") Then integrated = CStr(s("Integrated Security")).ToLower()

        If integrated = "true" Or integrated = "sspi" Then
            ' The OS user over the local socket, as a Windows sign-in would be.
            b.ConnectionProtocol = MySqlConnectionProtocol.UnixSocket
            b.Server = UNIX_SOCKET
            b.UserID = Environment.UserName
        Else
            ' The host is the server part of "Server\Instance"; MariaDB has no named instances.
            If s.ContainsKey("Data Source") Then b.Server = CStr(s("Data Source")).Split("\"c)(0)
            If s.ContainsKey("User ID") Then b.UserID = CStr(s("User ID"))
            If s.ContainsKey("Password") Then b.Password = CStr(s("Password"))
        End If

        _ConnectionString = b.ConnectionString
    End Sub

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' A command on a new, closed connection.
    ''' </summary>
    Public Function CreateCommand(ByVal commandType As CommandType, ByVal commandText As String) As DbCommand
        Dim c As New MySqlCommand(commandText, New MySqlConnection(_ConnectionString))
        c.CommandType = commandType
        Return c
    End Function

    ''' <summary>
    ''' Opens the command's connection, fills the table tableName of dataSet with its rows and
    ''' closes the connection again.
    ''' </summary>
    Public Sub LoadDataSet(ByVal command As DbCommand, ByVal dataSet As DataSet, ByVal tableName As String)
        Try
            command.Connection.Open()
            Using a As New MySqlDataAdapter(CType(command, MySqlCommand))
                a.Fill(dataSet, tableName)
            End Using
        Finally
            command.Connection.Close()
        End Try
    End Sub

#End Region

End Class
