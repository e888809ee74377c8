' Reads rows of the xPriviledgeAdmin table into this class's typed dataset, table and row types
' through SqlClient. Each Friend shared method builds a SELECT of the same seven columns and binds
' any filter values as SQL parameters. A SqlDataAdapter then fills a fresh container, which the
' method returns. The dataset-returning methods run without a transaction, while the table- and
' row-returning ones attach the caller's SqlTransaction. Filters come either from a single Guid
' key or from caller SqlParameters whose names double as column names, and the Like variants
' switch string values to LIKE. Sort strings are checked by CheckedOrderBy against astrSortColumns
' before being concatenated into ORDER BY, and failures surface as ApplicationException wrapping
' the cause, except ThreadAbortException.
Option Strict On
Option Explicit On

Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbxPriviledgeAdmin

#Region " Public static methods "

  ''' <summary>
  ''' Obtain a clsDsxPriviledgeAdmin with data from the xPriviledgeAdmin
  ''' table that matches the passed key fields.
  ''' </summary>
  ''' <param name="scConnection">SqlConnection</param>
  ''' <param name="guidPriviledgeAdminID">Guid</param>
  ''' <returns>clsDsxPriviledgeAdmin</returns>
  ''' <exception cref="ApplicationException"></exception>
  Friend Shared Function GetDataSet(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                                    ByVal guidPriviledgeAdminID As System.Guid) _
                            As clsDsxPriviledgeAdmin
    Try
      ' The column list is written out in full in every query here, in the same order as
      ' astrSortColumns, and the adapter maps result columns onto the typed dataset by name.
      Dim strSqlCommand As String = _
        "SELECT [PriviledgeAdminID]," & _
              " [PriviledgeAdminForm]," & _
              " [PriviledgeAdminMenu]," & _
              " [PriviledgeAdminObjects]," & _
              " [PrivilegeID]," & _
              " [PriviledgeAdminEnable]," & _
              " [PriviledgeAdminVisible]" & _
        " FROM [xPriviledgeAdmin]" & _
        " WHERE [PriviledgeAdminID] = @PriviledgeAdminID"
      ' No transaction is attached, so if scConnection has a pending local transaction SqlClient
      ' refuses to run this command and the error comes back wrapped; callers inside a transaction
      ' need the overloads that take stTransaction.
      Using scSqlCommand As New SqlClient.SqlCommand(strSqlCommand, scConnection)
        ' The key travels as a parameter rather than being spliced into the text; AddWithValue
        ' infers the type from the Guid, giving a uniqueidentifier comparison.
        scSqlCommand.Parameters.AddWithValue(parameterName:="@PriviledgeAdminID", _
                                             value:=guidPriviledgeAdminID)
        Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scSqlCommand)
          Dim dsDataSet As New clsDsxPriviledgeAdmin
          ' Fill opens scConnection itself if it is closed and closes it again afterwards, leaving
          ' an already open connection open; rows go into the dataset table named
          ' xPriviledgeAdmin, and if the dataset had no table by that name the adapter would add
          ' one.
          sdaDataAdapter.Fill(dataSet:=dsDataSet, _
                              srcTable:="xPriviledgeAdmin")
          ' No matching row is not an error: the returned dataset then simply holds an empty
          ' xPriviledgeAdmin table, never Nothing.
          Return dsDataSet
        End Using ' sdaDataAdapter
      End Using ' scSqlCommand
    Catch ex As System.Threading.ThreadAbortException
      ' Rethrown unchanged so a thread abort is not disguised as a data error by the wrapping
      ' below.
      Throw
    Catch ex As System.Exception
      ' Every other failure becomes an ApplicationException whose message carries the method label
      ' and the original text, with the cause kept as InnerException for callers that need the
      ' SqlException details.
      Throw New System.ApplicationException(message:="clsDbxPriviledgeAdmin.GetDataSet: " & _
                                             "Error retrieving data from table " & _
                                             """xPriviledgeAdmin"": " & _
                                             ex.Message, innerException:=ex)
    End Try
  End Function

  ''' <summary>
  ''' Obtain a clsDsxPriviledgeAdmin with data from the xPriviledgeAdmin
  ''' table that matches the passed key fields.
  ''' </summary>
  ''' <param name="strOrderBy">String to order the rows by.</param>
  ''' <param name="scConnection">SqlConnection</param>
  ''' <param name="guidPriviledgeAdminID">Guid</param>
  ''' <returns>clsDsxPriviledgeAdmin</returns>
  ''' <exception cref="ApplicationException"></exception>
  Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                        ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                                        ByVal guidPriviledgeAdminID As System.Guid) _
                            As clsDsxPriviledgeAdmin
    Try
      ' CheckedOrderBy runs while the text is built and throws for any term it does not accept, so
      ' no command is created for a bad sort string; "PrivilegeID DESC, [PriviledgeAdminForm]"
      ' would be appended unchanged after ORDER BY.
      Dim strSqlCommand As String = _
        "SELECT [PriviledgeAdminID]," & _
              " [PriviledgeAdminForm]," & _
              " [PriviledgeAdminMenu]," & _
              " [PriviledgeAdminObjects]," & _
              " [PrivilegeID]," & _
              " [PriviledgeAdminEnable]," & _
              " [PriviledgeAdminVisible]" & _
        " FROM [xPriviledgeAdmin]" & _
        " WHERE [PriviledgeAdminID] = @PriviledgeAdminID" & _
        " ORDER BY " & CheckedOrderBy(strOrderBy)
      Using scSqlCommand As New SqlClient.SqlCommand(strSqlCommand, scConnection)
        scSqlCommand.Parameters.AddWithValue(parameterName:="@PriviledgeAdminID", _
                                             value:=guidPriviledgeAdminID)
        Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scSqlCommand)
          Dim dsDataSet As New clsDsxPriviledgeAdmin
          ' Rows are added to the table in the order the server returns them, so the requested
          ' sort survives in the dataset.
          sdaDataAdapter.Fill(dataSet:=dsDataSet, _
                              srcTable:="xPriviledgeAdmin")
          Return dsDataSet
        End Using ' sdaDataAdapter
      End Using ' scSqlCommand
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As System.Exception
      ' A rejected sort string, or a Nothing strOrderBy that fails in CheckedOrderBy, also lands
      ' here, so callers see that message nested inside this one.
      Throw New System.ApplicationException(message:="clsDbxPriviledgeAdmin.GetDataSet: " & _
                                             "Error retrieving data from table " & _
                                             """xPriviledgeAdmin"": " & _
                                             ex.Message, innerException:=ex)
    End Try
  End Function

  ''' <summary>
  ''' Obtain a clsDsxPriviledgeAdmin with data from the xPriviledgeAdmin
  ''' table that matches the passed key fields.
  ''' </summary>
  ''' <param name="scConnection">SqlConnection</param>
  ''' <param name="guidPriviledgeAdminID">Guid</param>
  ''' <returns>clsDsxPriviledgeAdmin</returns>
  ''' <exception cref="ApplicationException"></exception>
  Friend Shared Function GetRecord(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                                   ByVal guidPriviledgeAdminID As System.Guid) _
                            As clsDsxPriviledgeAdmin
    Try
      Dim strSqlCommand As String = _
        "SELECT [PriviledgeAdminID]," & _
              " [PriviledgeAdminForm]," & _
              " [PriviledgeAdminMenu]," & _
              " [PriviledgeAdminObjects]," & _
              " [PrivilegeID]," & _
              " [PriviledgeAdminEnable]," & _
              " [PriviledgeAdminVisible]" & _
        " FROM [xPriviledgeAdmin]" & _
        " WHERE [PriviledgeAdminID] = @PriviledgeAdminID"
      ' Same query, key binding and fill as GetDataSet; an unknown Guid yields a dataset with an
      ' empty table.
      Using scSqlCommand As New SqlClient.SqlCommand(strSqlCommand, scConnection)
        scSqlCommand.Parameters.AddWithValue(parameterName:="@PriviledgeAdminID", _
                                             value:=guidPriviledgeAdminID)
        Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scSqlCommand)
          Dim dsDataSet As New clsDsxPriviledgeAdmin
          sdaDataAdapter.Fill(dataSet:=dsDataSet, _
                              srcTable:="xPriviledgeAdmin")
          Return dsDataSet
        End Using ' sdaDataAdapter
      End Using ' scSqlCommand
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As System.Exception
      Throw New System.ApplicationException(message:="clsDbxPriviledgeAdmin.GetRecord: " & _
                                             "Error retrieving data from table " & _
                                             """xPriviledgeAdmin"": " & _
                                             ex.Message, innerException:=ex)
    End Try
  End Function

  ''' <summary>
  ''' Obtain a clsDsxPriviledgeAdmin with data from the xPriviledgeAdmin
  ''' table that matches the passed key fields.
  ''' </summary>
  ''' <param name="scConnection">SqlConnection</param>
  ''' <param name="aspParams">SqlParameter[]</param>
  ''' <returns>clsDsxPriviledgeAdmin</returns>
  ''' <exception cref="ApplicationException"></exception>
  Friend Shared Function GetRecord(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                                   ByVal ParamArray aspParams As System.Data.SqlClient.SqlParameter()) _
                            As clsDsxPriviledgeAdmin
    ' Passing Nothing as the whole parameter array makes the For Each below throw, and that is
    ' wrapped like any other failure.
    Try
      ' One predicate per parameter is collected here and later joined with AND, so every supplied
      ' condition must hold for a row to be returned.
      Dim alstWhere As New List(Of String)
      Dim strSelect As String = _
        "SELECT [PriviledgeAdminID]," & _
              " [PriviledgeAdminForm]," & _
              " [PriviledgeAdminMenu]," & _
              " [PriviledgeAdminObjects]," & _
              " [PrivilegeID]," & _
              " [PriviledgeAdminEnable]," & _
              " [PriviledgeAdminVisible]" & _
        " FROM [xPriviledgeAdmin]"
      ' The parameter name doubles as the column name, so each SqlParameter must be named after a
      ' column of xPriviledgeAdmin; an unknown name is only caught by SQL Server when the command
      ' runs.
      For Each spParam As SqlParameter In aspParams
        ' This check throws inside the Try, so the caller receives it wrapped once more by the
        ' catch below.
        If Not spParam.ParameterName.StartsWith(value:="@") Then
          Throw New System.ApplicationException(message:="Parameter name " & _
                                                         "missing leading '@'. " & _
                                                         "Parameter: " & _
                                                         spParam.ParameterName)
        Else
          ' Trim strips '@' from both ends of the name, so "@PrivilegeID" yields the predicate
          ' "[PrivilegeID] = @PrivilegeID".
          alstWhere.Add(item:="[" & spParam.ParameterName.Trim("@"c) & _
                              "] = " & spParam.ParameterName)
        End If
      Next
      ' With no parameters the loop adds nothing and this guard keeps the text free of a bare
      ' WHERE, so the whole table is read.
      If alstWhere.Count > 0 Then
        ' With @PrivilegeID and @PriviledgeAdminForm the text ends in " WHERE [PrivilegeID] =
        ' @PrivilegeID AND [PriviledgeAdminForm] = @PriviledgeAdminForm".
        strSelect &= " WHERE " & Join(alstWhere.ToArray, " AND ")
      End If
      Using scSqlCommand As New SqlClient.SqlCommand(strSelect, scConnection)
        ' The caller's SqlParameter objects themselves are added, not copies, and SqlClient
        ' rejects a parameter already contained by another SqlParameterCollection, so the same
        ' objects cannot be sitting in another command's collection.
        scSqlCommand.Parameters.AddRange(values:=aspParams)
        Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scSqlCommand)
          Dim dsDataSet As New clsDsxPriviledgeAdmin
          ' Values reach the server only through the parameters; the command text carries names
          ' alone.
          sdaDataAdapter.Fill(dataSet:=dsDataSet, _
                              srcTable:="xPriviledgeAdmin")
          Return dsDataSet
        End Using ' sdaDataAdapter
      End Using ' scSqlCommand
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As System.Exception
      Throw New System.ApplicationException(message:="clsDbxPriviledgeAdmin.GetRecord: " & _
                                             "Error retrieving data from table " & _
                                             """xPriviledgeAdmin"": " & _
                                             ex.Message, innerException:=ex)
    End Try
  End Function

  ''' <summary>
  ''' Obtain a clsDsxPriviledgeAdmin with data from the xPriviledgeAdmin
  ''' table that matches the passed key fields.
  ''' </summary>
  ''' <param name="scConnection">SqlConnection</param>
  ''' <param name="aspParams">SqlParameter[]</param>
  ''' <returns>clsDsxPriviledgeAdmin</returns>
  ''' <exception cref="ApplicationException"></exception>
  Friend Shared Function GetRecordLike(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                                       ByVal ParamArray aspParams As System.Data.SqlClient.SqlParameter()) _
                            As clsDsxPriviledgeAdmin
    Try
      Dim alstWhere As New List(Of String)
      Dim strSelect As String = _
        "SELECT [PriviledgeAdminID]," & _
              " [PriviledgeAdminForm]," & _
              " [PriviledgeAdminMenu]," & _
              " [PriviledgeAdminObjects]," & _
              " [PrivilegeID]," & _
              " [PriviledgeAdminEnable]," & _
              " [PriviledgeAdminVisible]" & _
        " FROM [xPriviledgeAdmin]"
      ' Same name-to-column building as GetRecord, except that the comparison operator depends on
      ' the type of each parameter's value.
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith(value:="@") Then
          Throw New System.ApplicationException(message:="Parameter name " & _
                                                         "missing leading '@'. " & _
                                                         "Parameter: " & _
                                                         spParam.ParameterName)
        ElseIf TypeOf spParam.Value Is String Then
          ' Only a String value switches to LIKE, and no wildcards are added, so the caller puts %
          ' or _ into the value: "frm%" matches every value starting with frm, while a value
          ' without wildcards acts much like equality.
          alstWhere.Add(item:="[" & spParam.ParameterName.Trim("@"c) & _
                              "] LIKE " & spParam.ParameterName)
        Else
          ' Every non-string value, such as a Guid, number, Boolean, Nothing or DBNull, keeps an
          ' equality test.
          alstWhere.Add(item:="[" & spParam.ParameterName.Trim("@"c) & _
                              "] = " & spParam.ParameterName)
        End If
      Next
      If alstWhere.Count > 0 Then
        strSelect &= " WHERE " & Join(alstWhere.ToArray, " AND ")
      End If
      Using scSqlCommand As New SqlClient.SqlCommand(strSelect, scConnection)
        scSqlCommand.Parameters.AddRange(values:=aspParams)
        Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scSqlCommand)
          Dim dsDataSet As New clsDsxPriviledgeAdmin
          sdaDataAdapter.Fill(dataSet:=dsDataSet, _
                              srcTable:="xPriviledgeAdmin")
          Return dsDataSet
        End Using ' sdaDataAdapter
      End Using ' scSqlCommand
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As System.Exception
      Throw New System.ApplicationException(message:="clsDbxPriviledgeAdmin.GetRecord: " & _
                                             "Error retrieving data from table " & _
                                             """xPriviledgeAdmin"": " & _
                                             ex.Message, innerException:=ex)
    End Try
  End Function

  ''' <summary>
  ''' Obtain a clsDbxPriviledgeAdmin.clsDrxPriviledgeAdmin with the
  ''' first row of the xPriviledgeAdmin table.
  ''' </summary>
  ''' <param name="scConnection">SqlConnection</param>
  ''' <param name="stTransaction">SqlTransaction</param>
  ''' <returns>clsDbxPriviledgeAdmin.clsDrxPriviledgeAdmin</returns>
  ''' <exception cref="ApplicationException"></exception>
  Friend Shared Function GetDataRow(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                                    ByVal stTransaction As System.Data.SqlClient.SqlTransaction) _
                            As clsDbxPriviledgeAdmin.clsDrxPriviledgeAdmin
    ' Declared outside the Try so it can be returned after the Using blocks close; it stays
    ' Nothing when no row comes back.
    Dim drDataRow As clsDbxPriviledgeAdmin.clsDrxPriviledgeAdmin = Nothing
    Try
      Dim strSqlCommand As String = _
        "SELECT [PriviledgeAdminID]," & _
              " [PriviledgeAdminForm]," & _
              " [PriviledgeAdminMenu]," & _
              " [PriviledgeAdminObjects]," & _
              " [PrivilegeID]," & _
              " [PriviledgeAdminEnable]," & _
              " [PriviledgeAdminVisible]" & _
        " FROM [xPriviledgeAdmin]"
      ' stTransaction must be the connection's current transaction when one is open, since
      ' SqlClient refuses to run a command whose transaction does not match; Nothing is accepted
      ' when none is pending.
      Using scSqlCommand As New SqlClient.SqlCommand(cmdText:=strSqlCommand, _
                                                     connection:=scConnection, _
                                                     transaction:=stTransaction)
        Using sdaDataAdapter As New SqlClient.SqlDataAdapter(selectCommand:=scSqlCommand)
          ' The typed table is disposed at End Using, yet the returned row still belongs to it,
          ' and its Table property refers to this table.
          Using dtDataTable As New clsDbxPriviledgeAdmin.clsDtxPriviledgeAdmin
            ' The query has no WHERE and no ORDER BY, so every row is loaded just to keep one, and
            ' which row comes first is left to SQL Server.
            sdaDataAdapter.Fill(dataTable:=dtDataTable)
            If dtDataTable.Rows.Count > 0 Then
              ' The cast relies on the typed table creating its rows as clsDrxPriviledgeAdmin; any
              ' other row type would raise InvalidCastException, reported through the catch below.
              drDataRow = CType(dtDataTable.Rows(0), clsDbxPriviledgeAdmin.clsDrxPriviledgeAdmin)
            End If
          End Using ' dtDataTable
        End Using ' sdaDataAdapter
      End Using ' scSqlCommand
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As System.Exception
      Throw New System.ApplicationException(message:="clsDbxPriviledgeAdmin.GetDataRow: " & _
                                             "Error retrieving data from table " & _
                                             """xPriviledgeAdmin"": " & _
                                             ex.Message, innerException:=ex)
    End Try
    ' Reaching this line means the query ran; Nothing here only means no row was found, because
    ' every catch throws.
    Return drDataRow
  End Function

  ''' <summary>
  ''' Obtain a clsDbxPriviledgeAdmin.clsDrxPriviledgeAdmin with data
  ''' from the xPriviledgeAdmin table that matches the passed key
  ''' fields.
  ''' </summary>
  ''' <param name="scConnection">SqlConnection</param>
  ''' <param name="stTransaction">SqlTransaction</param>
  ''' <returns>clsDbxPriviledgeAdmin.clsDrxPriviledgeAdmin</returns>
  ''' <exception cref="ApplicationException"></exception>
  Friend Shared Function GetDataRow(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                                    ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
                                    ByVal ParamArray aspParams As System.Data.SqlClient.SqlParameter()) _
                            As clsDbxPriviledgeAdmin.clsDrxPriviledgeAdmin
    Dim drDataRow As clsDbxPriviledgeAdmin.clsDrxPriviledgeAdmin = Nothing
    Try
      Dim alstWhere As New List(Of String)
      Dim strSelect As String = _
        "SELECT [PriviledgeAdminID]," & _
              " [PriviledgeAdminForm]," & _
              " [PriviledgeAdminMenu]," & _
              " [PriviledgeAdminObjects]," & _
              " [PrivilegeID]," & _
              " [PriviledgeAdminEnable]," & _
              " [PriviledgeAdminVisible]" & _
        " FROM [xPriviledgeAdmin]"
      ' Equality predicates are built from the parameter names exactly as in GetRecord; with no
      ' parameters the first row of the whole table is returned.
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith(value:="@") Then
          Throw New System.ApplicationException(message:="Parameter name " & _
                                                         "missing leading '@'. " & _
                                                         "Parameter: " & _
                                                         spParam.ParameterName)
        Else
          alstWhere.Add(item:="[" & spParam.ParameterName.Trim("@"c) & _
                              "] = " & spParam.ParameterName)
        End If
      Next
      If alstWhere.Count > 0 Then
        strSelect &= " WHERE " & Join(alstWhere.ToArray, " AND ")
      End If
      ' Unlike GetRecord, this command joins stTransaction, so it also sees rows written but not
      ' yet committed in that transaction.
      Using scSqlCommand As New SqlClient.SqlCommand(cmdText:=strSelect, _
                                                     connection:=scConnection, _
                                                     transaction:=stTransaction)
        scSqlCommand.Parameters.AddRange(values:=aspParams)
        Using sdaDataAdapter As New SqlClient.SqlDataAdapter(selectCommand:=scSqlCommand)
          Using dtDataTable As New clsDbxPriviledgeAdmin.clsDtxPriviledgeAdmin
            sdaDataAdapter.Fill(dataTable:=dtDataTable)
            ' Several rows may match; only the first delivered is kept and the rest go away with
            ' the table.
            If dtDataTable.Rows.Count > 0 Then
              drDataRow = CType(dtDataTable.Rows(0), clsDbxPriviledgeAdmin.clsDrxPriviledgeAdmin)
            End If
          End Using ' dtDataTable
        End Using ' sdaDataAdapter
      End Using ' scSqlCommand
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As System.Exception
      Throw New System.ApplicationException(message:="clsDbxPriviledgeAdmin.GetDataRow: " & _
                                             "Error retrieving data from table " & _
                                             """xPriviledgeAdmin"": " & _
                                             ex.Message, innerException:=ex)
    End Try
    Return drDataRow
  End Function

  ''' <summary>
  ''' Obtain a clsDbxPriviledgeAdmin.clsDrxPriviledgeAdmin with data
  ''' from the xPriviledgeAdmin table that matches the passed key
  ''' fields.
  ''' </summary>
  ''' <param name="scConnection">SqlConnection</param>
  ''' <param name="stTransaction">SqlTransaction</param>
  ''' <returns>clsDbxPriviledgeAdmin.clsDrxPriviledgeAdmin</returns>
  ''' <exception cref="ApplicationException"></exception>
  Friend Shared Function GetDataRowLike(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                                    ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
                                    ByVal ParamArray aspParams As System.Data.SqlClient.SqlParameter()) _
                            As clsDbxPriviledgeAdmin.clsDrxPriviledgeAdmin
    Dim drDataRow As clsDbxPriviledgeAdmin.clsDrxPriviledgeAdmin = Nothing
    Try
      Dim alstWhere As New List(Of String)
      Dim strSelect As String = _
        "SELECT [PriviledgeAdminID]," & _
              " [PriviledgeAdminForm]," & _
              " [PriviledgeAdminMenu]," & _
              " [PriviledgeAdminObjects]," & _
              " [PrivilegeID]," & _
              " [PriviledgeAdminEnable]," & _
              " [PriviledgeAdminVisible]" & _
        " FROM [xPriviledgeAdmin]"
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith(value:="@") Then
          Throw New System.ApplicationException(message:="Parameter name " & _
                                                         "missing leading '@'. " & _
                                                         "Parameter: " & _
                                                         spParam.ParameterName)
        ElseIf TypeOf spParam.Value Is String Then
          ' As in GetRecordLike, a String value turns the test into LIKE, so a pattern such as
          ' "frm%" can match many rows, of which only the first is returned.
          alstWhere.Add(item:="[" & spParam.ParameterName.Trim("@"c) & _
                              "] LIKE " & spParam.ParameterName)
        Else
          alstWhere.Add(item:="[" & spParam.ParameterName.Trim("@"c) & _
                              "] = " & spParam.ParameterName)
        End If
      Next
      If alstWhere.Count > 0 Then
        strSelect &= " WHERE " & Join(alstWhere.ToArray, " AND ")
      End If
      Using scSqlCommand As New SqlClient.SqlCommand(cmdText:=strSelect, _
                                                     connection:=scConnection, _
                                                     transaction:=stTransaction)
        ' The same ownership rule as in GetRecord applies: these are the caller's own parameter
        ' objects, now held by this command's collection.
        scSqlCommand.Parameters.AddRange(values:=aspParams)
        Using sdaDataAdapter As New SqlClient.SqlDataAdapter(selectCommand:=scSqlCommand)
          Using dtDataTable As New clsDbxPriviledgeAdmin.clsDtxPriviledgeAdmin
            sdaDataAdapter.Fill(dataTable:=dtDataTable)
            If dtDataTable.Rows.Count > 0 Then
              drDataRow = CType(dtDataTable.Rows(0), clsDbxPriviledgeAdmin.clsDrxPriviledgeAdmin)
            End If
          End Using ' dtDataTable
        End Using ' sdaDataAdapter
      End Using ' scSqlCommand
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As System.Exception
      Throw New System.ApplicationException(message:="clsDbxPriviledgeAdmin.GetDataRow: " & _
                                             "Error retrieving data from table " & _
                                             """xPriviledgeAdmin"": " & _
                                             ex.Message, innerException:=ex)
    End Try
    Return drDataRow
  End Function

  ''' <summary>
  ''' Obtain a clsDbxPriviledgeAdmin.clsDrxPriviledgeAdmin with data
  ''' from the xPriviledgeAdmin table that matches the passed key
  ''' fields.
  ''' </summary>
  ''' <param name="scConnection">SqlConnection</param>
  ''' <param name="stTransaction">SqlTransaction</param>
  ''' <param name="guidPriviledgeAdminID">Guid</param>
  ''' <returns>clsDbxPriviledgeAdmin.clsDrxPriviledgeAdmin</returns>
  ''' <exception cref="ApplicationException"></exception>
  Friend Shared Function GetDataRow(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                                    ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
                                    ByVal guidPriviledgeAdminID As System.Guid) _
                            As clsDbxPriviledgeAdmin.clsDrxPriviledgeAdmin
    Dim drDataRow As clsDbxPriviledgeAdmin.clsDrxPriviledgeAdmin = Nothing
    Try
      Dim strSqlCommand As String = _
        "SELECT [PriviledgeAdminID]," & _
              " [PriviledgeAdminForm]," & _
              " [PriviledgeAdminMenu]," & _
              " [PriviledgeAdminObjects]," & _
              " [PrivilegeID]," & _
              " [PriviledgeAdminEnable]," & _
              " [PriviledgeAdminVisible]" & _
        " FROM [xPriviledgeAdmin]" & _
        " WHERE [PriviledgeAdminID] = @PriviledgeAdminID"
      ' Reads by key inside the caller's transaction, so a row inserted earlier in that
      ' transaction is found before commit.
      Using scSqlCommand As New SqlClient.SqlCommand(cmdText:=strSqlCommand, _
                                                     connection:=scConnection, _
                                                     transaction:=stTransaction)
        scSqlCommand.Parameters.AddWithValue(parameterName:="@PriviledgeAdminID", _
                                             value:=guidPriviledgeAdminID)
        Using sdaDataAdapter As New SqlClient.SqlDataAdapter(selectCommand:=scSqlCommand)
          Using dtDataTable As New clsDbxPriviledgeAdmin.clsDtxPriviledgeAdmin
            sdaDataAdapter.Fill(dataTable:=dtDataTable)
            ' A Guid with no row leaves drDataRow Nothing rather than throwing, so callers must
            ' test the result before using it.
            If dtDataTable.Rows.Count > 0 Then
              drDataRow = CType(dtDataTable.Rows(0), clsDbxPriviledgeAdmin.clsDrxPriviledgeAdmin)
            End If
          End Using ' dtDataTable
        End Using ' sdaDataAdapter
      End Using ' scSqlCommand
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As System.Exception
      Throw New System.ApplicationException(message:="clsDbxPriviledgeAdmin.GetDataRow: " & _
                                             "Error retrieving data from table " & _
                                             """xPriviledgeAdmin"": " & _
                                             ex.Message, innerException:=ex)
    End Try
    Return drDataRow
  End Function

  ''' <summary>
  ''' Obtain a clsDbxPriviledgeAdmin.clsDtxPriviledgeAdmin with data 
  ''' from the xPriviledgeAdmin table.
  ''' </summary>
  ''' <param name="scConnection">SqlConnection</param>
  ''' <param name="stTransaction">SqlTransaction</param>
  ''' <returns>clsDbxPriviledgeAdmin.clsDtxPriviledgeAdmin</returns>
  ''' <exception cref="ApplicationException"></exception>
  Friend Shared Function GetDataTable(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                                      ByVal stTransaction As System.Data.SqlClient.SqlTransaction) _
                              As clsDbxPriviledgeAdmin.clsDtxPriviledgeAdmin
    Try
      Dim strSqlCommand As String = _
        "SELECT [PriviledgeAdminID]," & _
              " [PriviledgeAdminForm]," & _
              " [PriviledgeAdminMenu]," & _
              " [PriviledgeAdminObjects]," & _
              " [PrivilegeID]," & _
              " [PriviledgeAdminEnable]," & _
              " [PriviledgeAdminVisible]" & _
        " FROM [xPriviledgeAdmin]"
      Using scSqlCommand As New SqlClient.SqlCommand(cmdText:=strSqlCommand, _
                                                     connection:=scConnection, _
                                                     transaction:=stTransaction)
        Using sdaDataAdapter As New SqlClient.SqlDataAdapter(selectCommand:=scSqlCommand)
          ' Not in a Using block: the filled table is handed to the caller, who then owns it and
          ' decides when to dispose it.
          Dim dtDataTable As New clsDbxPriviledgeAdmin.clsDtxPriviledgeAdmin
          ' With no WHERE every row is loaded; an empty table, not Nothing, comes back when
          ' xPriviledgeAdmin has no rows.
          sdaDataAdapter.Fill(dataTable:=dtDataTable)
          Return dtDataTable
        End Using ' sdaDataAdapter
      End Using ' scSqlCommand
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As System.Exception
      Throw New System.ApplicationException(message:="clsDbxPriviledgeAdmin.GetDataTable: " & _
                                             "Error retrieving data from table " & _
                                             """xPriviledgeAdmin"": " & _
                                             ex.Message, innerException:=ex)
    End Try
  End Function

  ''' <summary>
  ''' Obtain a clsDbxPriviledgeAdmin.clsDtxPriviledgeAdmin with data
  ''' from the xPriviledgeAdmin table. Sort the order the results
  ''' using the passed string.
  ''' </summary>
  ''' <param name="strOrderBy">String to sort the results by.</param>
  ''' <param name="scConnection">SqlConnection</param>
  ''' <param name="stTransaction">SqlTransaction</param>
  ''' <returns>clsDbxPriviledgeAdmin.clsDtxPriviledgeAdmin</returns>
  ''' <exception cref="ApplicationException"></exception>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                          ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                                          ByVal stTransaction As System.Data.SqlClient.SqlTransaction) _
                              As clsDbxPriviledgeAdmin.clsDtxPriviledgeAdmin
    Try
      ' The sort string is checked before any command is built; a rejected string throws from
      ' CheckedOrderBy and is wrapped by the catch below.
      Dim strSqlCommand As String = _
        "SELECT [PriviledgeAdminID]," & _
              " [PriviledgeAdminForm]," & _
              " [PriviledgeAdminMenu]," & _
              " [PriviledgeAdminObjects]," & _
              " [PrivilegeID]," & _
              " [PriviledgeAdminEnable]," & _
              " [PriviledgeAdminVisible]" & _
        " FROM [xPriviledgeAdmin]" & _
        " ORDER BY " & CheckedOrderBy(strOrderBy)
      Using scSqlCommand As New SqlClient.SqlCommand(cmdText:=strSqlCommand, _
                                                     connection:=scConnection, _
                                                     transaction:=stTransaction)
        Using sdaDataAdapter As New SqlClient.SqlDataAdapter(selectCommand:=scSqlCommand)
          Dim dtDataTable As New clsDbxPriviledgeAdmin.clsDtxPriviledgeAdmin
          ' Rows enter the table in the order the server returns them, so the DataTable keeps the
          ' requested sort.
          sdaDataAdapter.Fill(dataTable:=dtDataTable)
          Return dtDataTable
        End Using ' sdaDataAdapter
      End Using ' scSqlCommand
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As System.Exception
      Throw New System.ApplicationException(message:="clsDbxPriviledgeAdmin.GetDataTable: " & _
                                             "Error retrieving data from table " & _
                                             """xPriviledgeAdmin"": " & _
                                             ex.Message, innerException:=ex)
    End Try
  End Function

  ''' <summary>
  ''' Obtain a clsDbxPriviledgeAdmin.clsDtxPriviledgeAdmin with data
  ''' from the xPriviledgeAdmin table.
  ''' </summary>
  ''' <param name="scConnection">SqlConnection</param>
  ''' <param name="stTransaction">SqlTransaction</param>
  ''' <returns>clsDbxPriviledgeAdmin.clsDtxPriviledgeAdmin</returns>
  ''' <exception cref="ApplicationException"></exception>
  Friend Shared Function GetDataTable(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                                      ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
                                      ByVal ParamArray aspParams As System.Data.SqlClient.SqlParameter()) _
                              As clsDbxPriviledgeAdmin.clsDtxPriviledgeAdmin
    Try
      Dim alstWhere As New List(Of String)
      Dim strSelect As String = _
        "SELECT [PriviledgeAdminID]," & _
              " [PriviledgeAdminForm]," & _
              " [PriviledgeAdminMenu]," & _
              " [PriviledgeAdminObjects]," & _
              " [PrivilegeID]," & _
              " [PriviledgeAdminEnable]," & _
              " [PriviledgeAdminVisible]" & _
        " FROM [xPriviledgeAdmin]"
      ' Equality-only filter built from the parameter names, as in GetRecord; unlike GetDataRow,
      ' every matching row is kept.
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith(value:="@") Then
          Throw New System.ApplicationException(message:="Parameter name " & _
                                                         "missing leading '@'. " & _
                                                         "Parameter: " & _
                                                         spParam.ParameterName)
        Else
          alstWhere.Add(item:="[" & spParam.ParameterName.Trim("@"c) & _
                              "] = " & spParam.ParameterName)
        End If
      Next
      If alstWhere.Count > 0 Then
        strSelect &= " WHERE " & Join(alstWhere.ToArray, " AND ")
      End If
      Using scSqlCommand As New SqlClient.SqlCommand(cmdText:=strSelect, _
                                                     connection:=scConnection, _
                                                     transaction:=stTransaction)
        ' Binding the caller's parameters here makes their values match the placeholders named in
        ' the WHERE text, one for one.
        scSqlCommand.Parameters.AddRange(values:=aspParams)
        Using sdaDataAdapter As New SqlClient.SqlDataAdapter(selectCommand:=scSqlCommand)
          Dim dtDataTable As New clsDbxPriviledgeAdmin.clsDtxPriviledgeAdmin
          sdaDataAdapter.Fill(dataTable:=dtDataTable)
          Return dtDataTable
        End Using ' sdaDataAdapter
      End Using ' scSqlCommand
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As System.Exception
      Throw New System.ApplicationException(message:="clsDbxPriviledgeAdmin.GetDataTable: " & _
                                             "Error retrieving data from table " & _
                                             """xPriviledgeAdmin"": " & _
                                             ex.Message, innerException:=ex)
    End Try
  End Function

#End Region

#Region " Private static methods "

  ''' <summary>
  ''' Whitelist for CheckedOrderBy, holding the same seven columns as the SELECT lists above; a
  ''' column added to or renamed in those queries must be changed here too before it can be sorted
  ''' on.
  ''' </summary>
  Private Shared ReadOnly astrSortColumns As String() = _
    {"PriviledgeAdminID", "PriviledgeAdminForm", "PriviledgeAdminMenu", _
     "PriviledgeAdminObjects", "PrivilegeID", "PriviledgeAdminEnable", _
     "PriviledgeAdminVisible"}

  ''' <summary>
  ''' Return the passed sort order if it names only columns of the
  ''' xPriviledgeAdmin table, each optionally followed by ASC or DESC.
  ''' </summary>
  ''' <param name="strOrderBy">String to sort the results by.</param>
  ''' <returns>String</returns>
  ''' <exception cref="ApplicationException"></exception>
  Private Shared Function CheckedOrderBy(ByVal strOrderBy As String) As String
    ' Each comma-separated term is checked on its own; an empty term, as from the trailing comma
    ' in "PrivilegeID," or from an empty strOrderBy, splits into no words and fails, and a Nothing
    ' strOrderBy throws on Split.
    For Each strTerm As String In strOrderBy.Split(","c)
      ' Only spaces and tabs separate words, so a line break stays inside a word and makes it fail
      ' the column match; a bracketed name containing a space, such as "[Privilege ID]", splits
      ' into two words and fails as well.
      Dim astrWords As String() = strTerm.Split(New Char() {" "c, ControlChars.Tab}, _
                                                StringSplitOptions.RemoveEmptyEntries)
      ' A term must be a column alone or a column plus one direction word; a third word, as in
      ' "PrivilegeID COLLATE X", fails here.
      Dim blnValid As Boolean = astrWords.Length >= 1 AndAlso astrWords.Length <= 2
      If blnValid Then
        Dim strColumn As String = astrWords(0)
        ' Brackets are stripped only when both are present around at least one character, so
        ' "[PrivilegeID]" is checked as PrivilegeID, while "[PrivilegeID" or "[]" is checked as
        ' written and fails.
        If strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") AndAlso strColumn.Length > 2 Then
          strColumn = strColumn.Substring(1, strColumn.Length - 2)
        End If
        ' The match ignores case, so "privilegeid" is accepted and passed on in that spelling,
        ' leaving the server to resolve it.
        blnValid = astrSortColumns.Any(Function(strName) String.Equals(strName, strColumn, _
                                                                       StringComparison.OrdinalIgnoreCase))
        ' The optional second word must be ASC or DESC in any case: "PrivilegeID desc" passes,
        ' "PrivilegeID DOWN" fails.
        If blnValid AndAlso astrWords.Length = 2 Then
          blnValid = String.Equals(astrWords(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse _
                     String.Equals(astrWords(1), "DESC", StringComparison.OrdinalIgnoreCase)
        End If
      End If
      ' One bad term rejects the whole string, and the message repeats strOrderBy in full.
      If Not blnValid Then
        Throw New System.ApplicationException(message:="Invalid sort order: " & strOrderBy)
      End If
    Next
    ' The original string is returned untouched rather than rebuilt, so the clause the server sees
    ' is exactly the text that was checked, brackets and spacing included.
    Return strOrderBy
  End Function

#End Region

End Class
