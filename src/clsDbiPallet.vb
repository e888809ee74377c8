''' <summary>
''' Data access for table iPallet (PalletID, PalletDescription).
''' </summary>
Partial Friend NotInheritable Class clsDbiPallet

    ''' <summary>
    ''' The ID of the row whose PalletDescription is strPalletDescription (the lowest when several), or 0.
    ''' </summary>
    Friend Shared Function GetID(ByVal strPalletDescription As String) As Long
        Try
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand("SELECT [PalletID] FROM [iPallet] WHERE [PalletDescription] = @PalletDescription ORDER BY [PalletID]", scConnection)
                    scCommand.Parameters.Add("@PalletDescription", SqlDbType.NVarChar).Value = If(strPalletDescription, "")
                    Dim objValue As Object = scCommand.ExecuteScalar()
                    If objValue Is Nothing OrElse objValue Is DBNull.Value Then Return 0
                    Return CLng(objValue)
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPallet.GetID: Error retrieving data from table ""iPallet"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Inserts a row and returns its new PalletID.
    ''' </summary>
    Friend Shared Function Insert(ByVal strPalletDescription As String) As Long
        Try
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand("INSERT INTO [iPallet] ([PalletDescription]) VALUES (@PalletDescription)", scConnection)
                    scCommand.Parameters.Add("@PalletDescription", SqlDbType.NVarChar).Value = If(strPalletDescription, "")
                    scCommand.ExecuteNonQuery()
                End Using
                ' @@Identity belongs to the session, so it is read on the same connection.
                Using scCommand As New SqlClient.SqlCommand("SELECT @@Identity", scConnection)
                    Insert = CType(scCommand.ExecuteScalar(), Long)
                End Using
                scConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPallet.Insert: Error inserting record to table ""iPallet"": " & ex.Message, ex)
        End Try
    End Function

End Class
