' Reads and writes rows of the xAttachmentType table, which has an AttachmentTypeID column and an
' AttachmentTypeDescription column, through shared Insert, Update, GetDataRow and GetDataRowLike
' overloads. Each operation comes in up to three connection styles. One opens and disposes its own
' connection from ApplicationVariables.gConnectionString, one runs on a caller-supplied connection
' it never opens or closes, and one also enlists the caller's SqlTransaction. Insert either lets
' the server assign the ID and reads it back with SELECT @@Identity on the same connection, or
' writes an explicit ID. The ParamArray overloads turn each SqlParameter name into a bracketed
' column name for the SET or WHERE clause. Every method rethrows ThreadAbortException unchanged
' and wraps any other exception in an ApplicationException that names the method and table.
Option Explicit On
Option Strict Off

Imports System
Imports System.Data
Imports System.Collections
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports Microsoft.VisualBasic

Partial Friend NotInheritable Class clsDbxAttachmentType

    ''' <summary>
    ''' Inserts a row with only the description and returns the ID the database generated, using a
    ''' private connection opened for this call.
    ''' </summary>
    Friend Shared Function Insert( _
            ByVal strAttachmentTypeDescription As String) _
            As Int64

        ' Leaves AttachmentTypeID out of the column list so the server supplies it; the Sub
        ' overloads that take lngAttachmentTypeID write it instead.
        Dim strQuery As String = _
                "INSERT INTO [xAttachmentType] " & _
                "([AttachmentTypeDescription]) " & _
                "VALUES " & _
                "(@AttachmentTypeDescription)"

        ' The insert and the identity read sit inside one Using on one connection. @@IDENTITY is
        ' per session, so reading it on another connection would not see the value from this
        ' insert.
        Try
            'connection
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                'create command
                Using scCommand As New SqlClient.SqlCommand(strQuery, scConnection)


                    ' The NVarChar parameter has no declared size, so SqlClient sizes it from the
                    ' string. A Nothing description leaves the parameter value unset, which
                    ' SqlClient reports as a missing parameter rather than sending NULL.
                    scCommand.Parameters.Add("@AttachmentTypeDescription", SqlDbType.NVarChar).Value = strAttachmentTypeDescription


                    scCommand.ExecuteNonQuery()
                End Using


                ' Runs on the same open connection right after the insert, so it returns the
                ' identity value generated in this session.
                Using scCommand As New SqlClient.SqlCommand("SELECT @@Identity", scConnection)

                    ' ExecuteScalar returns an Object; SQL Server gives @@IDENTITY as a numeric
                    ' value. Option Strict Off lets it be assigned to the Int64 result by an
                    ' implicit late-bound conversion, so a Decimal 42 becomes 42L.
                    Insert = scCommand.ExecuteScalar()

                End Using

                ' Explicit close before End Using; the Using disposal also closes the connection
                ' when an exception leaves the block early.
                scConnection.Close()
            End Using
        Catch saError As System.Threading.ThreadAbortException
            '*This error is thrown when using Response.Redirect
            '*in asp.net web applications.  See the link for more info.
            '*ex: http://support.microsoft.com/kb/312629
            Throw
        Catch Exp As Exception
            ' Wraps everything else, including SqlException and conversion errors, and keeps the
            ' original as InnerException. The message gets the method and table as a prefix,
            ' followed by the original text.
            Throw New ApplicationException("clsDbxAttachmentType.Insert: Error inserting record to table ""xAttachmentType"": " + Exp.Message, Exp)

        End Try

    End Function

    ''' <summary>
    ''' Inserts a row with a caller-chosen ID; nothing is returned because the caller already holds
    ''' the key.
    ''' </summary>
    Friend Shared Sub Insert( _
            ByVal lngAttachmentTypeID As Int64, _
            ByVal strAttachmentTypeDescription As String)

        Dim strQuery As String = _
                "INSERT INTO [xAttachmentType] " & _
                "([AttachmentTypeID], " & _
                "[AttachmentTypeDescription]) " & _
                "VALUES " & _
                "(@AttachmentTypeID, " & _
                "@AttachmentTypeDescription)"

        Try
            'connection
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                'create command
                Using scCommand As New SqlClient.SqlCommand(strQuery, scConnection)


                    ' BigInt matches the Int64 key, so the ID is sent without narrowing.
                    scCommand.Parameters.Add("@AttachmentTypeID", SqlDbType.BigInt).Value = lngAttachmentTypeID
                    scCommand.Parameters.Add("@AttachmentTypeDescription", SqlDbType.NVarChar).Value = strAttachmentTypeDescription


                    ' The row count is not checked; a failed insert shows up only through the
                    ' exception SqlClient raises.
                    scCommand.ExecuteNonQuery()
                End Using


                scConnection.Close()
            End Using
        Catch saError As System.Threading.ThreadAbortException
            '*This error is thrown when using Response.Redirect
            '*in asp.net web applications.  See the link for more info.
            '*ex: http://support.microsoft.com/kb/312629
            Throw
        Catch Exp As Exception
            Throw New ApplicationException("clsDbxAttachmentType.Insert: Error inserting record to table ""xAttachmentType"": " + Exp.Message, Exp)

        End Try

    End Sub

    ''' <summary>
    ''' Same as the description-only Insert, but runs on a connection the caller owns. That
    ''' connection must already be open, and it stays open afterwards because this overload neither
    ''' opens nor closes it.
    ''' </summary>
    Friend Shared Function Insert(ByVal scConnection As SqlConnection, _
            ByVal strAttachmentTypeDescription As String) _
            As Int64

        Dim strQuery As String = _
                "INSERT INTO [xAttachmentType] " & _
                "([AttachmentTypeDescription]) " & _
                "VALUES " & _
                "(@AttachmentTypeDescription)"

        'connection


        Try
            'create command
            Using scCommand As New SqlClient.SqlCommand(strQuery, scConnection)


                scCommand.Parameters.Add("@AttachmentTypeDescription", SqlDbType.NVarChar).Value = strAttachmentTypeDescription


                scCommand.ExecuteNonQuery()
            End Using


            ' Reuses the caller's connection so @@IDENTITY is read in the same session that ran
            ' the insert just above.
            Using scCommand As New SqlClient.SqlCommand("SELECT @@Identity", scConnection)

                Insert = scCommand.ExecuteScalar()

            End Using

        Catch saError As System.Threading.ThreadAbortException
            '*This error is thrown when using Response.Redirect
            '*in asp.net web applications.  See the link for more info.
            '*ex: http://support.microsoft.com/kb/312629
            Throw
        Catch Exp As Exception
            Throw New ApplicationException("clsDbxAttachmentType.Insert: Error inserting record to table ""xAttachmentType"": " + Exp.Message, Exp)

        End Try

    End Function

    ''' <summary>
    ''' Explicit-ID insert on a caller-owned open connection, which it leaves open.
    ''' </summary>
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, _
            ByVal lngAttachmentTypeID As Int64, _
            ByVal strAttachmentTypeDescription As String)

        Dim strQuery As String = _
                "INSERT INTO [xAttachmentType] " & _
                "([AttachmentTypeID], " & _
                "[AttachmentTypeDescription]) " & _
                "VALUES " & _
                "(@AttachmentTypeID, " & _
                "@AttachmentTypeDescription)"

        'connection


        Try
            'create command
            Using scCommand As New SqlClient.SqlCommand(strQuery, scConnection)


                scCommand.Parameters.Add("@AttachmentTypeID", SqlDbType.BigInt).Value = lngAttachmentTypeID
                scCommand.Parameters.Add("@AttachmentTypeDescription", SqlDbType.NVarChar).Value = strAttachmentTypeDescription


                scCommand.ExecuteNonQuery()
            End Using


        Catch saError As System.Threading.ThreadAbortException
            '*This error is thrown when using Response.Redirect
            '*in asp.net web applications.  See the link for more info.
            '*ex: http://support.microsoft.com/kb/312629
            Throw
        Catch Exp As Exception
            Throw New ApplicationException("clsDbxAttachmentType.Insert: Error inserting record to table ""xAttachmentType"": " + Exp.Message, Exp)

        End Try

    End Sub

    ''' <summary>
    ''' Description-only insert inside the caller's transaction; the returned ID belongs to a row
    ''' that disappears if the caller later rolls the transaction back.
    ''' </summary>
    Friend Shared Function Insert(ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal strAttachmentTypeDescription As String) _
            As Int64

        Dim strQuery As String = _
                "INSERT INTO [xAttachmentType] " & _
                "([AttachmentTypeDescription]) " & _
                "VALUES " & _
                "(@AttachmentTypeDescription)"

        'connection


        Try
            'create command
            Using scCommand As New SqlClient.SqlCommand(strQuery, scConnection, stTransaction)


                scCommand.Parameters.Add("@AttachmentTypeDescription", SqlDbType.NVarChar).Value = strAttachmentTypeDescription


                scCommand.ExecuteNonQuery()
            End Using


            ' The identity query must also carry stTransaction, because SqlClient refuses to run a
            ' command on a connection with a pending local transaction unless the command is
            ' enlisted in it.
            Using scCommand As New SqlClient.SqlCommand("SELECT @@Identity", scConnection, stTransaction)

                Insert = scCommand.ExecuteScalar()

            End Using

        Catch saError As System.Threading.ThreadAbortException
            '*This error is thrown when using Response.Redirect
            '*in asp.net web applications.  See the link for more info.
            '*ex: http://support.microsoft.com/kb/312629
            Throw
        Catch Exp As Exception
            Throw New ApplicationException("clsDbxAttachmentType.Insert: Error inserting record to table ""xAttachmentType"": " + Exp.Message, Exp)

        End Try

    End Function

    ''' <summary>
    ''' Explicit-ID insert enlisted in the caller's transaction; commit or rollback is left to the
    ''' caller.
    ''' </summary>
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal lngAttachmentTypeID As Int64, _
            ByVal strAttachmentTypeDescription As String)

        Dim strQuery As String = _
                "INSERT INTO [xAttachmentType] " & _
                "([AttachmentTypeID], " & _
                "[AttachmentTypeDescription]) " & _
                "VALUES " & _
                "(@AttachmentTypeID, " & _
                "@AttachmentTypeDescription)"

        'connection


        Try
            'create command
            Using scCommand As New SqlClient.SqlCommand(strQuery, scConnection, stTransaction)


                scCommand.Parameters.Add("@AttachmentTypeID", SqlDbType.BigInt).Value = lngAttachmentTypeID
                scCommand.Parameters.Add("@AttachmentTypeDescription", SqlDbType.NVarChar).Value = strAttachmentTypeDescription


                scCommand.ExecuteNonQuery()
            End Using


        Catch saError As System.Threading.ThreadAbortException
            '*This error is thrown when using Response.Redirect
            '*in asp.net web applications.  See the link for more info.
            '*ex: http://support.microsoft.com/kb/312629
            Throw
        Catch Exp As Exception
            Throw New ApplicationException("clsDbxAttachmentType.Insert: Error inserting record to table ""xAttachmentType"": " + Exp.Message, Exp)

        End Try

    End Sub


    ''' <summary>
    ''' Replaces the description of the row whose AttachmentTypeID matches, using a private
    ''' connection.
    ''' </summary>
    Friend Shared Sub Update( _
            ByVal lngAttachmentTypeID As Int64, _
            ByVal strAttachmentTypeDescription As String)

        Dim strQuery As String = _
                "UPDATE [xAttachmentType] SET " & _
                "[AttachmentTypeDescription] = @AttachmentTypeDescription " & _
                "WHERE [AttachmentTypeID] = @AttachmentTypeID"

        Try
            'connection
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                'create command
                Using scCommand As New SqlClient.SqlCommand(strQuery, scConnection)


                    scCommand.Parameters.Add("@AttachmentTypeID", SqlDbType.BigInt).Value = lngAttachmentTypeID
                    scCommand.Parameters.Add("@AttachmentTypeDescription", SqlDbType.NVarChar).Value = strAttachmentTypeDescription


                    ' The affected row count is discarded, so an ID that matches no row completes
                    ' without error.
                    scCommand.ExecuteNonQuery()
                End Using


                scConnection.Close()
            End Using
        Catch saError As System.Threading.ThreadAbortException
            '*This error is thrown when using Response.Redirect
            '*in asp.net web applications.  See the link for more info.
            '*ex: http://support.microsoft.com/kb/312629
            Throw
        Catch Exp As Exception
            Throw New ApplicationException("clsDbxAttachmentType.Update: Error updating record in table ""xAttachmentType"": " + Exp.Message, Exp)

        End Try

    End Sub


    ''' <summary>
    ''' Updates caller-chosen columns of one row. Each parameter's name, minus its leading '@', is
    ''' used as the column to set, so callers pick the columns by how they name the parameters.
    ''' </summary>
    Friend Shared Sub Update(ByVal lngAttachmentTypeID As Int64, ParamArray aspParams() As SqlClient.SqlParameter)

        ' Collects one "[column] = @param" fragment per parameter; they are later joined with
        ' commas into the SET clause.
        Dim lstrSetColumnPairs As New System.Collections.Generic.List(Of String)

        Try
            ' A parameter named "@AttachmentTypeDescription" yields "[AttachmentTypeDescription] =
            ' @AttachmentTypeDescription". TrimStart strips every leading '@', so "@@Col" would
            ' yield "[Col] = @@Col".
            For Each lspParam As SqlParameter In aspParams
                If Not lspParam.ParameterName.StartsWith("@") Then
                    ' This exception is thrown inside the Try, so the catch below wraps it again
                    ' and the caller sees it behind the "clsDbxAttachmentType.Update:" prefix.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & lspParam.ParameterName)
                End If
                'Makes the assumption the there is one leading @ in the parameter name
                lstrSetColumnPairs.Add("[" & lspParam.ParameterName.TrimStart("@"c) & "] = " & lspParam.ParameterName)
            Next

            ' Two parameters @A and @B give "UPDATE [xAttachmentType] SET [A] = @A, [B] = @B WHERE
            ' [AttachmentTypeID] = @AttachmentTypeID". The key always comes from
            ' lngAttachmentTypeID, not from aspParams.
            Dim strQuery As String = _
                    "UPDATE [xAttachmentType] SET " & _
                    String.Join(", ", lstrSetColumnPairs.ToArray) & " " & _
                    "WHERE [AttachmentTypeID] = @AttachmentTypeID"

            'connection
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                'create command
                Using scCommand As New SqlClient.SqlCommand(strQuery, scConnection)


                    ' The key parameter is added here by name, so aspParams must not also hold one
                    ' named @AttachmentTypeID, or the command would carry two parameters with the
                    ' same name.
                    scCommand.Parameters.Add("@AttachmentTypeID", SqlDbType.BigInt).Value = lngAttachmentTypeID
                    ' AddRange attaches the caller's own SqlParameter objects to this command.
                    ' SqlClient lets a parameter belong to only one collection at a time, so the
                    ' same instances cannot go into another command while attached here.
                    scCommand.Parameters.AddRange(aspParams)


                    scCommand.ExecuteNonQuery()
                End Using


                scConnection.Close()
            End Using
        Catch saError As System.Threading.ThreadAbortException
            '*This error is thrown when using Response.Redirect
            '*in asp.net web applications.  See the link for more info.
            '*ex: http://support.microsoft.com/kb/312629
            Throw
        Catch Exp As Exception
            Throw New ApplicationException("clsDbxAttachmentType.Update: Error updating record in table ""xAttachmentType"": " + Exp.Message, Exp)

        End Try

    End Sub

    ''' <summary>
    ''' Description-only update on the caller's open connection, which it leaves open.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
            ByVal lngAttachmentTypeID As Int64, _
            ByVal strAttachmentTypeDescription As String)

        Dim strQuery As String = _
                "UPDATE [xAttachmentType] SET " & _
                "[AttachmentTypeDescription] = @AttachmentTypeDescription " & _
                "WHERE [AttachmentTypeID] = @AttachmentTypeID"

        'connection


        Try
            'create command
            Using scCommand As New SqlClient.SqlCommand(strQuery, scConnection)


                scCommand.Parameters.Add("@AttachmentTypeID", SqlDbType.BigInt).Value = lngAttachmentTypeID
                scCommand.Parameters.Add("@AttachmentTypeDescription", SqlDbType.NVarChar).Value = strAttachmentTypeDescription


                scCommand.ExecuteNonQuery()
            End Using


        Catch saError As System.Threading.ThreadAbortException
            '*This error is thrown when using Response.Redirect
            '*in asp.net web applications.  See the link for more info.
            '*ex: http://support.microsoft.com/kb/312629
            Throw
        Catch Exp As Exception
            Throw New ApplicationException("clsDbxAttachmentType.Update: Error updating record in table ""xAttachmentType"": " + Exp.Message, Exp)

        End Try

    End Sub

    ''' <summary>
    ''' Column-by-name update on the caller's connection; it builds the SET clause the same way as
    ''' the private-connection overload.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
            ByVal lngAttachmentTypeID As Int64, _
            ParamArray aspParams() As SqlClient.SqlParameter)

        Dim lstrSetColumnPairs As New System.Collections.Generic.List(Of String)

        Try
            For Each lspParam As SqlParameter In aspParams
                If Not lspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & lspParam.ParameterName)
                End If
                'Makes the assumption the there is one leading @ in the parameter name
                lstrSetColumnPairs.Add("[" & lspParam.ParameterName.TrimStart("@"c) & "] = " & lspParam.ParameterName)
            Next

            ' The query text is complete before any command exists, so a bad parameter name fails
            ' before the caller's connection is used.
            Dim strQuery As String = _
                    "UPDATE [xAttachmentType] SET " & _
                    String.Join(", ", lstrSetColumnPairs.ToArray) & " " & _
                    "WHERE [AttachmentTypeID] = @AttachmentTypeID"

            'create command
            Using scCommand As New SqlClient.SqlCommand(strQuery, scConnection)


                scCommand.Parameters.Add("@AttachmentTypeID", SqlDbType.BigInt).Value = lngAttachmentTypeID
                scCommand.Parameters.AddRange(aspParams)


                scCommand.ExecuteNonQuery()
            End Using


        Catch saError As System.Threading.ThreadAbortException
            '*This error is thrown when using Response.Redirect
            '*in asp.net web applications.  See the link for more info.
            '*ex: http://support.microsoft.com/kb/312629
            Throw
        Catch Exp As Exception
            Throw New ApplicationException("clsDbxAttachmentType.Update: Error updating record in table ""xAttachmentType"": " + Exp.Message, Exp)

        End Try

    End Sub

    ''' <summary>
    ''' Description update enlisted in the caller's transaction; nothing is committed here.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal lngAttachmentTypeID As Int64, _
            ByVal strAttachmentTypeDescription As String)

        Dim strQuery As String = _
                "UPDATE [xAttachmentType] SET " & _
                "[AttachmentTypeDescription] = @AttachmentTypeDescription " & _
                "WHERE [AttachmentTypeID] = @AttachmentTypeID"

        'connection


        Try
            'create command
            Using scCommand As New SqlClient.SqlCommand(strQuery, scConnection, stTransaction)


                scCommand.Parameters.Add("@AttachmentTypeID", SqlDbType.BigInt).Value = lngAttachmentTypeID
                scCommand.Parameters.Add("@AttachmentTypeDescription", SqlDbType.NVarChar).Value = strAttachmentTypeDescription


                scCommand.ExecuteNonQuery()
            End Using


        Catch saError As System.Threading.ThreadAbortException
            '*This error is thrown when using Response.Redirect
            '*in asp.net web applications.  See the link for more info.
            '*ex: http://support.microsoft.com/kb/312629
            Throw
        Catch Exp As Exception
            Throw New ApplicationException("clsDbxAttachmentType.Update: Error updating record in table ""xAttachmentType"": " + Exp.Message, Exp)

        End Try

    End Sub

    ''' <summary>
    ''' Column-by-name update inside the caller's transaction, combining the SET-clause building
    ''' with transaction enlistment.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal lngAttachmentTypeID As Int64, _
            ParamArray aspParams() As SqlClient.SqlParameter)

        Dim lstrSetColumnPairs As New System.Collections.Generic.List(Of String)

        Try
            For Each lspParam As SqlParameter In aspParams
                If Not lspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & lspParam.ParameterName)
                End If
                'Makes the assumption the there is one leading @ in the parameter name
                lstrSetColumnPairs.Add("[" & lspParam.ParameterName.TrimStart("@"c) & "] = " & lspParam.ParameterName)
            Next

            Dim strQuery As String = _
                    "UPDATE [xAttachmentType] SET " & _
                    String.Join(", ", lstrSetColumnPairs.ToArray) & " " & _
                    "WHERE [AttachmentTypeID] = @AttachmentTypeID"

            'create command
            Using scCommand As New SqlClient.SqlCommand(strQuery, scConnection, stTransaction)


                scCommand.Parameters.Add("@AttachmentTypeID", SqlDbType.BigInt).Value = lngAttachmentTypeID
                scCommand.Parameters.AddRange(aspParams)


                scCommand.ExecuteNonQuery()
            End Using


        Catch saError As System.Threading.ThreadAbortException
            '*This error is thrown when using Response.Redirect
            '*in asp.net web applications.  See the link for more info.
            '*ex: http://support.microsoft.com/kb/312629
            Throw
        Catch Exp As Exception
            Throw New ApplicationException("clsDbxAttachmentType.Update: Error updating record in table ""xAttachmentType"": " + Exp.Message, Exp)

        End Try

    End Sub


    ''' <summary>
    ''' Returns the first row of the whole table, or Nothing when the table is empty because the
    ''' function result is never assigned in that case.
    ''' </summary>
    Friend Shared Function GetDataRow() As clsDrxAttachmentType


        ' With no WHERE or ORDER BY, SQL Server decides which row comes back first.
        Dim strQuery As String = _
                "SELECT " & _
                "[AttachmentTypeID], " & _
                "[AttachmentTypeDescription] " & _
                "FROM [xAttachmentType]"

        Try
            'connection
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                'create command
                Using scCommand As New SqlClient.SqlCommand(strQuery, scConnection)


                    'create adapter
                    Using sdAdapter As New SqlClient.SqlDataAdapter(scCommand)


                        'create value set
                        Using dtxResult As New clsDtxAttachmentType


                            'fill
                            sdAdapter.Fill(dtxResult)


                            ' Rows(0) is typed as DataRow; Option Strict Off allows its implicit
                            ' narrowing to clsDrxAttachmentType as a runtime cast.
                            If dtxResult.Rows.Count > 0 Then GetDataRow = dtxResult.Rows(0)

                        End Using

                    End Using

                End Using

                scConnection.Close()
            End Using
        Catch saError As System.Threading.ThreadAbortException
            '*This error is thrown when using Response.Redirect
            '*in asp.net web applications.  See the link for more info.
            '*ex: http://support.microsoft.com/kb/312629
            Throw
        Catch Exp As Exception
            Throw New ApplicationException("clsDbxAttachmentType.GetDataRow: Error retrieving data from table ""xAttachmentType"": " + Exp.Message, Exp)

        End Try

    End Function

    ''' <summary>
    ''' Returns the first row that matches every supplied parameter by equality, or Nothing if none
    ''' match; with no parameters it reads the whole table like the parameterless overload.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDrxAttachmentType

        Try
            Dim lstrWhereColumnPairs As New List(Of String)
            Dim strQuery As String = _
                    "SELECT " & _
                    "[AttachmentTypeID], " & _
                    "[AttachmentTypeDescription] " & _
                    "FROM [xAttachmentType]"
            ' Each parameter name becomes a column test, so "@AttachmentTypeID" gives
            ' "[AttachmentTypeID] = @AttachmentTypeID". Trim removes '@' from both ends here,
            ' unlike TrimStart in Update, so "@Col@" would give "[Col] = @Col@".
            For Each lspParam As SqlParameter In aspParams
                If Not lspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & lspParam.ParameterName)
                End If
                'Makes the assumption the there is one leading @ in the parameter name
                lstrWhereColumnPairs.Add("[" & lspParam.ParameterName.Trim("@"c) & "] = " & lspParam.ParameterName)
            Next

            'Add WHERE if any parameters are passed
            If lstrWhereColumnPairs.Count > 0 Then
                ' The tests are joined with AND, so two parameters give "WHERE [A] = @A AND [B] =
                ' @B" and a row must satisfy both.
                strQuery += " WHERE " & Join(lstrWhereColumnPairs.ToArray, " AND ")
            End If

            'connection
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                'create command
                Using scCommand As New SqlClient.SqlCommand(strQuery, scConnection)

                    ' The same parameter objects named in the WHERE clause supply its values, so
                    ' the names in the SQL text and in the collection agree.
                    scCommand.Parameters.AddRange(aspParams)


                    'create adapter
                    Using sdAdapter As New SqlClient.SqlDataAdapter(scCommand)


                        'create value set
                        Using dtxResult As New clsDtxAttachmentType


                            'fill
                            sdAdapter.Fill(dtxResult)


                            ' Only the first matching row is returned, even when the filter
                            ' matches several.
                            If dtxResult.Rows.Count > 0 Then GetDataRow = dtxResult.Rows(0)

                        End Using

                    End Using

                End Using

                scConnection.Close()
            End Using
        Catch saError As System.Threading.ThreadAbortException
            '*This error is thrown when using Response.Redirect
            '*in asp.net web applications.  See the link for more info.
            '*ex: http://support.microsoft.com/kb/312629
            Throw
        Catch Exp As Exception
            Throw New ApplicationException("clsDbxAttachmentType.GetDataRow: Error retrieving data from table ""xAttachmentType"": " + Exp.Message, Exp)

        End Try

    End Function

    ''' <summary>
    ''' Works like the filtered GetDataRow, except that a parameter whose Value is a String is
    ''' compared with LIKE, so SQL wildcards in the value take effect.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDrxAttachmentType

        Try
            Dim lstrWhereColumnPairs As New List(Of String)
            Dim strQuery As String = _
                    "SELECT " & _
                    "[AttachmentTypeID], " & _
                    "[AttachmentTypeDescription] " & _
                    "FROM [xAttachmentType]"
            For Each lspParam As SqlParameter In aspParams
                If Not lspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & lspParam.ParameterName)
                End If
                'Makes the assumption the there is one leading @ in the parameter name
                If TypeOf (lspParam.Value) Is String Then
                    ' A parameter "@AttachmentTypeDescription" with value "Inv%" gives
                    ' "[AttachmentTypeDescription] LIKE @AttachmentTypeDescription" and matches
                    ' descriptions that start with "Inv".
                    lstrWhereColumnPairs.Add("[" & lspParam.ParameterName.Trim("@"c) & "] LIKE " & lspParam.ParameterName)
                Else
                    ' Non-string values, such as an Int64 ID, keep the plain equality test.
                    lstrWhereColumnPairs.Add("[" & lspParam.ParameterName.Trim("@"c) & "] = " & lspParam.ParameterName)
                End If

            Next

            'Add WHERE if any parameters are passed
            If lstrWhereColumnPairs.Count > 0 Then
                ' Every LIKE or equality test must hold for a row to match.
                strQuery += " WHERE " & Join(lstrWhereColumnPairs.ToArray, " AND ")
            End If

            'connection
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                'create command
                Using scCommand As New SqlClient.SqlCommand(strQuery, scConnection)

                    scCommand.Parameters.AddRange(aspParams)


                    'create adapter
                    Using sdAdapter As New SqlClient.SqlDataAdapter(scCommand)


                        'create value set
                        Using dtxResult As New clsDtxAttachmentType


                            'fill
                            sdAdapter.Fill(dtxResult)


                            ' Returns the first matching row only; with LIKE patterns several rows
                            ' can match, and the server's row order decides which one comes back.
                            If dtxResult.Rows.Count > 0 Then GetDataRowLike = dtxResult.Rows(0)

                        End Using

                    End Using

                End Using

                scConnection.Close()
            End Using
        Catch saError As System.Threading.ThreadAbortException
            '*This error is thrown when using Response.Redirect
            '*in asp.net web applications.  See the link for more info.
            '*ex: http://support.microsoft.com/kb/312629
            Throw
        Catch Exp As Exception
            Throw New ApplicationException("clsDbxAttachmentType.GetDataRow: Error retrieving data from table ""xAttachmentType"": " + Exp.Message, Exp)

        End Try

    End Function

    ''' <summary>
    ''' Looks up one row by its key and returns it, or Nothing when no row has that ID.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal lngAttachmentTypeID As Int64) As clsDrxAttachmentType


        Dim strQuery As String = _
                "SELECT " & _
                "[AttachmentTypeID], " & _
                "[AttachmentTypeDescription] " & _
                "FROM [xAttachmentType] " & _
                "WHERE [AttachmentTypeID] = @AttachmentTypeID"

        Try
            'connection
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                'create command
                Using scCommand As New SqlClient.SqlCommand(strQuery, scConnection)


                    ' AddWithValue infers the SQL type from the Int64 argument, which gives a
                    ' BigInt parameter like the explicit Add calls elsewhere.
                    scCommand.Parameters.AddWithValue("@AttachmentTypeID", lngAttachmentTypeID)
                    'create adapter
                    Using sdAdapter As New SqlClient.SqlDataAdapter(scCommand)


                        'create value set
                        Using dtxResult As New clsDtxAttachmentType


                            'fill
                            sdAdapter.Fill(dtxResult)


                            ' The keyed lookup returns the first row read, which is the only one
                            ' when AttachmentTypeID is unique.
                            If dtxResult.Rows.Count > 0 Then GetDataRow = dtxResult.Rows(0)

                        End Using

                    End Using

                End Using

                scConnection.Close()
            End Using
        Catch saError As System.Threading.ThreadAbortException
            '*This error is thrown when using Response.Redirect
            '*in asp.net web applications.  See the link for more info.
            '*ex: http://support.microsoft.com/kb/312629
            Throw
        Catch Exp As Exception
            Throw New ApplicationException("clsDbxAttachmentType.GetDataRow: Error retrieving data from table ""xAttachmentType"": " + Exp.Message, Exp)

        End Try

    End Function


End Class
