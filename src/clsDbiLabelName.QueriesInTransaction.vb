Option Explicit On
Option Strict On

Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiLabelName

    '****************************************************************************************************************************************************************
    '****************************************************************************************************************************************************************
    'Friend Shared Functions To Select Data From The Table
    '****************************************************************************************************************************************************************
    '****************************************************************************************************************************************************************

    '================================================================================================================================================================
    '================================================================================================================================================================
    'Friend Shared Functions Returning a ADO.NET DataTable Object
    '================================================================================================================================================================
    '================================================================================================================================================================
#Region "Friend Shared Functions Returning a ADO.NET DataTable Object"

    '================================================================================================================================================================
    'Returns ADO.NET Datatable object
    '================================================================================================================================================================
#Region "Returns ADO.NET Datatable object"

    '================================================================================================================================================================
    'Returns ADO.NET Datatable object
    'Returns ADO.NET Datatable object whose property "TableName" = "iLabelName"
    ''' <summary>
    ''' Returns ADO.NET Datatable object
    ''' </summary>
    ''' <param name="scConnection">The SQL Server connection on which to query against</param>
    ''' <param name="stTransaction">The SqlTransaction object that is wrapping around this query</param>
    ''' <param name="aspParams">A variable array of SQL parameters to use as the WHERE clause of the query</param>
    ''' <returns>A clsDtiLabelName table filled with data</returns>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, _
                                            ByVal stTransaction As SqlTransaction, _
                                            ByVal ParamArray aspParams() As SqlParameter) As clsDtiLabelName

        ' Builds a WHERE clause from the parameters. Each parameter's name, without the '@', is
        ' used as the column name, so a name must match a column of iLabelName. With no parameters
        ' there is no WHERE clause and the whole table is returned. When no row matches, an empty
        ' table is returned, not Nothing.
        Try

            Dim astrWhereFields As New List(Of String)
            For Each spThis As SqlParameter In aspParams
                ' The '@' is required because the same name is used as the SQL placeholder. This
                ' exception is thrown inside the Try, so callers receive it wrapped by the general
                ' Catch below.
                If Not spThis.ParameterName.StartsWith("@"c) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spThis.ParameterName)
                End If
                ' A String value is compared with LIKE, so % and _ in the value act as wildcards.
                ' Any other value type uses '=', and so does DBNull.Value. Under the default
                ' ANSI_NULLS setting, '= NULL' matches no rows.
                If TypeOf spThis.Value Is String Then
                    ' Example: a parameter "@LabelNameForm" with value "frmItem%" gives
                    ' "[LabelNameForm] LIKE @LabelNameForm". A Guid parameter "@LabelNameID" gives
                    ' "[LabelNameID] = @LabelNameID".
                    astrWhereFields.Add("[" & (spThis.ParameterName.Trim("@"c)) & "] LIKE " & spThis.ParameterName)
                Else
                    astrWhereFields.Add("[" & (spThis.ParameterName.Trim("@"c)) & "] = " & spThis.ParameterName)
                End If
            Next

            Dim strSQL As String = "SELECT [LabelNameID], [LabelNameForm], [LabelNameText], [LabelNameValue] FROM [iLabelName]"

            If astrWhereFields.Count > 0 Then
                ' The conditions are joined with AND, so a row must satisfy every parameter.
                strSQL = strSQL & " WHERE " & (Join(astrWhereFields.ToArray, " AND "))
            End If

            Using scmThis As New SqlCommand(strSQL, scConnection, stTransaction)
                ' This attaches the caller's own SqlParameter objects to the command. ADO.NET lets
                ' a SqlParameter belong to only one parameter collection, so the same objects
                ' cannot be passed to a later call.
                scmThis.Parameters.AddRange(aspParams)
                Using sdaThis As New SqlDataAdapter(scmThis)
                    Dim dtiThis As New clsDtiLabelName
                    ' Fill opens a closed connection and closes it again afterwards, and leaves an
                    ' already open connection open. If the connection has a pending transaction,
                    ' stTransaction must be that transaction.
                    sdaThis.Fill(dtiThis)
                    Return dtiThis
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            ' ThreadAbortException is rethrown unchanged. The general Catch below would otherwise
            ' wrap it. This Catch must stay before the general one.
            Throw

        Catch ex As Exception
            ' The original exception is kept as InnerException, so the SQL Server error stays
            ' available to callers.
            Throw New ApplicationException("clsDbiLabelName.GetDataTable: Error retrieving data from table ""iLabelName"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Returns ADO.NET Datatable object
    ''' </summary>
    ''' <param name="scConnection">The SQL Server connection on which to query against</param>
    ''' <param name="stTransaction">The SqlTransaction object that is wrapping around this query</param>
    ''' <param name="aspParams">A variable array of SQL parameters to use as the WHERE clause of the query</param>
    ''' <param name="strOrderBy">A string containing the ORDER BY clause, if any</param>
    ''' <returns>A clsDtiLabelName table filled with data</returns>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
                                                ByVal scConnection As SqlConnection, _
                                                ByVal stTransaction As SqlTransaction, _
                                                ByVal ParamArray aspParams() As SqlParameter) As clsDtiLabelName

        ' Same filtering rules as GetDataTableLike: String values use LIKE, others use '=', and
        ' conditions are joined with AND. The result is then sorted by strOrderBy.
        Try

            Dim astrWhereFields As New List(Of String)
            For Each spThis As SqlParameter In aspParams
                If Not spThis.ParameterName.StartsWith("@"c) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spThis.ParameterName)
                End If
                If TypeOf spThis.Value Is String Then
                    astrWhereFields.Add("[" & (spThis.ParameterName.Trim("@"c)) & "] LIKE " & spThis.ParameterName)
                Else
                    astrWhereFields.Add("[" & (spThis.ParameterName.Trim("@"c)) & "] = " & spThis.ParameterName)
                End If
            Next

            Dim strSQL As String = "SELECT [LabelNameID], [LabelNameForm], [LabelNameText], [LabelNameValue] FROM [iLabelName]"

            If astrWhereFields.Count > 0 Then
                strSQL = strSQL & " WHERE " & (Join(astrWhereFields.ToArray, " AND "))
            End If

            ' strOrderBy is inserted into the statement as written, after the WHERE clause. It
            ' must be a valid ORDER BY list over the selected columns, e.g. "[LabelNameForm],
            ' [LabelNameText] DESC". Nothing or an empty string leaves a bare "ORDER BY", which
            ' SQL Server rejects; that error reaches callers as an ApplicationException.
            strSQL = strSQL & " ORDER BY " & strOrderBy

            Using scmThis As New SqlCommand(strSQL, scConnection, stTransaction)
                scmThis.Parameters.AddRange(aspParams)
                Using sdaThis As New SqlDataAdapter(scmThis)
                    Dim dtiThis As New clsDtiLabelName
                    sdaThis.Fill(dtiThis)
                    Return dtiThis
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiLabelName.GetDataTable: Error retrieving data from table ""iLabelName"": " & ex.Message, ex)

        End Try

    End Function

    'Returns ADO.NET Datatable object
    'Returns ADO.NET Datatable object whose property "TableName" = "iLabelName"
    ''' <summary>
    ''' Returns ADO.NET Datatable object
    ''' </summary>
    ''' <param name="scConnection">The SQL Server connection on which to query against</param>
    ''' <param name="stTransaction">The SqlTransaction object that is wrapping around this query</param>
    ''' <param name="guidLabelNameID">The "guid" to query against.  Normally the Primary Key, possibly a Foreign Key</param>
    ''' <returns>A clsDtiLabelName table filled with data</returns>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
                                        ByVal stTransaction As SqlTransaction, _
                                        ByVal guidLabelNameID As Guid) As clsDtiLabelName

        ' Lookup by LabelNameID. A Guid with no matching row gives an empty table. Guid.Empty is
        ' searched for like any other value.
        Try

            Dim strSQLSELECT As String = "SELECT [LabelNameID], [LabelNameForm], [LabelNameText], [LabelNameValue] " & _
                                         "FROM [iLabelName] " & _
                                         "WHERE [LabelNameID] = @LabelNameID"

            Using cmdSELECT As New SqlCommand(strSQLSELECT, scConnection, stTransaction)
                ' AddWithValue infers the uniqueidentifier type from the Guid, so the value is
                ' compared with the column directly.
                cmdSELECT.Parameters.AddWithValue("@LabelNameID", guidLabelNameID)
                Using da As New SqlDataAdapter(cmdSELECT)
                    Dim dtiThis As New clsDtiLabelName
                    da.Fill(dtiThis)
                    Return dtiThis
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiLabelName.GetDataTable: Error retrieving data from table ""iLabelName"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Returns ADO.NET Datatable object
    ''' </summary>
    ''' <param name="scConnection">The SQL Server connection on which to query against</param>
    ''' <param name="stTransaction">The SqlTransaction object that is wrapping around this query</param>
    ''' <param name="guidLabelNameID">The "guid" to query against.  Normally the Primary Key, possibly a Foreign Key</param>
    ''' <param name="strOrderBy">A string containing the ORDER BY clause, if any</param>
    ''' <returns>A clsDtiLabelName table filled with data</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                            ByVal scConnection As SqlConnection, _
                                            ByVal stTransaction As SqlTransaction, _
                                            ByVal guidLabelNameID As Guid) As clsDtiLabelName

        Try

            ' strOrderBy follows the WHERE clause as written. Nothing or an empty string leaves a
            ' bare "ORDER BY", which SQL Server rejects.
            Dim strSQLSELECT As String = "SELECT [LabelNameID], [LabelNameForm], [LabelNameText], [LabelNameValue] " & _
                                         "FROM [iLabelName] " & _
                                         "WHERE [LabelNameID] = @LabelNameID " & _
                                         "ORDER BY " & strOrderBy

            Using cmdSELECT As New SqlCommand(strSQLSELECT, scConnection, stTransaction)
                cmdSELECT.Parameters.AddWithValue("@LabelNameID", guidLabelNameID)
                Using da As New SqlDataAdapter(cmdSELECT)
                    Dim dtiThis As New clsDtiLabelName
                    da.Fill(dtiThis)
                    Return dtiThis
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiLabelName.GetDataTable: Error retrieving data from table ""iLabelName"": " & ex.Message, ex)

        End Try

    End Function
#End Region

#End Region

    '================================================================================================================================================================
    '================================================================================================================================================================
    'Friend Shared Functions Returning a ADO.NET DataSet Object
    '================================================================================================================================================================
    '================================================================================================================================================================
#Region "Friend Shared Functions Returning a ADO.NET DataSet Object"

    '================================================================================================================================================================
    'No  WHERE clause.  Simple SELECT * FROM iLabelName query against entire table
    '================================================================================================================================================================
#Region "No WHERE clause.  Simple SELECT ORDER BY query against entire table"

    'No WHERE clause.  Simple SELECT * FROM iLabelName query against entire table
    ''' <summary>
    ''' Returns ADO.NET Dataset object
    ''' </summary>
    ''' <param name="scConnection">The SQL Server connection on which to query against</param>
    ''' <param name="stTransaction">The SqlTransaction object that is wrapping around this query</param>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
                                      ByVal stTransaction As SqlTransaction) As clsDsiLabelName

        ' Returns every row of iLabelName, unfiltered. A call with only a connection and a
        ' transaction binds to this overload, not to the ParamArray one.
        Try

            Dim strSQLQuery As String = "SELECT [LabelNameID], [LabelNameForm], [LabelNameText], [LabelNameValue] FROM [iLabelName]"
            Using scmQuery As New SqlCommand(strSQLQuery, scConnection, stTransaction)
                Using sdaQuery As New SqlDataAdapter(scmQuery)
                    Dim dsiQuery As New clsDsiLabelName
                    ' Rows are loaded into the data set's table named "iLabelName". If the data
                    ' set has no table by that name, Fill adds one.
                    sdaQuery.Fill(dsiQuery, "iLabelName")
                    Return dsiQuery
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiLabelName.GetDataSet: Error retrieving data from table ""iLabelName"": " & ex.Message, ex)

        End Try

    End Function

    'No WHERE clause.  Simple SELECT ORDER BY query against entire table
    ''' <summary>
    ''' Returns ADO.NET Dataset object
    ''' </summary>
    ''' <param name="scConnection">The SQL Server connection on which to query against</param>
    ''' <param name="stTransaction">The SqlTransaction object that is wrapping around this query</param>
    ''' <param name="strOrderBy">A string containing the ORDER BY clause, if any</param>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                          ByVal scConnection As SqlConnection, _
                                          ByVal stTransaction As SqlTransaction) As clsDsiLabelName

        Try

            ' strOrderBy is appended as written. It must be a valid ORDER BY list over the four
            ' selected columns, and Nothing or an empty string makes the statement invalid.
            Dim strSQLQuery As String = "SELECT [LabelNameID], [LabelNameForm], [LabelNameText], [LabelNameValue] " & _
                                        "FROM [iLabelName] " & _
                                        "ORDER BY " & strOrderBy

            Using scmQuery As New SqlCommand(strSQLQuery, scConnection, stTransaction)
                Using sdaQuery As New SqlDataAdapter(scmQuery)
                    Dim dsiQuery As New clsDsiLabelName
                    sdaQuery.Fill(dsiQuery, "iLabelName")
                    Return dsiQuery
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiLabelName.GetDataSet: Error retrieving data from table ""iLabelName"": " & ex.Message, ex)

        End Try

    End Function
#End Region

    '================================================================================================================================================================
    'WHERE clause using '=' operator for the comparison
    '================================================================================================================================================================
#Region "WHERE clause using '=' operator for the comparison"

    'Guts of all WHERE filtered query using '=' operator in the WHERE CLAUSE
    ''' <summary>
    ''' Returns ADO.NET Dataset object
    ''' </summary>
    ''' <param name="scConnection">The SQL Server connection on which to query against</param>
    ''' <param name="stTransaction">The SqlTransaction object that is wrapping around this query</param>
    ''' <param name="aspParams">A variable array of SQL parameters to use as the WHERE clause of the query</param>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
                                      ByVal stTransaction As SqlTransaction, _
                                      ByVal ParamArray aspParams() As SqlParameter) As clsDsiLabelName

        ' Unlike the LIKE overloads, every value is compared with '=', including strings. So % and
        ' _ in a string value are matched literally and carry no wildcard meaning. With no
        ' parameters, the whole table is returned.
        Try

            Dim astrWhereFields As New List(Of String)
            For Each spThis As SqlParameter In aspParams
                If Not spThis.ParameterName.StartsWith("@"c) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spThis.ParameterName)
                End If
                ' Example: "@LabelNameForm" with value "frmItem" gives "[LabelNameForm] =
                ' @LabelNameForm". Several parameters are joined with AND.
                astrWhereFields.Add("[" & (spThis.ParameterName.Trim("@"c)) & "] = " & spThis.ParameterName)
            Next

            Dim strSQL As String = "SELECT [LabelNameID], [LabelNameForm], [LabelNameText], [LabelNameValue] FROM [iLabelName]"

            If astrWhereFields.Count > 0 Then
                strSQL = strSQL & " WHERE " & (Join(astrWhereFields.ToArray, " AND "))
            End If

            Using scmThis As New SqlCommand(strSQL, scConnection, stTransaction)
                ' The same SqlParameter objects cannot be reused in another call once they are
                ' attached here.
                scmThis.Parameters.AddRange(aspParams)
                Using sdaThis As New SqlDataAdapter(scmThis)
                    Dim dsiThis As New clsDsiLabelName
                    sdaThis.Fill(dsiThis, "iLabelName")
                    Return dsiThis
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiLabelName.GetDataSet: Error retrieving data from table ""iLabelName"": " & ex.Message, ex)

        End Try

    End Function

    'Guts of all WHERE filtered query using '=' operator in the WHERE CLAUSE
    ''' <summary>
    ''' Returns ADO.NET Dataset object
    ''' </summary>
    ''' <param name="scConnection">The SQL Server connection on which to query against</param>
    ''' <param name="stTransaction">The SqlTransaction object that is wrapping around this query</param>
    ''' <param name="aspParams">A variable array of SQL parameters to use as the WHERE clause of the query</param>
    ''' <param name="strOrderBy">A string containing the ORDER BY clause, if any</param>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                          ByVal scConnection As SqlConnection, _
                                          ByVal stTransaction As SqlTransaction, _
                                          ByVal ParamArray aspParams() As SqlParameter) As clsDsiLabelName

        ' Exact-match filter as in GetDataSet, with the rows ordered by strOrderBy.
        Try

            Dim astrWhereFields As New List(Of String)
            For Each spThis As SqlParameter In aspParams
                If Not spThis.ParameterName.StartsWith("@"c) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spThis.ParameterName)
                End If
                astrWhereFields.Add("[" & (spThis.ParameterName.Trim("@"c)) & "] = " & spThis.ParameterName)
            Next

            Dim strSQL As String = "SELECT [LabelNameID], [LabelNameForm], [LabelNameText], [LabelNameValue] FROM [iLabelName]"

            If astrWhereFields.Count > 0 Then
                strSQL = strSQL & " WHERE " & (Join(astrWhereFields.ToArray, " AND "))
            End If

            ' ORDER BY must come after the WHERE clause, so it is appended last. An empty
            ' strOrderBy leaves a bare "ORDER BY" and the query fails.
            strSQL = strSQL & " ORDER BY " & strOrderBy

            Using scmThis As New SqlCommand(strSQL, scConnection, stTransaction)
                scmThis.Parameters.AddRange(aspParams)
                Using sdaThis As New SqlDataAdapter(scmThis)
                    Dim dsiThis As New clsDsiLabelName
                    sdaThis.Fill(dsiThis, "iLabelName")
                    Return dsiThis
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiLabelName.GetDataSet: Error retrieving data from table ""iLabelName"": " & ex.Message, ex)

        End Try

    End Function

#End Region

    '================================================================================================================================================================
    'WHERE clause using 'LIKE' operator for the comparison
    '================================================================================================================================================================
#Region "WHERE clause using 'LIKE' operator for the comparison"

    'Guts of all WHERE filtered query using 'LIKE' operator in the WHERE CLAUSE
    ''' <summary>
    ''' Returns ADO.NET Dataset object
    ''' </summary>
    ''' <param name="scConnection">The SQL Server connection on which to query against</param>
    ''' <param name="stTransaction">The SqlTransaction object that is wrapping around this query</param>
    ''' <param name="aspParams">A variable array of SQL parameters to use as the WHERE clause of the query</param>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, _
                                          ByVal stTransaction As SqlTransaction, _
                                          ByVal ParamArray aspParams() As SqlParameter) As clsDsiLabelName

        ' String values use LIKE and other values use '=', as in GetDataTableLike. The result is a
        ' data set instead of a table.
        Try

            Dim astrWhereFields As New List(Of String)
            For Each spThis As SqlParameter In aspParams
                If Not spThis.ParameterName.StartsWith("@"c) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spThis.ParameterName)
                End If
                ' Only a value of type String switches the comparison to LIKE. DBNull.Value and
                ' Guid values use '='.
                If TypeOf spThis.Value Is String Then
                    astrWhereFields.Add("[" & (spThis.ParameterName.Trim("@"c)) & "] LIKE " & spThis.ParameterName)
                Else
                    astrWhereFields.Add("[" & (spThis.ParameterName.Trim("@"c)) & "] = " & spThis.ParameterName)
                End If
            Next

            Dim strSQL As String = "SELECT [LabelNameID], [LabelNameForm], [LabelNameText], [LabelNameValue] FROM [iLabelName]"

            If astrWhereFields.Count > 0 Then
                strSQL = strSQL & " WHERE " & (Join(astrWhereFields.ToArray, " AND "))
            End If

            Using scmThis As New SqlCommand(strSQL, scConnection, stTransaction)
                scmThis.Parameters.AddRange(aspParams)
                Using sdaThis As New SqlDataAdapter(scmThis)
                    Dim dsiThis As New clsDsiLabelName
                    sdaThis.Fill(dsiThis, "iLabelName")
                    Return dsiThis
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiLabelName.GetDataSet: Error retrieving data from table ""iLabelName"": " & ex.Message, ex)

        End Try

    End Function

    'Guts of all WHERE filtered query using 'LIKE' operator in the WHERE CLAUSE
    ''' <summary>
    ''' Returns ADO.NET Dataset object
    ''' </summary>
    ''' <param name="scConnection">The SQL Server connection on which to query against</param>
    ''' <param name="stTransaction">The SqlTransaction object that is wrapping around this query</param>
    ''' <param name="aspParams">A variable array of SQL parameters to use as the WHERE clause of the query</param>
    ''' <param name="strOrderBy">A string containing the ORDER BY clause, if any</param>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, _
                                              ByVal scConnection As SqlConnection, _
                                              ByVal stTransaction As SqlTransaction, _
                                              ByVal ParamArray aspParams() As SqlParameter) As clsDsiLabelName

        ' LIKE filtering as in GetDataSetLike, with the rows ordered by strOrderBy.
        Try

            Dim astrWhereFields As New List(Of String)
            For Each spThis As SqlParameter In aspParams
                If Not spThis.ParameterName.StartsWith("@"c) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spThis.ParameterName)
                End If
                If TypeOf spThis.Value Is String Then
                    astrWhereFields.Add("[" & (spThis.ParameterName.Trim("@"c)) & "] LIKE " & spThis.ParameterName)
                Else
                    astrWhereFields.Add("[" & (spThis.ParameterName.Trim("@"c)) & "] = " & spThis.ParameterName)
                End If
            Next

            Dim strSQL As String = "SELECT [LabelNameID], [LabelNameForm], [LabelNameText], [LabelNameValue] FROM [iLabelName]"

            If astrWhereFields.Count > 0 Then
                strSQL = strSQL & " WHERE " & (Join(astrWhereFields.ToArray, " AND "))
            End If

            ' strOrderBy is inserted as written after the WHERE clause. It must name selected
            ' columns, and an empty string makes the statement invalid.
            strSQL = strSQL & " ORDER BY " & strOrderBy

            Using scmThis As New SqlCommand(strSQL, scConnection, stTransaction)
                scmThis.Parameters.AddRange(aspParams)
                Using sdaThis As New SqlDataAdapter(scmThis)
                    Dim dsiThis As New clsDsiLabelName
                    sdaThis.Fill(dsiThis, "iLabelName")
                    Return dsiThis
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiLabelName.GetDataSet: Error retrieving data from table ""iLabelName"": " & ex.Message, ex)

        End Try

    End Function

#End Region

    '================================================================================================================================================================
    'No WHERE clause. Filter on iLabelName PRIMARY KEY
    '================================================================================================================================================================
#Region "No WHERE clause. Filter on iLabelName PRIMARY KEY"

    'No WHERE clause. Filter on iLabelName PRIMARY KEY
    ''' <summary>
    ''' Returns ADO.NET Dataset object
    ''' </summary>
    ''' <param name="scConnection">The SQL Server connection on which to query against</param>
    ''' <param name="stTransaction">The SqlTransaction object that is wrapping around this query</param>
    ''' <param name="guidLabelNameID">The "guid" to query against.  Normally the Primary Key, possibly a Foreign Key</param>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
                                      ByVal stTransaction As SqlTransaction, _
                                      ByVal guidLabelNameID As Guid) As clsDsiLabelName

        ' Lookup by LabelNameID, returned as a data set. When nothing matches, the data set's
        ' "iLabelName" table is empty.
        Try

            Dim strSQLSELECT As String = "SELECT [LabelNameID], [LabelNameForm], [LabelNameText], [LabelNameValue] " & _
                                         "FROM [iLabelName] " & _
                                         "WHERE [LabelNameID] = @LabelNameID"

            Using cmdSELECT As New SqlCommand(strSQLSELECT, scConnection, stTransaction)
                ' The Guid sets the parameter type to uniqueidentifier, matching the key column.
                cmdSELECT.Parameters.AddWithValue("@LabelNameID", guidLabelNameID)
                Using da As New SqlDataAdapter(cmdSELECT)
                    Dim dsiThis As New clsDsiLabelName
                    da.Fill(dsiThis, "iLabelName")
                    Return dsiThis
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiLabelName.GetDataSet: Error retrieving data from table ""iLabelName"": " & ex.Message, ex)

        End Try

    End Function
#End Region

#End Region

    '================================================================================================================================================================
    '================================================================================================================================================================
    'Friend Shared Functions Returning a Single clsDsiLabelName Object
    '================================================================================================================================================================
    '================================================================================================================================================================
#Region "Friend Shared Functions Returning a Single clsDsiLabelName Object"

    '================================================================================================================================================================
    'No WHERE clause. Filter on iLabelName PRIMARY KEY
    '================================================================================================================================================================
#Region "No WHERE clause. Filter on iLabelName PRIMARY KEY"

    'No WHERE clause. Filter on iLabelName PRIMARY KEY
    ''' <summary>
    ''' Returns ADO.NET Dataset object
    ''' </summary>
    ''' <param name="scConnection">The SQL Server connection on which to query against</param>
    ''' <param name="stTransaction">The SqlTransaction object that is wrapping around this query</param>
    ''' <param name="guidLabelNameID">The "guid" to query against.  Normally the Primary Key, possibly a Foreign Key</param>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, _
                                     ByVal stTransaction As SqlTransaction, _
                                     ByVal guidLabelNameID As Guid) As clsDsiLabelName

        ' Returns a whole data set, not a single row. Callers must check the row count of the
        ' "iLabelName" table, which is zero when the Guid has no match.
        Try

            Dim strSQLSELECT As String = "SELECT [LabelNameID], [LabelNameForm], [LabelNameText], [LabelNameValue] " & _
                                         "FROM [iLabelName] " & _
                                         "WHERE [LabelNameID] = @LabelNameID"

            Using cmdSELECT As New SqlCommand(strSQLSELECT, scConnection, stTransaction)
                cmdSELECT.Parameters.AddWithValue("@LabelNameID", guidLabelNameID)
                Using da As New SqlDataAdapter(cmdSELECT)
                    Dim dsiThis As New clsDsiLabelName
                    da.Fill(dsiThis, "iLabelName")
                    Return dsiThis
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiLabelName.GetRecord: Error retrieving data from table ""iLabelName"": " & ex.Message, ex)

        End Try

    End Function
#End Region

    '================================================================================================================================================================
    'WHERE clause using '=' operator for the comparison
    '================================================================================================================================================================
#Region "WHERE clause using '=' operator for the comparison"

    'Guts of all WHERE filtered query using '=' operator in the WHERE CLAUSE
    ''' <summary>
    ''' Returns ADO.NET Dataset object
    ''' </summary>
    ''' <param name="scConnection">The SQL Server connection on which to query against</param>
    ''' <param name="stTransaction">The SqlTransaction object that is wrapping around this query</param>
    ''' <param name="aspParams">A variable array of SQL parameters to use as the WHERE clause of the query</param>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, _
                                     ByVal stTransaction As SqlTransaction, _
                                     ByVal ParamArray aspParams() As SqlParameter) As clsDsiLabelName

        ' Exact-match filter on any columns. The result can hold many rows, since the parameters
        ' need not include the key. With no parameters, the whole table is returned.
        Try

            Dim astrWhereFields As New List(Of String)
            For Each spThis As SqlParameter In aspParams
                If Not spThis.ParameterName.StartsWith("@"c) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spThis.ParameterName)
                End If
                ' Every value, including strings, is compared with '=' here, so this overload
                ' never does pattern matching.
                astrWhereFields.Add("[" & (spThis.ParameterName.Trim("@"c)) & "] = " & spThis.ParameterName)
            Next

            Dim strSQL As String = "SELECT [LabelNameID], [LabelNameForm], [LabelNameText], [LabelNameValue] FROM [iLabelName]"

            If astrWhereFields.Count > 0 Then
                strSQL = strSQL & " WHERE " & (Join(astrWhereFields.ToArray, " AND "))
            End If

            Using scmThis As New SqlCommand(strSQL, scConnection, stTransaction)
                ' A SqlParameter can belong to only one command's collection, so the caller's
                ' objects cannot be passed to another call afterwards.
                scmThis.Parameters.AddRange(aspParams)
                Using sdaThis As New SqlDataAdapter(scmThis)
                    Dim dsiThis As New clsDsiLabelName
                    sdaThis.Fill(dsiThis, "iLabelName")
                    Return dsiThis
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiLabelName.GetRecord: Error retrieving data from table ""iLabelName"": " & ex.Message, ex)

        End Try

    End Function
#End Region

#End Region

End Class
