''' <summary>
''' Runs one command on its own connection: a DataSet of what it returns, or the count of rows it
''' changed.
''' </summary>
Public Class SQLHelper

    ''' <summary>
    ''' Fill opens the closed connection itself and closes it when done. The Using block then
    ''' disposes it, so the DataSet returned is detached from the database. A command that returns
    ''' no result set gives a DataSet with no tables.
    ''' </summary>
    Public Shared Function ExecuteDataSet(ByVal strConnectionString As String, ByVal ctCommandType As CommandType, _
                                          ByVal strCommandText As String, _
                                          ByVal ParamArray aspParams() As SqlParameter) As DataSet
        Dim dsReturn As New DataSet
        Using scConnection As New SqlConnection(strConnectionString)
            Using sda As New SqlDataAdapter(NewCommand(scConnection, ctCommandType, strCommandText, aspParams))
                sda.Fill(dsReturn)
            End Using
        End Using
        Return dsReturn
    End Function

    ''' <summary>
    ''' Unlike Fill, ExecuteNonQuery needs an open connection, so Open comes first. Returning from
    ''' inside the Using block still disposes the connection.
    ''' </summary>
    Public Shared Function ExecuteNonQuery(ByVal strConnectionString As String, ByVal ctCommandType As CommandType, _
                                           ByVal strCommandText As String, _
                                           ByVal ParamArray aspParams() As SqlParameter) As Integer
        Using scConnection As New SqlConnection(strConnectionString)
            scConnection.Open()
            Return NewCommand(scConnection, ctCommandType, strCommandText, aspParams).ExecuteNonQuery()
        End Using
    End Function

    ''' <summary>
    ''' A null parameter array and null entries in it are skipped. An SqlParameter can belong to
    ''' only one command's collection, so each call needs fresh parameter objects.
    ''' </summary>
    Private Shared Function NewCommand(ByVal scConnection As SqlConnection, ByVal ctCommandType As CommandType, _
                                       ByVal strCommandText As String, ByVal aspParams() As SqlParameter) As SqlCommand
        Dim scCommand As New SqlCommand(strCommandText, scConnection)
        scCommand.CommandType = ctCommandType
        If aspParams IsNot Nothing Then
            For Each sp As SqlParameter In aspParams
                If sp IsNot Nothing Then scCommand.Parameters.Add(sp)
            Next
        End If
        Return scCommand
    End Function

End Class
