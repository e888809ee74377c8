' Reads rows of the iSerialStocktake table into typed ADO.NET containers, using a connection
' supplied by the caller and, in every method but GetRecordLike, a transaction supplied by the
' caller. Every method selects the same eight columns. The filtered methods turn each SqlParameter
' name into a column condition and join the conditions with AND, so callers must name their
' parameters after columns. The Like variants compare string values with LIKE and all other values
' with equality, and the Sort variants append caller text after ORDER BY. Each method runs its
' query through a SqlDataAdapter and re-raises any failure other than a thread abort as an
' ApplicationException, keeping the original as its inner exception.
Option Explicit On
Option Strict On

Imports System.Data.SqlClient
Imports CyrofenInventoryBusinessFramework.clsBusinessFramework
Partial Friend NotInheritable Class clsDbiSerialStocktake

#Region "GetRecordLike"

    ''' <summary>
    ''' Fills a new clsDsiSerialStocktake through the connection alone, with no transaction attached
    ''' to the command. SqlClient will not run a command whose Transaction is unset on a connection
    ''' that holds a pending local transaction, so callers inside a transaction must use the
    ''' overloads below. An empty parameter array leaves out the WHERE clause and returns every row.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, _
                                         ByVal ParamArray aspParams() As SqlParameter) As clsDsiSerialStocktake

        Dim dsiResult As clsDsiSerialStocktake
        ' Holds one condition per parameter. The conditions are later joined with AND, so a row
        ' must satisfy every supplied parameter to be returned.
        Dim lstWhere As New List(Of String)

        Try
            Const strSqlCommand = "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] FROM [iSerialStocktake]"
            Dim strCommand = strSqlCommand

            ' The column name is the parameter name with its '@' trimmed off. For example,
            ' "@InventoryID" yields "[InventoryID] = @InventoryID", and a parameter that names no
            ' real column makes the server reject the query.
            For Each pParam As SqlParameter In aspParams

                ' Verify parameter name
                If Not pParam.ParameterName.StartsWith("@") Then
                    ' This throw sits inside the Try, so the general handler below catches it and
                    ' it reaches the caller wrapped in a second ApplicationException.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
                End If

                ' Allow for wildcard searches in string parameters
                If TypeOf pParam.Value Is String Then    ' String value
                    ' The caller puts any wildcards in the value itself. For example, "AB%" for
                    ' "@SerialStocktakeCode" gives "[SerialStocktakeCode] LIKE
                    ' @SerialStocktakeCode" and matches codes that start with AB; a value with no
                    ' wildcard matches only text that fits it exactly as a pattern.
                    lstWhere.Add("[" & pParam.ParameterName.Trim("@"c) & "] LIKE " & pParam.ParameterName)
                Else    ' Non-string value
                    ' Nothing and DBNull.Value are not Strings, so they take this branch, as do
                    ' Guid, Date, numeric and Boolean values.
                    lstWhere.Add("[" & pParam.ParameterName.Trim("@"c) & "] = " & pParam.ParameterName)
                End If

            Next pParam

            If lstWhere.Count > 0 Then
                ' With two parameters, for example @InventoryID and @SerialStocktakeIsComplete,
                ' the command text ends in " WHERE [InventoryID] = @InventoryID AND
                ' [SerialStocktakeIsComplete] = @SerialStocktakeIsComplete".
                strCommand &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            Using cmdGetRecordLike As New SqlClient.SqlCommand(strCommand, scConnection)
                ' The SqlParameter objects attached here are the same ones whose names went into
                ' the WHERE text, so placeholders and bound names agree. A SqlParameter already
                ' held by another command's collection makes AddRange throw, and the general
                ' handler wraps that exception.
                cmdGetRecordLike.Parameters.AddRange(aspParams)
                Using drvAdapter As New SqlDataAdapter(cmdGetRecordLike)
                    dsiResult = New clsDsiSerialStocktake
                    ' Fill opens a closed connection and closes it again afterwards. It puts the
                    ' rows in the dataset's DataTable named "iSerialStocktake", creating that
                    ' table if the dataset has none by that name.
                    drvAdapter.Fill(dsiResult, "iSerialStocktake")
                End Using
            End Using

        Catch exThread As System.Threading.ThreadAbortException

            ' Do nothing and let the thread be aborted

            Throw

        Catch exError As Exception

            Throw New ApplicationException("clsDbiSerialStocktake.GetRecord: Error retrieving data from table ""iSerialStocktake"": " & _
                                            exError.Message, exError)

        End Try

        ' This line is reached only when the Try completed, so dsiResult has been assigned by
        ' then.
        Return dsiResult

    End Function

#End Region

#Region "GetDataRow and GetDataRowLike Methods"

    ''' <summary>
    ''' Retrieves the first SerialStocktake record from the database.
    ''' </summary>
    Friend Shared Function GetDataRow( _
                            ByVal scConnection As SqlConnection, _
                            ByVal stTransaction As SqlTransaction _
                            ) As clsDriSerialStocktake

        ' The result stays Nothing when the table is empty, which is how a caller learns that no
        ' row exists.
        Dim drvResult As clsDriSerialStocktake = Nothing

        Try
            Const strSqlCommand = "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] FROM [iSerialStocktake]"
            ' The transaction must be the one, if any, that is open on scConnection; SqlClient
            ' refuses to run a command whose transaction does not match the connection's pending
            ' one.
            Using cmdGetDataRow As New SqlCommand( _
                            strSqlCommand, _
                            scConnection, _
                            stTransaction _
                            )
                Using drvAdapter As New SqlDataAdapter(cmdGetDataRow)
                    Using dtiResult As New clsDtiSerialStocktake
                        drvAdapter.Fill(dtiResult)
                        ' The query has no ORDER BY, so when the table holds several rows, the
                        ' server decides which one comes first.
                        If dtiResult.Rows.Count > 0 Then
                            ' Option Strict requires this explicit CType. The cast relies on
                            ' clsDtiSerialStocktake producing rows of type clsDriSerialStocktake.
                            drvResult = CType(dtiResult.Rows(0), clsDriSerialStocktake)
                        End If
                    End Using
                End Using
            End Using

        Catch exThread As System.Threading.ThreadAbortException

            ' Do nothing and let the thread be aborted

            Throw

        Catch exError As Exception

            ' ThreadAbortException is caught first so that it passes through unwrapped. Every
            ' other failure, such as invalid SQL or the '@' check above, is rewrapped here with
            ' the original kept as InnerException.
            Throw New ApplicationException("clsDbiSerialStocktake.GetDataRow: Error retrieving data from table ""iSerialStocktake"": " & _
                                            exError.Message, exError)

        End Try

        Return drvResult

    End Function

    ''' <summary> 
    ''' Retrieves a single SerialStocktake record from the database. 
    ''' </summary> 
    Friend Shared Function GetDataRow( _
                            ByVal scConnection As SqlConnection, _
                            ByVal stTransaction As SqlTransaction, _
                            ByVal ParamArray aspParams() As SqlParameter _
                            ) As clsDriSerialStocktake

        ' This overload builds only equality conditions, so a string value such as "AB%" is
        ' compared literally rather than as a pattern.
        Dim drvResult As clsDriSerialStocktake = Nothing
        Dim lstWhere As New List(Of String)

        Try
            Const strSqlCommand = "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] FROM [iSerialStocktake]"
            Dim strCommand = strSqlCommand

            For Each pParam As SqlParameter In aspParams

                If Not pParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
                End If

                ' Every value, string or not, is matched with "=". For example,
                ' "@SerialStocktakeSerialNo" gives "[SerialStocktakeSerialNo] =
                ' @SerialStocktakeSerialNo".
                lstWhere.Add("[" & pParam.ParameterName.Trim("@"c) & "] = " & pParam.ParameterName)

            Next pParam

            ' With no parameters, this overload behaves like the parameterless GetDataRow and
            ' returns the first row of the whole table.
            If lstWhere.Count > 0 Then
                strCommand &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            Using cmdGetDataRow As New SqlCommand( _
                            strCommand, _
                            scConnection, _
                            stTransaction _
                            )
                ' AddRange binds the caller's parameters under the names that the WHERE text
                ' already uses.
                cmdGetDataRow.Parameters.AddRange(aspParams)

                Using drvAdapter As New SqlDataAdapter(cmdGetDataRow)
                    Using dtiResult As New clsDtiSerialStocktake
                        drvAdapter.Fill(dtiResult)
                        If dtiResult.Rows.Count > 0 Then
                            ' When several rows match, only the first returned is kept, and the
                            ' rest are discarded with the table.
                            drvResult = CType(dtiResult.Rows(0), clsDriSerialStocktake)
                        End If
                    End Using
                End Using
            End Using

        Catch exThread As System.Threading.ThreadAbortException

            ' Do nothing and let the thread be aborted

            Throw

        Catch exError As Exception

            Throw New ApplicationException("clsDbiSerialStocktake.GetDataRow: Error retrieving data from table ""iSerialStocktake"": " & _
                                            exError.Message, exError)

        End Try

        Return drvResult

    End Function

    ''' <summary> 
    ''' Retrieves a single SerialStocktake record from the database. 
    ''' </summary> 
    Friend Shared Function GetDataRowLike( _
                            ByVal scConnection As SqlConnection, _
                            ByVal stTransaction As SqlTransaction, _
                            ByVal ParamArray aspParams() As SqlParameter _
                            ) As clsDriSerialStocktake

        ' Works like the equality overload, except that string values are matched with LIKE, so a
        ' pattern can select the row.
        Dim drvResult As clsDriSerialStocktake = Nothing
        Dim lstWhere As New List(Of String)

        Try
            Const strSqlCommand = "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] FROM [iSerialStocktake]"
            Dim strCommand = strSqlCommand

            For Each pParam As SqlParameter In aspParams

                If Not pParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
                End If

                ' Allow for wildcard searches in string parameters
                If TypeOf pParam.Value Is String Then    ' String value
                    ' A pattern can match many rows; for example, "%" for "@SerialStocktakeCode"
                    ' matches every non-null code. In that case the row returned is simply the
                    ' first one the server sends.
                    lstWhere.Add("[" & pParam.ParameterName.Trim("@"c) & "] LIKE " & pParam.ParameterName)
                Else    ' Non-string value
                    lstWhere.Add("[" & pParam.ParameterName.Trim("@"c) & "] = " & pParam.ParameterName)
                End If

            Next pParam

            If lstWhere.Count > 0 Then
                strCommand &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            Using cmdGetDataRowLike As New SqlCommand( _
                            strCommand, _
                            scConnection, _
                            stTransaction _
                            )
                cmdGetDataRowLike.Parameters.AddRange(aspParams)

                Using drvAdapter As New SqlDataAdapter(cmdGetDataRowLike)
                    Using dtiResult As New clsDtiSerialStocktake
                        drvAdapter.Fill(dtiResult)
                        If dtiResult.Rows.Count > 0 Then
                            ' The result remains Nothing when no row fits the pattern.
                            drvResult = CType(dtiResult.Rows(0), clsDriSerialStocktake)
                        End If
                    End Using
                End Using
            End Using

        Catch exThread As System.Threading.ThreadAbortException

            ' Do nothing and let the thread be aborted

            Throw

        Catch exError As Exception

            Throw New ApplicationException("clsDbiSerialStocktake.GetDataRow: Error retrieving data from table ""iSerialStocktake"": " & _
                                            exError.Message, exError)

        End Try

        Return drvResult

    End Function

    ''' <summary> 
    ''' Retrieves a single SerialStocktake record from the database. 
    ''' </summary> 
    Friend Shared Function GetDataRow( _
                            ByVal scConnection As SqlConnection, _
                            ByVal stTransaction As SqlTransaction, _
                            ByVal guidSerialStocktakeID As Guid _
                            ) As clsDriSerialStocktake

        Dim drvResult As clsDriSerialStocktake = Nothing

        Try
            ' The query is fixed and keyed on the ID column, so no condition loop is needed and
            ' each call binds only @SerialStocktakeID.
            Const strSqlCommand = "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] FROM [iSerialStocktake] WHERE [SerialStocktakeID] = @SerialStocktakeID"
            Using cmdGetDataRow As New SqlCommand( _
                            strSqlCommand, _
                            scConnection, _
                            stTransaction _
                            )
                ' AddWithValue infers the SQL type from the Guid, which gives a uniqueidentifier
                ' parameter.
                cmdGetDataRow.Parameters.AddWithValue("@SerialStocktakeID", guidSerialStocktakeID)
                Using drvAdapter As New SqlDataAdapter(cmdGetDataRow)
                    Using dtiResult As New clsDtiSerialStocktake
                        drvAdapter.Fill(dtiResult)
                        ' Only the first matching row is kept; an ID with no match leaves the
                        ' result Nothing.
                        If dtiResult.Rows.Count > 0 Then
                            drvResult = CType(dtiResult.Rows(0), clsDriSerialStocktake)
                        End If
                    End Using
                End Using
            End Using

        Catch exThread As System.Threading.ThreadAbortException

            ' Do nothing and let the thread be aborted

            Throw

        Catch exError As Exception

            Throw New ApplicationException("clsDbiSerialStocktake.GetDataRow: Error retrieving data from table ""iSerialStocktake"": " & _
                                            exError.Message, exError)

        End Try

        Return drvResult

    End Function

#End Region

#Region "GetDataTable Methods"

    ''' <summary> 
    ''' Retrieves all SerialStocktake records from the database. 
    ''' </summary> 
    Friend Shared Function GetDataTable( _
                            ByVal scConnection As SqlConnection, _
                            ByVal stTransaction As SqlTransaction _
                            ) As clsDtiSerialStocktake

        ' Unlike the GetDataRow overloads, this method returns the whole table object, so an empty
        ' result is a table with zero rows rather than Nothing.
        Dim dtiResult As clsDtiSerialStocktake

        Try
            Const strSqlCommand = "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] FROM [iSerialStocktake]"
            Using cmdGetDataTable As New SqlCommand( _
                            strSqlCommand, _
                            scConnection, _
                            stTransaction _
                            )
                Using drvAdapter As New SqlDataAdapter(cmdGetDataTable)
                    dtiResult = New clsDtiSerialStocktake
                    ' Loads every row of iSerialStocktake in whatever order the server returns
                    ' them.
                    drvAdapter.Fill(dtiResult)
                End Using
            End Using

        Catch exThread As System.Threading.ThreadAbortException

            ' Do nothing and let the thread be aborted

            Throw

        Catch exError As Exception

            Throw New ApplicationException("clsDbiSerialStocktake.GetDataTable: Error retrieving data from table ""iSerialStocktake"": " & _
                                            exError.Message, exError)

        End Try

        Return dtiResult

    End Function

    ''' <summary> 
    ''' Retrieves all SerialStocktake records from the database. 
    ''' </summary> 
    Friend Shared Function GetDataTableSort( _
                            ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
                            ByVal stTransaction As SqlTransaction _
                            ) As clsDtiSerialStocktake

        ' strOrderBy leads the parameter list in every Sort variant, because the filtering
        ' variants must end with their ParamArray.
        Dim dtiResult As clsDtiSerialStocktake

        Try
            Const strSqlCommand = "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] FROM [iSerialStocktake]"
            ' strOrderBy goes into the SQL unchanged, so it must be valid ORDER BY text, such as
            ' "[SerialStocktakeDate] DESC, [SerialStocktakeCode]". An empty or Nothing value
            ' leaves a bare "ORDER BY", which the server rejects; that error surfaces as the
            ' wrapped exception below.
            Using cmdGetDataTable As New SqlCommand( _
                            strSqlCommand & " ORDER BY " & strOrderBy, _
                            scConnection, _
                            stTransaction _
                            )
                Using drvAdapter As New SqlDataAdapter(cmdGetDataTable)
                    dtiResult = New clsDtiSerialStocktake
                    ' Fill adds rows in the order they are read, so the table's Rows collection
                    ' keeps the requested order.
                    drvAdapter.Fill(dtiResult)
                End Using
            End Using

        Catch exThread As System.Threading.ThreadAbortException

            ' Do nothing and let the thread be aborted

            Throw

        Catch exError As Exception

            Throw New ApplicationException("clsDbiSerialStocktake.GetDataTable: Error retrieving data from table ""iSerialStocktake"": " & _
                                            exError.Message, exError)

        End Try

        Return dtiResult

    End Function

    ''' <summary> 
    ''' Retrieves a filtered subset of SerialStocktake records from the database. 
    ''' </summary> 
    Friend Shared Function GetDataTable( _
                            ByVal scConnection As SqlConnection, _
                            ByVal stTransaction As SqlTransaction, _
                            ByVal ParamArray aspParams() As SqlParameter _
                            ) As clsDtiSerialStocktake

        ' This variable is left unassigned when a step fails, but every failure path throws, so
        ' the Return only ever sees a filled table.
        Dim dtiResult As clsDtiSerialStocktake
        Dim lstWhere As New List(Of String)

        Try
            Const strSqlCommand = "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] FROM [iSerialStocktake]"
            Dim strCommand = strSqlCommand

            For Each pParam As SqlParameter In aspParams

                If Not pParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
                End If

                lstWhere.Add("[" & pParam.ParameterName.Trim("@"c) & "] = " & pParam.ParameterName)

            Next pParam

            ' An empty parameter array leaves lstWhere empty, so this overload then returns the
            ' whole table, the same as the parameterless overload.
            If lstWhere.Count > 0 Then
                strCommand &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            Using cmdGetDataTable As New SqlCommand( _
                            strCommand, _
                            scConnection, _
                            stTransaction _
                            )
                ' The parameters must be bound before Fill runs, because the command text already
                ' refers to each of them by name.
                cmdGetDataTable.Parameters.AddRange(aspParams)
                Using drvAdapter As New SqlDataAdapter(cmdGetDataTable)
                    dtiResult = New clsDtiSerialStocktake
                    drvAdapter.Fill(dtiResult)
                End Using
            End Using

        Catch exThread As System.Threading.ThreadAbortException

            ' Do nothing and let the thread be aborted

            Throw

        Catch exError As Exception

            Throw New ApplicationException("clsDbiSerialStocktake.GetDataTable: Error retrieving data from table ""iSerialStocktake"": " & _
                                            exError.Message, exError)

        End Try

        Return dtiResult

    End Function

    ''' <summary> 
    ''' Retrieves a filtered subset of SerialStocktake records from the database. 
    ''' </summary> 
    Friend Shared Function GetDataTableSort( _
                            ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
                            ByVal stTransaction As SqlTransaction, _
                            ByVal ParamArray aspParams() As SqlParameter _
                            ) As clsDtiSerialStocktake

        Dim dtiResult As clsDtiSerialStocktake
        Dim lstWhere As New List(Of String)

        Try
            Const strSqlCommand = "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] FROM [iSerialStocktake]"
            Dim strCommand = strSqlCommand

            For Each pParam As SqlParameter In aspParams

                If Not pParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
                End If

                lstWhere.Add("[" & pParam.ParameterName.Trim("@"c) & "] = " & pParam.ParameterName)

            Next pParam

            If lstWhere.Count > 0 Then
                strCommand &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            ' ORDER BY must follow the WHERE clause, so it is appended after the conditions. For
            ' example, one parameter @InventoryID with "[SerialStocktakeDate]" gives "... WHERE
            ' [InventoryID] = @InventoryID ORDER BY [SerialStocktakeDate]".
            strCommand &= " ORDER BY " & strOrderBy

            Using cmdGetDataTable As New SqlCommand( _
                            strCommand, _
                            scConnection, _
                            stTransaction _
                            )
                cmdGetDataTable.Parameters.AddRange(aspParams)
                Using drvAdapter As New SqlDataAdapter(cmdGetDataTable)
                    dtiResult = New clsDtiSerialStocktake
                    drvAdapter.Fill(dtiResult)
                End Using
            End Using

        Catch exThread As System.Threading.ThreadAbortException

            ' Do nothing and let the thread be aborted

            Throw

        Catch exError As Exception

            Throw New ApplicationException("clsDbiSerialStocktake.GetDataTable: Error retrieving data from table ""iSerialStocktake"": " & _
                                            exError.Message, exError)

        End Try

        Return dtiResult

    End Function

    ''' <summary> 
    ''' Retrieves a filtered subset of SerialStocktake records from the database. 
    ''' </summary> 
    Friend Shared Function GetDataTableLike( _
                            ByVal scConnection As SqlConnection, _
                            ByVal stTransaction As SqlTransaction, _
                            ByVal ParamArray aspParams() As SqlParameter _
                            ) As clsDtiSerialStocktake

        ' Returns every row that fits, whereas GetDataRowLike keeps only the first.
        Dim dtiResult As clsDtiSerialStocktake
        Dim lstWhere As New List(Of String)

        Try
            Const strSqlCommand = "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] FROM [iSerialStocktake]"
            Dim strCommand = strSqlCommand

            For Each pParam As SqlParameter In aspParams

                If Not pParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
                End If

                ' Allow for wildcard searches in string parameters
                If TypeOf pParam.Value Is String Then    ' String value
                    ' A pattern such as "%123" for "@SerialStocktakeSerialNo" matches values
                    ' ending in 123. A non-string value, such as a Guid for "@InventoryID", still
                    ' requires an exact match in the branch below.
                    lstWhere.Add("[" & pParam.ParameterName.Trim("@"c) & "] LIKE " & pParam.ParameterName)
                Else    ' Non-string value
                    lstWhere.Add("[" & pParam.ParameterName.Trim("@"c) & "] = " & pParam.ParameterName)
                End If

            Next pParam

            If lstWhere.Count > 0 Then
                strCommand &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            Using cmdGetDataTableLike As New SqlCommand( _
                            strCommand, _
                            scConnection, _
                            stTransaction _
                            )
                cmdGetDataTableLike.Parameters.AddRange(aspParams)
                Using drvAdapter As New SqlDataAdapter(cmdGetDataTableLike)
                    dtiResult = New clsDtiSerialStocktake
                    drvAdapter.Fill(dtiResult)
                End Using
            End Using

        Catch exThread As System.Threading.ThreadAbortException

            ' Do nothing and let the thread be aborted

            Throw

        Catch exError As Exception

            Throw New ApplicationException("clsDbiSerialStocktake.GetDataTable: Error retrieving data from table ""iSerialStocktake"": " & _
                                            exError.Message, exError)

        End Try

        Return dtiResult

    End Function

    ''' <summary> 
    ''' Retrieves a filtered subset of SerialStocktake records from the database. 
    ''' </summary> 
    Friend Shared Function GetDataTableLikeSort( _
                            ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
                            ByVal stTransaction As SqlTransaction, _
                            ByVal ParamArray aspParams() As SqlParameter _
                            ) As clsDtiSerialStocktake

        ' Combines Like filtering with caller-supplied ordering. Parameter names must match
        ' columns of iSerialStocktake, and strOrderBy must be valid ORDER BY text.
        Dim dtiResult As clsDtiSerialStocktake
        Dim lstWhere As New List(Of String)

        Try
            Const strSqlCommand = "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] FROM [iSerialStocktake]"
            Dim strCommand = strSqlCommand

            For Each pParam As SqlParameter In aspParams

                If Not pParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
                End If

                ' Allow for wildcard searches in string parameters
                If TypeOf pParam.Value Is String Then    ' String value
                    lstWhere.Add("[" & pParam.ParameterName.Trim("@"c) & "] LIKE " & pParam.ParameterName)
                Else    ' Non-string value
                    lstWhere.Add("[" & pParam.ParameterName.Trim("@"c) & "] = " & pParam.ParameterName)
                End If

            Next pParam

            If lstWhere.Count > 0 Then
                strCommand &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            ' Appended after the optional WHERE, so the statement stays valid whether or not any
            ' parameters were given. For example, with no parameters the command ends "... FROM
            ' [iSerialStocktake] ORDER BY [SerialStocktakeCode]".
            strCommand &= " ORDER BY " & strOrderBy

            Using cmdGetDataTableLike As New SqlCommand( _
                            strCommand, _
                            scConnection, _
                            stTransaction _
                            )
                cmdGetDataTableLike.Parameters.AddRange(aspParams)
                Using drvAdapter As New SqlDataAdapter(cmdGetDataTableLike)
                    dtiResult = New clsDtiSerialStocktake
                    drvAdapter.Fill(dtiResult)
                End Using
            End Using

        Catch exThread As System.Threading.ThreadAbortException

            ' Do nothing and let the thread be aborted

            Throw

        Catch exError As Exception

            Throw New ApplicationException("clsDbiSerialStocktake.GetDataTable: Error retrieving data from table ""iSerialStocktake"": " & _
                                            exError.Message, exError)

        End Try

        Return dtiResult

    End Function

    ''' <summary> 
    ''' Retrieves a single SerialStocktake record from the database. 
    ''' </summary> 
    Friend Shared Function GetDataTable( _
                            ByVal scConnection As SqlConnection, _
                            ByVal stTransaction As SqlTransaction, _
                            ByVal guidSerialStocktakeID As Guid _
                            ) As clsDtiSerialStocktake

        ' Returns a table rather than a row, so an ID with no match yields an empty table instead
        ' of Nothing.
        Dim dtiResult As clsDtiSerialStocktake

        Try
            Const strSqlCommand = "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] FROM [iSerialStocktake] WHERE [SerialStocktakeID] = @SerialStocktakeID"
            Using cmdGetDataTable As New SqlCommand( _
                            strSqlCommand, _
                            scConnection, _
                            stTransaction _
                            )
                ' Binds the ID the same way as GetDataRow by ID, so both overloads run the same
                ' query for the same Guid.
                cmdGetDataTable.Parameters.AddWithValue("@SerialStocktakeID", guidSerialStocktakeID)
                Using drvAdapter As New SqlDataAdapter(cmdGetDataTable)
                    dtiResult = New clsDtiSerialStocktake
                    drvAdapter.Fill(dtiResult)
                End Using
            End Using

        Catch exThread As System.Threading.ThreadAbortException

            ' Do nothing and let the thread be aborted

            Throw

        Catch exError As Exception

            Throw New ApplicationException("clsDbiSerialStocktake.GetDataTable: Error retrieving data from table ""iSerialStocktake"": " & _
                                            exError.Message, exError)

        End Try

        Return dtiResult

    End Function

#End Region

End Class
