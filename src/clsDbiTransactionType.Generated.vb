' Reads and writes rows of the iTransactionType table through parameterized SqlClient commands,
' offering insert, update and single-row select operations as shared members of the partial class.
' Insert and update come in three forms: one that opens its own connection from
' ApplicationVariables.gConnectionString, one that runs on a connection the caller supplies, and
' one that also puts the command in a caller's SqlTransaction. Inserts either let the server
' assign iTransactionTypeID and read it back with SELECT @@Identity on the same connection, or
' write an explicit ID. The update and select variants that take SqlParameter arrays build their
' column lists from the parameter names. Apart from ThreadAbortException, failures are rethrown as
' an ApplicationException that names the method and table and keeps the original exception as
' InnerException.
Option Strict On
Option Explicit On

Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiTransactionType

    Friend Shared Function Insert(ByVal striTransactionTypeNo As String, ByVal striTransactionTypeDescription As String) As Long

        Try
            'This function runs the "INSERT INTO" query and writes the values to the table
            Dim strSQL As String = "INSERT INTO [iTransactionType] ([iTransactionTypeNo], [iTransactionTypeDescription]) VALUES (@iTransactionTypeNo, @iTransactionTypeDescription)"

            'Create the connection in a Using block to ensure that all resources are cleaned up
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                ' The connection must be open before either command runs. Both commands below
                ' reuse it, which is what lets @@Identity see this insert.
                scConnection.Open()

                'Insert the record and retrieve the newly created iTransactionTypeID
                Using cmdSqlCe As New SqlClient.SqlCommand(strSQL, scConnection)
                    ' No size is given for NVarChar, so SqlClient sizes the parameter from the
                    ' string's length. If Nothing is passed, Value stays unset and SqlClient
                    ' treats the parameter as not supplied. The command then fails, and the error
                    ' comes out as the ApplicationException below.
                    cmdSqlCe.Parameters.Add("@iTransactionTypeNo", SqlDbType.NVarChar).Value = CType(striTransactionTypeNo, String)
                    cmdSqlCe.Parameters.Add("@iTransactionTypeDescription", SqlDbType.NVarChar).Value = CType(striTransactionTypeDescription, String)
                    cmdSqlCe.ExecuteNonQuery()
                End Using

                ' @@Identity is scoped to the session, so it must run on the same open connection
                ' as the insert. On a fresh connection it would return NULL.
                Using cmdIdent As New SqlClient.SqlCommand("SELECT @@Identity", scConnection)
                    ' If the session has no identity value, the scalar is DBNull and the
                    ' conversion throws; that error is wrapped below.
                    Insert = CType(cmdIdent.ExecuteScalar(), Long)
                End Using

                scConnection.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            ' ThreadAbortException is rethrown as it is, so the general handler below does not
            ' wrap it.
            Throw

        Catch ex As Exception
            ' Wraps any other failure and keeps the original as InnerException. The message is
            ' prefixed with the method and table so the caller can tell which statement failed.
            Throw New ApplicationException("clsDbiTransactionType.Insert: Error inserting record to table ""iTransactionType"": " & ex.Message, ex)

        End Try
    End Function

    ''' <summary>
    ''' Inserts a row with a caller-chosen iTransactionTypeID on its own connection and returns
    ''' nothing. If the key column is an identity column, the server accepts an explicit value only
    ''' while IDENTITY_INSERT is on for the table in this session, and this method does not turn it
    ''' on.
    ''' </summary>
    Friend Shared Sub Insert(ByVal lngiTransactionTypeID As Long, ByVal striTransactionTypeNo As String, ByVal striTransactionTypeDescription As String)

        Try
            'This function runs the "INSERT INTO" query and writes the values to the table
            Dim strSQL As String = "INSERT INTO [iTransactionType] ([iTransactionTypeID], [iTransactionTypeNo], [iTransactionTypeDescription]) VALUES (@iTransactionTypeID, @iTransactionTypeNo, @iTransactionTypeDescription)"

            'Create the connection in a Using block to ensure that all resources are cleaned up
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using cmdSqlCe As New SqlClient.SqlCommand(strSQL, scConnection)
                    ' BigInt matches the Long key type that every method here uses for
                    ' iTransactionTypeID.
                    cmdSqlCe.Parameters.Add("@iTransactionTypeID", SqlDbType.BigInt).Value = CType(lngiTransactionTypeID, Long)
                    cmdSqlCe.Parameters.Add("@iTransactionTypeNo", SqlDbType.NVarChar).Value = CType(striTransactionTypeNo, String)
                    cmdSqlCe.Parameters.Add("@iTransactionTypeDescription", SqlDbType.NVarChar).Value = CType(striTransactionTypeDescription, String)
                    cmdSqlCe.ExecuteNonQuery()
                End Using

                scConnection.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransactionType.Insert: Error inserting record to table ""iTransactionType"": " & ex.Message, ex)

        End Try
    End Sub


    ''' <summary>
    ''' Same as the first Insert, but on a connection owned by the caller, which must already be
    ''' open. The method neither opens nor closes it, so the caller can run several statements on
    ''' one session.
    ''' </summary>
    Friend Shared Function Insert(ByVal scConnection As SqlClient.SqlConnection, ByVal striTransactionTypeNo As String, ByVal striTransactionTypeDescription As String) As Long

        Try
            'This function runs the "INSERT INTO" query and writes the values to the table
            Dim strSQL As String = "INSERT INTO [iTransactionType] ([iTransactionTypeNo], [iTransactionTypeDescription]) VALUES (@iTransactionTypeNo, @iTransactionTypeDescription)"

            Using cmdSqlCe As New SqlClient.SqlCommand(strSQL, scConnection)
                cmdSqlCe.Parameters.Add("@iTransactionTypeNo", SqlDbType.NVarChar).Value = CType(striTransactionTypeNo, String)
                cmdSqlCe.Parameters.Add("@iTransactionTypeDescription", SqlDbType.NVarChar).Value = CType(striTransactionTypeDescription, String)
                cmdSqlCe.ExecuteNonQuery()
            End Using

            'Insert the record and retrieve the newly created iTransactionTypeID
            Using cmdIdent As New SqlClient.SqlCommand("SELECT @@Identity", scConnection)
                ' Returns the identity last generated in the caller's session. That is this
                ' insert, because both commands run back to back on the same connection.
                Insert = CType(cmdIdent.ExecuteScalar(), Long)
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransactionType.Insert: Error inserting record to table ""iTransactionType"": " & ex.Message, ex)

        End Try
    End Function

    ''' <summary>
    ''' Explicit-key insert on the caller's open connection. The caller keeps ownership of the
    ''' connection and must close it.
    ''' </summary>
    Friend Shared Sub Insert(ByVal scConnection As SqlClient.SqlConnection, ByVal lngiTransactionTypeID As Long, ByVal striTransactionTypeNo As String, ByVal striTransactionTypeDescription As String)

        Try
            'This function runs the "INSERT INTO" query and writes the values to the table
            Dim strSQL As String = "INSERT INTO [iTransactionType] ([iTransactionTypeID], [iTransactionTypeNo], [iTransactionTypeDescription]) VALUES (@iTransactionTypeID, @iTransactionTypeNo, @iTransactionTypeDescription)"

            'Insert the record 
            Using cmdSqlCe As New SqlClient.SqlCommand(strSQL, scConnection)
                cmdSqlCe.Parameters.Add("@iTransactionTypeID", SqlDbType.BigInt).Value = CType(lngiTransactionTypeID, Long)
                cmdSqlCe.Parameters.Add("@iTransactionTypeNo", SqlDbType.NVarChar).Value = CType(striTransactionTypeNo, String)
                cmdSqlCe.Parameters.Add("@iTransactionTypeDescription", SqlDbType.NVarChar).Value = CType(striTransactionTypeDescription, String)
                cmdSqlCe.ExecuteNonQuery()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransactionType.Insert: Error inserting record to table ""iTransactionType"": " & ex.Message, ex)

        End Try
    End Sub


    Friend Shared Function Insert(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal striTransactionTypeNo As String, ByVal striTransactionTypeDescription As String) As Long

        Try
            'This function runs the "INSERT INTO" query and writes the values to the table
            Dim strSQL As String = "INSERT INTO [iTransactionType] ([iTransactionTypeNo], [iTransactionTypeDescription]) VALUES (@iTransactionTypeNo, @iTransactionTypeDescription)"

            Using cmdSqlCe As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                cmdSqlCe.Parameters.Add("@iTransactionTypeNo", SqlDbType.NVarChar).Value = CType(striTransactionTypeNo, String)
                cmdSqlCe.Parameters.Add("@iTransactionTypeDescription", SqlDbType.NVarChar).Value = CType(striTransactionTypeDescription, String)
                cmdSqlCe.ExecuteNonQuery()
            End Using

            'Insert the record and retrieve the newly created iTransactionTypeID
            Using cmdIdent As New SqlClient.SqlCommand("SELECT @@Identity", scConnection, stTransaction)
                ' The key is returned before the transaction is committed. If the caller later
                ' rolls back, the row it refers to no longer exists.
                Insert = CType(cmdIdent.ExecuteScalar(), Long)
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransactionType.Insert: Error inserting record to table ""iTransactionType"": " & ex.Message, ex)

        End Try
    End Function

    ''' <summary>
    ''' Explicit-key insert inside the caller's transaction; commit or rollback stays with the
    ''' caller.
    ''' </summary>
    Friend Shared Sub Insert(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal lngiTransactionTypeID As Long, ByVal striTransactionTypeNo As String, ByVal striTransactionTypeDescription As String)

        Try
            'This function runs the "INSERT INTO" query and writes the values to the table
            Dim strSQL As String = "INSERT INTO [iTransactionType] ([iTransactionTypeID], [iTransactionTypeNo], [iTransactionTypeDescription]) VALUES (@iTransactionTypeID, @iTransactionTypeNo, @iTransactionTypeDescription)"

            'Insert the record 
            Using cmdSqlCe As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                cmdSqlCe.Parameters.Add("@iTransactionTypeID", SqlDbType.BigInt).Value = CType(lngiTransactionTypeID, Long)
                cmdSqlCe.Parameters.Add("@iTransactionTypeNo", SqlDbType.NVarChar).Value = CType(striTransactionTypeNo, String)
                cmdSqlCe.Parameters.Add("@iTransactionTypeDescription", SqlDbType.NVarChar).Value = CType(striTransactionTypeDescription, String)
                cmdSqlCe.ExecuteNonQuery()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransactionType.Insert: Error inserting record to table ""iTransactionType"": " & ex.Message, ex)

        End Try
    End Sub


    ''' <summary>
    ''' Overwrites both text columns of the row whose iTransactionTypeID matches, using its own
    ''' connection. A key that matches no row changes nothing and raises no error, because the
    ''' affected-row count from ExecuteNonQuery is ignored.
    ''' </summary>
    Friend Shared Sub Update(ByVal lngiTransactionTypeID As Long, ByVal striTransactionTypeNo As String, ByVal striTransactionTypeDescription As String)

        Try
            'This function runs the "UPDATE" query and makes the changes to the database table
            Dim strSQL As String = "UPDATE [iTransactionType] SET [iTransactionTypeNo] = @iTransactionTypeNo, [iTransactionTypeDescription] = @iTransactionTypeDescription WHERE [iTransactionTypeID] = @iTransactionTypeID" 

            'Create the connection in a Using block to ensure that all resources are cleaned up
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using cmdSqlCe As New SqlClient.SqlCommand(strSQL, scConnection)
                    cmdSqlCe.Parameters.Add("@iTransactionTypeID", SqlDbType.BigInt).Value = CType(lngiTransactionTypeID, Long)
                    cmdSqlCe.Parameters.Add("@iTransactionTypeNo", SqlDbType.NVarChar).Value = CType(striTransactionTypeNo, String)
                    cmdSqlCe.Parameters.Add("@iTransactionTypeDescription", SqlDbType.NVarChar).Value = CType(striTransactionTypeDescription, String)
                    cmdSqlCe.ExecuteNonQuery()
                End Using

                scConnection.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransactionType.Update: Error updating record in table ""iTransactionType"": " & ex.Message, ex)

        End Try
    End Sub

    ''' <summary>
    ''' Updates only the columns named by the supplied parameters. Each parameter name, without its
    ''' leading '@', becomes the column name. Callers pass only the columns to change, because the
    ''' method adds the key parameter itself.
    ''' </summary>
    Friend Shared Sub Update(ByVal lngiTransactionTypeID As Long, ByVal ParamArray aspParams() As SqlClient.SqlParameter)

        ' Collects one "[column] = @column" assignment per supplied parameter.
        Dim lstFields As New List(Of String)

        Try
            For Each spParameter As SqlClient.SqlParameter In aspParams
                ' The '@' check makes the name usable both as a placeholder and, once trimmed, as
                ' the column name. A name without '@' throws here, and the general handler below
                ' then wraps that exception again.
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If

                ' Example: a parameter named "@iTransactionTypeNo" yields "[iTransactionTypeNo] =
                ' @iTransactionTypeNo". TrimStart removes every leading '@', not just the first.
                lstFields.Add("[" & spParameter.ParameterName.TrimStart("@"c) & "] = " & spParameter.ParameterName)
            Next

            ' Example: with @iTransactionTypeNo and @iTransactionTypeDescription, the text is
            ' "UPDATE [iTransactionType] SET [iTransactionTypeNo] = @iTransactionTypeNo,
            ' [iTransactionTypeDescription] = @iTransactionTypeDescription WHERE
            ' [iTransactionTypeID] = @iTransactionTypeID". With no parameters, the SET list is
            ' empty and the server rejects the statement, which comes out as the wrapped
            ' ApplicationException.
            Dim strSQL As String = "UPDATE [iTransactionType] SET " & String.Join(", ", lstFields.ToArray) & " WHERE [iTransactionTypeID] = @iTransactionTypeID"

            'Create the connection in a Using block to ensure that all resources are cleaned up
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using cmdSqlCe As New SqlClient.SqlCommand(strSQL, scConnection)
                    cmdSqlCe.Parameters.Add("@iTransactionTypeID", SqlDbType.BigInt).Value = CType(lngiTransactionTypeID, Long)
                    ' The caller's SqlParameter objects are added as they are, so their types and
                    ' values are used unchanged. Once they are in this command's collection, they
                    ' cannot be added to another command's collection.
                    cmdSqlCe.Parameters.AddRange(aspParams)
                    cmdSqlCe.ExecuteNonQuery()
                End Using

                scConnection.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransactionType.Update: Error updating record in table ""iTransactionType"": " & ex.Message, ex)

        End Try
    End Sub


    ''' <summary>
    ''' Fixed-column update on the caller's open connection, which the method leaves open.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, ByVal lngiTransactionTypeID As Long, ByVal striTransactionTypeNo As String, ByVal striTransactionTypeDescription As String)

        Try
            'This function runs the "UPDATE" query and makes the changes to the database table
            Dim strSQL As String = "UPDATE [iTransactionType] SET [iTransactionTypeNo] = @iTransactionTypeNo, [iTransactionTypeDescription] = @iTransactionTypeDescription WHERE [iTransactionTypeID] = @iTransactionTypeID" 

            'Update the record 
            Using cmdSqlCe As New SqlClient.SqlCommand(strSQL, scConnection)
                cmdSqlCe.Parameters.Add("@iTransactionTypeID", SqlDbType.BigInt).Value = CType(lngiTransactionTypeID, Long)
                cmdSqlCe.Parameters.Add("@iTransactionTypeNo", SqlDbType.NVarChar).Value = CType(striTransactionTypeNo, String)
                cmdSqlCe.Parameters.Add("@iTransactionTypeDescription", SqlDbType.NVarChar).Value = CType(striTransactionTypeDescription, String)
                cmdSqlCe.ExecuteNonQuery()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransactionType.Update: Error updating record in table ""iTransactionType"": " & ex.Message, ex)

        End Try
    End Sub

    ''' <summary>
    ''' Parameter-driven update on the caller's open connection. Column names come from the
    ''' parameter names, as in the overload that opens its own connection.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, ByVal lngiTransactionTypeID As Long, ByVal ParamArray aspParams() As SqlClient.SqlParameter)

        Dim lstFields As New List(Of String)

        Try
            For Each spParameter As SqlClient.SqlParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If

                lstFields.Add("[" & spParameter.ParameterName.TrimStart("@"c) & "] = " & spParameter.ParameterName)
            Next

            Dim strSQL As String = "UPDATE [iTransactionType] SET " & String.Join(", ", lstFields.ToArray) & " WHERE [iTransactionTypeID] = @iTransactionTypeID"

            'Update the record 
            Using cmdSqlCe As New SqlClient.SqlCommand(strSQL, scConnection)
                cmdSqlCe.Parameters.Add("@iTransactionTypeID", SqlDbType.BigInt).Value = CType(lngiTransactionTypeID, Long)
                cmdSqlCe.Parameters.AddRange(aspParams)
                cmdSqlCe.ExecuteNonQuery()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransactionType.Update: Error updating record in table ""iTransactionType"": " & ex.Message, ex)

        End Try
    End Sub


    ''' <summary>
    ''' Fixed-column update inside stTransaction; the caller's commit or rollback decides whether
    ''' the change is kept.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal lngiTransactionTypeID As Long, ByVal striTransactionTypeNo As String, ByVal striTransactionTypeDescription As String)

        Try
            'This function runs the "UPDATE" query and makes the changes to the database table
            Dim strSQL As String = "UPDATE [iTransactionType] SET [iTransactionTypeNo] = @iTransactionTypeNo, [iTransactionTypeDescription] = @iTransactionTypeDescription WHERE [iTransactionTypeID] = @iTransactionTypeID" 

            'Update the record 
            Using cmdSqlCe As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                cmdSqlCe.Parameters.Add("@iTransactionTypeID", SqlDbType.BigInt).Value = CType(lngiTransactionTypeID, Long)
                cmdSqlCe.Parameters.Add("@iTransactionTypeNo", SqlDbType.NVarChar).Value = CType(striTransactionTypeNo, String)
                cmdSqlCe.Parameters.Add("@iTransactionTypeDescription", SqlDbType.NVarChar).Value = CType(striTransactionTypeDescription, String)
                cmdSqlCe.ExecuteNonQuery()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransactionType.Update: Error updating record in table ""iTransactionType"": " & ex.Message, ex)

        End Try
    End Sub

    ''' <summary>
    ''' Parameter-driven update inside the caller's transaction. The key parameter and the caller's
    ''' parameters all run under stTransaction.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal lngiTransactionTypeID As Long, ByVal ParamArray aspParams() As SqlClient.SqlParameter)

        Dim lstFields As New List(Of String)

        Try
            For Each spParameter As SqlClient.SqlParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If

                lstFields.Add("[" & spParameter.ParameterName.TrimStart("@"c) & "] = " & spParameter.ParameterName)
            Next

            Dim strSQL As String = "UPDATE [iTransactionType] SET " & String.Join(", ", lstFields.ToArray) & " WHERE [iTransactionTypeID] = @iTransactionTypeID"

            'Update the record 
            Using cmdSqlCe As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                cmdSqlCe.Parameters.Add("@iTransactionTypeID", SqlDbType.BigInt).Value = CType(lngiTransactionTypeID, Long)
                cmdSqlCe.Parameters.AddRange(aspParams)
                cmdSqlCe.ExecuteNonQuery()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransactionType.Update: Error updating record in table ""iTransactionType"": " & ex.Message, ex)

        End Try
    End Sub

    ''' <summary>
    ''' Returns the first row of the whole table, or Nothing when the table is empty. The query has
    ''' no WHERE or ORDER BY, so the server decides which row comes first.
    ''' </summary>
    Friend Shared Function GetDataRow() As clsDbiTransactionType.clsDriTransactionType

        ' Presetting Nothing means an empty result returns Nothing rather than failing.
        GetDataRow = Nothing
        Try
            'This function controls the SELECT query to retrieve data from the database table
            Dim strSQL As String = "SELECT [iTransactionTypeID], [iTransactionTypeNo], [iTransactionTypeDescription] FROM [iTransactionType]"

            'Create the connection in a Using block to ensure that all resources are cleaned up
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using cmdSqlCe As New SqlClient.SqlCommand(strSQL, scConnection)
                    Using adpSqlCe As New SqlClient.SqlDataAdapter(cmdSqlCe)
                        ' The rows are filled into the typed table because the cast below expects
                        ' them to be clsDriTransactionType instances. The Using disposes the table
                        ' after the row reference has been taken.
                        Using dtData As New clsDbiTransactionType.clsDtiTransactionType
                            ' Fill loads every row the query returns, although only the first is
                            ' kept.
                            adpSqlCe.Fill(dtData)

                            'Get the data row to return
                            If dtData.Rows.Count > 0 Then GetDataRow = CType(dtData.Rows(0), clsDbiTransactionType.clsDriTransactionType)
                        End Using
                    End Using
                End Using

                scConnection.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransactionType.GetDataRow: Error retrieving data from table ""iTransactionType"": " & ex.Message, ex)

        End Try
    End Function

    ''' <summary>
    ''' Returns the first row whose columns equal all the supplied parameter values, or Nothing when
    ''' no row matches.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDbiTransactionType.clsDriTransactionType

        GetDataRow = Nothing
        Try
            Dim lstFields As New List(Of String)

            'This function controls the SELECT query to retrieve data from the database table
            Dim strSQL As String = "SELECT [iTransactionTypeID], [iTransactionTypeNo], [iTransactionTypeDescription] FROM [iTransactionType]"

            For Each spParameter As SqlClient.SqlParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If

                ' Trim removes '@' from both ends of the name, while the Update methods use
                ' TrimStart. For ordinary names such as "@iTransactionTypeNo", both give the same
                ' column name.
                lstFields.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
            Next

            ' Conditions are joined with AND, so every parameter must match. Example:
            ' "@iTransactionTypeNo" with value "A1" gives "... FROM [iTransactionType] WHERE
            ' [iTransactionTypeNo] = @iTransactionTypeNo". With no parameters, the WHERE clause is
            ' left out and the first row of the whole table is returned.
            If lstFields.Count > 0 Then strSQL &= " WHERE " & Join(lstFields.ToArray, " AND ")

            'Create the connection in a Using block to ensure that all resources are cleaned up
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using cmdSqlCe As New SqlClient.SqlCommand(strSQL, scConnection)
                    ' Adding the parameters binds each placeholder in the WHERE text to its value.
                    ' The objects join this command's collection, as in the Update overloads.
                    cmdSqlCe.Parameters.AddRange(aspParams)

                    Using adpSqlCe As New SqlClient.SqlDataAdapter(cmdSqlCe)
                        Using dtData As New clsDbiTransactionType.clsDtiTransactionType
                            adpSqlCe.Fill(dtData)

                            'Get the data row to return
                            If dtData.Rows.Count > 0 Then GetDataRow = CType(dtData.Rows(0), clsDbiTransactionType.clsDriTransactionType)
                        End Using
                    End Using
                End Using

                scConnection.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransactionType.GetDataRow: Error retrieving data from table ""iTransactionType"": " & ex.Message, ex)

        End Try
    End Function

    ''' <summary>
    ''' Works like the parameterized GetDataRow, except that a parameter holding a String is matched
    ''' with LIKE. The caller's value can therefore contain SQL wildcards such as '%' and '_', and
    ''' the method adds none of its own.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDbiTransactionType.clsDriTransactionType

        GetDataRowLike = Nothing
        Try
            Dim lstFields As New List(Of String)

            'This function controls the SELECT query to retrieve data from the database table
            Dim strSQL As String = "SELECT [iTransactionTypeID], [iTransactionTypeNo], [iTransactionTypeDescription] FROM [iTransactionType]"

            For Each spParameter As SqlClient.SqlParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If

                ' The choice depends on the runtime type of Value, not on the parameter's DbType.
                ' Example: "@iTransactionTypeDescription" with value "Pay%" gives
                ' "[iTransactionTypeDescription] LIKE @iTransactionTypeDescription", which matches
                ' descriptions starting with Pay. A Long value for "@iTransactionTypeID" gives an
                ' equality test instead. A string without wildcards therefore acts much like an
                ' exact match.
                If TypeOf spParameter.Value Is String Then
                    lstFields.Add("[" & spParameter.ParameterName.Trim("@"c) & "] LIKE " & spParameter.ParameterName)
                Else
                    lstFields.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
                End If
            Next

            ' LIKE and equality conditions are combined with AND; with no parameters, the whole
            ' table is queried.
            If lstFields.Count > 0 Then strSQL &= " WHERE " & Join(lstFields.ToArray, " AND ")

            'Create the connection in a Using block to ensure that all resources are cleaned up
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using cmdSqlCe As New SqlClient.SqlCommand(strSQL, scConnection)
                    cmdSqlCe.Parameters.AddRange(aspParams)

                    Using adpSqlCe As New SqlClient.SqlDataAdapter(cmdSqlCe)
                        Using dtData As New clsDbiTransactionType.clsDtiTransactionType
                            ' Only the first filled row is returned, so when a pattern matches
                            ' several rows the server's row order decides which one comes back.
                            adpSqlCe.Fill(dtData)

                            'Get the data row to return
                            If dtData.Rows.Count > 0 Then GetDataRowLike = CType(dtData.Rows(0), clsDbiTransactionType.clsDriTransactionType)
                        End Using
                    End Using
                End Using

                scConnection.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransactionType.GetDataRow: Error retrieving data from table ""iTransactionType"": " & ex.Message, ex)

        End Try
    End Function

End Class
