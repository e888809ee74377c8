Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiTempItem

    ' **********************************************************************************
    ' **********************************************************************************
    '               FILL DATA TABLES
    ' **********************************************************************************
    ' **********************************************************************************

#Region "Fill DataTable Method"

#Region "Fill DataTable with Parameter List"

    ' **********************************************************************************
    '   GetDataTable
    '
    ' Description: overloaded get method that constructs a select statement and takes a 
    '   parameter list.  For each parameter, the parameter name is a valid column name, 
    '   the value is used to select records that have that value in the respective 
    '   column.  A null value must use DBNull.Value as the value in the name-value pair
    '
    ' Parameters: scConnection is a valid open SqlConnection object
    '             aspParams is a parameter array of name-value pairs for each parameter
    '                 the name must exactly match the column name with a leading '@'
    '                 the value is the column value to be updated. Use DBNulll.Value for null
    '
    ' Return: clsDtiTempItem data table of records selected
    ' **********************************************************************************
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiTempItem

        ' The Try also covers the parameter-name check and the sort-order check. Any exception
        ' they throw reaches the caller wrapped like a database error.
        Try

            ' One entry is added per parameter. With no parameters the list stays empty and no
            ' WHERE clause is added.
            Dim lstWhere As New List(Of String)   ' create a list of where clauses

            ' **********************************************************************
            ' commandText includes the base select statement and the list of
            '     column names (same order as in the datatable)
            Dim commandText As String = "SELECT [TempItemID], [QuantitySelected], [InventoryItemTrackingID] FROM [iTempItem]"


            ' **********************************************************************
            ' process parameters to build where clause
            '   add each parameter name as a search criteria in Where clause and add
            '   parameter name to the parameter list
            ' Criteria are ANDed together
            For Each sp As SqlClient.SqlParameter In aspParams

                ' parameter name must begin with "@"
                If Not sp.ParameterName.StartsWith("@") Then
                    ' This is thrown inside the Try, so the caller receives it as the
                    ' InnerException of the wrapping ApplicationException below. Parameters
                    ' checked before this one have already added their clauses, but no command has
                    ' been created yet.
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        sp.ParameterName)
                End If

                ' re-construct WHERE clause using parameters
                lstWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & _
                    sp.ParameterName)
            Next sp

            ' **********************************************************************
            ' process where clause (if any) and add to command
            If lstWhere.Count > 0 Then
                ' The parameter name, minus its '@', becomes the bracketed column name, and the
                ' full name is the placeholder. Two parameters @QuantitySelected and @TempItemID
                ' give " WHERE [QuantitySelected] = @QuantitySelected AND [TempItemID] =
                ' @TempItemID". A name must therefore match a column exactly. An empty parameter
                ' array leaves no WHERE clause and returns every row.
                commandText &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If


            ' **********************************************************************
            ' get data from database
            Using dcCommand As New SqlClient.SqlCommand(commandText, scConnection)

                ' add the parameters to the command object
                dcCommand.Parameters.AddRange(aspParams)

                ' define data adapter
                Using daAdapter As New SqlClient.SqlDataAdapter(dcCommand)

                    ' create and fill the data table
                    Dim dtiTempItem As New clsDtiTempItem()
                    ' A SqlParameter can sit in only one parameter collection at a time, and these
                    ' stay attached to the command added to above. Callers pass new SqlParameter
                    ' objects for each call. Fill leaves an already open connection open, so the
                    ' caller keeps ownership of scConnection. No match gives an empty table, never
                    ' Nothing.
                    daAdapter.Fill(dtiTempItem)

                    ' return the datatable
                    Return dtiTempItem

                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' This Catch is placed ahead of the general Catch so a thread abort propagates
            ' unchanged instead of being wrapped as a data error.
            Throw
        Catch ex As Exception
            ' The original exception is kept as InnerException. For SqlException it carries the
            ' server error number and details that the message text alone loses.
            Throw New ApplicationException( _
                "clsDbiTempItem.GetDataTable: Error retrieving data from table ""iTempItem"": " & _
                ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Same filtering as GetDataTable, followed by an ORDER BY built from strOrderBy. strOrderBy is
    ''' placed into the SQL as text, not as a parameter, so it must pass CheckOrderBy.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                            ByVal scConnection As SqlClient.SqlConnection, _
                                            ByVal ParamArray aspParams() As SqlClient.SqlParameter _
                                            ) As clsDtiTempItem

        Try

            Dim lstWhere As New List(Of String)   ' create a list of where clauses

            ' **********************************************************************
            ' commandText includes the base select statement and the list of
            '     column names (same order as in the datatable)
            Dim commandText As String = "SELECT [TempItemID], [QuantitySelected], [InventoryItemTrackingID] FROM [iTempItem]"


            ' **********************************************************************
            ' process parameters to build where clause
            '   add each parameter name as a search criteria in Where clause and add
            '   parameter name to the parameter list
            ' Criteria are ANDed together
            For Each sp As SqlClient.SqlParameter In aspParams

                ' parameter name must begin with "@"
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        sp.ParameterName)
                End If

                ' re-construct WHERE clause using parameters
                lstWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & _
                    sp.ParameterName)
            Next sp

            ' **********************************************************************
            ' process where clause (if any) and add to command
            If lstWhere.Count > 0 Then
                commandText &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            ' This must run before strOrderBy is appended, because the sort list cannot be sent as
            ' a SqlParameter. Nothing, an empty string, or anything other than column names with
            ' ASC or DESC throws here.
            CheckOrderBy(strOrderBy)
            ' ORDER BY has to follow the WHERE clause, so this append comes after the filter is
            ' built. Example: " WHERE [TempItemID] = @TempItemID ORDER BY [QuantitySelected]
            ' DESC".
            commandText &= " ORDER BY " & strOrderBy


            ' **********************************************************************
            ' get data from database
            Using dcCommand As New SqlClient.SqlCommand(commandText, scConnection)

                ' add the parameters to the command object
                dcCommand.Parameters.AddRange(aspParams)

                ' define data adapter
                Using daAdapter As New SqlClient.SqlDataAdapter(dcCommand)

                    ' create and fill the data table
                    Dim dtiTempItem As New clsDtiTempItem()
                    daAdapter.Fill(dtiTempItem)

                    ' return the datatable
                    Return dtiTempItem

                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiTempItem.GetDataTable: Error retrieving data from table ""iTempItem"": " & _
                ex.Message, ex)
        End Try

    End Function


#End Region

#Region "Fill DataTable with Parameter List, Like Primitive"

    ' **********************************************************************************
    '   GetDataTableLike
    '
    ' Description: overloaded get method that constructs a select statement and takes a 
    '   parameter list.  For each parameter, the parameter name is a valid column name, 
    '   the value is used to select records that have that value in the respective 
    '   column.  A null value must use DBNull.Value as the value in the name-value pair
    '
    ' When the parameter value is of type string a "LIKE" is used for the comparison 
    '    instead of the "=" sign. This allows for wild card comparisons.  Right now
    '    we are not adding any % signs.  wild cards should be supplied by the user.
    '
    ' Parameters: scConnection is a valid open SqlConnection object
    '             aspParams is a parameter array of name-value pairs for each parameter
    '                 the name must exactly match the column name with a leading '@'
    '                 the value is the column value to be updated. Use DBNulll.Value for null
    '
    ' Return: clsDtiTempItem data table of records selected
    ' **********************************************************************************
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiTempItem

        Try

            Dim lstWhere As New List(Of String)   ' create a list of where clauses

            ' **********************************************************************
            ' commandText includes the base select statement and the list of
            '     column names (same order as in the datatable)
            Dim commandText As String = "SELECT [TempItemID], [QuantitySelected], [InventoryItemTrackingID] FROM [iTempItem]"


            ' **********************************************************************
            ' process parameters to build where clause
            '   add each parameter name as a search criteria in Where clause and add
            '   parameter name to the parameter list
            ' Criteria are ANDed together
            For Each sp As SqlClient.SqlParameter In aspParams

                ' parameter name must begin with "@"
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        sp.ParameterName)
                End If

                ' re-construct WHERE clause using parameters
                ' for this overload, we need to handle different datatype for the
                '  parameter.  For strings, we don't want an exact match, use like.
                If TypeOf sp.Value Is String Then
                    ' Only a parameter whose Value is a String is compared with LIKE. The value is
                    ' used as given, so %, _ and [ ] in it act as wildcards. "12%" matches values
                    ' starting with 12, and a string with no wildcard behaves as an exact match.
                    lstWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & _
                        sp.ParameterName)
                Else
                    ' Non-string values are compared with "=", including numbers, dates and
                    ' DBNull.Value. This also covers a parameter whose SqlDbType is a character
                    ' type but whose Value is not a String, because the test looks only at Value.
                    lstWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & _
                        sp.ParameterName)
                End If

            Next sp

            ' **********************************************************************
            ' process where clause (if any) and add to command
            If lstWhere.Count > 0 Then
                commandText &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If


            ' **********************************************************************
            ' get data from database
            Using dcCommand As New SqlClient.SqlCommand(commandText, scConnection)

                ' add the parameters to the command object
                dcCommand.Parameters.AddRange(aspParams)

                ' define data adapter
                Using daAdapter As New SqlClient.SqlDataAdapter(dcCommand)

                    ' create and fill the data table
                    Dim dtiTempItem As New clsDtiTempItem()
                    daAdapter.Fill(dtiTempItem)

                    ' return the datatable
                    Return dtiTempItem

                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiTempItem.GetDataTable: Error retrieving data from table ""iTempItem"": " & _
                ex.Message, ex)
        End Try

    End Function


    ''' <summary>
    ''' LIKE filtering as in GetDataTableLike, followed by an ORDER BY that must pass CheckOrderBy.
    ''' The sort applies after all criteria are ANDed together.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
                                                ByVal scConnection As SqlClient.SqlConnection, _
                                                ByVal ParamArray aspParams() As SqlClient.SqlParameter _
                                                ) As clsDtiTempItem

        Try

            Dim lstWhere As New List(Of String)   ' create a list of where clauses

            ' **********************************************************************
            ' commandText includes the base select statement and the list of
            '     column names (same order as in the datatable)
            Dim commandText As String = "SELECT [TempItemID], [QuantitySelected], [InventoryItemTrackingID] FROM [iTempItem]"


            ' **********************************************************************
            ' process parameters to build where clause
            '   add each parameter name as a search criteria in Where clause and add
            '   parameter name to the parameter list
            ' Criteria are ANDed together
            For Each sp As SqlClient.SqlParameter In aspParams

                ' parameter name must begin with "@"
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        sp.ParameterName)
                End If

                ' re-construct WHERE clause using parameters
                ' for this overload, we need to handle different datatype for the
                '  parameter.  For strings, we don't want an exact match, use like.
                If TypeOf sp.Value Is String Then
                    lstWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & _
                        sp.ParameterName)
                Else
                    lstWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & _
                        sp.ParameterName)
                End If

            Next sp

            ' **********************************************************************
            ' process where clause (if any) and add to command
            If lstWhere.Count > 0 Then
                commandText &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            ' The sort list is concatenated into the SQL text, so it is validated before the
            ' append. A rejected value throws inside the Try and arrives wrapped.
            CheckOrderBy(strOrderBy)
            commandText &= " ORDER BY " & strOrderBy

            ' **********************************************************************
            ' get data from database
            Using dcCommand As New SqlClient.SqlCommand(commandText, scConnection)

                ' add the parameters to the command object
                dcCommand.Parameters.AddRange(aspParams)

                ' define data adapter
                Using daAdapter As New SqlClient.SqlDataAdapter(dcCommand)

                    ' create and fill the data table
                    Dim dtiTempItem As New clsDtiTempItem()
                    daAdapter.Fill(dtiTempItem)

                    ' return the datatable
                    Return dtiTempItem

                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiTempItem.GetDataTable: Error retrieving data from table ""iTempItem"": " & _
                ex.Message, ex)
        End Try

    End Function

#End Region

#Region "Fill DataTable by Primary Key(s)"

    ' **********************************************************************************
    '   GetDataTable
    '
    ' Description: get record from database using primary key(s)
    '
    ' Parameters: scConnection is a valid open SqlConnection object
    '             arguments correspond to the primary keys
    '
    ' Return: clsDtiTempItem data table
    ' **********************************************************************************
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, _
        ByVal lngTempItemID As Int64) _
        As clsDtiTempItem

        ' This lookup uses the key column only. AddWithValue with an Int64 sends the value as
        ' bigint. A key with no matching row returns an empty table rather than Nothing.
        Try

            ' **********************************************************************
            ' commandText includes the base select statement and the list of
            '     column names (same order as in the datatable)
            Dim commandText As String = "SELECT [TempItemID], [QuantitySelected], [InventoryItemTrackingID] FROM [iTempItem]" & _
                " WHERE [TempItemID] = @TempItemID"

            ' **********************************************************************
            ' get data from database
            Using scCommand As New System.Data.SqlClient.SqlCommand(commandText, scConnection)

                ' define parameters as passed
                scCommand.Parameters.AddWithValue("@TempItemID", lngTempItemID)

                ' define data adapter
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    ' create and fill the data table
                    Dim dtiTempItem As New clsDtiTempItem
                    ' The adapter opens a closed connection only for the length of this Fill and
                    ' closes it afterwards. An open connection is left open.
                    sdaAdapter.Fill(dtiTempItem)

                    ' return the datatable
                    Return dtiTempItem

                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiTempItem.GetDataTable: Error retrieving data from table ""iTempItem"": " & _
                ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Key lookup with an ORDER BY appended. The sort list is validated first because it is
    ''' concatenated into the SQL text.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal lngTempItemID As Int64) _
            As clsDtiTempItem

        Try

            ' This runs before the command text is built, so an invalid sort order never reaches
            ' the server. The exception is wrapped by the Catch below.
            CheckOrderBy(strOrderBy)

            ' **********************************************************************
            ' commandText includes the base select statement and the list of
            '     column names (same order as in the datatable)
            Dim commandText As String = "SELECT [TempItemID], [QuantitySelected], [InventoryItemTrackingID] FROM [iTempItem]" & _
                " WHERE [TempItemID] = @TempItemID" & _
                " ORDER BY " & strOrderBy


            ' **********************************************************************
            ' get data from database
            Using scCommand As New System.Data.SqlClient.SqlCommand(commandText, scConnection)

                ' define parameters as passed
                scCommand.Parameters.AddWithValue("@TempItemID", lngTempItemID)

                ' define data adapter
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    ' create and fill the data table
                    Dim dtiTempItem As New clsDtiTempItem
                    sdaAdapter.Fill(dtiTempItem)

                    ' return the datatable
                    Return dtiTempItem

                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiTempItem.GetDataTable: Error retrieving data from table ""iTempItem"": " & _
                ex.Message, ex)
        End Try

    End Function

#End Region

#End Region

    ' **********************************************************************************
    ' **********************************************************************************
    '               FILL DATASETS
    ' **********************************************************************************
    ' **********************************************************************************

#Region "Fill DataSet Method"


#Region "Fill DataSet with Parameter List"


    ' **********************************************************************************
    '   GetDataSet
    '
    ' Description:  get method that constructs a select statement and selects all records
    '
    ' Parameters: scConnection is a valid open SqlConnection object
    '
    ' Return: clsDsiTempItem data table
    ' **********************************************************************************
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection) _
              As clsDsiTempItem

        ' No WHERE clause is added, so every row of iTempItem is returned.
        Try

            ' **********************************************************************
            ' commandText includes the base select statement and the list of
            '     column names (same order as in the datatable)
            Dim commandText As String = "SELECT [TempItemID], [QuantitySelected], [InventoryItemTrackingID] FROM [iTempItem]"
            ' **********************************************************************
            ' get data from database
            Using scCommand As New System.Data.SqlClient.SqlCommand(commandText, scConnection)

                ' define data adapter
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    ' create and fill the data table
                    Dim dsiTempItem As New clsDsiTempItem
                    ' Rows go into the data set table named "iTempItem". If the data set has no
                    ' table of that name, Fill adds a new table instead of using an existing one,
                    ' so this name must match the typed table.
                    sdaAdapter.Fill(dsiTempItem, "iTempItem")

                    ' return the datatable
                    Return dsiTempItem

                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiTempItem.GetDataSet: Error retrieving data from table ""iTempItem"": " & _
                ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Every row of iTempItem, ordered by a sort list that must pass CheckOrderBy.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                            ByVal scConnection As SqlClient.SqlConnection _
                                           ) As clsDsiTempItem

        Try

            ' This is checked before concatenation because the sort list cannot be parameterised.
            CheckOrderBy(strOrderBy)

            ' **********************************************************************
            ' commandText includes the base select statement and the list of
            '     column names (same order as in the datatable)
            Dim commandText As String = "SELECT [TempItemID], [QuantitySelected], [InventoryItemTrackingID] FROM [iTempItem]" & _
                                        " ORDER BY " & strOrderBy

            ' **********************************************************************
            ' get data from database
            Using scCommand As New System.Data.SqlClient.SqlCommand(commandText, scConnection)

                ' define data adapter
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    ' create and fill the data table
                    Dim dsiTempItem As New clsDsiTempItem
                    sdaAdapter.Fill(dsiTempItem, "iTempItem")

                    ' return the datatable
                    Return dsiTempItem

                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiTempItem.GetDataSet: Error retrieving data from table ""iTempItem"": " & _
                ex.Message, ex)
        End Try

    End Function
    ' **********************************************************************************
    '   GetDataSet
    '
    ' Description: overloaded get method that constructs a select statement and takes a 
    '   parameter list.  For each parameter, the parameter name is a valid column name, 
    '   the value is used to select records that have that value in the respective 
    '   column.  A null value must use DBNull.Value as the value in the name-value pair
    '
    ' Parameters: scConnection is a valid open SqlConnection object
    '             aspParams is a parameter array of name-value pairs for each parameter
    '                 the name must exactly match the column name with a leading '@'
    '                 the value is the column value to be updated. Use DBNulll.Value for null
    '
    ' Return: clsDsiTempItem data table of records selected
    ' **********************************************************************************
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiTempItem

        ' Same filter rules as GetDataTable: each parameter adds an ANDed "=" clause. The result
        ' is filled into the data set's "iTempItem" table.
        Try

            Dim lstWhere As New List(Of String)   ' create a list of where clauses

            ' **********************************************************************
            ' commandText includes the base select statement and the list of
            '     column names (same order as in the datatable)
            Dim commandText As String = "SELECT [TempItemID], [QuantitySelected], [InventoryItemTrackingID] FROM [iTempItem]"


            ' **********************************************************************
            ' process parameters to build where clause
            '   add each parameter name as a search criteria in Where clause and add
            '   parameter name to the parameter list
            ' Criteria are ANDed together
            For Each sp As SqlClient.SqlParameter In aspParams

                ' parameter name must begin with "@"
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        sp.ParameterName)
                End If

                ' re-construct WHERE clause using parameters
                lstWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & _
                    sp.ParameterName)
            Next sp

            ' **********************************************************************
            ' process where clause (if any) and add to command
            If lstWhere.Count > 0 Then
                ' Example: " WHERE [InventoryItemTrackingID] = @InventoryItemTrackingID". With no
                ' parameters every row is returned.
                commandText &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If


            ' **********************************************************************
            ' get data from database
            Using dcCommand As New SqlClient.SqlCommand(commandText, scConnection)

                ' add the parameters to the command object
                dcCommand.Parameters.AddRange(aspParams)

                ' define data adapter
                Using daAdapter As New SqlClient.SqlDataAdapter(dcCommand)

                    ' create and fill the data table
                    Dim dsiTempItem As New clsDsiTempItem()
                    ' The source table name must match the typed data set's table, or Fill creates
                    ' a separate table. These parameter objects stay in this command's collection,
                    ' so pass new ones on the next call.
                    daAdapter.Fill(dsiTempItem, "iTempItem")

                    ' return the datatable
                    Return dsiTempItem

                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiTempItem.GetDataSet: Error retrieving data from table ""iTempItem"": " & _
                ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Data set version of GetDataTableSort. Both the filter names and the sort list go into the
    ''' SQL text, so both are checked before the command is built.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                            ByVal scConnection As SqlClient.SqlConnection, _
                                            ByVal ParamArray aspParams() As SqlClient.SqlParameter _
                                            ) As clsDsiTempItem

        Try

            Dim lstWhere As New List(Of String)   ' create a list of where clauses

            ' **********************************************************************
            ' commandText includes the base select statement and the list of
            '     column names (same order as in the datatable)
            Dim commandText As String = "SELECT [TempItemID], [QuantitySelected], [InventoryItemTrackingID] FROM [iTempItem]"


            ' **********************************************************************
            ' process parameters to build where clause
            '   add each parameter name as a search criteria in Where clause and add
            '   parameter name to the parameter list
            ' Criteria are ANDed together
            For Each sp As SqlClient.SqlParameter In aspParams

                ' parameter name must begin with "@"
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        sp.ParameterName)
                End If

                ' re-construct WHERE clause using parameters
                lstWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & _
                    sp.ParameterName)
            Next sp

            ' **********************************************************************
            ' process where clause (if any) and add to command
            If lstWhere.Count > 0 Then
                commandText &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            ' The WHERE clause is already built, so ORDER BY can be appended after it. A sort
            ' order that fails the check throws before any command exists.
            CheckOrderBy(strOrderBy)
            commandText &= " ORDER BY " & strOrderBy

            ' **********************************************************************
            ' get data from database
            Using dcCommand As New SqlClient.SqlCommand(commandText, scConnection)

                ' add the parameters to the command object
                dcCommand.Parameters.AddRange(aspParams)

                ' define data adapter
                Using daAdapter As New SqlClient.SqlDataAdapter(dcCommand)

                    ' create and fill the data table
                    Dim dsiTempItem As New clsDsiTempItem()
                    daAdapter.Fill(dsiTempItem, "iTempItem")

                    ' return the datatable
                    Return dsiTempItem

                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiTempItem.GetDataSet: Error retrieving data from table ""iTempItem"": " & _
                ex.Message, ex)
        End Try

    End Function

#End Region

#Region "Fill DataSet with Parameter List, Like Primitive"

    ' **********************************************************************************
    '   GetDataSetLike
    '
    ' Description: overloaded get method that constructs a select statement and takes a 
    '   parameter list.  For each parameter, the parameter name is a valid column name, 
    '   the value is used to select records that have that value in the respective 
    '   column.  A null value must use DBNull.Value as the value in the name-value pair
    '
    ' When the parameter value is a string it uses a like in the where clause against
    '  exactly what the user passes in.  If wildcards are desired then the user must
    '  pass them in as part of the value or the app layer needs to put wild cards in
    '  the value of the string when passing it to us.  This function does
    '  not insert wild card characters itself.
    '
    ' Parameters: scConnection is a valid open SqlConnection object
    '             aspParams is a parameter array of name-value pairs for each parameter
    '                 the name must exactly match the column name with a leading '@'
    '                 the value is the column value to be updated. Use DBNulll.Value for null
    '
    ' Return: clsDsiTempItem data table of records selected
    ' **********************************************************************************
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiTempItem

        ' String values use LIKE and other values use "=". The caller supplies any wildcards.
        Try

            Dim lstWhere As New List(Of String)   ' create a list of where clauses

            ' **********************************************************************
            ' commandText includes the base select statement and the list of
            '     column names (same order as in the datatable)
            Dim commandText As String = "SELECT [TempItemID], [QuantitySelected], [InventoryItemTrackingID] FROM [iTempItem]"

            ' **********************************************************************
            ' process parameters to build where clause
            '   add each parameter name as a search criteria in Where clause and add
            '   parameter name to the parameter list
            ' Criteria are ANDed together
            For Each sp As SqlClient.SqlParameter In aspParams

                ' parameter name must begin with "@"
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        sp.ParameterName)
                End If

                ' re-construct WHERE clause using parameters
                ' for this overload, we need to handle different datatype for the
                '  parameter.  For strings, we don't want an exact match, use like.
                If TypeOf sp.Value Is String Then
                    ' A String value is compared with LIKE using the value as passed. No % is
                    ' added, so "ABC" finds only rows whose value equals "ABC".
                    lstWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & _
                        sp.ParameterName)
                Else
                    ' DBNull.Value is not a String, so it always takes this branch.
                    lstWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & _
                        sp.ParameterName)
                End If

            Next sp

            ' **********************************************************************
            ' process where clause (if any) and add to command
            If lstWhere.Count > 0 Then
                commandText &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If


            ' **********************************************************************
            ' get data from database
            Using dcCommand As New SqlClient.SqlCommand(commandText, scConnection)

                ' add the parameters to the command object
                dcCommand.Parameters.AddRange(aspParams)

                ' define data adapter
                Using daAdapter As New SqlClient.SqlDataAdapter(dcCommand)

                    ' create and fill the data table
                    Dim dsiTempItem As New clsDsiTempItem()
                    daAdapter.Fill(dsiTempItem, "iTempItem")

                    ' return the datatable
                    Return dsiTempItem

                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiTempItem.GetDataSet: Error retrieving data from table ""iTempItem"": " & _
                ex.Message, ex)
        End Try

    End Function


    ''' <summary>
    ''' LIKE filtering with an ORDER BY. The sort list must pass CheckOrderBy.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, _
                                                ByVal scConnection As SqlClient.SqlConnection, _
                                                 ByVal ParamArray aspParams() As SqlClient.SqlParameter _
                                         ) As clsDsiTempItem

        Try

            Dim lstWhere As New List(Of String)   ' create a list of where clauses

            ' **********************************************************************
            ' commandText includes the base select statement and the list of
            '     column names (same order as in the datatable)
            Dim commandText As String = "SELECT [TempItemID], [QuantitySelected], [InventoryItemTrackingID] FROM [iTempItem]"


            ' **********************************************************************
            ' process parameters to build where clause
            '   add each parameter name as a search criteria in Where clause and add
            '   parameter name to the parameter list
            ' Criteria are ANDed together
            For Each sp As SqlClient.SqlParameter In aspParams

                ' parameter name must begin with "@"
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        sp.ParameterName)
                End If

                ' re-construct WHERE clause using parameters
                ' for this overload, we need to handle different datatype for the
                '  parameter.  For strings, we don't want an exact match, use like.
                If TypeOf sp.Value Is String Then
                    lstWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & _
                        sp.ParameterName)
                Else
                    lstWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & _
                        sp.ParameterName)
                End If

            Next sp

            ' **********************************************************************
            ' process where clause (if any) and add to command
            If lstWhere.Count > 0 Then
                commandText &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            ' Validated here, after the WHERE clause is built and before the ORDER BY text is
            ' appended.
            CheckOrderBy(strOrderBy)
            commandText &= " ORDER BY " & strOrderBy

            ' **********************************************************************
            ' get data from database
            Using dcCommand As New SqlClient.SqlCommand(commandText, scConnection)

                ' add the parameters to the command object
                dcCommand.Parameters.AddRange(aspParams)

                ' define data adapter
                Using daAdapter As New SqlClient.SqlDataAdapter(dcCommand)

                    ' create and fill the data table
                    Dim dsiTempItem As New clsDsiTempItem()
                    daAdapter.Fill(dsiTempItem, "iTempItem")

                    ' return the datatable
                    Return dsiTempItem

                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiTempItem.GetDataSet: Error retrieving data from table ""iTempItem"": " & _
                ex.Message, ex)
        End Try

    End Function

#End Region

#Region "Fill DataSet by Primary Key(s)"

    ' **********************************************************************************
    '   GetDataSet
    '
    ' Description: get record from database using primary key(s)
    '
    ' Parameters: scConnection is a valid open SqlConnection object
    '             arguments correspond to the primary keys
    '
    ' Return: clsDsiTempItem data table
    ' **********************************************************************************
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, _
        ByVal lngTempItemID As Int64) _
        As clsDsiTempItem

        ' Key lookup into the data set's "iTempItem" table. An unmatched key leaves that table
        ' empty.
        Try

            ' **********************************************************************
            ' commandText includes the base select statement and the list of
            '     column names (same order as in the datatable)
            Dim commandText As String = "SELECT [TempItemID], [QuantitySelected], [InventoryItemTrackingID] FROM [iTempItem]" & _
                " WHERE [TempItemID] = @TempItemID"


            ' **********************************************************************
            ' get data from database
            Using scCommand As New System.Data.SqlClient.SqlCommand(commandText, scConnection)

                ' define parameters as passed
                scCommand.Parameters.AddWithValue("@TempItemID", lngTempItemID)

                ' define data adapter
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    ' create and fill the data table
                    Dim dsiTempItem As New clsDsiTempItem
                    ' The table name must match the typed data set's table, or the rows land in a
                    ' newly added table.
                    sdaAdapter.Fill(dsiTempItem, "iTempItem")

                    ' return the datatable
                    Return dsiTempItem

                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiTempItem.GetDataSet: Error retrieving data from table ""iTempItem"": " & _
                ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Key lookup with an ORDER BY appended. The sort list must pass CheckOrderBy.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal lngTempItemID As Int64) _
            As clsDsiTempItem

        Try

            ' This is checked before the command text is assembled. A failure throws inside the
            ' Try and reaches the caller wrapped.
            CheckOrderBy(strOrderBy)

            ' **********************************************************************
            ' commandText includes the base select statement and the list of
            '     column names (same order as in the datatable)
            Dim commandText As String = "SELECT [TempItemID], [QuantitySelected], [InventoryItemTrackingID] FROM [iTempItem]" & _
                " WHERE [TempItemID] = @TempItemID" & _
                " ORDER BY " & strOrderBy


            ' **********************************************************************
            ' get data from database
            Using scCommand As New System.Data.SqlClient.SqlCommand(commandText, scConnection)

                ' define parameters as passed
                scCommand.Parameters.AddWithValue("@TempItemID", lngTempItemID)

                ' define data adapter
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    ' create and fill the data table
                    Dim dsiTempItem As New clsDsiTempItem
                    sdaAdapter.Fill(dsiTempItem, "iTempItem")

                    ' return the datatable
                    Return dsiTempItem

                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiTempItem.GetDataSet: Error retrieving data from table ""iTempItem"": " & _
                ex.Message, ex)
        End Try

    End Function


#End Region

#End Region

#Region "Sort Order Check"

    ' **********************************************************************************
    '   CheckOrderBy
    '
    ' Description: accepts only a comma separated list of column names, each optionally
    '   followed by ASC or DESC
    ' **********************************************************************************
    Private Shared Sub CheckOrderBy(ByVal strOrderBy As String)

        ' OrElse stops before Regex.IsMatch, so a Nothing sort order is rejected here instead of
        ' reaching IsMatch, which would throw ArgumentNullException. The pattern accepts one or
        ' more comma-separated column names. Each name may be in brackets, may carry one dotted
        ' qualifier, and may be followed by ASC or DESC in any case. For example
        ' "[QuantitySelected] desc, TempItemID" and "iTempItem.TempItemID ASC" pass. An empty or
        ' blank string fails because each name needs at least one word character. Parentheses,
        ' quotes, semicolons, operators and functions also fail. The check does not confirm that a
        ' column exists; an unknown name is rejected by SQL Server when the query runs.
        If strOrderBy Is Nothing OrElse Not Regex.IsMatch(strOrderBy, _
            "^\s*\[?\w+\]?(\.\[?\w+\]?)?(\s+(ASC|DESC))?\s*(,\s*\[?\w+\]?(\.\[?\w+\]?)?(\s+(ASC|DESC))?\s*)*$", _
            RegexOptions.IgnoreCase) Then
            ' Every caller runs this check inside its own Try, so callers receive this exception
            ' wrapped in the outer "Error retrieving data" ApplicationException, with this one as
            ' InnerException.
            Throw New ApplicationException("Invalid sort order: " & strOrderBy)
        End If

    End Sub

#End Region


End Class
