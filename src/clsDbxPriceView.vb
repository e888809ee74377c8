Imports System.data.sqlclient
Imports CyrofenInventoryBusinessFramework
 

''' <summary>
''' Database Object for clsPriceView. This table is used for controlling which cost/price levels 
''' are available to a user, based on their assigned privilege.
''' </summary>
Partial Friend NotInheritable Class clsDbxPriceView

#Region "Data Access Methods - Insert Procedures"

  ''' <summary>
  ''' Insert a new record to the xPriceView table, using the passed parameters. 
  ''' This procedure creates and manages its own local db connection. This procedure generates an 
  ''' auto-allocated GUID for the new record (Not passed as parameter).
  ''' </summary>
  ''' <param name="decPrivilegeID">clsPriceView property: Privilege Identifier</param>
  ''' <param name="blnPriceViewCost">clsPriceView property: If true, current privilege is allowed access to view 
  ''' cost/price information on equalled levels</param>
  ''' <param name="blnPriceViewAverage">clsPriceView property: If true, current privilege is allowed access to view 
  ''' cost/price information on average levels</param>
  ''' <param name="blnPriceViewSale">clsPriceView property: If true, current privilege is allowed access to view 
  ''' cost/price information on the primary sale levels</param>
  ''' <param name="blnPriceViewSale1">clsPriceView property: If true, current privilege is allowed access to view 
  ''' cost/price information on secondary sale levels 1</param>
  ''' <param name="blnPriceViewSale2">clsPriceView property: If true, current privilege is allowed access to view 
  ''' cost/price information on secondary sale levels 2</param>
  ''' <param name="blnPriceViewSale3">clsPriceView property: If true, current privilege is allowed access to view 
  ''' cost/price information on secondary sale levels 3</param>
  ''' <param name="blnPriceViewSale4">clsPriceView property: If true, current privilege is allowed access to view 
  ''' cost/price information on secondary sale levels 4</param>
  ''' <param name="blnPriceViewSale5">clsPriceView property: If true, current privilege is allowed access to view 
  ''' cost/price information on secondary sale levels 5</param>
  ''' <returns> Returns auto allocated price view identifier as guid </returns>
  Friend Shared Function Insert(ByVal decPrivilegeID As Nullable(Of Decimal), _
  ByVal blnPriceViewCost As Nullable(Of Boolean), _
  ByVal blnPriceViewAverage As Nullable(Of Boolean), _
  ByVal blnPriceViewSale As Nullable(Of Boolean), _
  ByVal blnPriceViewSale1 As Nullable(Of Boolean), _
  ByVal blnPriceViewSale2 As Nullable(Of Boolean), _
  ByVal blnPriceViewSale3 As Nullable(Of Boolean), _
  ByVal blnPriceViewSale4 As Nullable(Of Boolean), _
  ByVal blnPriceViewSale5 As Nullable(Of Boolean)) As Guid

    Try

      ' This column list and its placeholders match the other five overloads exactly. A column
      ' added or renamed here must be changed in all six, and each placeholder needs a matching
      ' Parameters.Add below.
      Dim strQuery As String = "INSERT INTO [xPriceView] " & _
                               "([PriceViewID], [PrivilegeID], [PriceViewCost], [PriceViewAverage], [PriceViewSale], [PriceViewSale1], [PriceViewSale2], [PriceViewSale3], [PriceViewSale4], [PriceViewSale5]) VALUES " & _
                               "(@PriceViewID, @PrivilegeID, @PriceViewCost, @PriceViewAverage, @PriceViewSale, @PriceViewSale1, @PriceViewSale2, @PriceViewSale3, @PriceViewSale4, @PriceViewSale5)"

      'Generate a guid for the record
      Dim guidPriceViewID As Guid = Guid.NewGuid()

      ' The key is generated before the connection opens, so the value returned is the one written
      ' and the new row never has to be read back. This overload opens, uses and disposes its own
      ' connection, so the insert commits on its own and cannot join any transaction the caller
      ' holds.
      Using scConnection As New SqlConnection(gConnectionString)

        ' The connection must be open before ExecuteNonQuery, which throws on a closed connection.
        scConnection.Open()

        ' SqlClient binds parameters by name, so the order of the Parameters.Add calls need not
        ' follow the column list.
        Using scCommand As New SqlCommand(strQuery, scConnection)

          ' PriceViewID is never sent as DBNull, because a Guid is a value type and always has a
          ' value.
          scCommand.Parameters.Add("@PriceViewID", SqlDbType.UniqueIdentifier).Value = guidPriceViewID

          ' An empty Nullable must be sent as DBNull.Value. A parameter whose Value is Nothing is
          ' treated by SqlClient as not supplied, and the command fails instead of storing NULL.
          If Not decPrivilegeID.HasValue Then
            scCommand.Parameters.Add("@PrivilegeID", SqlDbType.Decimal).Value() = DBNull.Value
          Else
            scCommand.Parameters.Add("@PrivilegeID", SqlDbType.Decimal).Value() = decPrivilegeID
          End If

          ' Every flag follows the same rule. Nothing stores NULL, and a value stores 1 for True
          ' or 0 for False, so NULL stays distinct from False in the stored row.
          If Not blnPriceViewCost.HasValue Then
            scCommand.Parameters.Add("@PriceViewCost", SqlDbType.Bit).Value() = DBNull.Value
          Else
            scCommand.Parameters.Add("@PriceViewCost", SqlDbType.Bit).Value() = blnPriceViewCost
          End If

          If Not blnPriceViewAverage.HasValue Then
            scCommand.Parameters.Add("@PriceViewAverage", SqlDbType.Bit).Value() = DBNull.Value
          Else
            scCommand.Parameters.Add("@PriceViewAverage", SqlDbType.Bit).Value() = blnPriceViewAverage
          End If

          If Not blnPriceViewSale.HasValue Then
            scCommand.Parameters.Add("@PriceViewSale", SqlDbType.Bit).Value() = DBNull.Value
          Else
            scCommand.Parameters.Add("@PriceViewSale", SqlDbType.Bit).Value() = blnPriceViewSale
          End If

          If Not blnPriceViewSale1.HasValue Then
            scCommand.Parameters.Add("@PriceViewSale1", SqlDbType.Bit).Value() = DBNull.Value
          Else
            scCommand.Parameters.Add("@PriceViewSale1", SqlDbType.Bit).Value() = blnPriceViewSale1
          End If

          If Not blnPriceViewSale2.HasValue Then
            scCommand.Parameters.Add("@PriceViewSale2", SqlDbType.Bit).Value() = DBNull.Value
          Else
            scCommand.Parameters.Add("@PriceViewSale2", SqlDbType.Bit).Value() = blnPriceViewSale2
          End If

          If Not blnPriceViewSale3.HasValue Then
            scCommand.Parameters.Add("@PriceViewSale3", SqlDbType.Bit).Value() = DBNull.Value
          Else
            scCommand.Parameters.Add("@PriceViewSale3", SqlDbType.Bit).Value() = blnPriceViewSale3
          End If

          If Not blnPriceViewSale4.HasValue Then
            scCommand.Parameters.Add("@PriceViewSale4", SqlDbType.Bit).Value() = DBNull.Value
          Else
            scCommand.Parameters.Add("@PriceViewSale4", SqlDbType.Bit).Value() = blnPriceViewSale4
          End If

          If Not blnPriceViewSale5.HasValue Then
            scCommand.Parameters.Add("@PriceViewSale5", SqlDbType.Bit).Value() = DBNull.Value
          Else
            scCommand.Parameters.Add("@PriceViewSale5", SqlDbType.Bit).Value() = blnPriceViewSale5
          End If

          ' The affected row count is not checked. Any failure surfaces as an exception and is
          ' wrapped below.
          scCommand.ExecuteNonQuery()

        End Using

        ' This releases the connection before returning. If an exception skips this line, the
        ' Using block still disposes the connection.
        scConnection.Close()

        ' The value is returned from inside the Using block, and the connection is still disposed
        ' as the function exits.
        Return guidPriceViewID

      End Using

    Catch ex As Threading.ThreadAbortException
      ' A ThreadAbortException is rethrown as it is, so the general handler below does not wrap it
      ' in an ApplicationException.
      Throw
    Catch ex As Exception
      ' Every other error, such as a SqlException raised by the database, is wrapped with the
      ' method and table name. The original error is kept as InnerException.
      Throw New ApplicationException(String.Concat("clsDbxPriceView.Insert: Error inserting record to table ""xPriceView"": ", ex.Message), ex)
    End Try

  End Function


  ''' <summary>
  ''' Insert a new record to the xPriceView table, using the passed parameters. 
  ''' This procedure creates and manages its own local db connection. This procedure uses the
  ''' passed guid as the record's primary key (Must be generated prior to calling this method).
  ''' </summary>
  ''' <param name="guidPriceViewID">clsPriceView property: Price View Identifier as guid</param>
  ''' <param name="decPrivilegeID">clsPriceView property: Privilege Identifier</param>
  ''' <param name="blnPriceViewCost">clsPriceView property: If true, current privilege is allowed access to view 
  ''' cost/price information on equalled levels</param>
  ''' <param name="blnPriceViewAverage">clsPriceView property: If true, current privilege is allowed access to view 
  ''' cost/price information on average levels</param>
  ''' <param name="blnPriceViewSale">clsPriceView property: If true, current privilege is allowed access to view 
  ''' cost/price information on the primary sale levels</param>
  ''' <param name="blnPriceViewSale1">clsPriceView property: If true, current privilege is allowed access to view 
  ''' cost/price information on secondary sale levels 1</param>
  ''' <param name="blnPriceViewSale2">clsPriceView property: If true, current privilege is allowed access to view 
  ''' cost/price information on secondary sale levels 2</param>
  ''' <param name="blnPriceViewSale3">clsPriceView property: If true, current privilege is allowed access to view 
  ''' cost/price information on secondary sale levels 3</param>
  ''' <param name="blnPriceViewSale4">clsPriceView property: If true, current privilege is allowed access to view 
  ''' cost/price information on secondary sale levels 4</param>
  ''' <param name="blnPriceViewSale5">clsPriceView property: If true, current privilege is allowed access to view 
  ''' cost/price information on secondary sale levels 5</param>
  Friend Shared Sub Insert(ByVal guidPriceViewID As Guid, _
  ByVal decPrivilegeID As Nullable(Of Decimal), _
  ByVal blnPriceViewCost As Nullable(Of Boolean), _
  ByVal blnPriceViewAverage As Nullable(Of Boolean), _
  ByVal blnPriceViewSale As Nullable(Of Boolean), _
  ByVal blnPriceViewSale1 As Nullable(Of Boolean), _
  ByVal blnPriceViewSale2 As Nullable(Of Boolean), _
  ByVal blnPriceViewSale3 As Nullable(Of Boolean), _
  ByVal blnPriceViewSale4 As Nullable(Of Boolean), _
  ByVal blnPriceViewSale5 As Nullable(Of Boolean))

    ' This overload owns its connection like the one above, but the key comes from the caller.
    ' Nothing here checks that key against existing rows, so any conflict is left to the database
    ' and comes back as the wrapped exception below.
    Try

      Dim strQuery As String = "INSERT INTO [xPriceView] " & _
                               "([PriceViewID], [PrivilegeID], [PriceViewCost], [PriceViewAverage], [PriceViewSale], [PriceViewSale1], [PriceViewSale2], [PriceViewSale3], [PriceViewSale4], [PriceViewSale5]) VALUES " & _
                               "(@PriceViewID, @PrivilegeID, @PriceViewCost, @PriceViewAverage, @PriceViewSale, @PriceViewSale1, @PriceViewSale2, @PriceViewSale3, @PriceViewSale4, @PriceViewSale5)"

      Using scConnection As New SqlConnection(gConnectionString)

        scConnection.Open()

        Using scCommand As New SqlCommand(strQuery, scConnection)

          ' The caller's key is written unchanged. Nothing is returned because the caller already
          ' holds it.
          scCommand.Parameters.Add("@PriceViewID", SqlDbType.UniqueIdentifier).Value = guidPriceViewID

          ' An empty Nullable goes in as DBNull.Value, since a Value of Nothing counts as a
          ' missing parameter to SqlClient.
          If Not decPrivilegeID.HasValue Then
            scCommand.Parameters.Add("@PrivilegeID", SqlDbType.Decimal).Value() = DBNull.Value
          Else
            scCommand.Parameters.Add("@PrivilegeID", SqlDbType.Decimal).Value() = decPrivilegeID
          End If

          If Not blnPriceViewCost.HasValue Then
            scCommand.Parameters.Add("@PriceViewCost", SqlDbType.Bit).Value() = DBNull.Value
          Else
            scCommand.Parameters.Add("@PriceViewCost", SqlDbType.Bit).Value() = blnPriceViewCost
          End If

          If Not blnPriceViewAverage.HasValue Then
            scCommand.Parameters.Add("@PriceViewAverage", SqlDbType.Bit).Value() = DBNull.Value
          Else
            scCommand.Parameters.Add("@PriceViewAverage", SqlDbType.Bit).Value() = blnPriceViewAverage
          End If

          If Not blnPriceViewSale.HasValue Then
            scCommand.Parameters.Add("@PriceViewSale", SqlDbType.Bit).Value() = DBNull.Value
          Else
            scCommand.Parameters.Add("@PriceViewSale", SqlDbType.Bit).Value() = blnPriceViewSale
          End If

          If Not blnPriceViewSale1.HasValue Then
            scCommand.Parameters.Add("@PriceViewSale1", SqlDbType.Bit).Value() = DBNull.Value
          Else
            scCommand.Parameters.Add("@PriceViewSale1", SqlDbType.Bit).Value() = blnPriceViewSale1
          End If

          If Not blnPriceViewSale2.HasValue Then
            scCommand.Parameters.Add("@PriceViewSale2", SqlDbType.Bit).Value() = DBNull.Value
          Else
            scCommand.Parameters.Add("@PriceViewSale2", SqlDbType.Bit).Value() = blnPriceViewSale2
          End If

          If Not blnPriceViewSale3.HasValue Then
            scCommand.Parameters.Add("@PriceViewSale3", SqlDbType.Bit).Value() = DBNull.Value
          Else
            scCommand.Parameters.Add("@PriceViewSale3", SqlDbType.Bit).Value() = blnPriceViewSale3
          End If

          If Not blnPriceViewSale4.HasValue Then
            scCommand.Parameters.Add("@PriceViewSale4", SqlDbType.Bit).Value() = DBNull.Value
          Else
            scCommand.Parameters.Add("@PriceViewSale4", SqlDbType.Bit).Value() = blnPriceViewSale4
          End If

          If Not blnPriceViewSale5.HasValue Then
            scCommand.Parameters.Add("@PriceViewSale5", SqlDbType.Bit).Value() = DBNull.Value
          Else
            scCommand.Parameters.Add("@PriceViewSale5", SqlDbType.Bit).Value() = blnPriceViewSale5
          End If

          scCommand.ExecuteNonQuery()

        End Using

        ' This releases the connection early. The Using block still disposes it when an exception
        ' skips this line.
        scConnection.Close()

      End Using

    Catch ex As Threading.ThreadAbortException
      ' A ThreadAbortException is passed through without being wrapped.
      Throw
    Catch ex As Exception
      ' Other errors are wrapped, and the original error is kept as InnerException.
      Throw New ApplicationException(String.Concat("clsDbxPriceView.Insert: Error inserting record to table ""xPriceView"": ", ex.Message), ex)
    End Try

  End Sub


  ''' <summary>
  ''' Insert a new record to the xPriceView table, using the passed parameters. 
  ''' This procedure generates an auto-allocated Guid for the new record, but does not manage db connections, 
  ''' but uses the Connection passed in as a parameter.
  ''' </summary>
  ''' <param name="scConnection">Open db connection used to execute the insert</param>
  ''' <param name="decPrivilegeID">Please refer to Stable View Field Remarks for Information re this property</param>
  ''' <param name="blnPriceViewCost">Please refer to Stable View Field Remarks for Information re this property</param>
  ''' <param name="blnPriceViewAverage">Please refer to Stable View Field Remarks for Information re this property</param>
  ''' <param name="blnPriceViewSale">Please refer to Stable View Field Remarks for Information re this property</param>
  ''' <param name="blnPriceViewSale1">Please refer to Stable View Field Remarks for Information re this property</param>
  ''' <param name="blnPriceViewSale2">Please refer to Stable View Field Remarks for Information re this property</param>
  ''' <param name="blnPriceViewSale3">Please refer to Stable View Field Remarks for Information re this property</param>
  ''' <param name="blnPriceViewSale4">Please refer to Stable View Field Remarks for Information re this property</param>
  ''' <param name="blnPriceViewSale5">Please refer to Stable View Field Remarks for Information re this property</param>
  Friend Shared Function Insert(ByVal scConnection As SqlConnection, _
  ByVal decPrivilegeID As Nullable(Of Decimal), _
  ByVal blnPriceViewCost As Nullable(Of Boolean), _
  ByVal blnPriceViewAverage As Nullable(Of Boolean), _
  ByVal blnPriceViewSale As Nullable(Of Boolean), _
  ByVal blnPriceViewSale1 As Nullable(Of Boolean), _
  ByVal blnPriceViewSale2 As Nullable(Of Boolean), _
  ByVal blnPriceViewSale3 As Nullable(Of Boolean), _
  ByVal blnPriceViewSale4 As Nullable(Of Boolean), _
  ByVal blnPriceViewSale5 As Nullable(Of Boolean)) As Guid

    ' The caller owns scConnection. It must already be open, and this method neither opens, closes
    ' nor disposes it, so the caller can keep running commands on it afterwards.
    Try

      Dim strQuery As String = "INSERT INTO [xPriceView] " & _
                               "([PriceViewID], [PrivilegeID], [PriceViewCost], [PriceViewAverage], [PriceViewSale], [PriceViewSale1], [PriceViewSale2], [PriceViewSale3], [PriceViewSale4], [PriceViewSale5]) VALUES " & _
                               "(@PriceViewID, @PrivilegeID, @PriceViewCost, @PriceViewAverage, @PriceViewSale, @PriceViewSale1, @PriceViewSale2, @PriceViewSale3, @PriceViewSale4, @PriceViewSale5)"

      'Generate a guid for the record
      Dim guidPriceViewID As Guid = Guid.NewGuid()

      ' No transaction is set on this command. If scConnection has a pending local transaction,
      ' SqlClient rejects the command, so the overloads that take stTransaction must be used in
      ' that case.
      Using scCommand As New SqlCommand(strQuery, scConnection)

        scCommand.Parameters.Add("@PriceViewID", SqlDbType.UniqueIdentifier).Value = guidPriceViewID

        ' An empty Nullable is sent as DBNull.Value so that NULL is stored. A Value of Nothing
        ' would make the parameter count as not supplied.
        If Not decPrivilegeID.HasValue Then
          scCommand.Parameters.Add("@PrivilegeID", SqlDbType.Decimal).Value() = DBNull.Value
        Else
          scCommand.Parameters.Add("@PrivilegeID", SqlDbType.Decimal).Value() = decPrivilegeID
        End If

        If Not blnPriceViewCost.HasValue Then
          scCommand.Parameters.Add("@PriceViewCost", SqlDbType.Bit).Value() = DBNull.Value
        Else
          scCommand.Parameters.Add("@PriceViewCost", SqlDbType.Bit).Value() = blnPriceViewCost
        End If

        If Not blnPriceViewAverage.HasValue Then
          scCommand.Parameters.Add("@PriceViewAverage", SqlDbType.Bit).Value() = DBNull.Value
        Else
          scCommand.Parameters.Add("@PriceViewAverage", SqlDbType.Bit).Value() = blnPriceViewAverage
        End If

        If Not blnPriceViewSale.HasValue Then
          scCommand.Parameters.Add("@PriceViewSale", SqlDbType.Bit).Value() = DBNull.Value
        Else
          scCommand.Parameters.Add("@PriceViewSale", SqlDbType.Bit).Value() = blnPriceViewSale
        End If

        If Not blnPriceViewSale1.HasValue Then
          scCommand.Parameters.Add("@PriceViewSale1", SqlDbType.Bit).Value() = DBNull.Value
        Else
          scCommand.Parameters.Add("@PriceViewSale1", SqlDbType.Bit).Value() = blnPriceViewSale1
        End If

        If Not blnPriceViewSale2.HasValue Then
          scCommand.Parameters.Add("@PriceViewSale2", SqlDbType.Bit).Value() = DBNull.Value
        Else
          scCommand.Parameters.Add("@PriceViewSale2", SqlDbType.Bit).Value() = blnPriceViewSale2
        End If

        If Not blnPriceViewSale3.HasValue Then
          scCommand.Parameters.Add("@PriceViewSale3", SqlDbType.Bit).Value() = DBNull.Value
        Else
          scCommand.Parameters.Add("@PriceViewSale3", SqlDbType.Bit).Value() = blnPriceViewSale3
        End If

        If Not blnPriceViewSale4.HasValue Then
          scCommand.Parameters.Add("@PriceViewSale4", SqlDbType.Bit).Value() = DBNull.Value
        Else
          scCommand.Parameters.Add("@PriceViewSale4", SqlDbType.Bit).Value() = blnPriceViewSale4
        End If

        If Not blnPriceViewSale5.HasValue Then
          scCommand.Parameters.Add("@PriceViewSale5", SqlDbType.Bit).Value() = DBNull.Value
        Else
          scCommand.Parameters.Add("@PriceViewSale5", SqlDbType.Bit).Value() = blnPriceViewSale5
        End If

        ' If this throws, the connection is left open for the caller to deal with. Only the
        ' command is disposed here.
        scCommand.ExecuteNonQuery()

      End Using

      ' The key was generated before the command ran, so this is the key of the row just written.
      Return guidPriceViewID

    Catch ex As Threading.ThreadAbortException
      ' A ThreadAbortException is passed through without being wrapped.
      Throw
    Catch ex As Exception
      ' Other errors are wrapped, with the original error kept as InnerException.
      Throw New ApplicationException(String.Concat("clsDbxPriceView.Insert: Error inserting record to table ""xPriceView"": ", ex.Message), ex)
    End Try

  End Function


  ''' <summary>
  ''' Insert a new record to the xPriceView table, using the passed parameters. Does not manage 
  ''' db connections, but uses the Connection passed in as a parameter. This 
  ''' procedure uses the passed Guid as the record's primary key.
  ''' </summary>
  ''' <param name="scConnection">Open db connection used to execute the insert</param>
  ''' <param name="guidPriceViewID">Please refer to Stable View Field Remarks for Information re this property</param>
  ''' <param name="decPrivilegeID">Please refer to Stable View Field Remarks for Information re this property</param>
  ''' <param name="blnPriceViewCost">Please refer to Stable View Field Remarks for Information re this property</param>
  ''' <param name="blnPriceViewAverage">Please refer to Stable View Field Remarks for Information re this property</param>
  ''' <param name="blnPriceViewSale">Please refer to Stable View Field Remarks for Information re this property</param>
  ''' <param name="blnPriceViewSale1">Please refer to Stable View Field Remarks for Information re this property</param>
  ''' <param name="blnPriceViewSale2">Please refer to Stable View Field Remarks for Information re this property</param>
  ''' <param name="blnPriceViewSale3">Please refer to Stable View Field Remarks for Information re this property</param>
  ''' <param name="blnPriceViewSale4">Please refer to Stable View Field Remarks for Information re this property</param>
  ''' <param name="blnPriceViewSale5">Please refer to Stable View Field Remarks for Information re this property</param>
  Friend Shared Sub Insert(ByVal scConnection As SqlConnection, _
  ByVal guidPriceViewID As Guid, _
  ByVal decPrivilegeID As Nullable(Of Decimal), _
  ByVal blnPriceViewCost As Nullable(Of Boolean), _
  ByVal blnPriceViewAverage As Nullable(Of Boolean), _
  ByVal blnPriceViewSale As Nullable(Of Boolean), _
  ByVal blnPriceViewSale1 As Nullable(Of Boolean), _
  ByVal blnPriceViewSale2 As Nullable(Of Boolean), _
  ByVal blnPriceViewSale3 As Nullable(Of Boolean), _
  ByVal blnPriceViewSale4 As Nullable(Of Boolean), _
  ByVal blnPriceViewSale5 As Nullable(Of Boolean))

    ' The connection must be open and stays open afterwards, as in the overload above. The key
    ' comes from the caller and is not checked against existing rows before the insert.
    Try

      Dim strQuery As String = "INSERT INTO [xPriceView] " & _
                               "([PriceViewID], [PrivilegeID], [PriceViewCost], [PriceViewAverage], [PriceViewSale], [PriceViewSale1], [PriceViewSale2], [PriceViewSale3], [PriceViewSale4], [PriceViewSale5]) VALUES " & _
                               "(@PriceViewID, @PrivilegeID, @PriceViewCost, @PriceViewAverage, @PriceViewSale, @PriceViewSale1, @PriceViewSale2, @PriceViewSale3, @PriceViewSale4, @PriceViewSale5)"

      ' No transaction is set here. This overload cannot run on a connection that has a pending
      ' local transaction. Use the stTransaction overload instead.
      Using scCommand As New SqlCommand(strQuery, scConnection)

        scCommand.Parameters.Add("@PriceViewID", SqlDbType.UniqueIdentifier).Value = guidPriceViewID

        ' An empty Nullable becomes DBNull.Value, because a Value of Nothing would count as a
        ' missing parameter.
        If Not decPrivilegeID.HasValue Then
          scCommand.Parameters.Add("@PrivilegeID", SqlDbType.Decimal).Value() = DBNull.Value
        Else
          scCommand.Parameters.Add("@PrivilegeID", SqlDbType.Decimal).Value() = decPrivilegeID
        End If

        If Not blnPriceViewCost.HasValue Then
          scCommand.Parameters.Add("@PriceViewCost", SqlDbType.Bit).Value() = DBNull.Value
        Else
          scCommand.Parameters.Add("@PriceViewCost", SqlDbType.Bit).Value() = blnPriceViewCost
        End If

        If Not blnPriceViewAverage.HasValue Then
          scCommand.Parameters.Add("@PriceViewAverage", SqlDbType.Bit).Value() = DBNull.Value
        Else
          scCommand.Parameters.Add("@PriceViewAverage", SqlDbType.Bit).Value() = blnPriceViewAverage
        End If

        If Not blnPriceViewSale.HasValue Then
          scCommand.Parameters.Add("@PriceViewSale", SqlDbType.Bit).Value() = DBNull.Value
        Else
          scCommand.Parameters.Add("@PriceViewSale", SqlDbType.Bit).Value() = blnPriceViewSale
        End If

        If Not blnPriceViewSale1.HasValue Then
          scCommand.Parameters.Add("@PriceViewSale1", SqlDbType.Bit).Value() = DBNull.Value
        Else
          scCommand.Parameters.Add("@PriceViewSale1", SqlDbType.Bit).Value() = blnPriceViewSale1
        End If

        If Not blnPriceViewSale2.HasValue Then
          scCommand.Parameters.Add("@PriceViewSale2", SqlDbType.Bit).Value() = DBNull.Value
        Else
          scCommand.Parameters.Add("@PriceViewSale2", SqlDbType.Bit).Value() = blnPriceViewSale2
        End If

        If Not blnPriceViewSale3.HasValue Then
          scCommand.Parameters.Add("@PriceViewSale3", SqlDbType.Bit).Value() = DBNull.Value
        Else
          scCommand.Parameters.Add("@PriceViewSale3", SqlDbType.Bit).Value() = blnPriceViewSale3
        End If

        If Not blnPriceViewSale4.HasValue Then
          scCommand.Parameters.Add("@PriceViewSale4", SqlDbType.Bit).Value() = DBNull.Value
        Else
          scCommand.Parameters.Add("@PriceViewSale4", SqlDbType.Bit).Value() = blnPriceViewSale4
        End If

        If Not blnPriceViewSale5.HasValue Then
          scCommand.Parameters.Add("@PriceViewSale5", SqlDbType.Bit).Value() = DBNull.Value
        Else
          scCommand.Parameters.Add("@PriceViewSale5", SqlDbType.Bit).Value() = blnPriceViewSale5
        End If

        ' On failure the caller's connection is left open. Only the command is disposed by the
        ' Using block.
        scCommand.ExecuteNonQuery()

      End Using

    Catch ex As Threading.ThreadAbortException
      ' A ThreadAbortException is passed through without being wrapped.
      Throw
    Catch ex As Exception
      ' Other errors are wrapped, with the original error kept as InnerException.
      Throw New ApplicationException(String.Concat("clsDbxPriceView.Insert: Error inserting record to table ""xPriceView"": ", ex.Message), ex)
    End Try

  End Sub


  ''' <summary>
  ''' Insert a new record to the xPriceView table, using the passed parameters. Does not manage 
  ''' db connections, but uses the Connection (and optional Transaction) passed in as a parameter.
  ''' This procedure generates an auto-allocated Guid for the new record.
  ''' </summary>
  ''' <param name="scConnection">Open db connection used to execute the insert</param>
  ''' <param name="stTransaction">Transaction the insert is enlisted in</param>
  ''' <param name="decPrivilegeID">Please refer to Stable View Field Remarks for Information re this property</param>
  ''' <param name="blnPriceViewCost">Please refer to Stable View Field Remarks for Information re this property</param>
  ''' <param name="blnPriceViewAverage">Please refer to Stable View Field Remarks for Information re this property</param>
  ''' <param name="blnPriceViewSale">Please refer to Stable View Field Remarks for Information re this property</param>
  ''' <param name="blnPriceViewSale1">Please refer to Stable View Field Remarks for Information re this property</param>
  ''' <param name="blnPriceViewSale2">Please refer to Stable View Field Remarks for Information re this property</param>
  ''' <param name="blnPriceViewSale3">Please refer to Stable View Field Remarks for Information re this property</param>
  ''' <param name="blnPriceViewSale4">Please refer to Stable View Field Remarks for Information re this property</param>
  ''' <param name="blnPriceViewSale5">Please refer to Stable View Field Remarks for Information re this property</param>
  Friend Shared Function Insert(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
  ByVal decPrivilegeID As Nullable(Of Decimal), _
  ByVal blnPriceViewCost As Nullable(Of Boolean), _
  ByVal blnPriceViewAverage As Nullable(Of Boolean), _
  ByVal blnPriceViewSale As Nullable(Of Boolean), _
  ByVal blnPriceViewSale1 As Nullable(Of Boolean), _
  ByVal blnPriceViewSale2 As Nullable(Of Boolean), _
  ByVal blnPriceViewSale3 As Nullable(Of Boolean), _
  ByVal blnPriceViewSale4 As Nullable(Of Boolean), _
  ByVal blnPriceViewSale5 As Nullable(Of Boolean)) As Guid

    ' The insert runs inside stTransaction, so the row is committed or rolled back together with
    ' the caller's other work on that transaction. This method never commits and never rolls back.
    Try

      Dim strQuery As String = "INSERT INTO [xPriceView] " & _
                               "([PriceViewID], [PrivilegeID], [PriceViewCost], [PriceViewAverage], [PriceViewSale], [PriceViewSale1], [PriceViewSale2], [PriceViewSale3], [PriceViewSale4], [PriceViewSale5]) VALUES " & _
                               "(@PriceViewID, @PrivilegeID, @PriceViewCost, @PriceViewAverage, @PriceViewSale, @PriceViewSale1, @PriceViewSale2, @PriceViewSale3, @PriceViewSale4, @PriceViewSale5)"

      'Generate a guid for the record
      Dim guidPriceViewID As Guid = Guid.NewGuid()

      ' stTransaction must belong to scConnection and still be pending. SqlClient rejects a
      ' command whose transaction comes from another connection or has already completed.
      Using scCommand As New SqlCommand(strQuery, scConnection, stTransaction)

        scCommand.Parameters.Add("@PriceViewID", SqlDbType.UniqueIdentifier).Value = guidPriceViewID

        ' An empty Nullable is sent as DBNull.Value so that NULL is stored. A Value of Nothing
        ' would count as a missing parameter.
        If Not decPrivilegeID.HasValue Then
          scCommand.Parameters.Add("@PrivilegeID", SqlDbType.Decimal).Value() = DBNull.Value
        Else
          scCommand.Parameters.Add("@PrivilegeID", SqlDbType.Decimal).Value() = decPrivilegeID
        End If

        If Not blnPriceViewCost.HasValue Then
          scCommand.Parameters.Add("@PriceViewCost", SqlDbType.Bit).Value() = DBNull.Value
        Else
          scCommand.Parameters.Add("@PriceViewCost", SqlDbType.Bit).Value() = blnPriceViewCost
        End If

        If Not blnPriceViewAverage.HasValue Then
          scCommand.Parameters.Add("@PriceViewAverage", SqlDbType.Bit).Value() = DBNull.Value
        Else
          scCommand.Parameters.Add("@PriceViewAverage", SqlDbType.Bit).Value() = blnPriceViewAverage
        End If

        If Not blnPriceViewSale.HasValue Then
          scCommand.Parameters.Add("@PriceViewSale", SqlDbType.Bit).Value() = DBNull.Value
        Else
          scCommand.Parameters.Add("@PriceViewSale", SqlDbType.Bit).Value() = blnPriceViewSale
        End If

        If Not blnPriceViewSale1.HasValue Then
          scCommand.Parameters.Add("@PriceViewSale1", SqlDbType.Bit).Value() = DBNull.Value
        Else
          scCommand.Parameters.Add("@PriceViewSale1", SqlDbType.Bit).Value() = blnPriceViewSale1
        End If

        If Not blnPriceViewSale2.HasValue Then
          scCommand.Parameters.Add("@PriceViewSale2", SqlDbType.Bit).Value() = DBNull.Value
        Else
          scCommand.Parameters.Add("@PriceViewSale2", SqlDbType.Bit).Value() = blnPriceViewSale2
        End If

        If Not blnPriceViewSale3.HasValue Then
          scCommand.Parameters.Add("@PriceViewSale3", SqlDbType.Bit).Value() = DBNull.Value
        Else
          scCommand.Parameters.Add("@PriceViewSale3", SqlDbType.Bit).Value() = blnPriceViewSale3
        End If

        If Not blnPriceViewSale4.HasValue Then
          scCommand.Parameters.Add("@PriceViewSale4", SqlDbType.Bit).Value() = DBNull.Value
        Else
          scCommand.Parameters.Add("@PriceViewSale4", SqlDbType.Bit).Value() = blnPriceViewSale4
        End If

        If Not blnPriceViewSale5.HasValue Then
          scCommand.Parameters.Add("@PriceViewSale5", SqlDbType.Bit).Value() = DBNull.Value
        Else
          scCommand.Parameters.Add("@PriceViewSale5", SqlDbType.Bit).Value() = blnPriceViewSale5
        End If

        ' The row stays visible only inside the caller's transaction until that transaction
        ' commits.
        scCommand.ExecuteNonQuery()

      End Using

      ' The returned key only refers to a lasting row if the caller later commits stTransaction.
      Return guidPriceViewID

    Catch ex As Threading.ThreadAbortException
      ' A ThreadAbortException is passed through without being wrapped.
      Throw
    Catch ex As Exception
      ' The error is wrapped and rethrown, and the transaction is not rolled back here. That
      ' decision is left to the caller.
      Throw New ApplicationException(String.Concat("clsDbxPriceView.Insert: Error inserting record to table ""xPriceView"": ", ex.Message), ex)
    End Try

  End Function


  ''' <summary>
  ''' Insert a new record to the xPriceView table, using the passed parameters. Does not manage 
  ''' db connections, but uses the Connection (and optional Transaction) passed in as a parameter. This 
  ''' procedure uses the passed Guid as the record's primary key.
  ''' </summary>
  ''' <param name="scConnection">Open db connection used to execute the insert</param>
  ''' <param name="stTransaction">Transaction the insert is enlisted in</param>
  ''' <param name="guidPriceViewID">Please refer to Stable View Field Remarks for Information re this property</param>
  ''' <param name="decPrivilegeID">Please refer to Stable View Field Remarks for Information re this property</param>
  ''' <param name="blnPriceViewCost">Please refer to Stable View Field Remarks for Information re this property</param>
  ''' <param name="blnPriceViewAverage">Please refer to Stable View Field Remarks for Information re this property</param>
  ''' <param name="blnPriceViewSale">Please refer to Stable View Field Remarks for Information re this property</param>
  ''' <param name="blnPriceViewSale1">Please refer to Stable View Field Remarks for Information re this property</param>
  ''' <param name="blnPriceViewSale2">Please refer to Stable View Field Remarks for Information re this property</param>
  ''' <param name="blnPriceViewSale3">Please refer to Stable View Field Remarks for Information re this property</param>
  ''' <param name="blnPriceViewSale4">Please refer to Stable View Field Remarks for Information re this property</param>
  ''' <param name="blnPriceViewSale5">Please refer to Stable View Field Remarks for Information re this property</param>
  Friend Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
  ByVal guidPriceViewID As Guid, _
  ByVal decPrivilegeID As Nullable(Of Decimal), _
  ByVal blnPriceViewCost As Nullable(Of Boolean), _
  ByVal blnPriceViewAverage As Nullable(Of Boolean), _
  ByVal blnPriceViewSale As Nullable(Of Boolean), _
  ByVal blnPriceViewSale1 As Nullable(Of Boolean), _
  ByVal blnPriceViewSale2 As Nullable(Of Boolean), _
  ByVal blnPriceViewSale3 As Nullable(Of Boolean), _
  ByVal blnPriceViewSale4 As Nullable(Of Boolean), _
  ByVal blnPriceViewSale5 As Nullable(Of Boolean))

    ' This combines the caller's transaction with a caller-supplied key. A key conflict is only
    ' detected by the database, and the transaction is left for the caller to commit or roll back.
    Try

      Dim strQuery As String = "INSERT INTO [xPriceView] " & _
                               "([PriceViewID], [PrivilegeID], [PriceViewCost], [PriceViewAverage], [PriceViewSale], [PriceViewSale1], [PriceViewSale2], [PriceViewSale3], [PriceViewSale4], [PriceViewSale5]) VALUES " & _
                               "(@PriceViewID, @PrivilegeID, @PriceViewCost, @PriceViewAverage, @PriceViewSale, @PriceViewSale1, @PriceViewSale2, @PriceViewSale3, @PriceViewSale4, @PriceViewSale5)"

      ' stTransaction must belong to scConnection and still be pending, or SqlClient rejects the
      ' command.
      Using scCommand As New SqlCommand(strQuery, scConnection, stTransaction)

        scCommand.Parameters.Add("@PriceViewID", SqlDbType.UniqueIdentifier).Value = guidPriceViewID

        ' An empty Nullable is sent as DBNull.Value, because a Value of Nothing would count as a
        ' missing parameter.
        If Not decPrivilegeID.HasValue Then
          scCommand.Parameters.Add("@PrivilegeID", SqlDbType.Decimal).Value() = DBNull.Value
        Else
          scCommand.Parameters.Add("@PrivilegeID", SqlDbType.Decimal).Value() = decPrivilegeID
        End If

        If Not blnPriceViewCost.HasValue Then
          scCommand.Parameters.Add("@PriceViewCost", SqlDbType.Bit).Value() = DBNull.Value
        Else
          scCommand.Parameters.Add("@PriceViewCost", SqlDbType.Bit).Value() = blnPriceViewCost
        End If

        If Not blnPriceViewAverage.HasValue Then
          scCommand.Parameters.Add("@PriceViewAverage", SqlDbType.Bit).Value() = DBNull.Value
        Else
          scCommand.Parameters.Add("@PriceViewAverage", SqlDbType.Bit).Value() = blnPriceViewAverage
        End If

        If Not blnPriceViewSale.HasValue Then
          scCommand.Parameters.Add("@PriceViewSale", SqlDbType.Bit).Value() = DBNull.Value
        Else
          scCommand.Parameters.Add("@PriceViewSale", SqlDbType.Bit).Value() = blnPriceViewSale
        End If

        If Not blnPriceViewSale1.HasValue Then
          scCommand.Parameters.Add("@PriceViewSale1", SqlDbType.Bit).Value() = DBNull.Value
        Else
          scCommand.Parameters.Add("@PriceViewSale1", SqlDbType.Bit).Value() = blnPriceViewSale1
        End If

        If Not blnPriceViewSale2.HasValue Then
          scCommand.Parameters.Add("@PriceViewSale2", SqlDbType.Bit).Value() = DBNull.Value
        Else
          scCommand.Parameters.Add("@PriceViewSale2", SqlDbType.Bit).Value() = blnPriceViewSale2
        End If

        If Not blnPriceViewSale3.HasValue Then
          scCommand.Parameters.Add("@PriceViewSale3", SqlDbType.Bit).Value() = DBNull.Value
        Else
          scCommand.Parameters.Add("@PriceViewSale3", SqlDbType.Bit).Value() = blnPriceViewSale3
        End If

        If Not blnPriceViewSale4.HasValue Then
          scCommand.Parameters.Add("@PriceViewSale4", SqlDbType.Bit).Value() = DBNull.Value
        Else
          scCommand.Parameters.Add("@PriceViewSale4", SqlDbType.Bit).Value() = blnPriceViewSale4
        End If

        If Not blnPriceViewSale5.HasValue Then
          scCommand.Parameters.Add("@PriceViewSale5", SqlDbType.Bit).Value() = DBNull.Value
        Else
          scCommand.Parameters.Add("@PriceViewSale5", SqlDbType.Bit).Value() = blnPriceViewSale5
        End If

        ' The new row is not lasting until the caller commits stTransaction.
        scCommand.ExecuteNonQuery()

      End Using

    Catch ex As Threading.ThreadAbortException
      ' A ThreadAbortException is passed through without being wrapped.
      Throw
    Catch ex As Exception
      ' The error is wrapped with the original kept as InnerException. No rollback happens here,
      ' and the caller decides what to do with stTransaction.
      Throw New ApplicationException(String.Concat("clsDbxPriceView.Insert: Error inserting record to table ""xPriceView"": ", ex.Message), ex)
    End Try

  End Sub


#End Region

End Class
