#Region " Option Statements "

Option Explicit On
Option Strict On

#End Region

#Region " Imports Statements "

Imports System.Data.SqlClient

#End Region

Partial Friend NotInheritable Class clsDbiLocation

#Region " Methods "

#Region " Insert "

    ''' <summary>
    ''' Insert, return new ID
    ''' </summary>
    ''' <param name="strLocationName"></param>
    ''' <param name="lngSiteID"></param>
    ''' <param name="blnLocationIsActive"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function Insert(ByVal strLocationName As String, _
                                  ByVal lngSiteID As Long, _
                                  ByVal blnLocationIsActive As Boolean?) As Long

        ' Inserts a row and lets SQL Server assign LocationID, then reads that value back with
        ' SELECT @@Identity. @@Identity is scoped to the session, so the read must run on this
        ' same open connection right after the insert; a fresh connection would get NULL.
        ' ExecuteScalar returns the identity as a Decimal, which CType narrows to Long. A NULL
        ' result cannot convert and surfaces as the wrapped ApplicationException.
        Try

            ' The SQL to perform the insert
            Const sqlStmt As String = _
                "INSERT INTO [iLocation] " & _
                "([LocationName], " & _
                "[SiteID], " & _
                "[LocationIsActive]) " & _
                "VALUES " & _
                "(@LocationName, " & _
                "@SiteID, " & _
                "@LocationIsActive)"

            ' Create a new Connection and Command to do the work
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                ' Open the connection
                scConnection.Open()

                ' Insert the record
                Using scCommand As New SqlCommand(sqlStmt, scConnection)

                    ' Add the Parameters
                    scCommand.Parameters.Add("@LocationName", SqlDbType.NVarChar).Value = strLocationName
                    scCommand.Parameters.Add("@SiteID", SqlDbType.BigInt).Value = lngSiteID
                    ' The name above is passed as is, so a Nothing name leaves @LocationName
                    ' counted as not supplied and the statement fails. A Nothing flag, by
                    ' contrast, is sent as DBNull so LocationIsActive is stored as NULL.
                    If Not blnLocationIsActive.HasValue Then
                        scCommand.Parameters.Add("@LocationIsActive", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@LocationIsActive", SqlDbType.Bit).Value = blnLocationIsActive
                    End If

                    ' Perform the insert
                    scCommand.ExecuteNonQuery()

                End Using

                ' Get the value created by the insert
                Using scCommand As New SqlCommand("SELECT @@Identity", scConnection)

                    ' Get the new Primary Key value
                    Insert = CType(scCommand.ExecuteScalar(), Long)

                End Using

                ' Close the Connection
                scConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' A ThreadAbortException is rethrown unwrapped; the runtime raises it again at the end
            ' of any catch block anyway, and wrapping it would bury it inside an
            ' ApplicationException.
            Throw
        Catch ex As Exception
            ' Every other failure, including SqlException and cast errors, is wrapped with the
            ' method and table name, and the original stays in InnerException.
            Throw New ApplicationException( _
                "clsDbiLocation.Insert: Error inserting record to table ""iLocation"": " & _
                    ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Insert, use existing ID
    ''' </summary>
    ''' <param name="lngLocationID"></param>
    ''' <param name="strLocationName"></param>
    ''' <param name="lngSiteID"></param>
    ''' <param name="blnLocationIsActive"></param>
    ''' <remarks></remarks>
    Friend Shared Sub Insert(ByVal lngLocationID As Long, _
                             ByVal strLocationName As String, _
                             ByVal lngSiteID As Long, _
                             ByVal blnLocationIsActive As Boolean?)

        ' Inserts with a LocationID chosen by the caller and reads no identity back.
        Try

            ' The SQL to perform the insert
            Const sqlStmt As String = _
                "INSERT INTO [iLocation] " & _
                "([LocationID], " & _
                "[LocationName], " & _
                "[SiteID], " & _
                "[LocationIsActive]) " & _
                "VALUES " & _
                "(@LocationID, " & _
                "@LocationName, " & _
                "@SiteID, " & _
                "@LocationIsActive)"

            ' Create a new Connection and Command to do the work
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                ' Open the Connection
                scConnection.Open()

                ' Insert the record
                Using scCommand As New SqlCommand(sqlStmt, scConnection)

                    ' Add the Parameters
                    scCommand.Parameters.Add("@LocationID", SqlDbType.BigInt).Value = lngLocationID
                    scCommand.Parameters.Add("@LocationName", SqlDbType.NVarChar).Value = strLocationName
                    scCommand.Parameters.Add("@SiteID", SqlDbType.BigInt).Value = lngSiteID
                    ' Nothing is sent as DBNull so the column is stored as NULL instead of the
                    ' parameter counting as missing.
                    If Not blnLocationIsActive.HasValue Then
                        scCommand.Parameters.Add("@LocationIsActive", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@LocationIsActive", SqlDbType.Bit).Value = blnLocationIsActive
                    End If

                    ' Perform the insert
                    scCommand.ExecuteNonQuery()

                End Using

                ' Close the Connection
                scConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiLocation.Insert: Error inserting record to table ""iLocation"": " & _
                    ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Insert, return new ID, using existing Connection
    ''' </summary>
    ''' <param name="scConnection"></param>
    ''' <param name="strLocationName"></param>
    ''' <param name="lngSiteID"></param>
    ''' <param name="blnLocationIsActive"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function Insert(ByVal scConnection As SqlConnection, _
                                  ByVal strLocationName As String, _
                                  ByVal lngSiteID As Long, _
                                  ByVal blnLocationIsActive As Boolean?) As Long

        ' The caller supplies an already open connection, and this method neither opens nor closes
        ' it. Neither command is given a transaction, so SqlClient rejects them while the
        ' connection has a pending local transaction; use the transaction overload then.
        ' @@Identity is read on the same session straight after the insert.
        Try

            ' The SQL to perform the insert
            Const sqlStmt As String = _
                "INSERT INTO [iLocation] " & _
                "([LocationName], " & _
                "[SiteID], " & _
                "[LocationIsActive]) " & _
                "VALUES " & _
                "(@LocationName, " & _
                "@SiteID, " & _
                "@LocationIsActive)"

            ' Insert the record
            Using scCommand As New SqlCommand(sqlStmt, scConnection)

                ' Add the Parameters
                scCommand.Parameters.Add("@LocationName", SqlDbType.NVarChar).Value = strLocationName
                scCommand.Parameters.Add("@SiteID", SqlDbType.BigInt).Value = lngSiteID
                ' Nothing is sent as DBNull so the column is stored as NULL.
                If Not blnLocationIsActive.HasValue Then
                    scCommand.Parameters.Add("@LocationIsActive", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@LocationIsActive", SqlDbType.Bit).Value = blnLocationIsActive
                End If

                ' Perform the insert
                scCommand.ExecuteNonQuery()

            End Using

            ' Get the value created by the insert
            Using scCommand As New SqlCommand("SELECT @@Identity", scConnection)

                ' Get the new Primary Key value
                Insert = CType(scCommand.ExecuteScalar(), Long)

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiLocation.Insert: Error inserting record to table ""iLocation"": " & _
                    ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Insert, use existing ID and existing Connection
    ''' </summary>
    ''' <param name="scConnection"></param>
    ''' <param name="lngLocationID"></param>
    ''' <param name="strLocationName"></param>
    ''' <param name="lngSiteID"></param>
    ''' <param name="blnLocationIsActive"></param>
    ''' <remarks></remarks>
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, _
                             ByVal lngLocationID As Long, _
                             ByVal strLocationName As String, _
                             ByVal lngSiteID As Long, _
                             ByVal blnLocationIsActive As Boolean?)

        ' Caller-chosen LocationID on the caller's open connection, with no transaction. The
        ' connection is left open.
        Try

            ' The SQL to perform the insert
            Const sqlStmt As String = _
                "INSERT INTO [iLocation] " & _
                "([LocationID], " & _
                "[LocationName], " & _
                "[SiteID], " & _
                "[LocationIsActive]) " & _
                "VALUES " & _
                "(@LocationID, " & _
                "@LocationName, " & _
                "@SiteID, " & _
                "@LocationIsActive)"

            ' Insert the record
            Using scCommand As New SqlCommand(sqlStmt, scConnection)

                ' Add the Parameters
                scCommand.Parameters.Add("@LocationID", SqlDbType.BigInt).Value = lngLocationID
                scCommand.Parameters.Add("@LocationName", SqlDbType.NVarChar).Value = strLocationName
                scCommand.Parameters.Add("@SiteID", SqlDbType.BigInt).Value = lngSiteID
                If Not blnLocationIsActive.HasValue Then
                    scCommand.Parameters.Add("@LocationIsActive", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@LocationIsActive", SqlDbType.Bit).Value = blnLocationIsActive
                End If

                ' Perform the insert
                scCommand.ExecuteNonQuery()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiLocation.Insert: Error inserting record to table ""iLocation"": " & _
                    ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Insert, return new ID, using existing Connection and existing Transaction
    ''' </summary>
    ''' <param name="scConnection"></param>
    ''' <param name="stTransaction"></param>
    ''' <param name="strLocationName"></param>
    ''' <param name="lngSiteID"></param>
    ''' <param name="blnLocationIsActive"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function Insert(ByVal scConnection As SqlConnection, _
                                  ByVal stTransaction As SqlTransaction, _
                                  ByVal strLocationName As String, _
                                  ByVal lngSiteID As Long, _
                                  ByVal blnLocationIsActive As Boolean?) As Long

        ' Both commands carry stTransaction, because SqlClient refuses a command on a connection
        ' with a pending local transaction unless the command is given that transaction. Reading
        ' @@Identity inside the transaction returns the value from this insert before any commit.
        ' Commit or rollback stays with the caller.
        Try

            ' The SQL to perform the insert
            Const sqlStmt As String = _
                "INSERT INTO [iLocation] " & _
                "([LocationName], " & _
                "[SiteID], " & _
                "[LocationIsActive]) " & _
                "VALUES " & _
                "(@LocationName, " & _
                "@SiteID, " & _
                "@LocationIsActive)"

            ' Insert the record
            Using scCommand As New SqlCommand(sqlStmt, scConnection, stTransaction)

                ' Add the Parameters
                scCommand.Parameters.Add("@LocationName", SqlDbType.NVarChar).Value = strLocationName
                scCommand.Parameters.Add("@SiteID", SqlDbType.BigInt).Value = lngSiteID
                ' Nothing is sent as DBNull so the column is stored as NULL.
                If Not blnLocationIsActive.HasValue Then
                    scCommand.Parameters.Add("@LocationIsActive", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@LocationIsActive", SqlDbType.Bit).Value = blnLocationIsActive
                End If

                ' Perform the insert
                scCommand.ExecuteNonQuery()

            End Using

            ' Get the value created by the insert
            Using scCommand As New SqlCommand("SELECT @@Identity", scConnection, stTransaction)

                ' Get the new Primary Key value
                Insert = CType(scCommand.ExecuteScalar(), Long)

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiLocation.Insert: Error inserting record to table ""iLocation"": " & _
                    ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Insert, use existing ID, using existing Connect and existing Transaction
    ''' </summary>
    ''' <param name="scConnection"></param>
    ''' <param name="stTransaction"></param>
    ''' <param name="lngLocationID"></param>
    ''' <param name="strLocationName"></param>
    ''' <param name="lngSiteID"></param>
    ''' <param name="blnLocationIsActive"></param>
    ''' <remarks></remarks>
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, _
                             ByVal stTransaction As SqlTransaction, _
                             ByVal lngLocationID As Long, _
                             ByVal strLocationName As String, _
                             ByVal lngSiteID As Long, _
                             ByVal blnLocationIsActive As Boolean?)

        ' Caller-chosen LocationID, enlisted in stTransaction; commit or rollback stays with the
        ' caller.
        Try

            ' The SQL to perform the insert
            Const sqlStmt As String = _
                "INSERT INTO [iLocation] " & _
                "([LocationID], " & _
                "[LocationName], " & _
                "[SiteID], " & _
                "[LocationIsActive]) " & _
                "VALUES " & _
                "(@LocationID, " & _
                "@LocationName, " & _
                "@SiteID, " & _
                "@LocationIsActive)"

            ' Insert the record
            Using scCommand As New SqlCommand(sqlStmt, scConnection, stTransaction)

                ' Add the Parameters
                scCommand.Parameters.Add("@LocationID", SqlDbType.BigInt).Value = lngLocationID
                scCommand.Parameters.Add("@LocationName", SqlDbType.NVarChar).Value = strLocationName
                scCommand.Parameters.Add("@SiteID", SqlDbType.BigInt).Value = lngSiteID
                If Not blnLocationIsActive.HasValue Then
                    scCommand.Parameters.Add("@LocationIsActive", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@LocationIsActive", SqlDbType.Bit).Value = blnLocationIsActive
                End If

                ' Perform the insert
                scCommand.ExecuteNonQuery()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiLocation.Insert: Error inserting record to table ""iLocation"": " & _
                    ex.Message, ex)
        End Try

    End Sub

#End Region

#Region " Update "

    ''' <summary>
    ''' Update all columns
    ''' </summary>
    ''' <param name="lngLocationID"></param>
    ''' <param name="strLocationName"></param>
    ''' <param name="lngSiteID"></param>
    ''' <param name="blnLocationIsActive"></param>
    ''' <remarks></remarks>
    Friend Shared Sub Update(ByVal lngLocationID As Long, _
                             ByVal strLocationName As String, _
                             ByVal lngSiteID As Long, _
                             ByVal blnLocationIsActive As Boolean?)

        ' Writes all three columns on every call. The affected-row count from ExecuteNonQuery is
        ' ignored, so a LocationID with no matching record changes nothing and raises no error.
        Try

            ' The SQL to perform the update
            Const sqlStmt As String = _
                "UPDATE [iLocation] " & _
                "SET [LocationName] = @LocationName, " & _
                "[SiteID] = @SiteID, " & _
                "[LocationIsActive] = @LocationIsActive " & _
                "WHERE [LocationID] = @LocationID"

            ' Create a new Connection and Command to do the work
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                ' Open the Connection
                scConnection.Open()

                ' Update the record
                Using scCommand As New SqlCommand(sqlStmt, scConnection)

                    ' Add the Parameters
                    scCommand.Parameters.Add("@LocationID", SqlDbType.BigInt).Value = lngLocationID
                    scCommand.Parameters.Add("@LocationName", SqlDbType.NVarChar).Value = strLocationName
                    scCommand.Parameters.Add("@SiteID", SqlDbType.BigInt).Value = lngSiteID
                    ' A Nothing flag writes NULL; this overload never leaves LocationIsActive as
                    ' it was.
                    If Not blnLocationIsActive.HasValue Then
                        scCommand.Parameters.Add("@LocationIsActive", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@LocationIsActive", SqlDbType.Bit).Value = blnLocationIsActive
                    End If

                    ' Perform the update
                    scCommand.ExecuteNonQuery()

                End Using

                ' Close the Connection
                scConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiLocation.Update: Error updating record in table ""iLocation"": " & _
                    ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Update selected columns
    ''' </summary>
    ''' <param name="lngLocationID"></param>
    ''' <param name="aspParams"></param>
    ''' <remarks></remarks>
    Friend Shared Sub Update(ByVal lngLocationID As Long, _
                             ByVal ParamArray aspParams() As SqlParameter)

        Dim asSets As New List(Of String)()

        ' Builds one "[Column] = @Column" pair per parameter, taking the column name from the
        ' parameter name. A single parameter "@SiteID" with value 7 gives "UPDATE [iLocation] SET
        ' [SiteID] = @SiteID WHERE [LocationID] = @LocationID". Only the named columns change.
        ' With no parameters the SET list is empty and SQL Server rejects the statement.
        Try

            ' Build the sets
            For Each spParam As SqlParameter In aspParams
                ' This throw is inside the Try, so the caller receives it wrapped as
                ' "clsDbiLocation.Update: Error updating record..." with this message appended.
                If Not spParam.ParameterName.StartsWith("@") _
                        Then Throw New ApplicationException( _
                            "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                asSets.Add( _
                    "[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next

            ' The SQL to perform the update
            Dim sqlStmt As String = _
                "UPDATE [iLocation] " & _
                "SET " & String.Join(", ", asSets.ToArray()) & " " & _
                "WHERE [LocationID] = @LocationID"

            ' Create a new Connection and Command to do the work
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                ' Open the Connection
                scConnection.Open()

                ' Update the record
                Using scCommand As New SqlCommand(sqlStmt, scConnection)

                    ' Add the Parameters
                    scCommand.Parameters.Add("@LocationID", SqlDbType.BigInt).Value = lngLocationID
                    ' The caller's SqlParameter objects are attached to this command. A
                    ' SqlParameter can belong to only one parameter collection, so each call needs
                    ' fresh parameter objects rather than ones already passed to another command.
                    scCommand.Parameters.AddRange(aspParams)

                    ' Perform the update
                    scCommand.ExecuteNonQuery()

                End Using

                ' Close the Connection
                scConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiLocation.Update: Error updating record in table ""iLocation"": " & _
                    ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Update all columns, using existing Connection
    ''' </summary>
    ''' <param name="scConnection"></param>
    ''' <param name="lngLocationID"></param>
    ''' <param name="strLocationName"></param>
    ''' <param name="lngSiteID"></param>
    ''' <param name="blnLocationIsActive"></param>
    ''' <remarks></remarks>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
                             ByVal lngLocationID As Long, _
                             ByVal strLocationName As String, _
                             ByVal lngSiteID As Long, _
                             ByVal blnLocationIsActive As Boolean?)

        ' Runs on the caller's open connection without a transaction; the connection is left open.
        ' An unknown LocationID updates nothing silently.
        Try

            ' The SQL to perform the update
            Const sqlStmt As String = _
                "UPDATE [iLocation] " & _
                "SET [LocationName] = @LocationName, " & _
                "[SiteID] = @SiteID, " & _
                "[LocationIsActive] = @LocationIsActive " & _
                "WHERE [LocationID] = @LocationID"

            ' Update the record
            Using scCommand As New SqlCommand(sqlStmt, scConnection)

                ' Add the Parameters
                scCommand.Parameters.Add("@LocationID", SqlDbType.BigInt).Value = lngLocationID
                scCommand.Parameters.Add("@LocationName", SqlDbType.NVarChar).Value = strLocationName
                scCommand.Parameters.Add("@SiteID", SqlDbType.BigInt).Value = lngSiteID
                ' Nothing writes NULL into LocationIsActive.
                If Not blnLocationIsActive.HasValue Then
                    scCommand.Parameters.Add("@LocationIsActive", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@LocationIsActive", SqlDbType.Bit).Value = blnLocationIsActive
                End If

                ' Perform the update
                scCommand.ExecuteNonQuery()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiLocation.Update: Error updating record in table ""iLocation"": " & _
                    ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Update selected columns, using existing Connection
    ''' </summary>
    ''' <param name="scConnection"></param>
    ''' <param name="lngLocationID"></param>
    ''' <param name="aspParams"></param>
    ''' <remarks></remarks>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
                             ByVal lngLocationID As Long, _
                             ByVal ParamArray aspParams() As SqlParameter)

        Dim asSets As New List(Of String)()

        ' Same column-from-parameter-name rule as the selected-columns overload, but on the
        ' caller's open connection with no transaction. An empty parameter list still produces a
        ' SET clause that SQL Server rejects.
        Try

            ' Build the sets
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") _
                        Then Throw New ApplicationException( _
                            "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                asSets.Add( _
                    "[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next

            ' The SQL to perform the update
            Dim sqlStmt As String = _
                "UPDATE [iLocation] " & _
                "SET " & String.Join(", ", asSets.ToArray()) & " " & _
                "WHERE [LocationID] = @LocationID"

            ' Update the record
            Using scCommand As New SqlCommand(sqlStmt, scConnection)

                ' Add the Parameters
                scCommand.Parameters.Add("@LocationID", SqlDbType.BigInt).Value = lngLocationID
                ' Each call needs fresh SqlParameter objects, since one cannot join a second
                ' command's collection.
                scCommand.Parameters.AddRange(aspParams)

                ' Perform the update
                scCommand.ExecuteNonQuery()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiLocation.Update: Error updating record in table ""iLocation"": " & _
                    ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Update all columns, using existing Connection and existing Transaction
    ''' </summary>
    ''' <param name="scConnection"></param>
    ''' <param name="stTransaction"></param>
    ''' <param name="lngLocationID"></param>
    ''' <param name="strLocationName"></param>
    ''' <param name="lngSiteID"></param>
    ''' <param name="blnLocationIsActive"></param>
    ''' <remarks></remarks>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
                             ByVal stTransaction As SqlTransaction, _
                             ByVal lngLocationID As Long, _
                             ByVal strLocationName As String, _
                             ByVal lngSiteID As Long, _
                             ByVal blnLocationIsActive As Boolean?)

        ' Enlisted in stTransaction so it works on a connection with a pending transaction. All
        ' three columns are always written, and a Nothing flag stores NULL.
        Try

            ' The SQL to perform the update
            Const sqlStmt As String = _
                "UPDATE [iLocation] " & _
                "SET [LocationName] = @LocationName, " & _
                "[SiteID] = @SiteID, " & _
                "[LocationIsActive] = @LocationIsActive " & _
                "WHERE [LocationID] = @LocationID"

            ' Update the record
            Using scCommand As New SqlCommand(sqlStmt, scConnection, stTransaction)

                ' Add the Parameters
                scCommand.Parameters.Add("@LocationID", SqlDbType.BigInt).Value = lngLocationID
                scCommand.Parameters.Add("@LocationName", SqlDbType.NVarChar).Value = strLocationName
                scCommand.Parameters.Add("@SiteID", SqlDbType.BigInt).Value = lngSiteID
                If Not blnLocationIsActive.HasValue Then
                    scCommand.Parameters.Add("@LocationIsActive", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@LocationIsActive", SqlDbType.Bit).Value = blnLocationIsActive
                End If

                ' Perform the update
                scCommand.ExecuteNonQuery()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiLocation.Update: Error updating record in table ""iLocation"": " & _
                    ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Update selected columns, using existing Connection and existing Transaction
    ''' </summary>
    ''' <param name="scConnection"></param>
    ''' <param name="stTransaction"></param>
    ''' <param name="lngLocationID"></param>
    ''' <param name="aspParams"></param>
    ''' <remarks></remarks>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
                             ByVal stTransaction As SqlTransaction, _
                             ByVal lngLocationID As Long, _
                             ByVal ParamArray aspParams() As SqlParameter)

        Dim asSets As New List(Of String)()

        ' Same column-from-parameter-name rule, with the command enlisted in stTransaction, so the
        ' change becomes permanent only when the caller commits.
        Try

            ' Build the sets
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") _
                        Then Throw New ApplicationException( _
                            "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                asSets.Add( _
                    "[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next

            ' The SQL to perform the update
            Dim sqlStmt As String = _
                "UPDATE [iLocation] " & _
                "SET " & String.Join(", ", asSets.ToArray()) & " " & _
                "WHERE [LocationID] = @LocationID"

            ' Update the record
            Using scCommand As New SqlCommand(sqlStmt, scConnection, stTransaction)

                ' Add the Parameters
                scCommand.Parameters.Add("@LocationID", SqlDbType.BigInt).Value = lngLocationID
                ' Each call needs fresh SqlParameter objects, since one cannot join a second
                ' command's collection.
                scCommand.Parameters.AddRange(aspParams)

                ' Perform the update
                scCommand.ExecuteNonQuery()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiLocation.Update: Error updating record in table ""iLocation"": " & _
                    ex.Message, ex)
        End Try

    End Sub

#End Region

#Region " GetDataRow "

    ''' <summary>
    ''' Get the first record found, if any, using no WHERE
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataRow() As clsDriLocation
        ' Stays Nothing when the table holds no rows.
        GetDataRow = Nothing
        ' There is no WHERE and no ORDER BY, so which row comes first is left to SQL Server and
        ' may differ between calls.
        Try

            ' Set up SQL
            Dim sqlStmt As String = _
                "SELECT [LocationID], " & _
                "[LocationName], " & _
                "[SiteID], " & _
                "[LocationIsActive] " & _
                "FROM [iLocation]"

            ' Create a new Connection and Command to do the work
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                ' Open the Connection
                scConnection.Open()

                ' Create the DataAdapter and DataTable
                Using scCommand As New SqlCommand(sqlStmt, scConnection)
                    Using daAdapter As New SqlDataAdapter(scCommand)
                        Using dtiData As New clsDbiLocation.clsDtiLocation()

                            ' Fill the DataTable with the record
                            daAdapter.Fill(dtiData)
                            If dtiData.Rows.Count > 0 Then
                                ' This cast succeeds only if clsDtiLocation produces rows of type
                                ' clsDriLocation; otherwise InvalidCastException is raised and
                                ' wrapped below.
                                GetDataRow = CType(dtiData.Rows(0), clsDbiLocation.clsDriLocation)
                            End If

                        End Using
                    End Using
                End Using

                ' Close the Connection
                scConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiLocation.GetDataRow: Error retrieving data from table ""iLocation"": " & _
                    ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Get the first record found, if any, using these WHERE params
    ''' </summary>
    ''' <param name="aspParams"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlParameter) As clsDriLocation
        ' Stays Nothing when no row matches the filter.
        GetDataRow = Nothing
        Try

            Dim asSql As New List(Of String)()

            ' Set up SQL
            Dim sqlStmt As String = _
                "SELECT [LocationID], " & _
                "[LocationName], " & _
                "[SiteID], " & _
                "[LocationIsActive] " & _
                "FROM [iLocation]"

            ' Build the filter
            For Each spParam As SqlParameter In aspParams
                ' A parameter "@SiteID" with value 3 yields "... FROM [iLocation] WHERE [SiteID] =
                ' @SiteID". Several parameters are joined with AND, and the missing-'@' error is
                ' wrapped by the catch below.
                If Not spParam.ParameterName.StartsWith("@") _
                        Then Throw New ApplicationException( _
                            "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                asSql.Add( _
                    "[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' With no parameters no WHERE is added, giving the same result as the parameterless
            ' overload. Only equality is tested, so a parameter set to DBNull matches no rows,
            ' because "= NULL" is never true under the default ANSI_NULLS setting.
            If asSql.Count > 0 Then sqlStmt &= " WHERE " & Join(asSql.ToArray(), " AND ")

            ' Create a new Connection and Command to do the work
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                ' Open the Connection
                scConnection.Open()

                ' Create the DataAdapter and DataTable
                Using scCommand As New SqlCommand(sqlStmt, scConnection)
                    ' The caller's parameters join this command's collection, so each call needs
                    ' fresh SqlParameter objects.
                    scCommand.Parameters.AddRange(aspParams)
                    Using daAdapter As New SqlDataAdapter(scCommand)
                        Using dtiData As New clsDbiLocation.clsDtiLocation()

                            ' Fill the DataTable with the record
                            daAdapter.Fill(dtiData)
                            If dtiData.Rows.Count > 0 Then
                                ' Only the first row is returned, and without an ORDER BY which
                                ' matching row that is may vary.
                                GetDataRow = CType(dtiData.Rows(0), clsDbiLocation.clsDriLocation)
                            End If

                        End Using
                    End Using
                End Using

                ' Close the Connection
                scConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiLocation.GetDataRow: Error retrieving data from table ""iLocation"": " & _
                    ex.Message, ex)
        End Try

    End Function

#End Region

#End Region

End Class
