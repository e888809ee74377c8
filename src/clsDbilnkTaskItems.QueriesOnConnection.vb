' Reads rows of the ilnkTaskItems table over a SqlConnection supplied by the caller and returns
' them either in a clsDtilnkTaskItems table or inside a clsDsilnkTaskItems set. Every query
' selects the same seven columns. The filtered variants turn each SqlParameter's name into a
' column condition and join the conditions with AND. The Like variants use LIKE for string values,
' and the Sort variants append an ORDER BY that CheckOrderBy must accept first. Names and sort
' text are checked while the SQL string is built, before SqlDataAdapter.Fill runs, and any failure
' other than a thread abort comes back as an ApplicationException that wraps the original error.
Partial Friend NotInheritable Class clsDbilnkTaskItems

   ''' <summary>
   ''' One sort term for CheckOrderBy: an optional ilnkTaskItems table prefix, then one of the seven
   ''' selected column names with or without square brackets, then an optional ASC or DESC. It is
   ''' spliced twice into the full pattern, so it must stay a self-contained expression with
   ''' balanced groups.
   ''' </summary>
   Private Shared ReadOnly strOrderByColumn As String = "(\[?ilnkTaskItems\]?\.)?\[?(ilnkTaskItemsID|TaskID|ItemID|lnkTaskItemsQuantity|lnkTaskItemsIsActive|lnkTaskItemsDate|lnkTaskItemsPicked)\]?(\s+(ASC|DESC))?"

   ''' <summary>
   ''' Returns the ORDER BY text unchanged if it is a comma-separated list of one or more terms
   ''' matching strOrderByColumn, ignoring case and surrounding whitespace, and throws otherwise.
   ''' For example "TaskID desc, [ilnkTaskItems].[ItemID]" passes, while "TaskID; x" or an empty
   ''' string fails.
   ''' </summary>
   Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String
      ' Nothing is tested first because Regex.IsMatch throws on a null input. The ^ and $ anchors
      ' make the whole string match, not just a prefix of it.
      If strOrderBy Is Nothing OrElse Not Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^\s*" & strOrderByColumn & "(\s*,\s*" & strOrderByColumn & ")*\s*$", Text.RegularExpressions.RegexOptions.IgnoreCase) Then
         Throw New ApplicationException("Invalid sort order: " & strOrderBy)
      End If
      Return strOrderBy
   End Function

   Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtilnkTaskItems
      Try
         Dim ColumnNames As New List(Of String)
         ' These seven columns are the ones strOrderByColumn accepts, so a column added here must
         ' also be added there before callers can sort on it.
         Dim strSQL As String = "SELECT [ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity], [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked] FROM [ilnkTaskItems]"
         ' Names are checked before anything is attached to the command, so a bad name throws
         ' before the database is reached and is then wrapped by the general handler below.
         For Each spParam As SqlClient.SqlParameter In aspParams
            If Not spParam.ParameterName.StartsWith("@") Then
               Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
            Else
               ' Trim strips @ from both ends of the name to form the column. The parameter keeps
               ' its full name, which is the placeholder this condition refers to.
               ColumnNames.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            End If
         Next

         If ColumnNames.Count > 0 Then
            ' Two parameters, @TaskID and @ItemID, give " WHERE [TaskID] = @TaskID AND [ItemID] =
            ' @ItemID", so every condition must hold for a row to be returned.
            strSQL += " WHERE " & Join(ColumnNames.ToArray, " AND ")
         End If
         Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
            ' The caller's SqlParameter objects are attached directly. A SqlParameter can belong
            ' to only one parameter collection, so each call needs parameter objects that are not
            ' already attached to another command.
            scCommand.Parameters.AddRange(aspParams)
            Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
               Dim dtTable As New clsDtilnkTaskItems
               ' Fill opens the connection if it is closed and closes it again afterwards. A
               ' connection that was already open is left open, so the caller keeps ownership of
               ' it.
               sdaAdapter.Fill(dtTable)
               Return dtTable
            End Using
         End Using
      Catch excError As Threading.ThreadAbortException
         ' A thread abort is passed on unchanged rather than wrapped, so the runtime still sees it
         ' as an abort.
         Throw
      Catch excError As Exception
         ' Every other error, including the ApplicationException raised for a bad parameter name,
         ' is rewrapped with the table name and its message, and the original stays available as
         ' InnerException.
         Throw New ApplicationException("clsDbilnkTaskItems.GetDataTable: Error retrieving data from table ""ilnkTaskItems"": " & excError.Message, excError)
      End Try
   End Function

   ''' <summary>
   ''' Applies the same equality filter as the parameter-based GetDataTable, followed by an ORDER
   ''' BY. The sort text is checked only after the WHERE clause is built, so a bad parameter name is
   ''' reported before a bad sort order.
   ''' </summary>
   Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtilnkTaskItems
      Try
         Dim ColumnNames As New List(Of String)
         Dim strSQL As String = "SELECT [ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity], [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked] FROM [ilnkTaskItems]"
         For Each spParam As SqlClient.SqlParameter In aspParams
            If Not spParam.ParameterName.StartsWith("@") Then
               Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
            Else
               ColumnNames.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            End If
         Next

         If ColumnNames.Count > 0 Then
            strSQL += " WHERE " & Join(ColumnNames.ToArray, " AND ")
         End If
         ' WHERE has to precede ORDER BY for the SQL to be valid. CheckOrderBy throws on Nothing,
         ' so every call to this method needs a sort string.
         strSQL += " ORDER BY " & CheckOrderBy(strOrderBy)
         Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
            scCommand.Parameters.AddRange(aspParams)
            Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
               Dim dtTable As New clsDtilnkTaskItems
               sdaAdapter.Fill(dtTable)
               Return dtTable
            End Using
         End Using
      Catch excError As Threading.ThreadAbortException
         Throw
      Catch excError As Exception
         Throw New ApplicationException("clsDbilnkTaskItems.GetDataTable: Error retrieving data from table ""ilnkTaskItems"": " & excError.Message, excError)
      End Try
   End Function

   ''' <summary>
   ''' Works like the parameter-based GetDataTable, except that a parameter holding a String is
   ''' compared with LIKE. The caller controls matching by putting wildcards in the value, such as
   ''' "%bolt%".
   ''' </summary>
   Friend Shared Function GetDataTableLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtilnkTaskItems
      Try
         Dim ColumnNames As New List(Of String)
         Dim strSQL As String = "SELECT [ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity], [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked] FROM [ilnkTaskItems]"
         For Each spParam As SqlClient.SqlParameter In aspParams
            If Not spParam.ParameterName.StartsWith("@") Then
               Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
            Else
               ' The test is on the value's runtime type, not on the parameter's DbType. A DBNull
               ' or unset value is not a String, so it falls to the equality branch.
               If TypeOf (spParam.Value) Is String Then
                  ' A string value "A%" in @ItemID yields "[ItemID] LIKE @ItemID", which matches
                  ' values starting with A.
                  ColumnNames.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
               Else
                  ' Non-string values such as Guids, numbers or dates keep an exact equality test.
                  ColumnNames.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
               End If
            End If
         Next

         If ColumnNames.Count > 0 Then
            strSQL += " WHERE " & Join(ColumnNames.ToArray, " AND ")
         End If
         Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
            scCommand.Parameters.AddRange(aspParams)
            Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
               Dim dtTable As New clsDtilnkTaskItems
               sdaAdapter.Fill(dtTable)
               Return dtTable
            End Using
         End Using
      Catch excError As Threading.ThreadAbortException
         Throw
      Catch excError As Exception
         Throw New ApplicationException("clsDbilnkTaskItems.GetDataTable: Error retrieving data from table ""ilnkTaskItems"": " & excError.Message, excError)
      End Try
   End Function

   ''' <summary>
   ''' Combines the LIKE filtering of GetDataTableLike with the checked ORDER BY of
   ''' GetDataTableSort.
   ''' </summary>
   Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtilnkTaskItems
      Try
         Dim ColumnNames As New List(Of String)
         Dim strSQL As String = "SELECT [ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity], [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked] FROM [ilnkTaskItems]"
         For Each spParam As SqlClient.SqlParameter In aspParams
            If Not spParam.ParameterName.StartsWith("@") Then
               Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
            Else
               If TypeOf (spParam.Value) Is String Then
                  ColumnNames.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
               Else
                  ColumnNames.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
               End If
            End If
         Next

         If ColumnNames.Count > 0 Then
            strSQL += " WHERE " & Join(ColumnNames.ToArray, " AND ")
         End If
         ' With a string value in @ItemID and the sort "lnkTaskItemsDate DESC", the query ends
         ' "WHERE [ItemID] LIKE @ItemID ORDER BY lnkTaskItemsDate DESC".
         strSQL += " ORDER BY " & CheckOrderBy(strOrderBy)
         Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
            scCommand.Parameters.AddRange(aspParams)
            Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
               Dim dtTable As New clsDtilnkTaskItems
               sdaAdapter.Fill(dtTable)
               Return dtTable
            End Using
         End Using
      Catch excError As Threading.ThreadAbortException
         Throw
      Catch excError As Exception
         Throw New ApplicationException("clsDbilnkTaskItems.GetDataTable: Error retrieving data from table ""ilnkTaskItems"": " & excError.Message, excError)
      End Try
   End Function

   ''' <summary>
   ''' Looks up rows by ilnkTaskItemsID. The SQL text is fixed, so only the bound value varies, and
   ''' a Guid with no matching row yields an empty table rather than an error.
   ''' </summary>
   Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal guidilnkTaskItemsID As System.Guid) As clsDtilnkTaskItems
      Try
         Dim strSQL As String = "SELECT [ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity], [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked] FROM [ilnkTaskItems] WHERE [ilnkTaskItemsID] = @ilnkTaskItemsID"
         Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
            ' AddWithValue infers the SQL type from the Guid and sends it as a uniqueidentifier.
            scCommand.Parameters.AddWithValue("@ilnkTaskItemsID", guidilnkTaskItemsID)
            Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
               Dim dtTable As New clsDtilnkTaskItems
               sdaAdapter.Fill(dtTable)
               Return dtTable
            End Using
         End Using
      Catch excError As Threading.ThreadAbortException
         Throw
      Catch excError As Exception
         Throw New ApplicationException("clsDbilnkTaskItems.GetDataTable: Error retrieving data from table ""ilnkTaskItems"": " & excError.Message, excError)
      End Try
   End Function

   ''' <summary>
   ''' Runs the same key lookup as the Guid overload of GetDataTable. The sort text is checked while
   ''' the string is built, before the command is created.
   ''' </summary>
   Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal guidilnkTaskItemsID As System.Guid) As clsDtilnkTaskItems
      Try
         Dim strSQL As String = "SELECT [ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity], [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked] FROM [ilnkTaskItems] WHERE [ilnkTaskItemsID] = @ilnkTaskItemsID ORDER BY " & CheckOrderBy(strOrderBy)
         Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
            scCommand.Parameters.AddWithValue("@ilnkTaskItemsID", guidilnkTaskItemsID)
            Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
               Dim dtTable As New clsDtilnkTaskItems
               sdaAdapter.Fill(dtTable)
               Return dtTable
            End Using
         End Using
      Catch excError As Threading.ThreadAbortException
         Throw
      Catch excError As Exception
         Throw New ApplicationException("clsDbilnkTaskItems.GetDataTable: Error retrieving data from table ""ilnkTaskItems"": " & excError.Message, excError)
      End Try
   End Function


#Region " Data Set Methods "

   ''' <summary>
   ''' Returns every row of the table inside a new clsDsilnkTaskItems. There is no filter, so the
   ''' amount of data read grows with the table.
   ''' </summary>
   Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection) As clsDsilnkTaskItems
      Try
         Dim strSQL As String = "SELECT [ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity], [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked] FROM [ilnkTaskItems]"
         Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
            Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
               Dim dsSet As New clsDsilnkTaskItems
               ' Fill puts the rows in the set's table named "ilnkTaskItems", creating that table
               ' if the set has none, so callers read the rows under that name.
               sdaAdapter.Fill(dsSet, "ilnkTaskItems")
               Return dsSet
            End Using
         End Using
      Catch excError As Threading.ThreadAbortException
         Throw
      Catch excError As Exception
         Throw New ApplicationException("clsDbilnkTaskItems.GetDataSet: Error retrieving data from table ""ilnkTaskItems"": " & excError.Message, excError)
      End Try
   End Function

   ''' <summary>
   ''' Unfiltered like GetDataSet, but ordered by the text CheckOrderBy accepts. The check runs
   ''' while the SQL string is built, before any command exists.
   ''' </summary>
   Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection) As clsDsilnkTaskItems
      Try
         Dim strSQL As String = "SELECT [ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity], [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked] FROM [ilnkTaskItems] ORDER BY " & CheckOrderBy(strOrderBy)
         Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
            Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
               Dim dsSet As New clsDsilnkTaskItems
               sdaAdapter.Fill(dsSet, "ilnkTaskItems")
               Return dsSet
            End Using
         End Using
      Catch excError As Threading.ThreadAbortException
         Throw
      Catch excError As Exception
         Throw New ApplicationException("clsDbilnkTaskItems.GetDataSet: Error retrieving data from table ""ilnkTaskItems"": " & excError.Message, excError)
      End Try
   End Function

   ''' <summary>
   ''' Data set form of the parameter-based GetDataTable: the same equality conditions and @ rule,
   ''' with the result placed under the table name ilnkTaskItems.
   ''' </summary>
   Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsilnkTaskItems
      Try
         Dim ColumnNames As New List(Of String)
         Dim strSQL As String = "SELECT [ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity], [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked] FROM [ilnkTaskItems]"
         For Each spParam As SqlClient.SqlParameter In aspParams
            If Not spParam.ParameterName.StartsWith("@") Then
               Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
            Else
               ColumnNames.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            End If
         Next

         If ColumnNames.Count > 0 Then
            strSQL += " WHERE " & Join(ColumnNames.ToArray, " AND ")
         End If
         Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
            scCommand.Parameters.AddRange(aspParams)
            Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
               Dim dsSet As New clsDsilnkTaskItems
               sdaAdapter.Fill(dsSet, "ilnkTaskItems")
               Return dsSet
            End Using
         End Using
      Catch excError As Threading.ThreadAbortException
         Throw
      Catch excError As Exception
         Throw New ApplicationException("clsDbilnkTaskItems.GetDataSet: Error retrieving data from table ""ilnkTaskItems"": " & excError.Message, excError)
      End Try
   End Function

   ''' <summary>
   ''' Data set form of the parameter-based GetDataTableSort.
   ''' </summary>
   Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsilnkTaskItems
      Try
         Dim ColumnNames As New List(Of String)
         Dim strSQL As String = "SELECT [ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity], [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked] FROM [ilnkTaskItems]"
         For Each spParam As SqlClient.SqlParameter In aspParams
            If Not spParam.ParameterName.StartsWith("@") Then
               Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
            Else
               ColumnNames.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            End If
         Next

         If ColumnNames.Count > 0 Then
            strSQL += " WHERE " & Join(ColumnNames.ToArray, " AND ")
         End If
         ' A sort string is required even when no parameters are given; in that case the SQL is
         ' just the SELECT followed by ORDER BY.
         strSQL += " ORDER BY " & CheckOrderBy(strOrderBy)
         Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
            scCommand.Parameters.AddRange(aspParams)
            Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
               Dim dsSet As New clsDsilnkTaskItems
               sdaAdapter.Fill(dsSet, "ilnkTaskItems")
               Return dsSet
            End Using
         End Using
      Catch excError As Threading.ThreadAbortException
         Throw
      Catch excError As Exception
         Throw New ApplicationException("clsDbilnkTaskItems.GetDataSet: Error retrieving data from table ""ilnkTaskItems"": " & excError.Message, excError)
      End Try
   End Function

   ''' <summary>
   ''' Data set form of GetDataTableLike: string values use LIKE and everything else uses equality.
   ''' </summary>
   Friend Shared Function GetDataSetLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsilnkTaskItems
      Try
         Dim ColumnNames As New List(Of String)
         Dim strSQL As String = "SELECT [ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity], [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked] FROM [ilnkTaskItems]"
         For Each spParam As SqlClient.SqlParameter In aspParams
            If Not spParam.ParameterName.StartsWith("@") Then
               Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
            Else
               ' This is the same runtime-type test as in the other Like methods, so changing how
               ' string values are matched means changing all four Like methods together.
               If TypeOf (spParam.Value) Is String Then
                  ColumnNames.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
               Else
                  ColumnNames.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
               End If
            End If
         Next

         If ColumnNames.Count > 0 Then
            strSQL += " WHERE " & Join(ColumnNames.ToArray, " AND ")
         End If
         Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
            scCommand.Parameters.AddRange(aspParams)
            Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
               Dim dsSet As New clsDsilnkTaskItems
               sdaAdapter.Fill(dsSet, "ilnkTaskItems")
               Return dsSet
            End Using
         End Using
      Catch excError As Threading.ThreadAbortException
         Throw
      Catch excError As Exception
         Throw New ApplicationException("clsDbilnkTaskItems.GetDataSet: Error retrieving data from table ""ilnkTaskItems"": " & excError.Message, excError)
      End Try
   End Function

   ''' <summary>
   ''' Data set form of GetDataTableLikeSort.
   ''' </summary>
   Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsilnkTaskItems
      Try
         Dim ColumnNames As New List(Of String)
         Dim strSQL As String = "SELECT [ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity], [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked] FROM [ilnkTaskItems]"
         For Each spParam As SqlClient.SqlParameter In aspParams
            If Not spParam.ParameterName.StartsWith("@") Then
               Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
            Else
               If TypeOf (spParam.Value) Is String Then
                  ColumnNames.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
               Else
                  ColumnNames.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
               End If
            End If
         Next

         If ColumnNames.Count > 0 Then
            strSQL += " WHERE " & Join(ColumnNames.ToArray, " AND ")
         End If
         ' Fill adds rows to the set's table in the order the server returns them, so the
         ' requested sort holds when the rows are read by index.
         strSQL += " ORDER BY " & CheckOrderBy(strOrderBy)
         Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
            scCommand.Parameters.AddRange(aspParams)
            Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
               Dim dsSet As New clsDsilnkTaskItems
               sdaAdapter.Fill(dsSet, "ilnkTaskItems")
               Return dsSet
            End Using
         End Using
      Catch excError As Threading.ThreadAbortException
         Throw
      Catch excError As Exception
         Throw New ApplicationException("clsDbilnkTaskItems.GetDataSet: Error retrieving data from table ""ilnkTaskItems"": " & excError.Message, excError)
      End Try
   End Function

#End Region

End Class
