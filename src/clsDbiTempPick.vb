Imports System.Data.SqlClient


Partial Friend NotInheritable Class clsDbiTempPick

#Region "Method Insert"

    ''' <summary>
    ''' Inserts a row on a connection of its own and returns the identity value the server generated
    ''' for it. The quantities are Int32 and are sent as SqlDbType.Int, so their range is the Int32
    ''' range.
    ''' </summary>
    Friend Shared Function Insert(ByVal lngInventoryItemTrackingID As Int64, _
                                  ByVal intTempPickQty As Int32, _
                                  ByVal intTempBackOrderQty As Int32) As Int64

        ' The first Catch must stay ahead of the general one. ThreadAbortException is rethrown
        ' unchanged, while every other failure is wrapped in ApplicationException with the method
        ' name in the message and the original kept as InnerException.
        Try

            ' Compose stored procedure or SQL statement to insert a row
            Dim strSql As String = "INSERT INTO [iTempPick] ([InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty]) VALUES (@InventoryItemTrackingID, @TempPickQty, @TempBackOrderQty)"

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                ' If anything below throws, End Using still closes and disposes the connection.
                scConnection.Open()

                ' Initialize SQL command
                Using scInsert As New SqlCommand(strSql, scConnection)

                    scInsert.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                    scInsert.Parameters.Add("@TempPickQty", SqlDbType.Int).Value = intTempPickQty
                    scInsert.Parameters.Add("@TempBackOrderQty", SqlDbType.Int).Value = intTempBackOrderQty

                    ' Execute command
                    scInsert.ExecuteNonQuery()

                End Using

                ' Retrieve identity value
                Using IdentityQuery As New SqlCommand("SELECT @@Identity", scConnection)

                    ' @@Identity is scoped to the connection, so this query has to run on the same
                    ' open connection right after the INSERT. The server returns it as a decimal,
                    ' which CType narrows to Int64. If no identity was generated, the scalar is
                    ' DBNull and the conversion throws, which surfaces as ApplicationException.
                    Insert = CType(IdentityQuery.ExecuteScalar, Int64)

                End Using

                scConnection.Close()

            End Using

        Catch Exp As System.Threading.ThreadAbortException
            'DO NOT DELETE THIS REDUNDANT TRY-CATCH
            ' NOTE: The Response.End() that terminates every web page implementation 
            ' raises this exception (which should simply be swallowed). 
            Throw

        Catch Exp As Exception
            Throw New ApplicationException("clsDbiTempPick.Insert: Error inserting record to table ""iTempPick"": " & Exp.Message, Exp)

        End Try

    End Function

    ''' <summary>
    ''' Inserts a row with a caller-supplied TempPickID and returns nothing. A key already in the
    ''' table makes the INSERT fail, and the failure is reported through the wrapped
    ''' ApplicationException.
    ''' </summary>
    Friend Shared Sub Insert(ByVal lngTempPickID As Int64, _
                                  ByVal lngInventoryItemTrackingID As Int64, _
                                  ByVal intTempPickQty As Int32, _
                                  ByVal intTempBackOrderQty As Int32)

        Try

            ' Compose stored procedure or SQL statement to insert a row
            Dim strSql As String = "INSERT INTO [iTempPick] ([TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty]) VALUES (@TempPickID, @InventoryItemTrackingID, @TempPickQty, @TempBackOrderQty)"

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                ' Initialize SQL command
                Using scInsert As New SqlCommand(strSql, scConnection)

                    scInsert.Parameters.Add("@TempPickID", SqlDbType.BigInt).Value = lngTempPickID
                    scInsert.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                    scInsert.Parameters.Add("@TempPickQty", SqlDbType.Int).Value = intTempPickQty
                    scInsert.Parameters.Add("@TempBackOrderQty", SqlDbType.Int).Value = intTempBackOrderQty

                    ' Execute command
                    scInsert.ExecuteNonQuery()

                End Using

                scConnection.Close()

            End Using

        Catch Exp As System.Threading.ThreadAbortException
            'DO NOT DELETE THIS REDUNDANT TRY-CATCH
            ' NOTE: The Response.End() that terminates every web page implementation 
            ' raises this exception (which should simply be swallowed). 
            Throw

        Catch Exp As Exception
            Throw New ApplicationException("clsDbiTempPick.Insert: Error inserting record to table ""iTempPick"": " & Exp.Message, Exp)

        End Try

    End Sub


    ''' <summary>
    ''' Runs on the caller's connection, which must already be open. The caller owns it, and it is
    ''' left open afterwards. If that connection has a pending local transaction, SqlClient refuses
    ''' commands that are not enlisted in it, so use the transaction overload instead.
    ''' </summary>
    Friend Shared Function Insert(ByVal scConnection As SqlConnection, _
                                  ByVal lngInventoryItemTrackingID As Int64, _
                                  ByVal intTempPickQty As Int32, _
                                  ByVal intTempBackOrderQty As Int32) As Int64

        Try

            ' Compose stored procedure or SQL statement to insert a row
            Dim strSql As String = "INSERT INTO [iTempPick] ([InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty]) VALUES (@InventoryItemTrackingID, @TempPickQty, @TempBackOrderQty)"

            ' Initialize SQL command
            Using scInsert As New SqlCommand(strSql, scConnection)

                scInsert.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                scInsert.Parameters.Add("@TempPickQty", SqlDbType.Int).Value = intTempPickQty
                scInsert.Parameters.Add("@TempBackOrderQty", SqlDbType.Int).Value = intTempBackOrderQty

                ' Execute command
                scInsert.ExecuteNonQuery()

            End Using

            ' Retrieve identity value
            Using IdentityQuery As New SqlCommand("SELECT @@Identity", scConnection)

                ' This query runs on the same connection as the INSERT, so @@Identity refers to
                ' the identity that INSERT generated.
                Insert = CType(IdentityQuery.ExecuteScalar, Int64)

            End Using

        Catch Exp As System.Threading.ThreadAbortException
            'DO NOT DELETE THIS REDUNDANT TRY-CATCH
            ' NOTE: The Response.End() that terminates every web page implementation 
            ' raises this exception (which should simply be swallowed). 
            Throw

        Catch Exp As Exception
            Throw New ApplicationException("clsDbiTempPick.Insert: Error inserting record to table ""iTempPick"": " & Exp.Message, Exp)

        End Try

    End Function

    ''' <summary>
    ''' Inserts with a caller-supplied key on the caller's open connection. Nothing is opened,
    ''' closed or committed here.
    ''' </summary>
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, _
                                  ByVal lngTempPickID As Int64, _
                                  ByVal lngInventoryItemTrackingID As Int64, _
                                  ByVal intTempPickQty As Int32, _
                                  ByVal intTempBackOrderQty As Int32)

        Try

            ' Compose stored procedure or SQL statement to insert a row
            Dim strSql As String = "INSERT INTO [iTempPick] ([TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty]) VALUES (@TempPickID, @InventoryItemTrackingID, @TempPickQty, @TempBackOrderQty)"

            ' Initialize SQL command
            Using scInsert As New SqlCommand(strSql, scConnection)

                scInsert.Parameters.Add("@TempPickID", SqlDbType.BigInt).Value = lngTempPickID
                scInsert.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                scInsert.Parameters.Add("@TempPickQty", SqlDbType.Int).Value = intTempPickQty
                scInsert.Parameters.Add("@TempBackOrderQty", SqlDbType.Int).Value = intTempBackOrderQty

                ' Execute command
                scInsert.ExecuteNonQuery()

            End Using

        Catch Exp As System.Threading.ThreadAbortException
            'DO NOT DELETE THIS REDUNDANT TRY-CATCH
            ' NOTE: The Response.End() that terminates every web page implementation 
            ' raises this exception (which should simply be swallowed). 
            Throw

        Catch Exp As Exception
            Throw New ApplicationException("clsDbiTempPick.Insert: Error inserting record to table ""iTempPick"": " & Exp.Message, Exp)

        End Try

    End Sub


    ''' <summary>
    ''' Both commands carry stTransaction, so the new row survives only if the caller commits. The
    ''' connection must be the one the transaction was begun on.
    ''' </summary>
    Friend Shared Function Insert(ByVal scConnection As SqlConnection, _
                                  ByVal stTransaction As SqlTransaction, _
                                  ByVal lngInventoryItemTrackingID As Int64, _
                                  ByVal intTempPickQty As Int32, _
                                  ByVal intTempBackOrderQty As Int32) As Int64

        Try

            ' Compose stored procedure or SQL statement to insert a row
            Dim strSql As String = "INSERT INTO [iTempPick] ([InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty]) VALUES (@InventoryItemTrackingID, @TempPickQty, @TempBackOrderQty)"

            ' Initialize SQL command
            Using scInsert As New SqlCommand(strSql, scConnection, stTransaction)

                scInsert.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                scInsert.Parameters.Add("@TempPickQty", SqlDbType.Int).Value = intTempPickQty
                scInsert.Parameters.Add("@TempBackOrderQty", SqlDbType.Int).Value = intTempBackOrderQty

                ' Execute command
                scInsert.ExecuteNonQuery()

            End Using

            ' Retrieve identity value
            Using IdentityQuery As New SqlCommand("SELECT @@Identity", scConnection, stTransaction)

                ' The identity query is enlisted in the same transaction as the INSERT. A command
                ' without it would be rejected on a connection with a pending transaction.
                Insert = CType(IdentityQuery.ExecuteScalar, Int64)

            End Using

        Catch Exp As System.Threading.ThreadAbortException
            'DO NOT DELETE THIS REDUNDANT TRY-CATCH
            ' NOTE: The Response.End() that terminates every web page implementation 
            ' raises this exception (which should simply be swallowed). 
            Throw

        Catch Exp As Exception
            Throw New ApplicationException("clsDbiTempPick.Insert: Error inserting record to table ""iTempPick"": " & Exp.Message, Exp)

        End Try

    End Function

    ''' <summary>
    ''' Inserts with a caller-supplied key inside the caller's transaction. Committing or rolling
    ''' back is left to the caller.
    ''' </summary>
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, _
                                  ByVal stTransaction As SqlTransaction, _
                                  ByVal lngTempPickID As Int64, _
                                  ByVal lngInventoryItemTrackingID As Int64, _
                                  ByVal intTempPickQty As Int32, _
                                  ByVal intTempBackOrderQty As Int32)

        Try

            ' Compose stored procedure or SQL statement to insert a row
            Dim strSql As String = "INSERT INTO [iTempPick] ([TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty]) VALUES (@TempPickID, @InventoryItemTrackingID, @TempPickQty, @TempBackOrderQty)"

            ' Initialize SQL command
            Using scInsert As New SqlCommand(strSql, scConnection, stTransaction)

                scInsert.Parameters.Add("@TempPickID", SqlDbType.BigInt).Value = lngTempPickID
                scInsert.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                scInsert.Parameters.Add("@TempPickQty", SqlDbType.Int).Value = intTempPickQty
                scInsert.Parameters.Add("@TempBackOrderQty", SqlDbType.Int).Value = intTempBackOrderQty

                ' Execute command
                scInsert.ExecuteNonQuery()

            End Using

        Catch Exp As System.Threading.ThreadAbortException
            'DO NOT DELETE THIS REDUNDANT TRY-CATCH
            ' NOTE: The Response.End() that terminates every web page implementation 
            ' raises this exception (which should simply be swallowed). 
            Throw

        Catch Exp As Exception
            Throw New ApplicationException("clsDbiTempPick.Insert: Error inserting record to table ""iTempPick"": " & Exp.Message, Exp)

        End Try

    End Sub

#End Region

#Region "Method Update"

    ''' <summary>
    ''' Overwrites all three data columns of the row whose TempPickID matches. The count of affected
    ''' rows is ignored, so an unknown ID updates nothing and raises no error.
    ''' </summary>
    Friend Shared Sub Update(ByVal lngTempPickID As Int64, _
                                  ByVal lngInventoryItemTrackingID As Int64, _
                                  ByVal intTempPickQty As Int32, _
                                  ByVal intTempBackOrderQty As Int32)

        Try

            ' Compose stored procedure or SQL statement to update a row
            Dim strSql As String = "UPDATE [iTempPick] SET [InventoryItemTrackingID] = @InventoryItemTrackingID, [TempPickQty] = @TempPickQty, [TempBackOrderQty] = @TempBackOrderQty WHERE [TempPickID] = @TempPickID"

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                ' Initialize SQL command
                Using scUpdate As New SqlCommand(strSql, scConnection)

                    scUpdate.Parameters.Add("@TempPickID", SqlDbType.BigInt).Value = lngTempPickID
                    scUpdate.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                    scUpdate.Parameters.Add("@TempPickQty", SqlDbType.Int).Value = intTempPickQty
                    scUpdate.Parameters.Add("@TempBackOrderQty", SqlDbType.Int).Value = intTempBackOrderQty

                    ' Execute command
                    scUpdate.ExecuteNonQuery()

                End Using

                scConnection.Close()

            End Using

        Catch Exp As System.Threading.ThreadAbortException
            'DO NOT DELETE THIS REDUNDANT TRY-CATCH
            ' NOTE: The Response.End() that terminates every web page implementation 
            ' raises this exception (which should simply be swallowed). 
            Throw

        Catch Exp As Exception
            Throw New ApplicationException("clsDbiTempPick.Update: Error updating record in table ""iTempPick"": " & Exp.Message, Exp)

        End Try

    End Sub

    Friend Shared Sub Update(ByVal lngTempPickID As Int64, ByVal ParamArray aspParams() As SqlParameter)

        Try

            Dim lstrFields As New List(Of String)

            For Each spParam As SqlParameter In aspParams

                ' Each name is used both as the column and as the parameter reference in the SET
                ' clause, so it must carry the '@'. The check runs before any connection is
                ' opened.
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                lstrFields.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)

            Next

            ' With "@TempPickQty" and "@TempBackOrderQty" this gives "UPDATE [iTempPick] SET
            ' [TempPickQty] = @TempPickQty, [TempBackOrderQty] = @TempBackOrderQty WHERE
            ' [TempPickID] = @TempPickID". With no parameters the SET list is empty, and the
            ' statement fails at the server, surfacing as ApplicationException.
            Dim strSql As String = "UPDATE [iTempPick] SET " & String.Join(", ", lstrFields.ToArray()) & " WHERE [TempPickID] = @TempPickID"

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                ' Initialize SQL command
                Using scUpdate As New SqlCommand(strSql, scConnection)

                    scUpdate.Parameters.Add("@TempPickID", SqlDbType.BigInt).Value = lngTempPickID

                    ' A SqlParameter can belong to only one parameter collection. Callers must
                    ' pass new parameter objects on each call rather than reuse ones already added
                    ' to a command.
                    scUpdate.Parameters.AddRange(aspParams)

                    ' Execute command
                    scUpdate.ExecuteNonQuery()

                End Using

                scConnection.Close()

            End Using

        Catch Exp As System.Threading.ThreadAbortException
            'DO NOT DELETE THIS REDUNDANT TRY-CATCH
            ' NOTE: The Response.End() that terminates every web page implementation 
            ' raises this exception (which should simply be swallowed). 
            Throw

        Catch Exp As Exception
            Throw New ApplicationException("clsDbiTempPick.Update: Error updating record in table ""iTempPick"": " & Exp.Message, Exp)

        End Try

    End Sub


    ''' <summary>
    ''' Full update on the caller's open connection, which stays open afterwards. An unknown
    ''' TempPickID updates nothing and raises no error.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
                                  ByVal lngTempPickID As Int64, _
                                  ByVal lngInventoryItemTrackingID As Int64, _
                                  ByVal intTempPickQty As Int32, _
                                  ByVal intTempBackOrderQty As Int32)

        Try

            ' Compose stored procedure or SQL statement to update a row
            Dim strSql As String = "UPDATE [iTempPick] SET [InventoryItemTrackingID] = @InventoryItemTrackingID, [TempPickQty] = @TempPickQty, [TempBackOrderQty] = @TempBackOrderQty WHERE [TempPickID] = @TempPickID"

            ' Initialize SQL command
            Using scUpdate As New SqlCommand(strSql, scConnection)

                scUpdate.Parameters.Add("@TempPickID", SqlDbType.BigInt).Value = lngTempPickID
                scUpdate.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                scUpdate.Parameters.Add("@TempPickQty", SqlDbType.Int).Value = intTempPickQty
                scUpdate.Parameters.Add("@TempBackOrderQty", SqlDbType.Int).Value = intTempBackOrderQty

                ' Execute command
                scUpdate.ExecuteNonQuery()

            End Using

        Catch Exp As System.Threading.ThreadAbortException
            'DO NOT DELETE THIS REDUNDANT TRY-CATCH
            ' NOTE: The Response.End() that terminates every web page implementation 
            ' raises this exception (which should simply be swallowed). 
            Throw

        Catch Exp As Exception
            Throw New ApplicationException("clsDbiTempPick.Update: Error updating record in table ""iTempPick"": " & Exp.Message, Exp)

        End Try

    End Sub


    ''' <summary>
    ''' Partial update on the caller's open connection. It follows the same naming rules as the
    ''' overload that opens its own connection.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
                                  ByVal lngTempPickID As Int64, ByVal ParamArray aspParams() As SqlParameter)

        Try

            Dim lstrFields As New List(Of String)

            For Each spParam As SqlParameter In aspParams

                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                lstrFields.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)

            Next

            ' An empty parameter list leaves the SET clause empty, so the statement fails at the
            ' server.
            Dim strSql As String = "UPDATE [iTempPick] SET " & String.Join(", ", lstrFields.ToArray()) & " WHERE [TempPickID] = @TempPickID"

            ' Initialize SQL command
            Using scUpdate As New SqlCommand(strSql, scConnection)

                scUpdate.Parameters.Add("@TempPickID", SqlDbType.BigInt).Value = lngTempPickID

                scUpdate.Parameters.AddRange(aspParams)

                ' Execute command
                scUpdate.ExecuteNonQuery()

            End Using

        Catch Exp As System.Threading.ThreadAbortException
            'DO NOT DELETE THIS REDUNDANT TRY-CATCH
            ' NOTE: The Response.End() that terminates every web page implementation 
            ' raises this exception (which should simply be swallowed). 
            Throw

        Catch Exp As Exception
            Throw New ApplicationException("clsDbiTempPick.Update: Error updating record in table ""iTempPick"": " & Exp.Message, Exp)

        End Try

    End Sub


    ''' <summary>
    ''' Full update inside the caller's transaction. The change holds only if the caller commits.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
                                  ByVal stTransaction As SqlTransaction, _
                                  ByVal lngTempPickID As Int64, _
                                  ByVal lngInventoryItemTrackingID As Int64, _
                                  ByVal intTempPickQty As Int32, _
                                  ByVal intTempBackOrderQty As Int32)

        Try

            ' Compose stored procedure or SQL statement to update a row
            Dim strSql As String = "UPDATE [iTempPick] SET [InventoryItemTrackingID] = @InventoryItemTrackingID, [TempPickQty] = @TempPickQty, [TempBackOrderQty] = @TempBackOrderQty WHERE [TempPickID] = @TempPickID"

            ' Initialize SQL command
            Using scUpdate As New SqlCommand(strSql, scConnection, stTransaction)

                scUpdate.Parameters.Add("@TempPickID", SqlDbType.BigInt).Value = lngTempPickID
                scUpdate.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                scUpdate.Parameters.Add("@TempPickQty", SqlDbType.Int).Value = intTempPickQty
                scUpdate.Parameters.Add("@TempBackOrderQty", SqlDbType.Int).Value = intTempBackOrderQty

                ' Execute command
                scUpdate.ExecuteNonQuery()

            End Using

        Catch Exp As System.Threading.ThreadAbortException
            'DO NOT DELETE THIS REDUNDANT TRY-CATCH
            ' NOTE: The Response.End() that terminates every web page implementation 
            ' raises this exception (which should simply be swallowed). 
            Throw

        Catch Exp As Exception
            Throw New ApplicationException("clsDbiTempPick.Update: Error updating record in table ""iTempPick"": " & Exp.Message, Exp)

        End Try

    End Sub


    ''' <summary>
    ''' Partial update inside the caller's transaction. The parameter names map to columns exactly
    ''' as in the other partial overloads.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
                                  ByVal stTransaction As SqlTransaction, _
                                  ByVal lngTempPickID As Int64, ByVal ParamArray aspParams() As SqlParameter)

        Try

            Dim lstrFields As New List(Of String)

            For Each spParam As SqlParameter In aspParams

                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                lstrFields.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)

            Next

            Dim strSql As String = "UPDATE [iTempPick] SET " & String.Join(", ", lstrFields.ToArray()) & " WHERE [TempPickID] = @TempPickID"

            ' Initialize SQL command
            Using scUpdate As New SqlCommand(strSql, scConnection, stTransaction)

                ' "@TempPickID" is added here, so it must not also appear among aspParams.
                scUpdate.Parameters.Add("@TempPickID", SqlDbType.BigInt).Value = lngTempPickID

                scUpdate.Parameters.AddRange(aspParams)

                ' Execute command
                scUpdate.ExecuteNonQuery()

            End Using

        Catch Exp As System.Threading.ThreadAbortException
            'DO NOT DELETE THIS REDUNDANT TRY-CATCH
            ' NOTE: The Response.End() that terminates every web page implementation 
            ' raises this exception (which should simply be swallowed). 
            Throw

        Catch Exp As Exception
            Throw New ApplicationException("clsDbiTempPick.Update: Error updating record in table ""iTempPick"": " & Exp.Message, Exp)

        End Try

    End Sub

#End Region

#Region "Method GetDataRow"

    ''' <summary>
    ''' Returns the first row the unfiltered SELECT yields, or Nothing when the table is empty.
    ''' There is no ORDER BY, so which row comes first is up to the server.
    ''' </summary>
    Friend Shared Function GetDataRow() As clsDriTempPick

        GetDataRow = Nothing

        Try

            ' Compose stored procedure or SQL statement to retrieve column data into a data table
            Dim strSql As String = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty] FROM [iTempPick]"

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                ' Initialize SQL command
                Using scSelect As New SqlCommand(strSql, scConnection)

                    ' Fill data table 
                    Using sdaSelect As New SqlDataAdapter(scSelect)

                        Using dtiTempPick As New clsDtiTempPick

                            sdaSelect.Fill(dtiTempPick)

                            ' The cast relies on clsDtiTempPick creating its rows as
                            ' clsDriTempPick.
                            If dtiTempPick.Rows.Count > 0 Then GetDataRow = DirectCast(dtiTempPick.Rows(0), clsDriTempPick)

                        End Using

                    End Using

                End Using

                scConnection.Close()

            End Using

        Catch Exp As System.Threading.ThreadAbortException
            'DO NOT DELETE THIS REDUNDANT TRY-CATCH
            ' NOTE: The Response.End() that terminates every web page implementation 
            ' raises this exception (which should simply be swallowed). 
            Throw

        Catch Exp As Exception
            Throw New ApplicationException("clsDbiTempPick.GetDataRow: Error retrieving data from table ""iTempPick"": " & Exp.Message, Exp)

        End Try

    End Function

    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlParameter) As clsDriTempPick

        GetDataRow = Nothing

        Try

            ' Initialize a field-expression collector
            Dim lstrFields As New List(Of String)

            ' Here the column name comes from Trim, which strips '@' from both ends of the name.
            ' The Update overloads strip only the leading ones.
            For Each spParam As SqlParameter In aspParams

                ' Validate parameter name
                If spParam.ParameterName.StartsWith("@") = False Then _
                        Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                ' Accumulate field expression
                lstrFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

            Next

            ' Compose stored procedure or SQL statement to retrieve column data into a data table
            Dim strSql As String = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty] FROM [iTempPick]"

            ' Incorporate any equality tests into SQL statement
            If lstrFields.Count > 0 Then strSql &= " WHERE " & Join(lstrFields.ToArray, " AND ")

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                ' Initialize SQL command
                Using scSelect As New SqlCommand(strSql, scConnection)

                    ' These parameter objects become attached to this command and cannot be added
                    ' to another collection afterwards.
                    scSelect.Parameters.AddRange(aspParams)

                    ' Fill data table 
                    Using sdaSelect As New SqlDataAdapter(scSelect)

                        Using dtiTempPick As New clsDtiTempPick

                            sdaSelect.Fill(dtiTempPick)

                            ' Only the first matching row is returned. Any further matches are
                            ' dropped with the table.
                            If dtiTempPick.Rows.Count > 0 Then GetDataRow = DirectCast(dtiTempPick.Rows(0), clsDriTempPick)

                        End Using

                    End Using

                End Using

                scConnection.Close()

            End Using

        Catch Exp As System.Threading.ThreadAbortException
            'DO NOT DELETE THIS REDUNDANT TRY-CATCH
            ' NOTE: The Response.End() that terminates every web page implementation 
            ' raises this exception (which should simply be swallowed). 
            Throw

        Catch Exp As Exception
            Throw New ApplicationException("clsDbiTempPick.GetDataRow: Error retrieving data from table ""iTempPick"": " & Exp.Message, Exp)

        End Try

    End Function

#End Region

End Class
