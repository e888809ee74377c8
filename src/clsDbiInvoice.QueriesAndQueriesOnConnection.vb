' Reads rows of the iInvoice table from SQL Server in two ways: into a new typed clsDsiInvoice
' dataset, or, in the GetDataRow family, as the first matching row. The dataset methods open and
' close their own connection from ApplicationVariables.gConnectionString, while the GetDataRow
' methods use a connection the caller supplies and keeps. Filter methods turn each SqlParameter
' named "@X" into a "[X] = @X" test, and the Like variants use "[X] LIKE @X" when the value is a
' String; tests are joined with AND, so parameter names must equal column names. Sort variants
' append an ORDER BY built by FormatInvoiceOrderBy, which accepts only the ten selected columns.
' Every failure except ThreadAbortException surfaces as an ApplicationException that carries the
' original as InnerException.
Imports System.Data.SqlClient
Imports System.Threading

Partial Friend NotInheritable Class clsDbiInvoice

   ''' <summary>
   ''' Turns a caller's comma-separated sort list into an ORDER BY body built only from known column
   ''' names and fixed keywords. For example "invoicedate desc, [JobID]" splits into "invoicedate
   ''' desc" and " [JobID]". The first term matches InvoiceDate case-insensitively and gains "
   ''' DESC"; the second has its brackets stripped and matches JobID. The result is "[InvoiceDate]
   ''' DESC, [JobID]". Any bad term throws an ApplicationException, which the calling methods wrap
   ''' again.
   ''' </summary>
   Private Shared Function FormatInvoiceOrderBy(ByVal strOrderBy As String) As String

      ' The same ten columns, in the same order, that every SELECT in this class returns; a sort
      ' column must appear here to be accepted.
      Dim astrColumns As String() = {"InvoiceID", "InvoiceDate", "InvoiceNumber", "InvoiceLine", "InvoiceDescription", "InvoiceQuantity", "InvoiceAmount", "JobID", "ContactID", "InvoiceOrderNumber"}
      Dim lstTerms As New List(Of String)
      ' Splitting on commas means an empty string, a doubled comma or a trailing comma yields an
      ' empty term, which the length check below rejects; a Nothing argument fails here with a
      ' NullReferenceException.
      For Each strTerm As String In strOrderBy.Split(","c)
         ' Spaces, tabs and line breaks all separate the column from an optional direction, and
         ' RemoveEmptyEntries lets several of them sit in a row. A term must therefore have one or
         ' two words, so "InvoiceDate DESC extra" is refused.
         Dim astrParts As String() = strTerm.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
         If astrParts.Length < 1 OrElse astrParts.Length > 2 Then Throw New ApplicationException("Invalid sort term: " + strTerm)
         Dim strColumn As String = astrParts(0)
         ' One pair of enclosing brackets is removed, so "[InvoiceAmount]" and "InvoiceAmount" are
         ' treated alike; a lone or unbalanced bracket is left in place and then fails the lookup.
         If strColumn.Length >= 2 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") Then strColumn = strColumn.Substring(1, strColumn.Length - 2)
         Dim strMatch As String = Nothing
         ' Matching is ordinal and case-insensitive, and the spelling from the list is kept, so
         ' "jobid" is written out as "[JobID]". The list holds no duplicates, so at most one entry
         ' can match.
         For Each strKnown As String In astrColumns
            If String.Equals(strKnown, strColumn, StringComparison.OrdinalIgnoreCase) Then strMatch = strKnown
         Next
         ' The error quotes the caller's original token, brackets included, so the refused text is
         ' visible as given.
         If strMatch Is Nothing Then Throw New ApplicationException("Invalid sort column: " + astrParts(0))
         ' The output is rebuilt from the known name, never from the caller's text.
         Dim strSortTerm As String = "[" + strMatch + "]"
         If astrParts.Length = 2 Then
            ' Only ASC or DESC, in any case, is allowed, and it is upper-cased on output; with no
            ' direction SQL Server sorts that column ascending.
            If String.Equals(astrParts(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(astrParts(1), "DESC", StringComparison.OrdinalIgnoreCase) Then
               strSortTerm += " " + astrParts(1).ToUpperInvariant()
            Else
               Throw New ApplicationException("Invalid sort direction: " + astrParts(1))
            End If
         End If
         lstTerms.Add(strSortTerm)
      Next
      ' Terms keep the caller's order and are joined with a comma and a space.
      Return Join(lstTerms.ToArray, ", ")

   End Function

   ''' <summary>
   ''' Returns a new clsDsiInvoice whose iInvoice table holds every row that matches all the given
   ''' parameters by equality, sorted by strOrderBy. With no parameters the WHERE clause is omitted
   ''' and the whole table is returned in the requested order.
   ''' </summary>
   Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams As SqlParameter()) As clsDsiInvoice

      Try
         ' Build query terms

         Dim lstCriteria As New List(Of String)
         For Each aspThisParam As SqlParameter In aspParams
            ' Column names are taken from parameter names, so each name must start with "@". The
            ' check runs before any connection is opened, and the catch below wraps its exception
            ' like any other failure.
            If Not aspThisParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + aspThisParam.ParameterName)
            ' Trim removes "@" from both ends, so "@JobID" becomes the test "[JobID] = @JobID";
            ' the same parameter object later supplies the value once it is added to the command.
            lstCriteria.Add("[" + aspThisParam.ParameterName.Trim("@"c) + "] = " + aspThisParam.ParameterName)
         Next
         Dim strCriteria As String = ""
         ' Two parameters @JobID and @ContactID give " WHERE [JobID] = @JobID AND [ContactID] =
         ' @ContactID"; with no parameters the string stays empty.
         If lstCriteria.Count > 0 Then strCriteria = " WHERE " + Join(lstCriteria.ToArray, " AND ")
         Dim strSQL As String
         ' FormatInvoiceOrderBy runs inside the Try, so a bad sort string is reported with this
         ' method's error prefix.
         strSQL = "SELECT [InvoiceID], [InvoiceDate], [InvoiceNumber], [InvoiceLine], [InvoiceDescription], [InvoiceQuantity], [InvoiceAmount], [JobID], [ContactID], [InvoiceOrderNumber] FROM [iInvoice]" + strCriteria + " ORDER BY " + FormatInvoiceOrderBy(strOrderBy)

         ' Execute query

         Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
            ' The connection is opened before Fill, so it stays open for the fill and is closed
            ' either by the Close call or, on an exception, when the Using block disposes it.
            scConnection.Open()
            Using scCommand As New SqlCommand(strSQL, scConnection)
               ' The caller's SqlParameter objects themselves are attached to this command and
               ' supply the values for the placeholders written above.
               scCommand.Parameters.AddRange(aspParams)
               Using daAdapter As New SqlDataAdapter(scCommand)
                  Dim dstData As New clsDsiInvoice
                  ' Fill loads the result into the dataset's table named iInvoice; an empty result
                  ' still returns the dataset, with that table empty.
                  daAdapter.Fill(dstData, "iInvoice")
                  ' Assigning to the function name sets the return value; the Using blocks still
                  ' dispose the adapter, command and connection as the method exits.
                  GetDataSetSort = dstData
               End Using
            End Using
            scConnection.Close()
         End Using
      Catch exThisException As ThreadAbortException
         ' Rethrow ThreadAbortException is part of the routine. Don't wrap and throw as ApplicationException
         Throw
      Catch exThisException As Exception
         ' Any other exception, including the validation errors above and server errors such as an
         ' unknown column, becomes an ApplicationException. It prefixes the message and keeps the
         ' original as InnerException.
         Throw New ApplicationException("clsDbiInvoice.GetDataSet: Error retrieving data from table ""iInvoice"": " + exThisException.Message, exThisException)
      End Try

   End Function

   Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams As SqlParameter()) As clsDsiInvoice

      Try
         ' Build query terms

         Dim lstCriteria As New List(Of String)
         For Each aspThisParam As SqlParameter In aspParams
            If Not aspThisParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + aspThisParam.ParameterName)
            ' The choice depends only on the runtime type of Value: Guids, numbers, dates, Nothing
            ' and DBNull all fall through to equality.
            If TypeOf aspThisParam.Value Is String Then
               ' NOTE: Since release notes for SQL Server 2000 Service Pack 4 indicate improved performance of string LIKE operators, use them for (character) string parameters
               lstCriteria.Add("[" + aspThisParam.ParameterName.Trim("@"c) + "] LIKE " + aspThisParam.ParameterName)
            Else
               lstCriteria.Add("[" + aspThisParam.ParameterName.Trim("@"c) + "] = " + aspThisParam.ParameterName)
            End If
         Next
         Dim strCriteria As String = ""
         If lstCriteria.Count > 0 Then strCriteria = " WHERE " + Join(lstCriteria.ToArray, " AND ")
         Dim strSQL As String
         ' No ORDER BY is appended, so the sort-term validation never runs on this path.
         strSQL = "SELECT [InvoiceID], [InvoiceDate], [InvoiceNumber], [InvoiceLine], [InvoiceDescription], [InvoiceQuantity], [InvoiceAmount], [JobID], [ContactID], [InvoiceOrderNumber] FROM [iInvoice]" + strCriteria

         ' Execute query

         Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
            scConnection.Open()
            Using scCommand As New SqlCommand(strSQL, scConnection)
               ' Values reach the server only through parameters; the text of a String value is
               ' never placed into strSQL.
               scCommand.Parameters.AddRange(aspParams)
               Using daAdapter As New SqlDataAdapter(scCommand)
                  Dim dstData As New clsDsiInvoice
                  daAdapter.Fill(dstData, "iInvoice")
                  GetDataSetLike = dstData
               End Using
            End Using
            scConnection.Close()
         End Using
      Catch exThisException As ThreadAbortException
         ' Rethrow ThreadAbortException is part of the routine. Don't wrap and throw as ApplicationException
         Throw
      Catch exThisException As Exception
         Throw New ApplicationException("clsDbiInvoice.GetDataSet: Error retrieving data from table ""iInvoice"": " + exThisException.Message, exThisException)
      End Try

   End Function

   ''' <summary>
   ''' Combines the LIKE-for-strings filter of GetDataSetLike with the validated ORDER BY of
   ''' GetDataSetSort; with no parameters it returns the whole table sorted.
   ''' </summary>
   Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams As SqlParameter()) As clsDsiInvoice

      Try
         ' Build query terms

         Dim lstCriteria As New List(Of String)
         For Each aspThisParam As SqlParameter In aspParams
            If Not aspThisParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + aspThisParam.ParameterName)
            If TypeOf aspThisParam.Value Is String Then
               ' NOTE: Since release notes for SQL Server 2000 Service Pack 4 indicate improved performance of string LIKE operators, use them for (character) string parameters
               lstCriteria.Add("[" + aspThisParam.ParameterName.Trim("@"c) + "] LIKE " + aspThisParam.ParameterName)
            Else
               lstCriteria.Add("[" + aspThisParam.ParameterName.Trim("@"c) + "] = " + aspThisParam.ParameterName)
            End If
         Next
         Dim strCriteria As String = ""
         If lstCriteria.Count > 0 Then strCriteria = " WHERE " + Join(lstCriteria.ToArray, " AND ")
         Dim strSQL As String
         ' Criteria come before the ORDER BY. For example, @InvoiceDescription set to "%labour%"
         ' with strOrderBy "InvoiceLine" produces "... FROM [iInvoice] WHERE [InvoiceDescription]
         ' LIKE @InvoiceDescription ORDER BY [InvoiceLine]".
         strSQL = "SELECT [InvoiceID], [InvoiceDate], [InvoiceNumber], [InvoiceLine], [InvoiceDescription], [InvoiceQuantity], [InvoiceAmount], [JobID], [ContactID], [InvoiceOrderNumber] FROM [iInvoice]" + strCriteria + " ORDER BY " + FormatInvoiceOrderBy(strOrderBy)

         ' Execute query

         Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
            scConnection.Open()
            Using scCommand As New SqlCommand(strSQL, scConnection)
               scCommand.Parameters.AddRange(aspParams)
               Using daAdapter As New SqlDataAdapter(scCommand)
                  Dim dstData As New clsDsiInvoice
                  daAdapter.Fill(dstData, "iInvoice")
                  GetDataSetLikeSort = dstData
               End Using
            End Using
            scConnection.Close()
         End Using
      Catch exThisException As ThreadAbortException
         ' Rethrow ThreadAbortException is part of the routine. Don't wrap and throw as ApplicationException
         Throw
      Catch exThisException As Exception
         Throw New ApplicationException("clsDbiInvoice.GetDataSet: Error retrieving data from table ""iInvoice"": " + exThisException.Message, exThisException)
      End Try

   End Function

   ''' <summary>
   ''' Loads the rows whose InvoiceID equals the given Guid into a new dataset; a Guid with no
   ''' matching row yields an empty iInvoice table rather than an error.
   ''' </summary>
   Friend Shared Function GetDataSet(ByVal guidInvoiceID As Guid) As clsDsiInvoice

      Try
         ' Build query terms

         Dim strSQL As String
         strSQL = "SELECT [InvoiceID], [InvoiceDate], [InvoiceNumber], [InvoiceLine], [InvoiceDescription], [InvoiceQuantity], [InvoiceAmount], [JobID], [ContactID], [InvoiceOrderNumber] FROM [iInvoice] WHERE [InvoiceID] = @InvoiceID"

         ' Execute query

         Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
            scConnection.Open()
            Using scCommand As New SqlCommand(strSQL, scConnection)
               ' AddWithValue infers the parameter type from the Guid, so the value is sent as a
               ' uniqueidentifier.
               scCommand.Parameters.AddWithValue("@InvoiceID", guidInvoiceID)
               Using daAdapter As New SqlDataAdapter(scCommand)
                  Dim dstData As New clsDsiInvoice
                  daAdapter.Fill(dstData, "iInvoice")
                  GetDataSet = dstData
               End Using
            End Using
            scConnection.Close()
         End Using
      Catch exThisException As ThreadAbortException
         ' Rethrow ThreadAbortException is part of the routine. Don't wrap and throw as ApplicationException
         Throw
      Catch exThisException As Exception
         Throw New ApplicationException("clsDbiInvoice.GetDataSet: Error retrieving data from table ""iInvoice"": " + exThisException.Message, exThisException)
      End Try

   End Function

   ''' <summary>
   ''' This overload is chosen when the second argument is a Guid rather than SqlParameters. It
   ''' filters on InvoiceID alone and orders the matches by strOrderBy, and the ordering only
   ''' changes the result when more than one row matches.
   ''' </summary>
   Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal guidInvoiceID As Guid) As clsDsiInvoice

      Try
         ' Build query terms

         Dim strSQL As String
         strSQL = "SELECT [InvoiceID], [InvoiceDate], [InvoiceNumber], [InvoiceLine], [InvoiceDescription], [InvoiceQuantity], [InvoiceAmount], [JobID], [ContactID], [InvoiceOrderNumber] FROM [iInvoice] WHERE [InvoiceID] = @InvoiceID ORDER BY " + FormatInvoiceOrderBy(strOrderBy)

         ' Execute query

         Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
            scConnection.Open()
            Using scCommand As New SqlCommand(strSQL, scConnection)
               scCommand.Parameters.AddWithValue("@InvoiceID", guidInvoiceID)
               Using daAdapter As New SqlDataAdapter(scCommand)
                  Dim dstData As New clsDsiInvoice
                  daAdapter.Fill(dstData, "iInvoice")
                  GetDataSetSort = dstData
               End Using
            End Using
            scConnection.Close()
         End Using
      Catch exThisException As ThreadAbortException
         ' Rethrow ThreadAbortException is part of the routine. Don't wrap and throw as ApplicationException
         Throw
      Catch exThisException As Exception
         Throw New ApplicationException("clsDbiInvoice.GetDataSet: Error retrieving data from table ""iInvoice"": " + exThisException.Message, exThisException)
      End Try

   End Function

   ''' <summary>
   ''' Runs the same InvoiceID query as GetDataSet(Guid) and returns the whole dataset rather than a
   ''' single row, so every matching row is included.
   ''' </summary>
   Friend Shared Function GetRecord(ByVal guidInvoiceID As Guid) As clsDsiInvoice

      Try
         ' Build query terms

         Dim strSQL As String
         strSQL = "SELECT [InvoiceID], [InvoiceDate], [InvoiceNumber], [InvoiceLine], [InvoiceDescription], [InvoiceQuantity], [InvoiceAmount], [JobID], [ContactID], [InvoiceOrderNumber] FROM [iInvoice] WHERE [InvoiceID] = @InvoiceID"

         ' Execute query

         Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
            scConnection.Open()
            Using scCommand As New SqlCommand(strSQL, scConnection)
               scCommand.Parameters.AddWithValue("@InvoiceID", guidInvoiceID)
               Using daAdapter As New SqlDataAdapter(scCommand)
                  Dim dstData As New clsDsiInvoice
                  daAdapter.Fill(dstData, "iInvoice")
                  GetRecord = dstData
               End Using
            End Using
            scConnection.Close()
         End Using
      Catch exThisException As ThreadAbortException
         ' Rethrow ThreadAbortException is part of the routine. Don't wrap and throw as ApplicationException
         Throw
      Catch exThisException As Exception
         Throw New ApplicationException("clsDbiInvoice.GetRecord: Error retrieving data from table ""iInvoice"": " + exThisException.Message, exThisException)
      End Try

   End Function

   ''' <summary>
   ''' Uses the equality-only filter of GetDataSetSort without ordering. Every matching row is
   ''' loaded into the returned dataset, and with no parameters every row of the table is loaded.
   ''' </summary>
   Friend Shared Function GetRecord(ByVal ParamArray aspParams As SqlParameter()) As clsDsiInvoice

      Try
         ' Build query terms

         Dim lstCriteria As New List(Of String)
         For Each aspThisParam As SqlParameter In aspParams
            If Not aspThisParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + aspThisParam.ParameterName)
            lstCriteria.Add("[" + aspThisParam.ParameterName.Trim("@"c) + "] = " + aspThisParam.ParameterName)
         Next
         Dim strCriteria As String = ""
         If lstCriteria.Count > 0 Then strCriteria = " WHERE " + Join(lstCriteria.ToArray, " AND ")
         Dim strSQL As String
         strSQL = "SELECT [InvoiceID], [InvoiceDate], [InvoiceNumber], [InvoiceLine], [InvoiceDescription], [InvoiceQuantity], [InvoiceAmount], [JobID], [ContactID], [InvoiceOrderNumber] FROM [iInvoice]" + strCriteria

         ' Execute query

         Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
            scConnection.Open()
            Using scCommand As New SqlCommand(strSQL, scConnection)
               scCommand.Parameters.AddRange(aspParams)
               Using daAdapter As New SqlDataAdapter(scCommand)
                  Dim dstData As New clsDsiInvoice
                  daAdapter.Fill(dstData, "iInvoice")
                  GetRecord = dstData
               End Using
            End Using
            scConnection.Close()
         End Using
      Catch exThisException As ThreadAbortException
         ' Rethrow ThreadAbortException is part of the routine. Don't wrap and throw as ApplicationException
         Throw
      Catch exThisException As Exception
         Throw New ApplicationException("clsDbiInvoice.GetRecord: Error retrieving data from table ""iInvoice"": " + exThisException.Message, exThisException)
      End Try

   End Function

   ''' <summary>
   ''' Runs the same query as GetDataSetLike and returns every matching row in a new dataset; string
   ''' parameters match by LIKE, and all others match by equality.
   ''' </summary>
   Friend Shared Function GetRecordLike(ByVal ParamArray aspParams As SqlParameter()) As clsDsiInvoice

      Try
         ' Build query terms

         Dim lstCriteria As New List(Of String)
         For Each aspThisParam As SqlParameter In aspParams
            If Not aspThisParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + aspThisParam.ParameterName)
            If TypeOf aspThisParam.Value Is String Then
               ' NOTE: Since release notes for SQL Server 2000 Service Pack 4 indicate improved performance of string LIKE operators, use them for (character) string parameters
               lstCriteria.Add("[" + aspThisParam.ParameterName.Trim("@"c) + "] LIKE " + aspThisParam.ParameterName)
            Else
               lstCriteria.Add("[" + aspThisParam.ParameterName.Trim("@"c) + "] = " + aspThisParam.ParameterName)
            End If
         Next
         Dim strCriteria As String = ""
         If lstCriteria.Count > 0 Then strCriteria = " WHERE " + Join(lstCriteria.ToArray, " AND ")
         Dim strSQL As String
         strSQL = "SELECT [InvoiceID], [InvoiceDate], [InvoiceNumber], [InvoiceLine], [InvoiceDescription], [InvoiceQuantity], [InvoiceAmount], [JobID], [ContactID], [InvoiceOrderNumber] FROM [iInvoice]" + strCriteria

         ' Execute query

         Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
            scConnection.Open()
            Using scCommand As New SqlCommand(strSQL, scConnection)
               scCommand.Parameters.AddRange(aspParams)
               Using daAdapter As New SqlDataAdapter(scCommand)
                  Dim dstData As New clsDsiInvoice
                  daAdapter.Fill(dstData, "iInvoice")
                  GetRecordLike = dstData
               End Using
            End Using
            scConnection.Close()
         End Using
      Catch exThisException As ThreadAbortException
         ' Rethrow ThreadAbortException is part of the routine. Don't wrap and throw as ApplicationException
         Throw
      Catch exThisException As Exception
         Throw New ApplicationException("clsDbiInvoice.GetRecord: Error retrieving data from table ""iInvoice"": " + exThisException.Message, exThisException)
      End Try

   End Function

   ''' <summary>
   ''' Reads the entire table through the caller's connection and returns its first row, or Nothing
   ''' when the table is empty. Because no ORDER BY is sent, the server decides which row comes
   ''' first. The connection is never opened or closed here: SqlDataAdapter.Fill opens a closed
   ''' connection only for the fill and leaves an already open one open.
   ''' </summary>
   Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDriInvoice

      Dim driData As clsDriInvoice = Nothing
      Try
         ' Build query terms

         Dim strSQL As String
         strSQL = "SELECT [InvoiceID], [InvoiceDate], [InvoiceNumber], [InvoiceLine], [InvoiceDescription], [InvoiceQuantity], [InvoiceAmount], [JobID], [ContactID], [InvoiceOrderNumber] FROM [iInvoice]"

         ' Execute query

         Using scCommand As New SqlCommand(strSQL, scConnection)
            Using daAdapter As New SqlDataAdapter(scCommand)
               Using dtData As New clsDtiInvoice
                  ' Every row of the table is fetched into memory, even though only the first is
                  ' kept.
                  daAdapter.Fill(dtData)
                  If dtData.Rows.Count > 0 Then
                     ' Only the first row is kept; any further rows go out of reach along with
                     ' dtData.
                     driData = dtData.Rows(0)
                  End If
               End Using
            End Using
         End Using
      Catch exThisException As ThreadAbortException
         ' Rethrow ThreadAbortException is part of the routine. Don't wrap and throw as ApplicationException
         Throw
      Catch exThisException As Exception
         Throw New ApplicationException("clsDbiInvoice.GetDataRow: Error retrieving data from table ""iInvoice"": " + exThisException.Message, exThisException)
      End Try

      ' driData stays Nothing unless a row was found, so callers must test for Nothing before
      ' using it.
      Return driData

   End Function

   ''' <summary>
   ''' Builds the equality filter as in GetDataSetSort but runs it on the caller's connection, and
   ''' returns the first matching row or Nothing.
   ''' </summary>
   Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams As SqlParameter()) As clsDriInvoice

      Dim driData As clsDriInvoice = Nothing
      Try
         ' Build query terms

         Dim lstCriteria As New List(Of String)
         For Each aspThisParam As SqlParameter In aspParams
            If Not aspThisParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + aspThisParam.ParameterName)
            lstCriteria.Add("[" + aspThisParam.ParameterName.Trim("@"c) + "] = " + aspThisParam.ParameterName)
         Next
         Dim strCriteria As String = ""
         If lstCriteria.Count > 0 Then strCriteria = " WHERE " + Join(lstCriteria.ToArray, " AND ")
         Dim strSQL As String
         strSQL = "SELECT [InvoiceID], [InvoiceDate], [InvoiceNumber], [InvoiceLine], [InvoiceDescription], [InvoiceQuantity], [InvoiceAmount], [JobID], [ContactID], [InvoiceOrderNumber] FROM [iInvoice]" + strCriteria

         ' Execute query

         Using scCommand As New SqlCommand(strSQL, scConnection)
            ' The caller's parameters supply the values; a parameter whose name is not a column of
            ' iInvoice fails on the server and is reported as an ApplicationException.
            scCommand.Parameters.AddRange(aspParams)
            Using daAdapter As New SqlDataAdapter(scCommand)
               Using dtData As New clsDtiInvoice
                  daAdapter.Fill(dtData)
                  If dtData.Rows.Count > 0 Then
                     driData = dtData.Rows(0)
                  End If
               End Using
            End Using
         End Using
      Catch exThisException As ThreadAbortException
         ' Rethrow ThreadAbortException is part of the routine. Don't wrap and throw as ApplicationException
         Throw
      Catch exThisException As Exception
         Throw New ApplicationException("clsDbiInvoice.GetDataRow: Error retrieving data from table ""iInvoice"": " + exThisException.Message, exThisException)
      End Try

      Return driData

   End Function

   Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams As SqlParameter()) As clsDriInvoice

      Dim driData As clsDriInvoice = Nothing
      Try
         ' Build query terms

         Dim lstCriteria As New List(Of String)
         For Each aspThisParam As SqlParameter In aspParams
            If Not aspThisParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + aspThisParam.ParameterName)
            If TypeOf aspThisParam.Value Is String Then
               ' NOTE: Since release notes for SQL Server 2000 Service Pack 4 indicate improved performance of string LIKE operators, use them for (character) string parameters
               lstCriteria.Add("[" + aspThisParam.ParameterName.Trim("@"c) + "] LIKE " + aspThisParam.ParameterName)
            Else
               lstCriteria.Add("[" + aspThisParam.ParameterName.Trim("@"c) + "] = " + aspThisParam.ParameterName)
            End If
         Next
         Dim strCriteria As String = ""
         If lstCriteria.Count > 0 Then strCriteria = " WHERE " + Join(lstCriteria.ToArray, " AND ")
         Dim strSQL As String
         strSQL = "SELECT [InvoiceID], [InvoiceDate], [InvoiceNumber], [InvoiceLine], [InvoiceDescription], [InvoiceQuantity], [InvoiceAmount], [JobID], [ContactID], [InvoiceOrderNumber] FROM [iInvoice]" + strCriteria

         ' Execute query

         Using scCommand As New SqlCommand(strSQL, scConnection)
            scCommand.Parameters.AddRange(aspParams)
            Using daAdapter As New SqlDataAdapter(scCommand)
               Using dtData As New clsDtiInvoice
                  daAdapter.Fill(dtData)
                  If dtData.Rows.Count > 0 Then
                     driData = dtData.Rows(0)
                  End If
               End Using
            End Using
         End Using
      Catch exThisException As ThreadAbortException
         ' Rethrow ThreadAbortException is part of the routine. Don't wrap and throw as ApplicationException
         Throw
      Catch exThisException As Exception
         Throw New ApplicationException("clsDbiInvoice.GetDataRow: Error retrieving data from table ""iInvoice"": " + exThisException.Message, exThisException)
      End Try

      Return driData

   End Function

   ''' <summary>
   ''' Fetches the row with the given InvoiceID through the caller's connection, and returns Nothing
   ''' when no row has that ID.
   ''' </summary>
   Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal guidInvoiceID As Guid) As clsDriInvoice

      Dim driData As clsDriInvoice = Nothing
      Try
         ' Build query terms

         Dim strSQL As String
         strSQL = "SELECT [InvoiceID], [InvoiceDate], [InvoiceNumber], [InvoiceLine], [InvoiceDescription], [InvoiceQuantity], [InvoiceAmount], [JobID], [ContactID], [InvoiceOrderNumber] FROM [iInvoice] WHERE [InvoiceID] = @InvoiceID"

         ' Execute query

         Using scCommand As New SqlCommand(strSQL, scConnection)
            scCommand.Parameters.AddWithValue("@InvoiceID", guidInvoiceID)
            Using daAdapter As New SqlDataAdapter(scCommand)
               Using dtData As New clsDtiInvoice
                  daAdapter.Fill(dtData)
                  If dtData.Rows.Count > 0 Then
                     driData = dtData.Rows(0)
                  End If
               End Using
            End Using
         End Using
      Catch exThisException As ThreadAbortException
         ' Rethrow ThreadAbortException is part of the routine. Don't wrap and throw as ApplicationException
         Throw
      Catch exThisException As Exception
         Throw New ApplicationException("clsDbiInvoice.GetDataRow: Error retrieving data from table ""iInvoice"": " + exThisException.Message, exThisException)
      End Try

      ' When several rows share the InvoiceID, only the first one filled into dtData is returned.
      Return driData

   End Function

End Class
