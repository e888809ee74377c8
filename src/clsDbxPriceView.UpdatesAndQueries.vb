' Reads and writes rows of the xPriceView table through SqlClient. The Update overloads come in
' three pairs that differ only in connection handling: some open their own connection from
' ApplicationVariables.gConnectionString, some run on a connection the caller supplies, and some
' also run inside a caller's SqlTransaction. Within each pair, one overload writes all nine
' non-key columns from nullable arguments, and the other builds its SET list from the names of the
' SqlParameter objects passed in. The Get functions select all ten columns into a clsDtxPriceView
' table and return its first row as clsDrxPriceView, or Nothing when nothing matches. Every method
' rethrows ThreadAbortException as it is and wraps any other exception in an ApplicationException
' that keeps the original as InnerException.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbxPriceView

   #Region "Update Methods"

   ''' <summary>
   ''' Overwrites every non-key column of the row whose PriceViewID matches, on a connection this
   ''' method opens and disposes itself. A Nothing argument stores NULL rather than leaving the
   ''' column unchanged. If no row has that ID, zero rows are affected and no error is raised,
   ''' because the affected count is never checked.
   ''' </summary>
   Friend Shared Sub Update(ByVal guidPriceViewID As Guid, _
                           ByVal decPrivilegeID As Nullable(Of Decimal), _
                           ByVal blnPriceViewCost As Nullable(Of Boolean), _
                           ByVal blnPriceViewAverage As Nullable(Of Boolean), _
                           ByVal blnPriceViewSale As Nullable(Of Boolean), _
                           ByVal blnPriceViewSale1 As Nullable(Of Boolean), _
                           ByVal blnPriceViewSale2 As Nullable(Of Boolean), _
                           ByVal blnPriceViewSale3 As Nullable(Of Boolean), _
                           ByVal blnPriceViewSale4 As Nullable(Of Boolean), _
                           ByVal blnPriceViewSale5 As Nullable(Of Boolean))

      Try

         ' The key appears only in WHERE, so this statement never changes PriceViewID, while all
         ' nine other columns are always rewritten.
         Dim strSQL As String = "UPDATE [xPriceView] " & _
                                "SET [PrivilegeID] = @PrivilegeID, " & _
                                "[PriceViewCost] = @PriceViewCost, " & _
                                "[PriceViewAverage] = @PriceViewAverage, " & _
                                "[PriceViewSale] = @PriceViewSale, " & _
                                "[PriceViewSale1] = @PriceViewSale1, " & _
                                "[PriceViewSale2] = @PriceViewSale2, " & _
                                "[PriceViewSale3] = @PriceViewSale3, " & _
                                "[PriceViewSale4] = @PriceViewSale4, " & _
                                "[PriceViewSale5] = @PriceViewSale5 " & _
                                "WHERE [PriceViewID] = @PriceViewID"

         Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

            scConnection.Open()

            Using scCommand As New SqlCommand(strSQL, scConnection)

               ' SqlClient binds parameters by name, so each name added here must match its
               ' placeholder in strSQL exactly; the order of the Add calls does not matter.
               scCommand.Parameters.Add("@PriceViewID", SqlDbType.UniqueIdentifier).Value = guidPriceViewID

               ' A Nullable without a value is sent as DBNull.Value because SqlClient treats a
               ' parameter whose Value is Nothing as not supplied, and the statement would fail
               ' with a missing-parameter error.
               If decPrivilegeID.HasValue = False Then
                  scCommand.Parameters.Add("@PrivilegeID", SqlDbType.Decimal).Value = DBNull.Value
               Else
                  scCommand.Parameters.Add("@PrivilegeID", SqlDbType.Decimal).Value = decPrivilegeID
               End If


               ' The eight flag columns repeat the same pattern as Bit parameters, with True
               ' stored as 1 and False as 0.
               If blnPriceViewCost.HasValue = False Then
                  scCommand.Parameters.Add("@PriceViewCost", SqlDbType.Bit).Value = DBNull.Value
               Else
                  scCommand.Parameters.Add("@PriceViewCost", SqlDbType.Bit).Value = blnPriceViewCost
               End If


               If blnPriceViewAverage.HasValue = False Then
                  scCommand.Parameters.Add("@PriceViewAverage", SqlDbType.Bit).Value = DBNull.Value
               Else
                  scCommand.Parameters.Add("@PriceViewAverage", SqlDbType.Bit).Value = blnPriceViewAverage
               End If


               If blnPriceViewSale.HasValue = False Then
                  scCommand.Parameters.Add("@PriceViewSale", SqlDbType.Bit).Value = DBNull.Value
               Else
                  scCommand.Parameters.Add("@PriceViewSale", SqlDbType.Bit).Value = blnPriceViewSale
               End If


               If blnPriceViewSale1.HasValue = False Then
                  scCommand.Parameters.Add("@PriceViewSale1", SqlDbType.Bit).Value = DBNull.Value
               Else
                  scCommand.Parameters.Add("@PriceViewSale1", SqlDbType.Bit).Value = blnPriceViewSale1
               End If


               If blnPriceViewSale2.HasValue = False Then
                  scCommand.Parameters.Add("@PriceViewSale2", SqlDbType.Bit).Value = DBNull.Value
               Else
                  scCommand.Parameters.Add("@PriceViewSale2", SqlDbType.Bit).Value = blnPriceViewSale2
               End If


               If blnPriceViewSale3.HasValue = False Then
                  scCommand.Parameters.Add("@PriceViewSale3", SqlDbType.Bit).Value = DBNull.Value
               Else
                  scCommand.Parameters.Add("@PriceViewSale3", SqlDbType.Bit).Value = blnPriceViewSale3
               End If


               If blnPriceViewSale4.HasValue = False Then
                  scCommand.Parameters.Add("@PriceViewSale4", SqlDbType.Bit).Value = DBNull.Value
               Else
                  scCommand.Parameters.Add("@PriceViewSale4", SqlDbType.Bit).Value = blnPriceViewSale4
               End If


               If blnPriceViewSale5.HasValue = False Then
                  scCommand.Parameters.Add("@PriceViewSale5", SqlDbType.Bit).Value = DBNull.Value
               Else
                  scCommand.Parameters.Add("@PriceViewSale5", SqlDbType.Bit).Value = blnPriceViewSale5
               End If


               ' The rows-affected count returned by ExecuteNonQuery is discarded, so updating a
               ' missing ID succeeds silently.
               scCommand.ExecuteNonQuery()

            End Using

            scConnection.Close()

         End Using

      Catch exError As System.Threading.ThreadAbortException
         ' ThreadAbortException is passed on unwrapped so that code which catches that specific
         ' type still sees it.
         Throw
      Catch exError As Exception
         ' Connection, SQL and conversion failures all end up here. The message names the method
         ' and table, and the original exception travels as InnerException.
         Throw New System.ApplicationException("clsDbxPriceView.Update: Error updating record in table ""xPriceView"": " & exError.Message, exError)
      End Try

   End Sub


   Friend Shared Sub Update(ByVal guidPriceViewID As Guid, _
                           ByVal ParamArray aspParams() As SqlParameter)

      ' Collects one "[Column] = @Column" fragment per parameter, in argument order.
      Dim strParams As New List(Of String)

      Try

         Dim strSQL As String

         For Each spParameter As SqlParameter In aspParams
            ' Each name serves both as the placeholder and as the source of the column name, so a
            ' name without '@' is rejected before any connection is opened.
            If spParameter.ParameterName.StartsWith("@") = False Then
               Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
            End If

            ' TrimStart removes every leading '@', so the column name is the parameter name with
            ' its prefix dropped.
            strParams.Add("[" & spParameter.ParameterName.TrimStart("@"c) & "] = " & spParameter.ParameterName)
         Next

         ' If no parameters are passed, the SET list is empty and the server rejects the
         ' statement. That error arrives wrapped in the ApplicationException below.
         strSQL = "UPDATE [xPriceView] " & _
                  "SET " & String.Join(", ", strParams.ToArray) & " " & _
                  "WHERE [PriceViewID] = @PriceViewID"

         Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

            scConnection.Open()

            Using scCommand As New SqlCommand(strSQL, scConnection)

               scCommand.Parameters.Add("@PriceViewID", SqlDbType.UniqueIdentifier).Value = guidPriceViewID
               ' AddRange adds the caller's own SqlParameter instances. While they are still in
               ' this command's collection, SqlClient refuses to add them to another command, so
               ' callers need fresh instances for each call.
               scCommand.Parameters.AddRange(aspParams)

               scCommand.ExecuteNonQuery()

            End Using

            scConnection.Close()

         End Using

      Catch exError As System.Threading.ThreadAbortException
         Throw
      Catch exError As Exception
         Throw New System.ApplicationException("clsDbxPriceView.Update: Error updating record in table ""xPriceView"": " & exError.Message, exError)
      End Try

   End Sub


   ''' <summary>
   ''' Runs the same full-column update as the first overload, on a connection the caller owns. The
   ''' connection must already be open, because this method neither opens nor closes it.
   ''' </summary>
   Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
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

      Try

         Dim strSQL As String = "UPDATE [xPriceView] " & _
                                "SET [PrivilegeID] = @PrivilegeID, " & _
                                "[PriceViewCost] = @PriceViewCost, " & _
                                "[PriceViewAverage] = @PriceViewAverage, " & _
                                "[PriceViewSale] = @PriceViewSale, " & _
                                "[PriceViewSale1] = @PriceViewSale1, " & _
                                "[PriceViewSale2] = @PriceViewSale2, " & _
                                "[PriceViewSale3] = @PriceViewSale3, " & _
                                "[PriceViewSale4] = @PriceViewSale4, " & _
                                "[PriceViewSale5] = @PriceViewSale5 " & _
                                "WHERE [PriceViewID] = @PriceViewID"

         ' Only the command is disposed here; the caller's connection stays open afterwards.
         Using scCommand As New SqlCommand(strSQL, scConnection)
            scCommand.Parameters.Add("@PriceViewID", SqlDbType.UniqueIdentifier).Value = guidPriceViewID

            If decPrivilegeID.HasValue = False Then
               scCommand.Parameters.Add("@PrivilegeID", SqlDbType.Decimal).Value = DBNull.Value
            Else
               scCommand.Parameters.Add("@PrivilegeID", SqlDbType.Decimal).Value = decPrivilegeID
            End If


            If blnPriceViewCost.HasValue = False Then
               scCommand.Parameters.Add("@PriceViewCost", SqlDbType.Bit).Value = DBNull.Value
            Else
               scCommand.Parameters.Add("@PriceViewCost", SqlDbType.Bit).Value = blnPriceViewCost
            End If


            If blnPriceViewAverage.HasValue = False Then
               scCommand.Parameters.Add("@PriceViewAverage", SqlDbType.Bit).Value = DBNull.Value
            Else
               scCommand.Parameters.Add("@PriceViewAverage", SqlDbType.Bit).Value = blnPriceViewAverage
            End If


            If blnPriceViewSale.HasValue = False Then
               scCommand.Parameters.Add("@PriceViewSale", SqlDbType.Bit).Value = DBNull.Value
            Else
               scCommand.Parameters.Add("@PriceViewSale", SqlDbType.Bit).Value = blnPriceViewSale
            End If


            If blnPriceViewSale1.HasValue = False Then
               scCommand.Parameters.Add("@PriceViewSale1", SqlDbType.Bit).Value = DBNull.Value
            Else
               scCommand.Parameters.Add("@PriceViewSale1", SqlDbType.Bit).Value = blnPriceViewSale1
            End If


            If blnPriceViewSale2.HasValue = False Then
               scCommand.Parameters.Add("@PriceViewSale2", SqlDbType.Bit).Value = DBNull.Value
            Else
               scCommand.Parameters.Add("@PriceViewSale2", SqlDbType.Bit).Value = blnPriceViewSale2
            End If


            If blnPriceViewSale3.HasValue = False Then
               scCommand.Parameters.Add("@PriceViewSale3", SqlDbType.Bit).Value = DBNull.Value
            Else
               scCommand.Parameters.Add("@PriceViewSale3", SqlDbType.Bit).Value = blnPriceViewSale3
            End If


            If blnPriceViewSale4.HasValue = False Then
               scCommand.Parameters.Add("@PriceViewSale4", SqlDbType.Bit).Value = DBNull.Value
            Else
               scCommand.Parameters.Add("@PriceViewSale4", SqlDbType.Bit).Value = blnPriceViewSale4
            End If


            If blnPriceViewSale5.HasValue = False Then
               scCommand.Parameters.Add("@PriceViewSale5", SqlDbType.Bit).Value = DBNull.Value
            Else
               scCommand.Parameters.Add("@PriceViewSale5", SqlDbType.Bit).Value = blnPriceViewSale5
            End If


            ' No transaction is attached. If the caller has a local transaction pending on this
            ' connection, SqlClient rejects the command, so the overloads that take an
            ' SqlTransaction must be used in that case.
            scCommand.ExecuteNonQuery()

         End Using

      Catch exError As System.Threading.ThreadAbortException
         Throw
      Catch exError As Exception
         Throw New System.ApplicationException("clsDbxPriceView.Update: Error updating record in table ""xPriceView"": " & exError.Message, exError)
      End Try

   End Sub


   ''' <summary>
   ''' Partial update on the caller's open connection, with the same SET-list rules as the
   ''' self-connecting partial overload.
   ''' </summary>
   Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
                           ByVal guidPriceViewID As Guid, _
                           ByVal ParamArray aspParams() As SqlParameter)

      Dim strParams As New List(Of String)

      Try

         Dim strSQL As String

         For Each spParameter As SqlParameter In aspParams
            If spParameter.ParameterName.StartsWith("@") = False Then
               Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
            End If

            strParams.Add("[" & spParameter.ParameterName.TrimStart("@"c) & "] = " & spParameter.ParameterName)
         Next

         strSQL = "UPDATE [xPriceView] " & _
                  "SET " & String.Join(", ", strParams.ToArray) & " " & _
                  "WHERE [PriceViewID] = @PriceViewID"

         Using scCommand As New SqlCommand(strSQL, scConnection)
            scCommand.Parameters.Add("@PriceViewID", SqlDbType.UniqueIdentifier).Value = guidPriceViewID
            ' The caller's parameter objects join this command's collection here, with the same
            ' reuse limits as in the self-connecting version.
            scCommand.Parameters.AddRange(aspParams)

            scCommand.ExecuteNonQuery()
         End Using

      Catch exError As System.Threading.ThreadAbortException
         Throw
      Catch exError As Exception
         Throw New System.ApplicationException("clsDbxPriceView.Update: Error updating record in table ""xPriceView"": " & exError.Message, exError)
      End Try

   End Sub


   ''' <summary>
   ''' Full-column update enlisted in stTransaction, which must belong to scConnection. Commit and
   ''' rollback stay with the caller: on failure this method only wraps the exception and leaves the
   ''' transaction as it is.
   ''' </summary>
   Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
                           ByVal stTransaction As SqlTransaction, _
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

      Try

         Dim strSQL As String = "UPDATE [xPriceView] " & _
                                "SET [PrivilegeID] = @PrivilegeID, " & _
                                "[PriceViewCost] = @PriceViewCost, " & _
                                "[PriceViewAverage] = @PriceViewAverage, " & _
                                "[PriceViewSale] = @PriceViewSale, " & _
                                "[PriceViewSale1] = @PriceViewSale1, " & _
                                "[PriceViewSale2] = @PriceViewSale2, " & _
                                "[PriceViewSale3] = @PriceViewSale3, " & _
                                "[PriceViewSale4] = @PriceViewSale4, " & _
                                "[PriceViewSale5] = @PriceViewSale5 " & _
                                "WHERE [PriceViewID] = @PriceViewID"

         ' Passing the transaction to the constructor sets the command's Transaction property,
         ' which SqlClient requires while a transaction is pending on the connection.
         Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)

            scCommand.Parameters.Add("@PriceViewID", SqlDbType.UniqueIdentifier).Value = guidPriceViewID

            If decPrivilegeID.HasValue = False Then
               scCommand.Parameters.Add("@PrivilegeID", SqlDbType.Decimal).Value = DBNull.Value
            Else
               scCommand.Parameters.Add("@PrivilegeID", SqlDbType.Decimal).Value = decPrivilegeID
            End If


            If blnPriceViewCost.HasValue = False Then
               scCommand.Parameters.Add("@PriceViewCost", SqlDbType.Bit).Value = DBNull.Value
            Else
               scCommand.Parameters.Add("@PriceViewCost", SqlDbType.Bit).Value = blnPriceViewCost
            End If


            If blnPriceViewAverage.HasValue = False Then
               scCommand.Parameters.Add("@PriceViewAverage", SqlDbType.Bit).Value = DBNull.Value
            Else
               scCommand.Parameters.Add("@PriceViewAverage", SqlDbType.Bit).Value = blnPriceViewAverage
            End If


            If blnPriceViewSale.HasValue = False Then
               scCommand.Parameters.Add("@PriceViewSale", SqlDbType.Bit).Value = DBNull.Value
            Else
               scCommand.Parameters.Add("@PriceViewSale", SqlDbType.Bit).Value = blnPriceViewSale
            End If


            If blnPriceViewSale1.HasValue = False Then
               scCommand.Parameters.Add("@PriceViewSale1", SqlDbType.Bit).Value = DBNull.Value
            Else
               scCommand.Parameters.Add("@PriceViewSale1", SqlDbType.Bit).Value = blnPriceViewSale1
            End If


            If blnPriceViewSale2.HasValue = False Then
               scCommand.Parameters.Add("@PriceViewSale2", SqlDbType.Bit).Value = DBNull.Value
            Else
               scCommand.Parameters.Add("@PriceViewSale2", SqlDbType.Bit).Value = blnPriceViewSale2
            End If


            If blnPriceViewSale3.HasValue = False Then
               scCommand.Parameters.Add("@PriceViewSale3", SqlDbType.Bit).Value = DBNull.Value
            Else
               scCommand.Parameters.Add("@PriceViewSale3", SqlDbType.Bit).Value = blnPriceViewSale3
            End If


            If blnPriceViewSale4.HasValue = False Then
               scCommand.Parameters.Add("@PriceViewSale4", SqlDbType.Bit).Value = DBNull.Value
            Else
               scCommand.Parameters.Add("@PriceViewSale4", SqlDbType.Bit).Value = blnPriceViewSale4
            End If


            If blnPriceViewSale5.HasValue = False Then
               scCommand.Parameters.Add("@PriceViewSale5", SqlDbType.Bit).Value = DBNull.Value
            Else
               scCommand.Parameters.Add("@PriceViewSale5", SqlDbType.Bit).Value = blnPriceViewSale5
            End If


            scCommand.ExecuteNonQuery()

         End Using

      Catch exError As System.Threading.ThreadAbortException
         Throw
      Catch exError As Exception
         Throw New System.ApplicationException("clsDbxPriceView.Update: Error updating record in table ""xPriceView"": " & exError.Message, exError)
      End Try

   End Sub


   ''' <summary>
   ''' Partial update inside the caller's transaction, combining the SET-list construction of the
   ''' partial overloads with the transaction handling of the full one.
   ''' </summary>
   Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
                           ByVal stTransaction As SqlTransaction, _
                           ByVal guidPriceViewID As Guid, _
                           ByVal ParamArray aspParams() As SqlParameter)

      Dim strParams As New List(Of String)

      Try

         Dim strSQL As String

         ' A name without '@' throws before the command is built. The exception is wrapped like
         ' any other failure, and the transaction is left untouched.
         For Each spParameter As SqlParameter In aspParams
            If spParameter.ParameterName.StartsWith("@") = False Then
               Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
            End If

            strParams.Add("[" & spParameter.ParameterName.TrimStart("@"c) & "] = " & spParameter.ParameterName)
         Next

         strSQL = "UPDATE [xPriceView] " & _
                  "SET " & String.Join(", ", strParams.ToArray) & " " & _
                  "WHERE [PriceViewID] = @PriceViewID"

         ' The command runs on the caller's connection and transaction, so its effect becomes
         ' permanent only when the caller commits.
         Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
            scCommand.Parameters.Add("@PriceViewID", SqlDbType.UniqueIdentifier).Value = guidPriceViewID
            scCommand.Parameters.AddRange(aspParams)

            scCommand.ExecuteNonQuery()
         End Using

      Catch exError As System.Threading.ThreadAbortException
         Throw
      Catch exError As Exception
         Throw New System.ApplicationException("clsDbxPriceView.Update: Error updating record in table ""xPriceView"": " & exError.Message, exError)
      End Try

   End Sub


   #End Region


   #Region "Get Methods"

   ''' <summary>
   ''' Selects every row with no filter and keeps only the first one the server returns. Without an
   ''' ORDER BY, which row that is is not fixed when the table holds several. Returns Nothing if the
   ''' table is empty.
   ''' </summary>
   Friend Shared Function GetDataRow() As clsDrxPriceView
      Dim rowReturn As clsDrxPriceView = Nothing

      Try

         ' Fill matches these result columns to the typed table's columns by name.
         Dim strSQL As String = "SELECT [PriceViewID], [PrivilegeID], [PriceViewCost], [PriceViewAverage], [PriceViewSale], [PriceViewSale1], [PriceViewSale2], [PriceViewSale3], [PriceViewSale4], [PriceViewSale5] " & _
                                "FROM [xPriceView]"

         Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

            scConnection.Open()

            Using scCommand As New SqlCommand(strSQL, scConnection)

               Using daAdapter As New SqlDataAdapter(scCommand)

                  ' The returned row still refers to dtData through its Table property after this
                  ' Using block ends.
                  Using dtData As New clsDbxPriceView.clsDtxPriceView

                     daAdapter.Fill(dtData)

                     If dtData.Rows.Count > 0 Then
                        ' The cast relies on clsDtxPriceView creating clsDrxPriceView rows. Only
                        ' Rows(0) is kept, and any further rows are dropped.
                        rowReturn = CType(dtData.Rows(0), clsDrxPriceView)
                     End If

                  End Using

               End Using

            End Using

            scConnection.Close()

         End Using

      Catch exError As System.Threading.ThreadAbortException
         Throw
      Catch exError As Exception
         Throw New System.ApplicationException("clsDbxPriceView.GetDataRow: Error retrieving data from table ""xPriceView"": " & exError.Message, exError)
      End Try

      ' Stays Nothing when Fill loaded no rows, so callers must test for Nothing before reading
      ' fields.
      Return rowReturn
   End Function


   Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlParameter) As clsDrxPriceView
      Dim rowReturn As clsDrxPriceView = Nothing

      Try

         Dim strParams As New List(Of String)
         Dim strSQL As String = "SELECT [PriceViewID], [PrivilegeID], [PriceViewCost], [PriceViewAverage], [PriceViewSale], [PriceViewSale1], [PriceViewSale2], [PriceViewSale3], [PriceViewSale4], [PriceViewSale5] " & _
                                "FROM [xPriceView]"

         For Each spParameter As SqlParameter In aspParams
            If spParameter.ParameterName.StartsWith("@") = False Then
               Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
            End If

            ' Trim strips '@' from both ends of the name, unlike TrimStart in the Update
            ' overloads. A parameter whose Value is DBNull.Value compares "= NULL", which matches
            ' no row under default ANSI_NULLS, so the result is Nothing.
            strParams.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
         Next

         If strParams.Count > 0 Then
            ' Join here is the Visual Basic runtime function, which concatenates the fragments
            ' with " AND " between them.
            strSQL = strSQL & " WHERE " & Join(strParams.ToArray, " AND ")
         End If

         Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

            scConnection.Open()

            Using scCommand As New SqlCommand(strSQL, scConnection)

               ' The parameters are bound after the SQL text is final, so every placeholder built
               ' above has a matching parameter.
               scCommand.Parameters.AddRange(aspParams)

               Using daAdapter As New SqlDataAdapter(scCommand)

                  Using dtData As New clsDbxPriceView.clsDtxPriceView

                     daAdapter.Fill(dtData)

                     If dtData.Rows.Count > 0 Then
                        rowReturn = CType(dtData.Rows(0), clsDrxPriceView)
                     End If

                  End Using

               End Using

            End Using

            scConnection.Close()

         End Using

      Catch exError As System.Threading.ThreadAbortException
         Throw
      Catch exError As Exception
         Throw New System.ApplicationException("clsDbxPriceView.GetDataRow: Error retrieving data from table ""xPriceView"": " & exError.Message, exError)
      End Try

      Return rowReturn
   End Function


   ''' <summary>
   ''' Works like the filtered GetDataRow, except that string values are compared with LIKE, so the
   ''' caller supplies any wildcards. Example: a String value "A%" matches stored values beginning
   ''' with A, while a value without '%' or '_' must match exactly.
   ''' </summary>
   Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlParameter) As clsDrxPriceView
      Dim rowReturn As clsDrxPriceView = Nothing

      Try

         Dim strParams As New List(Of String)
         Dim strSQL As String = "SELECT [PriceViewID], [PrivilegeID], [PriceViewCost], [PriceViewAverage], [PriceViewSale], [PriceViewSale1], [PriceViewSale2], [PriceViewSale3], [PriceViewSale4], [PriceViewSale5] " & _
                                "FROM [xPriceView]"

         For Each spParameter As SqlParameter In aspParams
            If spParameter.ParameterName.StartsWith("@") = False Then
               Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
            End If

            ' The choice depends on the runtime type of Value, not on SqlDbType. A string-typed
            ' parameter whose Value is Nothing or DBNull.Value therefore gets '=' instead of LIKE.
            If TypeOf spParameter.Value Is String Then
               strParams.Add("[" & spParameter.ParameterName.Trim("@"c) & "] LIKE " & spParameter.ParameterName)
            Else
               strParams.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
            End If
         Next

         ' With no parameters the query has no WHERE clause and returns the first row of the whole
         ' table.
         If strParams.Count > 0 Then
            strSQL = strSQL & " WHERE " & Join(strParams.ToArray, " AND ")
         End If

         Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

            scConnection.Open()

            Using scCommand As New SqlCommand(strSQL, scConnection)

               scCommand.Parameters.AddRange(aspParams)

               Using daAdapter As New SqlDataAdapter(scCommand)

                  Using dtData As New clsDbxPriceView.clsDtxPriceView

                     daAdapter.Fill(dtData)

                     If dtData.Rows.Count > 0 Then
                        ' As in GetDataRow, only the first matching row is returned. A loose LIKE
                        ' pattern can match several rows, and the rest are ignored.
                        rowReturn = CType(dtData.Rows(0), clsDrxPriceView)
                     End If

                  End Using

               End Using

            End Using

            scConnection.Close()

         End Using

      Catch exError As System.Threading.ThreadAbortException
         Throw
      Catch exError As Exception
         Throw New System.ApplicationException("clsDbxPriceView.GetDataRow: Error retrieving data from table ""xPriceView"": " & exError.Message, exError)
      End Try

      Return rowReturn
   End Function


   #End Region

End Class
