' Reads rows of the xCompanyTypes table over a SqlConnection supplied by the caller and returns
' them in three shapes: a filled clsDsxCompanyTypes dataset (GetRecord), a single
' clsDrxCompanyTypes row (GetDataRow), or a whole clsDtxCompanyTypes table (GetDataTable). Every
' query selects the same three columns. The filtered overloads turn each SqlParameter's name,
' without its '@', into a bracketed column test and join the tests with AND; the Like variants use
' LIKE for string values. The sort variants pass the caller's order text through BuildOrderBy,
' which accepts only the three known columns plus ASC or DESC. Every method rethrows
' ThreadAbortException unchanged and wraps any other failure in an ApplicationException that names
' the table.
Imports System.Data.SqlClient
Partial Friend NotInheritable Class clsDbxCompanyTypes
#Region "  GetRecord  "
  ''' <summary>
  ''' Gets a single records from xCompanyTypes for the given CompanyTypeID and 
  ''' stores it in a clsDsxCompanyTypes dataset.
  ''' </summary>
  ''' <param name="scConnection">Connection to database.</param>
  ''' <param name="lngCompanyTypeID">Valud for "CompanyTypeID".</param>
  ''' <returns>If found returns one record in clsDsxCompanyTypes dataset.</returns>
  ''' <remarks>The clsDsxCompanyTypes dataset will contain no, or one, record.</remarks>
  Friend Shared Function GetRecord(ByVal scConnection As System.Data.SqlClient.SqlConnection _
                            , ByVal lngCompanyTypeID As Long _
                            ) As clsDsxCompanyTypes
    ' The command here is built without a transaction, so on a connection that has a pending local
    ' transaction SqlClient refuses to run it; use the GetDataRow or GetDataTable overloads in
    ' that case.
    Try
      Dim strSql As String
      'Build sql string
      strSql = "SELECT [CompanyTypeID], [CompanyTypeName], [CompanyTypeShow] " _
              & "FROM [xCompanyTypes] " _
              & "WHERE [CompanyTypeID] = @CompanyTypeID"
      ' The id is sent as a parameter rather than concatenated, so the statement text stays fixed
      ' whatever value is passed.
      Using scmSelect As New SqlCommand(strSql, scConnection)
        'Add parameters
        scmSelect.Parameters.AddWithValue("@CompanyTypeID", lngCompanyTypeID)
        'Create a data adapter
        Using sdaSelect As New SqlDataAdapter(scmSelect)
          'Create new dataset
          Dim dsxRecord As New clsDsxCompanyTypes
          'Fill record
          sdaSelect.Fill(dsxRecord, "xCompanyTypes")
          ' Fill opens a closed connection and closes it again afterwards, but leaves an already
          ' open connection open. The caller owns the returned dataset, which has zero rows when
          ' the id does not exist.
          Return dsxRecord
        End Using
      End Using
    Catch thrException As System.Threading.ThreadAbortException
      ' The abort is rethrown as is, so it is not wrapped in the ApplicationException below and
      ' callers still see a thread abort.
      Throw
    Catch Exception As System.Exception
      ' The original exception is kept as InnerException so the SqlException details survive the
      ' wrapping.
      Throw New System.ApplicationException("clsDbxCompanyTypes.GetRecord: Error retrieving data from table ""xCompanyTypes"": " & Exception.Message, Exception)
    End Try
  End Function
  ''' <summary>
  ''' Gets the records from xCompanyTypes based on the supplied parameters and 
  ''' stores them in a clsDsxCompanyTypes dataset.
  ''' </summary>
  ''' <param name="scConnection">Connection to database.</param>
  ''' <param name="aspParams">Paramters to use in the WHERE part of the SQL statement.</param>
  ''' <returns>clsDsxCompanyTypes filled with, if any, records.</returns>
  ''' <remarks>The clsDsxCompanyTypes dataset will contain no, one, or more records.</remarks>
  Friend Shared Function GetRecord(ByVal scConnection As System.Data.SqlClient.SqlConnection _
                            , ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter _
                            ) As clsDsxCompanyTypes
    ' An empty parameter list adds no WHERE clause, so the whole table is returned.
    Try
      'Create List to hold WHERE statement forthe SELECT
      Dim lstWhereA As New List(Of String)
      'Create statement string
      Dim strSql As String = "SELECT [CompanyTypeID], [CompanyTypeName], [CompanyTypeShow] " _
                              & "FROM [xCompanyTypes]"
      'Add Where
      For Each sprParam As System.Data.SqlClient.SqlParameter In aspParams
        ' Because this check sits inside the Try, its ApplicationException reaches the caller
        ' wrapped by the catch below, with the table message prefixed.
        If Not sprParam.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sprParam.ParameterName)
        ' Trim strips every leading and trailing '@', so "@CompanyTypeName" yields
        ' "[CompanyTypeName] = @CompanyTypeName". A parameter whose value is DBNull yields "=
        ' NULL", which matches no rows under the default ANSI_NULLS setting.
        lstWhereA.Add("[" & sprParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & sprParam.ParameterName)
      Next
      ' Example: parameters @CompanyTypeName and @CompanyTypeShow give "... FROM [xCompanyTypes]
      ' WHERE [CompanyTypeName] = @CompanyTypeName AND [CompanyTypeShow] = @CompanyTypeShow".
      If lstWhereA.Count > 0 Then strSql &= " WHERE " & Join(lstWhereA.ToArray, " AND ")
      'Create command
      Using scmSelect As New SqlCommand(strSql, scConnection)
        'Add parameters
        scmSelect.Parameters.AddRange(aspParams)
        'Create a data adapter
        Using sdaSelect As New System.Data.SqlClient.SqlDataAdapter(scmSelect)
          'Create new dataset
          Dim dsxRecord As New clsDsxCompanyTypes
          'Fill record
          sdaSelect.Fill(dsxRecord, "xCompanyTypes")
          ' The same parameter objects are now held by this command's collection. ADO.NET rejects
          ' a parameter that another collection already holds, so pass fresh SqlParameter
          ' instances on each call.
          Return dsxRecord
        End Using
      End Using
    Catch thrException As System.Threading.ThreadAbortException
      Throw
    Catch Exception As System.Exception
      Throw New System.ApplicationException("clsDbxCompanyTypes.GetRecord: Error retrieving data from table ""xCompanyTypes"": " & Exception.Message, Exception)
    End Try
  End Function
  ''' <summary>
  ''' Gets the records from xCompanyTypes based on the supplied parameters and
  ''' stores them in a clsDsxCompanyTypes dataset. Records are selected if the field value is LIKE the supplied value.
  ''' </summary>
  ''' <param name="scConnection">Connection to the database.</param>
  ''' <param name="aspParams">Paramters to use in the WHERE part of the SQL statement.</param>
  ''' <returns>clsDsxCompanyTypes filled with, if any, records.</returns>
  ''' <remarks>The clsDsxCompanyTypes dataset will contain no, one, or more records.</remarks>
  Friend Shared Function GetRecordLike(ByVal scConnection As System.Data.SqlClient.SqlConnection _
                            , ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter _
                            ) As clsDsxCompanyTypes
    ' Works like the ParamArray GetRecord except that each string-valued parameter is matched with
    ' LIKE instead of equality.
    Try
      'Create List to hold WHERE statement forthe SELECT
      Dim lstWhereA As New List(Of String)
      'Create statement string
      Dim strSql As String = "SELECT [CompanyTypeID], [CompanyTypeName], [CompanyTypeShow] " _
                              & "FROM [xCompanyTypes]"
      'Add Where
      For Each sprParam As System.Data.SqlClient.SqlParameter In aspParams
        If Not sprParam.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sprParam.ParameterName)
        ' The choice depends on the runtime type of Value, not on the declared SqlDbType. A
        ' parameter whose string is given only through SqlValue, or whose Value is Nothing, falls
        ' to the equality branch.
        If TypeOf (sprParam.Value) Is String Then
          ' No wildcard is added here, so the caller puts % or _ in the value. For example, "Sup%"
          ' matches every name that starts with Sup, while a value without wildcards matches only
          ' that whole value.
          lstWhereA.Add("[" & sprParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & sprParam.ParameterName)
        Else
          lstWhereA.Add("[" & sprParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & sprParam.ParameterName)
        End If
      Next
      If lstWhereA.Count > 0 Then strSql &= " WHERE " & Join(lstWhereA.ToArray, " AND ")
      'Create command
      Using scmSelect As New SqlCommand(strSql, scConnection)
        'Add parameters
        scmSelect.Parameters.AddRange(aspParams)
        'Create a data adapter
        Using sdaSelect As New System.Data.SqlClient.SqlDataAdapter(scmSelect)
          'Create new dataset
          Dim dsxRecord As New clsDsxCompanyTypes
          'Fill record
          sdaSelect.Fill(dsxRecord, "xCompanyTypes")
          Return dsxRecord
        End Using
      End Using
    Catch thrException As System.Threading.ThreadAbortException
      Throw
    Catch Exception As System.Exception
      Throw New System.ApplicationException("clsDbxCompanyTypes.GetRecord: Error retrieving data from table ""xCompanyTypes"": " & Exception.Message, Exception)
    End Try
  End Function
#End Region

#Region "  GetDataRow  "
  ''' <summary>
  ''' Returns the first row of the whole table, or Nothing when the table is empty. With no ORDER
  ''' BY, which row comes first depends on the server's row order.
  ''' </summary>
  Friend Shared Function GetDataRow(ByVal scConnection As System.Data.SqlClient.SqlConnection _
                              , ByVal stTransaction As SqlTransaction _
                              ) As clsDbxCompanyTypes.clsDrxCompanyTypes
    ' Starts as Nothing so that an empty result falls through to the Return below with no row.
    Dim drxReturn As clsDbxCompanyTypes.clsDrxCompanyTypes = Nothing
    Try
      Dim strSql As String
      'Build sql string
      strSql = "SELECT [CompanyTypeID], [CompanyTypeName], [CompanyTypeShow] " _
              & "FROM [xCompanyTypes]"
      ' The transaction enlists this command in the caller's transaction. It can be Nothing when
      ' the connection has no pending transaction.
      Using scmSelect As New SqlCommand(strSql, scConnection, stTransaction)
        'Create a data adapter
        Using sdaSelect As New SqlDataAdapter(scmSelect)
          'Create a new data table
          Using dtxTemp As New clsDbxCompanyTypes.clsDtxCompanyTypes()
            'Fill table
            sdaSelect.Fill(dtxTemp)
            ' The cast relies on clsDtxCompanyTypes producing rows of type clsDrxCompanyTypes; if
            ' it did not, the InvalidCastException would be wrapped by the catch below. The row is
            ' taken before the table leaves its Using block and still belongs to that table
            ' afterwards.
            If dtxTemp.Rows.Count > 0 Then drxReturn = CType(dtxTemp.Rows(0), clsDbxCompanyTypes.clsDrxCompanyTypes)
          End Using
        End Using
      End Using
    Catch thrException As System.Threading.ThreadAbortException
      Throw
    Catch Exception As System.Exception
      Throw New System.ApplicationException("clsDbxCompanyTypes.GetDataRow: Error retrieving data from table ""xCompanyTypes"": " & Exception.Message, Exception)
    End Try
    ' Reached only when no exception occurred, returning either the first matching row or Nothing.
    Return drxReturn
  End Function
  ''' <summary>
  ''' Builds the same equality WHERE clause as the ParamArray GetRecord, but runs inside the given
  ''' transaction and keeps only the first matching row.
  ''' </summary>
  Friend Shared Function GetDataRow(ByVal scConnection As System.Data.SqlClient.SqlConnection _
                              , ByVal stTransaction As SqlTransaction _
                              , ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter _
                              ) As clsDbxCompanyTypes.clsDrxCompanyTypes
    Dim drxReturn As clsDbxCompanyTypes.clsDrxCompanyTypes = Nothing
    Try
      'Create List to hold WHERE statement forthe SELECT
      Dim lstWhereA As New List(Of String)
      'Create statement string
      Dim strSql As String = "SELECT [CompanyTypeID], [CompanyTypeName], [CompanyTypeShow] " _
                              & "FROM [xCompanyTypes]"
      'Add Where
      For Each sprParam As System.Data.SqlClient.SqlParameter In aspParams
        If Not sprParam.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sprParam.ParameterName)
        lstWhereA.Add("[" & sprParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & sprParam.ParameterName)
      Next
      If lstWhereA.Count > 0 Then strSql &= " WHERE " & Join(lstWhereA.ToArray, " AND ")
      'Create command
      Using scmSelect As New SqlCommand(strSql, scConnection, stTransaction)
        'Add parameters
        scmSelect.Parameters.AddRange(aspParams)
        'Create a data adapter
        Using sdaSelect As New SqlDataAdapter(scmSelect)
          'Create a new data table
          Using dtxTemp As New clsDbxCompanyTypes.clsDtxCompanyTypes()
            'Fill table
            sdaSelect.Fill(dtxTemp)
            ' When several rows match, only the first is returned and the rest are discarded, with
            ' no defined order.
            If dtxTemp.Rows.Count > 0 Then drxReturn = CType(dtxTemp.Rows(0), clsDbxCompanyTypes.clsDrxCompanyTypes)
          End Using
        End Using
      End Using
    Catch thrException As System.Threading.ThreadAbortException
      Throw
    Catch Exception As System.Exception
      Throw New System.ApplicationException("clsDbxCompanyTypes.GetDataRow: Error retrieving data from table ""xCompanyTypes"": " & Exception.Message, Exception)
    End Try
    Return drxReturn
  End Function
  ''' <summary>
  ''' Same as the filtered GetDataRow, except that string-valued parameters are compared with LIKE,
  ''' so a wildcard value can match many rows and only the first is kept.
  ''' </summary>
  Friend Shared Function GetDataRowLike(ByVal scConnection As System.Data.SqlClient.SqlConnection _
                              , ByVal stTransaction As SqlTransaction _
                              , ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter _
                              ) As clsDbxCompanyTypes.clsDrxCompanyTypes
    Dim drxReturn As clsDbxCompanyTypes.clsDrxCompanyTypes = Nothing
    Try
      'Create List to hold WHERE statement forthe SELECT
      Dim lstWhereA As New List(Of String)
      'Create statement string
      Dim strSql As String = "SELECT [CompanyTypeID], [CompanyTypeName], [CompanyTypeShow] " _
                              & "FROM [xCompanyTypes]"
      'Add Where
      For Each sprParam As System.Data.SqlClient.SqlParameter In aspParams
        If Not sprParam.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sprParam.ParameterName)
        ' The LIKE/equality choice is made per parameter, so a call may mix the two. For example,
        ' a "Sup%" name together with a Boolean show flag gives "[CompanyTypeName] LIKE
        ' @CompanyTypeName AND [CompanyTypeShow] = @CompanyTypeShow".
        If TypeOf (sprParam.Value) Is String Then
          lstWhereA.Add("[" & sprParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & sprParam.ParameterName)
        Else
          lstWhereA.Add("[" & sprParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & sprParam.ParameterName)
        End If
      Next
      If lstWhereA.Count > 0 Then strSql &= " WHERE " & Join(lstWhereA.ToArray, " AND ")
      'Create command
      Using scmSelect As New SqlCommand(strSql, scConnection, stTransaction)
        'Add parameters
        scmSelect.Parameters.AddRange(aspParams)
        'Create a data adapter
        Using sdaSelect As New SqlDataAdapter(scmSelect)
          'Create a new data table
          Using dtxTemp As New clsDbxCompanyTypes.clsDtxCompanyTypes()
            'Fill table
            sdaSelect.Fill(dtxTemp)
            If dtxTemp.Rows.Count > 0 Then drxReturn = CType(dtxTemp.Rows(0), clsDbxCompanyTypes.clsDrxCompanyTypes)
          End Using
        End Using
      End Using
    Catch thrException As System.Threading.ThreadAbortException
      Throw
    Catch Exception As System.Exception
      Throw New System.ApplicationException("clsDbxCompanyTypes.GetDataRow: Error retrieving data from table ""xCompanyTypes"": " & Exception.Message, Exception)
    End Try
    Return drxReturn
  End Function
  ''' <summary>
  ''' Looks up one row by its id inside the caller's transaction and returns Nothing when no row has
  ''' that id.
  ''' </summary>
  Friend Shared Function GetDataRow(ByVal scConnection As System.Data.SqlClient.SqlConnection _
                              , ByVal stTransaction As SqlTransaction _
                              , ByVal lngCompanyTypeID As Long _
                              ) As clsDbxCompanyTypes.clsDrxCompanyTypes
    Dim drxReturn As clsDbxCompanyTypes.clsDrxCompanyTypes = Nothing
    Try
      Dim strSql As String
      'Build sql string
      strSql = "SELECT [CompanyTypeID], [CompanyTypeName], [CompanyTypeShow] " _
              & "FROM [xCompanyTypes] " _
              & "WHERE [CompanyTypeID] = @CompanyTypeID"
      Using scmSelect As New SqlCommand(strSql, scConnection, stTransaction)
        'Add parameters
        scmSelect.Parameters.AddWithValue("@CompanyTypeID", lngCompanyTypeID)
        'Create a data adapter
        Using sdaSelect As New SqlDataAdapter(scmSelect)
          'Create a new data table
          Using dtxTemp As New clsDbxCompanyTypes.clsDtxCompanyTypes
            'Fill table
            sdaSelect.Fill(dtxTemp)
            ' A missing id leaves the table empty, so drxReturn stays Nothing instead of raising
            ' an error.
            If dtxTemp.Rows.Count > 0 Then drxReturn = CType(dtxTemp.Rows(0), clsDbxCompanyTypes.clsDrxCompanyTypes)
          End Using
        End Using
      End Using
    Catch thrException As System.Threading.ThreadAbortException
      Throw
    Catch Exception As System.Exception
      Throw New System.ApplicationException("clsDbxCompanyTypes.GetDataRow: Error retrieving data from table ""xCompanyTypes"": " & Exception.Message, Exception)
    End Try
    Return drxReturn
  End Function
#End Region

#Region "  GetDataTable  "
  ''' <summary>
  ''' Returns every row of the table in a new typed table. The table is not disposed here because
  ''' the caller takes ownership of it.
  ''' </summary>
  Friend Shared Function GetDataTable(ByVal scConnection As System.Data.SqlClient.SqlConnection _
                                , ByVal stTransaction As SqlTransaction _
                                ) As clsDbxCompanyTypes.clsDtxCompanyTypes
    Try
      Dim strSql As String
      'Build sql string
      strSql = "SELECT [CompanyTypeID], [CompanyTypeName], [CompanyTypeShow] " _
              & "FROM [xCompanyTypes]"
      Using scmSelect As New SqlCommand(strSql, scConnection, stTransaction)
        'Create a data adapter
        Using sdaSelect As New SqlDataAdapter(scmSelect)
          'Create a new data table
          Dim dtxTemp As New clsDbxCompanyTypes.clsDtxCompanyTypes()
          'Fill table
          sdaSelect.Fill(dtxTemp)
          ' The table is returned from inside the Using blocks; only the adapter and the command
          ' are disposed on the way out.
          Return dtxTemp
        End Using
      End Using
    Catch thrException As System.Threading.ThreadAbortException
      Throw
    Catch Exception As System.Exception
      Throw New System.ApplicationException("clsDbxCompanyTypes.GetDataTable: Error retrieving data from table ""xCompanyTypes"": " & Exception.Message, Exception)
    End Try
  End Function
  ''' <summary>
  ''' strOrderBy comes before the connection in the parameter list. Its text never reaches the SQL
  ''' directly; BuildOrderBy rebuilds it from known column names and throws on anything else, and
  ''' that exception is wrapped by the catch below.
  ''' </summary>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String _
                                , ByVal scConnection As System.Data.SqlClient.SqlConnection _
                                , ByVal stTransaction As SqlTransaction _
                                ) As clsDbxCompanyTypes.clsDtxCompanyTypes
    Try
      Dim strSql As String
      'Build sql string
      strSql = "SELECT [CompanyTypeID], [CompanyTypeName], [CompanyTypeShow] " _
              & "FROM [xCompanyTypes] " _
              & "ORDER BY " & BuildOrderBy(strOrderBy)
      ' Because the ORDER BY is always appended, an empty or Nothing strOrderBy makes BuildOrderBy
      ' fail, and no unsorted fallback exists.
      Using scmSelect As New SqlCommand(strSql, scConnection, stTransaction)
        'Create a data adapter
        Using sdaSelect As New SqlDataAdapter(scmSelect)
          'Create a new data table
          Dim dtxTemp As New clsDbxCompanyTypes.clsDtxCompanyTypes()
          'Fill table
          sdaSelect.Fill(dtxTemp)
          Return dtxTemp
        End Using
      End Using
    Catch thrException As System.Threading.ThreadAbortException
      Throw
    Catch Exception As System.Exception
      Throw New System.ApplicationException("clsDbxCompanyTypes.GetDataTable: Error retrieving data from table ""xCompanyTypes"": " & Exception.Message, Exception)
    End Try
  End Function
  ''' <summary>
  ''' Runs the equality-filtered select in the caller's transaction and returns all matching rows.
  ''' An empty parameter list returns the whole table.
  ''' </summary>
  Friend Shared Function GetDataTable(ByVal scConnection As System.Data.SqlClient.SqlConnection _
                                , ByVal stTransaction As SqlTransaction _
                                , ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter _
                                ) As clsDbxCompanyTypes.clsDtxCompanyTypes
    Try
      'Create List to hold WHERE statement forthe SELECT
      Dim lstWhereA As New List(Of String)
      'Create statement string
      Dim strSql As String = "SELECT [CompanyTypeID], [CompanyTypeName], [CompanyTypeShow] " _
                              & "FROM [xCompanyTypes]"
      'Add Where
      For Each sprParam As System.Data.SqlClient.SqlParameter In aspParams
        If Not sprParam.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sprParam.ParameterName)
        lstWhereA.Add("[" & sprParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & sprParam.ParameterName)
      Next
      If lstWhereA.Count > 0 Then strSql &= " WHERE " & Join(lstWhereA.ToArray, " AND ")
      'Create command
      Using scmSelect As New SqlCommand(strSql, scConnection, stTransaction)
        'Add parameters
        scmSelect.Parameters.AddRange(aspParams)
        'Create a data adapter
        Using sdaSelect As New SqlDataAdapter(scmSelect)
          'Create a new data table
          Dim dtxTemp As New clsDbxCompanyTypes.clsDtxCompanyTypes()
          'Fill table
          sdaSelect.Fill(dtxTemp)
          Return dtxTemp
        End Using
      End Using
    Catch thrException As System.Threading.ThreadAbortException
      Throw
    Catch Exception As System.Exception
      Throw New System.ApplicationException("clsDbxCompanyTypes.GetDataTable: Error retrieving data from table ""xCompanyTypes"": " & Exception.Message, Exception)
    End Try
  End Function
  ''' <summary>
  ''' Combines the equality filter with a validated sort, in that order, because SQL requires WHERE
  ''' before ORDER BY.
  ''' </summary>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String _
                                , ByVal scConnection As System.Data.SqlClient.SqlConnection _
                                , ByVal stTransaction As SqlTransaction _
                                , ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter _
                                ) As clsDbxCompanyTypes.clsDtxCompanyTypes
    Try
      'Create List to hold WHERE statement forthe SELECT
      Dim lstWhereA As New List(Of String)
      'Create statement string
      Dim strSql As String = "SELECT [CompanyTypeID], [CompanyTypeName], [CompanyTypeShow] " _
                              & "FROM [xCompanyTypes]"
      'Add Where
      For Each sprParam As System.Data.SqlClient.SqlParameter In aspParams
        If Not sprParam.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sprParam.ParameterName)
        lstWhereA.Add("[" & sprParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & sprParam.ParameterName)
      Next
      If lstWhereA.Count > 0 Then strSql &= " WHERE " & Join(lstWhereA.ToArray, " AND ")
      ' Example: strOrderBy "companytypename desc" with one parameter @CompanyTypeShow gives "...
      ' WHERE [CompanyTypeShow] = @CompanyTypeShow ORDER BY [CompanyTypeName] DESC".
      strSql &= " ORDER BY " & BuildOrderBy(strOrderBy)
      'Create command
      Using scmSelect As New SqlCommand(strSql, scConnection, stTransaction)
        'Add parameters
        scmSelect.Parameters.AddRange(aspParams)
        'Create a data adapter
        Using sdaSelect As New SqlDataAdapter(scmSelect)
          'Create a new data table
          Dim dtxTemp As New clsDbxCompanyTypes.clsDtxCompanyTypes()
          'Fill table
          sdaSelect.Fill(dtxTemp)
          Return dtxTemp
        End Using
      End Using
    Catch thrException As System.Threading.ThreadAbortException
      Throw
    Catch Exception As System.Exception
      Throw New System.ApplicationException("clsDbxCompanyTypes.GetDataTable: Error retrieving data from table ""xCompanyTypes"": " & Exception.Message, Exception)
    End Try
  End Function
  ''' <summary>
  ''' Returns all rows that pass the mixed LIKE/equality filter, with no sort order applied.
  ''' </summary>
  Friend Shared Function GetDataTableLike(ByVal scConnection As System.Data.SqlClient.SqlConnection _
                                , ByVal stTransaction As SqlTransaction _
                                , ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter _
                                ) As clsDbxCompanyTypes.clsDtxCompanyTypes
    Try
      'Create List to hold WHERE statement forthe SELECT
      Dim lstWhereA As New List(Of String)
      'Create statement string
      Dim strSql As String = "SELECT [CompanyTypeID], [CompanyTypeName], [CompanyTypeShow] " _
                              & "FROM [xCompanyTypes]"
      'Add Where
      For Each sprParam As System.Data.SqlClient.SqlParameter In aspParams
        If Not sprParam.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sprParam.ParameterName)
        ' A parameter carrying DBNull is not a String, so it takes the equality branch and matches
        ' no rows under ANSI NULL semantics.
        If TypeOf (sprParam.Value) Is String Then
          lstWhereA.Add("[" & sprParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & sprParam.ParameterName)
        Else
          lstWhereA.Add("[" & sprParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & sprParam.ParameterName)
        End If
      Next
      If lstWhereA.Count > 0 Then strSql &= " WHERE " & Join(lstWhereA.ToArray, " AND ")
      'Create command
      Using scmSelect As New SqlCommand(strSql, scConnection, stTransaction)
        'Add parameters
        scmSelect.Parameters.AddRange(aspParams)
        'Create a data adapter
        Using sdaSelect As New SqlDataAdapter(scmSelect)
          'Create a new data table
          Dim dtxTemp As New clsDbxCompanyTypes.clsDtxCompanyTypes()
          'Fill table
          sdaSelect.Fill(dtxTemp)
          Return dtxTemp
        End Using
      End Using
    Catch thrException As System.Threading.ThreadAbortException
      Throw
    Catch Exception As System.Exception
      Throw New System.ApplicationException("clsDbxCompanyTypes.GetDataTable: Error retrieving data from table ""xCompanyTypes"": " & Exception.Message, Exception)
    End Try
  End Function
  ''' <summary>
  ''' Turns free-form order text into an ORDER BY list that names only the three known columns,
  ''' spelled as in astrColumns. It throws ApplicationException on any unknown column, extra token
  ''' or bad direction.
  ''' </summary>
  Private Shared Function BuildOrderBy(ByVal strOrderBy As String) As String
    Dim astrColumns() As String = {"CompanyTypeID", "CompanyTypeName", "CompanyTypeShow"}
    Dim lstOrderBy As New List(Of String)
    ' A Nothing argument fails here with NullReferenceException. An empty string, or a trailing
    ' comma as in "CompanyTypeID,", produces an empty part that the length check below rejects.
    For Each strPart As String In strOrderBy.Split(","c)
      ' Spaces, tabs and line breaks all separate tokens, and runs of them count as one, so
      ' "CompanyTypeName   DESC" gives two tokens.
      Dim astrTokens() As String = strPart.Trim.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
      ' Each part must be a column name optionally followed by one direction; "CompanyTypeName
      ' DESC X" has three tokens and is rejected.
      If astrTokens.Length < 1 OrElse astrTokens.Length > 2 Then Throw New System.ApplicationException("Invalid ORDER BY: " & strOrderBy)
      Dim strColumn As String = astrTokens(0)
      ' Only one pair of enclosing brackets is removed, and only when something lies between them,
      ' so "[CompanyTypeID]" becomes "CompanyTypeID" while "[]" stays as it is and then fails the
      ' column match.
      If strColumn.Length > 2 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") Then strColumn = strColumn.Substring(1, strColumn.Length - 2)
      Dim strMatch As String = Nothing
      For Each strKnown As String In astrColumns
        ' The comparison ignores case, and strMatch takes the list's spelling, so "companytypeid"
        ' is emitted as "[CompanyTypeID]".
        If String.Equals(strKnown, strColumn, StringComparison.OrdinalIgnoreCase) Then strMatch = strKnown
      Next
      ' The error message shows the token as the caller wrote it, brackets included, not the
      ' stripped name.
      If strMatch Is Nothing Then Throw New System.ApplicationException("Invalid ORDER BY column: " & astrTokens(0))
      ' When no direction is given, none is written, and SQL Server then sorts that column
      ' ascending.
      Dim strDirection As String = ""
      If astrTokens.Length = 2 Then
        If String.Equals(astrTokens(1), "ASC", StringComparison.OrdinalIgnoreCase) Then
          strDirection = " ASC"
        ElseIf String.Equals(astrTokens(1), "DESC", StringComparison.OrdinalIgnoreCase) Then
          strDirection = " DESC"
        Else
          Throw New System.ApplicationException("Invalid ORDER BY direction: " & astrTokens(1))
        End If
      End If
      ' Every column is re-bracketed from the known list, so nothing from the caller's text except
      ' the ASC or DESC keyword reaches the SQL.
      lstOrderBy.Add("[" & strMatch & "]" & strDirection)
    Next
    ' Example: "companytypename desc, [CompanyTypeID]" returns "[CompanyTypeName] DESC,
    ' [CompanyTypeID]". A repeated column is not removed, so it appears twice in the output.
    Return Join(lstOrderBy.ToArray, ", ")
  End Function
#End Region

End Class
