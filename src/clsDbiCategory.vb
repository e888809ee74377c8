''' <summary>
''' Data access for table iCategory (CategoryID, CategoryDescription).
''' </summary>
Partial Friend NotInheritable Class clsDbiCategory

    ''' <summary>
    ''' The ID of the row whose CategoryDescription is strCategoryDescription (the lowest when several), or 0.
    ''' </summary>
    Friend Shared Function GetID(ByVal strCategoryDescription As String) As Long
        ' Any failure other than a thread abort is rethrown as ApplicationException, carrying the
        ' method name and the original message and keeping the original exception as
        ' InnerException.
        Try
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand("SELECT [CategoryID] FROM [iCategory] WHERE [CategoryDescription] = @CategoryDescription ORDER BY [CategoryID]", scConnection)
                    ' A Nothing description is sent as an empty string, so it matches rows whose
                    ' description is empty.
                    scCommand.Parameters.Add("@CategoryDescription", SqlDbType.NVarChar).Value = If(strCategoryDescription, "")
                    ' ExecuteScalar returns the first column of the first row, and the ORDER BY
                    ' makes that the lowest CategoryID among duplicates; with no match it returns
                    ' Nothing, which gives 0.
                    Dim objValue As Object = scCommand.ExecuteScalar()
                    If objValue Is Nothing OrElse objValue Is DBNull.Value Then Return 0
                    Return CLng(objValue)
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' The exception is rethrown unchanged so that a thread abort is not wrapped by the
            ' general handler below.
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiCategory.GetID: Error retrieving data from table ""iCategory"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Inserts a row and returns its new CategoryID.
    ''' </summary>
    Friend Shared Function Insert(ByVal strCategoryDescription As String) As Long
        Try
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand("INSERT INTO [iCategory] ([CategoryDescription]) VALUES (@CategoryDescription)", scConnection)
                    scCommand.Parameters.Add("@CategoryDescription", SqlDbType.NVarChar).Value = If(strCategoryDescription, "")
                    scCommand.ExecuteNonQuery()
                End Using
                ' @@Identity belongs to the session, so it is read on the same connection.
                Using scCommand As New SqlClient.SqlCommand("SELECT @@Identity", scConnection)
                    ' @@Identity comes back as a numeric value, and CType converts it to Long; if
                    ' the insert fails, ExecuteNonQuery throws first and this line is not reached.
                    Insert = CType(scCommand.ExecuteScalar(), Long)
                End Using
                scConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiCategory.Insert: Error inserting record to table ""iCategory"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' True when an item still uses the category, so it must not be deleted.
    ''' </summary>
    Friend Shared Function Check(ByVal lngCategoryID As Long) As Boolean
        Try
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                ' TOP (1) stops at the first item that references the category; only whether such
                ' a row exists matters, not which one.
                Using scCommand As New SqlClient.SqlCommand("SELECT TOP (1) [ItemID] FROM [iItem] WHERE [CategoryID] = @CategoryID", scConnection)
                    scCommand.Parameters.Add("@CategoryID", SqlDbType.BigInt).Value = lngCategoryID
                    Dim objValue As Object = scCommand.ExecuteScalar()
                    ' For example, a category used by three items yields one ItemID and True; an
                    ' unused category yields Nothing and False.
                    Return objValue IsNot Nothing AndAlso objValue IsNot DBNull.Value
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiCategory.Check: Error retrieving data from table ""iItem"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Deletes a category.
    ''' </summary>
    Friend Shared Sub Delete(ByVal lngCategoryID As Long)
        Try
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                ' Deleting an ID that matches no row affects nothing and raises no error.
                Using scCommand As New SqlClient.SqlCommand("DELETE FROM [iCategory] WHERE [CategoryID] = @CategoryID", scConnection)
                    scCommand.Parameters.Add("@CategoryID", SqlDbType.BigInt).Value = lngCategoryID
                    scCommand.ExecuteNonQuery()
                End Using
                scConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiCategory.Delete: Error deleting record from table ""iCategory"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Every category (CategoryID, CategoryDescription) sorted by strOrderBy: column names of
    ''' iCategory, each optionally followed by ASC or DESC, separated by commas.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As DataSet
        Try
            ' Each comma-separated part must be one or two words: a column name, bare or in
            ' brackets and in any case, then optionally ASC or DESC. For example,
            ' "CategoryDescription desc, [CategoryID]" passes, while "CategoryID DESC, Name" fails
            ' on the unknown Name, and "CategoryID," fails because its empty second part has no
            ' words.
            For Each strPart As String In strOrderBy.Split(","c)
                Dim astrWords() As String = strPart.Trim().Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                If astrWords.Length = 0 OrElse astrWords.Length > 2 _
                    OrElse Array.IndexOf(New String() {"CATEGORYID", "CATEGORYDESCRIPTION", "[CATEGORYID]", "[CATEGORYDESCRIPTION]"}, astrWords(0).ToUpperInvariant()) < 0 _
                    OrElse (astrWords.Length = 2 AndAlso astrWords(1).ToUpperInvariant() <> "ASC" AndAlso astrWords(1).ToUpperInvariant() <> "DESC") Then
                    ' This ArgumentException is caught below and rethrown wrapped in
                    ' ApplicationException, so callers see the wrapper with this exception as its
                    ' InnerException.
                    Throw New ArgumentException("Invalid sort order: " & strOrderBy)
                End If
            Next
            Dim ds As New DataSet
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                ' Only a string that passed the checks above reaches this concatenation, so the
                ' ORDER BY can name only the two iCategory columns.
                Using scCommand As New SqlClient.SqlCommand("SELECT [CategoryID], [CategoryDescription] FROM [iCategory] ORDER BY " & strOrderBy, scConnection)
                    Dim sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    ' The result is one table named iCategory inside a new DataSet; an empty
                    ' iCategory gives that table with no rows.
                    sdaAdapter.Fill(ds, "iCategory")
                End Using
                scConnection.Close()
            End Using
            Return ds
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiCategory.GetDataSetSort: Error retrieving data from table ""iCategory"": " & ex.Message, ex)
        End Try
    End Function

End Class
