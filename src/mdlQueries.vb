''' <summary>
''' The one-value lookups of the data classes' business members.
''' </summary>
Module mdlQueries

    ''' <summary>
    ''' Runs strSQL on its own connection with the parameters given as name, value pairs and
    ''' returns the first column of the first row, or Nothing when no row comes back or the value
    ''' is NULL.
    ''' </summary>
    Friend Function BizScalar(ByVal strSQL As String, ByVal ParamArray aobjParams() As Object) As Object
        Using cnn As New SqlClient.SqlConnection(gConnectionString)
            Dim cmd As New SqlClient.SqlCommand(strSQL, cnn)
            For i As Integer = 0 To aobjParams.Length - 2 Step 2
                cmd.Parameters.AddWithValue(CStr(aobjParams(i)), aobjParams(i + 1))
            Next
            cnn.Open()
            BizScalar = cmd.ExecuteScalar()
            cnn.Close()
        End Using
        If BizScalar Is DBNull.Value Then BizScalar = Nothing
    End Function

    ''' <summary>
    ''' Fills a DataSet (its one table named strTableName) from strSQL with the parameters given as name,
    ''' value pairs, on its own connection.
    ''' </summary>
    Friend Function BizFill(ByVal strTableName As String, ByVal strSQL As String, ByVal ParamArray aobjParams() As Object) As DataSet
        BizFill = New DataSet
        Using cnn As New SqlClient.SqlConnection(gConnectionString)
            Dim cmd As New SqlClient.SqlCommand(strSQL, cnn)
            For i As Integer = 0 To aobjParams.Length - 2 Step 2
                cmd.Parameters.AddWithValue(CStr(aobjParams(i)), aobjParams(i + 1))
            Next
            Call New SqlClient.SqlDataAdapter(cmd).Fill(BizFill, strTableName)
        End Using
    End Function

End Module
