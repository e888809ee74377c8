' Reads rows of the iItemCheckOut table into typed DataTable or DataSet containers over a
' connection the caller supplies, and every query selects the same twelve columns. Filters come
' either from one ItemCheckOutID value or from caller SqlParameters, whose names minus the '@'
' become column names in a WHERE clause joined with AND. The Like variants compare string values
' with LIKE instead of =. The Sort variants append an ORDER BY whose text must first pass
' ValidItemCheckOutOrderBy, which checks it against the shared column list. Each method fills a
' new container through a SqlDataAdapter and wraps any failure other than ThreadAbortException in
' an ApplicationException that keeps the original as its inner exception.
Imports System.Data.SqlClient
Imports System.Threading

Partial Friend NotInheritable Class clsDbiItemCheckOut

  ''' <summary>
  ''' Column names allowed in a sort string, without brackets or table prefix; the check against
  ''' this list is case-insensitive, so "itemid" passes as well as "ItemID".
  ''' </summary>
  Private Shared ReadOnly astrItemCheckOutOrderByColumns As String() = {
    "ItemCheckOutID", "ItemID", "ItemCheckOutDateTime", "ItemCheckOutNote", "ItemCheckOutSerialNumber", "PalletID",
    "LotID", "ContactID", "JobID", "ItemCheckOutIsReturned", "ItemCheckOutReturnDateTime", "LocationID"}

  ' Accepts only known columns of [iItemCheckOut], each optionally followed by ASC or DESC.
  Private Shared Function ValidItemCheckOutOrderBy(ByVal strOrderBy As String) As String
    ' A null or empty sort string is handed back unchanged, with no check and no exception, so
    ' callers still get " ORDER BY " followed by nothing.
    If String.IsNullOrEmpty(strOrderBy) Then Return strOrderBy

    ' Each comma-separated term is checked on its own. A trailing comma, as in "ItemID,", yields
    ' an empty term with zero words, and that throws.
    For Each strTerm As String In strOrderBy.Split(","c)
      ' Words are split on spaces only, so a tab between column and direction keeps them as one
      ' word, which then fails the column lookup and throws.
      Dim astrWords As String() = strTerm.Trim().Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
      If astrWords.Length < 1 OrElse astrWords.Length > 2 Then
        Throw New ApplicationException("Invalid sort order: " & strOrderBy)
      End If

      ' Brackets are dropped before the lookup, so "[iItemCheckOut].[ItemID]" becomes
      ' "iItemCheckOut.ItemID" and then "ItemID" once the prefix is removed.
      Dim strColumn As String = astrWords(0).Replace("[", "").Replace("]", "")
      If strColumn.StartsWith("iItemCheckOut.", StringComparison.OrdinalIgnoreCase) Then
        strColumn = strColumn.Substring("iItemCheckOut.".Length)
      End If
      ' Worked example: "iItemCheckOut.[ItemID] desc, LotID" gives the column ItemID with "desc",
      ' then LotID alone. Both columns are in the list, so the check passes.
      If Not astrItemCheckOutOrderByColumns.Contains(strColumn, StringComparer.OrdinalIgnoreCase) Then
        Throw New ApplicationException("Invalid sort order: " & strOrderBy)
      End If

      ' A second word is accepted only as ASC or DESC in any letter case; anything else, such as
      ' "DOWN", rejects the whole string.
      If astrWords.Length = 2 AndAlso
        Not String.Equals(astrWords(1), "ASC", StringComparison.OrdinalIgnoreCase) AndAlso
        Not String.Equals(astrWords(1), "DESC", StringComparison.OrdinalIgnoreCase) Then
        Throw New ApplicationException("Invalid sort order: " & strOrderBy)
      End If
    Next

    ' The caller's original text is returned, not the stripped column names, so brackets, the
    ' table prefix and the letter case given all reach the SQL as written.
    Return strOrderBy
  End Function

  ''' <summary>
  ''' Returns the matching rows as a clsDtiItemCheckOut. With no parameters there is no WHERE clause
  ''' and every row of the table is read.
  ''' </summary>
  Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams As SqlParameter()) As clsDtiItemCheckOut

    Try
      Dim astrClauses As New List(Of String)
      Dim strSql As String =
        "SELECT [ItemCheckOutID], [ItemID], [ItemCheckOutDateTime], [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID] " &
        "FROM [iItemCheckOut]"

      ' Each parameter's name, minus its '@', is used directly as the column to filter on. The
      ' parameter objects themselves are later added to the command, so the names in the SQL and
      ' in the collection match.
      For Each spParam In aspParams
        ' A name without the '@' prefix throws here. The throw is inside the Try, so the caller
        ' receives it wrapped in the generic retrieval ApplicationException.
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException(
            "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If

        ' Only string values are compared with LIKE. Any pattern characters come from the value
        ' the caller supplies; the code adds no '%'. For example, @ItemCheckOutNote with "%cable%"
        ' becomes "[ItemCheckOutNote] LIKE @ItemCheckOutNote", while @ItemID with a Long becomes
        ' "[ItemID] = @ItemID".
        If TypeOf spParam.Value Is String Then
          astrClauses.Add(
            "[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
        Else
          astrClauses.Add(
            "[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If
      Next

      ' Two parameters @ItemID and @LotID produce "... FROM [iItemCheckOut] WHERE [ItemID] =
      ' @ItemID AND [LotID] = @LotID". Conditions are only ever combined with AND.
      If astrClauses.Count > 0 Then strSql &= " WHERE " & Join(astrClauses.ToArray(), " AND ")

      Dim cmSQL As New SqlCommand(strSql, scConnection)
      Using (cmSQL)
        ' The caller's own SqlParameter instances are attached. ADO.NET allows a parameter to
        ' belong to only one command's collection at a time, so the same instances should not be
        ' passed to another command that is still holding them.
        cmSQL.Parameters.AddRange(aspParams)
        Dim adpData As New SqlDataAdapter(cmSQL)
        Using (adpData)
          ' SqlDataAdapter.Fill opens a closed connection and closes it again afterwards. A
          ' connection that is already open is left open.
          Dim dtiValues As New clsDtiItemCheckOut
          ' Fill the DataSet Table.
          adpData.Fill(dtiValues)
          Return dtiValues
        End Using
      End Using

    Catch excError As ThreadAbortException
      ' A thread abort is rethrown as it is, so it is not hidden inside an ApplicationException.
      Throw

    Catch excError As Exception
      ' The original exception is kept as InnerException. The message names the method and table
      ' for logging.
      Throw New ApplicationException(
        "clsDbiItemCheckOut.GetDataTable: Error retrieving data from table ""iItemCheckOut"": " &
        excError.Message, excError)
    End Try
  End Function

  ''' <summary>
  ''' Same filtering as GetDataTableLike, with an ORDER BY added after the WHERE clause, since SQL
  ''' requires that order.
  ''' </summary>
  Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams As SqlParameter()) As clsDtiItemCheckOut

    Try
      Dim astrClauses As New List(Of String)
      Dim strSql As String =
        "SELECT [ItemCheckOutID], [ItemID], [ItemCheckOutDateTime], [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID] " &
          "FROM [iItemCheckOut]"

      For Each spParam In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException(
            "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If

        If TypeOf spParam.Value Is String Then
          astrClauses.Add(
            "[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
        Else
          astrClauses.Add(
            "[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If
      Next

      If astrClauses.Count > 0 Then strSql &=
        " WHERE " & Join(astrClauses.ToArray(), " AND ")

      ' The sort text is checked here, inside the Try. An invalid sort therefore reaches the
      ' caller as the wrapped retrieval ApplicationException, with the "Invalid sort order"
      ' exception as its inner exception.
      strSql &= " ORDER BY " & ValidItemCheckOutOrderBy(strOrderBy)

      Dim cmSQL As New SqlCommand(strSql, scConnection)
      Using (cmSQL)
        cmSQL.Parameters.AddRange(aspParams)
        Dim adpData As New SqlDataAdapter(cmSQL)
        Using (adpData)
          Dim dtiValues As New clsDtiItemCheckOut
          adpData.Fill(dtiValues)
          Return dtiValues
        End Using
      End Using

    Catch excError As ThreadAbortException
      Throw

    Catch excError As Exception
      Throw New ApplicationException(
        "clsDbiItemCheckOut.GetDataTable: Error retrieving data from table ""iItemCheckOut"": " &
        excError.Message, excError)
    End Try
  End Function

  ''' <summary>
  ''' Reads the rows whose ItemCheckOutID equals the given value into a clsDtiItemCheckOut. A value
  ''' with no match gives an empty table, not an exception.
  ''' </summary>
  Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal lngItemCheckOutID As Long) As clsDtiItemCheckOut

    Try
      Dim strSql As String =
        "SELECT [ItemCheckOutID], [ItemID], [ItemCheckOutDateTime], [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID] " &
          "FROM [iItemCheckOut] " &
          "WHERE [ItemCheckOutID] = @ItemCheckOutID"
      Dim cmSQL As New SqlCommand(strSql, scConnection)
      Using (cmSQL)
        ' AddWithValue infers the parameter type from the Long argument, which maps to bigint.
        cmSQL.Parameters.AddWithValue("@ItemCheckOutID", lngItemCheckOutID)
        Dim adpData As New SqlDataAdapter(cmSQL)
        Using (adpData)
          Dim dtiValues As New clsDtiItemCheckOut
          adpData.Fill(dtiValues)
          Return dtiValues
        End Using
      End Using

    Catch excError As ThreadAbortException
      Throw

    Catch excError As Exception
      Throw New ApplicationException(
        "clsDbiItemCheckOut.GetDataTable: Error retrieving data from table ""iItemCheckOut"": " &
        excError.Message, excError)
    End Try
  End Function
  ''' <summary>
  ''' Filters by ItemCheckOutID like GetDataTable, then appends the checked sort text. The check
  ''' runs while the SQL string is being built, before any command exists.
  ''' </summary>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal lngItemCheckOutID As Long) As clsDtiItemCheckOut

    Try
      Dim strSql As String =
        "SELECT [ItemCheckOutID], [ItemID], [ItemCheckOutDateTime], [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID] " &
          "FROM [iItemCheckOut] " &
          "WHERE [ItemCheckOutID] = @ItemCheckOutID " &
          "ORDER BY " & ValidItemCheckOutOrderBy(strOrderBy)
      Dim cmSQL As New SqlCommand(strSql, scConnection)
      Using (cmSQL)
        cmSQL.Parameters.AddWithValue("@ItemCheckOutID", lngItemCheckOutID)
        Dim adpData As New SqlDataAdapter(cmSQL)
        Using (adpData)
          Dim dtiValues As New clsDtiItemCheckOut
          adpData.Fill(dtiValues)
          Return dtiValues
        End Using
      End Using

    Catch excError As ThreadAbortException
      Throw

    Catch excError As Exception
      Throw New ApplicationException(
        "clsDbiItemCheckOut.GetDataTable: Error retrieving data from table ""iItemCheckOut"": " &
        excError.Message, excError)
    End Try
  End Function

  ''' <summary>
  ''' Reads the whole table into a clsDsiItemCheckOut. The DataSet variants below differ from the
  ''' DataTable ones only in the container they fill.
  ''' </summary>
  Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) As clsDsiItemCheckOut

    Try
      Dim strSql As String =
        "SELECT [ItemCheckOutID], [ItemID], [ItemCheckOutDateTime], [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID] " &
          "FROM [iItemCheckOut]"
      Dim cmSQL As New SqlCommand(strSql, scConnection)
      Using (cmSQL)
        Dim adpData As New SqlDataAdapter(cmSQL)
        Using (adpData)
          Dim dsValues As New clsDsiItemCheckOut
          ' The rows go into the DataSet table named "iItemCheckOut". The DataSet overload of Fill
          ' creates that table if the container does not already have it.
          adpData.Fill(dsValues, "iItemCheckOut")
          Return dsValues
        End Using
      End Using

    Catch excError As ThreadAbortException
      Throw

    Catch excError As Exception
      Throw New ApplicationException(
        "clsDbiItemCheckOut.GetDataSet: Error retrieving data from table ""iItemCheckOut"": " &
        excError.Message, excError)
    End Try
  End Function
  ''' <summary>
  ''' Unfiltered read of the whole table into the DataSet, with the checked ORDER BY appended.
  ''' </summary>
  Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDsiItemCheckOut

    Try
      Dim strSql As String =
        "SELECT [ItemCheckOutID], [ItemID], [ItemCheckOutDateTime], [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID] " &
          "FROM [iItemCheckOut] " &
          "ORDER BY " & ValidItemCheckOutOrderBy(strOrderBy)
      Dim cmSQL As New SqlCommand(strSql, scConnection)
      Using (cmSQL)
        Dim adpData As New SqlDataAdapter(cmSQL)
        Using (adpData)
          Dim dsValues As New clsDsiItemCheckOut
          adpData.Fill(dsValues, "iItemCheckOut")
          Return dsValues
        End Using
      End Using

    Catch excError As ThreadAbortException
      Throw

    Catch excError As Exception
      Throw New ApplicationException(
        "clsDbiItemCheckOut.GetDataSet: Error retrieving data from table ""iItemCheckOut"": " &
        excError.Message, excError)
    End Try
  End Function

  ''' <summary>
  ''' Exact-match filtering: unlike the Like variants, every parameter, strings included, is
  ''' compared with =, so "%cable%" matches only that literal text.
  ''' </summary>
  Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams As SqlParameter()) As clsDsiItemCheckOut

    Try
      Dim astrClauses As New List(Of String)
      Dim strSql As String =
        "SELECT [ItemCheckOutID], [ItemID], [ItemCheckOutDateTime], [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID] " &
          "FROM [iItemCheckOut]"

      For Each spParam In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException(
            "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If

        ' No LIKE branch here. Pass parameters to GetDataSetLike when pattern matching on string
        ' columns is needed.
        astrClauses.Add(
          "[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
      Next

      If astrClauses.Count > 0 Then strSql &=
        " WHERE " & Join(astrClauses.ToArray(), " AND ")

      Dim cmSQL As New SqlCommand(strSql, scConnection)
      Using (cmSQL)
        cmSQL.Parameters.AddRange(aspParams)
        Dim adpData As New SqlDataAdapter(cmSQL)
        Using (adpData)
          Dim dsValues As New clsDsiItemCheckOut
          adpData.Fill(dsValues, "iItemCheckOut")
          Return dsValues
        End Using
      End Using

    Catch excError As ThreadAbortException
      Throw

    Catch excError As Exception
      Throw New ApplicationException(
        "clsDbiItemCheckOut.GetDataSet: Error retrieving data from table ""iItemCheckOut"": " &
        excError.Message, excError)
    End Try
  End Function
  ''' <summary>
  ''' Exact-match filtering as in the GetDataSet overload above, followed by the checked sort. The
  ''' WHERE clause is placed before the ORDER BY.
  ''' </summary>
  Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams As SqlParameter()) As clsDsiItemCheckOut

    Try
      Dim astrClauses As New List(Of String)
      Dim strSql As String =
        "SELECT [ItemCheckOutID], [ItemID], [ItemCheckOutDateTime], [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID] " &
          "FROM [iItemCheckOut]"

      For Each spParam In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException(
            "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If

        astrClauses.Add(
          "[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
      Next

      If astrClauses.Count > 0 Then strSql &=
        " WHERE " & Join(astrClauses.ToArray(), " AND ")

      ' A null or empty strOrderBy passes the check unchanged, so the statement ends in " ORDER BY
      ' " with nothing after it.
      strSql &= " ORDER BY " & ValidItemCheckOutOrderBy(strOrderBy)

      Dim cmSQL As New SqlCommand(strSql, scConnection)
      Using (cmSQL)
        cmSQL.Parameters.AddRange(aspParams)
        Dim adpData As New SqlDataAdapter(cmSQL)
        Using (adpData)
          Dim dsValues As New clsDsiItemCheckOut
          adpData.Fill(dsValues, "iItemCheckOut")
          Return dsValues
        End Using
      End Using

    Catch excError As ThreadAbortException
      Throw

    Catch excError As Exception
      Throw New ApplicationException(
        "clsDbiItemCheckOut.GetDataSet: Error retrieving data from table ""iItemCheckOut"": " &
        excError.Message, excError)
    End Try
  End Function

  ''' <summary>
  ''' DataSet counterpart of GetDataTableLike: string parameter values use LIKE, and other types use
  ''' =.
  ''' </summary>
  Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams As SqlParameter()) As clsDsiItemCheckOut

    Try
      Dim astrClauses As New List(Of String)
      Dim strSql As String =
        "SELECT [ItemCheckOutID], [ItemID], [ItemCheckOutDateTime], [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID] " &
          "FROM [iItemCheckOut]"

      For Each spParam In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException(
            "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If

        ' The choice rests on the runtime type of Value. A DBNull or Nothing value is not a
        ' String, so it takes the = branch.
        If TypeOf spParam.Value Is String Then
          astrClauses.Add(
            "[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
        Else
          astrClauses.Add(
            "[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If
      Next

      If astrClauses.Count > 0 Then strSql &=
        " WHERE " & Join(astrClauses.ToArray(), " AND ")

      Dim cmSQL As New SqlCommand(strSql, scConnection)
      Using (cmSQL)
        cmSQL.Parameters.AddRange(aspParams)
        Dim adpData As New SqlDataAdapter(cmSQL)
        Using (adpData)
          Dim dsValues As New clsDsiItemCheckOut
          adpData.Fill(dsValues, "iItemCheckOut")
          Return dsValues
        End Using
      End Using

    Catch excError As ThreadAbortException
      Throw

    Catch excError As Exception
      Throw New ApplicationException(
        "clsDbiItemCheckOut.GetDataSet: Error retrieving data from table ""iItemCheckOut"": " &
        excError.Message, excError)
    End Try
  End Function
  ''' <summary>
  ''' DataSet counterpart of GetDataTableLikeSort: the LIKE or = filters are built first, then the
  ''' checked ORDER BY is appended.
  ''' </summary>
  Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams As SqlParameter()) As clsDsiItemCheckOut

    Try
      Dim astrClauses As New List(Of String)
      Dim strSql As String =
        "SELECT [ItemCheckOutID], [ItemID], [ItemCheckOutDateTime], [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID] " &
          "FROM [iItemCheckOut]"

      For Each spParam In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException(
            "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If

        If TypeOf spParam.Value Is String Then
          astrClauses.Add(
            "[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
        Else
          astrClauses.Add(
            "[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If
      Next

      If astrClauses.Count > 0 Then strSql &=
        " WHERE " & Join(astrClauses.ToArray(), " AND ")

      ' The ORDER BY clause goes after the whole WHERE clause has been joined, since SQL requires
      ' that order.
      strSql &= " ORDER BY " & ValidItemCheckOutOrderBy(strOrderBy)

      Dim cmSQL As New SqlCommand(strSql, scConnection)
      Using (cmSQL)
        cmSQL.Parameters.AddRange(aspParams)
        Dim adpData As New SqlDataAdapter(cmSQL)
        Using (adpData)
          Dim dsValues As New clsDsiItemCheckOut
          adpData.Fill(dsValues, "iItemCheckOut")
          Return dsValues
        End Using
      End Using

    Catch excError As ThreadAbortException
      Throw

    Catch excError As Exception
      Throw New ApplicationException(
        "clsDbiItemCheckOut.GetDataSet: Error retrieving data from table ""iItemCheckOut"": " &
        excError.Message, excError)
    End Try
  End Function

  ''' <summary>
  ''' Reads the rows for one ItemCheckOutID into the DataSet. Its query and fill are the same as
  ''' GetRecord's; only the method name in the error message differs.
  ''' </summary>
  Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal lngItemCheckOutID As Long) As clsDsiItemCheckOut

    Try
      Dim strSql As String =
        "SELECT [ItemCheckOutID], [ItemID], [ItemCheckOutDateTime], [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID] " &
          "FROM [iItemCheckOut] " &
          "WHERE [ItemCheckOutID] = @ItemCheckOutID"
      Dim cmSQL As New SqlCommand(strSql, scConnection)
      Using (cmSQL)
        cmSQL.Parameters.AddWithValue("@ItemCheckOutID", lngItemCheckOutID)
        Dim adpData As New SqlDataAdapter(cmSQL)
        Using (adpData)
          Dim dsValues As New clsDsiItemCheckOut
          adpData.Fill(dsValues, "iItemCheckOut")
          Return dsValues
        End Using
      End Using

    Catch excError As ThreadAbortException
      Throw

    Catch excError As Exception
      Throw New ApplicationException(
        "clsDbiItemCheckOut.GetDataSet: Error retrieving data from table ""iItemCheckOut"": " &
        excError.Message, excError)
    End Try
  End Function
  ''' <summary>
  ''' Filters by ItemCheckOutID and appends the checked sort text, filling the "iItemCheckOut" table
  ''' of a new clsDsiItemCheckOut.
  ''' </summary>
  Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal lngItemCheckOutID As Long) As clsDsiItemCheckOut

    Try
      Dim strSql As String =
        "SELECT [ItemCheckOutID], [ItemID], [ItemCheckOutDateTime], [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID] " &
          "FROM [iItemCheckOut] " &
          "WHERE [ItemCheckOutID] = @ItemCheckOutID " &
          "ORDER BY " & ValidItemCheckOutOrderBy(strOrderBy)
      Dim cmSQL As New SqlCommand(strSql, scConnection)
      Using (cmSQL)
        cmSQL.Parameters.AddWithValue("@ItemCheckOutID", lngItemCheckOutID)
        Dim adpData As New SqlDataAdapter(cmSQL)
        Using (adpData)
          Dim dsValues As New clsDsiItemCheckOut
          adpData.Fill(dsValues, "iItemCheckOut")
          Return dsValues
        End Using
      End Using

    Catch excError As ThreadAbortException
      Throw

    Catch excError As Exception
      Throw New ApplicationException(
        "clsDbiItemCheckOut.GetDataSet: Error retrieving data from table ""iItemCheckOut"": " &
        excError.Message, excError)
    End Try
  End Function

  ''' <summary>
  ''' Returns a DataSet whose "iItemCheckOut" table holds the rows that match lngItemCheckOutID. If
  ''' nothing matches, the table is there but empty.
  ''' </summary>
  Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal lngItemCheckOutID As Long) As clsDsiItemCheckOut

    Try
      Dim strSql As String =
        "SELECT [ItemCheckOutID], [ItemID], [ItemCheckOutDateTime], [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID] " &
          "FROM [iItemCheckOut] " &
          "WHERE [ItemCheckOutID] = @ItemCheckOutID"
      Dim cmSQL As New SqlCommand(strSql, scConnection)
      Using (cmSQL)
        cmSQL.Parameters.AddWithValue("@ItemCheckOutID", lngItemCheckOutID)
        Dim adpData As New SqlDataAdapter(cmSQL)
        Using (adpData)
          Dim dsValues As New clsDsiItemCheckOut
          ' A new container is filled on each call, so callers never share result rows with one
          ' another.
          adpData.Fill(dsValues, "iItemCheckOut")
          Return dsValues
        End Using
      End Using

    Catch excError As ThreadAbortException
      Throw

    Catch excError As Exception
      Throw New ApplicationException(
        "clsDbiItemCheckOut.GetRecord: Error retrieving data from table ""iItemCheckOut"": " &
        excError.Message, excError)
    End Try
  End Function

End Class
