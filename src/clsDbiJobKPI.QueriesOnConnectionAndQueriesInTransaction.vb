Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiJobKPI

  ' Columns of [iJobKPI] that may be used in an ORDER BY clause.
  Private Shared ReadOnly mastrSortColumns As String() = { _
      "JobKPIID", "JobKPIDate", "JobKPIOrder", "JobKPIDescription", "ContactID", "JobID", _
      "JobKPIDurationPercentage", "JobKPICompletePercentage", "JobKPIStartDate", _
      "JobKPILastCheckDate", "JobKPIIsActive"}

  '--------------------------------------------------------------------
  Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String
    '--------------------------------------------------------------------

    ' Accepts a comma-separated list of known column names, each
    ' optionally followed by ASC or DESC, and rebuilds it safely.
    Dim alstrItems As New List(Of String)
    ' A Nothing sort order becomes an empty string, which splits into one empty item and is
    ' rejected below. Every sorted query therefore needs at least one valid column.
    If strOrderBy Is Nothing Then strOrderBy = ""

    ' Each comma-separated item must name a column. A trailing or doubled comma yields an empty
    ' item, and the whole string is rejected.
    For Each strItem As String In strOrderBy.Split(","c)
      ' Only spaces separate words, and repeated spaces are dropped. A tab between column and
      ' direction leaves a single word that matches no column, so the string is rejected.
      Dim astrWords As String() = strItem.Trim().Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
      Dim strColumn As String = Nothing
      Dim strDirection As String = ""

      ' One word is a bare column and two are column plus direction. Three or more words leave
      ' strColumn as Nothing, so the item is rejected.
      If astrWords.Length >= 1 AndAlso astrWords.Length <= 2 Then
        ' Square brackets are removed here and added back on output, so "JobID" and "[JobID]" are
        ' both accepted.
        Dim strName As String = astrWords(0).Trim("["c, "]"c)
        ' The match ignores case, and the spelling emitted is the one from mastrSortColumns. A
        ' column added to the SELECT lists below is not sortable until it is also added there.
        strColumn = Array.Find(mastrSortColumns, _
            Function(strKnown As String) String.Equals(strKnown, strName, StringComparison.OrdinalIgnoreCase))
      End If

      If strColumn IsNot Nothing AndAlso astrWords.Length = 2 Then
        If String.Equals(astrWords(1), "ASC", StringComparison.OrdinalIgnoreCase) Then
          strDirection = " ASC"
        ElseIf String.Equals(astrWords(1), "DESC", StringComparison.OrdinalIgnoreCase) Then
          strDirection = " DESC"
        Else
          ' A direction other than ASC or DESC rejects the item rather than being dropped.
          strColumn = Nothing
        End If
      End If

      If strColumn Is Nothing Then
        ' One bad item rejects the whole string, which is quoted in full in the message. A partial
        ' ORDER BY is never returned.
        Throw New ApplicationException("Invalid sort order: " & strOrderBy)
      End If

      ' A column listed twice is kept twice; duplicates are not removed here.
      alstrItems.Add("[" & strColumn & "]" & strDirection)
    Next

    ' Example: "jobkpidate desc, [JobID]" becomes "[JobKPIDate] DESC, [JobID]".
    Return Join(alstrItems.ToArray(), ", ")
  End Function

#Region "  GetDataSet  "

  '--------------------------------------------------------------------
  Friend Shared Function GetDataSet( _
      ByVal scConnection As SqlConnection, _
      ByVal ParamArray aspParams As SqlParameter()) As clsDsiJobKPI
    '--------------------------------------------------------------------

    Try

      '==============================================================================
      '  Purpose: Return a table of records filtered by the criteria passed in.
      '     Note: All criteria are equality tests and are 'AND-ed' together.
      ' 
      '   Params: An open SqlConnection, 
      '           and the search criteria as SqlParameters whose names are
      '           the column names with a leading '@'.
      '
      ' Returns: A reference to a DataSet object.
      '==============================================================================

      Dim alstrAndCriteria As New List(Of String)
      Dim prmTemp As SqlParameter

      Const cstrSelectStart As String = _
          "SELECT [JobKPIID], [JobKPIDate], [JobKPIOrder], [JobKPIDescription], [ContactID], [JobID], [JobKPIDurationPercentage], [JobKPICompletePercentage], [JobKPIStartDate], [JobKPILastCheckDate], [JobKPIIsActive]" & _
          " FROM [iJobKPI]"
      Dim strSelect As String = cstrSelectStart

      ' BUILD SQL
      For Each prmTemp In aspParams
        ' The name must start with '@' because it is both the placeholder in the SQL text and,
        ' once stripped, the column name.
        If Not prmTemp.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'." & _
              " Parameter: " & prmTemp.ParameterName)
        End If

        ' Trim("@"c) strips '@' from both ends. For example, "@JobID" gives "[JobID] = @JobID".
        alstrAndCriteria.Add("[" & prmTemp.ParameterName.Trim("@"c) & _
            "] = " & prmTemp.ParameterName)
      Next

      ' With no parameters there is no WHERE clause, and every row of [iJobKPI] is returned.
      If alstrAndCriteria.Count > 0 Then
        strSelect &= " WHERE " & Join(alstrAndCriteria.ToArray(), " AND ")
      End If

      ' CREATE COMMAND OBJECT
      Using sqlCommand As New SqlCommand(strSelect, scConnection)
        ' Add parameters.
        sqlCommand.Parameters.AddRange(aspParams)

        ' Fill the DataSet.
        Using adapter As New SqlDataAdapter(sqlCommand)
          ' The parameters above are added to this command's collection. A SqlParameter can belong
          ' to only one such collection, so callers pass new parameter objects on each call.
          GetDataSet = New clsDsiJobKPI
          ' Rows go into the table named "iJobKPI" in the returned set; Fill creates a table of
          ' that name if the set has none. If the connection is closed, Fill opens it and closes
          ' it again afterwards.
          adapter.Fill(GetDataSet, "iJobKPI")
        End Using
      End Using

    Catch ex As Threading.ThreadAbortException
      ' A thread abort is rethrown as is, so callers still see a ThreadAbortException rather than
      ' the wrapper below.
      Throw

    Catch ex As Exception
      ' Every other failure, including a parameter name without '@', is wrapped with the table
      ' name, and the original exception is kept as the inner exception.
      Throw New ApplicationException( _
          "clsDbiJobKPI.GetDataSet: Error retrieving data from table ""iJobKPI"": " & _
          ex.Message, ex)

    End Try
  End Function


  '--------------------------------------------------------------------
  Friend Shared Function GetDataSetSort( _
      ByVal strOrderBy As String, _
      ByVal scConnection As SqlConnection, _
      ByVal ParamArray aspParams As SqlParameter()) As clsDsiJobKPI
    '--------------------------------------------------------------------

    Try

      '==============================================================================
      '  Purpose: Return a sorted table of records filtered by the criteria passed in.
      '     Note: All criteria are equality tests and are 'AND-ed' together.
      ' 
      '   Params: The sort order, an open SqlConnection, 
      '           and the search criteria as SqlParameters whose names are
      '           the column names with a leading '@'.
      '
      ' Returns: A reference to a DataSet object.
      '==============================================================================

      Dim alstrAndCriteria As New List(Of String)
      Dim prmTemp As SqlParameter

      Const cstrSelectStart As String = _
          "SELECT [JobKPIID], [JobKPIDate], [JobKPIOrder], [JobKPIDescription], [ContactID], [JobID], [JobKPIDurationPercentage], [JobKPICompletePercentage], [JobKPIStartDate], [JobKPILastCheckDate], [JobKPIIsActive]" & _
          " FROM [iJobKPI]"
      Dim strSelect As String = cstrSelectStart

      ' BUILD SQL
      For Each prmTemp In aspParams
        If Not prmTemp.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'." & _
              " Parameter: " & prmTemp.ParameterName)
        End If

        alstrAndCriteria.Add("[" & prmTemp.ParameterName.Trim("@"c) & _
            "] = " & prmTemp.ParameterName)
      Next

      If alstrAndCriteria.Count > 0 Then
        strSelect &= " WHERE " & Join(alstrAndCriteria.ToArray(), " AND ")
      End If

      ' CheckOrderBy throws on an empty or unknown sort order before any query is sent. The sort
      ' order is required here, unlike the filter.
      strSelect &= " ORDER BY " & CheckOrderBy(strOrderBy)

      ' CREATE COMMAND OBJECT
      Using sqlCommand As New SqlCommand(strSelect, scConnection)
        ' Add parameters.
        sqlCommand.Parameters.AddRange(aspParams)

        ' Fill the DataSet.
        Using adapter As New SqlDataAdapter(sqlCommand)
          ' The set holds only rows that pass the filter, in the order CheckOrderBy produced.
          GetDataSetSort = New clsDsiJobKPI
          adapter.Fill(GetDataSetSort, "iJobKPI")
        End Using
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New ApplicationException( _
          "clsDbiJobKPI.GetDataSet: Error retrieving data from table ""iJobKPI"": " & _
          ex.Message, ex)

    End Try
  End Function


  '--------------------------------------------------------------------
  Friend Shared Function GetDataSetLike( _
      ByVal scConnection As SqlConnection, _
      ByVal ParamArray aspParams As SqlParameter()) As clsDsiJobKPI
    '--------------------------------------------------------------------

    Try

      '==============================================================================
      '  Purpose: Return a table of records filtered by the criteria passed in.
      '     Note: String values are tested with LIKE, all other values with
      '           equality, and all criteria are 'AND-ed' together.
      ' 
      '   Params: An open SqlConnection, 
      '           and the search criteria as SqlParameters whose names are
      '           the column names with a leading '@'.
      '
      ' Returns: A reference to a DataSet object.
      '==============================================================================

      Dim alstrAndCriteria As New List(Of String)
      Dim prmTemp As SqlParameter

      Const cstrSelectStart As String = _
          "SELECT [JobKPIID], [JobKPIDate], [JobKPIOrder], [JobKPIDescription], [ContactID], [JobID], [JobKPIDurationPercentage], [JobKPICompletePercentage], [JobKPIStartDate], [JobKPILastCheckDate], [JobKPIIsActive]" & _
          " FROM [iJobKPI]"
      Dim strSelect As String = cstrSelectStart

      ' BUILD SQL
      For Each prmTemp In aspParams
        If Not prmTemp.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'." & _
              " Parameter: " & prmTemp.ParameterName)
        End If

        ' The runtime type of Value picks the operator, not SqlDbType. A string is a pattern, so
        ' the caller supplies any % or _ wildcards. A string without wildcards behaves like an
        ' equality test.
        If TypeOf prmTemp.Value Is String Then
          alstrAndCriteria.Add("[" & prmTemp.ParameterName.Trim("@"c) & _
              "] LIKE " & prmTemp.ParameterName)
        Else
          ' Non-string values, including DBNull.Value, use "=". Under SQL Server's default
          ' ANSI_NULLS setting, "= NULL" matches no row.
          alstrAndCriteria.Add("[" & prmTemp.ParameterName.Trim("@"c) & _
              "] = " & prmTemp.ParameterName)
        End If
      Next

      If alstrAndCriteria.Count > 0 Then
        strSelect &= " WHERE " & Join(alstrAndCriteria.ToArray(), " AND ")
      End If

      ' CREATE COMMAND OBJECT
      Using sqlCommand As New SqlCommand(strSelect, scConnection)
        ' Add parameters.
        sqlCommand.Parameters.AddRange(aspParams)

        ' Fill the DataSet.
        Using adapter As New SqlDataAdapter(sqlCommand)
          GetDataSetLike = New clsDsiJobKPI
          adapter.Fill(GetDataSetLike, "iJobKPI")
        End Using
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New ApplicationException( _
          "clsDbiJobKPI.GetDataSet: Error retrieving data from table ""iJobKPI"": " & _
          ex.Message, ex)

    End Try
  End Function


  '--------------------------------------------------------------------
  Friend Shared Function GetDataSetLikeSort( _
      ByVal strOrderBy As String, _
      ByVal scConnection As SqlConnection, _
      ByVal ParamArray aspParams As SqlParameter()) As clsDsiJobKPI
    '--------------------------------------------------------------------

    Try

      '==============================================================================
      '  Purpose: Return a sorted table of records filtered by the criteria passed in.
      '     Note: String values are tested with LIKE, all other values with
      '           equality, and all criteria are 'AND-ed' together.
      ' 
      '   Params: The sort order, an open SqlConnection, 
      '           and the search criteria as SqlParameters whose names are
      '           the column names with a leading '@'.
      '
      ' Returns: A reference to a DataSet object.
      '==============================================================================

      Dim alstrAndCriteria As New List(Of String)
      Dim prmTemp As SqlParameter

      Const cstrSelectStart As String = _
          "SELECT [JobKPIID], [JobKPIDate], [JobKPIOrder], [JobKPIDescription], [ContactID], [JobID], [JobKPIDurationPercentage], [JobKPICompletePercentage], [JobKPIStartDate], [JobKPILastCheckDate], [JobKPIIsActive]" & _
          " FROM [iJobKPI]"
      Dim strSelect As String = cstrSelectStart

      ' BUILD SQL
      For Each prmTemp In aspParams
        If Not prmTemp.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'." & _
              " Parameter: " & prmTemp.ParameterName)
        End If

        ' Strings use LIKE and other values use "=", as in GetDataSetLike. The ORDER BY is
        ' appended after the WHERE clause.
        If TypeOf prmTemp.Value Is String Then
          alstrAndCriteria.Add("[" & prmTemp.ParameterName.Trim("@"c) & _
              "] LIKE " & prmTemp.ParameterName)
        Else
          alstrAndCriteria.Add("[" & prmTemp.ParameterName.Trim("@"c) & _
              "] = " & prmTemp.ParameterName)
        End If
      Next

      If alstrAndCriteria.Count > 0 Then
        strSelect &= " WHERE " & Join(alstrAndCriteria.ToArray(), " AND ")
      End If

      ' An invalid sort order fails here, after the filter is built but before the database is
      ' touched.
      strSelect &= " ORDER BY " & CheckOrderBy(strOrderBy)

      ' CREATE COMMAND OBJECT
      Using sqlCommand As New SqlCommand(strSelect, scConnection)
        ' Add parameters.
        sqlCommand.Parameters.AddRange(aspParams)

        ' Fill the DataSet.
        Using adapter As New SqlDataAdapter(sqlCommand)
          GetDataSetLikeSort = New clsDsiJobKPI
          adapter.Fill(GetDataSetLikeSort, "iJobKPI")
        End Using
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New ApplicationException( _
          "clsDbiJobKPI.GetDataSet: Error retrieving data from table ""iJobKPI"": " & _
          ex.Message, ex)

    End Try
  End Function


  '--------------------------------------------------------------------
  Friend Shared Function GetDataSet( _
      ByVal scConnection As SqlConnection, _
      ByVal guidJobKPIID As Guid) As clsDsiJobKPI
    '--------------------------------------------------------------------

    Try

      '==============================================================================
      '  Purpose: Return a DataSet containing all the rows 
      '           of the Primary Key fields passed in.
      ' 
      '   Params: An open SqlConnection, 
      '           and the Primary Key fields.
      '
      ' Returns: A reference to a DataSet object containing all the rows 
      '           that match the filter criteria.
      '==============================================================================

      Const cstrSelect As String = _
          "SELECT [JobKPIID], [JobKPIDate], [JobKPIOrder], [JobKPIDescription], [ContactID], [JobID], [JobKPIDurationPercentage], [JobKPICompletePercentage], [JobKPIStartDate], [JobKPILastCheckDate], [JobKPIIsActive]" & _
          " FROM [iJobKPI]" & _
          " WHERE [JobKPIID] = @JobKPIID"

      ' CREATE COMMAND OBJECT
      Using sqlCommand As New SqlCommand(cstrSelect, scConnection)
        ' Add parameters.
        sqlCommand.Parameters.AddWithValue("@JobKPIID", guidJobKPIID)

        ' Fill the DataSet.
        Using adapter As New SqlDataAdapter(sqlCommand)
          ' AddWithValue with a Guid sends the key as a uniqueidentifier parameter.
          GetDataSet = New clsDsiJobKPI
          adapter.Fill(GetDataSet, "iJobKPI")
        End Using
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New ApplicationException( _
          "clsDbiJobKPI.GetDataSet: Error retrieving data from table ""iJobKPI"": " & _
          ex.Message, ex)

    End Try
  End Function


  '--------------------------------------------------------------------
  Friend Shared Function GetDataSetSort( _
      ByVal strOrderBy As String, _
      ByVal scConnection As SqlConnection, _
      ByVal guidJobKPIID As Guid) As clsDsiJobKPI
    '--------------------------------------------------------------------

    Try

      '==============================================================================
      '  Purpose: Return a sorted DataSet containing all the rows 
      '           of the Primary Key fields passed in.
      ' 
      '   Params: The sort order, an open SqlConnection, 
      '           and the Primary Key fields.
      '
      ' Returns: A reference to a DataSet object containing all the rows 
      '           that match the filter criteria.
      '==============================================================================

      Const cstrSelectStart As String = _
          "SELECT [JobKPIID], [JobKPIDate], [JobKPIOrder], [JobKPIDescription], [ContactID], [JobID], [JobKPIDurationPercentage], [JobKPICompletePercentage], [JobKPIStartDate], [JobKPILastCheckDate], [JobKPIIsActive]" & _
          " FROM [iJobKPI]" & _
          " WHERE [JobKPIID] = @JobKPIID"
      ' The sort order is checked before the command exists, so a bad value is wrapped by the
      ' Catch below without a query being run.
      Dim strSelect As String = cstrSelectStart & _
          " ORDER BY " & CheckOrderBy(strOrderBy)

      ' CREATE COMMAND OBJECT
      Using sqlCommand As New SqlCommand(strSelect, scConnection)
        ' Add parameters.
        sqlCommand.Parameters.AddWithValue("@JobKPIID", guidJobKPIID)

        ' Fill the DataSet.
        Using adapter As New SqlDataAdapter(sqlCommand)
          GetDataSetSort = New clsDsiJobKPI
          adapter.Fill(GetDataSetSort, "iJobKPI")
        End Using
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New ApplicationException( _
          "clsDbiJobKPI.GetDataSet: Error retrieving data from table ""iJobKPI"": " & _
          ex.Message, ex)

    End Try
  End Function

#End Region ' GetDataSet

#Region "  GetRecord  "

  '--------------------------------------------------------------------
  Friend Shared Function GetRecord( _
      ByVal scConnection As SqlConnection, _
      ByVal guidJobKPIID As Guid) As clsDsiJobKPI
    '--------------------------------------------------------------------

    Try

      '==============================================================================
      '  Purpose: Return a DataSet containing the row
      '           of the Primary Key fields passed in.
      ' 
      '   Params: An open SqlConnection, 
      '           and the Primary Key fields.
      '
      ' Returns: A reference to a DataSet object containing the row
      '          that matches the filter criteria.
      '==============================================================================

      Const cstrSelect As String = _
          "SELECT [JobKPIID], [JobKPIDate], [JobKPIOrder], [JobKPIDescription], [ContactID], [JobID], [JobKPIDurationPercentage], [JobKPICompletePercentage], [JobKPIStartDate], [JobKPILastCheckDate], [JobKPIIsActive]" & _
          " FROM [iJobKPI]" & _
          " WHERE [JobKPIID] = @JobKPIID"

      ' CREATE COMMAND OBJECT
      Using sqlCommand As New SqlCommand(cstrSelect, scConnection)
        ' Add parameters.
        sqlCommand.Parameters.AddWithValue("@JobKPIID", guidJobKPIID)

        ' Fill the DataSet.
        Using adapter As New SqlDataAdapter(sqlCommand)
          ' The result is a set, not a row, and it holds an empty table when no row has this key.
          GetRecord = New clsDsiJobKPI
          adapter.Fill(GetRecord, "iJobKPI")
        End Using
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New ApplicationException( _
          "clsDbiJobKPI.GetRecord: Error retrieving data from table ""iJobKPI"": " & _
          ex.Message, ex)

    End Try
  End Function


  '--------------------------------------------------------------------
  Friend Shared Function GetRecord( _
      ByVal scConnection As SqlConnection, _
      ByVal ParamArray aspParams As SqlParameter()) As clsDsiJobKPI
    '--------------------------------------------------------------------

    Try

      '==============================================================================
      '  Purpose: Return a DataSet containing the rows
      '           that match the arguments passed in.
      '     Note: All criteria are equality tests and are 'AND-ed' together.
      ' 
      '   Params: An open SqlConnection, 
      '           and the search criteria as SqlParameters whose names are
      '           the column names with a leading '@'.
      '
      ' Returns: A reference to a DataSet object containing the rows
      '          that match the filter criteria.
      '==============================================================================

      Dim alstrAndCriteria As New List(Of String)
      Dim prmTemp As SqlParameter

      Const cstrSelectStart As String = _
          "SELECT [JobKPIID], [JobKPIDate], [JobKPIOrder], [JobKPIDescription], [ContactID], [JobID], [JobKPIDurationPercentage], [JobKPICompletePercentage], [JobKPIStartDate], [JobKPILastCheckDate], [JobKPIIsActive]" & _
          " FROM [iJobKPI]"
      Dim strSelect As String = cstrSelectStart

      ' BUILD SQL
      For Each prmTemp In aspParams
        If Not prmTemp.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'." & _
              " Parameter: " & prmTemp.ParameterName)
        End If

        ' Only equality is used here; string values are not treated as patterns.
        alstrAndCriteria.Add("[" & prmTemp.ParameterName.Trim("@"c) & _
            "] = " & prmTemp.ParameterName)
      Next

      ' With no parameters, every row is returned despite the method name.
      If alstrAndCriteria.Count > 0 Then
        strSelect &= " WHERE " & Join(alstrAndCriteria.ToArray(), " AND ")
      End If

      ' CREATE COMMAND OBJECT
      Using sqlCommand As New SqlCommand(strSelect, scConnection)
        ' Add parameters.
        sqlCommand.Parameters.AddRange(aspParams)

        ' Fill the DataSet.
        Using adapter As New SqlDataAdapter(sqlCommand)
          GetRecord = New clsDsiJobKPI
          adapter.Fill(GetRecord, "iJobKPI")
        End Using
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New ApplicationException( _
          "clsDbiJobKPI.GetRecord: Error retrieving data from table ""iJobKPI"": " & _
          ex.Message, ex)

    End Try
  End Function


  '--------------------------------------------------------------------
  Friend Shared Function GetRecordLike( _
      ByVal scConnection As SqlConnection, _
      ByVal ParamArray aspParams As SqlParameter()) As clsDsiJobKPI
    '--------------------------------------------------------------------

    Try

      '==============================================================================
      '  Purpose: Return a DataSet containing the rows
      '           that match the arguments passed in.
      '     Note: String values are tested with LIKE, all other values with
      '           equality, and all criteria are 'AND-ed' together.
      ' 
      '   Params: An open SqlConnection, 
      '           and the search criteria as SqlParameters whose names are
      '           the column names with a leading '@'.
      '
      ' Returns: A reference to a DataSet object containing the rows
      '          that match the filter criteria.
      '==============================================================================

      Dim alstrAndCriteria As New List(Of String)
      Dim prmTemp As SqlParameter

      Const cstrSelectStart As String = _
          "SELECT [JobKPIID], [JobKPIDate], [JobKPIOrder], [JobKPIDescription], [ContactID], [JobID], [JobKPIDurationPercentage], [JobKPICompletePercentage], [JobKPIStartDate], [JobKPILastCheckDate], [JobKPIIsActive]" & _
          " FROM [iJobKPI]"
      Dim strSelect As String = cstrSelectStart

      ' BUILD SQL
      For Each prmTemp In aspParams
        If Not prmTemp.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'." & _
              " Parameter: " & prmTemp.ParameterName)
        End If

        ' String values are patterns, so wildcards in the caller's text widen the match.
        If TypeOf prmTemp.Value Is String Then
          alstrAndCriteria.Add("[" & prmTemp.ParameterName.Trim("@"c) & _
              "] LIKE " & prmTemp.ParameterName)
        Else
          alstrAndCriteria.Add("[" & prmTemp.ParameterName.Trim("@"c) & _
              "] = " & prmTemp.ParameterName)
        End If
      Next

      If alstrAndCriteria.Count > 0 Then
        strSelect &= " WHERE " & Join(alstrAndCriteria.ToArray(), " AND ")
      End If

      ' CREATE COMMAND OBJECT
      Using sqlCommand As New SqlCommand(strSelect, scConnection)
        ' Add parameters.
        sqlCommand.Parameters.AddRange(aspParams)

        ' Fill the DataSet.
        Using adapter As New SqlDataAdapter(sqlCommand)
          GetRecordLike = New clsDsiJobKPI
          adapter.Fill(GetRecordLike, "iJobKPI")
        End Using
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New ApplicationException( _
          "clsDbiJobKPI.GetRecord: Error retrieving data from table ""iJobKPI"": " & _
          ex.Message, ex)

    End Try
  End Function

#End Region ' GetRecord

#Region "  GetDataRow  "

  '--------------------------------------------------------------------
  Friend Shared Function GetDataRow( _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction) As clsDbiJobKPI.clsDriJobKPI
    '--------------------------------------------------------------------

    GetDataRow = Nothing

    ' The transaction is given to the command because SqlCommand will not run on a connection with
    ' a pending local transaction unless that transaction is set on it. Nothing is accepted when
    ' no transaction is pending.
    Try

      '==============================================================================
      '  Purpose: Return the first DataRow of the table.
      ' 
      '   Params: An open SqlConnection and a Transaction object.
      '
      ' Returns: A reference to a DataRow object, or Nothing if the
      '           table is empty.
      '==============================================================================

      Const cstrSelect As String = _
          "SELECT [JobKPIID], [JobKPIDate], [JobKPIOrder], [JobKPIDescription], [ContactID], [JobID], [JobKPIDurationPercentage], [JobKPICompletePercentage], [JobKPIStartDate], [JobKPILastCheckDate], [JobKPIIsActive]" & _
          " FROM [iJobKPI]"

      ' Create the command object and connect to the correct transaction.
      Using sqlCommand As New SqlCommand(cstrSelect, scConnection, stTransaction)
        Using adapter As New SqlDataAdapter(sqlCommand)
          Using dtiTemp As New clsDbiJobKPI.clsDtiJobKPI()
            ' The whole result is read into dtiTemp, even though only one row is returned.
            adapter.Fill(dtiTemp)
            ' No ORDER BY is used, so which row comes first is up to the server and can differ
            ' between calls.
            If dtiTemp.Rows.Count > 0 Then
              ' With no rows, the function keeps the Nothing assigned at the start. DirectCast
              ' throws if the row is not a clsDriJobKPI.
              GetDataRow = DirectCast(dtiTemp.Rows(0), clsDbiJobKPI.clsDriJobKPI)
            End If
          End Using
        End Using
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New ApplicationException( _
          "clsDbiJobKPI.GetDataRow: Error retrieving data from table ""iJobKPI"": " & _
          ex.Message, ex)

    End Try
  End Function


  '--------------------------------------------------------------------
  Friend Shared Function GetDataRow( _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction, _
      ByVal ParamArray aspParams As SqlParameter()) As clsDbiJobKPI.clsDriJobKPI
    '--------------------------------------------------------------------

    GetDataRow = Nothing

    Try

      '==============================================================================
      '  Purpose: Return the first DataRow that matches the criteria passed in.
      '     Note: All criteria are equality tests and are 'AND-ed' together.
      ' 
      '   Params: An open SqlConnection, a Transaction object, and the search
      '           criteria as SqlParameters whose names are the column names
      '           with a leading '@'.
      '
      ' Returns: A reference to a DataRow object, or Nothing if no row matches.
      '==============================================================================

      Dim alstrAndCriteria As New List(Of String)
      Dim prmTemp As SqlParameter

      Const cstrSelectStart As String = _
          "SELECT [JobKPIID], [JobKPIDate], [JobKPIOrder], [JobKPIDescription], [ContactID], [JobID], [JobKPIDurationPercentage], [JobKPICompletePercentage], [JobKPIStartDate], [JobKPILastCheckDate], [JobKPIIsActive]" & _
          " FROM [iJobKPI]"
      Dim strSelect As String = cstrSelectStart

      ' BUILD SQL
      For Each prmTemp In aspParams
        If Not prmTemp.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'." & _
              " Parameter: " & prmTemp.ParameterName)
        End If

        ' Criteria use equality only. "First" means the first row the server returns, since no
        ' ORDER BY is applied.
        alstrAndCriteria.Add("[" & prmTemp.ParameterName.Trim("@"c) & _
            "] = " & prmTemp.ParameterName)
      Next

      If alstrAndCriteria.Count > 0 Then
        strSelect &= " WHERE " & Join(alstrAndCriteria.ToArray(), " AND ")
      End If

      ' CREATE COMMAND OBJECT
      Using sqlCommand As New SqlCommand(strSelect, scConnection, stTransaction)
        ' Add parameters.
        sqlCommand.Parameters.AddRange(aspParams)

        ' Fill the DataRow.
        Using adapter As New SqlDataAdapter(sqlCommand)
          Using dtiTemp As New clsDbiJobKPI.clsDtiJobKPI()
            adapter.Fill(dtiTemp)
            ' Any further matching rows are read but discarded.
            If dtiTemp.Rows.Count > 0 Then
              GetDataRow = DirectCast(dtiTemp.Rows(0), clsDbiJobKPI.clsDriJobKPI)
            End If
          End Using
        End Using
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New ApplicationException( _
          "clsDbiJobKPI.GetDataRow: Error retrieving data from table ""iJobKPI"": " & _
          ex.Message, ex)

    End Try
  End Function


  '--------------------------------------------------------------------
  Friend Shared Function GetDataRowLike( _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction, _
      ByVal ParamArray aspParams As SqlParameter()) As clsDbiJobKPI.clsDriJobKPI
    '--------------------------------------------------------------------

    GetDataRowLike = Nothing

    Try

      '==============================================================================
      '  Purpose: Return the first DataRow that matches the criteria passed in.
      '     Note: String values are tested with LIKE, all other values with
      '           equality, and all criteria are 'AND-ed' together.
      ' 
      '   Params: An open SqlConnection, a Transaction object, and the search
      '           criteria as SqlParameters whose names are the column names
      '           with a leading '@'.
      '
      ' Returns: A reference to a DataRow object, or Nothing if no row matches.
      '==============================================================================

      Dim alstrAndCriteria As New List(Of String)
      Dim prmTemp As SqlParameter

      Const cstrSelectStart As String = _
          "SELECT [JobKPIID], [JobKPIDate], [JobKPIOrder], [JobKPIDescription], [ContactID], [JobID], [JobKPIDurationPercentage], [JobKPICompletePercentage], [JobKPIStartDate], [JobKPILastCheckDate], [JobKPIIsActive]" & _
          " FROM [iJobKPI]"
      Dim strSelect As String = cstrSelectStart

      ' BUILD SQL
      For Each prmTemp In aspParams
        If Not prmTemp.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'." & _
              " Parameter: " & prmTemp.ParameterName)
        End If

        ' String values are LIKE patterns here, so several rows can match and only the first one
        ' returned by the server is kept.
        If TypeOf prmTemp.Value Is String Then
          alstrAndCriteria.Add("[" & prmTemp.ParameterName.Trim("@"c) & _
              "] LIKE " & prmTemp.ParameterName)
        Else
          alstrAndCriteria.Add("[" & prmTemp.ParameterName.Trim("@"c) & _
              "] = " & prmTemp.ParameterName)
        End If
      Next

      If alstrAndCriteria.Count > 0 Then
        strSelect &= " WHERE " & Join(alstrAndCriteria.ToArray(), " AND ")
      End If

      ' CREATE COMMAND OBJECT
      Using sqlCommand As New SqlCommand(strSelect, scConnection, stTransaction)
        ' Add parameters.
        sqlCommand.Parameters.AddRange(aspParams)

        ' Fill the DataRow.
        Using adapter As New SqlDataAdapter(sqlCommand)
          Using dtiTemp As New clsDbiJobKPI.clsDtiJobKPI()
            adapter.Fill(dtiTemp)
            If dtiTemp.Rows.Count > 0 Then
              ' Nothing is returned when no row matches the patterns.
              GetDataRowLike = DirectCast(dtiTemp.Rows(0), clsDbiJobKPI.clsDriJobKPI)
            End If
          End Using
        End Using
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New ApplicationException( _
          "clsDbiJobKPI.GetDataRow: Error retrieving data from table ""iJobKPI"": " & _
          ex.Message, ex)

    End Try
  End Function

#End Region ' GetDataRow

End Class
