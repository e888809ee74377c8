Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiItemCheckOut

#Region "Methods -- Data Access"

    '''<summary>
    ''' Returns a clsDsiItemCheckOut object filled with the data taken from the iItemCheckOut table that matches the specified record, sorted as requested.
    '''</summary>
    ''' <param name="strOrderBy">SQL Order By expression used to sort the returned data; must not include the "ORDER BY" keywords</param>
    ''' <param name="lngItemCheckOutID"></param>
    ''' <returns>clsDsiItemCheckOut object filled with the retrieved data</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal lngItemCheckOutID As Long) As clsDsiItemCheckOut

        Dim strSQL As String
        Dim dsiData As clsDsiItemCheckOut

        ' strOrderBy is appended to the SQL text exactly as given, after the key filter. It must
        ' therefore be a valid sort list over these columns, such as "[ItemCheckOutDateTime]
        ' DESC". An empty string leaves a bare ORDER BY and the query fails.
        Try

            'SQL select statement
            strSQL = "SELECT [ItemCheckOutID], [ItemID], [ItemCheckOutDateTime], [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID] " & _
              "FROM [iItemCheckOut] " & _
              "WHERE [ItemCheckOutID] = @ItemCheckOutID " & _
              "ORDER BY " & strOrderBy

            'create the SQL connection object
            Using scConnection As New SqlConnection(gConnectionString)

                'open the connection
                scConnection.Open()

                'create the SQL command object
                Using scCommand As New SqlCommand(strSQL, scConnection)

                    'add the parameters
                    scCommand.Parameters.AddWithValue("@ItemCheckOutID", lngItemCheckOutID)

                    'create the SQL data adapter
                    Using sdaAdapter As New SqlDataAdapter(scCommand)

                        'create and fill the dataset
                        dsiData = New clsDsiItemCheckOut()
                        ' The source table name must match the typed table's name in
                        ' clsDsiItemCheckOut so that Fill loads rows into that table. An unmatched
                        ' name makes Fill add a separate untyped table instead.
                        sdaAdapter.Fill(dsiData, "iItemCheckOut")

                    End Using 'sdaAdapter

                End Using 'scCommand

                'close the connection
                scConnection.Close()

            End Using 'scConnection

        Catch thrEx As Threading.ThreadAbortException

            ' A thread abort is rethrown as itself so that it is not wrapped into the
            ' ApplicationException below.
            Throw

        Catch excThrown As Exception
            ' Every other failure, from opening the connection through Fill, is rethrown as an
            ' ApplicationException. The original exception is kept as InnerException and its
            ' message is appended to this text.
            Throw New ApplicationException("clsDbiItemCheckOut.GetDataSet: Error retrieving data from table ""iItemCheckOut"": " & _
              excThrown.Message, excThrown)

        End Try 'Try

        ' This line is reached only when Fill completed, since every failure path throws. dsiData
        ' is therefore never Nothing here, though its table may hold no rows.
        Return dsiData

    End Function 'GetDataSetSort

    '''<summary>
    ''' Returns a clsDsiItemCheckOut object filled with the data taken from the iItemCheckOut table that matches the primary key criteria of the database table.
    '''</summary>
    ''' <param name="lngItemCheckOutID"></param>
    ''' <returns>clsDsiItemCheckOut object filled with the retrieved data</returns>
    Friend Shared Function GetRecord(ByVal lngItemCheckOutID As Long) _
        As clsDsiItemCheckOut

        Dim strSQL As String
        Dim dsiData As clsDsiItemCheckOut

        Try

            'SQL select statement
            strSQL = "SELECT [ItemCheckOutID], [ItemID], [ItemCheckOutDateTime], [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID] " & _
              "FROM [iItemCheckOut] " & _
              "WHERE [ItemCheckOutID] = @ItemCheckOutID"

            'create the SQL connection object
            Using scConnection As New SqlConnection(gConnectionString)

                'open the connection
                scConnection.Open()

                'create the SQL command object
                Using scCommand As New SqlCommand(strSQL, scConnection)

                    'add the parameters
                    scCommand.Parameters.AddWithValue("@ItemCheckOutID", lngItemCheckOutID)

                    'create the SQL data adapter
                    Using sdaAdapter As New SqlDataAdapter(scCommand)

                        'create and fill the dataset
                        dsiData = New clsDsiItemCheckOut()
                        ' An ID with no matching record leaves the data set's table empty; no
                        ' exception is raised for it.
                        sdaAdapter.Fill(dsiData, "iItemCheckOut")

                    End Using 'sdaAdapter

                End Using 'scCommand

                'close the connection
                scConnection.Close()

            End Using 'scConnection

        Catch thrEx As Threading.ThreadAbortException

            Throw

        Catch excThrown As Exception
            Throw New ApplicationException("clsDbiItemCheckOut.GetRecord: Error retrieving data from table ""iItemCheckOut"": " & _
              excThrown.Message, excThrown)

        End Try 'Try

        ' Never Nothing here; an empty table means no record has this ID.
        Return dsiData

    End Function 'GetRecord

    '''<summary>
    ''' Returns a clsDsiItemCheckOut object filled with the data taken from the iItemCheckOut table that match the specified parameters.
    '''</summary>
    ''' <param name="aspParams">Array of SqlParameter objects that define the search criteria</param>
    ''' <returns>clsDsiItemCheckOut object filled with the retrieved data</returns>
    Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) _
        As clsDsiItemCheckOut

        Dim lstWhere As List(Of String)
        Dim strSQL As String
        Dim scParam As SqlParameter
        Dim dsiData As clsDsiItemCheckOut

        ' Calling GetRecord() with no arguments binds to this ParamArray overload, not the Long
        ' one, and so loads the whole table.
        Try

            'define the where list
            lstWhere = New List(Of String)

            'SQL select statement
            strSQL = "SELECT [ItemCheckOutID], [ItemID], [ItemCheckOutDateTime], [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID] " & _
              "FROM [iItemCheckOut]"

            'loop through parameters and build where list
            For Each scParam In aspParams

                ' The name is checked before it is turned into a column reference. This exception
                ' is raised inside the Try, so callers receive it wrapped in the
                ' ApplicationException below, with this text appended to its message. A Nothing
                ' entry in aspParams also fails here.
                If Not scParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scParam.ParameterName)
                End If

                ' The parameter name doubles as the column name, so "@JobID" yields "[JobID] =
                ' @JobID". Trim strips every leading and trailing '@', so "@@JobID@" also yields
                ' [JobID]. A name that is not a column of iItemCheckOut fails only when the query
                ' runs.
                lstWhere.Add("[" & scParam.ParameterName.Trim("@"c) & "] = " & scParam.ParameterName)

            Next 'scParam 

            'add where
            If lstWhere.Count > 0 Then
                ' Conditions are joined with AND, so every parameter must match. For example,
                ' @ItemID = 5 and @JobID = 9 give "WHERE [ItemID] = @ItemID AND [JobID] = @JobID".
                ' With no parameters the WHERE is left off and every row of the table is returned.
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            'create the SQL connection object
            Using scConnection As New SqlConnection(gConnectionString)

                'open the connection
                scConnection.Open()

                'create the SQL command object
                Using scCommand As New SqlCommand(strSQL, scConnection)

                    'add the parameters
                    scCommand.Parameters.AddRange(aspParams)

                    'create the SQL data adapter
                    Using sdaAdapter As New SqlDataAdapter(scCommand)

                        'create and fill the dataset
                        dsiData = New clsDsiItemCheckOut()
                        ' The parameters now belong to this command's collection, and a
                        ' SqlParameter can sit in only one collection at a time. Callers must pass
                        ' new parameter objects on each call rather than reuse ones already sent
                        ' here.
                        sdaAdapter.Fill(dsiData, "iItemCheckOut")

                    End Using 'sdaAdapter

                End Using 'scCommand

                'close the connection
                scConnection.Close()

            End Using 'scConnection

        Catch thrEx As Threading.ThreadAbortException

            Throw

        Catch excThrown As Exception
            Throw New ApplicationException("clsDbiItemCheckOut.GetRecord: Error retrieving data from table ""iItemCheckOut"": " & _
              excThrown.Message, excThrown)

        End Try 'Try

        Return dsiData

    End Function 'GetRecord

    '''<summary>
    ''' Returns a clsDsiItemCheckOut object filled with the data taken from the iItemCheckOut table that matches the specified where parameters.
    '''</summary>
    ''' <param name="aspParams">Array of SqlParameter objects that define the search criteria</param>
    ''' <returns>clsDsiItemCheckOut object filled with the retrieved data</returns>
    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlParameter) _
        As clsDsiItemCheckOut

        Dim lstWhere As List(Of String)
        Dim strSQL As String
        Dim scParam As SqlParameter
        Dim dsiData As clsDsiItemCheckOut

        Try

            'define the where list
            lstWhere = New List(Of String)

            'SQL select statement
            strSQL = "SELECT [ItemCheckOutID], [ItemID], [ItemCheckOutDateTime], [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID] " & _
              "FROM [iItemCheckOut]"

            'loop through parameters and build where list
            For Each scParam In aspParams

                If Not scParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scParam.ParameterName)
                End If

                ' Only a String value switches the test to LIKE, so the caller supplies any
                ' wildcards. A value of "AB%" matches every value beginning with AB, while "AB"
                ' with no wildcard behaves as an exact match. Integers, dates and DBNull.Value
                ' stay on the "=" test below.
                If TypeOf scParam.Value Is String Then
                    lstWhere.Add("[" & scParam.ParameterName.Trim("@"c) & "] LIKE " & scParam.ParameterName)
                Else
                    ' With SQL Server's default ANSI_NULLS setting, a DBNull value compared with
                    ' "=" matches no rows. Null columns cannot be found through these parameters.
                    lstWhere.Add("[" & scParam.ParameterName.Trim("@"c) & "] = " & scParam.ParameterName)
                End If

            Next 'scParam 

            'add where
            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            'create the SQL connection object
            Using scConnection As New SqlConnection(gConnectionString)

                'open the connection
                scConnection.Open()

                'create the SQL command object
                Using scCommand As New SqlCommand(strSQL, scConnection)

                    'add the parameters
                    scCommand.Parameters.AddRange(aspParams)

                    'create the SQL data adapter
                    Using sdaAdapter As New SqlDataAdapter(scCommand)

                        'create and fill the dataset
                        dsiData = New clsDsiItemCheckOut()
                        sdaAdapter.Fill(dsiData, "iItemCheckOut")

                    End Using 'sdaAdapter

                End Using 'scCommand

                'close the connection
                scConnection.Close()

            End Using 'scConnection

        Catch thrEx As Threading.ThreadAbortException

            Throw

        Catch excThrown As Exception
            Throw New ApplicationException("clsDbiItemCheckOut.GetRecord: Error retrieving data from table ""iItemCheckOut"": " & _
              excThrown.Message, excThrown)

        End Try 'Try

        Return dsiData

    End Function 'GetRecordLike

    '''<summary>
    ''' Returns a clsDriItemCheckOut object filled with the first row taken from the iItemCheckOut table.
    '''</summary>
    ''' <param name="scConnection">A live SQL connection object</param>
    ''' <returns>clsDriItemCheckOut object filled with the retrieved data</returns>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) _
        As clsDbiItemCheckOut.clsDriItemCheckOut

        Dim driData As clsDbiItemCheckOut.clsDriItemCheckOut = Nothing
        Dim strSQL As String

        Try

            'SQL select statement
            strSQL = "SELECT [ItemCheckOutID], [ItemID], [ItemCheckOutDateTime], [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID] " & _
              "FROM [iItemCheckOut]"

            'create the SQL command object
            Using scCommand As New SqlCommand(strSQL, scConnection)

                'create the SQL data adapter
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    'create and fill the data table
                    'hard-type with clsDtiItemCheckOut object
                    Using dtiData As New clsDbiItemCheckOut.clsDtiItemCheckOut()
                        ' The caller owns scConnection, and it is neither closed nor disposed
                        ' here. Fill opens a closed connection for the call and closes it again,
                        ' and it leaves an already open connection open.
                        sdaAdapter.Fill(dtiData)

                        'return the first row from the table, if any found
                        If dtiData.Rows.Count > 0 Then
                            ' With no ORDER BY, SQL Server does not fix the row order, so "first"
                            ' is whichever row the server returns first. The whole table is read
                            ' to get it. The cast requires clsDtiItemCheckOut to create rows of
                            ' type clsDriItemCheckOut; otherwise it throws and is wrapped below.
                            driData = CType(dtiData.Rows(0), clsDbiItemCheckOut.clsDriItemCheckOut)
                        End If
                    End Using 'dtiData

                End Using 'sdaAdapter

            End Using 'scCommand

        Catch thrEx As Threading.ThreadAbortException

            Throw

        Catch excThrown As Exception
            Throw New ApplicationException("clsDbiItemCheckOut.GetDataRow: Error retrieving data from table ""iItemCheckOut"": " & _
              excThrown.Message, excThrown)

        End Try 'Try

        ' Nothing when the table held no rows.
        Return driData

    End Function 'GetDataRow

    '''<summary>
    ''' Returns a clsDriItemCheckOut object filled with the data taken from the iItemCheckOut table that match the specified parameters.
    '''</summary>
    ''' <param name="scConnection">A live SQL connection object</param>
    ''' <param name="aspParams">Array of SqlParameter objects that define the search criteria</param>
    ''' <returns>clsDriItemCheckOut object filled with the retrieved data</returns>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
      ByVal ParamArray aspParams() As SqlParameter) _
        As clsDbiItemCheckOut.clsDriItemCheckOut

        Dim driData As clsDbiItemCheckOut.clsDriItemCheckOut = Nothing
        Dim lstWhere As List(Of String)
        Dim strSQL As String
        Dim scParam As SqlParameter

        Try

            'define the where list
            lstWhere = New List(Of String)

            'SQL select statement
            strSQL = "SELECT [ItemCheckOutID], [ItemID], [ItemCheckOutDateTime], [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID] " & _
              "FROM [iItemCheckOut]"

            'loop through parameters and build where list
            For Each scParam In aspParams

                If Not scParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scParam.ParameterName)
                End If

                ' Same column-from-name rule as GetRecord, so "@LotID" becomes "[LotID] = @LotID".
                lstWhere.Add("[" & scParam.ParameterName.Trim("@"c) & "] = " & scParam.ParameterName)

            Next 'scParam 

            'add where
            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            'create the SQL command object
            Using scCommand As New SqlCommand(strSQL, scConnection)

                'add the parameters
                scCommand.Parameters.AddRange(aspParams)

                'create the SQL data adapter
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    'create and fill the data table
                    'hard-type with clsDtiItemCheckOut object
                    Using dtiData As New clsDbiItemCheckOut.clsDtiItemCheckOut()
                        sdaAdapter.Fill(dtiData)

                        'return the first row from the table, if any found
                        If dtiData.Rows.Count > 0 Then
                            ' If several rows satisfy the filter, only the first one returned is
                            ' kept. Which row that is is not fixed without an ORDER BY.
                            driData = CType(dtiData.Rows(0), clsDbiItemCheckOut.clsDriItemCheckOut)
                        End If
                    End Using 'dtiData

                End Using 'sdaAdapter

            End Using 'scCommand

        Catch thrEx As Threading.ThreadAbortException

            Throw

        Catch excThrown As Exception
            Throw New ApplicationException("clsDbiItemCheckOut.GetDataRow: Error retrieving data from table ""iItemCheckOut"": " & _
              excThrown.Message, excThrown)

        End Try 'Try

        ' Nothing when no row matched every condition.
        Return driData

    End Function 'GetDataRow

    '''<summary>
    ''' Returns a clsDriItemCheckOut object filled with the data taken from the iItemCheckOut table that match the specified parameters.
    '''</summary>
    ''' <param name="scConnection">A live SQL connection object</param>
    ''' <param name="aspParams">Array of SqlParameter objects that define the search criteria</param>
    ''' <returns>clsDriItemCheckOut object filled with the retrieved data</returns>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, _
      ByVal ParamArray aspParams() As SqlParameter) _
        As clsDbiItemCheckOut.clsDriItemCheckOut

        Dim driData As clsDbiItemCheckOut.clsDriItemCheckOut = Nothing
        Dim lstWhere As List(Of String)
        Dim strSQL As String
        Dim scParam As SqlParameter

        Try

            'define the where list
            lstWhere = New List(Of String)

            'SQL select statement
            strSQL = "SELECT [ItemCheckOutID], [ItemID], [ItemCheckOutDateTime], [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID] " & _
              "FROM [iItemCheckOut]"

            'loop through parameters and build where list
            For Each scParam In aspParams

                If Not scParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scParam.ParameterName)
                End If

                ' As in GetRecordLike, only String values use LIKE with caller-supplied wildcards,
                ' and all other values use "=".
                If TypeOf scParam.Value Is String Then
                    lstWhere.Add("[" & scParam.ParameterName.Trim("@"c) & "] LIKE " & scParam.ParameterName)
                Else
                    lstWhere.Add("[" & scParam.ParameterName.Trim("@"c) & "] = " & scParam.ParameterName)
                End If

            Next 'scParam 

            'add where
            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            'create the SQL command object
            Using scCommand As New SqlCommand(strSQL, scConnection)

                'add the parameters
                scCommand.Parameters.AddRange(aspParams)

                'create the SQL data adapter
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    'create and fill the data table
                    'hard-type with clsDtiItemCheckOut object
                    Using dtiData As New clsDbiItemCheckOut.clsDtiItemCheckOut()
                        sdaAdapter.Fill(dtiData)

                        'return the first row from the table, if any found
                        If dtiData.Rows.Count > 0 Then
                            ' Several rows can match a LIKE pattern. Only the first one returned
                            ' is kept, and its choice is not fixed without an ORDER BY.
                            driData = CType(dtiData.Rows(0), clsDbiItemCheckOut.clsDriItemCheckOut)
                        End If
                    End Using 'dtiData

                End Using 'sdaAdapter

            End Using 'scCommand

        Catch thrEx As Threading.ThreadAbortException

            Throw

        Catch excThrown As Exception
            Throw New ApplicationException("clsDbiItemCheckOut.GetDataRow: Error retrieving data from table ""iItemCheckOut"": " & _
              excThrown.Message, excThrown)

        End Try 'Try

        Return driData

    End Function 'GetDataRowLike

    '''<summary>
    ''' Returns a clsDriItemCheckOut object filled with the data taken from the iItemCheckOut table that match the table's primary key.
    '''</summary>
    ''' <param name="scConnection">A live SQL connection object</param>
    ''' <param name="lngItemCheckOutID">Type: Long(Integer), Size: 8</param>
    ''' <returns>clsDriItemCheckOut object filled with the retrieved data</returns>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal lngItemCheckOutID As Long) _
        As clsDbiItemCheckOut.clsDriItemCheckOut

        Dim driData As clsDbiItemCheckOut.clsDriItemCheckOut = Nothing
        Dim strSQL As String

        Try

            'SQL select statement
            strSQL = "SELECT [ItemCheckOutID], [ItemID], [ItemCheckOutDateTime], [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID] " & _
              "FROM [iItemCheckOut] " & _
              "WHERE [ItemCheckOutID] = @ItemCheckOutID"

            'create the SQL command object
            Using scCommand As New SqlCommand(strSQL, scConnection)

                'add the parameters
                scCommand.Parameters.AddWithValue("@ItemCheckOutID", lngItemCheckOutID)

                'create the SQL data adapter
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    'create and fill the data table
                    'hard-type with clsDtiItemCheckOut object
                    Using dtiData As New clsDbiItemCheckOut.clsDtiItemCheckOut()
                        sdaAdapter.Fill(dtiData)

                        'return the first row from the table, if any found
                        If dtiData.Rows.Count > 0 Then
                            ' No record with this ID leaves the table empty, so the function
                            ' returns Nothing below.
                            driData = CType(dtiData.Rows(0), clsDbiItemCheckOut.clsDriItemCheckOut)
                        End If
                    End Using 'dtiData

                End Using 'sdaAdapter

            End Using 'scCommand

        Catch thrEx As Threading.ThreadAbortException

            Throw

        Catch excThrown As Exception
            Throw New ApplicationException("clsDbiItemCheckOut.GetDataRow: Error retrieving data from table ""iItemCheckOut"": " & _
              excThrown.Message, excThrown)

        End Try 'Try

        Return driData

    End Function 'GetDataRow

    '''<summary>
    ''' Returns a clsDtiItemCheckOut object filled with the data taken from the iItemCheckOut table.
    '''</summary>
    ''' <param name="scConnection">A live SQL connection object</param>
    ''' <returns>clsDtiItemCheckOut object filled with the retrieved data</returns>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) _
        As clsDbiItemCheckOut.clsDtiItemCheckOut

        Dim dtiData As clsDbiItemCheckOut.clsDtiItemCheckOut
        Dim strSQL As String

        Try

            'SQL select statement
            strSQL = "SELECT [ItemCheckOutID], [ItemID], [ItemCheckOutDateTime], [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID] " & _
              "FROM [iItemCheckOut]"

            'create the SQL command object
            Using scCommand As New SqlCommand(strSQL, scConnection)

                'create the SQL data adapter
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    'create and fill the data table
                    'hard-type with clsDtiItemCheckOut object
                    dtiData = New clsDbiItemCheckOut.clsDtiItemCheckOut()
                    ' All rows of iItemCheckOut are loaded, with no filter and no sort.
                    sdaAdapter.Fill(dtiData)

                End Using 'sdaAdapter

            End Using 'scCommand

        Catch thrEx As Threading.ThreadAbortException

            Throw

        Catch excThrown As Exception
            Throw New ApplicationException("clsDbiItemCheckOut.GetDataTable: Error retrieving data from table ""iItemCheckOut"": " & _
              excThrown.Message, excThrown)

        End Try 'Try

        ' Never Nothing here; an empty table means iItemCheckOut has no rows.
        Return dtiData

    End Function 'GetDataTable


    '''<summary>
    ''' Returns a clsDtiItemCheckOut object filled with the data taken from the iItemCheckOut table.
    '''</summary>
    ''' <param name="strOrderBy">SQL Order By expression used to sort the returned data; must not include the "ORDER BY" keywords</param>
    ''' <param name="scConnection">A live SQL connection object</param>
    ''' <returns>clsDtiItemCheckOut object filled with the retrieved data</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) _
        As clsDbiItemCheckOut.clsDtiItemCheckOut

        Dim dtiData As clsDbiItemCheckOut.clsDtiItemCheckOut
        Dim strSQL As String

        ' strOrderBy is appended after ORDER BY exactly as given, and there is no filter, so the
        ' whole table is returned in that order. An empty string produces invalid SQL and fails
        ' here.
        Try

            'SQL select statement
            strSQL = "SELECT [ItemCheckOutID], [ItemID], [ItemCheckOutDateTime], [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID] " & _
              "FROM [iItemCheckOut] " & _
              "ORDER BY " & strOrderBy

            'create the SQL command object
            Using scCommand As New SqlCommand(strSQL, scConnection)

                'create the SQL data adapter
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    'create and fill the data table
                    'hard-type with clsDtiItemCheckOut object
                    dtiData = New clsDbiItemCheckOut.clsDtiItemCheckOut()
                    sdaAdapter.Fill(dtiData)

                End Using 'sdaAdapter

            End Using 'scCommand

        Catch thrEx As Threading.ThreadAbortException

            Throw

        Catch excThrown As Exception
            Throw New ApplicationException("clsDbiItemCheckOut.GetDataTable: Error retrieving data from table ""iItemCheckOut"": " & _
              excThrown.Message, excThrown)

        End Try 'Try

        Return dtiData

    End Function 'GetDataTableSort


    '''<summary>
    ''' Returns a clsDtiItemCheckOut object filled with the data taken from the iItemCheckOut table that match the specified parameters.
    '''</summary>
    ''' <param name="scConnection">A live SQL connection object</param>
    ''' <param name="aspParams">Array of SqlParameter objects that define the search criteria</param>
    ''' <returns>clsDtiItemCheckOut object filled with the retrieved data</returns>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) _
        As clsDbiItemCheckOut.clsDtiItemCheckOut

        Dim lstWhere As List(Of String)
        Dim dtiData As clsDbiItemCheckOut.clsDtiItemCheckOut
        Dim strSQL As String
        Dim scParam As SqlParameter

        Try

            'define the where list
            lstWhere = New List(Of String)

            'SQL select statement
            strSQL = "SELECT [ItemCheckOutID], [ItemID], [ItemCheckOutDateTime], [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID] " & _
              "FROM [iItemCheckOut]"

            'loop through parameters and build where list
            For Each scParam In aspParams

                If Not scParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scParam.ParameterName)
                End If

                ' Each parameter becomes an exact "=" test on the column named by it. String
                ' values are not treated as patterns in this overload.
                lstWhere.Add("[" & scParam.ParameterName.Trim("@"c) & "] = " & scParam.ParameterName)

            Next 'scParam 

            'add where
            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            'create the SQL command object
            Using scCommand As New SqlCommand(strSQL, scConnection)

                'add the parameters
                scCommand.Parameters.AddRange(aspParams)

                'create the SQL data adapter
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    'create and fill the data table
                    'hard-type with clsDtiItemCheckOut object
                    dtiData = New clsDbiItemCheckOut.clsDtiItemCheckOut()
                    ' As with every overload that takes aspParams, the parameter objects now
                    ' belong to this command and cannot be passed to another call.
                    sdaAdapter.Fill(dtiData)

                End Using 'sdaAdapter

            End Using 'scCommand

        Catch thrEx As Threading.ThreadAbortException

            Throw

        Catch excThrown As Exception
            Throw New ApplicationException("clsDbiItemCheckOut.GetDataTable: Error retrieving data from table ""iItemCheckOut"": " & _
              excThrown.Message, excThrown)

        End Try 'Try

        Return dtiData

    End Function 'GetDataTable

    '''<summary>
    ''' Returns a clsDtiItemCheckOut object filled with the data taken from the iItemCheckOut table that match the specified parameters.
    '''</summary>
    ''' <param name="strOrderBy">SQL Order By expression used to sort the returned data; must not include the "ORDER BY" keywords</param>
    ''' <param name="scConnection">A live SQL connection object</param>
    ''' <param name="aspParams">Array of SqlParameter objects that define the search criteria</param>
    ''' <returns>clsDtiItemCheckOut object filled with the retrieved data</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
      ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) _
        As clsDbiItemCheckOut.clsDtiItemCheckOut

        Dim lstWhere As List(Of String)
        Dim dtiData As clsDbiItemCheckOut.clsDtiItemCheckOut
        Dim strSQL As String
        Dim scParam As SqlParameter

        Try

            'define the where list
            lstWhere = New List(Of String)

            'SQL select statement
            strSQL = "SELECT [ItemCheckOutID], [ItemID], [ItemCheckOutDateTime], [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID] " & _
              "FROM [iItemCheckOut]"

            'loop through parameters and build where list
            For Each scParam In aspParams

                If Not scParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scParam.ParameterName)
                End If

                lstWhere.Add("[" & scParam.ParameterName.Trim("@"c) & "] = " & scParam.ParameterName)

            Next 'scParam 

            'add where
            If lstWhere.Count > 0 Then
                ' ORDER BY is appended after this step whether or not a WHERE was added.
                ' strOrderBy is therefore required even with no parameters, and it sorts either
                ' the filtered rows or the whole table.
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            'add order by
            strSQL &= " ORDER BY " & strOrderBy

            'create the SQL command object
            Using scCommand As New SqlCommand(strSQL, scConnection)

                'add the parameters
                scCommand.Parameters.AddRange(aspParams)

                'create the SQL data adapter
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    'create and fill the data table
                    'hard-type with clsDtiItemCheckOut object
                    dtiData = New clsDbiItemCheckOut.clsDtiItemCheckOut()
                    ' Fill adds rows to the new typed table; the caller receives it undisposed and
                    ' owns it from here.
                    sdaAdapter.Fill(dtiData)

                End Using 'sdaAdapter

            End Using 'scCommand

        Catch thrEx As Threading.ThreadAbortException

            Throw

        Catch excThrown As Exception
            Throw New ApplicationException("clsDbiItemCheckOut.GetDataTable: Error retrieving data from table ""iItemCheckOut"": " & _
              excThrown.Message, excThrown)

        End Try 'Try

        Return dtiData

    End Function 'GetDataTableSort


#End Region 'Methods -- Data Access

End Class 'clsDbiItemCheckOut
