' Writes rows of the iInventory table with parameterized SQL through Insert and Update overloads
' that differ mainly in who owns the database connection. The simplest overloads open and dispose
' their own connection from ApplicationVariables.gConnectionString. Others run on a connection the
' caller supplies, which must already be open; the transactional ones also enlist each command in
' the caller's SqlTransaction and leave commit, rollback and closing to the caller. Inserts that
' omit InventoryID read the generated key back with SELECT @@Identity on the same connection,
' while inserts given an ID return nothing. Every method lets ThreadAbortException pass unchanged
' and wraps any other failure in an ApplicationException that names the method and keeps the
' original error as InnerException.
#Region " Option Statements"

Option Strict On
#End Region

Partial Friend NotInheritable Class clsDbiInventory

#Region " Insert"

    Friend Overloads Shared Function Insert( _
        ByVal intInventoryMinStockQty As Integer, _
        ByVal intInventoryMaxStockQty As Integer, _
        ByVal intInventoryReorderStockQty As Integer, _
        ByVal intInventoryPackedQty As Integer, _
        ByVal lngItemID As Long, _
        ByVal blnInventoryItemTrackingSelect As Boolean, _
        ByVal intInventoryInStockQty As Integer, _
        ByVal lngLocationID As Long, _
        ByVal blnInventoryIsActive As System.Nullable(Of Boolean) _
        ) As Long
        '*********************************************************
        'Creates a new record in the table "iInventory"
        '*********************************************************
        Dim lngIdentity As Long
        Dim strSql As String
        ' Values travel as named parameters rather than being joined into the text, so the
        ' statement string is constant; the column list and the VALUES list must stay aligned, one
        ' @name per column in the same position.
        strSql = "INSERT INTO [iInventory] " & _
            "([InventoryMinStockQty], [InventoryMaxStockQty], [InventoryReorderStockQty], [InventoryPackedQty], [ItemID], [InventoryItemTrackingSelect], [InventoryInStockQty], [LocationID], [InventoryIsActive]) " & _
            "VALUES (@InventoryMinStockQty, @InventoryMaxStockQty, @InventoryReorderStockQty, @InventoryPackedQty, @ItemID, @InventoryItemTrackingSelect, @InventoryInStockQty, @LocationID, @InventoryIsActive)"

        Try
            ' The connection lives only for this call, and both the INSERT and the identity query
            ' must run inside this one Using block, because @@Identity is tracked per session and
            ' a second connection would not see this insert's key.
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                ' Open sits inside the Try, so a bad connection string or an unreachable server
                ' also reaches the caller as the wrapped ApplicationException.
                scConnection.Open()
                Using scCmd As New SqlClient.SqlCommand(strSql, scConnection)
                    'Add parameters
                    scCmd.Parameters.Add("@InventoryMinStockQty", System.Data.SqlDbType.Int).Value = intInventoryMinStockQty
                    scCmd.Parameters.Add("@InventoryMaxStockQty", System.Data.SqlDbType.Int).Value = intInventoryMaxStockQty
                    scCmd.Parameters.Add("@InventoryReorderStockQty", System.Data.SqlDbType.Int).Value = intInventoryReorderStockQty
                    scCmd.Parameters.Add("@InventoryPackedQty", System.Data.SqlDbType.Int).Value = intInventoryPackedQty
                    ' ItemID and LocationID are sent as BigInt to match their Long arguments,
                    ' while the quantities use Int; changing a column's type means changing the
                    ' SqlDbType here and in the matching line of every other overload.
                    scCmd.Parameters.Add("@ItemID", System.Data.SqlDbType.BigInt).Value = lngItemID
                    scCmd.Parameters.Add("@InventoryItemTrackingSelect", System.Data.SqlDbType.Bit).Value = blnInventoryItemTrackingSelect
                    scCmd.Parameters.Add("@InventoryInStockQty", System.Data.SqlDbType.Int).Value = intInventoryInStockQty
                    scCmd.Parameters.Add("@LocationID", System.Data.SqlDbType.BigInt).Value = lngLocationID

                    ' A Nothing IsActive is stored as SQL NULL by sending DBNull.Value, which is
                    ' how ADO.NET expresses NULL; otherwise the Boolean inside the Nullable is
                    ' sent as a bit, True as 1 and False as 0.
                    If Not blnInventoryIsActive.HasValue Then
                        scCmd.Parameters.Add("@InventoryIsActive", System.Data.SqlDbType.Bit).Value = DBNull.Value
                    Else
                        scCmd.Parameters.Add("@InventoryIsActive", System.Data.SqlDbType.Bit).Value = blnInventoryIsActive
                    End If

                    'Execute Query
                    scCmd.ExecuteNonQuery()
                End Using

                'Retrieve ID for autonumber field
                Using scCmd As New SqlClient.SqlCommand("SELECT @@Identity", scConnection)
                    ' @@Identity returns the last identity value created in this session, so it
                    ' must be read right after the INSERT on the same connection. CLng converts
                    ' the numeric result, which Option Strict requires to be explicit; if the
                    ' session has produced no identity value the result is DBNull, CLng throws
                    ' InvalidCastException, and the general Catch below wraps it.
                    lngIdentity = CLng(scCmd.ExecuteScalar)
                End Using

                scConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' ThreadAbortException is rethrown untouched so the next Catch does not turn it into
            ' an ApplicationException.
            Throw
        Catch ex As Exception
            ' Any other failure, such as a failed Open, a constraint violation or the cast above,
            ' reaches callers as an ApplicationException whose message starts with the method name
            ' and whose InnerException holds the original error.
            Throw New ApplicationException("clsDbiInventory.Insert: Error inserting record to table ""iInventory"": " & ex.Message, ex)
        End Try

        ' lngIdentity is declared outside the Try so it outlives the disposed command and
        ' connection; this line is reached only after a successful insert, because every failure
        ' path throws.
        Return lngIdentity
    End Function

    ''' <summary>
    ''' Inserts one row with a caller-chosen InventoryID instead of a generated one, so no identity
    ''' value is read back and nothing is returned. A duplicate ID, or one the table will not accept
    ''' in that column, fails at the server and surfaces as the wrapped ApplicationException.
    ''' </summary>
    Friend Overloads Shared Sub Insert( _
        ByVal lngInventoryID As Long, _
        ByVal intInventoryMinStockQty As Integer, _
        ByVal intInventoryMaxStockQty As Integer, _
        ByVal intInventoryReorderStockQty As Integer, _
        ByVal intInventoryPackedQty As Integer, _
        ByVal lngItemID As Long, _
        ByVal blnInventoryItemTrackingSelect As Boolean, _
        ByVal intInventoryInStockQty As Integer, _
        ByVal lngLocationID As Long, _
        ByVal blnInventoryIsActive As System.Nullable(Of Boolean) _
        )
        '*********************************************************
        'Creates a new record in the table "iInventory"
        '*********************************************************
        Dim strSql As String
        strSql = "INSERT INTO [iInventory] " & _
            "([InventoryID], [InventoryMinStockQty], [InventoryMaxStockQty], [InventoryReorderStockQty], [InventoryPackedQty], [ItemID], [InventoryItemTrackingSelect], [InventoryInStockQty], [LocationID], [InventoryIsActive]) " & _
            "VALUES (@InventoryID, @InventoryMinStockQty, @InventoryMaxStockQty, @InventoryReorderStockQty, @InventoryPackedQty, @ItemID, @InventoryItemTrackingSelect, @InventoryInStockQty, @LocationID, @InventoryIsActive)"

        Try
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCmd As New SqlClient.SqlCommand(strSql, scConnection)
                    'Add parameters
                    scCmd.Parameters.Add("@InventoryID", System.Data.SqlDbType.BigInt).Value = lngInventoryID
                    scCmd.Parameters.Add("@InventoryMinStockQty", System.Data.SqlDbType.Int).Value = intInventoryMinStockQty
                    scCmd.Parameters.Add("@InventoryMaxStockQty", System.Data.SqlDbType.Int).Value = intInventoryMaxStockQty
                    scCmd.Parameters.Add("@InventoryReorderStockQty", System.Data.SqlDbType.Int).Value = intInventoryReorderStockQty
                    scCmd.Parameters.Add("@InventoryPackedQty", System.Data.SqlDbType.Int).Value = intInventoryPackedQty
                    scCmd.Parameters.Add("@ItemID", System.Data.SqlDbType.BigInt).Value = lngItemID
                    scCmd.Parameters.Add("@InventoryItemTrackingSelect", System.Data.SqlDbType.Bit).Value = blnInventoryItemTrackingSelect
                    scCmd.Parameters.Add("@InventoryInStockQty", System.Data.SqlDbType.Int).Value = intInventoryInStockQty
                    scCmd.Parameters.Add("@LocationID", System.Data.SqlDbType.BigInt).Value = lngLocationID

                    If Not blnInventoryIsActive.HasValue Then
                        scCmd.Parameters.Add("@InventoryIsActive", System.Data.SqlDbType.Bit).Value = DBNull.Value
                    Else
                        scCmd.Parameters.Add("@InventoryIsActive", System.Data.SqlDbType.Bit).Value = blnInventoryIsActive
                    End If

                    'Execute Query
                    scCmd.ExecuteNonQuery()
                End Using

                scConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventory.Insert: Error inserting record to table ""iInventory"": " & ex.Message, ex)
        End Try
    End Sub

    Friend Overloads Shared Function Insert( _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal intInventoryMinStockQty As Integer, _
        ByVal intInventoryMaxStockQty As Integer, _
        ByVal intInventoryReorderStockQty As Integer, _
        ByVal intInventoryPackedQty As Integer, _
        ByVal lngItemID As Long, _
        ByVal blnInventoryItemTrackingSelect As Boolean, _
        ByVal intInventoryInStockQty As Integer, _
        ByVal lngLocationID As Long, _
        ByVal blnInventoryIsActive As System.Nullable(Of Boolean) _
        ) As Long
        '*********************************************************
        'Creates a new record in the table "iInventory"
        '*********************************************************
        Dim strSql As String
        strSql = "INSERT INTO [iInventory] " & _
            "([InventoryMinStockQty], [InventoryMaxStockQty], [InventoryReorderStockQty], [InventoryPackedQty], [ItemID], [InventoryItemTrackingSelect], [InventoryInStockQty], [LocationID], [InventoryIsActive]) " & _
            "VALUES (@InventoryMinStockQty, @InventoryMaxStockQty, @InventoryReorderStockQty, @InventoryPackedQty, @ItemID, @InventoryItemTrackingSelect, @InventoryInStockQty, @LocationID, @InventoryIsActive)"

        Try
            ' The command is created without a transaction, so this overload suits a connection
            ' with no transaction pending; on one that has one, ADO.NET refuses to run a command
            ' whose Transaction is unset, and that error is wrapped below.
            Using scCmd As New SqlClient.SqlCommand(strSql, scConnection)
                'Add parameters
                scCmd.Parameters.Add("@InventoryMinStockQty", System.Data.SqlDbType.Int).Value = intInventoryMinStockQty
                scCmd.Parameters.Add("@InventoryMaxStockQty", System.Data.SqlDbType.Int).Value = intInventoryMaxStockQty
                scCmd.Parameters.Add("@InventoryReorderStockQty", System.Data.SqlDbType.Int).Value = intInventoryReorderStockQty
                scCmd.Parameters.Add("@InventoryPackedQty", System.Data.SqlDbType.Int).Value = intInventoryPackedQty
                scCmd.Parameters.Add("@ItemID", System.Data.SqlDbType.BigInt).Value = lngItemID
                scCmd.Parameters.Add("@InventoryItemTrackingSelect", System.Data.SqlDbType.Bit).Value = blnInventoryItemTrackingSelect
                scCmd.Parameters.Add("@InventoryInStockQty", System.Data.SqlDbType.Int).Value = intInventoryInStockQty
                scCmd.Parameters.Add("@LocationID", System.Data.SqlDbType.BigInt).Value = lngLocationID

                If Not blnInventoryIsActive.HasValue Then
                    scCmd.Parameters.Add("@InventoryIsActive", System.Data.SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCmd.Parameters.Add("@InventoryIsActive", System.Data.SqlDbType.Bit).Value = blnInventoryIsActive
                End If

                'Execute Query
                scCmd.ExecuteNonQuery()
            End Using

            'Retrieve ID for autonumber field
            Using scCmd As New SqlClient.SqlCommand("SELECT @@Identity", scConnection)
                ' Returning inside the Using still disposes the command before control leaves, and
                ' the key is read on the caller's connection that ran the INSERT above.
                Return CLng(scCmd.ExecuteScalar)
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventory.Insert: Error inserting record to table ""iInventory"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Explicit-ID insert on the caller's open connection; it runs no identity query and leaves the
    ''' connection open for the caller to reuse or close.
    ''' </summary>
    Friend Overloads Shared Sub Insert( _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal lngInventoryID As Long, _
        ByVal intInventoryMinStockQty As Integer, _
        ByVal intInventoryMaxStockQty As Integer, _
        ByVal intInventoryReorderStockQty As Integer, _
        ByVal intInventoryPackedQty As Integer, _
        ByVal lngItemID As Long, _
        ByVal blnInventoryItemTrackingSelect As Boolean, _
        ByVal intInventoryInStockQty As Integer, _
        ByVal lngLocationID As Long, _
        ByVal blnInventoryIsActive As System.Nullable(Of Boolean) _
        )
        '*********************************************************
        'Creates a new record in the table "iInventory"
        '*********************************************************
        Dim strSql As String
        strSql = "INSERT INTO [iInventory] " & _
            "([InventoryID], [InventoryMinStockQty], [InventoryMaxStockQty], [InventoryReorderStockQty], [InventoryPackedQty], [ItemID], [InventoryItemTrackingSelect], [InventoryInStockQty], [LocationID], [InventoryIsActive]) " & _
            "VALUES (@InventoryID, @InventoryMinStockQty, @InventoryMaxStockQty, @InventoryReorderStockQty, @InventoryPackedQty, @ItemID, @InventoryItemTrackingSelect, @InventoryInStockQty, @LocationID, @InventoryIsActive)"

        Try
            Using scCmd As New SqlClient.SqlCommand(strSql, scConnection)
                'Add parameters
                scCmd.Parameters.Add("@InventoryID", System.Data.SqlDbType.BigInt).Value = lngInventoryID
                scCmd.Parameters.Add("@InventoryMinStockQty", System.Data.SqlDbType.Int).Value = intInventoryMinStockQty
                scCmd.Parameters.Add("@InventoryMaxStockQty", System.Data.SqlDbType.Int).Value = intInventoryMaxStockQty
                scCmd.Parameters.Add("@InventoryReorderStockQty", System.Data.SqlDbType.Int).Value = intInventoryReorderStockQty
                scCmd.Parameters.Add("@InventoryPackedQty", System.Data.SqlDbType.Int).Value = intInventoryPackedQty
                scCmd.Parameters.Add("@ItemID", System.Data.SqlDbType.BigInt).Value = lngItemID
                scCmd.Parameters.Add("@InventoryItemTrackingSelect", System.Data.SqlDbType.Bit).Value = blnInventoryItemTrackingSelect
                scCmd.Parameters.Add("@InventoryInStockQty", System.Data.SqlDbType.Int).Value = intInventoryInStockQty
                scCmd.Parameters.Add("@LocationID", System.Data.SqlDbType.BigInt).Value = lngLocationID

                If Not blnInventoryIsActive.HasValue Then
                    scCmd.Parameters.Add("@InventoryIsActive", System.Data.SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCmd.Parameters.Add("@InventoryIsActive", System.Data.SqlDbType.Bit).Value = blnInventoryIsActive
                End If

                'Execute Query
                scCmd.ExecuteNonQuery()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventory.Insert: Error inserting record to table ""iInventory"": " & ex.Message, ex)
        End Try
    End Sub


    ''' <summary>
    ''' Generated-key insert that runs inside the caller's transaction. Both commands are given
    ''' stTransaction, so the new row and its identity value belong to that transaction; if the
    ''' caller later rolls back, the returned key refers to a row that no longer exists.
    ''' </summary>
    Friend Overloads Shared Function Insert( _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction, _
        ByVal intInventoryMinStockQty As Integer, _
        ByVal intInventoryMaxStockQty As Integer, _
        ByVal intInventoryReorderStockQty As Integer, _
        ByVal intInventoryPackedQty As Integer, _
        ByVal lngItemID As Long, _
        ByVal blnInventoryItemTrackingSelect As Boolean, _
        ByVal intInventoryInStockQty As Integer, _
        ByVal lngLocationID As Long, _
        ByVal blnInventoryIsActive As System.Nullable(Of Boolean) _
        ) As Long
        '*********************************************************
        'Creates a new record in the table "iInventory"
        '*********************************************************
        Dim strSql As String
        strSql = "INSERT INTO [iInventory] " & _
            "([InventoryMinStockQty], [InventoryMaxStockQty], [InventoryReorderStockQty], [InventoryPackedQty], [ItemID], [InventoryItemTrackingSelect], [InventoryInStockQty], [LocationID], [InventoryIsActive]) " & _
            "VALUES (@InventoryMinStockQty, @InventoryMaxStockQty, @InventoryReorderStockQty, @InventoryPackedQty, @ItemID, @InventoryItemTrackingSelect, @InventoryInStockQty, @LocationID, @InventoryIsActive)"
        Try
            ' Passing stTransaction is required: a command on a connection with a pending local
            ' transaction must carry that transaction, or ExecuteNonQuery throws
            ' InvalidOperationException.
            Using scCmd As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                'Add parameters
                scCmd.Parameters.Add("@InventoryMinStockQty", System.Data.SqlDbType.Int).Value = intInventoryMinStockQty
                scCmd.Parameters.Add("@InventoryMaxStockQty", System.Data.SqlDbType.Int).Value = intInventoryMaxStockQty
                scCmd.Parameters.Add("@InventoryReorderStockQty", System.Data.SqlDbType.Int).Value = intInventoryReorderStockQty
                scCmd.Parameters.Add("@InventoryPackedQty", System.Data.SqlDbType.Int).Value = intInventoryPackedQty
                scCmd.Parameters.Add("@ItemID", System.Data.SqlDbType.BigInt).Value = lngItemID
                scCmd.Parameters.Add("@InventoryItemTrackingSelect", System.Data.SqlDbType.Bit).Value = blnInventoryItemTrackingSelect
                scCmd.Parameters.Add("@InventoryInStockQty", System.Data.SqlDbType.Int).Value = intInventoryInStockQty
                scCmd.Parameters.Add("@LocationID", System.Data.SqlDbType.BigInt).Value = lngLocationID

                If Not blnInventoryIsActive.HasValue Then
                    scCmd.Parameters.Add("@InventoryIsActive", System.Data.SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCmd.Parameters.Add("@InventoryIsActive", System.Data.SqlDbType.Bit).Value = blnInventoryIsActive
                End If

                'Execute Query
                scCmd.ExecuteNonQuery()
            End Using

            'Retrieve ID for autonumber field
            Using scCmd As New SqlClient.SqlCommand("SELECT @@Identity", scConnection, stTransaction)
                ' The identity query needs stTransaction for the same reason as the INSERT, and it
                ' reads the key inside the transaction, before any commit.
                Return CLng(scCmd.ExecuteScalar)
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventory.Insert: Error inserting record to table ""iInventory"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Explicit-ID insert inside the caller's transaction; the caller decides whether the row is
    ''' committed or rolled back, and nothing is returned because the key is already known.
    ''' </summary>
    Friend Overloads Shared Sub Insert( _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction, _
        ByVal lngInventoryID As Long, _
        ByVal intInventoryMinStockQty As Integer, _
        ByVal intInventoryMaxStockQty As Integer, _
        ByVal intInventoryReorderStockQty As Integer, _
        ByVal intInventoryPackedQty As Integer, _
        ByVal lngItemID As Long, _
        ByVal blnInventoryItemTrackingSelect As Boolean, _
        ByVal intInventoryInStockQty As Integer, _
        ByVal lngLocationID As Long, _
        ByVal blnInventoryIsActive As System.Nullable(Of Boolean) _
        )
        '*********************************************************
        'Creates a new record in the table "iInventory"
        '*********************************************************
        Dim strSql As String
        strSql = "INSERT INTO [iInventory] " & _
            "([InventoryID], [InventoryMinStockQty], [InventoryMaxStockQty], [InventoryReorderStockQty], [InventoryPackedQty], [ItemID], [InventoryItemTrackingSelect], [InventoryInStockQty], [LocationID], [InventoryIsActive]) " & _
            "VALUES (@InventoryID, @InventoryMinStockQty, @InventoryMaxStockQty, @InventoryReorderStockQty, @InventoryPackedQty, @ItemID, @InventoryItemTrackingSelect, @InventoryInStockQty, @LocationID, @InventoryIsActive)"
        Try
            ' stTransaction must belong to scConnection; ADO.NET rejects a transaction started on
            ' another connection when the command executes.
            Using scCmd As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                'Add parameters
                scCmd.Parameters.Add("@InventoryID", System.Data.SqlDbType.BigInt).Value = lngInventoryID
                scCmd.Parameters.Add("@InventoryMinStockQty", System.Data.SqlDbType.Int).Value = intInventoryMinStockQty
                scCmd.Parameters.Add("@InventoryMaxStockQty", System.Data.SqlDbType.Int).Value = intInventoryMaxStockQty
                scCmd.Parameters.Add("@InventoryReorderStockQty", System.Data.SqlDbType.Int).Value = intInventoryReorderStockQty
                scCmd.Parameters.Add("@InventoryPackedQty", System.Data.SqlDbType.Int).Value = intInventoryPackedQty
                scCmd.Parameters.Add("@ItemID", System.Data.SqlDbType.BigInt).Value = lngItemID
                scCmd.Parameters.Add("@InventoryItemTrackingSelect", System.Data.SqlDbType.Bit).Value = blnInventoryItemTrackingSelect
                scCmd.Parameters.Add("@InventoryInStockQty", System.Data.SqlDbType.Int).Value = intInventoryInStockQty
                scCmd.Parameters.Add("@LocationID", System.Data.SqlDbType.BigInt).Value = lngLocationID

                If Not blnInventoryIsActive.HasValue Then
                    scCmd.Parameters.Add("@InventoryIsActive", System.Data.SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCmd.Parameters.Add("@InventoryIsActive", System.Data.SqlDbType.Bit).Value = blnInventoryIsActive
                End If

                'Execute Query
                scCmd.ExecuteNonQuery()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventory.Insert: Error inserting record to table ""iInventory"": " & ex.Message, ex)
        End Try
    End Sub

#End Region

#Region " Update"

    ''' <summary>
    ''' Overwrites the columns of the row whose InventoryID matches, using its own connection. All
    ''' nine data columns are set, so a caller changing one value must pass the current values of
    ''' the rest. If no row has that ID the UPDATE affects zero rows and the method returns
    ''' normally, because the count from ExecuteNonQuery is not checked.
    ''' </summary>
    Friend Overloads Shared Sub Update( _
        ByVal lngInventoryID As Long, _
        ByVal intInventoryMinStockQty As Integer, _
        ByVal intInventoryMaxStockQty As Integer, _
        ByVal intInventoryReorderStockQty As Integer, _
        ByVal intInventoryPackedQty As Integer, _
        ByVal lngItemID As Long, _
        ByVal blnInventoryItemTrackingSelect As Boolean, _
        ByVal intInventoryInStockQty As Integer, _
        ByVal lngLocationID As Long, _
        ByVal blnInventoryIsActive As System.Nullable(Of Boolean) _
        )
        '*********************************************************
        'Updates a record in the table "iInventory"
        '*********************************************************
        Dim strSql As String
        ' InventoryID appears only in the WHERE clause, so this method cannot change a row's key;
        ' @InventoryID is still added below for that clause.
        strSql = "UPDATE [iInventory] SET " & _
            "[InventoryMinStockQty] = @InventoryMinStockQty, [InventoryMaxStockQty] = @InventoryMaxStockQty, [InventoryReorderStockQty] = @InventoryReorderStockQty, [InventoryPackedQty] = @InventoryPackedQty, [ItemID] = @ItemID, [InventoryItemTrackingSelect] = @InventoryItemTrackingSelect, [InventoryInStockQty] = @InventoryInStockQty, [LocationID] = @LocationID, [InventoryIsActive] = @InventoryIsActive " & _
            "WHERE [InventoryID] = @InventoryID"

        Try
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCmd As New SqlClient.SqlCommand(strSql, scConnection)
                    'Add parameters
                    scCmd.Parameters.Add("@InventoryID", System.Data.SqlDbType.BigInt).Value = lngInventoryID
                    scCmd.Parameters.Add("@InventoryMinStockQty", System.Data.SqlDbType.Int).Value = intInventoryMinStockQty
                    scCmd.Parameters.Add("@InventoryMaxStockQty", System.Data.SqlDbType.Int).Value = intInventoryMaxStockQty
                    scCmd.Parameters.Add("@InventoryReorderStockQty", System.Data.SqlDbType.Int).Value = intInventoryReorderStockQty
                    scCmd.Parameters.Add("@InventoryPackedQty", System.Data.SqlDbType.Int).Value = intInventoryPackedQty
                    scCmd.Parameters.Add("@ItemID", System.Data.SqlDbType.BigInt).Value = lngItemID
                    scCmd.Parameters.Add("@InventoryItemTrackingSelect", System.Data.SqlDbType.Bit).Value = blnInventoryItemTrackingSelect
                    scCmd.Parameters.Add("@InventoryInStockQty", System.Data.SqlDbType.Int).Value = intInventoryInStockQty
                    scCmd.Parameters.Add("@LocationID", System.Data.SqlDbType.BigInt).Value = lngLocationID

                    ' Passing Nothing for IsActive sets the column to NULL rather than leaving it
                    ' as it was; this overload has no way to skip a column.
                    If Not blnInventoryIsActive.HasValue Then
                        scCmd.Parameters.Add("@InventoryIsActive", System.Data.SqlDbType.Bit).Value = DBNull.Value
                    Else
                        scCmd.Parameters.Add("@InventoryIsActive", System.Data.SqlDbType.Bit).Value = blnInventoryIsActive
                    End If

                    'Execute Query
                    scCmd.ExecuteNonQuery()
                End Using

                scConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventory.Update: Error updating record in table ""iInventory"": " & ex.Message, ex)
        End Try
    End Sub

    Friend Overloads Shared Sub Update( _
        ByVal lngInventoryID As Long, _
        ByVal ParamArray aspParams() As SqlClient.SqlParameter)
        '*********************************************************
        'Update a record in the table "iInventory"
        '*********************************************************

        Dim strUpdateFields As New List(Of String)
        Dim strSql As String
        Dim p As SqlClient.SqlParameter

        Try
            ' Names are checked and the SET list is built before any connection is opened, so a
            ' bad name fails without touching the database.
            For Each p In aspParams
                ' The exception thrown for a name without '@' is caught by the general Catch
                ' below, so callers see it wrapped, with the Update prefix in front of this
                ' message.
                If p.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & p.ParameterName)
                Else
                    ' TrimStart strips the '@' to form the bracketed column name while the
                    ' original name stays as the placeholder, so @LocationID becomes [LocationID]
                    ' = @LocationID.
                    strUpdateFields.Add("[" & p.ParameterName.TrimStart("@"c) & "] = " & p.ParameterName)
                End If
            Next

            ' Fragments are joined with commas in the order the parameters were passed. With no
            ' parameters the SET list is empty, the statement is not valid SQL, and the server's
            ' error comes back wrapped in an ApplicationException.
            strSql = "UPDATE [iInventory] SET " & String.Join(", ", strUpdateFields.ToArray()) & " WHERE [InventoryID] = @InventoryID"

            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCmd As New SqlClient.SqlCommand(strSql, scConnection)
                    'Add parameters
                    scCmd.Parameters.Add("@InventoryID", System.Data.SqlDbType.BigInt).Value = lngInventoryID
                    ' AddRange attaches the caller's own SqlParameter objects with their types and
                    ' values; ADO.NET lets a parameter belong to one collection at a time, so
                    ' objects still held by another command's collection cannot be passed here.
                    scCmd.Parameters.AddRange(aspParams)

                    'Execute Query
                    scCmd.ExecuteNonQuery()
                End Using

                scConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventory.Update: Error updating record in table ""iInventory"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Full-row update on a connection the caller supplies, which must already be open and is left
    ''' open afterwards. No transaction is attached to the command, so it cannot run on a connection
    ''' that has a pending transaction.
    ''' </summary>
    Friend Overloads Shared Sub Update( _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal lngInventoryID As Long, _
        ByVal intInventoryMinStockQty As Integer, _
        ByVal intInventoryMaxStockQty As Integer, _
        ByVal intInventoryReorderStockQty As Integer, _
        ByVal intInventoryPackedQty As Integer, _
        ByVal lngItemID As Long, _
        ByVal blnInventoryItemTrackingSelect As Boolean, _
        ByVal intInventoryInStockQty As Integer, _
        ByVal lngLocationID As Long, _
        ByVal blnInventoryIsActive As System.Nullable(Of Boolean) _
        )
        '*********************************************************
        'Updates a record in the table "iInventory"
        '*********************************************************
        Dim strSql As String
        strSql = "UPDATE [iInventory] SET " & _
            "[InventoryMinStockQty] = @InventoryMinStockQty, [InventoryMaxStockQty] = @InventoryMaxStockQty, [InventoryReorderStockQty] = @InventoryReorderStockQty, [InventoryPackedQty] = @InventoryPackedQty, [ItemID] = @ItemID, [InventoryItemTrackingSelect] = @InventoryItemTrackingSelect, [InventoryInStockQty] = @InventoryInStockQty, [LocationID] = @LocationID, [InventoryIsActive] = @InventoryIsActive " & _
            "WHERE [InventoryID] = @InventoryID"

        Try
            ' The parameter set matches the self-contained Update, and the affected-row count is
            ' likewise ignored, so a missing InventoryID is not reported to the caller.
            Using scCmd As New SqlClient.SqlCommand(strSql, scConnection)
                'Add parameters
                scCmd.Parameters.Add("@InventoryID", System.Data.SqlDbType.BigInt).Value = lngInventoryID
                scCmd.Parameters.Add("@InventoryMinStockQty", System.Data.SqlDbType.Int).Value = intInventoryMinStockQty
                scCmd.Parameters.Add("@InventoryMaxStockQty", System.Data.SqlDbType.Int).Value = intInventoryMaxStockQty
                scCmd.Parameters.Add("@InventoryReorderStockQty", System.Data.SqlDbType.Int).Value = intInventoryReorderStockQty
                scCmd.Parameters.Add("@InventoryPackedQty", System.Data.SqlDbType.Int).Value = intInventoryPackedQty
                scCmd.Parameters.Add("@ItemID", System.Data.SqlDbType.BigInt).Value = lngItemID
                scCmd.Parameters.Add("@InventoryItemTrackingSelect", System.Data.SqlDbType.Bit).Value = blnInventoryItemTrackingSelect
                scCmd.Parameters.Add("@InventoryInStockQty", System.Data.SqlDbType.Int).Value = intInventoryInStockQty
                scCmd.Parameters.Add("@LocationID", System.Data.SqlDbType.BigInt).Value = lngLocationID

                If Not blnInventoryIsActive.HasValue Then
                    scCmd.Parameters.Add("@InventoryIsActive", System.Data.SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCmd.Parameters.Add("@InventoryIsActive", System.Data.SqlDbType.Bit).Value = blnInventoryIsActive
                End If

                'Execute Query
                scCmd.ExecuteNonQuery()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventory.Update: Error updating record in table ""iInventory"": " & ex.Message, ex)
        End Try
    End Sub


#End Region

End Class
