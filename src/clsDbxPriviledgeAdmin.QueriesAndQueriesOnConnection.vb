Imports System.Data.SqlClient


Partial Friend NotInheritable Class clsDbxPriviledgeAdmin

  ''' <summary>
  ''' Returns every column of xPriviledgeAdmin for the rows that match all the supplied parameters,
  ''' sorted by strOrderBy, in a new data set. With no parameters the WHERE clause is left out and
  ''' the whole table is returned.
  ''' </summary>
  Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, _
                                            ByVal ParamArray aspParams() As SqlParameter) _
                                            As clsDsxPriviledgeAdmin

    '' Allocate a "clsDsxPriviledgeAdmin" DataSet object.

    Dim dsxPriviledgeAdmin As clsDsxPriviledgeAdmin

    '' Wrap the database access in a "Try...Catch" statement.

    Try

      '' Build an SQL string with named parameters.

      Dim strSQLCommand As String

      ' Each parameter becomes one condition, and the conditions are joined with AND, so a row
      ' must satisfy all of them to be returned.
      Dim alstrFilter As New List(Of String)
      Dim spParam As SqlParameter
      ' These same SqlParameter objects are added to the command further down. A SqlParameter that
      ' already belongs to another command's collection is rejected, so callers pass new instances
      ' on each call.
      For Each spParam In aspParams
        ' The column name is taken from the parameter name, so one name has to serve as both. A
        ' name without the leading "@" is refused here, before any SQL is sent.
        If Not spParam.ParameterName.StartsWith("@") Then _
          Throw New ApplicationException( _
          "Parameter name missing leading '@'. Parameter: " & _
          spParam.ParameterName)
        ' String values are compared with LIKE so that callers can pass wildcards. For example
        ' "@PriviledgeAdminForm" with the value "frm%" gives "[PriviledgeAdminForm] LIKE
        ' @PriviledgeAdminForm". Every other value type, and a value of Nothing, is compared with
        ' "=".
        If TypeOf spParam.Value Is String Then
          ' Trim removes "@" from both ends of the name, so "@PrivilegeID" becomes the column
          ' "[PrivilegeID]". The result must be a real column of the table, or the server rejects
          ' the query and the call fails with an ApplicationException.
          alstrFilter.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
        Else
          alstrFilter.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If
      Next

      ' Keep this column list the same as in the other queries of this class, so that every method
      ' returns rows of the same shape.
      strSQLCommand = "SELECT " & _
                      "[PriviledgeAdminID], " & _
                      "[PriviledgeAdminForm], " & _
                      "[PriviledgeAdminMenu], " & _
                      "[PriviledgeAdminObjects], " & _
                      "[PrivilegeID], " & _
                      "[PriviledgeAdminEnable], " & _
                      "[PriviledgeAdminVisible] " & _
                      "FROM [xPriviledgeAdmin]"

      ' WHERE is added only when at least one condition exists, because "WHERE" with nothing after
      ' it is not valid SQL.
      If alstrFilter.Count > 0 Then strSQLCommand &= " WHERE " & _
        Join(alstrFilter.ToArray, " AND ")

      ' strOrderBy is inserted into the SQL text exactly as given, for example
      ' "[PriviledgeAdminForm], [PriviledgeAdminMenu] DESC". An empty string leaves "ORDER BY"
      ' with nothing after it, and the call fails with an ApplicationException.
      strSQLCommand &= " ORDER BY " & strOrderBy

      '' Allocate a database connection object.

      Using cnDb As New SqlConnection(gConnectionString)

        '' Open the database connection.

        cnDb.Open()

        '' Allocate a database command object.

        Using cmdDb As New SqlClient.SqlCommand(strSQLCommand, cnDb)

          '' Add any parameters.

          cmdDb.Parameters.AddRange(aspParams)

          '' Allocate a database adapter object to retrieve data into
          '' the "clsDsxPriviledgeAdmin" DataSet.

          Using daDb As New SqlClient.SqlDataAdapter(cmdDb)

            '' Allocate a "clsDsxPriviledgeAdmin" DataSet object.

            dsxPriviledgeAdmin = New clsDsxPriviledgeAdmin()

            '' Fill the "clsDsxPriviledgeAdmin" DataSet object.

            daDb.Fill(dsxPriviledgeAdmin, "xPriviledgeAdmin")

          End Using ''  Using daDb As New SqlClient.SqlDataAdapter(cmdDb)

        End Using 'Using cmdDb As New SqlClient.SqlCommand(strSQLCommand, cnDb)

        '' Close the database connection.

        cnDb.Close()

      End Using ''  Using cnDb As New SqlConnection(gConnectionString)

    Catch eAbort As Threading.ThreadAbortException

      '' Let the thread terminate normally.

      Throw

    Catch eExcept As Exception

      '' Pass the exception to the caller.
      Throw New ApplicationException( _
        "clsDbxPriviledgeAdmin.GetDataSet: " & _
        "Error retrieving data from table ""xPriviledgeAdmin"": " & _
        eExcept.Message, eExcept)

    End Try

    ''  Return the result to the caller.

    Return dsxPriviledgeAdmin

  End Function ''  GetDataSetLikeSort

  ''' <summary>
  ''' Returns the row with the given ID in a new data set. When no row matches, the table in the
  ''' data set is empty and no error is raised. The connection is opened and disposed within this
  ''' call.
  ''' </summary>
  Friend Shared Function GetDataSet(ByVal guidPriviledgeAdminID As Guid) _
                                    As clsDsxPriviledgeAdmin

    '' Allocate a "clsDsxPriviledgeAdmin" DataSet object.

    Dim dsxPriviledgeAdmin As clsDsxPriviledgeAdmin

    '' Wrap the database access in a "Try...Catch" statement.

    Try

      '' Build an SQL command string.

      Dim strSQLCommand As String

      ' The ID goes to the server as a parameter, typed by AddWithValue from the Guid, so its
      ' value never becomes part of the SQL text.
      strSQLCommand = "SELECT " & _
                      "[PriviledgeAdminID], " & _
                      "[PriviledgeAdminForm], " & _
                      "[PriviledgeAdminMenu], " & _
                      "[PriviledgeAdminObjects], " & _
                      "[PrivilegeID], " & _
                      "[PriviledgeAdminEnable], " & _
                      "[PriviledgeAdminVisible] " & _
                      "FROM [xPriviledgeAdmin] " & _
                      "WHERE [PriviledgeAdminID] = @PriviledgeAdminID"

      '' Allocate a database connection object.

      Using cnDb As New SqlConnection(gConnectionString)

        '' Open the database connection.

        cnDb.Open()

        '' Allocate a database command object.

        Using cmdDb As New SqlClient.SqlCommand(strSQLCommand, cnDb)

          '' Add any parameters.

          cmdDb.Parameters.AddWithValue("@PriviledgeAdminID", guidPriviledgeAdminID)

          '' Allocate a database adapter object to retrieve data into
          '' the "clsDsxPriviledgeAdmin" DataSet.

          Using daDb As New SqlClient.SqlDataAdapter(cmdDb)

            '' Allocate a "clsDsxPriviledgeAdmin" DataSet object.

            dsxPriviledgeAdmin = New clsDsxPriviledgeAdmin()

            '' Fill the "clsDsxPriviledgeAdmin" DataSet object.

            daDb.Fill(dsxPriviledgeAdmin, "xPriviledgeAdmin")

          End Using ''  Using daDb As New SqlClient.SqlDataAdapter(cmdDb)

        End Using 'Using cmdDb As New SqlClient.SqlCommand(strSQLCommand, cnDb)

        '' Close the database connection.

        cnDb.Close()

      End Using ''  Using cnDb As New SqlConnection(gConnectionString)

    Catch eAbort As Threading.ThreadAbortException

      '' Let the thread terminate normally.

      Throw

    Catch eExcept As Exception

      '' Pass the exception to the caller.
      Throw New ApplicationException( _
        "clsDbxPriviledgeAdmin.GetDataSet: " & _
        "Error retrieving data from table ""xPriviledgeAdmin"": " & _
        eExcept.Message, eExcept)

    End Try

    ''  Return the result to the caller.

    Return dsxPriviledgeAdmin

  End Function ''  GetDataSet()

  '~~~~~

  Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                        ByVal guidPriviledgeAdminID As Guid) _
                                        As clsDsxPriviledgeAdmin

    '' Allocate a "clsDsxPriviledgeAdmin" DataSet object.

    Dim dsxPriviledgeAdmin As clsDsxPriviledgeAdmin

    '' Wrap the database access in a "Try...Catch" statement.

    Try

      '' Build an SQL command string.

      Dim strSQLCommand As String

      ' Only the ORDER BY part is built from text here. The ID stays a parameter, and strOrderBy
      ' must be a valid sort list as in GetDataSetLikeSort.
      strSQLCommand = "SELECT " & _
                      "[PriviledgeAdminID], " & _
                      "[PriviledgeAdminForm], " & _
                      "[PriviledgeAdminMenu], " & _
                      "[PriviledgeAdminObjects], " & _
                      "[PrivilegeID], " & _
                      "[PriviledgeAdminEnable], " & _
                      "[PriviledgeAdminVisible] " & _
                      "FROM [xPriviledgeAdmin] " & _
                      "WHERE [PriviledgeAdminID] = @PriviledgeAdminID " & _
                      "ORDER BY " & strOrderBy

      '' Allocate a database connection object.

      Using cnDb As New SqlConnection(gConnectionString)

        '' Open the database connection.

        cnDb.Open()

        '' Allocate a database command object.

        Using cmdDb As New SqlClient.SqlCommand(strSQLCommand, cnDb)

          '' Add any parameters.

          cmdDb.Parameters.AddWithValue("@PriviledgeAdminID", guidPriviledgeAdminID)

          '' Allocate a database adapter object to retrieve data into
          '' the "clsDsxPriviledgeAdmin" DataSet.

          Using daDb As New SqlClient.SqlDataAdapter(cmdDb)

            '' Allocate a "clsDsxPriviledgeAdmin" DataSet object.

            dsxPriviledgeAdmin = New clsDsxPriviledgeAdmin()

            '' Fill the "clsDsxPriviledgeAdmin" DataSet object.

            daDb.Fill(dsxPriviledgeAdmin, "xPriviledgeAdmin")

          End Using ''  Using daDb As New SqlClient.SqlDataAdapter(cmdDb)

        End Using 'Using cmdDb As New SqlClient.SqlCommand(strSQLCommand, cnDb)

        '' Close the database connection.

        cnDb.Close()

      End Using ''  Using cnDb As New SqlConnection(gConnectionString)

    Catch eAbort As Threading.ThreadAbortException

      '' Let the thread terminate normally.

      Throw

    Catch eExcept As Exception

      '' Pass the exception to the caller.
      Throw New ApplicationException( _
        "clsDbxPriviledgeAdmin.GetDataSet: " & _
        "Error retrieving data from table ""xPriviledgeAdmin"": " & _
        eExcept.Message, eExcept)

    End Try

    ''  Return the result to the caller.

    Return dsxPriviledgeAdmin

  End Function ''  GetDataSetSort()

  '~~~~~

  Friend Shared Function GetRecord(ByVal guidPriviledgeAdminID As Guid) _
                                    As clsDsxPriviledgeAdmin

    '' This function is being called by the programmer to retrieve
    '' a row of data from the "xPriviledgeAdmin" table and store it in a
    '' "clsDsxPriviledgeAdmin" DataSet object.
    ''
    '' This function is typically used to retrieve all of the data
    '' for a specific record in a "clsDsxPriviledgeAdmin" DataSet object.


    '' Allocate a "clsDsxPriviledgeAdmin" DataSet object.

    Dim dsxPriviledgeAdmin As clsDsxPriviledgeAdmin

    '' Wrap the database access in a "Try...Catch" statement.

    Try

      '' Build an SQL command string.

      Dim strSQLCommand As String

      ' This is the same query as GetDataSet(Guid). The error message names GetRecord, so a
      ' failure here can be told apart from one in GetDataSet.
      strSQLCommand = "SELECT " & _
                      "[PriviledgeAdminID], " & _
                      "[PriviledgeAdminForm], " & _
                      "[PriviledgeAdminMenu], " & _
                      "[PriviledgeAdminObjects], " & _
                      "[PrivilegeID], " & _
                      "[PriviledgeAdminEnable], " & _
                      "[PriviledgeAdminVisible] " & _
                      "FROM [xPriviledgeAdmin] " & _
                      "WHERE [PriviledgeAdminID] = @PriviledgeAdminID"

      '' Allocate a database connection object.

      Using cnDb As New SqlConnection(gConnectionString)

        '' Open the database connection.

        cnDb.Open()

        '' Allocate a database command object.

        Using cmdDb As New SqlClient.SqlCommand(strSQLCommand, cnDb)

          '' Add any parameters.

          cmdDb.Parameters.AddWithValue("@PriviledgeAdminID", guidPriviledgeAdminID)

          '' Allocate a database adapter object to retrieve data into
          '' the "clsDsxPriviledgeAdmin" DataSet.

          Using daDb As New SqlClient.SqlDataAdapter(cmdDb)

            '' Allocate a "clsDsxPriviledgeAdmin" DataSet object.

            dsxPriviledgeAdmin = New clsDsxPriviledgeAdmin()

            '' Fill the "clsDsxPriviledgeAdmin" DataSet object.

            daDb.Fill(dsxPriviledgeAdmin, "xPriviledgeAdmin")

          End Using ''  Using daDb As New SqlClient.SqlDataAdapter(cmdDb)

        End Using 'Using cmdDb As New SqlClient.SqlCommand(strSQLCommand, cnDb)

        '' Close the database connection.

        cnDb.Close()

      End Using ''  Using cnDb As New SqlConnection(gConnectionString)

    Catch eAbort As Threading.ThreadAbortException

      '' Let the thread terminate normally.

      Throw

    Catch eExcept As Exception

      '' Pass the exception to the caller.
      Throw New ApplicationException( _
        "clsDbxPriviledgeAdmin.GetRecord: " & _
        "Error retrieving data from table ""xPriviledgeAdmin"": " & _
        eExcept.Message, eExcept)

    End Try

    ''  Return the result to the caller.

    Return dsxPriviledgeAdmin

  End Function ''  GetRecord()

  ''' <summary>
  ''' Exact-match version of GetRecordLike. Every parameter, string or not, is compared with "=".
  ''' The data set holds every matching row, not only one, and with no parameters it holds the whole
  ''' table.
  ''' </summary>
  Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) _
                                    As clsDsxPriviledgeAdmin

    '' Allocate a "clsDsxPriviledgeAdmin" DataSet object.

    Dim dsxPriviledgeAdmin As clsDsxPriviledgeAdmin

    '' Wrap the database access in a "Try...Catch" statement.

    Try

      '' Build an SQL string with named parameters.

      Dim strSQLCommand As String

      ' The parameters follow the same rules as in GetDataSetLikeSort: each name starts with "@"
      ' and names a column, and the conditions are joined with AND.
      Dim alstrFilter As New List(Of String)
      Dim spParam As SqlParameter
      For Each spParam In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then _
          Throw New ApplicationException( _
          "Parameter name missing leading '@'. Parameter: " & _
          spParam.ParameterName)
        ' A string value is compared with "=" here, so "%" and "_" in it are matched as literal
        ' characters and not as wildcards.
        alstrFilter.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
      Next

      strSQLCommand = "SELECT " & _
                      "[PriviledgeAdminID], " & _
                      "[PriviledgeAdminForm], " & _
                      "[PriviledgeAdminMenu], " & _
                      "[PriviledgeAdminObjects], " & _
                      "[PrivilegeID], " & _
                      "[PriviledgeAdminEnable], " & _
                      "[PriviledgeAdminVisible] " & _
                      "FROM [xPriviledgeAdmin]"

      ' WHERE is added only when at least one condition exists. With no parameters the whole table
      ' is read.
      If alstrFilter.Count > 0 Then strSQLCommand &= " WHERE " & _
        Join(alstrFilter.ToArray, " AND ")


      '' Allocate a database connection object.

      Using cnDb As New SqlConnection(gConnectionString)

        '' Open the database connection.

        cnDb.Open()

        '' Allocate a database command object.

        Using cmdDb As New SqlClient.SqlCommand(strSQLCommand, cnDb)

          '' Add any parameters.

          cmdDb.Parameters.AddRange(aspParams)

          '' Allocate a database adapter object to retrieve data into
          '' the "clsDsxPriviledgeAdmin" DataSet.

          Using daDb As New SqlClient.SqlDataAdapter(cmdDb)

            '' Allocate a "clsDsxPriviledgeAdmin" DataSet object.

            dsxPriviledgeAdmin = New clsDsxPriviledgeAdmin()

            '' Fill the "clsDsxPriviledgeAdmin" DataSet object.

            daDb.Fill(dsxPriviledgeAdmin, "xPriviledgeAdmin")

          End Using ''  Using daDb As New SqlClient.SqlDataAdapter(cmdDb)

        End Using 'Using cmdDb As New SqlClient.SqlCommand(strSQLCommand, cnDb)

        '' Close the database connection.

        cnDb.Close()

      End Using ''  Using cnDb As New SqlConnection(gConnectionString)

    Catch eAbort As Threading.ThreadAbortException

      '' Let the thread terminate normally.

      Throw

    Catch eExcept As Exception

      '' Pass the exception to the caller.
      Throw New ApplicationException( _
        "clsDbxPriviledgeAdmin.GetRecord: " & _
        "Error retrieving data from table ""xPriviledgeAdmin"": " & _
        eExcept.Message, eExcept)

    End Try

    ''  Return the result to the caller.

    Return dsxPriviledgeAdmin

  End Function ''  GetRecord

  ''' <summary>
  ''' Same filter rules as GetDataSetLikeSort, but without sorting. No ORDER BY is sent, so the
  ''' order of the rows is not fixed by the query.
  ''' </summary>
  Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlParameter) _
                                    As clsDsxPriviledgeAdmin

    '' Allocate a "clsDsxPriviledgeAdmin" DataSet object.

    Dim dsxPriviledgeAdmin As clsDsxPriviledgeAdmin

    '' Wrap the database access in a "Try...Catch" statement.

    Try

      '' Build an SQL string with named parameters.

      Dim strSQLCommand As String

      Dim alstrFilter As New List(Of String)
      Dim spParam As SqlParameter
      For Each spParam In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then _
          Throw New ApplicationException( _
          "Parameter name missing leading '@'. Parameter: " & _
          spParam.ParameterName)
        ' String values use LIKE, so wildcards in them take effect. All other values, and Nothing,
        ' use "=".
        If TypeOf spParam.Value Is String Then
          alstrFilter.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
        Else
          alstrFilter.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If
      Next

      strSQLCommand = "SELECT " & _
                      "[PriviledgeAdminID], " & _
                      "[PriviledgeAdminForm], " & _
                      "[PriviledgeAdminMenu], " & _
                      "[PriviledgeAdminObjects], " & _
                      "[PrivilegeID], " & _
                      "[PriviledgeAdminEnable], " & _
                      "[PriviledgeAdminVisible] " & _
                      "FROM [xPriviledgeAdmin]"

      If alstrFilter.Count > 0 Then strSQLCommand &= " WHERE " & _
        Join(alstrFilter.ToArray, " AND ")


      '' Allocate a database connection object.

      Using cnDb As New SqlConnection(gConnectionString)

        '' Open the database connection.

        cnDb.Open()

        '' Allocate a database command object.

        Using cmdDb As New SqlClient.SqlCommand(strSQLCommand, cnDb)

          '' Add any parameters.

          cmdDb.Parameters.AddRange(aspParams)

          '' Allocate a database adapter object to retrieve data into
          '' the "clsDsxPriviledgeAdmin" DataSet.

          Using daDb As New SqlClient.SqlDataAdapter(cmdDb)

            '' Allocate a "clsDsxPriviledgeAdmin" DataSet object.

            dsxPriviledgeAdmin = New clsDsxPriviledgeAdmin()

            '' Fill the "clsDsxPriviledgeAdmin" DataSet object.

            daDb.Fill(dsxPriviledgeAdmin, "xPriviledgeAdmin")

          End Using ''  Using daDb As New SqlClient.SqlDataAdapter(cmdDb)

        End Using 'Using cmdDb As New SqlClient.SqlCommand(strSQLCommand, cnDb)

        '' Close the database connection.

        cnDb.Close()

      End Using ''  Using cnDb As New SqlConnection(gConnectionString)

    Catch eAbort As Threading.ThreadAbortException

      '' Let the thread terminate normally.

      Throw

    Catch eExcept As Exception

      '' Pass the exception to the caller.
      Throw New ApplicationException( _
        "clsDbxPriviledgeAdmin.GetRecord: " & _
        "Error retrieving data from table ""xPriviledgeAdmin"": " & _
        eExcept.Message, eExcept)

    End Try

    ''  Return the result to the caller.

    Return dsxPriviledgeAdmin

  End Function ''  GetRecordLike

#Region " Legacy "

  ''' <summary>
  ''' The legacy methods run on a connection that the caller owns. They never open, close or dispose
  ''' it. SqlDataAdapter.Fill opens a closed connection and closes it again when it finishes, and it
  ''' leaves an already open connection open.
  ''' </summary>
  Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) _
                                    As clsDbxPriviledgeAdmin.clsDrxPriviledgeAdmin

    '' Declare and initialize a row object variable that will be
    '' used to return a row object to the caller.

    Dim drxReturnRow As clsDbxPriviledgeAdmin.clsDrxPriviledgeAdmin = Nothing

    '' Wrap the database access in a "Try...Catch" statement.

    Try

      '' Build an SQL command string.

      Dim strSQLCommand As String

      ' There is no WHERE and no ORDER BY, so the row returned is simply the first one the server
      ' sends. Which row that is is not fixed by the query.
      strSQLCommand = "SELECT " & _
                      "[PriviledgeAdminID], " & _
                      "[PriviledgeAdminForm], " & _
                      "[PriviledgeAdminMenu], " & _
                      "[PriviledgeAdminObjects], " & _
                      "[PrivilegeID], " & _
                      "[PriviledgeAdminEnable], " & _
                      "[PriviledgeAdminVisible] " & _
                      "FROM [xPriviledgeAdmin]"

      '' Allocate a database command object.

      Using cmdDb As New SqlClient.SqlCommand(strSQLCommand, scConnection)

        '' Allocate a database adapter object.

        Using daDb As New SqlClient.SqlDataAdapter(cmdDb)

          ''**************************************************************
          ''  This code fills the table
          ''**************************************************************

          '' Allocate a table object.

          Using dtxTable As New clsDbxPriviledgeAdmin.clsDtxPriviledgeAdmin()

            '' Use the adapter object to retrieve the database
            '' results into our table object.

            daDb.Fill(dtxTable)

            '' If the return table contains at least one row then
            '' store the row in our function return variable.

            If dtxTable.Rows.Count > 0 Then

              ' Only the first row is kept and any further rows are discarded. With no rows the
              ' function returns Nothing, which callers must test for before use.
              drxReturnRow = dtxTable.Rows(0)

            End If ''  If dtxTable.Rows.Count > 0 Then

          End Using ''  Using dtxTable As New clsDbxPriviledgeAdmin.clsDtxPriviledgeAdmin()

        End Using ''  Using daDb As New SqlClient.SqlDataAdapter(cmdDb)

      End Using 'Using cmdDb As New SqlClient.SqlCommand(strSQLCommand, scConnection)

    Catch eAbort As Threading.ThreadAbortException

      '' Let the thread terminate normally.

      Throw

    Catch eExcept As Exception

      '' Pass the exception to the caller.
      Throw New ApplicationException( _
        "clsDbxPriviledgeAdmin.GetDataRow: " & _
        "Error retrieving data from table ""xPriviledgeAdmin"": " & _
        eExcept.Message, eExcept)

    End Try

    ''  Return the result to the caller.

    Return drxReturnRow

  End Function ''  GetDataRow()

  '~~~~~

  Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
                                    ByVal ParamArray aspParams() As SqlParameter) _
                                    As clsDbxPriviledgeAdmin.clsDrxPriviledgeAdmin

    '' Declare and initialize a row object variable that will be
    '' used to return a row object to the caller.

    Dim drxReturnRow As clsDbxPriviledgeAdmin.clsDrxPriviledgeAdmin = Nothing

    '' Wrap the database access in a "Try...Catch" statement.

    Try

      '' Build an SQL string with named parameters.

      Dim strSQLCommand As String

      ' The equality filter is built the same way as in GetRecord(ParamArray). String values use
      ' "=", not LIKE.
      Dim alstrFilter As New List(Of String)
      Dim spParam As SqlParameter
      For Each spParam In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then _
          Throw New ApplicationException( _
          "Parameter name missing leading '@'. Parameter: " & _
          spParam.ParameterName)
        ' The column name is the parameter name with "@" trimmed from both ends, for example
        ' "@PriviledgeAdminMenu" becomes "[PriviledgeAdminMenu] = @PriviledgeAdminMenu".
        alstrFilter.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
      Next

      strSQLCommand = "SELECT " & _
                      "[PriviledgeAdminID], " & _
                      "[PriviledgeAdminForm], " & _
                      "[PriviledgeAdminMenu], " & _
                      "[PriviledgeAdminObjects], " & _
                      "[PrivilegeID], " & _
                      "[PriviledgeAdminEnable], " & _
                      "[PriviledgeAdminVisible] " & _
                      "FROM [xPriviledgeAdmin]"

      ' WHERE is added only when there are conditions. With no parameters the whole table is read
      ' and only its first row is returned.
      If alstrFilter.Count > 0 Then strSQLCommand &= " WHERE " & _
        Join(alstrFilter.ToArray, " AND ")


      '' Allocate a database command object.

      Using cmdDb As New SqlClient.SqlCommand(strSQLCommand, scConnection)

        '' Add any parameters.

        cmdDb.Parameters.AddRange(aspParams)

        '' Allocate a database adapter object.

        Using daDb As New SqlClient.SqlDataAdapter(cmdDb)

          ''**************************************************************
          ''  This code fills the table
          ''**************************************************************

          '' Allocate a table object.

          Using dtxTable As New clsDbxPriviledgeAdmin.clsDtxPriviledgeAdmin()

            '' Use the adapter object to retrieve the database
            '' results into our table object.

            daDb.Fill(dtxTable)

            '' If the return table contains at least one row then
            '' store the row in our function return variable.

            If dtxTable.Rows.Count > 0 Then

              ' The first matching row is returned, or Nothing when no row matches.
              drxReturnRow = dtxTable.Rows(0)

            End If ''  If dtxTable.Rows.Count > 0 Then

          End Using ''  Using dtxTable As New clsDbxPriviledgeAdmin.clsDtxPriviledgeAdmin()

        End Using ''  Using daDb As New SqlClient.SqlDataAdapter(cmdDb)

      End Using 'Using cmdDb As New SqlClient.SqlCommand(strSQLCommand, scConnection)

    Catch eAbort As Threading.ThreadAbortException

      '' Let the thread terminate normally.

      Throw

    Catch eExcept As Exception

      '' Pass the exception to the caller.
      Throw New ApplicationException( _
        "clsDbxPriviledgeAdmin.GetDataRow: " & _
        "Error retrieving data from table ""xPriviledgeAdmin"": " & _
        eExcept.Message, eExcept)

    End Try

    ''  Return the result to the caller.

    Return drxReturnRow

  End Function ''  GetDataRow()

  ''' <summary>
  ''' Same as GetDataRow with parameters, except that string values use LIKE. A pattern can match
  ''' several rows, and only the first is returned. There is no ORDER BY, so which match comes first
  ''' is not fixed.
  ''' </summary>
  Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, _
                                    ByVal ParamArray aspParams() As SqlParameter) _
                                    As clsDbxPriviledgeAdmin.clsDrxPriviledgeAdmin

    '' Declare and initialize a row object variable that will be
    '' used to return a row object to the caller.

    Dim drxReturnRow As clsDbxPriviledgeAdmin.clsDrxPriviledgeAdmin = Nothing

    '' Wrap the database access in a "Try...Catch" statement.

    Try

      '' Build an SQL string with named parameters.

      Dim strSQLCommand As String

      Dim alstrFilter As New List(Of String)
      Dim spParam As SqlParameter
      For Each spParam In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then _
          Throw New ApplicationException( _
          "Parameter name missing leading '@'. Parameter: " & _
          spParam.ParameterName)
        ' String values use LIKE so wildcards take effect. Every other value type, and Nothing,
        ' uses "=".
        If TypeOf spParam.Value Is String Then
          alstrFilter.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
        Else
          alstrFilter.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If
      Next

      strSQLCommand = "SELECT " & _
                      "[PriviledgeAdminID], " & _
                      "[PriviledgeAdminForm], " & _
                      "[PriviledgeAdminMenu], " & _
                      "[PriviledgeAdminObjects], " & _
                      "[PrivilegeID], " & _
                      "[PriviledgeAdminEnable], " & _
                      "[PriviledgeAdminVisible] " & _
                      "FROM [xPriviledgeAdmin]"

      ' With no parameters there is no WHERE clause, and the first row of the whole table is
      ' returned.
      If alstrFilter.Count > 0 Then strSQLCommand &= " WHERE " & _
        Join(alstrFilter.ToArray, " AND ")


      '' Allocate a database command object.

      Using cmdDb As New SqlClient.SqlCommand(strSQLCommand, scConnection)

        '' Add any parameters.

        cmdDb.Parameters.AddRange(aspParams)

        '' Allocate a database adapter object.

        Using daDb As New SqlClient.SqlDataAdapter(cmdDb)

          ''**************************************************************
          ''  This code fills the table
          ''**************************************************************

          '' Allocate a table object.

          Using dtxTable As New clsDbxPriviledgeAdmin.clsDtxPriviledgeAdmin()

            '' Use the adapter object to retrieve the database
            '' results into our table object.

            daDb.Fill(dtxTable)

            '' If the return table contains at least one row then
            '' store the row in our function return variable.

            If dtxTable.Rows.Count > 0 Then

              ' Nothing is returned when the pattern matches no row.
              drxReturnRow = dtxTable.Rows(0)

            End If ''  If dtxTable.Rows.Count > 0 Then

          End Using ''  Using dtxTable As New clsDbxPriviledgeAdmin.clsDtxPriviledgeAdmin()

        End Using ''  Using daDb As New SqlClient.SqlDataAdapter(cmdDb)

      End Using 'Using cmdDb As New SqlClient.SqlCommand(strSQLCommand, scConnection)

    Catch eAbort As Threading.ThreadAbortException

      '' Let the thread terminate normally.

      Throw

    Catch eExcept As Exception

      '' Pass the exception to the caller.
      Throw New ApplicationException( _
        "clsDbxPriviledgeAdmin.GetDataRow: " & _
        "Error retrieving data from table ""xPriviledgeAdmin"": " & _
        eExcept.Message, eExcept)

    End Try

    ''  Return the result to the caller.

    Return drxReturnRow

  End Function ''  GetDataRowLike

  ''' <summary>
  ''' Looks up a row by ID on the caller's connection. It returns Nothing when the ID is not present
  ''' instead of raising an error.
  ''' </summary>
  Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
                                    ByVal guidPriviledgeAdminID As Guid) _
                                    As clsDbxPriviledgeAdmin.clsDrxPriviledgeAdmin

    '' Declare and initialize a row object variable that will be
    '' used to return a row object to the caller.

    Dim drxReturnRow As clsDbxPriviledgeAdmin.clsDrxPriviledgeAdmin = Nothing

    '' Wrap the database access in a "Try...Catch" statement.

    Try

      '' Build an SQL command string.

      Dim strSQLCommand As String

      ' The ID is passed as a typed parameter and not written into the SQL text.
      strSQLCommand = "SELECT " & _
                      "[PriviledgeAdminID], " & _
                      "[PriviledgeAdminForm], " & _
                      "[PriviledgeAdminMenu], " & _
                      "[PriviledgeAdminObjects], " & _
                      "[PrivilegeID], " & _
                      "[PriviledgeAdminEnable], " & _
                      "[PriviledgeAdminVisible] " & _
                      "FROM [xPriviledgeAdmin] " & _
                      "WHERE [PriviledgeAdminID] = @PriviledgeAdminID"

      '' Allocate a database command object.

      Using cmdDb As New SqlClient.SqlCommand(strSQLCommand, scConnection)

        '' Add any parameters.

        cmdDb.Parameters.AddWithValue("@PriviledgeAdminID", guidPriviledgeAdminID)

        '' Allocate a database adapter object.

        Using daDb As New SqlClient.SqlDataAdapter(cmdDb)

          ''**************************************************************
          ''  This code fills the table
          ''**************************************************************

          '' Allocate a table object.

          Using dtxTable As New clsDbxPriviledgeAdmin.clsDtxPriviledgeAdmin()

            '' Use the adapter object to retrieve the database
            '' results into our table object.

            daDb.Fill(dtxTable)

            '' If the return table contains at least one row then
            '' store the row in our function return variable.

            If dtxTable.Rows.Count > 0 Then

              ' Only the first row of the result is returned.
              drxReturnRow = dtxTable.Rows(0)

            End If ''  If dtxTable.Rows.Count > 0 Then

          End Using ''  Using dtxTable As New clsDbxPriviledgeAdmin.clsDtxPriviledgeAdmin()

        End Using ''  Using daDb As New SqlClient.SqlDataAdapter(cmdDb)

      End Using 'Using cmdDb As New SqlClient.SqlCommand(strSQLCommand, scConnection)

    Catch eAbort As Threading.ThreadAbortException

      '' Let the thread terminate normally.

      Throw

    Catch eExcept As Exception

      '' Pass the exception to the caller.
      Throw New ApplicationException( _
        "clsDbxPriviledgeAdmin.GetDataRow: " & _
        "Error retrieving data from table ""xPriviledgeAdmin"": " & _
        eExcept.Message, eExcept)

    End Try

    ''  Return the result to the caller.

    Return drxReturnRow

  End Function ''  GetDataRow()

  '~~~~~

  Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) _
                                      As clsDbxPriviledgeAdmin.clsDtxPriviledgeAdmin

    '' Allocate a table object.

    Dim dtxTable As clsDbxPriviledgeAdmin.clsDtxPriviledgeAdmin

    '' Wrap the database access in a "Try...Catch" statement.

    Try

      '' Build an SQL command string.

      Dim strSQLCommand As String

      ' Returns the whole table in a new typed table that is handed to the caller. For that reason
      ' it is not inside a Using block, unlike the tables in the row methods.
      strSQLCommand = "SELECT " & _
                      "[PriviledgeAdminID], " & _
                      "[PriviledgeAdminForm], " & _
                      "[PriviledgeAdminMenu], " & _
                      "[PriviledgeAdminObjects], " & _
                      "[PrivilegeID], " & _
                      "[PriviledgeAdminEnable], " & _
                      "[PriviledgeAdminVisible] " & _
                      "FROM [xPriviledgeAdmin]"

      '' Allocate a database command object.

      Using cmdDb As New SqlClient.SqlCommand(strSQLCommand, scConnection)

        '' Allocate a database adapter object.

        Using daDb As New SqlClient.SqlDataAdapter(cmdDb)

          ''**************************************************************
          ''  This code fills the table
          ''**************************************************************

          '' Allocate a table object.

          dtxTable = New clsDbxPriviledgeAdmin.clsDtxPriviledgeAdmin()

          '' Use the adapter object to retrieve the database
          '' results into our table object.

          daDb.Fill(dtxTable)

        End Using ''  Using daDb As New SqlClient.SqlDataAdapter(cmdDb)

      End Using 'Using cmdDb As New SqlClient.SqlCommand(strSQLCommand, scConnection)

    Catch eAbort As Threading.ThreadAbortException

      '' Let the thread terminate normally.

      Throw

    Catch eExcept As Exception

      '' Pass the exception to the caller.
      Throw New ApplicationException( _
        "clsDbxPriviledgeAdmin.GetDataTable: " & _
        "Error retrieving data from table ""xPriviledgeAdmin"": " & _
        eExcept.Message, eExcept)

    End Try

    ''  Return the result to the caller.

    Return dtxTable

  End Function ''  GetDataTable()

  ''' <summary>
  ''' Note the parameter order: strOrderBy comes before the connection here. The connection belongs
  ''' to the caller and is left in the state Fill leaves it.
  ''' </summary>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                          ByVal scConnection As SqlConnection) _
                                          As clsDbxPriviledgeAdmin.clsDtxPriviledgeAdmin

    '' Allocate a table object.

    Dim dtxTable As clsDbxPriviledgeAdmin.clsDtxPriviledgeAdmin

    '' Wrap the database access in a "Try...Catch" statement.

    Try

      '' Build an SQL command string.

      Dim strSQLCommand As String

      ' strOrderBy is appended exactly as given. It must be a valid sort list of column names, and
      ' an empty string makes the query fail with an ApplicationException.
      strSQLCommand = "SELECT " & _
                      "[PriviledgeAdminID], " & _
                      "[PriviledgeAdminForm], " & _
                      "[PriviledgeAdminMenu], " & _
                      "[PriviledgeAdminObjects], " & _
                      "[PrivilegeID], " & _
                      "[PriviledgeAdminEnable], " & _
                      "[PriviledgeAdminVisible] " & _
                      "FROM [xPriviledgeAdmin] " & _
                      "ORDER BY " & strOrderBy

      '' Allocate a database command object.

      Using cmdDb As New SqlClient.SqlCommand(strSQLCommand, scConnection)

        '' Allocate a database adapter object.

        Using daDb As New SqlClient.SqlDataAdapter(cmdDb)

          ''**************************************************************
          ''  This code fills the table
          ''**************************************************************

          '' Allocate a table object.

          dtxTable = New clsDbxPriviledgeAdmin.clsDtxPriviledgeAdmin()

          '' Use the adapter object to retrieve the database
          '' results into our table object.

          daDb.Fill(dtxTable)

        End Using ''  Using daDb As New SqlClient.SqlDataAdapter(cmdDb)

      End Using 'Using cmdDb As New SqlClient.SqlCommand(strSQLCommand, scConnection)

    Catch eAbort As Threading.ThreadAbortException

      '' Let the thread terminate normally.

      Throw

    Catch eExcept As Exception

      '' Pass the exception to the caller.
      Throw New ApplicationException( _
        "clsDbxPriviledgeAdmin.GetDataTable: " & _
        "Error retrieving data from table ""xPriviledgeAdmin"": " & _
        eExcept.Message, eExcept)

    End Try

    ''  Return the result to the caller.

    Return dtxTable

  End Function ''  GetDataTableSort()

#End Region 'Legacy

End Class ''  Partial Friend Class clsDbxPriviledgeAdmin
