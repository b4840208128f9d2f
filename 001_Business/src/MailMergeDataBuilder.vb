Imports System.Data.Common

''' <summary>
''' Loads the rows of one merge field source of a profile. DataSource is in no DataSet when the
''' user cancels the parameter prompt or loading fails, which tells the caller to keep its
''' previous source.
''' </summary>
Public Class MailMergeDataBuilder

#Region "Field Properties"

    Public Property DataSource As New DataTable

#End Region

#Region "Constructors"

    ''' <summary>
    ''' A stored procedure with parameters asks for their values with UserInputPrompt first.
    ''' </summary>
    Public Sub New(ByVal Profile As Profile, ByVal MergeFieldSource As MergeFieldSource)
        Try
            Dim oDatabaseHelper As New Expert1.DataAccess.DatabaseHelper(Expert1.DataAccess.Providers.SqlClient, Profile.ConnectionString.ConnectionStringValue)
            Dim oCommand As DbCommand
            Dim ds As DataSet

            Select Case MergeFieldSource.Type
                Case "View or Table"
                    ' A table name can't be a command parameter, so it goes into the text.
                    oCommand = oDatabaseHelper.CreateCommand(CommandType.Text, "SELECT * FROM " & MergeFieldSource.Value)
                Case "Stored Procedure"
                    If MergeFieldSource.Parameters.Count > 0 Then
                        If New UserInputPrompt().ShowDialog(MergeFieldSource) <> DialogResult.OK Then Return
                    End If
                    oCommand = oDatabaseHelper.CreateCommand(CommandType.StoredProcedure, MergeFieldSource.Value)
                    For Each p As MergeFieldSource.Parameter In MergeFieldSource.Parameters
                        Dim d As DbParameter = oCommand.CreateParameter()
                        d.ParameterName = p.Name
                        d.Value = p.Value
                        oCommand.Parameters.Add(d)
                    Next
                Case Else
                    ' "AdHoc Query": its SQL as given.
                    oCommand = oDatabaseHelper.CreateCommand(CommandType.Text, MergeFieldSource.Value)
            End Select

            ds = New DataSet
            Call oDatabaseHelper.LoadDataSet(oCommand, ds, "Results")
            Me.DataSource = ds.Tables("Results")

        Catch ex As Exception
            MessageBox.Show("An Error Occured on Loading the Merge Field Source: " & ex.Message, "An Error Occured", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
