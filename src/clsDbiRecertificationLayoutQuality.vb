' Writes rows to and reads rows from the iRecertificationLayoutQuality table through parameterized
' ADO.NET commands, keyed by a GUID ID with a text value, an integer order and an active flag.
' Each insert and update comes in three connection modes: one opens its own connection from
' gConnectionString, one runs on an open connection the caller supplies, and one also enlists in
' the caller's transaction. Insert overloads that return a Guid create the key themselves, while
' the others take the key from the caller. Every method lets ThreadAbortException pass unchanged
' and wraps any other failure in an ApplicationException that names the method and table and keeps
' the original as its inner exception.
Option Strict On
Option Explicit On

Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiRecertificationLayoutQuality

#Region " Public Methods "

#Region " Insert Row Methods "

    ''' <summary>
    ''' Inserts one row on a private connection and returns the new key. The ID comes from
    ''' Guid.NewGuid and not from the database, so the caller learns it without a second query.
    ''' </summary>
    Friend Overloads Shared Function Insert( _
            ByVal strRecertificationLayoutQuality As String, _
            ByVal intRecertificationLayoutQualityOrder As Int32, _
            ByVal blnRecertificationLayoutQualityIsActive As Boolean _
            ) As Guid

        Dim strSQL As String

        Try

            ' The column list and the VALUES list must stay in the same order, because SQL Server
            ' pairs them by position. The named parameters below are matched by name, so the order
            ' of the Add calls does not matter.
            strSQL = "INSERT INTO [iRecertificationLayoutQuality] " & _
                "([RecertificationLayoutQualityID], " & _
                "[RecertificationLayoutQuality], " & _
                "[RecertificationLayoutQualityOrder], " & _
                "[RecertificationLayoutQualityIsActive]) " & _
                "VALUES (@RecertificationLayoutQualityID, " & _
                "@RecertificationLayoutQuality, " & _
                "@RecertificationLayoutQualityOrder, " & _
                "@RecertificationLayoutQualityIsActive)"

            ' The key is made before any database work. If the insert then fails, this value is
            ' dropped and never returned.
            Dim guidRecertificationLayoutQualityID As Guid = Guid.NewGuid()

            ' The connection belongs to this call alone and is disposed at End Using. Disposal
            ' also closes it on the exception path, where the explicit Close below is skipped.
            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    With scCommand.Parameters
                        .Add("@RecertificationLayoutQualityID", SqlDbType.UniqueIdentifier).Value = guidRecertificationLayoutQualityID
                        ' NVarChar is given no size, so the provider sizes the parameter from the
                        ' string passed in.
                        .Add("@RecertificationLayoutQuality", SqlDbType.NVarChar).Value = strRecertificationLayoutQuality
                        .Add("@RecertificationLayoutQualityOrder", SqlDbType.Int).Value = intRecertificationLayoutQualityOrder
                        ' A Boolean goes to a bit column as 1 for True and 0 for False.
                        .Add("@RecertificationLayoutQualityIsActive", SqlDbType.Bit).Value = blnRecertificationLayoutQualityIsActive
                    End With

                    ' The affected-row count is not checked. If the server rejects the row, the
                    ' error surfaces as a SqlException and is wrapped below.
                    scCommand.ExecuteNonQuery()
                End Using

                scConnection.Close()
            End Using

            Return guidRecertificationLayoutQualityID

        Catch thrExcept As Threading.ThreadAbortException

            ' A bare Throw keeps the abort and its stack as they are, so it is never wrapped in an
            ' ApplicationException. The runtime would re-raise a ThreadAbortException at the end
            ' of the catch block anyway.
            Throw

        Catch excError As Exception

            ' Any other failure, including a failed Open, is rewrapped with the method and table
            ' in the message. The original exception is kept as InnerException, so the SQL error
            ' details are not lost.
            Throw New ApplicationException(String.Concat("clsDbiRecertificationLayoutQuality.Insert: Error inserting record to table ""iRecertificationLayoutQuality"": ", excError.Message), excError)

        End Try

    End Function


    ''' <summary>
    ''' Same insert as the overload above, but the caller supplies the key. Nothing is returned
    ''' because the caller already holds it.
    ''' </summary>
    Friend Overloads Shared Sub Insert( _
            ByVal guidRecertificationLayoutQualityID As Guid, _
            ByVal strRecertificationLayoutQuality As String, _
            ByVal intRecertificationLayoutQualityOrder As Int32, _
            ByVal blnRecertificationLayoutQualityIsActive As Boolean _
            )

        Dim strSQL As String

        Try

            strSQL = "INSERT INTO [iRecertificationLayoutQuality] " & _
                "([RecertificationLayoutQualityID], " & _
                "[RecertificationLayoutQuality], " & _
                "[RecertificationLayoutQualityOrder], " & _
                "[RecertificationLayoutQualityIsActive]) " & _
                "VALUES (@RecertificationLayoutQualityID, " & _
                "@RecertificationLayoutQuality, " & _
                "@RecertificationLayoutQualityOrder, " & _
                "@RecertificationLayoutQualityIsActive)"

            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    With scCommand.Parameters
                        .Add("@RecertificationLayoutQualityID", SqlDbType.UniqueIdentifier).Value = guidRecertificationLayoutQualityID
                        .Add("@RecertificationLayoutQuality", SqlDbType.NVarChar).Value = strRecertificationLayoutQuality
                        .Add("@RecertificationLayoutQualityOrder", SqlDbType.Int).Value = intRecertificationLayoutQualityOrder
                        .Add("@RecertificationLayoutQualityIsActive", SqlDbType.Bit).Value = blnRecertificationLayoutQualityIsActive
                    End With

                    scCommand.ExecuteNonQuery()
                End Using

                scConnection.Close()
            End Using

        Catch thrExcept As Threading.ThreadAbortException

            Throw

        Catch excError As Exception

            Throw New ApplicationException(String.Concat("clsDbiRecertificationLayoutQuality.Insert: Error inserting record to table ""iRecertificationLayoutQuality"": ", excError.Message), excError)

        End Try

    End Sub


    ''' <summary>
    ''' Runs on a connection the caller owns. The connection must already be open, and this method
    ''' neither opens nor closes it, so several calls can share one connection.
    ''' </summary>
    Friend Overloads Shared Function Insert( _
            ByVal scConnection As SqlConnection, _
            ByVal strRecertificationLayoutQuality As String, _
            ByVal intRecertificationLayoutQualityOrder As Int32, _
            ByVal blnRecertificationLayoutQualityIsActive As Boolean _
            ) As Guid

        Dim strSQL As String

        Try

            strSQL = "INSERT INTO [iRecertificationLayoutQuality] " & _
                "([RecertificationLayoutQualityID], " & _
                "[RecertificationLayoutQuality], " & _
                "[RecertificationLayoutQualityOrder], " & _
                "[RecertificationLayoutQualityIsActive]) " & _
                "VALUES (@RecertificationLayoutQualityID, " & _
                "@RecertificationLayoutQuality, " & _
                "@RecertificationLayoutQualityOrder, " & _
                "@RecertificationLayoutQualityIsActive)"

            Dim guidRecertificationLayoutQualityID As Guid = Guid.NewGuid()

            ' Only the command is disposed here, and the connection stays open for the caller. If
            ' the connection has a local transaction in progress, SqlCommand requires its
            ' Transaction to be set, so such callers use the overloads that take a SqlTransaction.
            Using scCommand As New SqlCommand(strSQL, scConnection)
                With scCommand.Parameters
                    .Add("@RecertificationLayoutQualityID", SqlDbType.UniqueIdentifier).Value = guidRecertificationLayoutQualityID
                    .Add("@RecertificationLayoutQuality", SqlDbType.NVarChar).Value = strRecertificationLayoutQuality
                    .Add("@RecertificationLayoutQualityOrder", SqlDbType.Int).Value = intRecertificationLayoutQualityOrder
                    .Add("@RecertificationLayoutQualityIsActive", SqlDbType.Bit).Value = blnRecertificationLayoutQualityIsActive
                End With

                scCommand.ExecuteNonQuery()
            End Using

            Return guidRecertificationLayoutQualityID

        Catch thrExcept As Threading.ThreadAbortException

            Throw

        Catch excError As Exception

            Throw New ApplicationException(String.Concat("clsDbiRecertificationLayoutQuality.Insert: Error inserting record to table ""iRecertificationLayoutQuality"": ", excError.Message), excError)

        End Try

    End Function


    ''' <summary>
    ''' Uses the caller's open connection and the caller's key. Like the other connection overloads,
    ''' it leaves opening, closing and disposing the connection to the caller.
    ''' </summary>
    Friend Overloads Shared Sub Insert( _
            ByVal scConnection As SqlConnection, _
            ByVal guidRecertificationLayoutQualityID As Guid, _
            ByVal strRecertificationLayoutQuality As String, _
            ByVal intRecertificationLayoutQualityOrder As Int32, _
            ByVal blnRecertificationLayoutQualityIsActive As Boolean _
            )

        Dim strSQL As String

        Try

            strSQL = "INSERT INTO [iRecertificationLayoutQuality] " & _
                "([RecertificationLayoutQualityID], " & _
                "[RecertificationLayoutQuality], " & _
                "[RecertificationLayoutQualityOrder], " & _
                "[RecertificationLayoutQualityIsActive]) " & _
                "VALUES (@RecertificationLayoutQualityID, " & _
                "@RecertificationLayoutQuality, " & _
                "@RecertificationLayoutQualityOrder, " & _
                "@RecertificationLayoutQualityIsActive)"

            Using scCommand As New SqlCommand(strSQL, scConnection)
                With scCommand.Parameters
                    .Add("@RecertificationLayoutQualityID", SqlDbType.UniqueIdentifier).Value = guidRecertificationLayoutQualityID
                    .Add("@RecertificationLayoutQuality", SqlDbType.NVarChar).Value = strRecertificationLayoutQuality
                    .Add("@RecertificationLayoutQualityOrder", SqlDbType.Int).Value = intRecertificationLayoutQualityOrder
                    .Add("@RecertificationLayoutQualityIsActive", SqlDbType.Bit).Value = blnRecertificationLayoutQualityIsActive
                End With

                scCommand.ExecuteNonQuery()
            End Using

        Catch thrExcept As Threading.ThreadAbortException

            Throw

        Catch excError As Exception

            Throw New ApplicationException(String.Concat("clsDbiRecertificationLayoutQuality.Insert: Error inserting record to table ""iRecertificationLayoutQuality"": ", excError.Message), excError)

        End Try

    End Sub


    ''' <summary>
    ''' Inserts inside the caller's transaction and returns the generated key. The row becomes
    ''' permanent only when the caller commits, and a rollback removes it even though the key was
    ''' already returned.
    ''' </summary>
    Friend Overloads Shared Function Insert( _
            ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal strRecertificationLayoutQuality As String, _
            ByVal intRecertificationLayoutQualityOrder As Int32, _
            ByVal blnRecertificationLayoutQualityIsActive As Boolean _
            ) As Guid

        Dim strSQL As String

        Try

            strSQL = "INSERT INTO [iRecertificationLayoutQuality] " & _
                "([RecertificationLayoutQualityID], " & _
                "[RecertificationLayoutQuality], " & _
                "[RecertificationLayoutQualityOrder], " & _
                "[RecertificationLayoutQualityIsActive]) " & _
                "VALUES (@RecertificationLayoutQualityID, " & _
                "@RecertificationLayoutQuality, " & _
                "@RecertificationLayoutQualityOrder, " & _
                "@RecertificationLayoutQualityIsActive)"

            Dim guidRecertificationLayoutQualityID As Guid = Guid.NewGuid()

            ' Passing the transaction to the command enlists the insert in it. The transaction
            ' must belong to scConnection, or SqlCommand rejects it when executing.
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                With scCommand.Parameters
                    .Add("@RecertificationLayoutQualityID", SqlDbType.UniqueIdentifier).Value = guidRecertificationLayoutQualityID
                    .Add("@RecertificationLayoutQuality", SqlDbType.NVarChar).Value = strRecertificationLayoutQuality
                    .Add("@RecertificationLayoutQualityOrder", SqlDbType.Int).Value = intRecertificationLayoutQualityOrder
                    .Add("@RecertificationLayoutQualityIsActive", SqlDbType.Bit).Value = blnRecertificationLayoutQualityIsActive
                End With

                scCommand.ExecuteNonQuery()
            End Using

            Return guidRecertificationLayoutQualityID

        Catch thrExcept As Threading.ThreadAbortException

            Throw

        Catch excError As Exception

            ' A failure here does not roll back the transaction. The caller decides whether to
            ' roll back after catching the wrapped exception.
            Throw New ApplicationException(String.Concat("clsDbiRecertificationLayoutQuality.Insert: Error inserting record to table ""iRecertificationLayoutQuality"": ", excError.Message), excError)

        End Try

    End Function


    ''' <summary>
    ''' Transaction-bound insert with a caller-supplied key. Because the key is known beforehand,
    ''' other statements in the same transaction can use it before or after this call.
    ''' </summary>
    Friend Overloads Shared Sub Insert( _
            ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal guidRecertificationLayoutQualityID As Guid, _
            ByVal strRecertificationLayoutQuality As String, _
            ByVal intRecertificationLayoutQualityOrder As Int32, _
            ByVal blnRecertificationLayoutQualityIsActive As Boolean _
            )

        Dim strSQL As String

        Try

            strSQL = "INSERT INTO [iRecertificationLayoutQuality] " & _
                "([RecertificationLayoutQualityID], " & _
                "[RecertificationLayoutQuality], " & _
                "[RecertificationLayoutQualityOrder], " & _
                "[RecertificationLayoutQualityIsActive]) " & _
                "VALUES (@RecertificationLayoutQualityID, " & _
                "@RecertificationLayoutQuality, " & _
                "@RecertificationLayoutQualityOrder, " & _
                "@RecertificationLayoutQualityIsActive)"

            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                With scCommand.Parameters
                    .Add("@RecertificationLayoutQualityID", SqlDbType.UniqueIdentifier).Value = guidRecertificationLayoutQualityID
                    .Add("@RecertificationLayoutQuality", SqlDbType.NVarChar).Value = strRecertificationLayoutQuality
                    .Add("@RecertificationLayoutQualityOrder", SqlDbType.Int).Value = intRecertificationLayoutQualityOrder
                    .Add("@RecertificationLayoutQualityIsActive", SqlDbType.Bit).Value = blnRecertificationLayoutQualityIsActive
                End With

                scCommand.ExecuteNonQuery()
            End Using

        Catch thrExcept As Threading.ThreadAbortException

            Throw

        Catch excError As Exception

            Throw New ApplicationException(String.Concat("clsDbiRecertificationLayoutQuality.Insert: Error inserting record to table ""iRecertificationLayoutQuality"": ", excError.Message), excError)

        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Overwrites all three data columns of the row whose ID matches, on a private connection. If
    ''' no row has that ID, zero rows are affected; since the count is not checked, the call returns
    ''' without error.
    ''' </summary>
    Friend Overloads Shared Sub Update( _
            ByVal guidRecertificationLayoutQualityID As Guid, _
            ByVal strRecertificationLayoutQuality As String, _
            ByVal intRecertificationLayoutQualityOrder As Int32, _
            ByVal blnRecertificationLayoutQualityIsActive As Boolean _
            )

        Dim strSQL As String

        Try

            ' The WHERE clause limits the change to rows with the given ID. The ID column is not
            ' in the SET list, so it is never changed.
            strSQL = "UPDATE [iRecertificationLayoutQuality] " & _
                "SET [RecertificationLayoutQuality] = @RecertificationLayoutQuality, " & _
                "[RecertificationLayoutQualityOrder] = @RecertificationLayoutQualityOrder, " & _
                "[RecertificationLayoutQualityIsActive] = @RecertificationLayoutQualityIsActive " & _
                "WHERE [RecertificationLayoutQualityID] = @RecertificationLayoutQualityID"

            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    With scCommand.Parameters
                        .Add("@RecertificationLayoutQualityID", SqlDbType.UniqueIdentifier).Value = guidRecertificationLayoutQualityID
                        .Add("@RecertificationLayoutQuality", SqlDbType.NVarChar).Value = strRecertificationLayoutQuality
                        .Add("@RecertificationLayoutQualityOrder", SqlDbType.Int).Value = intRecertificationLayoutQualityOrder
                        .Add("@RecertificationLayoutQualityIsActive", SqlDbType.Bit).Value = blnRecertificationLayoutQualityIsActive
                    End With

                    scCommand.ExecuteNonQuery()
                End Using

                scConnection.Close()
            End Using

        Catch thrExcept As Threading.ThreadAbortException

            Throw

        Catch excError As Exception

            Throw New ApplicationException(String.Concat("clsDbiRecertificationLayoutQuality.Update: Error updating record in table ""iRecertificationLayoutQuality"": ", excError.Message), excError)

        End Try

    End Sub


    ''' <summary>
    ''' Updates only the columns named by the given parameters. Each parameter name, minus its
    ''' leading @, is used as the column name, so callers build SqlParameter objects named after the
    ''' columns they want to change.
    ''' </summary>
    Friend Overloads Shared Sub Update( _
            ByVal guidRecertificationLayoutQualityID As Guid, _
            ByVal ParamArray aspParams() As SqlParameter _
            )

        Dim lstParams As New List(Of String)
        Dim strSQL As String

        Try

            ' Example: parameters @RecertificationLayoutQualityOrder and
            ' @RecertificationLayoutQualityIsActive produce the SET list
            ' [RecertificationLayoutQualityOrder] = @RecertificationLayoutQualityOrder,
            ' [RecertificationLayoutQualityIsActive] = @RecertificationLayoutQualityIsActive.
            For Each spParam As SqlParameter In aspParams
                ' The name serves both as the column and as the placeholder, and without the @ the
                ' right-hand side would be read as a column reference. The ApplicationException
                ' thrown here is caught by the general handler below, so the caller receives it
                ' wrapped inside another ApplicationException with the Update prefix.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException(String.Concat("Parameter name missing leading '@'. Parameter: ", spParam.ParameterName))
                End If
                ' TrimStart removes every leading @, not just one. The bracketed name is not
                ' otherwise checked, so it must be a real column of the table or the server
                ' rejects the statement.
                lstParams.Add(String.Concat("[", _
                        spParam.ParameterName.TrimStart(CChar("@")), _
                        "] = ", _
                        spParam.ParameterName))
            Next

            ' With an empty parameter array, the SET list is empty and the text reads SET followed
            ' directly by WHERE. The server rejects that statement, and the error reaches the
            ' caller wrapped.
            strSQL = "UPDATE [iRecertificationLayoutQuality] " & _
                    "SET " & String.Join(", ", lstParams.ToArray()) & " " & _
                    "WHERE [RecertificationLayoutQualityID] = @RecertificationLayoutQualityID"

            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' This method adds the key parameter itself, so callers supply only the
                    ' columns to change.
                    scCommand.Parameters.Add("@RecertificationLayoutQualityID", SqlDbType.UniqueIdentifier).Value = guidRecertificationLayoutQualityID
                    ' AddRange attaches the caller's SqlParameter objects to this command.
                    ' SqlParameterCollection throws if a parameter already belongs to another
                    ' collection, so parameter objects still attached to another command are not
                    ' accepted here.
                    scCommand.Parameters.AddRange(aspParams)
                    scCommand.ExecuteNonQuery()
                End Using

                scConnection.Close()
            End Using

        Catch thrExcept As Threading.ThreadAbortException

            Throw

        Catch excError As Exception

            Throw New ApplicationException(String.Concat("clsDbiRecertificationLayoutQuality.Update: Error updating record in table ""iRecertificationLayoutQuality"": ", excError.Message), excError)

        End Try

    End Sub


    ''' <summary>
    ''' Full-row update on the caller's open connection. The connection's lifetime stays with the
    ''' caller.
    ''' </summary>
    Friend Overloads Shared Sub Update( _
            ByVal scConnection As SqlConnection, _
            ByVal guidRecertificationLayoutQualityID As Guid, _
            ByVal strRecertificationLayoutQuality As String, _
            ByVal intRecertificationLayoutQualityOrder As Int32, _
            ByVal blnRecertificationLayoutQualityIsActive As Boolean _
            )

        Dim strSQL As String

        Try

            strSQL = "UPDATE [iRecertificationLayoutQuality] " & _
                "SET [RecertificationLayoutQuality] = @RecertificationLayoutQuality, " & _
                "[RecertificationLayoutQualityOrder] = @RecertificationLayoutQualityOrder, " & _
                "[RecertificationLayoutQualityIsActive] = @RecertificationLayoutQualityIsActive " & _
                "WHERE [RecertificationLayoutQualityID] = @RecertificationLayoutQualityID"

            ' Same SQL as the private-connection full update; only the connection handling
            ' differs.
            Using scCommand As New SqlCommand(strSQL, scConnection)
                With scCommand.Parameters
                    .Add("@RecertificationLayoutQualityID", SqlDbType.UniqueIdentifier).Value = guidRecertificationLayoutQualityID
                    .Add("@RecertificationLayoutQuality", SqlDbType.NVarChar).Value = strRecertificationLayoutQuality
                    .Add("@RecertificationLayoutQualityOrder", SqlDbType.Int).Value = intRecertificationLayoutQualityOrder
                    .Add("@RecertificationLayoutQualityIsActive", SqlDbType.Bit).Value = blnRecertificationLayoutQualityIsActive
                End With

                scCommand.ExecuteNonQuery()
            End Using

        Catch thrExcept As Threading.ThreadAbortException

            Throw

        Catch excError As Exception

            Throw New ApplicationException(String.Concat("clsDbiRecertificationLayoutQuality.Update: Error updating record in table ""iRecertificationLayoutQuality"": ", excError.Message), excError)

        End Try

    End Sub


    ''' <summary>
    ''' Partial-column update on the caller's open connection. It builds its SET list from parameter
    ''' names the same way as the private-connection version.
    ''' </summary>
    Friend Overloads Shared Sub Update( _
            ByVal scConnection As SqlConnection, _
            ByVal guidRecertificationLayoutQualityID As Guid, _
            ByVal ParamArray aspParams() As SqlParameter _
            )

        Dim lstParams As New List(Of String)
        Dim strSQL As String

        Try

            ' Every parameter is checked before any SQL runs, so a bad name stops the call with
            ' nothing sent to the server.
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException(String.Concat("Parameter name missing leading '@'. Parameter: ", spParam.ParameterName))
                End If
                lstParams.Add(String.Concat("[", _
                        spParam.ParameterName.TrimStart(CChar("@")), _
                        "] = ", _
                        spParam.ParameterName))
            Next

            ' The key placeholder is fixed in the WHERE clause. It is filled by the parameter
            ' added right after the command is created.
            strSQL = "UPDATE [iRecertificationLayoutQuality] " & _
                    "SET " & String.Join(", ", lstParams.ToArray()) & " " & _
                    "WHERE [RecertificationLayoutQualityID] = @RecertificationLayoutQualityID"

            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.Add("@RecertificationLayoutQualityID", SqlDbType.UniqueIdentifier).Value = guidRecertificationLayoutQualityID
                scCommand.Parameters.AddRange(aspParams)
                scCommand.ExecuteNonQuery()
            End Using

        Catch thrExcept As Threading.ThreadAbortException

            Throw

        Catch excError As Exception

            Throw New ApplicationException(String.Concat("clsDbiRecertificationLayoutQuality.Update: Error updating record in table ""iRecertificationLayoutQuality"": ", excError.Message), excError)

        End Try

    End Sub


    ''' <summary>
    ''' Full-row update enlisted in the caller's transaction. Nothing is committed here, so the
    ''' change is final only when the caller commits.
    ''' </summary>
    Friend Overloads Shared Sub Update( _
            ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal guidRecertificationLayoutQualityID As Guid, _
            ByVal strRecertificationLayoutQuality As String, _
            ByVal intRecertificationLayoutQualityOrder As Int32, _
            ByVal blnRecertificationLayoutQualityIsActive As Boolean _
            )

        Dim strSQL As String

        Try

            strSQL = "UPDATE [iRecertificationLayoutQuality] " & _
                "SET [RecertificationLayoutQuality] = @RecertificationLayoutQuality, " & _
                "[RecertificationLayoutQualityOrder] = @RecertificationLayoutQualityOrder, " & _
                "[RecertificationLayoutQualityIsActive] = @RecertificationLayoutQualityIsActive " & _
                "WHERE [RecertificationLayoutQualityID] = @RecertificationLayoutQualityID"

            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                With scCommand.Parameters
                    .Add("@RecertificationLayoutQualityID", SqlDbType.UniqueIdentifier).Value = guidRecertificationLayoutQualityID
                    .Add("@RecertificationLayoutQuality", SqlDbType.NVarChar).Value = strRecertificationLayoutQuality
                    .Add("@RecertificationLayoutQualityOrder", SqlDbType.Int).Value = intRecertificationLayoutQualityOrder
                    .Add("@RecertificationLayoutQualityIsActive", SqlDbType.Bit).Value = blnRecertificationLayoutQualityIsActive
                End With

                scCommand.ExecuteNonQuery()
            End Using

        Catch thrExcept As Threading.ThreadAbortException

            Throw

        Catch excError As Exception

            Throw New ApplicationException(String.Concat("clsDbiRecertificationLayoutQuality.Update: Error updating record in table ""iRecertificationLayoutQuality"": ", excError.Message), excError)

        End Try

    End Sub


    ''' <summary>
    ''' Partial-column update inside the caller's transaction. It combines the name-driven SET list
    ''' with transaction enlistment.
    ''' </summary>
    Friend Overloads Shared Sub Update( _
            ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal guidRecertificationLayoutQualityID As Guid, _
            ByVal ParamArray aspParams() As SqlParameter _
            )

        Dim lstParams As New List(Of String)
        Dim strSQL As String

        Try

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException(String.Concat("Parameter name missing leading '@'. Parameter: ", spParam.ParameterName))
                End If
                lstParams.Add(String.Concat("[", _
                        spParam.ParameterName.TrimStart(CChar("@")), _
                        "] = ", _
                        spParam.ParameterName))
            Next

            strSQL = "UPDATE [iRecertificationLayoutQuality] " & _
                    "SET " & String.Join(", ", lstParams.ToArray()) & " " & _
                    "WHERE [RecertificationLayoutQualityID] = @RecertificationLayoutQualityID"

            ' The command runs on the given connection and transaction. As with the other
            ' transaction overloads, the connection must be open and the transaction must belong
            ' to it.
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.Add("@RecertificationLayoutQualityID", SqlDbType.UniqueIdentifier).Value = guidRecertificationLayoutQualityID
                scCommand.Parameters.AddRange(aspParams)
                scCommand.ExecuteNonQuery()
            End Using

        Catch thrExcept As Threading.ThreadAbortException

            Throw

        Catch excError As Exception

            Throw New ApplicationException(String.Concat("clsDbiRecertificationLayoutQuality.Update: Error updating record in table ""iRecertificationLayoutQuality"": ", excError.Message), excError)

        End Try

    End Sub

#Region " GetDataRow Methods "

    ''' <summary>
    ''' Returns the first row the server sends back from the whole table, or Nothing when the table
    ''' is empty. No filter is applied, so all rows are loaded into memory before one is picked.
    ''' </summary>
    Friend Shared Function GetDataRow() As clsDriRecertificationLayoutQuality

        Dim driReturn As clsDriRecertificationLayoutQuality = Nothing
        Dim strSQL As String

        Try

            ' The query has no ORDER BY, so SQL Server does not define which row comes first, and
            ' the row returned can change between calls.
            strSQL = "SELECT [RecertificationLayoutQualityID], " & _
                    "[RecertificationLayoutQuality], " & _
                    "[RecertificationLayoutQualityOrder], " & _
                    "[RecertificationLayoutQualityIsActive] " & _
                    "FROM [iRecertificationLayoutQuality]"

            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        ' Filling a typed table lets a row be cast to the typed row class below.
                        ' The adapter maps result columns to table columns by name.
                        Using dtiTable As New clsDtiRecertificationLayoutQuality
                            sdaAdapter.Fill(dtiTable)
                            ' An empty result leaves driReturn as Nothing, and the caller must
                            ' check for that before use.
                            If dtiTable.Rows.Count > 0 Then
                                ' DirectCast requires the row to be a
                                ' clsDriRecertificationLayoutQuality. A row of any other type
                                ' raises InvalidCastException, which the handler below wraps.
                                driReturn = DirectCast(dtiTable.Rows(0), clsDriRecertificationLayoutQuality)
                            End If
                        End Using
                    End Using
                End Using

                scConnection.Close()
            End Using

            ' The returned row is still attached to the typed table filled above, even though that
            ' table's Using block has ended.
            Return driReturn

        Catch thrExcept As Threading.ThreadAbortException

            Throw

        Catch excError As Exception

            Throw New ApplicationException(String.Concat("clsDbiRecertificationLayoutQuality.GetDataRow: Error retrieving data from table ""iRecertificationLayoutQuality"": ", excError.Message), excError)

        End Try

    End Function

#End Region

#End Region

End Class
