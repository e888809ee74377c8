' Writes rows to the iInventoryNewItem table through parameterised INSERT and UPDATE statements
' run on SQL Server via SqlClient. The Insert overloads vary along two lines: whether the database
' assigns the key and the method reads it back with SELECT @@Identity, or the caller passes
' InventoryNewItemID and nothing is returned; and whether the method opens its own connection from
' ApplicationVariables.gConnectionString, uses an open connection the caller owns, or uses that
' connection together with a caller-owned transaction. The Update overloads either set every
' column or build the SET clause from caller-supplied SqlParameter objects, on their own
' connection or the caller's. Every method handles errors the same way: a ThreadAbortException is
' rethrown unchanged, and any other exception is wrapped in an ApplicationException that names the
' method and the table.
Option Explicit On
Option Infer Off

Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiInventoryNewItem

#Region "Public Insert Methods"

    '    Insert Method #1: Returns the ID number of the record inserted

    Friend Shared Function Insert( _
    ByVal dtInventoryNewItemDate As Date, _
    ByVal strInventoryNewItemUserName As String, _
    ByVal strInventoryNewItemItemNo As String, _
    ByVal strInventoryNewItemAltItemNo As String, _
    ByVal strInventoryNewItemDescription As String, _
    ByVal decInventoryNewItemCostPrice As Decimal, _
    ByVal decInventoryNewItemSalePrice As Decimal) As Long

        ' Everything inside this Try, from opening the connection to converting the new key, can
        ' fail. Catch clauses are tested in order, so the ThreadAbortException clause must stay
        ' above the general Exception clause or it would never be reached.
        Try

            ' Define the query text
            Dim strInsert As String = _
                "INSERT INTO [iInventoryNewItem] (" & _
                "[InventoryNewItemDate], " & _
                "[InventoryNewItemUserName], " & _
                "[InventoryNewItemItemNo], " & _
                "[InventoryNewItemAltItemNo], " & _
                "[InventoryNewItemDescription], " & _
                "[InventoryNewItemCostPrice], " & _
                "[InventoryNewItemSalePrice]" & _
                ") VALUES (" & _
                "@InventoryNewItemDate, " & _
                "@InventoryNewItemUserName, " & _
                "@InventoryNewItemItemNo, " & _
                "@InventoryNewItemAltItemNo, " & _
                "@InventoryNewItemDescription, " & _
                "@InventoryNewItemCostPrice, " & _
                "@InventoryNewItemSalePrice" & _
                ")"

            ' This method owns the connection. The Using block disposes it even when an exception
            ' skips the explicit Close further down.
            Using scConn As New SqlConnection(ApplicationVariables.gConnectionString)

                ' Open database connection
                scConn.Open()

                ' Run the insert
                Using scCmd As New SqlCommand(strInsert, scConn)

                    ' Define parameters and set values
                    scCmd.Parameters.Add("@InventoryNewItemDate", SqlDbType.DateTime).Value = dtInventoryNewItemDate
                    ' No size is given for NVarChar, so SqlClient takes the size from the string
                    ' supplied.
                    scCmd.Parameters.Add("@InventoryNewItemUserName", SqlDbType.NVarChar).Value = strInventoryNewItemUserName
                    ' A Nothing string leaves the parameter Value null, which SqlClient treats as
                    ' a parameter that was never supplied. The statement then fails and reaches
                    ' the caller as the wrapped ApplicationException.
                    scCmd.Parameters.Add("@InventoryNewItemItemNo", SqlDbType.NVarChar).Value = strInventoryNewItemItemNo
                    scCmd.Parameters.Add("@InventoryNewItemAltItemNo", SqlDbType.NVarChar).Value = strInventoryNewItemAltItemNo
                    scCmd.Parameters.Add("@InventoryNewItemDescription", SqlDbType.NVarChar).Value = strInventoryNewItemDescription
                    ' The money type keeps four decimal places and has a fixed range, so a Decimal
                    ' outside that range makes the command fail.
                    scCmd.Parameters.Add("@InventoryNewItemCostPrice", SqlDbType.Money).Value = decInventoryNewItemCostPrice
                    ' SqlClient binds these parameters by name, not by position. Each name must
                    ' match its @ placeholder in strInsert exactly, but the order of the Add calls
                    ' does not matter.
                    scCmd.Parameters.Add("@InventoryNewItemSalePrice", SqlDbType.Money).Value = decInventoryNewItemSalePrice

                    ' Execute the Insert command
                    scCmd.ExecuteNonQuery()

                End Using

                ' Return the ID of the record inserted
                Using scCmd As New SqlCommand("SELECT @@Identity", scConn)
                    ' @@Identity returns the last identity value made in this connection's
                    ' session, so it has to run on the same open connection straight after the
                    ' INSERT. SQL Server returns it as a numeric, which CType turns into a Long;
                    ' for example, 42 becomes 42L. If the session made no identity value,
                    ' ExecuteScalar returns DBNull and the cast throws, which the catch below
                    ' wraps.
                    Insert = CType(scCmd.ExecuteScalar, Long)
                End Using

                ' Close the database connection
                scConn.Close()

            End Using

        Catch thrExc As Threading.ThreadAbortException

            ' Rethrowing with a bare Throw keeps the original exception type and stack trace, so
            ' callers still see a thread abort and not an ApplicationException.
            Throw

        Catch excError As Exception

            ' The original exception is kept as InnerException, so callers can still inspect the
            ' SqlException and its error number behind the summary message.
            Throw New ApplicationException( _
                "clsDbiInventoryNewItem.Insert: Error inserting record to table ""iInventoryNewItem"": " & _
                excError.Message, _
                excError)

        End Try

    End Function

    '    Insert Method #2: Returns nothing

    Friend Shared Sub Insert( _
    ByVal lngInventoryNewItemID As Long, _
    ByVal dtInventoryNewItemDate As Date, _
    ByVal strInventoryNewItemUserName As String, _
    ByVal strInventoryNewItemItemNo As String, _
    ByVal strInventoryNewItemAltItemNo As String, _
    ByVal strInventoryNewItemDescription As String, _
    ByVal decInventoryNewItemCostPrice As Decimal, _
    ByVal decInventoryNewItemSalePrice As Decimal)

        ' The caller supplies the key value here, so nothing is read back afterwards and no second
        ' query is run.
        Try

            ' Define the query text
            Dim strInsert As String = _
                "INSERT INTO [iInventoryNewItem] (" & _
                "[InventoryNewItemID], " & _
                "[InventoryNewItemDate], " & _
                "[InventoryNewItemUserName], " & _
                "[InventoryNewItemItemNo], " & _
                "[InventoryNewItemAltItemNo], " & _
                "[InventoryNewItemDescription], " & _
                "[InventoryNewItemCostPrice], " & _
                "[InventoryNewItemSalePrice]" & _
                ") VALUES (" & _
                "@InventoryNewItemID, " & _
                "@InventoryNewItemDate, " & _
                "@InventoryNewItemUserName, " & _
                "@InventoryNewItemItemNo, " & _
                "@InventoryNewItemAltItemNo, " & _
                "@InventoryNewItemDescription, " & _
                "@InventoryNewItemCostPrice, " & _
                "@InventoryNewItemSalePrice" & _
                ")"

            ' As in the first overload, the connection is opened, used and disposed entirely
            ' within this call.
            Using scConn As New SqlConnection(ApplicationVariables.gConnectionString)

                ' Open database connection
                scConn.Open()

                ' Run the insert
                Using scCmd As New SqlCommand(strInsert, scConn)

                    ' Define parameters and set values
                    scCmd.Parameters.Add("@InventoryNewItemID", SqlDbType.BigInt).Value = lngInventoryNewItemID
                    ' SqlDbType.DateTime accepts only dates from 1753 onward. An unset Date (1
                    ' January of year 1) is therefore out of range and the insert fails.
                    scCmd.Parameters.Add("@InventoryNewItemDate", SqlDbType.DateTime).Value = dtInventoryNewItemDate
                    ' The string columns follow the same rules as in the first overload: size
                    ' taken from the value, and a Nothing value fails the statement.
                    scCmd.Parameters.Add("@InventoryNewItemUserName", SqlDbType.NVarChar).Value = strInventoryNewItemUserName
                    scCmd.Parameters.Add("@InventoryNewItemItemNo", SqlDbType.NVarChar).Value = strInventoryNewItemItemNo
                    scCmd.Parameters.Add("@InventoryNewItemAltItemNo", SqlDbType.NVarChar).Value = strInventoryNewItemAltItemNo
                    scCmd.Parameters.Add("@InventoryNewItemDescription", SqlDbType.NVarChar).Value = strInventoryNewItemDescription
                    scCmd.Parameters.Add("@InventoryNewItemCostPrice", SqlDbType.Money).Value = decInventoryNewItemCostPrice
                    ' The two prices use the same money type, so both have the same four-decimal
                    ' precision and range.
                    scCmd.Parameters.Add("@InventoryNewItemSalePrice", SqlDbType.Money).Value = decInventoryNewItemSalePrice

                    ' Execute the Insert command
                    scCmd.ExecuteNonQuery()

                End Using

                ' Close the database connection
                scConn.Close()

            End Using

        Catch thrExc As Threading.ThreadAbortException

            ' Passed on unchanged for the same reason as in the first overload.
            Throw

        Catch excError As Exception

            ' The message matches the other Insert overloads word for word, so the text alone does
            ' not show which overload failed; the stack trace does.
            Throw New ApplicationException( _
                "clsDbiInventoryNewItem.Insert: Error inserting record to table ""iInventoryNewItem"": " & _
                excError.Message, _
                excError)

        End Try

    End Sub

    '    Insert Method #3: Returns the ID number of the record inserted, and requires an ongoing SqlClient.SqlConnection to be supplied

    Friend Shared Function Insert( _
    ByVal scConnection As SqlClient.SqlConnection, _
    ByVal dtInventoryNewItemDate As Date, _
    ByVal strInventoryNewItemUserName As String, _
    ByVal strInventoryNewItemItemNo As String, _
    ByVal strInventoryNewItemAltItemNo As String, _
    ByVal strInventoryNewItemDescription As String, _
    ByVal decInventoryNewItemCostPrice As Decimal, _
    ByVal decInventoryNewItemSalePrice As Decimal) As Long

        ' The caller's scConnection must already be open. This method never opens, closes or
        ' disposes it, so its lifetime stays with the caller and several calls can share it.
        Try

            ' Define the query text
            Dim strInsert As String = _
                "INSERT INTO [iInventoryNewItem] (" & _
                "[InventoryNewItemDate], " & _
                "[InventoryNewItemUserName], " & _
                "[InventoryNewItemItemNo], " & _
                "[InventoryNewItemAltItemNo], " & _
                "[InventoryNewItemDescription], " & _
                "[InventoryNewItemCostPrice], " & _
                "[InventoryNewItemSalePrice]" & _
                ") VALUES (" & _
                "@InventoryNewItemDate, " & _
                "@InventoryNewItemUserName, " & _
                "@InventoryNewItemItemNo, " & _
                "@InventoryNewItemAltItemNo, " & _
                "@InventoryNewItemDescription, " & _
                "@InventoryNewItemCostPrice, " & _
                "@InventoryNewItemSalePrice" & _
                ")"

            ' Run the insert
            Using scCmd As New SqlCommand(strInsert, scConnection)

                ' Define parameters and set values
                scCmd.Parameters.Add("@InventoryNewItemDate", SqlDbType.DateTime).Value = dtInventoryNewItemDate
                ' A closed or disposed scConnection makes the command fail here, and the failure
                ' is wrapped like any other.
                scCmd.Parameters.Add("@InventoryNewItemUserName", SqlDbType.NVarChar).Value = strInventoryNewItemUserName
                scCmd.Parameters.Add("@InventoryNewItemItemNo", SqlDbType.NVarChar).Value = strInventoryNewItemItemNo
                scCmd.Parameters.Add("@InventoryNewItemAltItemNo", SqlDbType.NVarChar).Value = strInventoryNewItemAltItemNo
                scCmd.Parameters.Add("@InventoryNewItemDescription", SqlDbType.NVarChar).Value = strInventoryNewItemDescription
                scCmd.Parameters.Add("@InventoryNewItemCostPrice", SqlDbType.Money).Value = decInventoryNewItemCostPrice
                ' Binding works by name, as in the first overload, so the order of the Add calls
                ' does not affect the statement.
                scCmd.Parameters.Add("@InventoryNewItemSalePrice", SqlDbType.Money).Value = decInventoryNewItemSalePrice

                ' Execute the Insert command
                scCmd.ExecuteNonQuery()

            End Using

            ' Return the ID of the record inserted
            Using scCmd As New SqlCommand("SELECT @@Identity", scConnection)
                ' The key can only be read back this way because the INSERT and the SELECT share
                ' the caller's connection. If that connection has a pending local transaction,
                ' SqlClient rejects commands that are not enlisted in it; the transaction
                ' overloads cover that case.
                Insert = CType(scCmd.ExecuteScalar, Long)
            End Using

        Catch thrExc As Threading.ThreadAbortException

            ' Thread aborts pass straight through, and the caller's connection is left as it was.
            Throw

        Catch excError As Exception

            ' When this throws, the caller's connection stays open; the caller decides whether to
            ' keep using it.
            Throw New ApplicationException( _
                "clsDbiInventoryNewItem.Insert: Error inserting record to table ""iInventoryNewItem"": " & _
                excError.Message, _
                excError)

        End Try

    End Function

    '    Insert Method #4: Returns nothing, and requires an ongoing SqlClient.SqlConnection to be supplied

    Friend Shared Sub Insert( _
    ByVal scConnection As SqlClient.SqlConnection, _
    ByVal lngInventoryNewItemID As Long, _
    ByVal dtInventoryNewItemDate As Date, _
    ByVal strInventoryNewItemUserName As String, _
    ByVal strInventoryNewItemItemNo As String, _
    ByVal strInventoryNewItemAltItemNo As String, _
    ByVal strInventoryNewItemDescription As String, _
    ByVal decInventoryNewItemCostPrice As Decimal, _
    ByVal decInventoryNewItemSalePrice As Decimal)

        ' This variant takes both the caller's open connection and a caller-supplied key, so it
        ' runs one statement and returns nothing.
        Try

            ' Define the query text
            Dim strInsert As String = _
                "INSERT INTO [iInventoryNewItem] (" & _
                "[InventoryNewItemID], " & _
                "[InventoryNewItemDate], " & _
                "[InventoryNewItemUserName], " & _
                "[InventoryNewItemItemNo], " & _
                "[InventoryNewItemAltItemNo], " & _
                "[InventoryNewItemDescription], " & _
                "[InventoryNewItemCostPrice], " & _
                "[InventoryNewItemSalePrice]" & _
                ") VALUES (" & _
                "@InventoryNewItemID, " & _
                "@InventoryNewItemDate, " & _
                "@InventoryNewItemUserName, " & _
                "@InventoryNewItemItemNo, " & _
                "@InventoryNewItemAltItemNo, " & _
                "@InventoryNewItemDescription, " & _
                "@InventoryNewItemCostPrice, " & _
                "@InventoryNewItemSalePrice" & _
                ")"

            ' Run the insert
            Using scCmd As New SqlCommand(strInsert, scConnection)

                ' Define parameters and set values
                scCmd.Parameters.Add("@InventoryNewItemID", SqlDbType.BigInt).Value = lngInventoryNewItemID
                ' Same DateTime range rule: dates before 1753 fail.
                scCmd.Parameters.Add("@InventoryNewItemDate", SqlDbType.DateTime).Value = dtInventoryNewItemDate
                scCmd.Parameters.Add("@InventoryNewItemUserName", SqlDbType.NVarChar).Value = strInventoryNewItemUserName
                scCmd.Parameters.Add("@InventoryNewItemItemNo", SqlDbType.NVarChar).Value = strInventoryNewItemItemNo
                ' An empty string is sent as an empty value, unlike Nothing, which fails the
                ' statement.
                scCmd.Parameters.Add("@InventoryNewItemAltItemNo", SqlDbType.NVarChar).Value = strInventoryNewItemAltItemNo
                scCmd.Parameters.Add("@InventoryNewItemDescription", SqlDbType.NVarChar).Value = strInventoryNewItemDescription
                scCmd.Parameters.Add("@InventoryNewItemCostPrice", SqlDbType.Money).Value = decInventoryNewItemCostPrice
                ' SqlClient binds by name here too, so the order of these Add calls does not
                ' matter.
                scCmd.Parameters.Add("@InventoryNewItemSalePrice", SqlDbType.Money).Value = decInventoryNewItemSalePrice

                ' Execute the Insert command
                scCmd.ExecuteNonQuery()

            End Using

        Catch thrExc As Threading.ThreadAbortException

            ' Thread aborts are not wrapped.
            Throw

        Catch excError As Exception

            ' The connection is neither closed nor rolled back on failure; recovery is left to the
            ' caller.
            Throw New ApplicationException( _
                "clsDbiInventoryNewItem.Insert: Error inserting record to table ""iInventoryNewItem"": " & _
                excError.Message, _
                excError)

        End Try

    End Sub

    '    Insert Method #5: Returns the ID number of the record inserted, and requires a SqlClient.SqlTransaction object to be supplied

    Friend Shared Function Insert( _
    ByVal scConnection As SqlClient.SqlConnection, _
    ByVal stTransaction As SqlClient.SqlTransaction, _
    ByVal dtInventoryNewItemDate As Date, _
    ByVal strInventoryNewItemUserName As String, _
    ByVal strInventoryNewItemItemNo As String, _
    ByVal strInventoryNewItemAltItemNo As String, _
    ByVal strInventoryNewItemDescription As String, _
    ByVal decInventoryNewItemCostPrice As Decimal, _
    ByVal decInventoryNewItemSalePrice As Decimal) As Long

        ' Both commands in this overload are enlisted in stTransaction, which must belong to
        ' scConnection. The row becomes permanent only when the caller commits, and a rollback
        ' removes it. This method never commits or rolls back itself.
        Try

            ' Define the query text
            Dim strInsert As String = _
                "INSERT INTO [iInventoryNewItem] (" & _
                "[InventoryNewItemDate], " & _
                "[InventoryNewItemUserName], " & _
                "[InventoryNewItemItemNo], " & _
                "[InventoryNewItemAltItemNo], " & _
                "[InventoryNewItemDescription], " & _
                "[InventoryNewItemCostPrice], " & _
                "[InventoryNewItemSalePrice]" & _
                ") VALUES (" & _
                "@InventoryNewItemDate, " & _
                "@InventoryNewItemUserName, " & _
                "@InventoryNewItemItemNo, " & _
                "@InventoryNewItemAltItemNo, " & _
                "@InventoryNewItemDescription, " & _
                "@InventoryNewItemCostPrice, " & _
                "@InventoryNewItemSalePrice" & _
                ")"

            ' Run the insert
            Using scCmd As New SqlCommand(strInsert, scConnection, stTransaction)

                ' Define parameters and set values
                scCmd.Parameters.Add("@InventoryNewItemDate", SqlDbType.DateTime).Value = dtInventoryNewItemDate
                ' The parameter rules match the other overloads; only the transaction enlistment
                ' differs.
                scCmd.Parameters.Add("@InventoryNewItemUserName", SqlDbType.NVarChar).Value = strInventoryNewItemUserName
                scCmd.Parameters.Add("@InventoryNewItemItemNo", SqlDbType.NVarChar).Value = strInventoryNewItemItemNo
                scCmd.Parameters.Add("@InventoryNewItemAltItemNo", SqlDbType.NVarChar).Value = strInventoryNewItemAltItemNo
                scCmd.Parameters.Add("@InventoryNewItemDescription", SqlDbType.NVarChar).Value = strInventoryNewItemDescription
                scCmd.Parameters.Add("@InventoryNewItemCostPrice", SqlDbType.Money).Value = decInventoryNewItemCostPrice
                ' If any parameter fails to convert, the transaction stays open for the caller to
                ' roll back.
                scCmd.Parameters.Add("@InventoryNewItemSalePrice", SqlDbType.Money).Value = decInventoryNewItemSalePrice

                ' Execute the Insert command
                scCmd.ExecuteNonQuery()

            End Using

            ' Return the ID of the record inserted
            Using scCmd As New SqlCommand("SELECT @@Identity", scConnection, stTransaction)
                ' Reading @@Identity inside the same transaction returns the key of the row just
                ' inserted, even before commit. The caller can use it for dependent rows in the
                ' same transaction.
                Insert = CType(scCmd.ExecuteScalar, Long)
            End Using

        Catch thrExc As Threading.ThreadAbortException

            ' Thread aborts are rethrown unchanged, and the transaction is left to the caller.
            Throw

        Catch excError As Exception

            ' Wrapping keeps the SqlException as InnerException, so the caller can decide between
            ' rollback and retry.
            Throw New ApplicationException( _
                "clsDbiInventoryNewItem.Insert: Error inserting record to table ""iInventoryNewItem"": " & _
                excError.Message, _
                excError)

        End Try

    End Function

    '    Insert Method #6: Returns nothing, and requires a SqlClient.SqlTransaction object to be supplied

    Friend Shared Sub Insert( _
    ByVal scConnection As SqlClient.SqlConnection, _
    ByVal stTransaction As SqlClient.SqlTransaction, _
    ByVal lngInventoryNewItemID As Long, _
    ByVal dtInventoryNewItemDate As Date, _
    ByVal strInventoryNewItemUserName As String, _
    ByVal strInventoryNewItemItemNo As String, _
    ByVal strInventoryNewItemAltItemNo As String, _
    ByVal strInventoryNewItemDescription As String, _
    ByVal decInventoryNewItemCostPrice As Decimal, _
    ByVal decInventoryNewItemSalePrice As Decimal)

        ' The caller supplies the key and the transaction, so a single enlisted INSERT runs and
        ' nothing is returned.
        Try

            ' Define the query text
            Dim strInsert As String = _
                "INSERT INTO [iInventoryNewItem] (" & _
                "[InventoryNewItemID], " & _
                "[InventoryNewItemDate], " & _
                "[InventoryNewItemUserName], " & _
                "[InventoryNewItemItemNo], " & _
                "[InventoryNewItemAltItemNo], " & _
                "[InventoryNewItemDescription], " & _
                "[InventoryNewItemCostPrice], " & _
                "[InventoryNewItemSalePrice]" & _
                ") VALUES (" & _
                "@InventoryNewItemID, " & _
                "@InventoryNewItemDate, " & _
                "@InventoryNewItemUserName, " & _
                "@InventoryNewItemItemNo, " & _
                "@InventoryNewItemAltItemNo, " & _
                "@InventoryNewItemDescription, " & _
                "@InventoryNewItemCostPrice, " & _
                "@InventoryNewItemSalePrice" & _
                ")"

            ' Run the insert
            Using scCmd As New SqlCommand(strInsert, scConnection, stTransaction)

                ' Define parameters and set values
                scCmd.Parameters.Add("@InventoryNewItemID", SqlDbType.BigInt).Value = lngInventoryNewItemID
                ' DateTime range rule again: a Date before 1753 makes the command fail.
                scCmd.Parameters.Add("@InventoryNewItemDate", SqlDbType.DateTime).Value = dtInventoryNewItemDate
                scCmd.Parameters.Add("@InventoryNewItemUserName", SqlDbType.NVarChar).Value = strInventoryNewItemUserName
                scCmd.Parameters.Add("@InventoryNewItemItemNo", SqlDbType.NVarChar).Value = strInventoryNewItemItemNo
                ' The string columns go through the same NVarChar handling as in every other
                ' overload.
                scCmd.Parameters.Add("@InventoryNewItemAltItemNo", SqlDbType.NVarChar).Value = strInventoryNewItemAltItemNo
                scCmd.Parameters.Add("@InventoryNewItemDescription", SqlDbType.NVarChar).Value = strInventoryNewItemDescription
                scCmd.Parameters.Add("@InventoryNewItemCostPrice", SqlDbType.Money).Value = decInventoryNewItemCostPrice
                ' Money has four decimal places, as in the other overloads.
                scCmd.Parameters.Add("@InventoryNewItemSalePrice", SqlDbType.Money).Value = decInventoryNewItemSalePrice

                ' Execute the Insert command
                scCmd.ExecuteNonQuery()

            End Using

        Catch thrExc As Threading.ThreadAbortException

            ' Thread aborts are not wrapped.
            Throw

        Catch excError As Exception

            ' On failure the transaction is neither committed nor rolled back here.
            Throw New ApplicationException( _
                "clsDbiInventoryNewItem.Insert: Error inserting record to table ""iInventoryNewItem"": " & _
                excError.Message, _
                excError)

        End Try

    End Sub

#End Region

#Region "Public Update Methods"

    '    Update Method #1: Updates all fields

    Friend Shared Sub Update( _
    ByVal lngInventoryNewItemID As Long, _
    ByVal dtInventoryNewItemDate As Date, _
    ByVal strInventoryNewItemUserName As String, _
    ByVal strInventoryNewItemItemNo As String, _
    ByVal strInventoryNewItemAltItemNo As String, _
    ByVal strInventoryNewItemDescription As String, _
    ByVal decInventoryNewItemCostPrice As Decimal, _
    ByVal decInventoryNewItemSalePrice As Decimal)

        ' Every non-key column is overwritten, so the caller must pass the current values of
        ' fields it means to keep. If no row has the given ID, ExecuteNonQuery reports zero rows,
        ' which is ignored, so no error is raised.
        Try

            ' Build the query text
            Dim strUpdate As String = _
                "UPDATE [iInventoryNewItem] SET " & _
                "[InventoryNewItemDate] = @InventoryNewItemDate, " & _
                "[InventoryNewItemUserName] = @InventoryNewItemUserName, " & _
                "[InventoryNewItemItemNo] = @InventoryNewItemItemNo, " & _
                "[InventoryNewItemAltItemNo] = @InventoryNewItemAltItemNo, " & _
                "[InventoryNewItemDescription] = @InventoryNewItemDescription, " & _
                "[InventoryNewItemCostPrice] = @InventoryNewItemCostPrice, " & _
                "[InventoryNewItemSalePrice] = @InventoryNewItemSalePrice" & _
                " WHERE [InventoryNewItemID] = @InventoryNewItemID"

            ' This method owns its connection, as the first Insert overload does.
            Using scConn As New SqlConnection(ApplicationVariables.gConnectionString)

                ' Open database connection
                scConn.Open()

                ' Run the update
                Using scCmd As New SqlCommand(strUpdate, scConn)

                    ' Define parameters and set values
                    scCmd.Parameters.Add("@InventoryNewItemID", SqlDbType.BigInt).Value = lngInventoryNewItemID
                    ' @InventoryNewItemID is used only in the WHERE clause and picks which row is
                    ' changed; the key itself is never updated.
                    scCmd.Parameters.Add("@InventoryNewItemDate", SqlDbType.DateTime).Value = dtInventoryNewItemDate
                    scCmd.Parameters.Add("@InventoryNewItemUserName", SqlDbType.NVarChar).Value = strInventoryNewItemUserName
                    scCmd.Parameters.Add("@InventoryNewItemItemNo", SqlDbType.NVarChar).Value = strInventoryNewItemItemNo
                    ' A Nothing value makes the statement fail instead of clearing the column.
                    scCmd.Parameters.Add("@InventoryNewItemAltItemNo", SqlDbType.NVarChar).Value = strInventoryNewItemAltItemNo
                    scCmd.Parameters.Add("@InventoryNewItemDescription", SqlDbType.NVarChar).Value = strInventoryNewItemDescription
                    scCmd.Parameters.Add("@InventoryNewItemCostPrice", SqlDbType.Money).Value = decInventoryNewItemCostPrice
                    ' All seven SET placeholders and the key must be added; SqlClient fails the
                    ' command if any named placeholder is left unbound.
                    scCmd.Parameters.Add("@InventoryNewItemSalePrice", SqlDbType.Money).Value = decInventoryNewItemSalePrice

                    ' Execute the Update command
                    scCmd.ExecuteNonQuery()

                End Using

                ' Close the database connection
                scConn.Close()

            End Using

        Catch thrExc As Threading.ThreadAbortException

            ' Thread aborts are rethrown unchanged.
            Throw

        Catch excError As Exception

            ' The Update message has the same fixed text for every Update overload.
            Throw New ApplicationException( _
                "clsDbiInventoryNewItem.Update: Error updating record in table ""iInventoryNewItem"": " & _
                excError.Message, _
                excError)

        End Try

    End Sub

    '    Update Method #2: Does a partial update

    Friend Shared Sub Update( _
        ByVal lngInventoryNewItemID As Long, _
        ByVal ParamArray aspParams() As SqlClient.SqlParameter)

        ' Only the columns named by aspParams are changed. Each parameter's name, without the @,
        ' is used as the column name, so each name must spell a real column.
        Try

            ' Build the UPDATE query.
            Dim lstParams As New List(Of String)

            ' Each parameter becomes one assignment in the SET clause, in the order given.
            For Each spParam As SqlClient.SqlParameter In aspParams
                ' The leading @ is required because the same name is used both as the placeholder
                ' and, once stripped, as the column.
                If Not spParam.ParameterName.StartsWith("@") Then
                    ' This exception is thrown inside the Try, so the general Catch below wraps
                    ' it. The caller receives an ApplicationException whose InnerException is this
                    ' one.
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' For example, a parameter named @InventoryNewItemSalePrice becomes
                ' "[InventoryNewItemSalePrice] = @InventoryNewItemSalePrice". TrimStart removes
                ' every leading @, so "@@X" maps to column X.
                lstParams.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next

            ' With an empty aspParams the SET clause is empty, the SQL is invalid, and the server
            ' error comes back wrapped. A parameter named @InventoryNewItemID would clash with the
            ' key parameter added below.
            Dim strUpdate As String = _
                "UPDATE [iInventoryNewItem] SET " & _
                String.Join(", ", lstParams.ToArray) & _
                " WHERE [InventoryNewItemID] = @InventoryNewItemID"

            ' The connection is owned here and disposed by Using.
            Using scConn As New SqlConnection(ApplicationVariables.gConnectionString)

                ' Open database connection
                scConn.Open()

                ' Run the update
                Using scCmd As New SqlCommand(strUpdate, scConn)

                    ' Define parameters and set values
                    scCmd.Parameters.Add("@InventoryNewItemID", SqlDbType.BigInt).Value = lngInventoryNewItemID
                    ' The caller's SqlParameter objects are attached as they are, so their types,
                    ' sizes and values are used as given. A SqlParameter can belong to only one
                    ' command's collection, so the same instances cannot be passed to a second
                    ' call.
                    scCmd.Parameters.AddRange(aspParams)

                    ' Execute the Update command
                    scCmd.ExecuteNonQuery()

                End Using

                ' Close the database connection
                scConn.Close()

            End Using

        Catch thrExc As Threading.ThreadAbortException

            ' Thread aborts are rethrown unchanged.
            Throw

        Catch excError As Exception

            ' Both the missing-@ check and server errors end up here and are reported with the
            ' same message prefix.
            Throw New ApplicationException( _
                "clsDbiInventoryNewItem.Update: Error updating record in table ""iInventoryNewItem"": " & _
                excError.Message, _
                excError)

        End Try

    End Sub

    '    Update Method #3: Requires an ongoing SqlClient.SqlConnection to be supplied,
    '                      Updates all fields

    Friend Shared Sub Update( _
    ByVal scConnection As SqlClient.SqlConnection, _
    ByVal lngInventoryNewItemID As Long, _
    ByVal dtInventoryNewItemDate As Date, _
    ByVal strInventoryNewItemUserName As String, _
    ByVal strInventoryNewItemItemNo As String, _
    ByVal strInventoryNewItemAltItemNo As String, _
    ByVal strInventoryNewItemDescription As String, _
    ByVal decInventoryNewItemCostPrice As Decimal, _
    ByVal decInventoryNewItemSalePrice As Decimal)

        ' The caller's scConnection must already be open and is left open afterwards. Every
        ' non-key column is overwritten, and an unmatched ID changes nothing without raising an
        ' error.
        Try

            ' Build the query text
            Dim strUpdate As String = _
                "UPDATE [iInventoryNewItem] SET " & _
                "[InventoryNewItemDate] = @InventoryNewItemDate, " & _
                "[InventoryNewItemUserName] = @InventoryNewItemUserName, " & _
                "[InventoryNewItemItemNo] = @InventoryNewItemItemNo, " & _
                "[InventoryNewItemAltItemNo] = @InventoryNewItemAltItemNo, " & _
                "[InventoryNewItemDescription] = @InventoryNewItemDescription, " & _
                "[InventoryNewItemCostPrice] = @InventoryNewItemCostPrice, " & _
                "[InventoryNewItemSalePrice] = @InventoryNewItemSalePrice" & _
                " WHERE [InventoryNewItemID] = @InventoryNewItemID"

            ' Run the update
            Using scCmd As New SqlCommand(strUpdate, scConnection)

                ' Define parameters and set values
                scCmd.Parameters.Add("@InventoryNewItemID", SqlDbType.BigInt).Value = lngInventoryNewItemID
                ' DateTime parameters reject dates before 1753.
                scCmd.Parameters.Add("@InventoryNewItemDate", SqlDbType.DateTime).Value = dtInventoryNewItemDate
                scCmd.Parameters.Add("@InventoryNewItemUserName", SqlDbType.NVarChar).Value = strInventoryNewItemUserName
                scCmd.Parameters.Add("@InventoryNewItemItemNo", SqlDbType.NVarChar).Value = strInventoryNewItemItemNo
                ' A Nothing string fails the statement, as in the other overloads.
                scCmd.Parameters.Add("@InventoryNewItemAltItemNo", SqlDbType.NVarChar).Value = strInventoryNewItemAltItemNo
                scCmd.Parameters.Add("@InventoryNewItemDescription", SqlDbType.NVarChar).Value = strInventoryNewItemDescription
                scCmd.Parameters.Add("@InventoryNewItemCostPrice", SqlDbType.Money).Value = decInventoryNewItemCostPrice
                ' Every placeholder in strUpdate must be bound by name before ExecuteNonQuery
                ' runs.
                scCmd.Parameters.Add("@InventoryNewItemSalePrice", SqlDbType.Money).Value = decInventoryNewItemSalePrice

                ' Execute the Update command
                scCmd.ExecuteNonQuery()

            End Using

        Catch thrExc As Threading.ThreadAbortException

            ' Thread aborts are rethrown unchanged.
            Throw

        Catch excError As Exception

            ' The caller's connection is not touched on failure.
            Throw New ApplicationException( _
                "clsDbiInventoryNewItem.Update: Error updating record in table ""iInventoryNewItem"": " & _
                excError.Message, _
                excError)

        End Try

    End Sub

    '    Update Method #4: Requires an ongoing SqlClient.SqlConnection to be supplied,
    '                      Does a partial update

    Friend Shared Sub Update( _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal lngInventoryNewItemID As Long, _
        ByVal ParamArray aspParams() As SqlClient.SqlParameter)

        ' The SET clause is built from parameter names exactly as in the second Update overload,
        ' but the statement runs on the caller's open connection.
        Try

            ' Build the UPDATE query.
            Dim lstParams As New List(Of String)
            ' The order of aspParams sets the order of the assignments; each name must be a column
            ' name prefixed with @.
            For Each spParam As SqlClient.SqlParameter In aspParams
                ' A name without @ is rejected before any SQL is sent.
                If Not spParam.ParameterName.StartsWith("@") Then
                    ' Raised inside the Try, so it reaches the caller wrapped in a second
                    ' ApplicationException.
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' For example, @InventoryNewItemDescription becomes "[InventoryNewItemDescription]
                ' = @InventoryNewItemDescription".
                lstParams.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next

            ' An empty aspParams leaves the SET clause empty and the server rejects the statement.
            Dim strUpdate As String = _
                "UPDATE [iInventoryNewItem] SET " & _
                String.Join(", ", lstParams.ToArray) & _
                " WHERE [InventoryNewItemID] = @InventoryNewItemID"

            ' Run the update
            Using scCmd As New SqlCommand(strUpdate, scConnection)

                ' Define parameters and set values
                scCmd.Parameters.Add("@InventoryNewItemID", SqlDbType.BigInt).Value = lngInventoryNewItemID
                ' These parameter objects join this command's collection and cannot then be added
                ' to a second command.
                scCmd.Parameters.AddRange(aspParams)

                ' Execute the Update command
                scCmd.ExecuteNonQuery()

            End Using

        Catch thrExc As Threading.ThreadAbortException

            ' Thread aborts are rethrown unchanged.
            Throw

        Catch excError As Exception

            ' The original error stays available through InnerException.
            Throw New ApplicationException( _
                "clsDbiInventoryNewItem.Update: Error updating record in table ""iInventoryNewItem"": " & _
                excError.Message, _
                excError)

        End Try

    End Sub

#End Region

End Class
