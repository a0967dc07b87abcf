Imports System.Data.OleDb
Imports ChpExt

Partial Module modDatabase

    ''' <summary>
    ''' Runs a SELECT on the connection, opened here when it is not yet. Returns Nothing when the
    ''' query fails, which the callers test. The values given after the connection go to the
    ''' query's ? marks, in order.
    ''' </summary>
    Public Function SQL_ExecuteQuery(thisQuery As String, ByRef dbConnection As OleDbConnection, ParamArray values() As Object) As OleDbDataReader
        Try
            Return SQL_CommandMake(thisQuery, dbConnection, values).ExecuteReader()
        Catch ex As Exception
            ChpExtUtils.LogAddEntry("SQL_ExecuteQuery::ERROR " & ex.Message & " <" & thisQuery & ">", 1)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Runs an INSERT, UPDATE or DELETE on the connection, its values to the ? marks as
    ''' SQL_ExecuteQuery does. A failure is logged.
    ''' </summary>
    Public Sub SQL_ExecuteCommand(thisCommand As String, ByRef dbConnection As OleDbConnection, ParamArray values() As Object)
        Try
            SQL_CommandMake(thisCommand, dbConnection, values).ExecuteNonQuery()
        Catch ex As Exception
            ChpExtUtils.LogAddEntry("SQL_ExecuteCommand::ERROR " & ex.Message & " <" & thisCommand & ">", 1)
        End Try
    End Sub

    Private Function SQL_CommandMake(thisSQL As String, ByRef dbConnection As OleDbConnection, values() As Object) As OleDbCommand
        Dim thisCommand As New OleDbCommand()

        If dbConnection.State <> ConnectionState.Open Then
            dbConnection.Open()
        End If
        thisCommand.Connection = dbConnection
        thisCommand.CommandType = CommandType.Text
        thisCommand.CommandText = thisSQL
        For Each thisValue As Object In values
            thisCommand.Parameters.AddWithValue("?", thisValue)
        Next
        Return thisCommand
    End Function

End Module
