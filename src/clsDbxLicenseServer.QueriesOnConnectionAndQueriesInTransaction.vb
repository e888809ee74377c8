' Reads rows of table xLicenseServer. Each query method builds a SELECT of the columns
' LicenseServerKey, LicenseServerValue and LicenseServerDate, may add a WHERE clause and an ORDER
' BY, and runs it through a SqlDataAdapter. The result is a typed DataSet, a typed DataTable, or
' the first typed row, which is Nothing when no row comes back. Filter overloads turn each
' SqlParameter into a condition on the column named by that parameter and join the conditions with
' AND; the Like variants use LIKE for String values and = for all others. Sort variants pass the
' caller's expression through ValidatedOrderBy before appending it. Every query method except
' GetRecordLike binds its command to the caller's transaction, and every query method rethrows
' ThreadAbortException unchanged while wrapping any other failure in an ApplicationException.
Imports System.Data.SqlClient
Imports System.Threading

Partial Friend NotInheritable Class clsDbxLicenseServer

    ''' <summary>
    '''   SELECT from table "xLicenseServer" based on search criteria.
    ''' </summary>
    ''' <param name="scConnection"> SqlConnection. </param>
    ''' <param name="aspParams">   are SqlParameter(s) representing search criteria values to select on. </param>
    ''' <returns>clsDsxLicenseServer</returns>
    Friend Shared Function GetRecordLike( _
      ByVal scConnection As SqlConnection, _
      ByVal ParamArray aspParams() As SqlParameter) As clsDsxLicenseServer

        ' dsRet is assigned only inside the Try; both catch paths throw, so the Return below is
        ' reached only after a successful Fill.
        Dim dsRet As clsDsxLicenseServer
        Dim aFilterParts As System.Collections.Generic.List(Of String)
        Dim spThis As SqlParameter
        Dim strSQL As String
        Dim scCommand As SqlCommand
        Dim adapt As SqlDataAdapter
        Dim excThread As ThreadAbortException
        Dim excApp As Exception

        Try

            ' Collects one condition text per parameter, in the order the caller passed the
            ' parameters.
            aFilterParts = New System.Collections.Generic.List(Of String)
            strSQL = "" _
              & "SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate] FROM [xLicenseServer]"
            ' For each parameter, the column is the parameter name without its '@' and the
            ' placeholder is the name itself, so "@LicenseServerValue" becomes
            ' "[LicenseServerValue] LIKE @LicenseServerValue". Each parameter name must therefore
            ' also be a column name of xLicenseServer, or the server rejects the query.
            For Each spThis In aspParams
                ' The ApplicationException thrown here is caught by the generic catch below and is
                ' wrapped in a second ApplicationException.
                If Not (spThis.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spThis.ParameterName)
                End If
                ' A String value is used as a LIKE pattern, so "%" and "_" in it act as wildcards:
                ' "abc%" matches every value starting with abc. A value with no wildcard matches
                ' only that value. Non-string values, such as a DateTime for LicenseServerDate,
                ' use plain equality.
                If TypeOf (spThis.Value) Is String Then
                    ' Trim removes '@' from both ends of the name, not only the leading one that
                    ' the check above requires.
                    aFilterParts.Add("[" & spThis.ParameterName.Trim("@"c) & "] LIKE " & spThis.ParameterName)
                Else
                    aFilterParts.Add("[" & spThis.ParameterName.Trim("@"c) & "] = " & spThis.ParameterName)
                End If
            Next
            ' With no parameters there is no WHERE clause, and every row of the table is returned.
            If aFilterParts.Count > 0 Then
                ' Two parameters, a String key and a DateTime date, give "WHERE [LicenseServerKey]
                ' LIKE @LicenseServerKey AND [LicenseServerDate] = @LicenseServerDate".
                strSQL &= " WHERE " & Join(aFilterParts.ToArray, " AND ")
            End If

            ' Unlike every other method here, this command is built without a transaction
            ' argument.
            scCommand = New SqlCommand(strSQL, scConnection)
            Using scCommand
                ' Parameters go in after the text is built, and their names must match the
                ' placeholders written above. A SqlParameter can belong to only one parameter
                ' collection at a time, so give each call its own parameter objects.
                scCommand.Parameters.AddRange(aspParams)
                adapt = New SqlDataAdapter(scCommand)
                Using adapt
                    dsRet = New clsDsxLicenseServer
                    ' Fills the table named "xLicenseServer" inside the typed DataSet. If the
                    ' connection is closed, Fill opens it for the call and closes it again
                    ' afterwards.
                    adapt.Fill(dsRet, "xLicenseServer")
                End Using
            End Using

        Catch excThread
            ' This catch comes before the generic one, so a thread abort leaves unchanged instead
            ' of being wrapped as a data error.
            Throw

        Catch excApp
            ' The original exception is kept as InnerException, and its message is appended after
            ' the method tag and table name.
            Throw New ApplicationException _
              ("clsDbxLicenseServer.GetRecord: Error retrieving data from table ""xLicenseServer"": " _
              & excApp.Message, excApp)

        End Try

        Return dsRet

    End Function

    ''' <summary>
    '''   Return the first typed DataRow of all columns in table "xLicenseServer".
    ''' </summary>
    ''' <param name="scConnection">   Open SqlConnection. </param>
    ''' <param name="stTransaction">  Established SqlTransaction. </param>
    ''' <returns>Typed DataRow; otherwise, Nothing if the table is empty.</returns>
    Friend Shared Function GetDataRow( _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction) _
      As clsDbxLicenseServer.clsDrxLicenseServer

        Dim drThis As clsDbxLicenseServer.clsDrxLicenseServer
        Dim strSQL As String
        Dim scCommand As SqlCommand
        Dim adapt As SqlDataAdapter
        Dim dtResults As clsDbxLicenseServer.clsDtxLicenseServer
        Dim excThread As System.Threading.ThreadAbortException
        Dim excApp As Exception

        ' Stays Nothing when the query returns no rows.
        drThis = Nothing
        Try
            ' There is neither a WHERE nor an ORDER BY, so which row comes back first depends on
            ' the server's return order and is not fixed.
            strSQL = "" _
              & "SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate] FROM [xLicenseServer]"
            ' The command is enlisted in the caller's transaction, so it sees changes made earlier
            ' in that transaction. stTransaction must belong to scConnection.
            scCommand = New SqlCommand(strSQL, scConnection, stTransaction)
            Using scCommand
                adapt = New SqlDataAdapter(scCommand)
                Using adapt
                    dtResults = New clsDbxLicenseServer.clsDtxLicenseServer
                    Using dtResults
                        ' Fill reads every row of the table even though only the first is kept.
                        adapt.Fill(dtResults)
                        ' With zero rows the check fails and Nothing is returned.
                        If dtResults.Rows.Count > 0 Then
                            ' The untyped row from Rows(0) is converted to the typed row class on
                            ' assignment.
                            drThis = dtResults.Rows(0)
                        End If
                    End Using
                End Using
            End Using

        Catch excThread
            ' A thread abort is passed on unwrapped, as in the other methods.
            Throw

        Catch excApp
            ' Any other failure, including a connection or transaction mismatch, is wrapped with
            ' the original as InnerException.
            Throw New ApplicationException _
              ("clsDbxLicenseServer.GetDataRow: Error retrieving data from table ""xLicenseServer"": " _
              & excApp.Message, excApp)

        End Try

        Return drThis

    End Function

    ''' <summary>
    '''   Return the first typed DataRow of all columns in table "xLicenseServer" matching the filter criteria.
    ''' </summary>
    ''' <param name="scConnection">   Open SqlConnection. </param>
    ''' <param name="stTransaction">  Established SqlTransaction. </param>
    ''' <param name="aspParams">      SqlParameter array with values to use as filter criteria. </param>
    ''' <returns>Typed DataRow; otherwise, Nothing if no row matches.</returns>
    Friend Shared Function GetDataRow( _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction, _
      ByVal ParamArray aspParams() As SqlParameter) _
      As clsDbxLicenseServer.clsDrxLicenseServer

        Dim drThis As clsDbxLicenseServer.clsDrxLicenseServer
        Dim aFilterParts As System.Collections.Generic.List(Of String)
        Dim spThis As SqlParameter
        Dim strSQL As String
        Dim scCommand As SqlCommand
        Dim adapt As SqlDataAdapter
        Dim dtResults As clsDbxLicenseServer.clsDtxLicenseServer
        Dim excThread As System.Threading.ThreadAbortException
        Dim excApp As Exception

        ' Stays Nothing unless at least one row matches every condition.
        drThis = Nothing
        Try
            aFilterParts = New System.Collections.Generic.List(Of String)
            strSQL = "" _
              & "SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate] FROM [xLicenseServer]"
            ' Every condition here is an equality, whatever the value type, so a String such as
            ' "abc%" is compared literally and not as a pattern.
            For Each spThis In aspParams
                ' The name must start with '@' because it is used verbatim as the placeholder in
                ' the SQL text.
                If Not (spThis.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spThis.ParameterName)
                End If
                ' For example, "@LicenseServerKey" gives "[LicenseServerKey] = @LicenseServerKey".
                aFilterParts.Add("[" & spThis.ParameterName.Trim("@"c) & "] = " & spThis.ParameterName)
            Next
            ' With an empty parameter array, no WHERE is added, and the method behaves like the
            ' overload without parameters.
            If aFilterParts.Count > 0 Then
                strSQL &= " WHERE " & Join(aFilterParts.ToArray, " AND ")
            End If

            ' Runs in the caller's transaction, like the other transactional overloads.
            scCommand = New SqlCommand(strSQL, scConnection, stTransaction)
            Using scCommand
                ' The same parameter objects that produced the conditions supply their values
                ' here.
                scCommand.Parameters.AddRange(aspParams)
                adapt = New SqlDataAdapter(scCommand)
                Using adapt
                    dtResults = New clsDbxLicenseServer.clsDtxLicenseServer
                    Using dtResults
                        adapt.Fill(dtResults)
                        ' If several rows match, only the first in server order is returned; if
                        ' none match, the result is Nothing.
                        If dtResults.Rows.Count > 0 Then
                            drThis = dtResults.Rows(0)
                        End If
                    End Using
                End Using
            End Using

        Catch excThread
            Throw

        Catch excApp
            ' The filter-name check above also ends up here, wrapped inside this
            ' ApplicationException.
            Throw New ApplicationException _
              ("clsDbxLicenseServer.GetDataRow: Error retrieving data from table ""xLicenseServer"": " _
              & excApp.Message, excApp)

        End Try

        Return drThis

    End Function

    ''' <summary>
    '''   Get DataRow from table 'xLicenseServer' based on search criteria with addition of LIKE query.
    ''' </summary>
    ''' <param name="scConnection"> SqlConnection. </param>
    ''' <param name="stTransaction"> SqlTransaction. </param>
    ''' <param name="aspParams">   <c>SqlParameter</c> array representing values to search on. </param>
    ''' <returns>clsDrxLicenseServer; otherwise, <c>Nothing</c> if no row matches.</returns>
    Friend Shared Function GetDataRowLike( _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction, _
      ByVal ParamArray aspParams() As SqlParameter) As clsDbxLicenseServer.clsDrxLicenseServer

        Dim drThis As clsDbxLicenseServer.clsDrxLicenseServer
        Dim aFilterParts As System.Collections.Generic.List(Of String)
        Dim spThis As SqlParameter
        Dim strSQL As String
        Dim scCommand As SqlCommand
        Dim adapt As SqlDataAdapter
        Dim dtResults As clsDbxLicenseServer.clsDtxLicenseServer
        Dim excThread As ThreadAbortException
        Dim excApp As Exception

        ' Stays Nothing when no row matches the combined conditions.
        drThis = Nothing
        Try
            aFilterParts = New System.Collections.Generic.List(Of String)
            strSQL = "" _
              & "SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate] FROM [xLicenseServer]"
            ' Conditions are built exactly as in GetRecordLike: LIKE for String values and =
            ' otherwise, all joined with AND.
            For Each spThis In aspParams
                If Not (spThis.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spThis.ParameterName)
                End If
                ' The type test looks at the runtime Value, so a parameter with a String value
                ' uses LIKE even if its SqlDbType was set to something else.
                If TypeOf (spThis.Value) Is String Then
                    aFilterParts.Add("[" & spThis.ParameterName.Trim("@"c) & "] LIKE " & spThis.ParameterName)
                Else
                    aFilterParts.Add("[" & spThis.ParameterName.Trim("@"c) & "] = " & spThis.ParameterName)
                End If
            Next
            ' With no parameters, there is no WHERE clause and the first row of the whole table is
            ' returned.
            If aFilterParts.Count > 0 Then
                strSQL &= " WHERE " & Join(aFilterParts.ToArray, " AND ")
            End If

            ' Unlike GetRecordLike, this command takes part in the caller's transaction.
            scCommand = New SqlCommand(strSQL, scConnection, stTransaction)
            Using scCommand
                scCommand.Parameters.AddRange(aspParams)
                adapt = New SqlDataAdapter(scCommand)
                Using adapt
                    dtResults = New clsDbxLicenseServer.clsDtxLicenseServer
                    Using dtResults
                        adapt.Fill(dtResults)
                        ' Only one row is kept even when the LIKE pattern matches many; which one
                        ' is not fixed, because there is no ORDER BY.
                        If dtResults.Rows.Count > 0 Then
                            drThis = dtResults.Rows(0)
                        End If
                    End Using
                End Using
            End Using

        Catch excThread
            Throw

        Catch excApp
            Throw New ApplicationException _
              ("clsDbxLicenseServer.GetDataRow: Error retrieving data from table ""xLicenseServer"": " _
              & excApp.Message, excApp)

        End Try

        Return drThis

    End Function

    ''' <summary>
    '''   Return a typed DataRow of all columns in table "xLicenseServer" using the primary key.
    ''' </summary>
    ''' <param name="scConnection">   Open SqlConnection. </param>
    ''' <param name="stTransaction">  Established SqlTransaction. </param>
    ''' <param name="strLicenseServerKey">  License Server Key. </param>
    ''' <returns>Typed DataRow; otherwise, Nothing if no row matches.</returns>
    Friend Shared Function GetDataRow( _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction, _
      ByVal strLicenseServerKey As System.String) _
      As clsDbxLicenseServer.clsDrxLicenseServer

        Dim drThis As clsDbxLicenseServer.clsDrxLicenseServer
        Dim strSQL As String
        Dim scCommand As SqlCommand
        Dim adapt As SqlDataAdapter
        Dim dtResults As clsDbxLicenseServer.clsDtxLicenseServer
        Dim excThread As System.Threading.ThreadAbortException
        Dim excApp As Exception

        ' Stays Nothing when no row has the given key.
        drThis = Nothing
        Try
            ' The single condition is fixed on LicenseServerKey, so no parameter-name checks are
            ' needed.
            strSQL = "" _
              & "SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate]" _
              & " FROM [xLicenseServer]" _
              & " WHERE [LicenseServerKey] = @LicenseServerKey"
            scCommand = New SqlCommand(strSQL, scConnection, stTransaction)
            Using scCommand
                ' AddWithValue infers the SQL type from the .NET String value passed in.
                scCommand.Parameters.AddWithValue("@LicenseServerKey", strLicenseServerKey)

                adapt = New SqlDataAdapter(scCommand)
                Using adapt
                    dtResults = New clsDbxLicenseServer.clsDtxLicenseServer
                    Using dtResults
                        adapt.Fill(dtResults)
                        ' At most the first of the matching rows is taken; if none match, Nothing
                        ' is returned.
                        If dtResults.Rows.Count > 0 Then
                            drThis = dtResults.Rows(0)
                        End If
                    End Using
                End Using
            End Using

        Catch excThread
            ' A thread abort passes through unwrapped.
            Throw

        Catch excApp
            Throw New ApplicationException _
              ("clsDbxLicenseServer.GetDataRow: Error retrieving data from table ""xLicenseServer"": " _
              & excApp.Message, excApp)

        End Try

        Return drThis

    End Function

    ''' <summary>
    '''   Return a typed DataTable of all columns in table "xLicenseServer".
    ''' </summary>
    ''' <param name="scConnection">   Open SqlConnection. </param>
    ''' <param name="stTransaction">  Established SqlTransaction. </param>
    ''' <returns>Typed DataTable.</returns>
    Friend Shared Function GetDataTable( _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction) _
      As clsDbxLicenseServer.clsDtxLicenseServer

        Dim dtResults As clsDbxLicenseServer.clsDtxLicenseServer
        Dim strSQL As String
        Dim scCommand As SqlCommand
        Dim adapt As SqlDataAdapter
        Dim excThread As System.Threading.ThreadAbortException
        Dim excApp As Exception

        Try
            ' Selects all rows with no filter and no sort, so row order is whatever the server
            ' returns.
            strSQL = "SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate] FROM [xLicenseServer]"
            scCommand = New SqlCommand(strSQL, scConnection, stTransaction)
            Using scCommand
                adapt = New SqlDataAdapter(scCommand)
                Using adapt
                    ' The table is created before Fill, so an empty result gives an empty typed
                    ' table, not Nothing.
                    dtResults = New clsDbxLicenseServer.clsDtxLicenseServer
                    adapt.Fill(dtResults)
                End Using
            End Using

        Catch excThread
            ' A thread abort passes through unwrapped.
            Throw

        Catch excApp
            ' Wraps any other failure with the original exception as InnerException.
            Throw New ApplicationException _
              ("clsDbxLicenseServer.GetDataTable: Error retrieving data from table ""xLicenseServer"": " _
              & excApp.Message, excApp)

        End Try

        Return dtResults

    End Function

    ''' <summary>
    '''   Return a sorted typed DataTable of all columns in table "xLicenseServer".
    ''' </summary>
    ''' <param name="strOrderBy">     Column(s) to sort by. </param>
    ''' <param name="scConnection">   Open SqlConnection. </param>
    ''' <param name="stTransaction">  Established SqlTransaction. </param>
    ''' <returns>Typed DataTable.</returns>
    Friend Shared Function GetDataTableSort( _
      ByVal strOrderBy As String, _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction) _
      As clsDbxLicenseServer.clsDtxLicenseServer

        Dim dtResults As clsDbxLicenseServer.clsDtxLicenseServer
        Dim strSQL As String
        Dim scCommand As SqlCommand
        Dim adapt As SqlDataAdapter
        Dim excThread As System.Threading.ThreadAbortException
        Dim excApp As Exception

        Try
            ' ValidatedOrderBy runs while the text is being built, before any command exists; an
            ' invalid expression is caught below and wrapped. The expression is appended exactly
            ' as the caller wrote it, brackets and letter case included.
            strSQL = "" _
              & "SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate]" _
              & " FROM [xLicenseServer] ORDER BY " & ValidatedOrderBy(strOrderBy)
            ' The sorted query runs in the caller's transaction.
            scCommand = New SqlCommand(strSQL, scConnection, stTransaction)
            Using scCommand
                adapt = New SqlDataAdapter(scCommand)
                Using adapt
                    dtResults = New clsDbxLicenseServer.clsDtxLicenseServer
                    ' An empty table still comes back as an empty typed table, with no rows.
                    adapt.Fill(dtResults)
                End Using
            End Using

        Catch excThread
            Throw

        Catch excApp
            Throw New ApplicationException _
              ("clsDbxLicenseServer.GetDataTable: Error retrieving data from table ""xLicenseServer"": " _
              & excApp.Message, excApp)

        End Try

        Return dtResults

    End Function

    ''' <summary>
    '''   Return a typed DataTable of all columns in table "xLicenseServer" matching the filter criteria.
    ''' </summary>
    ''' <param name="scConnection">   Open SqlConnection. </param>
    ''' <param name="stTransaction">  Established SqlTransaction. </param>
    ''' <param name="aspParams">      SqlParameter array with values to use as filter criteria. </param>
    ''' <returns>Typed DataTable.</returns>
    Friend Shared Function GetDataTable( _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction, _
      ByVal ParamArray aspParams() As SqlParameter) _
      As clsDbxLicenseServer.clsDtxLicenseServer

        Dim dtResults As clsDbxLicenseServer.clsDtxLicenseServer
        Dim aFilterParts As System.Collections.Generic.List(Of String)
        Dim spThis As SqlParameter
        Dim strSQL As String
        Dim scCommand As SqlCommand
        Dim adapt As SqlDataAdapter
        Dim excThread As System.Threading.ThreadAbortException
        Dim excApp As Exception

        Try
            ' Conditions here are all equalities, unlike GetDataTableLike.
            aFilterParts = New System.Collections.Generic.List(Of String)
            strSQL = "" _
              & "SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate] FROM [xLicenseServer]"
            For Each spThis In aspParams
                ' The name check runs before any SQL is sent, so a bad name fails without touching
                ' the database.
                If Not (spThis.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spThis.ParameterName)
                End If
                ' For example, a parameter "@LicenseServerDate" gives "[LicenseServerDate] =
                ' @LicenseServerDate".
                aFilterParts.Add("[" & spThis.ParameterName.Trim("@"c) & "] = " & spThis.ParameterName)
            Next
            ' With no parameters, there is no WHERE clause and the whole table is returned.
            If aFilterParts.Count > 0 Then
                strSQL &= " WHERE " & Join(aFilterParts.ToArray, " AND ")
            End If

            scCommand = New SqlCommand(strSQL, scConnection, stTransaction)
            Using scCommand
                ' The values come from the same parameter objects that named the columns above.
                scCommand.Parameters.AddRange(aspParams)
                adapt = New SqlDataAdapter(scCommand)
                Using adapt
                    ' A table with no matching rows comes back empty, not Nothing.
                    dtResults = New clsDbxLicenseServer.clsDtxLicenseServer
                    adapt.Fill(dtResults)
                End Using
            End Using

        Catch excThread
            Throw

        Catch excApp
            Throw New ApplicationException _
              ("clsDbxLicenseServer.GetDataTable: Error retrieving data from table ""xLicenseServer"": " _
              & excApp.Message, excApp)

        End Try

        Return dtResults

    End Function

    ''' <summary>
    '''   Return a sorted typed DataTable of all columns in table "xLicenseServer" matching the filter criteria.
    ''' </summary>
    ''' <param name="strOrderBy">     Column(s) to sort by. </param>
    ''' <param name="scConnection">   Open SqlConnection. </param>
    ''' <param name="stTransaction">  Established SqlTransaction. </param>
    ''' <param name="aspParams">      SqlParameter array with values to use as filter criteria. </param>
    ''' <returns>Typed DataTable.</returns>
    Friend Shared Function GetDataTableSort( _
      ByVal strOrderBy As String, _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction, _
      ByVal ParamArray aspParams() As SqlParameter) _
      As clsDbxLicenseServer.clsDtxLicenseServer

        Dim dtResults As clsDbxLicenseServer.clsDtxLicenseServer
        Dim aFilterParts As System.Collections.Generic.List(Of String)
        Dim spThis As SqlParameter
        Dim strSQL As String
        Dim scCommand As SqlCommand
        Dim adapt As SqlDataAdapter
        Dim excThread As System.Threading.ThreadAbortException
        Dim excApp As Exception

        Try
            ' The filter is built as in the GetDataTable filter overload: equality only, joined
            ' with AND.
            aFilterParts = New System.Collections.Generic.List(Of String)
            strSQL = "" _
              & "SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate] FROM [xLicenseServer]"
            For Each spThis In aspParams
                If Not (spThis.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spThis.ParameterName)
                End If
                aFilterParts.Add("[" & spThis.ParameterName.Trim("@"c) & "] = " & spThis.ParameterName)
            Next
            If aFilterParts.Count > 0 Then
                ' The WHERE clause must come before the ORDER BY appended next, which is why the
                ' sort is added only after the filter.
                strSQL &= " WHERE " & Join(aFilterParts.ToArray, " AND ")
            End If
            ' For example, "LicenseServerDate DESC" makes the query end in "... WHERE
            ' [LicenseServerKey] = @LicenseServerKey ORDER BY LicenseServerDate DESC".
            strSQL &= " ORDER BY " & ValidatedOrderBy(strOrderBy)

            scCommand = New SqlCommand(strSQL, scConnection, stTransaction)
            Using scCommand
                ' The parameters fill only the WHERE placeholders; the ORDER BY holds no
                ' parameters.
                scCommand.Parameters.AddRange(aspParams)
                adapt = New SqlDataAdapter(scCommand)
                Using adapt
                    dtResults = New clsDbxLicenseServer.clsDtxLicenseServer
                    ' Matching rows arrive in the requested order, and none matching gives an
                    ' empty table.
                    adapt.Fill(dtResults)
                End Using
            End Using

        Catch excThread
            Throw

        Catch excApp
            Throw New ApplicationException _
              ("clsDbxLicenseServer.GetDataTable: Error retrieving data from table ""xLicenseServer"": " _
              & excApp.Message, excApp)

        End Try

        Return dtResults

    End Function

    ''' <summary>
    '''   Return a typed DataTable of all columns in table "xLicenseServer" with LIKE WHERE clause.
    ''' </summary>
    ''' <param name="scConnection">   Open SqlConnection. </param>
    ''' <param name="stTransaction">  Established SqlTransaction. </param>
    ''' <param name="aspParams">      SqlParameter array with values to use as filter criteria. </param>
    ''' <returns>Typed DataTable.</returns>
    Friend Shared Function GetDataTableLike( _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction, _
      ByVal ParamArray aspParams() As SqlParameter) _
      As clsDbxLicenseServer.clsDtxLicenseServer

        Dim dtResults As clsDbxLicenseServer.clsDtxLicenseServer
        Dim aFilterParts As System.Collections.Generic.List(Of String)
        Dim spThis As SqlParameter
        Dim strSQL As String
        Dim scCommand As SqlCommand
        Dim adapt As SqlDataAdapter
        Dim excThread As System.Threading.ThreadAbortException
        Dim excApp As Exception

        Try

            ' Builds LIKE conditions for String values and = for other values, joined with AND.
            aFilterParts = New System.Collections.Generic.List(Of String)
            strSQL = "" _
              & "SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate] FROM [xLicenseServer]"
            For Each spThis In aspParams
                If Not (spThis.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spThis.ParameterName)
                End If
                ' A value such as "srv_%" matches any value beginning with "srv" and one more
                ' character, because "_" is also a LIKE wildcard.
                If TypeOf (spThis.Value) Is String Then
                    aFilterParts.Add("[" & spThis.ParameterName.Trim("@"c) & "] LIKE " & spThis.ParameterName)
                Else
                    aFilterParts.Add("[" & spThis.ParameterName.Trim("@"c) & "] = " & spThis.ParameterName)
                End If
            Next
            ' With no parameters, there is no WHERE clause and every row is returned.
            If aFilterParts.Count > 0 Then
                strSQL &= " WHERE " & Join(aFilterParts.ToArray, " AND ")
            End If

            ' Runs in the caller's transaction.
            scCommand = New SqlCommand(strSQL, scConnection, stTransaction)
            Using scCommand
                scCommand.Parameters.AddRange(aspParams)
                adapt = New SqlDataAdapter(scCommand)
                Using adapt
                    dtResults = New clsDbxLicenseServer.clsDtxLicenseServer
                    ' Every row matching the pattern is returned, so a bare "%" on a String column
                    ' returns all rows whose value in that column is not NULL.
                    adapt.Fill(dtResults)
                End Using
            End Using

        Catch excThread
            Throw

        Catch excApp
            Throw New ApplicationException _
              ("clsDbxLicenseServer.GetDataTable: Error retrieving data from table ""xLicenseServer"": " _
              & excApp.Message, excApp)

        End Try

        Return dtResults

    End Function

    ''' <summary>
    '''   Return a sorted typed DataTable of all columns in table "xLicenseServer" with LIKE WHERE clause.
    ''' </summary>
    ''' <param name="strOrderBy">     Column(s) to sort by. </param>
    ''' <param name="scConnection">   Open SqlConnection. </param>
    ''' <param name="stTransaction">  Established SqlTransaction. </param>
    ''' <param name="aspParams">      SqlParameter array with values to use as filter criteria. </param>
    ''' <returns>Typed DataTable.</returns>
    Friend Shared Function GetDataTableLikeSort( _
      ByVal strOrderBy As String, _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction, _
      ByVal ParamArray aspParams() As SqlParameter) _
      As clsDbxLicenseServer.clsDtxLicenseServer

        Dim dtResults As clsDbxLicenseServer.clsDtxLicenseServer
        Dim aFilterParts As System.Collections.Generic.List(Of String)
        Dim spThis As SqlParameter
        Dim strSQL As String
        Dim scCommand As SqlCommand
        Dim adapt As SqlDataAdapter
        Dim excThread As System.Threading.ThreadAbortException
        Dim excApp As Exception

        Try

            ' The filter is built as in GetDataTableLike; the sort follows it.
            aFilterParts = New System.Collections.Generic.List(Of String)
            strSQL = "" _
              & "SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate] FROM [xLicenseServer]"
            For Each spThis In aspParams
                If Not (spThis.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spThis.ParameterName)
                End If
                ' String values become LIKE patterns and other values equalities, exactly as in
                ' the unsorted variant.
                If TypeOf (spThis.Value) Is String Then
                    aFilterParts.Add("[" & spThis.ParameterName.Trim("@"c) & "] LIKE " & spThis.ParameterName)
                Else
                    aFilterParts.Add("[" & spThis.ParameterName.Trim("@"c) & "] = " & spThis.ParameterName)
                End If
            Next
            If aFilterParts.Count > 0 Then
                strSQL &= " WHERE " & Join(aFilterParts.ToArray, " AND ")
            End If
            ' The sort is checked by ValidatedOrderBy and placed after any WHERE; a rejected
            ' expression is wrapped by the generic catch below.
            strSQL &= " ORDER BY " & ValidatedOrderBy(strOrderBy)

            scCommand = New SqlCommand(strSQL, scConnection, stTransaction)
            Using scCommand
                ' The parameter values fill the WHERE placeholders only.
                scCommand.Parameters.AddRange(aspParams)
                adapt = New SqlDataAdapter(scCommand)
                Using adapt
                    dtResults = New clsDbxLicenseServer.clsDtxLicenseServer
                    adapt.Fill(dtResults)
                End Using
            End Using

        Catch excThread
            Throw

        Catch excApp
            Throw New ApplicationException _
              ("clsDbxLicenseServer.GetDataTable: Error retrieving data from table ""xLicenseServer"": " _
              & excApp.Message, excApp)

        End Try

        Return dtResults

    End Function

    ''' <summary>
    '''   Return a typed DataTable of all columns in table "xLicenseServer" using the primary key.
    ''' </summary>
    ''' <param name="scConnection">   Open SqlConnection. </param>
    ''' <param name="stTransaction">  Established SqlTransaction. </param>
    ''' <param name="strLicenseServerKey">  License Server Key.  </param>
    ''' <returns>Typed DataTable.</returns>
    Friend Shared Function GetDataTable( _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction, _
      ByVal strLicenseServerKey As System.String) _
      As clsDbxLicenseServer.clsDtxLicenseServer

        Dim dtResults As clsDbxLicenseServer.clsDtxLicenseServer
        Dim strSQL As String
        Dim scCommand As SqlCommand
        Dim adapt As SqlDataAdapter
        Dim excThread As System.Threading.ThreadAbortException
        Dim excApp As Exception

        Try
            ' The condition is fixed on LicenseServerKey, so the table holds only rows with
            ' exactly that key.
            strSQL = "" _
              & "SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate]" _
              & " FROM [xLicenseServer]" _
              & " WHERE [LicenseServerKey] = @LicenseServerKey"
            scCommand = New SqlCommand(strSQL, scConnection, stTransaction)
            Using scCommand
                ' AddWithValue takes its SQL type from the String value passed in.
                scCommand.Parameters.AddWithValue("@LicenseServerKey", strLicenseServerKey)

                adapt = New SqlDataAdapter(scCommand)
                Using adapt
                    dtResults = New clsDbxLicenseServer.clsDtxLicenseServer
                    ' No match gives an empty typed table rather than Nothing.
                    adapt.Fill(dtResults)
                End Using
            End Using

        Catch excThread
            ' A thread abort passes through unwrapped.
            Throw

        Catch excApp
            Throw New ApplicationException _
              ("clsDbxLicenseServer.GetDataTable: Error retrieving data from table ""xLicenseServer"": " _
              & excApp.Message, excApp)

        End Try

        Return dtResults

    End Function

    ''' <summary>
    '''   Return a sorted typed DataTable of all columns in table "xLicenseServer" using the primary key.
    ''' </summary>
    ''' <param name="strOrderBy">     Column(s) to sort by. </param>
    ''' <param name="scConnection">   Open SqlConnection. </param>
    ''' <param name="stTransaction">  Established SqlTransaction. </param>
    ''' <param name="strLicenseServerKey">  License Server Key.  </param>
    ''' <returns>Typed DataTable.</returns>
    Friend Shared Function GetDataTableSort( _
      ByVal strOrderBy As String, _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction, _
      ByVal strLicenseServerKey As System.String) _
      As clsDbxLicenseServer.clsDtxLicenseServer

        Dim dtResults As clsDbxLicenseServer.clsDtxLicenseServer
        Dim strSQL As String
        Dim scCommand As SqlCommand
        Dim adapt As SqlDataAdapter
        Dim excThread As System.Threading.ThreadAbortException
        Dim excApp As Exception

        Try
            ' The sort expression is validated while this text is built and is appended after the
            ' key condition.
            strSQL = "" _
              & "SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate]" _
              & " FROM [xLicenseServer]" _
              & " WHERE [LicenseServerKey] = @LicenseServerKey" _
              & " ORDER BY " & ValidatedOrderBy(strOrderBy)
            scCommand = New SqlCommand(strSQL, scConnection, stTransaction)
            Using scCommand
                ' Only the key is a parameter; the ORDER BY is plain text that has already passed
                ' validation.
                scCommand.Parameters.AddWithValue("@LicenseServerKey", strLicenseServerKey)

                adapt = New SqlDataAdapter(scCommand)
                Using adapt
                    dtResults = New clsDbxLicenseServer.clsDtxLicenseServer
                    ' The matching rows are filled in the order given by strOrderBy.
                    adapt.Fill(dtResults)
                End Using
            End Using

        Catch excThread
            ' A thread abort passes through unwrapped.
            Throw

        Catch excApp
            Throw New ApplicationException _
              ("clsDbxLicenseServer.GetDataTable: Error retrieving data from table ""xLicenseServer"": " _
              & excApp.Message, excApp)

        End Try

        Return dtResults

    End Function

    ''' <summary>
    '''   Check that a sort expression only names columns of table "xLicenseServer", each optionally followed by ASC or DESC.
    ''' </summary>
    ''' <param name="strOrderBy">     Column(s) to sort by. </param>
    ''' <returns>The unchanged sort expression.</returns>
    Private Shared Function ValidatedOrderBy(ByVal strOrderBy As String) As String

        ' Upper-case names of the three selected columns; the comparison below uppercases each
        ' word with ToUpperInvariant, so letter case does not matter.
        Dim astrColumns() As String = {"LICENSESERVERKEY", "LICENSESERVERVALUE", "LICENSESERVERDATE"}
        Dim strPart As String
        Dim astrWords() As String

        ' Nothing is treated as "", and Split of "" yields one empty part, which is rejected
        ' below; a trailing comma such as "LicenseServerKey," also yields an empty part and fails.
        For Each strPart In Split(If(strOrderBy, ""), ",")
            ' Spaces and tabs separate words, and RemoveEmptyEntries lets runs of blanks count as
            ' one; other whitespace such as a line break is not a separator, so it stays inside a
            ' word and fails the column check.
            astrWords = strPart.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            ' Each part must have one or two words: a column name, optionally in square brackets,
            ' then optionally ASC or DESC in any case. For example, "LicenseServerDate desc,
            ' [LicenseServerKey]" passes, while "LicenseServerDate DESC NULLS" (three words) or
            ' "Other ASC" (unknown column) throws.
            If astrWords.Length = 0 OrElse astrWords.Length > 2 _
              OrElse Array.IndexOf(astrColumns, astrWords(0).Trim("["c, "]"c).ToUpperInvariant) < 0 _
              OrElse (astrWords.Length = 2 AndAlso astrWords(1).ToUpperInvariant <> "ASC" AndAlso astrWords(1).ToUpperInvariant <> "DESC") Then
                ' The message repeats the whole expression as given, and the calling query method
                ' wraps this exception in its own ApplicationException.
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If
        Next

        ' The caller's original text is returned, not a rebuilt one, so it is appended to the SQL
        ' exactly as passed.
        Return strOrderBy

    End Function

End Class
