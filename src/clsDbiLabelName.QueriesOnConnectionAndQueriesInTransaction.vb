Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiLabelName

#Region " Get "

    ' Sort orders may only name this table's columns, each optionally followed by ASC or DESC.
    Private Shared ReadOnly rxOrderBy As New Regex("^\s*\[?LabelName(ID|Form|Text|Value)\]?(\s+(ASC|DESC))?(\s*,\s*\[?LabelName(ID|Form|Text|Value)\]?(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase)

    ''' Makes sure a sort order names only this table's columns.
    ''' <param name="strOrderBy">The sort order to check.</param>
    Private Shared Sub CheckOrderBy(ByVal strOrderBy As String)
        ' The Nothing test comes first because Regex.IsMatch throws ArgumentNullException on
        ' Nothing. With it, every bad order, including Nothing and an empty string, ends as the
        ' same ArgumentException. Matching ignores case, so "labelnametext desc, [LabelNameID]"
        ' passes, while anything after the last column, such as ";" or a second clause, fails.
        If strOrderBy Is Nothing OrElse Not rxOrderBy.IsMatch(strOrderBy) Then
            Throw New ArgumentException("Invalid sort order: " & strOrderBy)
        End If
    End Sub

    ''' Gets the data set (for data insert), matching text values with LIKE and sorting it as said.
    ''' <param name="strOrderBy">The sort order; will be concatenated into the ORDER BY clause.</param>
    ''' <param name="scConnection">SQL connection to use.</param>
    ''' <param name="aspParams">Conditions; each parameter name is the column name with a leading '@'.</param>
    ''' <returns>Data set containing the requested rows in table "iLabelName".</returns>
    Friend Shared Function GetDataSetLikeSort( _
    ByVal strOrderBy As String, _
    ByVal scConnection As SqlConnection, _
    ByVal ParamArray aspParams As SqlParameter()) _
    As clsDsiLabelName

        ' ThreadAbortException is rethrown untouched so it is not wrapped. Every other error,
        ' including a rejected sort order or parameter name, comes back as an ApplicationException
        ' with the original as InnerException.
        Try
            ' Make a list for conditions.
            Dim aConditions As New List(Of String)

            ' Build the SQL statement.
            Dim strSql As String = "SELECT [LabelNameID], [LabelNameForm], [LabelNameText], [LabelNameValue] FROM [iLabelName]"

            ' Build any conditions.
            For Each sp As SqlParameter In aspParams
                ' The leading '@' is required because the same name is written into the SQL as the
                ' placeholder. This throws inside the Try, so the caller gets it wrapped in the
                ' outer ApplicationException.
                If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                ' Only String values take the LIKE branch; numbers, Guids and DBNull.Value compare
                ' with "=".
                If TypeOf sp.Value Is String Then
                    ' The parameter name doubles as the column name: "@LabelNameText" becomes
                    ' "[LabelNameText] LIKE @LabelNameText". Trim removes '@' from both ends of
                    ' the name. A string value is a LIKE pattern, so "Save%" matches both "Save"
                    ' and "Save As", and any % or _ in the value acts as a wildcard.
                    aConditions.Add("[" & sp.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & sp.ParameterName)
                Else
                    aConditions.Add("[" & sp.ParameterName.Trim(New Char() {"@"c}) & "] = " & sp.ParameterName)
                End If
            Next
            ' Add to the SQL.
            If aConditions.Count > 0 Then
                ' Conditions are joined with AND, for example "WHERE [LabelNameText] LIKE
                ' @LabelNameText AND [LabelNameID] = @LabelNameID". With no parameters there is no
                ' WHERE clause and every row is returned.
                strSql &= " WHERE " & Join(aConditions.ToArray, " AND ")
            End If

            ' Add ordering.
            CheckOrderBy(strOrderBy)
            ' The sort order is concatenated rather than passed as a parameter, because ORDER BY
            ' cannot take a column name from a parameter. CheckOrderBy on the line above must stay
            ' before this concatenation. It runs after the parameter loop, so a bad parameter name
            ' is reported before a bad sort order.
            strSql &= " ORDER BY " & strOrderBy

            ' Setup the command object.
            Using cm As New SqlCommand(strSql, scConnection)
                ' Set up the conditions.
                cm.Parameters.AddRange(aspParams)

                ' Put the result into a data adapter.
                Using da As New SqlDataAdapter(cm)
                    ' Get the results.
                    Dim dsi As New clsDsiLabelName
                    ' Fill opens the connection if it is closed and closes it again afterwards; an
                    ' open connection is left open. Rows land in the data set's "iLabelName"
                    ' table.
                    da.Fill(dsi, "iLabelName")
                    'Return the results.
                    Return dsi
                End Using

            End Using

        Catch exThread As System.Threading.ThreadAbortException
            ' Pass this through.
            Throw

        Catch ex As Exception
            ' Wrap the original exception in another exception with a custom error message.
            Throw New ApplicationException("clsDbiLabelName.GetDataSet: Error retrieving data from table ""iLabelName"": " & ex.Message, ex)

        End Try

    End Function

    ''' Gets the data set (for data insert).
    ''' <param name="scConnection">SQL connection to use.</param>
    ''' <param name="guidLabelNameID">Guid</param>
    ''' <returns>Data set containing the requested rows in table "iLabelName".</returns>
    Friend Shared Function GetDataSet( _
    ByVal scConnection As SqlConnection, _
    ByVal guidLabelNameID As System.Guid) _
    As clsDsiLabelName

        ' This overload takes no transaction, and SqlClient refuses to run a command without one
        ' while its connection has a pending local transaction. In that case use the GetDataRow or
        ' GetDataTable overloads, which take the transaction.
        Try

            ' Build the SQL statement.
            Const strSql As String = "SELECT [LabelNameID], [LabelNameForm], [LabelNameText], [LabelNameValue] FROM [iLabelName] WHERE [LabelNameID] = @LabelNameID"

            ' Setup the command object.
            Using cm As New SqlCommand(strSql, scConnection)
                With cm
                    ' Add the parameters.
                    .Parameters.AddWithValue("@LabelNameID", guidLabelNameID)
                End With

                ' Put the result into a data adapter.
                Using da As New SqlDataAdapter(cm)
                    ' Get the results.
                    Dim dsi As New clsDsiLabelName
                    ' An ID that matches no row gives an empty "iLabelName" table, not an error.
                    da.Fill(dsi, "iLabelName")
                    'Return the results.
                    Return dsi
                End Using

            End Using

        Catch exThread As System.Threading.ThreadAbortException
            ' Pass this through.
            Throw

        Catch ex As Exception
            ' Wrap the original exception in another exception with a custom error message.
            Throw New ApplicationException("clsDbiLabelName.GetDataSet: Error retrieving data from table ""iLabelName"": " & ex.Message, ex)

        End Try


    End Function

    ''' Gets the data set (for data insert), sorting it as said.
    ''' <param name="strOrderBy">The sort order; will be concatenated into the ORDER BY clause.</param>
    ''' <param name="scConnection">SQL connection to use.</param>
    ''' <param name="guidLabelNameID">Guid</param>
    ''' <returns>Data set containing the requested rows in table "iLabelName".</returns>
    Friend Shared Function GetDataSetSort( _
    ByVal strOrderBy As String, _
    ByVal scConnection As SqlConnection, _
    ByVal guidLabelNameID As System.Guid) _
    As clsDsiLabelName

        Try

            ' Build the SQL statement.
            CheckOrderBy(strOrderBy)
            ' Concatenated only after CheckOrderBy has accepted the order; a rejected order throws
            ' before the statement is built.
            Dim strSql As String = "SELECT [LabelNameID], [LabelNameForm], [LabelNameText], [LabelNameValue] FROM [iLabelName] WHERE [LabelNameID] = @LabelNameID ORDER BY " & strOrderBy

            ' Setup the command object.
            Using cm As New SqlCommand(strSql, scConnection)
                With cm
                    ' Add the parameters.
                    .Parameters.AddWithValue("@LabelNameID", guidLabelNameID)
                End With

                ' Put the result into a data adapter.
                Using da As New SqlDataAdapter(cm)
                    ' Get the results.
                    Dim dsi As New clsDsiLabelName
                    da.Fill(dsi, "iLabelName")
                    'Return the results.
                    Return dsi
                End Using

            End Using

        Catch exThread As System.Threading.ThreadAbortException
            ' Pass this through.
            Throw

        Catch ex As Exception
            ' Wrap the original exception in another exception with a custom error message.
            Throw New ApplicationException("clsDbiLabelName.GetDataSet: Error retrieving data from table ""iLabelName"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Same query and result as GetDataSet for one ID: a whole data set, possibly empty, not a
    ''' single row. It also takes no transaction.
    ''' </summary>
    Friend Shared Function GetRecord( _
    ByVal scConnection As SqlConnection, _
    ByVal guidLabelNameID As System.Guid) _
    As clsDsiLabelName

        Try

            ' Build the SQL statement.
            Const strSql As String = "SELECT [LabelNameID], [LabelNameForm], [LabelNameText], [LabelNameValue] FROM [iLabelName] WHERE [LabelNameID] = @LabelNameID"

            ' Setup the command object.
            Using cm As New SqlCommand(strSql, scConnection)
                With cm
                    ' Add the parameters.
                    .Parameters.AddWithValue("@LabelNameID", guidLabelNameID)
                End With

                ' Put the result into a data adapter.
                Using da As New SqlDataAdapter(cm)
                    ' Get the results.
                    Dim dsi As New clsDsiLabelName
                    da.Fill(dsi, "iLabelName")
                    'Return the results.
                    Return dsi
                End Using

            End Using

        Catch exThread As System.Threading.ThreadAbortException
            ' Pass this through.
            Throw

        Catch ex As Exception
            ' Wrap the original exception in another exception with a custom error message.
            Throw New ApplicationException("clsDbiLabelName.GetRecord: Error retrieving data from table ""iLabelName"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Every condition uses "=", even for string values, so % and _ in a value are matched
    ''' literally. With no parameters all rows are returned.
    ''' </summary>
    Friend Shared Function GetRecord( _
    ByVal scConnection As SqlConnection, _
    ByVal ParamArray aspParams As SqlParameter()) _
    As clsDsiLabelName

        Try

            Dim aConditions As New List(Of String)

            ' Build the SQL statement.
            Dim strSql As String = "SELECT [LabelNameID], [LabelNameForm], [LabelNameText], [LabelNameValue] FROM [iLabelName]"

            ' Build any conditions.
            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                aConditions.Add("[" & sp.ParameterName.Trim(New Char() {"@"c}) & "] = " & sp.ParameterName)
            Next
            ' Add to the SQL.
            If aConditions.Count > 0 Then
                strSql &= " WHERE " & Join(aConditions.ToArray, " AND ")
            End If

            'Setup the command object
            Using cm As New SqlCommand(strSql, scConnection)
                With cm
                    ' Populate it.
                    .Parameters.AddRange(aspParams)

                End With

                ' Put the result into a data adapter.
                Using da As New SqlDataAdapter(cm)
                    'Get the results
                    Dim dsi As New clsDsiLabelName
                    da.Fill(dsi, "iLabelName")
                    'Return the results.
                    Return dsi
                End Using

            End Using

        Catch exThread As System.Threading.ThreadAbortException
            ' Pass this through.
            Throw

        Catch ex As Exception
            ' Wrap the original exception in another exception with a custom error message.
            Throw New ApplicationException("clsDbiLabelName.GetRecord: Error retrieving data from table ""iLabelName"": " & ex.Message, ex)

        End Try

    End Function


    ''' <summary>
    ''' Like GetRecord with parameters, except that string values are LIKE patterns and all other
    ''' values compare with "=".
    ''' </summary>
    Friend Shared Function GetRecordLike( _
    ByVal scConnection As SqlConnection, _
    ByVal ParamArray aspParams As SqlParameter()) _
    As clsDsiLabelName

        Try

            ' Make a list for conditions.
            Dim aConditions As New List(Of String)

            ' Build the SQL statement.
            Dim strSql As String = "SELECT [LabelNameID], [LabelNameForm], [LabelNameText], [LabelNameValue] FROM [iLabelName]"

            ' Build any conditions.
            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                If TypeOf sp.Value Is String Then
                    aConditions.Add("[" & sp.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & sp.ParameterName)
                Else
                    aConditions.Add("[" & sp.ParameterName.Trim(New Char() {"@"c}) & "] = " & sp.ParameterName)
                End If
            Next
            ' Add to the SQL.
            If aConditions.Count > 0 Then
                strSql &= " WHERE " & Join(aConditions.ToArray, " AND ")
            End If

            'Setup the command object
            Using cm As New SqlCommand(strSql, scConnection)
                With cm
                    ' Populate it.
                    .Parameters.AddRange(aspParams)

                End With

                ' Put the result into a data adapter.
                Using da As New SqlDataAdapter(cm)
                    'Get the results
                    Dim dsi As New clsDsiLabelName
                    da.Fill(dsi, "iLabelName")
                    'Return the results.
                    Return dsi
                End Using

            End Using

        Catch exThread As System.Threading.ThreadAbortException
            ' Pass this through.
            Throw

        Catch ex As Exception
            ' Wrap the original exception in another exception with a custom error message.
            Throw New ApplicationException("clsDbiLabelName.GetRecord: Error retrieving data from table ""iLabelName"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Reads the whole table and keeps only the first row. Without ORDER BY, SQL Server does not
    ''' define which row comes first. Returns Nothing on an empty table. stTransaction may be
    ''' Nothing when no transaction is open on the connection.
    ''' </summary>
    Friend Shared Function GetDataRow( _
    ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction) _
    As clsDbiLabelName.clsDriLabelName

        ' Initialize return value to Nothing
        Dim dri As clsDbiLabelName.clsDriLabelName = Nothing

        Try


            ' Build the SQL statement.
            Const strSql As String = "SELECT [LabelNameID], [LabelNameForm], [LabelNameText], [LabelNameValue] FROM [iLabelName]"

            ' Setup the command object.
            Using cm As New SqlCommand(strSql, scConnection, stTransaction)

                ' Put the result into a data adapter.
                Using da As New SqlDataAdapter(cm)
                    'Get the results
                    Using dti As New clsDbiLabelName.clsDtiLabelName

                        da.Fill(dti)
                        ' Get first data row, if any.
                        ' As there is no strong definition of how large a data table will grow, always 
                        ' use .Rows.Count, never .Rows(0) in the current object.
                        If dti.Rows.Count > 0 Then
                            ' Any further rows are discarded. The cast relies on the typed table
                            ' creating its rows as clsDriLabelName.
                            dri = CType(dti.Rows(0), clsDbiLabelName.clsDriLabelName)
                        End If

                    End Using

                End Using

            End Using

        Catch exThread As System.Threading.ThreadAbortException
            ' Pass this through.
            Throw

        Catch ex As Exception
            ' Wrap the original exception in another exception with a custom error message.
            Throw New ApplicationException("clsDbiLabelName.GetDataRow: Error retrieving data from table ""iLabelName"": " & ex.Message, ex)

        End Try

        ' Return result.
        Return dri

    End Function


    ''' <summary>
    ''' Returns the first row matching all "=" conditions, or Nothing if none match. With several
    ''' matches, which one is returned is not defined because there is no ORDER BY.
    ''' </summary>
    Friend Shared Function GetDataRow( _
    ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal ParamArray aspParams As SqlParameter()) _
    As clsDbiLabelName.clsDriLabelName

        ' Initialize return value to Nothing
        Dim dri As clsDbiLabelName.clsDriLabelName = Nothing

        Try
            ' Make a list for conditions.
            Dim aConditions As New List(Of String)

            ' Build the SQL statement.
            Dim strSql As String = "SELECT [LabelNameID], [LabelNameForm], [LabelNameText], [LabelNameValue] FROM [iLabelName]"

            ' Build any conditions.
            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                aConditions.Add("[" & sp.ParameterName.Trim(New Char() {"@"c}) & "] = " & sp.ParameterName)
            Next
            ' Add to the SQL.
            If aConditions.Count > 0 Then
                strSql &= " WHERE " & Join(aConditions.ToArray, " AND ")
            End If

            Using cm As New SqlCommand(strSql, scConnection, stTransaction)
                ' Set up the parameters.
                cm.Parameters.AddRange(aspParams)

                ' Put the result into a data adapter.
                Using da As New SqlDataAdapter(cm)
                    'Get the results
                    Using dti As New clsDbiLabelName.clsDtiLabelName
                        da.Fill(dti)
                        ' Get first data row, if any.
                        ' As there is no strong definition of how large a data table will grow, always 
                        ' use .Rows.Count, never .Rows(0) in the current object.
                        If dti.Rows.Count > 0 Then
                            dri = CType(dti.Rows(0), clsDbiLabelName.clsDriLabelName)
                        End If

                    End Using

                End Using

            End Using

        Catch exThread As System.Threading.ThreadAbortException
            ' Pass this through.
            Throw

        Catch ex As Exception
            ' Wrap the original exception in another exception with a custom error message.
            Throw New ApplicationException("clsDbiLabelName.GetDataRow: Error retrieving data from table ""iLabelName"": " & ex.Message, ex)

        End Try

        ' Return result.
        Return dri

    End Function

    ''' <summary>
    ''' Same as the GetDataRow with parameters, except that string values are LIKE patterns. A
    ''' pattern matching many rows still returns only one.
    ''' </summary>
    Friend Shared Function GetDataRowLike( _
    ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal ParamArray aspParams As SqlParameter()) _
    As clsDbiLabelName.clsDriLabelName

        ' Initialize return value to Nothing
        Dim dri As clsDbiLabelName.clsDriLabelName = Nothing

        Try
            ' Make a list for conditions.
            Dim aConditions As New List(Of String)

            ' Build the SQL statement.
            Dim strSql As String = "SELECT [LabelNameID], [LabelNameForm], [LabelNameText], [LabelNameValue] FROM [iLabelName]"

            ' Build any conditions.
            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                If TypeOf sp.Value Is String Then
                    aConditions.Add("[" & sp.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & sp.ParameterName)
                Else
                    aConditions.Add("[" & sp.ParameterName.Trim(New Char() {"@"c}) & "] = " & sp.ParameterName)
                End If
            Next
            ' Add to the SQL.
            If aConditions.Count > 0 Then
                strSql &= " WHERE " & Join(aConditions.ToArray, " AND ")
            End If

            Using cm As New SqlCommand(strSql, scConnection, stTransaction)
                ' Set up the conditions.
                cm.Parameters.AddRange(aspParams)

                ' Put the result into a data adapter.
                Using da As New SqlDataAdapter(cm)
                    'Get the results
                    Using dti As New clsDbiLabelName.clsDtiLabelName
                        da.Fill(dti)
                        ' Get first data row, if any.
                        ' As there is no strong definition of how large a data table will grow, always 
                        ' use .Rows.Count, never .Rows(0) in the current object.
                        If dti.Rows.Count > 0 Then
                            dri = CType(dti.Rows(0), clsDbiLabelName.clsDriLabelName)
                        End If

                    End Using

                End Using

            End Using

        Catch exThread As System.Threading.ThreadAbortException
            ' Pass this through.
            Throw

        Catch ex As Exception
            ' Wrap the original exception in another exception with a custom error message.
            Throw New ApplicationException("clsDbiLabelName.GetDataRow: Error retrieving data from table ""iLabelName"": " & ex.Message, ex)

        End Try

        ' Return result.
        Return dri

    End Function

    ''' <summary>
    ''' Looks up one ID inside the given transaction, so it also sees rows that transaction has
    ''' written but not yet committed.
    ''' </summary>
    Friend Shared Function GetDataRow( _
    ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal guidLabelNameID As System.Guid) _
    As clsDbiLabelName.clsDriLabelName

        ' Initialize return value to Nothing
        Dim dri As clsDbiLabelName.clsDriLabelName = Nothing

        Try

            ' Build the SQL statement.
            Const strSql As String = "SELECT [LabelNameID], [LabelNameForm], [LabelNameText], [LabelNameValue] FROM [iLabelName] WHERE [LabelNameID] = @LabelNameID"

            ' Setup the command object.
            Using cm As New SqlCommand(strSql, scConnection, stTransaction)
                With cm
                    ' Add the parameters.
                    .Parameters.AddWithValue("@LabelNameID", guidLabelNameID)
                End With

                ' Put the result into a data adapter.
                Using da As New SqlDataAdapter(cm)
                    'Get the results
                    Using dti As New clsDbiLabelName.clsDtiLabelName

                        da.Fill(dti)
                        ' Get first data row, if any.
                        ' As there is no strong definition of how large a data table will grow, always 
                        ' use .Rows.Count, never .Rows(0) in the current object.
                        If dti.Rows.Count > 0 Then
                            dri = CType(dti.Rows(0), clsDbiLabelName.clsDriLabelName)
                        End If

                    End Using

                End Using

            End Using

        Catch exThread As System.Threading.ThreadAbortException
            ' Pass this through.
            Throw

        Catch ex As Exception
            ' Wrap the original exception in another exception with a custom error message.
            Throw New ApplicationException("clsDbiLabelName.GetDataRow: Error retrieving data from table ""iLabelName"": " & ex.Message, ex)

        End Try

        ' Return result.
        Return dri

    End Function

    ''' <summary>
    ''' The table is not in a Using block because it is handed to the caller, who then owns it.
    ''' </summary>
    Friend Shared Function GetDataTable( _
    ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction) _
    As clsDbiLabelName.clsDtiLabelName

        Try
            ' Build the SQL statement.
            Const strSql As String = "SELECT [LabelNameID], [LabelNameForm], [LabelNameText], [LabelNameValue] FROM [iLabelName]"

            ' Setup the command object.
            Using cm As New SqlCommand(strSql, scConnection, stTransaction)
                'Nothing to add

                ' Put the result into a data adapter.
                Using da As New SqlDataAdapter(cm)
                    ' Get the results.
                    Dim dti As New clsDbiLabelName.clsDtiLabelName
                    da.Fill(dti)
                    ' Return results.
                    Return dti
                End Using
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            ' Pass this through.
            Throw

        Catch ex As Exception
            ' Wrap the original exception in another exception with a custom error message.
            Throw New ApplicationException("clsDbiLabelName.GetDataTable: Error retrieving data from table ""iLabelName"": " & ex.Message, ex)

        End Try


    End Function

    ''' <summary>
    ''' Returns the whole table in the given order. CheckOrderBy throws before any SQL is built if
    ''' the order names anything other than the four columns.
    ''' </summary>
    Friend Shared Function GetDataTableSort( _
    ByVal strOrderBy As String, _
    ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction) _
    As clsDbiLabelName.clsDtiLabelName

        Try
            ' Build the SQL statement.
            CheckOrderBy(strOrderBy)
            Dim strSql As String = "SELECT [LabelNameID], [LabelNameForm], [LabelNameText], [LabelNameValue] FROM [iLabelName] ORDER BY " & strOrderBy

            ' Setup the command object.
            Using cm As New SqlCommand(strSql, scConnection, stTransaction)
                'Nothing to add

                ' Put the result into a data adapter.
                Using da As New SqlDataAdapter(cm)
                    ' Get the results.
                    Dim dti As New clsDbiLabelName.clsDtiLabelName
                    da.Fill(dti)
                    ' Return results.
                    Return dti
                End Using
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            ' Pass this through.
            Throw

        Catch ex As Exception
            ' Wrap the original exception in another exception with a custom error message.
            Throw New ApplicationException("clsDbiLabelName.GetDataTable: Error retrieving data from table ""iLabelName"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Only "=" conditions are built here; pass no parameters to get every row.
    ''' </summary>
    Friend Shared Function GetDataTable( _
    ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal ParamArray aspParams As SqlParameter()) _
    As clsDbiLabelName.clsDtiLabelName

        Try
            ' Make a list for conditions.
            Dim aConditions As New List(Of String)

            ' Build the SQL statement.
            Dim strSql As String = "SELECT [LabelNameID], [LabelNameForm], [LabelNameText], [LabelNameValue] FROM [iLabelName]"

            ' Build any conditions.
            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                aConditions.Add("[" & sp.ParameterName.Trim(New Char() {"@"c}) & "] = " & sp.ParameterName)
            Next
            ' Add to the SQL.
            If aConditions.Count > 0 Then
                strSql &= " WHERE " & Join(aConditions.ToArray, " AND ")
            End If

            Using cm As New SqlCommand(strSql, scConnection, stTransaction)
                ' Set up the conditions.
                cm.Parameters.AddRange(aspParams)

                ' Put the result into a data adapter.
                Using da As New SqlDataAdapter(cm)
                    'Get the results
                    Dim dti As New clsDbiLabelName.clsDtiLabelName
                    da.Fill(dti)
                    'Return the results
                    Return dti
                End Using
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            ' Pass this through.
            Throw

        Catch ex As Exception
            ' Wrap the original exception in another exception with a custom error message.
            Throw New ApplicationException("clsDbiLabelName.GetDataTable: Error retrieving data from table ""iLabelName"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Equality filters plus a checked sort order. A bad parameter name is reported before a bad
    ''' sort order because the loop runs first.
    ''' </summary>
    Friend Shared Function GetDataTableSort( _
    ByVal strOrderBy As String, _
    ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal ParamArray aspParams As SqlParameter()) _
    As clsDbiLabelName.clsDtiLabelName

        Try
            ' Make a list for conditions.
            Dim aConditions As New List(Of String)

            ' Build the SQL statement.
            Dim strSql As String = "SELECT [LabelNameID], [LabelNameForm], [LabelNameText], [LabelNameValue] FROM [iLabelName]"

            ' Build any conditions.
            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                aConditions.Add("[" & sp.ParameterName.Trim(New Char() {"@"c}) & "] = " & sp.ParameterName)
            Next
            ' Add to the SQL.
            If aConditions.Count > 0 Then
                strSql &= " WHERE " & Join(aConditions.ToArray, " AND ")
            End If

            ' Add ordering.
            CheckOrderBy(strOrderBy)
            strSql &= " ORDER BY " & strOrderBy

            Using cm As New SqlCommand(strSql, scConnection, stTransaction)
                ' Set up the conditions.
                cm.Parameters.AddRange(aspParams)

                ' Put the result into a data adapter.
                Using da As New SqlDataAdapter(cm)
                    'Get the results
                    Dim dti As New clsDbiLabelName.clsDtiLabelName
                    da.Fill(dti)
                    'Return the results
                    Return dti
                End Using
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            ' Pass this through.
            Throw

        Catch ex As Exception
            ' Wrap the original exception in another exception with a custom error message.
            Throw New ApplicationException("clsDbiLabelName.GetDataTable: Error retrieving data from table ""iLabelName"": " & ex.Message, ex)

        End Try

    End Function


#End Region


End Class
