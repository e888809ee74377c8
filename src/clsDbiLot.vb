''' <summary>
''' Data access for table iLot (LotID, LotDescription).
''' </summary>
Partial Friend NotInheritable Class clsDbiLot

    ''' <summary>
    ''' The ID of the row whose LotDescription is strLotDescription (the lowest when several), or 0.
    ''' </summary>
    Friend Shared Function GetID(ByVal strLotDescription As String) As Long
        ' ExecuteScalar returns the first column of the first row, and the ORDER BY makes that the
        ' lowest match. When no row matches, ExecuteScalar returns Nothing and the function gives
        ' 0.
        Try
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand("SELECT [LotID] FROM [iLot] WHERE [LotDescription] = @LotDescription ORDER BY [LotID]", scConnection)
                    ' A Nothing description is searched as the empty string, so it matches rows
                    ' whose LotDescription is empty, never rows where it is NULL.
                    scCommand.Parameters.Add("@LotDescription", SqlDbType.NVarChar).Value = If(strLotDescription, "")
                    Dim objValue As Object = scCommand.ExecuteScalar()
                    If objValue Is Nothing OrElse objValue Is DBNull.Value Then Return 0
                    Return CLng(objValue)
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' A ThreadAbortException is passed on as it is, so the catch-all below does not wrap
            ' it.
            Throw
        Catch ex As Exception
            ' Every other failure is wrapped with the method and table names, keeping the original
            ' exception as the inner exception.
            Throw New ApplicationException("clsDbiLot.GetID: Error retrieving data from table ""iLot"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Inserts a row and returns its new LotID.
    ''' </summary>
    Friend Shared Function Insert(ByVal strLotDescription As String) As Long
        Try
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand("INSERT INTO [iLot] ([LotDescription]) VALUES (@LotDescription)", scConnection)
                    ' As in GetID, Nothing is stored as the empty string, not NULL.
                    scCommand.Parameters.Add("@LotDescription", SqlDbType.NVarChar).Value = If(strLotDescription, "")
                    scCommand.ExecuteNonQuery()
                End Using
                ' @@Identity belongs to the session, so it is read on the same connection.
                Using scCommand As New SqlClient.SqlCommand("SELECT @@Identity", scConnection)
                    ' @@Identity comes back as a Decimal and is converted to Long here.
                    Insert = CType(scCommand.ExecuteScalar(), Long)
                End Using
                scConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiLot.Insert: Error inserting record to table ""iLot"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Merges lots that share a description: tracking rows move to the lowest LotID of the
    ''' description, and the other lots are deleted.
    ''' </summary>
    Friend Shared Sub CleanDuplicates()
        Try
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                ' The same statement runs against each tracking table, with the table name put
                ' into the SQL text from this fixed list.
                For Each strTable As String In New String() {"iInventoryItemTracking", "iItemTracking"}
                    ' Example: lots 3, 5 and 8 share description A. Tracking rows with LotID 5 or
                    ' 8 each have a lower lot of the same description and are set to MIN, which is
                    ' 3. Rows on lot 3 have no lower twin and are left alone. Descriptions are
                    ' matched with =, so lots whose description is NULL are never merged.
                    Using scCommand As New SqlClient.SqlCommand("UPDATE [" & strTable & "] SET [LotID] = (SELECT MIN(l2.[LotID]) FROM [iLot] l1 INNER JOIN [iLot] l2 " & _
                        "ON l1.[LotDescription] = l2.[LotDescription] WHERE l1.[LotID] = [" & strTable & "].[LotID]) " & _
                        "WHERE [LotID] IN (SELECT l3.[LotID] FROM [iLot] l3 INNER JOIN [iLot] l4 ON l3.[LotDescription] = l4.[LotDescription] AND l4.[LotID] < l3.[LotID])", scConnection)
                        scCommand.ExecuteNonQuery()
                    End Using
                Next
                ' Deletes the same set the updates moved away from, the lots with a lower-ID twin,
                ' so lot 3 survives. The delete must run after both updates, or tracking rows
                ' would be left pointing at deleted lots.
                Using scCommand As New SqlClient.SqlCommand("DELETE FROM [iLot] WHERE [LotID] IN (SELECT l3.[LotID] FROM [iLot] l3 INNER JOIN [iLot] l4 " & _
                    "ON l3.[LotDescription] = l4.[LotDescription] AND l4.[LotID] < l3.[LotID])", scConnection)
                    scCommand.ExecuteNonQuery()
                End Using
                scConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiLot.CleanDuplicates: Error updating table ""iLot"": " & ex.Message, ex)
        End Try
    End Sub

End Class
