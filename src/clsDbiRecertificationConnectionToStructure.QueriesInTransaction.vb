' Reads rows of the iRecertificationConnectionToStructure table over the caller's open connection
' and transaction, and returns them as a single typed row, a typed table or a typed data set.
' Every method selects the same four columns. They differ only in how they filter (no filter, by
' ID, by exact-match parameters, or by LIKE for string parameters) and in whether they append a
' caller-supplied ORDER BY, which is first checked against a character whitelist. Filter
' parameters also serve as column names: each '@Name' becomes a [Name] condition, and all
' conditions are joined with AND. Failures other than thread aborts reach the caller as an
' ApplicationException that wraps the original error.
Option Strict On
Option Explicit On
Imports System.Data.SqlClient
Partial Friend NotInheritable Class clsDbiRecertificationConnectionToStructure
    ''' <summary>
    ''' Builds a filtered SELECT from the given parameters and returns the first matching row as a
    ''' typed row, or Nothing when nothing matches. With no parameters there is no WHERE clause, so
    ''' the first row of the whole table comes back in whatever order the server returns it.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDriRecertificationConnectionToStructure
        Dim drReturn As clsDriRecertificationConnectionToStructure = Nothing

        Try

            ' Holds one condition per parameter; they are joined with AND below, so a row matches
            ' only if every condition holds.
            Dim strWhere As New List(Of String)
            Dim sp As SqlParameter
            Dim strSQL As String = _
               "SELECT [RecertificationConnectionToStructureID], " & _
                  "[RecertificationConnectionToStructure], " & _
                  "[RecertificationConnectionToStructureOrder], " & _
                  "[RecertificationConnectionToStructureIsActive] " & _
               "FROM [iRecertificationConnectionToStructure]"

            For Each sp In aspParams
               ' The name must start with '@' because it is used both as the placeholder in the
               ' SQL text and, once stripped, as the column name. This exception is raised inside
               ' the Try, so it reaches the caller wrapped in the ApplicationException below.
               If Not sp.ParameterName.StartsWith("@") Then
                  Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
               End If
               ' String values are compared with LIKE so the caller can put % or _ wildcards in
               ' the value; without wildcards, LIKE behaves as an equality test. The check looks
               ' at the value's .NET type, so a SqlString value is not a String and gets '='
               ' instead.
               If TypeOf sp.Value Is String Then
                  ' Trim removes '@' from both ends of the name, so
                  ' '@RecertificationConnectionToStructure' holding 'Roof%' yields
                  ' "[RecertificationConnectionToStructure] LIKE
                  ' @RecertificationConnectionToStructure". The stripped name must match a column
                  ' of the table, or the server rejects the query.
                  strWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
               Else
                  strWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
               End If
            Next sp

            ' Add the WHERE condition to the command text
            If strWhere.Count > 0 Then
               ' Two parameters give, for example, " WHERE
               ' [RecertificationConnectionToStructureIsActive] =
               ' @RecertificationConnectionToStructureIsActive AND
               ' [RecertificationConnectionToStructure] LIKE
               ' @RecertificationConnectionToStructure". The leading space keeps the clause apart
               ' from the table name.
               strSQL &= " WHERE " & Join(strWhere.ToArray, " AND ")
            End If

            ' Passing the caller's transaction lets the read run inside it; SqlCommand refuses to
            ' execute on a connection with a pending local transaction unless its Transaction is
            ' set. The same parameter objects used to build the WHERE text are attached to this
            ' command, so the placeholders and the collection always agree. AddRange rejects a
            ' parameter that already belongs to another command's collection.
            Using cmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)
               ' Add the WHERE parameters
               cmdSelect.Parameters.AddRange(aspParams)

               ' open the table
               Using adSelect As New SqlDataAdapter(cmdSelect)
                  ' create the DataTabel
                  Using tblSelect As New clsDtiRecertificationConnectionToStructure
                     ' read the data
                     adSelect.Fill(tblSelect)
                     ' at least one row must return 
                     If tblSelect.Rows.Count > 0 Then
                        ' The typed table creates typed rows, so the cast holds. Only row 0 is
                        ' kept, and any further matches are ignored.
                        drReturn = CType(tblSelect.Rows(0), clsDriRecertificationConnectionToStructure)
                     End If
                     ' close the tables 
                  End Using
               End Using
            End Using

         Catch thr As System.Threading.ThreadAbortException
            ' Thread aborts are rethrown unchanged rather than wrapped like other errors.
            Throw
         Catch ex As Exception
            ' Every other error is wrapped with the table name and kept as InnerException,
            ' including the '@' check above and any SQL or connection failure. Callers therefore
            ' see an ApplicationException for any failure here.
            Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.GetDataRow: " & _
               "Error retrieving data from table ""iRecertificationConnectionToStructure"": " & _
               ex.Message, ex)
         End Try

      ' Nothing when the query returned no rows.
      Return drReturn
      End Function

    ''' <summary>
    ''' Looks up a row by its ID inside the caller's transaction. Returns Nothing if no row has that
    ''' ID, or the first row returned if more than one does.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidRecertificationConnectionToStructureID As System.Guid) As clsDriRecertificationConnectionToStructure
        Dim drReturn As clsDriRecertificationConnectionToStructure = Nothing

        Try

            Dim strSQL As String = _
               "SELECT [RecertificationConnectionToStructureID], " & _
                  "[RecertificationConnectionToStructure], " & _
                  "[RecertificationConnectionToStructureOrder], " & _
                  "[RecertificationConnectionToStructureIsActive] " & _
               "FROM [iRecertificationConnectionToStructure] " & _
               "WHERE [RecertificationConnectionToStructureID] = @RecertificationConnectionToStructureID"

            ' The ID is passed as a parameter rather than concatenated into the text. AddWithValue
            ' infers uniqueidentifier from System.Guid, so the value reaches the server typed.
            Using cmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)

               ' add the primary key parameter
               cmdSelect.Parameters.AddWithValue("@RecertificationConnectionToStructureID", guidRecertificationConnectionToStructureID)

               ' open the table
               Using adSelect As New SqlDataAdapter(cmdSelect)
                  ' create the DataTabel
                  Using tblSelect As New clsDtiRecertificationConnectionToStructure
                     ' read the data
                     adSelect.Fill(tblSelect)
                     ' at least one row must return 
                     If tblSelect.Rows.Count > 0 Then
                        ' Same first-row rule as GetDataRowLike.
                        drReturn = CType(tblSelect.Rows(0), clsDriRecertificationConnectionToStructure)
                     End If
                     ' close the tables 
                  End Using
               End Using
            End Using

         Catch thr As System.Threading.ThreadAbortException
            Throw
         Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.GetDataRow: " & _
               "Error retrieving data from table ""iRecertificationConnectionToStructure"": " & _
               ex.Message, ex)
         End Try

      Return drReturn
      End Function

    ''' <summary>
    ''' Returns every row of the table, unordered, in a new typed table. An empty source table
    ''' yields an empty table, not Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDtiRecertificationConnectionToStructure
        Dim dtReturn As clsDtiRecertificationConnectionToStructure

        Try

            Dim strSQL As String = _
               "SELECT [RecertificationConnectionToStructureID], " & _
                  "[RecertificationConnectionToStructure], " & _
                  "[RecertificationConnectionToStructureOrder], " & _
                  "[RecertificationConnectionToStructureIsActive] " & _
               "FROM [iRecertificationConnectionToStructure]"

            ' SqlDataAdapter.Fill opens the connection itself if it is closed and closes it again
            ' afterwards. With an active transaction the connection is already open, so Fill
            ' leaves it open.
            Using cmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)

               ' open the table
               Using adSelect As New SqlDataAdapter(cmdSelect)
                  ' create the DataTable
                  dtReturn = New clsDtiRecertificationConnectionToStructure
                  ' read the data
                  adSelect.Fill(dtReturn)
                  ' close the tables 
               End Using
            End Using

         Catch thr As System.Threading.ThreadAbortException
            Throw
         Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.GetDataTable: " & _
               "Error retrieving data from table ""iRecertificationConnectionToStructure"": " & _
               ex.Message, ex)
         End Try

      ' dtReturn is assigned before this point on every path that gets here, because every failure
      ' path throws.
      Return dtReturn
      End Function

    ''' <summary>
    ''' Returns all rows sorted by caller-written ORDER BY text. The text is inserted into the SQL
    ''' verbatim once it passes the character whitelist below.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDtiRecertificationConnectionToStructure
        Dim dtReturn As clsDtiRecertificationConnectionToStructure

        Try

            ' The pattern admits only word characters, whitespace, square brackets, commas and
            ' periods, and needs at least one character.
            ' '[RecertificationConnectionToStructureOrder] DESC,
            ' [RecertificationConnectionToStructure]' passes; text with a quote, semicolon, hyphen
            ' or parenthesis fails, as does an empty string. A Nothing value makes IsMatch throw,
            ' and that error is wrapped like any other.
            If Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^[\w\s\[\],.]+$") Then
               ' Raised inside the Try, so the caller receives it as the InnerException of an
               ' ApplicationException.
               Throw New ArgumentException("Invalid ORDER BY clause: " & strOrderBy)
            End If

            ' The whitelist checks characters only; the server checks that the named columns exist
            ' and that the clause is valid.
            Dim strSQL As String = _
               "SELECT [RecertificationConnectionToStructureID], " & _
                  "[RecertificationConnectionToStructure], " & _
                  "[RecertificationConnectionToStructureOrder], " & _
                  "[RecertificationConnectionToStructureIsActive] " & _
               "FROM [iRecertificationConnectionToStructure] " & _
               "ORDER BY " & strOrderBy

            Using cmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)

               ' open the table
               Using adSelect As New SqlDataAdapter(cmdSelect)
                  ' create the DataTable
                  dtReturn = New clsDtiRecertificationConnectionToStructure
                  ' read the data
                  adSelect.Fill(dtReturn)
                  ' close the tables 
               End Using
            End Using

         Catch thr As System.Threading.ThreadAbortException
            Throw
         Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.GetDataTable: " & _
               "Error retrieving data from table ""iRecertificationConnectionToStructure"": " & _
               ex.Message, ex)
         End Try

      Return dtReturn
      End Function

    ''' <summary>
    ''' Filters like GetDataTableLike, but every parameter, strings included, is matched with '='.
    ''' Wildcard characters in a string value are therefore compared literally. With no parameters
    ''' there is no WHERE clause and the whole table is returned.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDtiRecertificationConnectionToStructure
        Dim dtReturn As clsDtiRecertificationConnectionToStructure

        Try

            Dim strWhere As New List(Of String)
            Dim sp As SqlParameter
            Dim strSQL As String = _
               "SELECT [RecertificationConnectionToStructureID], " & _
                  "[RecertificationConnectionToStructure], " & _
                  "[RecertificationConnectionToStructureOrder], " & _
                  "[RecertificationConnectionToStructureIsActive] " & _
               "FROM [iRecertificationConnectionToStructure]"

            For Each sp In aspParams
               ' Same '@' rule as in GetDataRowLike: the name with '@' stripped is the column.
               If Not sp.ParameterName.StartsWith("@") Then
                  Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
               End If
               ' '@RecertificationConnectionToStructureIsActive' holding True gives
               ' "[RecertificationConnectionToStructureIsActive] =
               ' @RecertificationConnectionToStructureIsActive".
               strWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next sp

            ' Add the WHERE condition to the command text
            If strWhere.Count > 0 Then
               strSQL &= " WHERE " & Join(strWhere.ToArray, " AND ")
            End If

            ' The parameter objects are attached to this command after their names have been
            ' written into the WHERE text. A parameter already owned by another command's
            ' collection is rejected here and surfaces as a wrapped error.
            Using cmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)
               ' Add the WHERE parameters
               cmdSelect.Parameters.AddRange(aspParams)
               ' open the table
               Using adSelect As New SqlDataAdapter(cmdSelect)
                  ' create the DataTable
                  dtReturn = New clsDtiRecertificationConnectionToStructure
                  ' read the data
                  adSelect.Fill(dtReturn)
                  ' close the tables 
               End Using
            End Using

         Catch thr As System.Threading.ThreadAbortException
            Throw
         Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.GetDataTable: " & _
               "Error retrieving data from table ""iRecertificationConnectionToStructure"": " & _
               ex.Message, ex)
         End Try

      Return dtReturn
      End Function

    ''' <summary>
    ''' Exact-match filter plus ORDER BY. The WHERE text is built first, then the order clause is
    ''' checked and appended, giving SELECT ... WHERE ... ORDER BY ..., the sequence SQL requires.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDtiRecertificationConnectionToStructure
        Dim dtReturn As clsDtiRecertificationConnectionToStructure

        Try

            Dim strWhere As New List(Of String)
            Dim sp As SqlParameter
            Dim strSQL As String = _
               "SELECT [RecertificationConnectionToStructureID], " & _
                  "[RecertificationConnectionToStructure], " & _
                  "[RecertificationConnectionToStructureOrder], " & _
                  "[RecertificationConnectionToStructureIsActive] " & _
               "FROM [iRecertificationConnectionToStructure]"

            For Each sp In aspParams
               If Not sp.ParameterName.StartsWith("@") Then
                  Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
               End If
               strWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next sp

            ' Add the WHERE condition to the command text
            If strWhere.Count > 0 Then
               strSQL &= " WHERE " & Join(strWhere.ToArray, " AND ")
            End If

            ' Same whitelist as in GetDataTableSort. It runs after the WHERE text is built but
            ' before anything is sent, so a rejected order clause means no query reaches the
            ' server.
            If Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^[\w\s\[\],.]+$") Then
               Throw New ArgumentException("Invalid ORDER BY clause: " & strOrderBy)
            End If

            ' add the ORDER BY to the command text
            strSQL &= " ORDER BY " & strOrderBy

            Using cmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)
               ' Add the WHERE parameters
               cmdSelect.Parameters.AddRange(aspParams)
               ' open the table
               Using adSelect As New SqlDataAdapter(cmdSelect)
                  ' create the DataTable
                  dtReturn = New clsDtiRecertificationConnectionToStructure
                  ' read the data
                  adSelect.Fill(dtReturn)
                  ' close the tables 
               End Using
            End Using

         Catch thr As System.Threading.ThreadAbortException
            Throw
         Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.GetDataTable: " & _
               "Error retrieving data from table ""iRecertificationConnectionToStructure"": " & _
               ex.Message, ex)
         End Try

      Return dtReturn
      End Function

    ''' <summary>
    ''' Returns all rows matching the parameters in a new typed table, using LIKE for string values
    ''' and '=' for others. The table is empty, not Nothing, when nothing matches.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDtiRecertificationConnectionToStructure
        Dim dtReturn As clsDtiRecertificationConnectionToStructure

        Try

            Dim strWhere As New List(Of String)
            Dim sp As SqlParameter
            Dim strSQL As String = _
               "SELECT [RecertificationConnectionToStructureID], " & _
                  "[RecertificationConnectionToStructure], " & _
                  "[RecertificationConnectionToStructureOrder], " & _
                  "[RecertificationConnectionToStructureIsActive] " & _
               "FROM [iRecertificationConnectionToStructure]"

            For Each sp In aspParams
               If Not sp.ParameterName.StartsWith("@") Then
                  Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
               End If
               ' As in GetDataRowLike, the value's .NET type decides the operator, not the
               ' parameter's SqlDbType.
               If TypeOf sp.Value Is String Then
                  strWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
               Else
                  strWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
               End If
            Next sp

            ' Add the WHERE condition to the command text
            If strWhere.Count > 0 Then
               strSQL &= " WHERE " & Join(strWhere.ToArray, " AND ")
            End If

            Using cmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)
               ' Add the WHERE parameters
               cmdSelect.Parameters.AddRange(aspParams)
               ' open the table
               Using adSelect As New SqlDataAdapter(cmdSelect)
                  ' create the DataTable
                  dtReturn = New clsDtiRecertificationConnectionToStructure
                  ' read the data
                  adSelect.Fill(dtReturn)
                  ' close the tables 
               End Using
            End Using

         Catch thr As System.Threading.ThreadAbortException
            Throw
         Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.GetDataTable: " & _
               "Error retrieving data from table ""iRecertificationConnectionToStructure"": " & _
               ex.Message, ex)
         End Try

      Return dtReturn
      End Function

    ''' <summary>
    ''' Combines the LIKE filtering of GetDataTableLike with the validated ORDER BY of
    ''' GetDataTableSort. For example, a string parameter on RecertificationConnectionToStructure
    ''' holding 'Base%' with order '[RecertificationConnectionToStructureOrder]' returns rows whose
    ''' text starts with 'Base', sorted by that column.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDtiRecertificationConnectionToStructure
        Dim dtReturn As clsDtiRecertificationConnectionToStructure

        Try

            Dim strWhere As New List(Of String)
            Dim sp As SqlParameter
            Dim strSQL As String = _
               "SELECT [RecertificationConnectionToStructureID], " & _
                  "[RecertificationConnectionToStructure], " & _
                  "[RecertificationConnectionToStructureOrder], " & _
                  "[RecertificationConnectionToStructureIsActive] " & _
               "FROM [iRecertificationConnectionToStructure]"

            For Each sp In aspParams
               If Not sp.ParameterName.StartsWith("@") Then
                  Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
               End If
               If TypeOf sp.Value Is String Then
                  strWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
               Else
                  strWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
               End If
            Next sp

            ' Add the WHERE condition to the command text
            If strWhere.Count > 0 Then
               strSQL &= " WHERE " & Join(strWhere.ToArray, " AND ")
            End If

            ' Checked after the WHERE text is built. If either check fails, the query is never
            ' sent.
            If Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^[\w\s\[\],.]+$") Then
               Throw New ArgumentException("Invalid ORDER BY clause: " & strOrderBy)
            End If

            ' add the ORDER BY to the command text
            strSQL &= " ORDER BY " & strOrderBy

            Using cmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)
               ' Add the WHERE parameters
               cmdSelect.Parameters.AddRange(aspParams)
               ' open the table
               Using adSelect As New SqlDataAdapter(cmdSelect)
                  ' create the DataTable
                  dtReturn = New clsDtiRecertificationConnectionToStructure
                  ' read the data
                  adSelect.Fill(dtReturn)
                  ' close the tables 
               End Using
            End Using

         Catch thr As System.Threading.ThreadAbortException
            Throw
         Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.GetDataTable: " & _
               "Error retrieving data from table ""iRecertificationConnectionToStructure"": " & _
               ex.Message, ex)
         End Try

      Return dtReturn
      End Function

    ''' <summary>
    ''' Returns the rows with the given ID in a typed table instead of a single row. When the ID is
    ''' absent the caller gets an empty table rather than Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidRecertificationConnectionToStructureID As System.Guid) As clsDtiRecertificationConnectionToStructure
        Dim dtReturn As clsDtiRecertificationConnectionToStructure

        Try

            Dim strSQL As String = _
               "SELECT [RecertificationConnectionToStructureID], " & _
                  "[RecertificationConnectionToStructure], " & _
                  "[RecertificationConnectionToStructureOrder], " & _
                  "[RecertificationConnectionToStructureIsActive] " & _
               "FROM [iRecertificationConnectionToStructure] " & _
               "WHERE [RecertificationConnectionToStructureID] = @RecertificationConnectionToStructureID"

            Using cmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)

               ' add the primary key parameter
               cmdSelect.Parameters.AddWithValue("@RecertificationConnectionToStructureID", guidRecertificationConnectionToStructureID)

               ' open the table
               Using adSelect As New SqlDataAdapter(cmdSelect)
                  ' create the DataTable
                  dtReturn = New clsDtiRecertificationConnectionToStructure
                  ' read the data
                  adSelect.Fill(dtReturn)
                  ' close the tables 
               End Using
            End Using

         Catch thr As System.Threading.ThreadAbortException
            Throw
         Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.GetDataTable: " & _
               "Error retrieving data from table ""iRecertificationConnectionToStructure"": " & _
               ex.Message, ex)
         End Try

      Return dtReturn
      End Function

    ''' <summary>
    ''' Key lookup with an ORDER BY. The order text is validated first and placed after the WHERE
    ''' clause, so it only sorts rows that share this ID.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidRecertificationConnectionToStructureID As System.Guid) As clsDtiRecertificationConnectionToStructure
        Dim dtReturn As clsDtiRecertificationConnectionToStructure

        Try

            ' Same character whitelist as the other sorted queries.
            If Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^[\w\s\[\],.]+$") Then
               Throw New ArgumentException("Invalid ORDER BY clause: " & strOrderBy)
            End If

            Dim strSQL As String = _
               "SELECT [RecertificationConnectionToStructureID], " & _
                  "[RecertificationConnectionToStructure], " & _
                  "[RecertificationConnectionToStructureOrder], " & _
                  "[RecertificationConnectionToStructureIsActive] " & _
               "FROM [iRecertificationConnectionToStructure] " & _
               "WHERE [RecertificationConnectionToStructureID] = @RecertificationConnectionToStructureID " & _
               "ORDER BY " & strOrderBy

            Using cmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)

               ' add the primary key parameter
               cmdSelect.Parameters.AddWithValue("@RecertificationConnectionToStructureID", guidRecertificationConnectionToStructureID)

               ' open the table
               Using adSelect As New SqlDataAdapter(cmdSelect)
                  ' create the DataTable
                  dtReturn = New clsDtiRecertificationConnectionToStructure
                  ' read the data
                  adSelect.Fill(dtReturn)
                  ' close the tables 
               End Using
            End Using

         Catch thr As System.Threading.ThreadAbortException
            Throw
         Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.GetDataTable: " & _
               "Error retrieving data from table ""iRecertificationConnectionToStructure"": " & _
               ex.Message, ex)
         End Try

      Return dtReturn
      End Function

    ''' <summary>
    ''' Loads the whole table into a new typed data set.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDsiRecertificationConnectionToStructure
        Dim dsReturn As clsDsiRecertificationConnectionToStructure

        Try

            Dim strSQL As String = _
               "SELECT [RecertificationConnectionToStructureID], " & _
                  "[RecertificationConnectionToStructure], " & _
                  "[RecertificationConnectionToStructureOrder], " & _
                  "[RecertificationConnectionToStructureIsActive] " & _
               "FROM [iRecertificationConnectionToStructure]"

            ' Fill is given the source table name, so the rows go into the set's DataTable of that
            ' name. If the set has no table of that name, Fill adds one.
            Using cmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)

               ' open the table
               Using adSelect As New SqlDataAdapter(cmdSelect)
                  ' create the DataSet
                  dsReturn = New clsDsiRecertificationConnectionToStructure
                  ' read the data
                  adSelect.Fill(dsReturn, "iRecertificationConnectionToStructure")
                  ' close the tables 
               End Using
            End Using

         Catch thr As System.Threading.ThreadAbortException
            Throw
         Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.GetDataSet: " & _
               "Error retrieving data from table ""iRecertificationConnectionToStructure"": " & _
               ex.Message, ex)
         End Try

      Return dsReturn
      End Function

    ''' <summary>
    ''' Data set version of GetDataTableSort: loads all rows, ordered by the validated clause, into
    ''' the set's table named after the source table.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDsiRecertificationConnectionToStructure
        Dim dsReturn As clsDsiRecertificationConnectionToStructure

        Try

            ' Rejected text never becomes part of the SQL string.
            If Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^[\w\s\[\],.]+$") Then
               Throw New ArgumentException("Invalid ORDER BY clause: " & strOrderBy)
            End If

            Dim strSQL As String = _
               "SELECT [RecertificationConnectionToStructureID], " & _
                  "[RecertificationConnectionToStructure], " & _
                  "[RecertificationConnectionToStructureOrder], " & _
                  "[RecertificationConnectionToStructureIsActive] " & _
               "FROM [iRecertificationConnectionToStructure] " & _
               "ORDER BY " & strOrderBy

            ' Rows arrive in ORDER BY sequence and Fill appends them in that sequence, so the row
            ' order in the filled table matches the sort.
            Using cmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)

               ' open the table
               Using adSelect As New SqlDataAdapter(cmdSelect)
                  ' create the DataSet
                  dsReturn = New clsDsiRecertificationConnectionToStructure
                  ' read the data
                  adSelect.Fill(dsReturn, "iRecertificationConnectionToStructure")
                  ' close the tables 
               End Using
            End Using

         Catch thr As System.Threading.ThreadAbortException
            Throw
         Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.GetDataSet: " & _
               "Error retrieving data from table ""iRecertificationConnectionToStructure"": " & _
               ex.Message, ex)
         End Try

      Return dsReturn
      End Function

End Class
