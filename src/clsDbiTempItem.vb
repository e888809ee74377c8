Option Strict On
Option Explicit On
Option Infer Off

Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiTempItem

#Region "Insert Methods"
    ''' <summary>
    ''' Every method here wraps a failure in an ApplicationException that names the method and the
    ''' table and keeps the original as the inner exception. Overloads without scConnection open and
    ''' close their own connection from gConnectionString. The others run on the caller's connection
    ''' and, where given, the caller's transaction.
    ''' </summary>
    Friend Shared Function Insert(ByVal intQuantitySelected As Integer, ByVal lngInventoryItemTrackingID As Long) As Long
        Try
            'define sql insert state
            Const _sql As String = _
                "INSERT INTO [iTempItem] ([QuantitySelected], [InventoryItemTrackingID]) VALUES (@QuantitySelected, @InventoryItemTrackingID)"

            'enclosing the sqlconnection with the using() statement ensures
            'the sqlconnection is properly disposed even if there is an
            'exception thrown
            Using Connection As New SqlClient.SqlConnection(gConnectionString)
                Connection.Open()

                'enclosing the sqlcommand with the using() statement ensures
                'the sqlcommand is properly disposed even if there is an
                'exception thrown
                Using CommandInsert As New SqlClient.SqlCommand(_sql, Connection)
                    'add parameters and execute insert command
                    CommandInsert.Parameters.Add("@QuantitySelected", SqlDbType.Int).Value = intQuantitySelected
                    CommandInsert.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                    CommandInsert.ExecuteNonQuery()
                End Using

                'return auto-increment primary key
                Using CommandIdentity As New SqlClient.SqlCommand("SELECT @@Identity", Connection)
                    ' @@Identity is kept per connection, so this must run on the same connection
                    ' right after the insert. It comes back as a decimal, which CLng narrows, for
                    ' example 42D to 42. If no identity value was generated, the result is DBNull,
                    ' CLng throws, and the error surfaces wrapped.
                    Insert = CLng(CommandIdentity.ExecuteScalar)
                End Using

                Connection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
            'do not process this exception, simply let it be re-thrown 
        Catch ex As Exception
            'throw custom exception message
            Throw New System.ApplicationException("clsDbiTempItem.Insert: Error inserting record to table ""iTempItem"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Inserts with a TempItemID chosen by the caller and returns nothing. A key that already
    ''' exists is rejected by the server and surfaces as an ApplicationException.
    ''' </summary>
    Friend Shared Sub Insert(ByVal lngTempItemID As Long, ByVal intQuantitySelected As Integer, ByVal lngInventoryItemTrackingID As Long)
        Try
            'define sql insert state
            Const _sql As String = _
                "INSERT INTO [iTempItem] ([TempItemID], [QuantitySelected], [InventoryItemTrackingID]) VALUES (@TempItemID, @QuantitySelected, @InventoryItemTrackingID)"

            'enclosing the sqlconnection with the using() statement ensures
            'the sqlconnection is properly disposed even if there is an
            'exception thrown
            Using Connection As New SqlClient.SqlConnection(gConnectionString)
                Connection.Open()

                'enclosing the sqlcommand with the using() statement ensures
                'the sqlcommand is properly disposed even if there is an
                'exception thrown
                Using CommandInsert As New SqlClient.SqlCommand(_sql, Connection)
                    'add parameters and execute insert command
                    CommandInsert.Parameters.Add("@TempItemID", SqlDbType.BigInt).Value = lngTempItemID
                    CommandInsert.Parameters.Add("@QuantitySelected", SqlDbType.Int).Value = intQuantitySelected
                    CommandInsert.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                    CommandInsert.ExecuteNonQuery()
                End Using

                Connection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
            'do not process this exception, simply let it be re-thrown 
        Catch ex As Exception
            'throw custom exception message
            Throw New System.ApplicationException("clsDbiTempItem.Insert: Error inserting record to table ""iTempItem"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' The caller's connection must already be open. The caller keeps ownership of it, and this
    ''' method never opens or closes it. If a local transaction is pending on that connection, use
    ''' the overload that takes the transaction, because SqlClient refuses commands that are not
    ''' assigned to it.
    ''' </summary>
    Friend Shared Function Insert(ByVal scConnection As SqlConnection, ByVal intQuantitySelected As Integer, ByVal lngInventoryItemTrackingID As Long) As Long
        Try
            'define sql insert state
            Const _sql As String = _
                "INSERT INTO [iTempItem] ([QuantitySelected], [InventoryItemTrackingID]) VALUES (@QuantitySelected, @InventoryItemTrackingID)"

            'enclosing the sqlcommand with the using() statement ensures
            'the sqlcommand is properly disposed even if there is an
            'exception thrown
            Using CommandInsert As New SqlClient.SqlCommand(_sql, scConnection)
                'add parameters and execute insert command
                CommandInsert.Parameters.Add("@QuantitySelected", SqlDbType.Int).Value = intQuantitySelected
                CommandInsert.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                CommandInsert.ExecuteNonQuery()
            End Using

            'return auto-increment primary key
            Using CommandIdentity As New SqlClient.SqlCommand("SELECT @@Identity", scConnection)
                ' This runs on the same connection as the insert so that @@Identity reports that
                ' insert's key.
                Insert = CLng(CommandIdentity.ExecuteScalar)
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
            'do not process this exception, simply let it be re-thrown 
        Catch ex As Exception
            'throw custom exception message
            Throw New System.ApplicationException("clsDbiTempItem.Insert: Error inserting record to table ""iTempItem"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Inserts a caller-chosen key on the caller's open connection, which the caller keeps
    ''' ownership of. A duplicate key is rejected by the server and surfaces wrapped.
    ''' </summary>
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal lngTempItemID As Long, ByVal intQuantitySelected As Integer, ByVal lngInventoryItemTrackingID As Long)
        Try
            'define sql insert state
            Const _sql As String = _
                "INSERT INTO [iTempItem] ([TempItemID], [QuantitySelected], [InventoryItemTrackingID]) VALUES (@TempItemID, @QuantitySelected, @InventoryItemTrackingID)"

            'enclosing the sqlcommand with the using() statement ensures
            'the sqlcommand is properly disposed even if there is an
            'exception thrown
            Using CommandInsert As New SqlClient.SqlCommand(_sql, scConnection)
                'add parameters and execute insert command
                CommandInsert.Parameters.Add("@TempItemID", SqlDbType.BigInt).Value = lngTempItemID
                CommandInsert.Parameters.Add("@QuantitySelected", SqlDbType.Int).Value = intQuantitySelected
                CommandInsert.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                CommandInsert.ExecuteNonQuery()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
            'do not process this exception, simply let it be re-thrown 
        Catch ex As Exception
            'throw custom exception message
            Throw New System.ApplicationException("clsDbiTempItem.Insert: Error inserting record to table ""iTempItem"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Both commands are enlisted in stTransaction, so the new row and the key returned here only
    ''' last if the caller commits.
    ''' </summary>
    Friend Shared Function Insert(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal intQuantitySelected As Integer, ByVal lngInventoryItemTrackingID As Long) As Long
        Try
            'define sql insert state
            Const _sql As String = _
                "INSERT INTO [iTempItem] ([QuantitySelected], [InventoryItemTrackingID]) VALUES (@QuantitySelected, @InventoryItemTrackingID)"

            'enclosing the sqlcommand with the using() statement ensures
            'the sqlcommand is properly disposed even if there is an
            'exception thrown
            Using CommandInsert As New SqlClient.SqlCommand(_sql, scConnection, stTransaction)
                'add parameters and execute insert command
                CommandInsert.Parameters.Add("@QuantitySelected", SqlDbType.Int).Value = intQuantitySelected
                CommandInsert.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                CommandInsert.ExecuteNonQuery()
            End Using

            'return auto-increment primary key
            Using CommandIdentity As New SqlClient.SqlCommand("SELECT @@Identity", scConnection, stTransaction)
                ' The identity query also needs stTransaction, or SqlClient throws while that
                ' transaction is pending on the connection.
                Insert = CLng(CommandIdentity.ExecuteScalar)
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
            'do not process this exception, simply let it be re-thrown 
        Catch ex As Exception
            'throw custom exception message
            Throw New System.ApplicationException("clsDbiTempItem.Insert: Error inserting record to table ""iTempItem"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Inserts a caller-chosen key inside stTransaction. The row only lasts if the caller commits.
    ''' </summary>
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngTempItemID As Long, ByVal intQuantitySelected As Integer, ByVal lngInventoryItemTrackingID As Long)
        Try
            'define sql insert state
            Const _sql As String = _
                "INSERT INTO [iTempItem] ([TempItemID], [QuantitySelected], [InventoryItemTrackingID]) VALUES (@TempItemID, @QuantitySelected, @InventoryItemTrackingID)"

            'enclosing the sqlcommand with the using() statement ensures
            'the sqlcommand is properly disposed even if there is an
            'exception thrown
            Using CommandInsert As New SqlClient.SqlCommand(_sql, scConnection, stTransaction)
                'add parameters and execute insert command
                CommandInsert.Parameters.Add("@TempItemID", SqlDbType.BigInt).Value = lngTempItemID
                CommandInsert.Parameters.Add("@QuantitySelected", SqlDbType.Int).Value = intQuantitySelected
                CommandInsert.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                CommandInsert.ExecuteNonQuery()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
            'do not process this exception, simply let it be re-thrown 
        Catch ex As Exception
            'throw custom exception message
            Throw New System.ApplicationException("clsDbiTempItem.Insert: Error inserting record to table ""iTempItem"": " & ex.Message, ex)
        End Try
    End Sub

#End Region

#Region "Update Methods"

    ''' <summary>
    ''' Overwrites both data columns of the row with this TempItemID. No matching row is not an
    ''' error: the row count from ExecuteNonQuery is discarded, so nothing happens and nothing is
    ''' reported.
    ''' </summary>
    Friend Shared Sub Update(ByVal lngTempItemID As Long, ByVal intQuantitySelected As Integer, ByVal lngInventoryItemTrackingID As Long)
        Try
            'define sql update statement
            Const _sql As String = _
                "UPDATE [iTempItem] SET [QuantitySelected] = @QuantitySelected, [InventoryItemTrackingID] = @InventoryItemTrackingID WHERE [TempItemID] = @TempItemID"

            'enclosing the sqlconnection with the using() statement ensures
            'the sqlconnection is properly disposed even if there is an
            'exception thrown
            Using Connection As New SqlClient.SqlConnection(gConnectionString)
                Connection.Open()

                'enclosing the sqlcommand with the using() statement ensures
                'the sqlcommand is properly disposed even if there is an
                'exception thrown
                Using CommandUpdate As New SqlClient.SqlCommand(_sql, Connection)
                    'add parameters and execute update command
                    CommandUpdate.Parameters.Add("@TempItemID", SqlDbType.BigInt).Value = lngTempItemID
                    CommandUpdate.Parameters.Add("@QuantitySelected", SqlDbType.Int).Value = intQuantitySelected
                    CommandUpdate.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                    CommandUpdate.ExecuteNonQuery()
                End Using
                Connection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
            'do not process this exception, simply let it be re-thrown
        Catch ex As Exception
            'throw custom exception message
            Throw New System.ApplicationException("clsDbiTempItem.Update: Error updating record in table ""iTempItem"": " & ex.Message, ex)
        End Try
    End Sub

    Friend Shared Sub Update(ByVal lngTempItemID As Long, ParamArray aspParams As SqlParameter())
        'create a list of the parameters to be updated
        Dim lstUpdates As New List(Of String)

        Try
            ' Names are checked before any connection is opened, so a bad name fails without a
            ' round trip. With no parameters the SET list is empty and the statement fails at the
            ' server.
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                lstUpdates.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next

            'define sql update statement
            Dim _sql As String = _
                "UPDATE [iTempItem] SET " & String.Join(", ", lstUpdates.ToArray) & " WHERE [TempItemID] = @TempItemID"

            'enclosing the sqlconnection with the using() statement ensures
            'the sqlconnection is properly disposed even if there is an
            'exception thrown
            Using Connection As New SqlClient.SqlConnection(gConnectionString)
                Connection.Open()

                'enclosing the sqlcommand with the using() statement ensures
                'the sqlcommand is properly disposed even if there is an
                'exception thrown
                Using CommandUpdate As New SqlClient.SqlCommand(_sql, Connection)
                    'add parameters and execute update command
                    CommandUpdate.Parameters.Add("@TempItemID", SqlDbType.BigInt).Value = lngTempItemID
                    ' The caller's SqlParameter objects are added as they are. A SqlParameter can
                    ' belong to only one parameter collection, so pass new ones on each call. The
                    ' name "@TempItemID" is already used for the key and must not be among them.
                    CommandUpdate.Parameters.AddRange(aspParams)

                    CommandUpdate.ExecuteNonQuery()
                End Using
                Connection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
            'do not process this exception, simply let it be re-thrown
        Catch ex As Exception
            'throw custom exception message
            Throw New System.ApplicationException("clsDbiTempItem.Update: Error updating record in table ""iTempItem"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same full update as the overload above, but on the caller's open connection, which this
    ''' method neither opens nor closes.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal lngTempItemID As Long, ByVal intQuantitySelected As Integer, ByVal lngInventoryItemTrackingID As Long)
        Try
            'define sql update statement
            Const _sql As String = _
                "UPDATE [iTempItem] SET [QuantitySelected] = @QuantitySelected, [InventoryItemTrackingID] = @InventoryItemTrackingID WHERE [TempItemID] = @TempItemID"

            'enclosing the sqlcommand with the using() statement ensures
            'the sqlcommand is properly disposed even if there is an
            'exception thrown
            Using CommandUpdate As New SqlClient.SqlCommand(_sql, scConnection)
                'add parameters and execute update command
                CommandUpdate.Parameters.Add("@TempItemID", SqlDbType.BigInt).Value = lngTempItemID
                CommandUpdate.Parameters.Add("@QuantitySelected", SqlDbType.Int).Value = intQuantitySelected
                CommandUpdate.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                CommandUpdate.ExecuteNonQuery()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
            'do not process this exception, simply let it be re-thrown
        Catch ex As Exception
            'throw custom exception message
            Throw New System.ApplicationException("clsDbiTempItem.Update: Error updating record in table ""iTempItem"": " & ex.Message, ex)
        End Try
    End Sub

    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal lngTempItemID As Long, ParamArray aspParams As SqlParameter())
        'create a list of the parameters to be updated
        Dim lstUpdates As New List(Of String)

        Try
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                lstUpdates.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next

            'define sql update statement
            Dim _sql As String = _
                "UPDATE [iTempItem] SET " & String.Join(", ", lstUpdates.ToArray) & " WHERE [TempItemID] = @TempItemID"

            'enclosing the sqlcommand with the using() statement ensures
            'the sqlcommand is properly disposed even if there is an
            'exception thrown
            Using CommandUpdate As New SqlClient.SqlCommand(_sql, scConnection)
                'add parameters and execute update command
                CommandUpdate.Parameters.Add("@TempItemID", SqlDbType.BigInt).Value = lngTempItemID
                ' Parameter objects passed in here become owned by this command's collection and
                ' cannot be reused in another command.
                CommandUpdate.Parameters.AddRange(aspParams)

                CommandUpdate.ExecuteNonQuery()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
            'do not process this exception, simply let it be re-thrown
        Catch ex As Exception
            'throw custom exception message
            Throw New System.ApplicationException("clsDbiTempItem.Update: Error updating record in table ""iTempItem"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Full update enlisted in stTransaction. It only lasts if the caller commits, and a missing
    ''' row is silently ignored.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngTempItemID As Long, ByVal intQuantitySelected As Integer, ByVal lngInventoryItemTrackingID As Long)
        Try
            'define sql update statement
            Const _sql As String = _
                "UPDATE [iTempItem] SET [QuantitySelected] = @QuantitySelected, [InventoryItemTrackingID] = @InventoryItemTrackingID WHERE [TempItemID] = @TempItemID"

            'enclosing the sqlcommand with the using() statement ensures
            'the sqlcommand is properly disposed even if there is an
            'exception thrown
            Using CommandUpdate As New SqlClient.SqlCommand(_sql, scConnection, stTransaction)
                'add parameters and execute update command
                CommandUpdate.Parameters.Add("@TempItemID", SqlDbType.BigInt).Value = lngTempItemID
                CommandUpdate.Parameters.Add("@QuantitySelected", SqlDbType.Int).Value = intQuantitySelected
                CommandUpdate.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                CommandUpdate.ExecuteNonQuery()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
            'do not process this exception, simply let it be re-thrown
        Catch ex As Exception
            'throw custom exception message
            Throw New System.ApplicationException("clsDbiTempItem.Update: Error updating record in table ""iTempItem"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Column-by-name update enlisted in stTransaction, with the same naming rules as the other
    ''' ParamArray overloads.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngTempItemID As Long, ParamArray aspParams As SqlParameter())
        'create a list of the parameters to be updated
        Dim lstUpdates As New List(Of String)

        Try
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                lstUpdates.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next

            'define sql update statement
            Dim _sql As String = _
                "UPDATE [iTempItem] SET " & String.Join(", ", lstUpdates.ToArray) & " WHERE [TempItemID] = @TempItemID"

            'enclosing the sqlcommand with the using() statement ensures
            'the sqlcommand is properly disposed even if there is an
            'exception thrown
            Using CommandUpdate As New SqlClient.SqlCommand(_sql, scConnection, stTransaction)
                'add parameters and execute update command
                CommandUpdate.Parameters.Add("@TempItemID", SqlDbType.BigInt).Value = lngTempItemID
                ' The same SqlParameter objects cannot also be added to another command in this
                ' transaction.
                CommandUpdate.Parameters.AddRange(aspParams)

                CommandUpdate.ExecuteNonQuery()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
            'do not process this exception, simply let it be re-thrown
        Catch ex As Exception
            'throw custom exception message
            Throw New System.ApplicationException("clsDbiTempItem.Update: Error updating record in table ""iTempItem"": " & ex.Message, ex)
        End Try
    End Sub

#End Region


#Region "GetDataRow(s) Methods"

    ''' <summary>
    ''' Returns the first row of the whole table, or Nothing when the table is empty. With no ORDER
    ''' BY, which row comes first is up to the server.
    ''' </summary>
    Friend Shared Function GetDataRow() As clsDriTempItem
        'return row as a typed Data Row Instance, nothing if not exists

        GetDataRow = Nothing

        Try
            'define sql retrieve command with passed in criteria
            Const _sql As String = _
                "SELECT [TempItemID], [QuantitySelected], [InventoryItemTrackingID] FROM [iTempItem]"

            'enclosing the sqlconnection with the using() statement ensures
            'the sqlconnection is properly disposed even if there is an
            'exception thrown
            Using Connection As New SqlClient.SqlConnection(gConnectionString)
                Connection.Open()

                'enclosing the sqlcommand with the using() statement ensures
                'the sqlcommand is properly disposed even if there is an
                'exception thrown
                Using Command As New SqlClient.SqlCommand(_sql, Connection)
                    'enclosing the data adapter with the using() statement ensures
                    'the data adapter is properly disposed even if there is an
                    'exception thrown
                    Using DataAdapter As New SqlClient.SqlDataAdapter(Command)
                        'enclosing the datatable with the using() statement ensures
                        'the datatable is properly disposed even if there is an
                        'exception thrown
                        Using ResultTable As New clsDtiTempItem
                            DataAdapter.Fill(ResultTable)
                            If ResultTable.Rows.Count > 0 Then
                                GetDataRow = CType(ResultTable.Rows(0), clsDriTempItem)
                                'since the above DataTable was created with a primary key, the ResultTable.Rows(0) object 
                                'will be a clsDriTempItem object as the above DataAdapter fills the Data Table   
                            End If
                        End Using
                    End Using
                End Using
                Connection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
            'do not process this exception, simply let it be re-thrown
        Catch ex As Exception
            'throw custom exception message
            Throw New System.ApplicationException("clsDbiTempItem.GetDataRow: Error retrieving data " & _
                "from table ""iTempItem"": " & ex.Message, ex)
        End Try
    End Function

    Friend Shared Function GetDataRow(ByVal ParamArray aspParams As SqlParameter()) As clsDriTempItem
        'return row as a typed Data Row Instance, nothing if not exists

        GetDataRow = Nothing

        Try
            'create a list of the parameters to be retrieved
            Dim lstWheres As New List(Of String)
            Dim _sql As String = _
                "SELECT [TempItemID], [QuantitySelected], [InventoryItemTrackingID] FROM [iTempItem]"

            ' Names are validated before connecting, so a bad name fails without a round trip.
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                lstWheres.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If lstWheres.Count > 0 Then _
                _sql &= " WHERE " & Join(lstWheres.ToArray, " AND ")

            'enclosing the sqlconnection with the using() statement ensures
            'the sqlconnection is properly disposed even if there is an
            'exception thrown
            Using Connection As New SqlClient.SqlConnection(gConnectionString)
                Connection.Open()

                'enclosing the sqlcommand with the using() statement ensures
                'the sqlcommand is properly disposed even if there is an
                'exception thrown
                Using Command As New SqlClient.SqlCommand(_sql, Connection)
                    'add parameters to sqlcommand
                    Command.Parameters.AddRange(aspParams)

                    'enclosing the data adapter with the using() statement ensures
                    'the data adapter is properly disposed even if there is an
                    'exception thrown
                    Using DataAdapter As New SqlClient.SqlDataAdapter(Command)
                        'enclosing the datatable with the using() statement ensures
                        'the datatable is properly disposed even if there is an
                        'exception thrown
                        Using ResultTable As New clsDtiTempItem
                            DataAdapter.Fill(ResultTable)
                            If ResultTable.Rows.Count > 0 Then
                                GetDataRow = CType(ResultTable.Rows(0), clsDriTempItem)
                                'since the above DataTable was created with a primary key, the ResultTable.Rows(0) object 
                                'will be a clsDriTempItem object as the above DataAdapter fills the Data Table
                            End If
                        End Using
                    End Using
                End Using
                Connection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
            'do not process this exception, simply let it be re-thrown
        Catch ex As Exception
            'throw custom exception message
            Throw New System.ApplicationException("clsDbiTempItem.GetDataRow: Error retrieving data " & _
                "from table ""iTempItem"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Like the filtered GetDataRow, except that String values are compared with LIKE, so any
    ''' wildcards such as "%" must be in the value itself. Other values use equality. Only the first
    ''' matching row is returned.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams As SqlParameter()) As clsDriTempItem
        'return row as a typed Data Row Instance, nothing if not exists

        GetDataRowLike = Nothing

        Try
            'create a list of the parameters to be retrieved
            Dim lstWheres As New List(Of String)
            Dim _sql As String = _
                "SELECT [TempItemID], [QuantitySelected], [InventoryItemTrackingID] FROM [iTempItem]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                ' The operator depends on the type of Value. A value that is not a String,
                ' including Nothing or DBNull, falls to the equality branch.
                If TypeOf spParam.Value Is String Then
                    lstWheres.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWheres.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If lstWheres.Count > 0 Then _
                _sql &= " WHERE " & Join(lstWheres.ToArray, " AND ")

            'enclosing the sqlconnection with the using() statement ensures
            'the sqlconnection is properly disposed even if there is an
            'exception thrown
            Using Connection As New SqlClient.SqlConnection(gConnectionString)
                Connection.Open()

                'enclosing the sqlcommand with the using() statement ensures
                'the sqlcommand is properly disposed even if there is an
                'exception thrown
                Using Command As New SqlClient.SqlCommand(_sql, Connection)
                    'add parameters to sqlcommand
                    Command.Parameters.AddRange(aspParams)

                    'enclosing the data adapter with the using() statement ensures
                    'the data adapter is properly disposed even if there is an
                    'exception thrown
                    Using DataAdapter As New SqlClient.SqlDataAdapter(Command)
                        'enclosing the datatable with the using() statement ensures
                        'the datatable is properly disposed even if there is an
                        'exception thrown
                        Using ResultTable As New clsDtiTempItem
                            DataAdapter.Fill(ResultTable)
                            If ResultTable.Rows.Count > 0 Then
                                GetDataRowLike = CType(ResultTable.Rows(0), clsDriTempItem)
                                'since the above DataTable was created with a primary key, the ResultTable.Rows(0) object 
                                'will be a clsDriTempItem object as the above DataAdapter fills the Data Table
                            End If
                        End Using
                    End Using
                End Using
                Connection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
            'do not process this exception, simply let it be re-thrown
        Catch ex As Exception
            'throw custom exception message
            Throw New System.ApplicationException("clsDbiTempItem.GetDataRow: Error retrieving data " & _
                "from table ""iTempItem"": " & ex.Message, ex)
        End Try
    End Function

#End Region
End Class
