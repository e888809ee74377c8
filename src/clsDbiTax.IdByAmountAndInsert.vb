' Looks up and inserts rows of iTax, which maps a numeric TaxAmount to a Long TaxID. GetID selects
' by exact amount equality and returns 0 when no row matches. Insert adds a row and reads its
' identity on the same open connection. Both methods open their own connection, rethrow
' ThreadAbortException unchanged, and wrap any other error in an ApplicationException that names
' the method and table.
Partial Friend NotInheritable Class clsDbiTax

    ''' <summary>
    ''' The ID of the tax with this amount (percent), or 0.
    ''' </summary>
    Friend Shared Function GetID(ByVal dblTaxAmount As Double) As Long
        Try
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                ' ORDER BY makes ExecuteScalar return the lowest TaxID when several rows share the
                ' amount. The comparison is exact, so 7.5 matches only a stored 7.5.
                Using scCommand As New SqlClient.SqlCommand("SELECT [TaxID] FROM [iTax] WHERE [TaxAmount] = @TaxAmount ORDER BY [TaxID]", scConnection)
                    scCommand.Parameters.Add("@TaxAmount", SqlDbType.Float).Value = dblTaxAmount
                    Dim objValue As Object = scCommand.ExecuteScalar()
                    If objValue Is Nothing OrElse objValue Is DBNull.Value Then Return 0
                    Return CLng(objValue)
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTax.GetID: Error retrieving data from table ""iTax"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Inserts a tax and returns its new TaxID.
    ''' </summary>
    Friend Shared Function Insert(ByVal dblTaxAmount As Double) As Long
        Try
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand("INSERT INTO [iTax] ([TaxAmount]) VALUES (@TaxAmount)", scConnection)
                    scCommand.Parameters.Add("@TaxAmount", SqlDbType.Float).Value = dblTaxAmount
                    scCommand.ExecuteNonQuery()
                End Using
                ' @@Identity belongs to the session, so it is read on the same connection.
                Using scCommand As New SqlClient.SqlCommand("SELECT @@Identity", scConnection)
                    ' @@Identity comes back as a decimal, which CType narrows to Long.
                    Insert = CType(scCommand.ExecuteScalar(), Long)
                End Using
                scConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTax.Insert: Error inserting record to table ""iTax"": " & ex.Message, ex)
        End Try
    End Function

End Class
