' Reads rows of the iRequestPicking table into typed data sets or single typed rows, building each
' SELECT from the same fixed list of fifteen columns. Filters come either from a Guid key or from
' caller-supplied SqlParameters, whose names become column names in a WHERE clause joined with
' AND; the "Like" variants compare string values with LIKE and all other values with equality.
' Sorted variants pass the caller's ORDER BY text through SafeOrderBy before it is appended.
' GetDataSet, GetRecord and their variants open and dispose their own connection from
' ApplicationVariables.gConnectionString. The GetDataRow methods run on a connection the caller
' supplies and return only the first row, or Nothing.
Option Strict On
Option Explicit On
Option Infer Off

Imports System
Imports System.Collections.Generic
Imports System.Linq
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Threading
Imports CyrofenInventoryBusinessFramework.Data
Imports CyrofenInventoryBusinessFramework.Common

Partial Friend NotInheritable Class clsDbiRequestPicking

  ''' <summary>
  ''' Whitelist for SafeOrderBy. It holds the same fifteen columns that every SELECT here returns,
  ''' so a column added to the queries can only be sorted on once it is also listed here.
  ''' </summary>
  Private Shared ReadOnly astrSortColumns() As String = {"RequestPickingID", "JobID", "TaskID", "ItemID", "RequestPickingDate", "RequestPickingNote", "RequestPickingRequiredDate", "RequestPickingQuantity", "RequestPickingRequestedBy", "RequestPickingPickedBy", "RequestPickingQtyPicked", "RequestPickingCompleteDate", "RequestPickingCourier", "RequestPickingKey", "RequestPickingIsComplete"}

  ' Accepts only known column names, each optionally followed by ASC or DESC.
  Private Shared Function SafeOrderBy(ByVal strOrderBy As String) As String
    ' Terms are split on commas only. A null or empty string yields one empty term, which has zero
    ' words and is rejected, so the sorted methods always need at least one valid column.
    For Each strTerm As String In If(strOrderBy, "").Split(","c)
      ' Words are split on spaces alone, with empty entries dropped, so "JobID   DESC" gives two
      ' words. A term separated by a tab stays one word and fails the column lookup.
      Dim astrWords() As String = strTerm.Trim().Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
      ' A term passes if it has one or two words, its first word names a listed column
      ' (case-insensitive, with surrounding square brackets stripped), and any second word is ASC
      ' or DESC. Example: "[ItemID], JobID desc" passes, while "JobID DESC NULLS" has three words
      ' and fails.
      If astrWords.Length = 0 OrElse astrWords.Length > 2 OrElse _
         Not astrSortColumns.Contains(astrWords(0).Trim("["c, "]"c), StringComparer.OrdinalIgnoreCase) OrElse _
         (astrWords.Length = 2 AndAlso Not (astrWords(1).Equals("ASC", StringComparison.OrdinalIgnoreCase) OrElse astrWords(1).Equals("DESC", StringComparison.OrdinalIgnoreCase))) Then
        ' Inside the sorted query methods, this exception is caught by their general handler and
        ' wrapped again. The caller therefore sees it as the InnerException of a second
        ' ApplicationException.
        Throw New ApplicationException("Invalid sort order: " & strOrderBy)
      End If
    Next
    ' The input is returned unchanged, brackets and casing included, and only after every term has
    ' passed. The SQL therefore gets exactly the text the caller supplied.
    Return strOrderBy
  End Function

  ''' <summary>
  ''' Returns a data set filtered by exact equality on every parameter, sorted by the validated
  ''' ORDER BY text. With no parameters the whole table is returned, still in sorted order.
  ''' </summary>
  Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiRequestPicking
    Try
      Dim strWhere As List(Of String) = New List(Of String)()
      Dim strSQL As String = "SELECT " & _
          "[RequestPickingID], [JobID], [TaskID], [ItemID], [RequestPickingDate], [RequestPickingNote], [RequestPickingRequiredDate], [RequestPickingQuantity], [RequestPickingRequestedBy], [RequestPickingPickedBy], [RequestPickingQtyPicked], [RequestPickingCompleteDate], [RequestPickingCourier], [RequestPickingKey], [RequestPickingIsComplete]" & _
          " FROM [iRequestPicking]"

      ' Each parameter name doubles as the column name. For example, "@JobID" produces "[JobID] =
      ' @JobID", and two parameters give "[JobID] = @JobID AND [TaskID] = @TaskID".
      For Each spPrm As SqlParameter In aspParams
        ' The name is both the SQL placeholder and the source of the column name, so it must carry
        ' the '@' prefix. The check is case-sensitive and runs before any connection is opened.
        If Not spPrm.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spPrm.ParameterName)
        End If
        ' Trim removes '@' from both ends of the name, not only the first character. The column
        ' name then goes into the SQL text inside square brackets, not as a parameter value.
        strWhere.Add("[" & spPrm.ParameterName.Trim("@"c) & "] = " & spPrm.ParameterName)
      Next spPrm
      ' An empty ParamArray leaves the list empty, so no WHERE clause is added and every row
      ' matches.
      If strWhere.Count > 0 Then
        strSQL &= " WHERE " & Join(strWhere.ToArray(), " AND ")
      End If
      ' The ORDER BY is validated after the WHERE clause is built, so a parameter-name error is
      ' reported before a sort-order error.
      strSQL &= " ORDER BY " & SafeOrderBy(strOrderBy)

      ' The connection is disposed by Using even when Return exits early from the inner block.
      ' Disposal also closes it.
      Using scConnection As SqlConnection = New SqlConnection(ApplicationVariables.gConnectionString)
        scConnection.Open()

        Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
          ' A SqlParameter can belong to only one SqlParameterCollection at a time. Parameter
          ' objects already attached to another command cause AddRange to throw.
          scCommand.Parameters.AddRange(aspParams)  ' Attach parameters to SQL command 

          Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)

            Dim dstData As clsDsiRequestPicking = New clsDsiRequestPicking()

            ' The rows go into the data-set table named "iRequestPicking". Fill creates that table
            ' if the typed data set does not already define it.
            sdaAdapter.Fill(dstData, "iRequestPicking")
            ' The data set is returned from inside the Using blocks. The command, adapter and
            ' connection are still disposed on the way out, while the filled data set stays usable
            ' because Fill has already loaded the rows.
            Return dstData
          End Using
        End Using

        scConnection.Close()
      End Using
    Catch taException As ThreadAbortException
      ' This is expected when the application closes, ignoring this exception. '
      Throw
    Catch exError As Exception
      ' Any other failure, including the validation exceptions thrown above, is wrapped with its
      ' original message appended and the original exception kept as InnerException.
      ' ThreadAbortException is caught first, so it is never wrapped.
      Throw New ApplicationException("clsDbiRequestPicking.GetDataSet: Error retrieving data from table ""iRequestPicking"": " & exError.Message, exError)
    End Try
  End Function

  ''' <summary>
  ''' Same filter building as GetDataSetSort, but string values are matched with LIKE and no ORDER
  ''' BY is added, so row order is left to the server.
  ''' </summary>
  Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiRequestPicking
    Try
      Dim strWhere As List(Of String) = New List(Of String)()
      Dim strSQL As String = "SELECT " & _
          "[RequestPickingID], [JobID], [TaskID], [ItemID], [RequestPickingDate], [RequestPickingNote], [RequestPickingRequiredDate], [RequestPickingQuantity], [RequestPickingRequestedBy], [RequestPickingPickedBy], [RequestPickingQtyPicked], [RequestPickingCompleteDate], [RequestPickingCourier], [RequestPickingKey], [RequestPickingIsComplete]" & _
          " FROM [iRequestPicking]"

      For Each spPrm As SqlParameter In aspParams
        If Not spPrm.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spPrm.ParameterName)
        End If
        ' The choice is made on the runtime type of Value. A string becomes a pattern, while a
        ' Guid, a date, a number or DBNull uses equality.
        If TypeOf spPrm.Value Is String Then
          ' Because LIKE is used, % and _ inside the caller's string act as wildcards. For
          ' example, a value of "ABC%" for "@RequestPickingCourier" matches every courier
          ' beginning with ABC, and a string without wildcards behaves like an equality test.
          strWhere.Add("[" & spPrm.ParameterName.Trim("@"c) & "] LIKE " & spPrm.ParameterName)
        Else
          ' Non-string values keep exact equality, exactly as in the non-Like methods.
          strWhere.Add("[" & spPrm.ParameterName.Trim("@"c) & "] = " & spPrm.ParameterName)
        End If
      Next spPrm
      If strWhere.Count > 0 Then
        strSQL &= " WHERE " & Join(strWhere.ToArray(), " AND ")
      End If


      Using scConnection As SqlConnection = New SqlConnection(ApplicationVariables.gConnectionString)
        scConnection.Open()

        Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
          scCommand.Parameters.AddRange(aspParams)  ' Attach parameters to SQL command 

          Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)

            Dim dstData As clsDsiRequestPicking = New clsDsiRequestPicking()

            sdaAdapter.Fill(dstData, "iRequestPicking")
            Return dstData
          End Using
        End Using

        scConnection.Close()
      End Using
    Catch taException As ThreadAbortException
      ' This is expected when the application closes, ignoring this exception. '
      Throw
    Catch exError As Exception
      ' The same wrapping as the other query methods applies. Validation errors from the '@' check
      ' arrive here as the InnerException.
      Throw New ApplicationException("clsDbiRequestPicking.GetDataSet: Error retrieving data from table ""iRequestPicking"": " & exError.Message, exError)
    End Try
  End Function

  ''' <summary>
  ''' Combines the LIKE-or-equality filter of GetDataSetLike with the validated sort of
  ''' GetDataSetSort. The WHERE clause is built first, then the ORDER BY.
  ''' </summary>
  Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiRequestPicking
    Try
      Dim strWhere As List(Of String) = New List(Of String)()
      Dim strSQL As String = "SELECT " & _
          "[RequestPickingID], [JobID], [TaskID], [ItemID], [RequestPickingDate], [RequestPickingNote], [RequestPickingRequiredDate], [RequestPickingQuantity], [RequestPickingRequestedBy], [RequestPickingPickedBy], [RequestPickingQtyPicked], [RequestPickingCompleteDate], [RequestPickingCourier], [RequestPickingKey], [RequestPickingIsComplete]" & _
          " FROM [iRequestPicking]"

      For Each spPrm As SqlParameter In aspParams
        If Not spPrm.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spPrm.ParameterName)
        End If
        If TypeOf spPrm.Value Is String Then
          strWhere.Add("[" & spPrm.ParameterName.Trim("@"c) & "] LIKE " & spPrm.ParameterName)
        Else
          strWhere.Add("[" & spPrm.ParameterName.Trim("@"c) & "] = " & spPrm.ParameterName)
        End If
      Next spPrm
      If strWhere.Count > 0 Then
        strSQL &= " WHERE " & Join(strWhere.ToArray(), " AND ")
      End If
      ' An empty or invalid sort string throws here, before the connection is opened.
      strSQL &= " ORDER BY " & SafeOrderBy(strOrderBy)

      Using scConnection As SqlConnection = New SqlConnection(ApplicationVariables.gConnectionString)
        scConnection.Open()

        Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
          scCommand.Parameters.AddRange(aspParams)  ' Attach parameters to SQL command 

          Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)

            Dim dstData As clsDsiRequestPicking = New clsDsiRequestPicking()

            sdaAdapter.Fill(dstData, "iRequestPicking")
            Return dstData
          End Using
        End Using

        scConnection.Close()
      End Using
    Catch taException As ThreadAbortException
      ' This is expected when the application closes, ignoring this exception. '
      Throw
    Catch exError As Exception
      Throw New ApplicationException("clsDbiRequestPicking.GetDataSet: Error retrieving data from table ""iRequestPicking"": " & exError.Message, exError)
    End Try
  End Function

  ''' <summary>
  ''' Fetches by primary-key value through a single fixed parameter. A Guid with no matching row
  ''' returns a data set whose table is empty, not Nothing.
  ''' </summary>
  Friend Shared Function GetDataSet(ByVal guidRequestPickingID As System.Guid) As clsDsiRequestPicking
    Try
      Dim strSQL As String = "SELECT " & _
    "[RequestPickingID], [JobID], [TaskID], [ItemID], [RequestPickingDate], [RequestPickingNote], [RequestPickingRequiredDate], [RequestPickingQuantity], [RequestPickingRequestedBy], [RequestPickingPickedBy], [RequestPickingQtyPicked], [RequestPickingCompleteDate], [RequestPickingCourier], [RequestPickingKey], [RequestPickingIsComplete]" & _
    " FROM [iRequestPicking]" & _
    " WHERE [RequestPickingID] = @RequestPickingID"


      Using scConnection As SqlConnection = New SqlConnection(ApplicationVariables.gConnectionString)
        scConnection.Open()

        Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
          ' AddWithValue infers the SQL type from the Guid argument, so the value is sent as a
          ' uniqueidentifier.
          scCommand.Parameters.AddWithValue("@RequestPickingID", guidRequestPickingID)

          Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)

            Dim dstData As clsDsiRequestPicking = New clsDsiRequestPicking()

            ' At most the rows matching this one key are loaded into the "iRequestPicking" table
            ' of the new data set.
            sdaAdapter.Fill(dstData, "iRequestPicking")
            Return dstData
          End Using
        End Using

        scConnection.Close()
      End Using
    Catch taException As ThreadAbortException
      ' This is expected when the application closes, ignoring this exception. '
      Throw
    Catch exError As Exception
      Throw New ApplicationException("clsDbiRequestPicking.GetDataSet: Error retrieving data from table ""iRequestPicking"": " & exError.Message, exError)
    End Try
  End Function

  ''' <summary>
  ''' Key lookup with a validated ORDER BY appended. SafeOrderBy runs while the SQL string is built,
  ''' so an invalid sort throws before any connection is made.
  ''' </summary>
  Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal guidRequestPickingID As System.Guid) As clsDsiRequestPicking
    Try
      Dim strSQL As String = "SELECT " & _
    "[RequestPickingID], [JobID], [TaskID], [ItemID], [RequestPickingDate], [RequestPickingNote], [RequestPickingRequiredDate], [RequestPickingQuantity], [RequestPickingRequestedBy], [RequestPickingPickedBy], [RequestPickingQtyPicked], [RequestPickingCompleteDate], [RequestPickingCourier], [RequestPickingKey], [RequestPickingIsComplete]" & _
    " FROM [iRequestPicking]" & _
    " WHERE [RequestPickingID] = @RequestPickingID" &  _
    " ORDER BY " & SafeOrderBy(strOrderBy)


      Using scConnection As SqlConnection = New SqlConnection(ApplicationVariables.gConnectionString)
        scConnection.Open()

        Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
          scCommand.Parameters.AddWithValue("@RequestPickingID", guidRequestPickingID)

          Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)

            Dim dstData As clsDsiRequestPicking = New clsDsiRequestPicking()

            sdaAdapter.Fill(dstData, "iRequestPicking")
            Return dstData
          End Using
        End Using

        scConnection.Close()
      End Using
    Catch taException As ThreadAbortException
      ' This is expected when the application closes, ignoring this exception. '
      Throw
    Catch exError As Exception
      Throw New ApplicationException("clsDbiRequestPicking.GetDataSet: Error retrieving data from table ""iRequestPicking"": " & exError.Message, exError)
    End Try
  End Function

  ''' <summary>
  ''' Runs the same query as GetDataSet(Guid) and returns the same data-set type. Only the method
  ''' name in its error message differs.
  ''' </summary>
  Friend Shared Function GetRecord(ByVal guidRequestPickingID As System.Guid) As clsDsiRequestPicking
    Try
      Dim strSQL As String = "SELECT " & _
    "[RequestPickingID], [JobID], [TaskID], [ItemID], [RequestPickingDate], [RequestPickingNote], [RequestPickingRequiredDate], [RequestPickingQuantity], [RequestPickingRequestedBy], [RequestPickingPickedBy], [RequestPickingQtyPicked], [RequestPickingCompleteDate], [RequestPickingCourier], [RequestPickingKey], [RequestPickingIsComplete]" & _
    " FROM [iRequestPicking]" & _
    " WHERE [RequestPickingID] = @RequestPickingID"

      Using scConnection As SqlConnection = New SqlConnection(ApplicationVariables.gConnectionString)
        scConnection.Open()

        Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
          scCommand.Parameters.AddWithValue("@RequestPickingID", guidRequestPickingID)

          Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)

            Dim dstData As clsDsiRequestPicking = New clsDsiRequestPicking()

            sdaAdapter.Fill(dstData, "iRequestPicking")
            Return dstData
          End Using
        End Using

        scConnection.Close()
      End Using
    Catch taException As ThreadAbortException
      ' This is expected when the application closes, ignoring this exception. '
      Throw
    Catch exError As Exception
      Throw New ApplicationException("clsDbiRequestPicking.GetRecord: Error retrieving data from table ""iRequestPicking"": " & exError.Message, exError)
    End Try
  End Function

  ''' <summary>
  ''' Equality-only filter from caller parameters with no sort, returned as a whole data set. It
  ''' behaves like GetDataSetSort without the ORDER BY.
  ''' </summary>
  Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) As clsDsiRequestPicking
    Try
      Dim strWhere As List(Of String) = New List(Of String)()
      Dim strSQL As String = "SELECT " & _
          "[RequestPickingID], [JobID], [TaskID], [ItemID], [RequestPickingDate], [RequestPickingNote], [RequestPickingRequiredDate], [RequestPickingQuantity], [RequestPickingRequestedBy], [RequestPickingPickedBy], [RequestPickingQtyPicked], [RequestPickingCompleteDate], [RequestPickingCourier], [RequestPickingKey], [RequestPickingIsComplete]" & _
          " FROM [iRequestPicking]"

      ' Same '@' check and "[Column] = @Column" mapping as the other parameter-driven methods.
      ' Zero parameters select the whole table.
      For Each spPrm As SqlParameter In aspParams
        If Not spPrm.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spPrm.ParameterName)
        End If
        strWhere.Add("[" & spPrm.ParameterName.Trim("@"c) & "] = " & spPrm.ParameterName)
      Next spPrm
      If strWhere.Count > 0 Then
        strSQL &= " WHERE " & Join(strWhere.ToArray(), " AND ")
      End If

      Using scConnection As SqlConnection = New SqlConnection(ApplicationVariables.gConnectionString)
        scConnection.Open()

        Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
          ' The same rule applies here: each parameter object must not already belong to another
          ' command's collection.
          scCommand.Parameters.AddRange(aspParams)  ' Attach parameters to SQL command 

          Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)

            Dim dstData As clsDsiRequestPicking = New clsDsiRequestPicking()

            sdaAdapter.Fill(dstData, "iRequestPicking")
            Return dstData
          End Using
        End Using

        scConnection.Close()
      End Using
    Catch taException As ThreadAbortException
      ' This is expected when the application closes, ignoring this exception. '
      Throw
    Catch exError As Exception
      Throw New ApplicationException("clsDbiRequestPicking.GetRecord: Error retrieving data from table ""iRequestPicking"": " & exError.Message, exError)
    End Try
  End Function

  ''' <summary>
  ''' LIKE variant of GetRecord. String values become patterns, other values use equality, and the
  ''' result is a full data set.
  ''' </summary>
  Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiRequestPicking
    Try
      Dim strWhere As List(Of String) = New List(Of String)()
      Dim strSQL As String = "SELECT " & _
          "[RequestPickingID], [JobID], [TaskID], [ItemID], [RequestPickingDate], [RequestPickingNote], [RequestPickingRequiredDate], [RequestPickingQuantity], [RequestPickingRequestedBy], [RequestPickingPickedBy], [RequestPickingQtyPicked], [RequestPickingCompleteDate], [RequestPickingCourier], [RequestPickingKey], [RequestPickingIsComplete]" & _
          " FROM [iRequestPicking]"

      For Each spPrm As SqlParameter In aspParams
        If Not spPrm.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spPrm.ParameterName)
        End If
        ' Same runtime type test as GetDataSetLike, so a string parameter matches as a pattern and
        ' any other type matches exactly.
        If TypeOf spPrm.Value Is String Then
          strWhere.Add("[" & spPrm.ParameterName.Trim("@"c) & "] LIKE " & spPrm.ParameterName)
        Else
          strWhere.Add("[" & spPrm.ParameterName.Trim("@"c) & "] = " & spPrm.ParameterName)
        End If
      Next spPrm
      If strWhere.Count > 0 Then
        strSQL &= " WHERE " & Join(strWhere.ToArray(), " AND ")
      End If

      Using scConnection As SqlConnection = New SqlConnection(ApplicationVariables.gConnectionString)
        scConnection.Open()

        Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
          scCommand.Parameters.AddRange(aspParams)  ' Attach parameters to SQL command 

          Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)

            Dim dstData As clsDsiRequestPicking = New clsDsiRequestPicking()

            sdaAdapter.Fill(dstData, "iRequestPicking")
            Return dstData
          End Using
        End Using

        scConnection.Close()
      End Using
    Catch taException As ThreadAbortException
      ' This is expected when the application closes, ignoring this exception. '
      Throw
    Catch exError As Exception
      Throw New ApplicationException("clsDbiRequestPicking.GetRecord: Error retrieving data from table ""iRequestPicking"": " & exError.Message, exError)
    End Try
  End Function


  ''' <summary>
  ''' Uses the caller's connection without opening, closing or disposing it. SqlDataAdapter.Fill
  ''' opens a closed connection for the call and closes it again, but leaves an already open one
  ''' open. The result is the first row of the unfiltered table, or Nothing if the table is empty.
  ''' </summary>
  Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDriRequestPicking
    Dim dtaData As clsDriRequestPicking = Nothing

    Try
      Dim strSQL As String = "SELECT " & _
    "[RequestPickingID], [JobID], [TaskID], [ItemID], [RequestPickingDate], [RequestPickingNote], [RequestPickingRequiredDate], [RequestPickingQuantity], [RequestPickingRequestedBy], [RequestPickingPickedBy], [RequestPickingQtyPicked], [RequestPickingCompleteDate], [RequestPickingCourier], [RequestPickingKey], [RequestPickingIsComplete]" & _
    " FROM [iRequestPicking]"

      ' No WHERE or ORDER BY is added, so which row comes first is decided by the server.
      Using scdCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
        Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scdCommand)
          Using dtblData As clsDtiRequestPicking = New clsDtiRequestPicking()
            ' The typed table produces clsDriRequestPicking rows, which is what lets the cast
            ' below succeed.
            sdaAdapter.Fill(dtblData)

            ' Only row 0 is kept. An empty result leaves dtaData as Nothing, which callers must
            ' handle.
            If dtblData.Rows.Count > 0 Then
              dtaData = CType(dtblData.Rows(0), clsDriRequestPicking)
            End If
          End Using
        End Using
      End Using
    Catch taException As ThreadAbortException
      ' This is expected when the application closes, ignoring this exception. '
      Throw
    Catch exError As Exception
      Throw New ApplicationException("clsDbiRequestPicking.GetDataRow: Error retrieving data from table ""iRequestPicking"": " & exError.Message, exError)
    End Try

    Return dtaData
  End Function


  ''' <summary>
  ''' Equality filter on the caller's connection, returning only the first matching row. Zero
  ''' parameters fall back to the first row of the whole table.
  ''' </summary>
  Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDriRequestPicking
    Dim dtaData As clsDriRequestPicking = Nothing

    Try
      Dim strWhere As List(Of String) = New List(Of String)()
      Dim strSQL As String = "SELECT " & _
          "[RequestPickingID], [JobID], [TaskID], [ItemID], [RequestPickingDate], [RequestPickingNote], [RequestPickingRequiredDate], [RequestPickingQuantity], [RequestPickingRequestedBy], [RequestPickingPickedBy], [RequestPickingQtyPicked], [RequestPickingCompleteDate], [RequestPickingCourier], [RequestPickingKey], [RequestPickingIsComplete]" & _
          " FROM [iRequestPicking]"

      For Each spPrm As SqlParameter In aspParams
        If Not spPrm.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spPrm.ParameterName)
        End If
        strWhere.Add("[" & spPrm.ParameterName.Trim("@"c) & "] = " & spPrm.ParameterName)
      Next spPrm
      If strWhere.Count > 0 Then
        strSQL &= " WHERE " & Join(strWhere.ToArray(), " AND ")
      End If

      ' The command is bound to the caller's connection, so that connection must be usable when
      ' this method runs. Its state is managed by Fill, as in the unfiltered overload.
      Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
        ' The same one-collection rule applies to the SqlParameter objects here. After the Using
        ' ends, the parameter objects still belong to the disposed command's collection.
        scCommand.Parameters.AddRange(aspParams)
        Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)
          Using dtbData As clsDtiRequestPicking = New clsDtiRequestPicking()
            sdaAdapter.Fill(dtbData)

            If dtbData.Rows.Count > 0 Then
              dtaData = CType(dtbData.Rows(0), clsDriRequestPicking)
            End If
          End Using
        End Using
      End Using
    Catch taException As ThreadAbortException
      ' This is expected when the application closes, ignoring this exception. '
      Throw
    Catch exError As Exception
      Throw New ApplicationException("clsDbiRequestPicking.GetDataRow: Error retrieving data from table ""iRequestPicking"": " & exError.Message, exError)
    End Try

    Return dtaData
  End Function

  ''' <summary>
  ''' LIKE variant of GetDataRow. String parameters match as patterns and other types match exactly,
  ''' and only the first resulting row is returned.
  ''' </summary>
  Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDriRequestPicking
    Dim dtaData As clsDriRequestPicking = Nothing

    Try
      Dim strWhere As List(Of String) = New List(Of String)()
      Dim strSQL As String = "SELECT " & _
          "[RequestPickingID], [JobID], [TaskID], [ItemID], [RequestPickingDate], [RequestPickingNote], [RequestPickingRequiredDate], [RequestPickingQuantity], [RequestPickingRequestedBy], [RequestPickingPickedBy], [RequestPickingQtyPicked], [RequestPickingCompleteDate], [RequestPickingCourier], [RequestPickingKey], [RequestPickingIsComplete]" & _
          " FROM [iRequestPicking]"

      For Each spPrm As SqlParameter In aspParams
        If Not spPrm.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spPrm.ParameterName)
        End If
        ' A single pattern may match many rows, but only the first one the server returns is kept.
        If TypeOf spPrm.Value Is String Then
          strWhere.Add("[" & spPrm.ParameterName.Trim("@"c) & "] LIKE " & spPrm.ParameterName)
        Else
          strWhere.Add("[" & spPrm.ParameterName.Trim("@"c) & "] = " & spPrm.ParameterName)
        End If
      Next spPrm
      If strWhere.Count > 0 Then
        strSQL &= " WHERE " & Join(strWhere.ToArray(), " AND ")
      End If

      Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
        scCommand.Parameters.AddRange(aspParams)
        Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)
          Using dtbData As clsDtiRequestPicking = New clsDtiRequestPicking()
            sdaAdapter.Fill(dtbData)

            ' With no ORDER BY, the row picked among several LIKE matches is not fixed by this
            ' query.
            If dtbData.Rows.Count > 0 Then
              dtaData = CType(dtbData.Rows(0), clsDriRequestPicking)
            End If
          End Using
        End Using
      End Using
    Catch taException As ThreadAbortException
      ' This is expected when the application closes, ignoring this exception. '
      Throw
    Catch exError As Exception
      Throw New ApplicationException("clsDbiRequestPicking.GetDataRow: Error retrieving data from table ""iRequestPicking"": " & exError.Message, exError)
    End Try

    ' Returns Nothing when nothing matched. Failures do not return Nothing; they arrive as the
    ' wrapped ApplicationException instead.
    Return dtaData
  End Function

End Class
