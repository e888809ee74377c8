' Reads rows of the iMobileDevice table over a SqlConnection the caller supplies, and returns them
' as a single typed row, a typed table or a typed dataset. Every query selects the same five
' columns. The overloads differ only in how the WHERE and ORDER BY parts are built: no filter, a
' fixed match on MobileDeviceID, or clauses generated from the names of the SqlParameter objects
' passed in. In the generated case each parameter name, with its '@' removed, also serves as the
' column name, and the parameter objects are attached to the command so their values are sent
' apart from the SQL text. Each method wraps any failure other than a thread abort in an
' ApplicationException that carries a label and keeps the original as the inner exception.
Partial Friend NotInheritable Class clsDbiMobileDevice

#Region " GetDataRow "

    ''' <summary>
    ''' Returns the first row whose columns equal the supplied parameters, or Nothing when no row
    ''' matches. With no parameters the query is unfiltered and the first row the server returns is
    ''' taken. No ORDER BY is issued, so this code does not fix which row that is.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDriMobileDevice

        ' Stays Nothing unless the fill below yields at least one row, which is how a miss is
        ' reported to callers.
        Dim driReturn As clsDriMobileDevice = Nothing

        Try

            ' Collects one condition per parameter; they are joined with AND, so every supplied
            ' column must match.
            Dim lstrWhereClauses As New List(Of String)
            Dim spCurrent As SqlClient.SqlParameter
            Dim strSQL As String

            ' The same five-column list appears in every method here, so all overloads return the
            ' same columns; changing one copy alone would make the overloads disagree.
            strSQL = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], [MobileDeviceAction] FROM [iMobileDevice]"

            For Each spCurrent In aspParams
                ' The '@' prefix is required because the name is used twice: stripped as the
                ' column name and as given as the placeholder. This throw lies inside the Try, so
                ' callers receive it wrapped by the outer catch.
                If Not spCurrent.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                ' Trim removes '@' from both ends, so '@ContactID' yields the clause '[ContactID]
                ' = @ContactID'. The bracketed name has to be a real column of iMobileDevice, or
                ' the server rejects the query.
                lstrWhereClauses.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
            Next

            ' Example: parameters @MobileDeviceName and @ContactID give '... FROM [iMobileDevice]
            ' WHERE [MobileDeviceName] = @MobileDeviceName AND [ContactID] = @ContactID'. An empty
            ' ParamArray leaves the SQL unfiltered.
            If lstrWhereClauses.Count > 0 Then strSQL &= " WHERE " & Join(lstrWhereClauses.ToArray, " AND ")

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                ' The caller's own parameter objects are attached, so the placeholders built above
                ' resolve to their values. A SqlParameter can belong to only one
                ' SqlParameterCollection at a time, so passing one that is already held by another
                ' command's collection raises an error here.
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    Using dtiReturn As New clsDtiMobileDevice

                        ' Fill opens scConnection if it is closed and closes it again afterwards.
                        ' An already open connection is left open, so one open connection can
                        ' serve several of these calls in a row.
                        sdaAdapter.Fill(dtiReturn)
                        ' Only row 0 is kept; any further matching rows are discarded.
                        If dtiReturn.Rows.Count > 0 Then driReturn = dtiReturn.Rows(0)

                    End Using

                End Using

            End Using

        Catch tae As System.Threading.ThreadAbortException
            ' Thread aborts are rethrown unchanged so they are not wrapped into the
            ' ApplicationException below.
            Throw

        Catch ex As Exception
            ' Every other failure, including a missing '@' or an unknown column name, is wrapped
            ' with the table name and the original message, and the source exception is kept as
            ' InnerException.
            Throw New ApplicationException("clsDbiMobileDevice.GetDataRow: Error retrieving data from table ""iMobileDevice"": " & ex.Message, ex)

        End Try

        Return driReturn

    End Function

    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDriMobileDevice

        Dim driReturn As clsDriMobileDevice = Nothing

        Try

            Dim lstrWhereClauses As New List(Of String)
            Dim spCurrent As SqlClient.SqlParameter
            Dim strSQL As String

            strSQL = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], [MobileDeviceAction] FROM [iMobileDevice]"

            For Each spCurrent In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                ' The choice rests on the runtime type of Value. A Guid, Date or number uses '=',
                ' and so does a parameter whose Value is Nothing or DBNull, since neither is a
                ' String.
                If TypeOf spCurrent.Value Is String Then
                    ' Example: @MobileDeviceName = 'Tab%' and a Guid-valued @ContactID give
                    ' '[MobileDeviceName] LIKE @MobileDeviceName AND [ContactID] = @ContactID'.
                    lstrWhereClauses.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] LIKE " & spCurrent.ParameterName)
                Else
                    lstrWhereClauses.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
                End If
            Next

            If lstrWhereClauses.Count > 0 Then strSQL &= " WHERE " & Join(lstrWhereClauses.ToArray, " AND ")

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    Using dtiReturn As New clsDtiMobileDevice

                        sdaAdapter.Fill(dtiReturn)
                        If dtiReturn.Rows.Count > 0 Then driReturn = dtiReturn.Rows(0)

                    End Using

                End Using

            End Using

        Catch tae As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiMobileDevice.GetDataRow: Error retrieving data from table ""iMobileDevice"": " & ex.Message, ex)

        End Try

        Return driReturn

    End Function

    ''' <summary>
    ''' Looks up a device by its ID through a fixed query and returns Nothing when no row has that
    ''' ID.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal guidMobileDeviceID As Guid) As clsDriMobileDevice

        Dim driReturn As clsDriMobileDevice = Nothing

        Try

            Dim strSQL As String

            strSQL = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], [MobileDeviceAction] FROM [iMobileDevice]" _
                & " WHERE [MobileDeviceID] = @MobileDeviceID"

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                ' AddWithValue infers the SQL type from the Guid, so the value is sent as a
                ' uniqueidentifier parameter rather than written into the SQL text.
                scCommand.Parameters.AddWithValue("@MobileDeviceID", guidMobileDeviceID)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    Using dtiReturn As New clsDtiMobileDevice

                        sdaAdapter.Fill(dtiReturn)
                        If dtiReturn.Rows.Count > 0 Then driReturn = dtiReturn.Rows(0)

                    End Using

                End Using

            End Using

        Catch tae As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiMobileDevice.GetDataRow: Error retrieving data from table ""iMobileDevice"": " & ex.Message, ex)

        End Try

        Return driReturn

    End Function

#End Region

#Region " GetDataTable "

    ''' <summary>
    ''' Returns every row of iMobileDevice in a new typed table. The table is created outside any
    ''' Using, so the caller owns it. Only the command and adapter are disposed when the Return
    ''' leaves their blocks.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection) As clsDtiMobileDevice

        Try

            Dim strSQL As String

            strSQL = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], [MobileDeviceAction] FROM [iMobileDevice]"

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    Dim dtiReturn As New clsDtiMobileDevice

                    sdaAdapter.Fill(dtiReturn)

                    Return dtiReturn

                End Using

            End Using

        Catch tae As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiMobileDevice.GetDataTable: Error retrieving data from table ""iMobileDevice"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Unfiltered read ordered by strOrderBy, which is appended to the SQL text as given. It
    ''' therefore has to be a valid ORDER BY list, such as '[MobileDeviceDate] DESC'. An empty
    ''' string leaves a bare ORDER BY, which the server rejects; the caller then receives the
    ''' wrapped ApplicationException.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection) As clsDtiMobileDevice

        Try

            Dim strSQL As String

            strSQL = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], [MobileDeviceAction] FROM [iMobileDevice] ORDER BY " & strOrderBy

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    Dim dtiReturn As New clsDtiMobileDevice

                    sdaAdapter.Fill(dtiReturn)

                    Return dtiReturn

                End Using

            End Using

        Catch tae As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiMobileDevice.GetDataTable: Error retrieving data from table ""iMobileDevice"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Returns all rows whose columns equal the supplied parameters, building the WHERE clause the
    ''' same way as GetDataRow. An empty ParamArray returns the whole table, and no match returns an
    ''' empty table rather than Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiMobileDevice

        Try

            Dim lstrWhereClauses As New List(Of String)
            Dim spCurrent As SqlClient.SqlParameter
            Dim strSQL As String

            strSQL = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], [MobileDeviceAction] FROM [iMobileDevice]"

            For Each spCurrent In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                lstrWhereClauses.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
            Next

            If lstrWhereClauses.Count > 0 Then strSQL &= " WHERE " & Join(lstrWhereClauses.ToArray, " AND ")

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    Dim dtiReturn As New clsDtiMobileDevice

                    sdaAdapter.Fill(dtiReturn)

                    Return dtiReturn

                End Using

            End Using

        Catch tae As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiMobileDevice.GetDataTable: Error retrieving data from table ""iMobileDevice"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Parameter-filtered read like the matching GetDataTable overload, with strOrderBy appended at
    ''' the end.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiMobileDevice

        Try

            Dim lstrWhereClauses As New List(Of String)
            Dim spCurrent As SqlClient.SqlParameter
            Dim strSQL As String

            strSQL = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], [MobileDeviceAction] FROM [iMobileDevice]"

            For Each spCurrent In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                lstrWhereClauses.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
            Next

            If lstrWhereClauses.Count > 0 Then strSQL &= " WHERE " & Join(lstrWhereClauses.ToArray, " AND ")

            ' ORDER BY goes after the optional WHERE because SQL requires that order. With no
            ' parameters the result is '... FROM [iMobileDevice] ORDER BY ' followed by
            ' strOrderBy.
            strSQL &= " ORDER BY " & strOrderBy

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    Dim dtiReturn As New clsDtiMobileDevice

                    sdaAdapter.Fill(dtiReturn)

                    Return dtiReturn

                End Using

            End Using

        Catch tae As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiMobileDevice.GetDataTable: Error retrieving data from table ""iMobileDevice"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Filtered table read that uses LIKE for String-valued parameters and '=' for the rest, as
    ''' GetDataRowLike does, but returns every matching row instead of only the first.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiMobileDevice

        Try

            Dim lstrWhereClauses As New List(Of String)
            Dim spCurrent As SqlClient.SqlParameter
            Dim strSQL As String

            strSQL = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], [MobileDeviceAction] FROM [iMobileDevice]"

            For Each spCurrent In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                If TypeOf spCurrent.Value Is String Then
                    lstrWhereClauses.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] LIKE " & spCurrent.ParameterName)
                Else
                    lstrWhereClauses.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
                End If
            Next

            If lstrWhereClauses.Count > 0 Then strSQL &= " WHERE " & Join(lstrWhereClauses.ToArray, " AND ")

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    Dim dtiReturn As New clsDtiMobileDevice

                    sdaAdapter.Fill(dtiReturn)

                    Return dtiReturn

                End Using

            End Using

        Catch tae As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiMobileDevice.GetDataTable: Error retrieving data from table ""iMobileDevice"": " & ex.Message, ex)

        End Try

    End Function

    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiMobileDevice

        Try

            Dim lstrWhereClauses As New List(Of String)
            Dim spCurrent As SqlClient.SqlParameter
            Dim strSQL As String

            strSQL = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], [MobileDeviceAction] FROM [iMobileDevice]"

            For Each spCurrent In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                ' As in the other Like methods, the String test decides per parameter, so one call
                ' can mix LIKE and '=' conditions.
                If TypeOf spCurrent.Value Is String Then
                    lstrWhereClauses.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] LIKE " & spCurrent.ParameterName)
                Else
                    lstrWhereClauses.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
                End If
            Next

            If lstrWhereClauses.Count > 0 Then strSQL &= " WHERE " & Join(lstrWhereClauses.ToArray, " AND ")

            strSQL &= " ORDER BY " & strOrderBy

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    Dim dtiReturn As New clsDtiMobileDevice

                    sdaAdapter.Fill(dtiReturn)

                    Return dtiReturn

                End Using

            End Using

        Catch tae As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiMobileDevice.GetDataTable: Error retrieving data from table ""iMobileDevice"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Returns a table holding the rows with the given MobileDeviceID, with zero rows when none
    ''' match. GetDataRow returns Nothing in that case instead.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal guidMobileDeviceID As Guid) As clsDtiMobileDevice

        Try

            Dim strSQL As String

            ' The placeholder name here has to match the one passed to AddWithValue below, or the
            ' command fails for a missing parameter.
            strSQL = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], [MobileDeviceAction] FROM [iMobileDevice] WHERE [MobileDeviceID] = @MobileDeviceID"

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                scCommand.Parameters.AddWithValue("@MobileDeviceID", guidMobileDeviceID)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    Dim dtiReturn As New clsDtiMobileDevice

                    sdaAdapter.Fill(dtiReturn)

                    Return dtiReturn

                End Using

            End Using

        Catch tae As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiMobileDevice.GetDataTable: Error retrieving data from table ""iMobileDevice"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' ID-filtered read with strOrderBy appended after the fixed WHERE clause, under the same ORDER
    ''' BY rules as the other Sort methods.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal guidMobileDeviceID As Guid) As clsDtiMobileDevice

        Try

            Dim strSQL As String

            strSQL = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], [MobileDeviceAction] FROM [iMobileDevice] WHERE [MobileDeviceID] = @MobileDeviceID ORDER BY " & strOrderBy

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                scCommand.Parameters.AddWithValue("@MobileDeviceID", guidMobileDeviceID)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    Dim dtiReturn As New clsDtiMobileDevice

                    sdaAdapter.Fill(dtiReturn)

                    Return dtiReturn

                End Using

            End Using

        Catch tae As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiMobileDevice.GetDataTable: Error retrieving data from table ""iMobileDevice"": " & ex.Message, ex)

        End Try

    End Function

#End Region

#Region " GetDataSet "

    ''' <summary>
    ''' Fills a new typed dataset with every row of iMobileDevice. The dataset is not disposed here,
    ''' so the caller owns it.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection) As clsDsiMobileDevice

        Try

            Dim strSQL As String

            strSQL = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], [MobileDeviceAction] FROM [iMobileDevice]"

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    Dim dsiReturn As New clsDsiMobileDevice

                    ' Fill places the rows in the dataset table named 'iMobileDevice' and creates
                    ' that table if the dataset has none by that name, so readers of the result
                    ' should look it up by that name.
                    sdaAdapter.Fill(dsiReturn, "iMobileDevice")

                    Return dsiReturn

                End Using

            End Using

        Catch tae As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiMobileDevice.GetDataSet: Error retrieving data from table ""iMobileDevice"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Unfiltered dataset read sorted by strOrderBy, which is appended to the SQL as given, just as
    ''' in GetDataTableSort.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection) As clsDsiMobileDevice

        Try

            Dim strSQL As String

            strSQL = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], [MobileDeviceAction] FROM [iMobileDevice] ORDER BY " & strOrderBy

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    Dim dsiReturn As New clsDsiMobileDevice

                    sdaAdapter.Fill(dsiReturn, "iMobileDevice")

                    Return dsiReturn

                End Using

            End Using

        Catch tae As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiMobileDevice.GetDataSet: Error retrieving data from table ""iMobileDevice"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Dataset version of the parameter-filtered GetDataTable. It uses equality conditions only,
    ''' joined with AND, and an empty ParamArray returns every row.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiMobileDevice

        Try

            Dim lstrWhereClauses As New List(Of String)
            Dim spCurrent As SqlClient.SqlParameter
            Dim strSQL As String

            strSQL = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], [MobileDeviceAction] FROM [iMobileDevice]"

            For Each spCurrent In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                lstrWhereClauses.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
            Next

            ' The WHERE text is added only when at least one parameter was given, so a call with
            ' none ends at the FROM clause.
            If lstrWhereClauses.Count > 0 Then strSQL &= " WHERE " & Join(lstrWhereClauses.ToArray, " AND ")

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    Dim dsiReturn As New clsDsiMobileDevice

                    ' Uses the same table name as the other GetDataSet overloads, so results from
                    ' each overload are found in the same place.
                    sdaAdapter.Fill(dsiReturn, "iMobileDevice")

                    Return dsiReturn

                End Using

            End Using

        Catch tae As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiMobileDevice.GetDataSet: Error retrieving data from table ""iMobileDevice"": " & ex.Message, ex)

        End Try

    End Function

#End Region

End Class
