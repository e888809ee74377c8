' Reads, inserts and updates rows of the SQL Server table iRemoveItem through ADO.NET, keyed by
' the RemoveItemID GUID. The Update overloads come in three groups: those that open their own
' connection from ApplicationVariables.gConnectionString, those that run on a caller's connection,
' and those that also run inside a caller's transaction. Within each group, one form writes all
' ten data columns and the other writes only the columns named by the SqlParameters passed in.
' Methods given a connection neither open nor close it, so the caller must open it first and owns
' its lifetime. Except for a ThreadAbortException, any failure inside the Try blocks is rethrown
' as an ApplicationException whose message names the method and the table.
Option Explicit On
Option Infer Off
Option Strict On

Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiRemoveItem

#Region " Data Access Methods "

#Region " Fetch Methods "

  ''' <summary>
  ''' Runs an unfiltered SELECT of all eleven columns, fills a typed table and returns its first
  ''' row, or Nothing when the table is empty. The query has no WHERE or ORDER BY clause, so when
  ''' several rows exist the one returned is whichever the server sends first.
  ''' </summary>
  Friend Shared Function GetDataRow() As clsDriRemoveItem

    ' Stays Nothing unless Fill brings back at least one row, which gives callers the empty-table
    ' result.
    Dim drData As clsDriRemoveItem = Nothing

    ' Define the query to retrieve the targeted records
    Dim strSQL As String = "SELECT [RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer] FROM [iRemoveItem]"

    Try

      ' Open a connection to the database and initialize the command object
      Using scConn As New SqlConnection(ApplicationVariables.gConnectionString)
        ' The connection is opened here, so Fill finds it open, uses it as it is, and does not
        ' close it.
        scConn.Open()

        Using scComm As New SqlCommand(strSQL, scConn)

          ' Use a data adapter to fill the data table
          Using sdaAdapter As New SqlDataAdapter(scComm)
            ' A typed table is filled here rather than a plain DataTable, so the row taken below
            ' can be cast to the typed row class.
            Using dtData As New clsDtiRemoveItem()
              ' Fill adds every row the SELECT returns, not just one, even though only the first
              ' is kept.
              sdaAdapter.Fill(dtData)

              ' Move the single record from the data table to the 
              '  data row object
              If dtData.Rows.Count() > 0 Then
                ' The cast works only if the typed table creates its rows as clsDriRemoveItem. If
                ' it does not, the InvalidCastException is wrapped by the general Catch below.
                drData = CType(dtData.Rows(0), clsDriRemoveItem)
              End If

            End Using
          End Using
        End Using

        ' The Using block still disposes the connection when an exception skips this Close.
        scConn.Close()
      End Using

    Catch exThrd As Threading.ThreadAbortException
      ' A thread abort is rethrown unchanged, so the caller sees the abort itself and not an
      ' ApplicationException wrapper.
      Throw

    Catch ex As Exception
      ' The original exception is kept as InnerException, and its message is appended after the
      ' method and table name.
      Throw New ApplicationException("clsDbiRemoveItem.GetDataRow: Error retrieving data from table ""iRemoveItem"": " & ex.Message, ex)
    End Try

    ' Return the object to the calling layer
    Return drData

  End Function

#End Region

#Region " Insert Methods "

  ''' <summary>
  ''' Inserts one row with all eleven columns on the caller's connection, inside the caller's
  ''' transaction. It never opens, commits or rolls back anything, so a failed insert leaves the
  ''' transaction for the caller to roll back. The connection must already be open.
  ''' </summary>
  Friend Shared Sub Insert( _
   ByVal scConnection As SqlConnection, _
   ByVal stTransaction As SqlTransaction, _
   ByVal guidRemoveItemID As System.Guid, _
   ByVal dtRemoveItemDate As System.Nullable(Of Date), _
   ByVal decInventoryID As System.Nullable(Of Decimal), _
   ByVal intRemoveItemQuantity As System.Nullable(Of Integer), _
   ByVal strRemoveItemPallet As String, _
   ByVal strRemoveItemLot As String, _
   ByVal strRemoveItemSerial As String, _
   ByVal strRemoveItemMachine As String, _
   ByVal blnRemoveItemIsActive As System.Nullable(Of Boolean), _
   ByVal strRemoveItemGrouping As String, _
   ByVal strRemoveItemCustomer As String)

    ' Define the query to insert a record using the table adapter and specified connection/transaction
    Dim strSQL As String = "INSERT INTO [iRemoveItem] ([RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer]) VALUES (@RemoveItemID, @RemoveItemDate, @InventoryID, @RemoveItemQuantity, @RemoveItemPallet, @RemoveItemLot, @RemoveItemSerial, @RemoveItemMachine, @RemoveItemIsActive, @RemoveItemGrouping, @RemoveItemCustomer)"

    ' Initialize the command object using specified connection/transaction
    Try

      ' Passing the transaction here enlists the command in it. The transaction must belong to
      ' scConnection, or ADO.NET rejects the command when it runs.
      Using scComm As New SqlCommand(strSQL, scConnection, stTransaction)
        ' Populate the command parameters
        scComm.Parameters.Add("@RemoveItemID", SqlDbType.UniqueIdentifier).Value = guidRemoveItemID
        ' Each nullable argument follows the same rule: with no value it becomes DBNull.Value and
        ' the column is stored as NULL; otherwise the boxed underlying value is sent. For example,
        ' a quantity of Nothing writes NULL, and 5 writes 5.
        If Not dtRemoveItemDate.HasValue Then
          scComm.Parameters.Add("@RemoveItemDate", SqlDbType.DateTime).Value = DBNull.Value
        Else
          scComm.Parameters.Add("@RemoveItemDate", SqlDbType.DateTime).Value = dtRemoveItemDate
        End If
        If Not decInventoryID.HasValue Then
          scComm.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = DBNull.Value
        Else
          scComm.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = decInventoryID
        End If
        If Not intRemoveItemQuantity.HasValue Then
          scComm.Parameters.Add("@RemoveItemQuantity", SqlDbType.Int).Value = DBNull.Value
        Else
          scComm.Parameters.Add("@RemoveItemQuantity", SqlDbType.Int).Value = intRemoveItemQuantity
        End If
        ' For string columns, only Nothing maps to NULL. Any other string, whatever its length, is
        ' sent unchanged as NVarChar.
        If strRemoveItemPallet Is Nothing Then
          scComm.Parameters.Add("@RemoveItemPallet", SqlDbType.NVarChar).Value = DBNull.Value
        Else
          scComm.Parameters.Add("@RemoveItemPallet", SqlDbType.NVarChar).Value = strRemoveItemPallet
        End If
        If strRemoveItemLot Is Nothing Then
          scComm.Parameters.Add("@RemoveItemLot", SqlDbType.NVarChar).Value = DBNull.Value
        Else
          scComm.Parameters.Add("@RemoveItemLot", SqlDbType.NVarChar).Value = strRemoveItemLot
        End If
        If strRemoveItemSerial Is Nothing Then
          scComm.Parameters.Add("@RemoveItemSerial", SqlDbType.NVarChar).Value = DBNull.Value
        Else
          scComm.Parameters.Add("@RemoveItemSerial", SqlDbType.NVarChar).Value = strRemoveItemSerial
        End If
        If strRemoveItemMachine Is Nothing Then
          scComm.Parameters.Add("@RemoveItemMachine", SqlDbType.NVarChar).Value = DBNull.Value
        Else
          scComm.Parameters.Add("@RemoveItemMachine", SqlDbType.NVarChar).Value = strRemoveItemMachine
        End If
        ' A True or False value is sent as a SQL Bit, which stores 1 or 0.
        If Not blnRemoveItemIsActive.HasValue Then
          scComm.Parameters.Add("@RemoveItemIsActive", SqlDbType.Bit).Value = DBNull.Value
        Else
          scComm.Parameters.Add("@RemoveItemIsActive", SqlDbType.Bit).Value = blnRemoveItemIsActive
        End If
        If strRemoveItemGrouping Is Nothing Then
          scComm.Parameters.Add("@RemoveItemGrouping", SqlDbType.NVarChar).Value = DBNull.Value
        Else
          scComm.Parameters.Add("@RemoveItemGrouping", SqlDbType.NVarChar).Value = strRemoveItemGrouping
        End If
        If strRemoveItemCustomer Is Nothing Then
          scComm.Parameters.Add("@RemoveItemCustomer", SqlDbType.NVarChar).Value = DBNull.Value
        Else
          scComm.Parameters.Add("@RemoveItemCustomer", SqlDbType.NVarChar).Value = strRemoveItemCustomer
        End If

        ' Execute the database insert
        scComm.ExecuteNonQuery()

      End Using

    Catch exThrd As Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      ' Errors from the server, such as a constraint violation on the insert, reach the caller
      ' only in this wrapped form, with the original as InnerException.
      Throw New ApplicationException("clsDbiRemoveItem.Insert: Error inserting record to table ""iRemoveItem"": " & ex.Message, ex)
    End Try

  End Sub


#End Region

#Region " Update Methods "

  ''' <summary>
  ''' Overwrites all ten data columns of the row whose RemoveItemID matches, using a connection it
  ''' opens and closes itself. Any argument left as Nothing clears its column to NULL, so callers
  ''' must pass every current value they want to keep.
  ''' </summary>
  Friend Overloads Shared Sub Update( _
   ByVal guidRemoveItemID As System.Guid, _
   ByVal dtRemoveItemDate As System.Nullable(Of Date), _
   ByVal decInventoryID As System.Nullable(Of Decimal), _
   ByVal intRemoveItemQuantity As System.Nullable(Of Integer), _
   ByVal strRemoveItemPallet As String, _
   ByVal strRemoveItemLot As String, _
   ByVal strRemoveItemSerial As String, _
   ByVal strRemoveItemMachine As String, _
   ByVal blnRemoveItemIsActive As System.Nullable(Of Boolean), _
   ByVal strRemoveItemGrouping As String, _
   ByVal strRemoveItemCustomer As String)

    ' Define the query to update the targeted record
    ' Though potentially inefficient to include unchanged fields in the update
    '  (particularly those large in nature), you cannot predict which columns
    '  may need to put to NULL.
    Dim strSQL As String = "UPDATE [iRemoveItem] SET [RemoveItemDate] = @RemoveItemDate, [InventoryID] = @InventoryID, [RemoveItemQuantity] = @RemoveItemQuantity, [RemoveItemPallet] = @RemoveItemPallet, [RemoveItemLot] = @RemoveItemLot, [RemoveItemSerial] = @RemoveItemSerial, [RemoveItemMachine] = @RemoveItemMachine, [RemoveItemIsActive] = @RemoveItemIsActive, [RemoveItemGrouping] = @RemoveItemGrouping, [RemoveItemCustomer] = @RemoveItemCustomer WHERE [RemoveItemID] = @RemoveItemID"

    Try

      ' Open a connection to the database and initialize the command object
      Using scConn As New SqlConnection(ApplicationVariables.gConnectionString)
        ' This connection is private to the call, so the update commits on its own and cannot join
        ' a caller's transaction.
        scConn.Open()

        Using scComm As New SqlCommand(strSQL, scConn)
          ' Populate the command parameters
          scComm.Parameters.Add("@RemoveItemID", SqlDbType.UniqueIdentifier).Value = guidRemoveItemID
          ' Same rule as Insert: a nullable with no value and a string that is Nothing both become
          ' NULL in the updated row.
          If Not dtRemoveItemDate.HasValue Then
            scComm.Parameters.Add("@RemoveItemDate", SqlDbType.DateTime).Value = DBNull.Value
          Else
            scComm.Parameters.Add("@RemoveItemDate", SqlDbType.DateTime).Value = dtRemoveItemDate
          End If
          If Not decInventoryID.HasValue Then
            scComm.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = DBNull.Value
          Else
            scComm.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = decInventoryID
          End If
          If Not intRemoveItemQuantity.HasValue Then
            scComm.Parameters.Add("@RemoveItemQuantity", SqlDbType.Int).Value = DBNull.Value
          Else
            scComm.Parameters.Add("@RemoveItemQuantity", SqlDbType.Int).Value = intRemoveItemQuantity
          End If
          If strRemoveItemPallet Is Nothing Then
            scComm.Parameters.Add("@RemoveItemPallet", SqlDbType.NVarChar).Value = DBNull.Value
          Else
            scComm.Parameters.Add("@RemoveItemPallet", SqlDbType.NVarChar).Value = strRemoveItemPallet
          End If
          If strRemoveItemLot Is Nothing Then
            scComm.Parameters.Add("@RemoveItemLot", SqlDbType.NVarChar).Value = DBNull.Value
          Else
            scComm.Parameters.Add("@RemoveItemLot", SqlDbType.NVarChar).Value = strRemoveItemLot
          End If
          If strRemoveItemSerial Is Nothing Then
            scComm.Parameters.Add("@RemoveItemSerial", SqlDbType.NVarChar).Value = DBNull.Value
          Else
            scComm.Parameters.Add("@RemoveItemSerial", SqlDbType.NVarChar).Value = strRemoveItemSerial
          End If
          If strRemoveItemMachine Is Nothing Then
            scComm.Parameters.Add("@RemoveItemMachine", SqlDbType.NVarChar).Value = DBNull.Value
          Else
            scComm.Parameters.Add("@RemoveItemMachine", SqlDbType.NVarChar).Value = strRemoveItemMachine
          End If
          If Not blnRemoveItemIsActive.HasValue Then
            scComm.Parameters.Add("@RemoveItemIsActive", SqlDbType.Bit).Value = DBNull.Value
          Else
            scComm.Parameters.Add("@RemoveItemIsActive", SqlDbType.Bit).Value = blnRemoveItemIsActive
          End If
          If strRemoveItemGrouping Is Nothing Then
            scComm.Parameters.Add("@RemoveItemGrouping", SqlDbType.NVarChar).Value = DBNull.Value
          Else
            scComm.Parameters.Add("@RemoveItemGrouping", SqlDbType.NVarChar).Value = strRemoveItemGrouping
          End If
          If strRemoveItemCustomer Is Nothing Then
            scComm.Parameters.Add("@RemoveItemCustomer", SqlDbType.NVarChar).Value = DBNull.Value
          Else
            scComm.Parameters.Add("@RemoveItemCustomer", SqlDbType.NVarChar).Value = strRemoveItemCustomer
          End If

          ' Execute the database update
          scComm.ExecuteNonQuery()

        End Using

        ' The Using block still disposes the connection if an exception skips this Close.
        scConn.Close()
      End Using

    Catch exThrd As Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      ' The message prefix is the same for all six Update overloads, so it does not say which
      ' overload failed.
      Throw New ApplicationException("clsDbiRemoveItem.Update: Error updating record in table ""iRemoveItem"": " & ex.Message, ex)
    End Try

  End Sub

  ''' <summary>
  ''' Updates only the columns named by the supplied parameters, leaving other columns untouched.
  ''' Each parameter's name, minus its leading '@', is used as the column name, so names must match
  ''' iRemoveItem columns exactly.
  ''' </summary>
  Friend Overloads Shared Sub Update( _
   ByVal guidRemoveItemID As System.Guid, _
   ByVal ParamArray aspParams() As SqlParameter)

    ' Collects one "[Column] = @Column" fragment for each supplied parameter, in the order the
    ' parameters were given.
    Dim alFields As New List(Of String)

    ' Verify all supplied parameters have correct prefixes
    For Each spParam As SqlParameter In aspParams
      ' This check runs before the Try, so a bad name raises this plain ApplicationException
      ' unwrapped, and no connection is ever opened.
      If Not spParam.ParameterName.StartsWith("@") Then
        Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
      Else
        ' For a parameter named "@RemoveItemLot" this adds "[RemoveItemLot] = @RemoveItemLot".
        ' TrimStart removes every leading '@', not just one.
        alFields.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
      End If
    Next

    ' Define the query to update the targeted record
    Dim strSQL As String = "UPDATE [iRemoveItem] SET " & String.Join(", ", alFields.ToArray()) & " WHERE [RemoveItemID] = @RemoveItemID"

    Try

      ' Open a connection to the database and initialize the command object
      Using scConn As New SqlConnection(ApplicationVariables.gConnectionString)
        scConn.Open()

        Using scComm As New SqlCommand(strSQL, scConn)
          ' Populate the command parameters
          scComm.Parameters.Add("@RemoveItemID", SqlDbType.UniqueIdentifier).Value = guidRemoveItemID
          ' The caller's SqlParameter objects are added as they are, so their types and values are
          ' exactly what the caller set. Together with @RemoveItemID they are the command's only
          ' parameters.
          scComm.Parameters.AddRange(aspParams)

          ' Execute the database update
          scComm.ExecuteNonQuery()

        End Using

        scConn.Close()
      End Using

    Catch exThrd As Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New ApplicationException("clsDbiRemoveItem.Update: Error updating record in table ""iRemoveItem"": " & ex.Message, ex)
    End Try

  End Sub

  ''' <summary>
  ''' Same full-column overwrite as the first Update, but it runs on an open connection supplied by
  ''' the caller. No transaction is set on the command.
  ''' </summary>
  Friend Overloads Shared Sub Update( _
   ByVal scConnection As SqlConnection, _
   ByVal guidRemoveItemID As System.Guid, _
   ByVal dtRemoveItemDate As System.Nullable(Of Date), _
   ByVal decInventoryID As System.Nullable(Of Decimal), _
   ByVal intRemoveItemQuantity As System.Nullable(Of Integer), _
   ByVal strRemoveItemPallet As String, _
   ByVal strRemoveItemLot As String, _
   ByVal strRemoveItemSerial As String, _
   ByVal strRemoveItemMachine As String, _
   ByVal blnRemoveItemIsActive As System.Nullable(Of Boolean), _
   ByVal strRemoveItemGrouping As String, _
   ByVal strRemoveItemCustomer As String)

    ' Define the query to update the targeted record
    ' Though potentially inefficient to include unchanged fields in the update
    '  (particularly those large in nature), you cannot predict which columns
    '  may need to put to NULL.
    Dim strSQL As String = "UPDATE [iRemoveItem] SET [RemoveItemDate] = @RemoveItemDate, [InventoryID] = @InventoryID, [RemoveItemQuantity] = @RemoveItemQuantity, [RemoveItemPallet] = @RemoveItemPallet, [RemoveItemLot] = @RemoveItemLot, [RemoveItemSerial] = @RemoveItemSerial, [RemoveItemMachine] = @RemoveItemMachine, [RemoveItemIsActive] = @RemoveItemIsActive, [RemoveItemGrouping] = @RemoveItemGrouping, [RemoveItemCustomer] = @RemoveItemCustomer WHERE [RemoveItemID] = @RemoveItemID"

    Try

      ' No transaction is set on this command. If the caller's connection has a pending local
      ' transaction, ADO.NET refuses to execute it; use the overload that takes a SqlTransaction
      ' instead.
      Using scComm As New SqlCommand(strSQL, scConnection)
        ' Populate the command parameters
        scComm.Parameters.Add("@RemoveItemID", SqlDbType.UniqueIdentifier).Value = guidRemoveItemID
        ' Same rule as above: no value, or a string that is Nothing, writes NULL to that column.
        If Not dtRemoveItemDate.HasValue Then
          scComm.Parameters.Add("@RemoveItemDate", SqlDbType.DateTime).Value = DBNull.Value
        Else
          scComm.Parameters.Add("@RemoveItemDate", SqlDbType.DateTime).Value = dtRemoveItemDate
        End If
        If Not decInventoryID.HasValue Then
          scComm.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = DBNull.Value
        Else
          scComm.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = decInventoryID
        End If
        If Not intRemoveItemQuantity.HasValue Then
          scComm.Parameters.Add("@RemoveItemQuantity", SqlDbType.Int).Value = DBNull.Value
        Else
          scComm.Parameters.Add("@RemoveItemQuantity", SqlDbType.Int).Value = intRemoveItemQuantity
        End If
        If strRemoveItemPallet Is Nothing Then
          scComm.Parameters.Add("@RemoveItemPallet", SqlDbType.NVarChar).Value = DBNull.Value
        Else
          scComm.Parameters.Add("@RemoveItemPallet", SqlDbType.NVarChar).Value = strRemoveItemPallet
        End If
        If strRemoveItemLot Is Nothing Then
          scComm.Parameters.Add("@RemoveItemLot", SqlDbType.NVarChar).Value = DBNull.Value
        Else
          scComm.Parameters.Add("@RemoveItemLot", SqlDbType.NVarChar).Value = strRemoveItemLot
        End If
        If strRemoveItemSerial Is Nothing Then
          scComm.Parameters.Add("@RemoveItemSerial", SqlDbType.NVarChar).Value = DBNull.Value
        Else
          scComm.Parameters.Add("@RemoveItemSerial", SqlDbType.NVarChar).Value = strRemoveItemSerial
        End If
        If strRemoveItemMachine Is Nothing Then
          scComm.Parameters.Add("@RemoveItemMachine", SqlDbType.NVarChar).Value = DBNull.Value
        Else
          scComm.Parameters.Add("@RemoveItemMachine", SqlDbType.NVarChar).Value = strRemoveItemMachine
        End If
        If Not blnRemoveItemIsActive.HasValue Then
          scComm.Parameters.Add("@RemoveItemIsActive", SqlDbType.Bit).Value = DBNull.Value
        Else
          scComm.Parameters.Add("@RemoveItemIsActive", SqlDbType.Bit).Value = blnRemoveItemIsActive
        End If
        If strRemoveItemGrouping Is Nothing Then
          scComm.Parameters.Add("@RemoveItemGrouping", SqlDbType.NVarChar).Value = DBNull.Value
        Else
          scComm.Parameters.Add("@RemoveItemGrouping", SqlDbType.NVarChar).Value = strRemoveItemGrouping
        End If
        If strRemoveItemCustomer Is Nothing Then
          scComm.Parameters.Add("@RemoveItemCustomer", SqlDbType.NVarChar).Value = DBNull.Value
        Else
          scComm.Parameters.Add("@RemoveItemCustomer", SqlDbType.NVarChar).Value = strRemoveItemCustomer
        End If

        ' Execute the database update
        scComm.ExecuteNonQuery()

      End Using

    Catch exThrd As Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New ApplicationException("clsDbiRemoveItem.Update: Error updating record in table ""iRemoveItem"": " & ex.Message, ex)
    End Try

  End Sub

  ''' <summary>
  ''' Partial update by named parameters on the caller's open connection, with no transaction. The
  ''' SET list is built as in the self-connecting partial overload.
  ''' </summary>
  Friend Overloads Shared Sub Update( _
   ByVal scConnection As SqlConnection, _
   ByVal guidRemoveItemID As System.Guid, _
   ByVal ParamArray aspParams() As SqlParameter)

    Dim alFields As New List(Of String)

    ' Verify all supplied parameters have correct prefixes
    For Each spParam As SqlParameter In aspParams
      ' The name check throws before the Try, so the message is not prefixed with the method and
      ' table.
      If Not spParam.ParameterName.StartsWith("@") Then
        Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
      Else
        ' For example, parameters "@RemoveItemQuantity" and "@RemoveItemIsActive" produce
        ' "[RemoveItemQuantity] = @RemoveItemQuantity, [RemoveItemIsActive] = @RemoveItemIsActive"
        ' once joined.
        alFields.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
      End If
    Next

    ' Define the query to update the targeted record
    Dim strSQL As String = "UPDATE [iRemoveItem] SET " & String.Join(", ", alFields.ToArray()) & " WHERE [RemoveItemID] = @RemoveItemID"

    Try

      ' The connection is not closed afterwards, so the caller can keep using it.
      Using scComm As New SqlCommand(strSQL, scConnection)
        ' Populate the command parameters
        scComm.Parameters.Add("@RemoveItemID", SqlDbType.UniqueIdentifier).Value = guidRemoveItemID
        ' @RemoveItemID is added first. The caller's parameters only fill the SET list, so none of
        ' them should be named @RemoveItemID.
        scComm.Parameters.AddRange(aspParams)

        ' Execute the database update
        scComm.ExecuteNonQuery()

      End Using

    Catch exThrd As Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New ApplicationException("clsDbiRemoveItem.Update: Error updating record in table ""iRemoveItem"": " & ex.Message, ex)
    End Try

  End Sub

  ''' <summary>
  ''' Full overwrite of all ten data columns inside the caller's transaction, which lets this update
  ''' commit or roll back together with the caller's other work, such as an Insert in the same
  ''' transaction.
  ''' </summary>
  Friend Overloads Shared Sub Update( _
   ByVal scConnection As SqlConnection, _
   ByVal stTransaction As SqlTransaction, _
   ByVal guidRemoveItemID As System.Guid, _
   ByVal dtRemoveItemDate As System.Nullable(Of Date), _
   ByVal decInventoryID As System.Nullable(Of Decimal), _
   ByVal intRemoveItemQuantity As System.Nullable(Of Integer), _
   ByVal strRemoveItemPallet As String, _
   ByVal strRemoveItemLot As String, _
   ByVal strRemoveItemSerial As String, _
   ByVal strRemoveItemMachine As String, _
   ByVal blnRemoveItemIsActive As System.Nullable(Of Boolean), _
   ByVal strRemoveItemGrouping As String, _
   ByVal strRemoveItemCustomer As String)

    ' Define the query to update the targeted record
    ' Though potentially inefficient to include unchanged fields in the update
    '  (particularly those large in nature), you cannot predict which columns
    '  may need to put to NULL.
    Dim strSQL As String = "UPDATE [iRemoveItem] SET [RemoveItemDate] = @RemoveItemDate, [InventoryID] = @InventoryID, [RemoveItemQuantity] = @RemoveItemQuantity, [RemoveItemPallet] = @RemoveItemPallet, [RemoveItemLot] = @RemoveItemLot, [RemoveItemSerial] = @RemoveItemSerial, [RemoveItemMachine] = @RemoveItemMachine, [RemoveItemIsActive] = @RemoveItemIsActive, [RemoveItemGrouping] = @RemoveItemGrouping, [RemoveItemCustomer] = @RemoveItemCustomer WHERE [RemoveItemID] = @RemoveItemID"

    Try

      ' Both the connection and the transaction come from the caller, who must keep the connection
      ' open and later commit or roll back.
      Using scComm As New SqlCommand(strSQL, scConnection, stTransaction)
        ' Populate the command parameters
        scComm.Parameters.Add("@RemoveItemID", SqlDbType.UniqueIdentifier).Value = guidRemoveItemID
        ' Nullable and string arguments map to NULL in the same way as in Insert, so Nothing
        ' clears that column.
        If Not dtRemoveItemDate.HasValue Then
          scComm.Parameters.Add("@RemoveItemDate", SqlDbType.DateTime).Value = DBNull.Value
        Else
          scComm.Parameters.Add("@RemoveItemDate", SqlDbType.DateTime).Value = dtRemoveItemDate
        End If
        If Not decInventoryID.HasValue Then
          scComm.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = DBNull.Value
        Else
          scComm.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = decInventoryID
        End If
        If Not intRemoveItemQuantity.HasValue Then
          scComm.Parameters.Add("@RemoveItemQuantity", SqlDbType.Int).Value = DBNull.Value
        Else
          scComm.Parameters.Add("@RemoveItemQuantity", SqlDbType.Int).Value = intRemoveItemQuantity
        End If
        If strRemoveItemPallet Is Nothing Then
          scComm.Parameters.Add("@RemoveItemPallet", SqlDbType.NVarChar).Value = DBNull.Value
        Else
          scComm.Parameters.Add("@RemoveItemPallet", SqlDbType.NVarChar).Value = strRemoveItemPallet
        End If
        If strRemoveItemLot Is Nothing Then
          scComm.Parameters.Add("@RemoveItemLot", SqlDbType.NVarChar).Value = DBNull.Value
        Else
          scComm.Parameters.Add("@RemoveItemLot", SqlDbType.NVarChar).Value = strRemoveItemLot
        End If
        If strRemoveItemSerial Is Nothing Then
          scComm.Parameters.Add("@RemoveItemSerial", SqlDbType.NVarChar).Value = DBNull.Value
        Else
          scComm.Parameters.Add("@RemoveItemSerial", SqlDbType.NVarChar).Value = strRemoveItemSerial
        End If
        If strRemoveItemMachine Is Nothing Then
          scComm.Parameters.Add("@RemoveItemMachine", SqlDbType.NVarChar).Value = DBNull.Value
        Else
          scComm.Parameters.Add("@RemoveItemMachine", SqlDbType.NVarChar).Value = strRemoveItemMachine
        End If
        If Not blnRemoveItemIsActive.HasValue Then
          scComm.Parameters.Add("@RemoveItemIsActive", SqlDbType.Bit).Value = DBNull.Value
        Else
          scComm.Parameters.Add("@RemoveItemIsActive", SqlDbType.Bit).Value = blnRemoveItemIsActive
        End If
        If strRemoveItemGrouping Is Nothing Then
          scComm.Parameters.Add("@RemoveItemGrouping", SqlDbType.NVarChar).Value = DBNull.Value
        Else
          scComm.Parameters.Add("@RemoveItemGrouping", SqlDbType.NVarChar).Value = strRemoveItemGrouping
        End If
        If strRemoveItemCustomer Is Nothing Then
          scComm.Parameters.Add("@RemoveItemCustomer", SqlDbType.NVarChar).Value = DBNull.Value
        Else
          scComm.Parameters.Add("@RemoveItemCustomer", SqlDbType.NVarChar).Value = strRemoveItemCustomer
        End If

        ' Execute the database update
        scComm.ExecuteNonQuery()

      End Using

    Catch exThrd As Threading.ThreadAbortException
      ' A thread abort is passed through unwrapped. The caller's transaction is left open for the
      ' caller to handle.
      Throw

    Catch ex As Exception
      Throw New ApplicationException("clsDbiRemoveItem.Update: Error updating record in table ""iRemoveItem"": " & ex.Message, ex)
    End Try

  End Sub

  ''' <summary>
  ''' Partial update by named parameters inside the caller's transaction. It pairs the
  ''' column-selective SET list with the transactional command used by Insert.
  ''' </summary>
  Friend Overloads Shared Sub Update( _
   ByVal scConnection As SqlConnection, _
   ByVal stTransaction As SqlTransaction, _
   ByVal guidRemoveItemID As System.Guid, _
   ByVal ParamArray aspParams() As SqlParameter)

    Dim alFields As New List(Of String)

    ' Verify all supplied parameters have correct prefixes
    For Each spParam As SqlParameter In aspParams
      ' The prefix check happens before any command runs, so a misnamed parameter throws without
      ' touching the transaction.
      If Not spParam.ParameterName.StartsWith("@") Then
        Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
      Else
        ' Each fragment takes its column name from the parameter name; "@RemoveItemCustomer"
        ' becomes "[RemoveItemCustomer] = @RemoveItemCustomer".
        alFields.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
      End If
    Next

    ' Define the query to update the targeted record
    Dim strSQL As String = "UPDATE [iRemoveItem] SET " & String.Join(", ", alFields.ToArray()) & " WHERE [RemoveItemID] = @RemoveItemID"

    Try

      ' The transaction must belong to scConnection, or the command is rejected when it executes.
      Using scComm As New SqlCommand(strSQL, scConnection, stTransaction)
        ' Populate the command parameters
        scComm.Parameters.Add("@RemoveItemID", SqlDbType.UniqueIdentifier).Value = guidRemoveItemID
        ' The caller's parameters supply the values for the SET fragments built above, matched by
        ' name.
        scComm.Parameters.AddRange(aspParams)

        ' Execute the database update
        scComm.ExecuteNonQuery()

      End Using

    Catch exThrd As Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      ' Database errors are wrapped here; deciding whether to roll back stays with the caller that
      ' owns the transaction.
      Throw New ApplicationException("clsDbiRemoveItem.Update: Error updating record in table ""iRemoveItem"": " & ex.Message, ex)
    End Try

  End Sub

#End Region

#End Region

End Class
