' Writes rows of the iItemPrice table in SQL Server through parameterized SqlCommand statements,
' using six Insert overloads and two Update overloads, all Shared and with no state kept between
' calls. The Insert overloads come in three connection styles, each as a pair. One opens and
' disposes its own connection from ApplicationVariables.gConnectionString, one runs on an open
' connection the caller supplies, and one also joins a transaction the caller supplies. In each
' pair, the Function lets the database choose the key and reads it back with SELECT @@Identity on
' the same connection, while the Sub writes an ItemPriceID the caller chooses. Every method passes
' ThreadAbortException through unchanged and wraps any other failure in an ApplicationException
' that names the method and table and keeps the original as InnerException.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiItemPrice

#Region " Methods "

#Region "Insert"

    ''' <summary>
    ''' Inserts one price row without an ItemPriceID and returns the key the database assigned, for
    ''' example 1042 when the new row is numbered 1042. Because it opens its own connection, the
    ''' insert and the identity read share that session and no other command can run between them.
    ''' The row also commits on its own, outside any transaction the caller may hold.
    ''' </summary>
    Friend Shared Function Insert(ByVal lngItemID As Long, _
                                  ByVal dtItemPriceEffectiveDate As DateTime, _
                                  ByVal decItemCost As Decimal, _
                                  ByVal decItemAverageCost As Decimal, _
                                  ByVal decItemSalePrice As Decimal, _
                                  ByVal decItemSalePriceLevel1 As Decimal, _
                                  ByVal decItemSalePriceLevel2 As Decimal, _
                                  ByVal decItemSalePriceLevel3 As Decimal, _
                                  ByVal decItemSalePriceLevel4 As Decimal, _
                                  ByVal decItemSalePriceLevel5 As Decimal, _
                                  ByVal blnItemPriceEffective As Boolean) As Long

        ' Building the SQL, opening the connection and reading the key all sit in one Try, so any
        ' failure, including a failed Open, reaches the same wrapping handler.
        Try

            ' The column list and the VALUES list must stay in the same order as each other, and
            ' every @name in the text needs a matching parameter added below; an unmatched name
            ' makes SQL Server reject the statement when it runs.
            Dim strSql As String = "INSERT INTO [iItemPrice] ([ItemID], " & _
                                   "[ItemPriceEffectiveDate], " & _
                                   "[ItemCost], " & _
                                   "[ItemAverageCost], " & _
                                   "[ItemSalePrice], " & _
                                   "[ItemSalePriceLevel1], " & _
                                   "[ItemSalePriceLevel2], " & _
                                   "[ItemSalePriceLevel3], " & _
                                   "[ItemSalePriceLevel4], " & _
                                   "[ItemSalePriceLevel5], " & _
                                   "[ItemPriceEffective]) VALUES (@ItemID, " & _
                                   "@ItemPriceEffectiveDate, " & _
                                   "@ItemCost, " & _
                                   "@ItemAverageCost, " & _
                                   "@ItemSalePrice, " & _
                                   "@ItemSalePriceLevel1, " & _
                                   "@ItemSalePriceLevel2, " & _
                                   "@ItemSalePriceLevel3, " & _
                                   "@ItemSalePriceLevel4, " & _
                                   "@ItemSalePriceLevel5, " & _
                                   "@ItemPriceEffective)"

            ' The Using block disposes the connection even when a later step throws, so a failed
            ' insert does not leave the connection open.
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                ' SqlCommand needs an open connection, so Open comes first; a failure here, such
                ' as an unreachable server, is wrapped like any insert error.
                scConnection.Open()

                Using scCommand As New SqlCommand(strSql, scConnection)

                    With scCommand

                        ' BigInt matches the 64-bit Long, so any ItemID value fits without
                        ' narrowing.
                        .Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                        ' The SQL datetime type covers a narrower range than .NET DateTime, so an
                        ' unset Date such as DateTime.MinValue is rejected when the command
                        ' executes and comes back through the wrapped exception.
                        .Parameters.Add("@ItemPriceEffectiveDate", SqlDbType.DateTime).Value = dtItemPriceEffectiveDate
                        ' The money type keeps four decimal places, so a Decimal with more digits
                        ' after the point cannot be stored exactly; the same applies to every
                        ' Money parameter in this file.
                        .Parameters.Add("@ItemCost", SqlDbType.Money).Value = decItemCost
                        .Parameters.Add("@ItemAverageCost", SqlDbType.Money).Value = decItemAverageCost
                        .Parameters.Add("@ItemSalePrice", SqlDbType.Money).Value = decItemSalePrice
                        .Parameters.Add("@ItemSalePriceLevel1", SqlDbType.Money).Value = decItemSalePriceLevel1
                        .Parameters.Add("@ItemSalePriceLevel2", SqlDbType.Money).Value = decItemSalePriceLevel2
                        .Parameters.Add("@ItemSalePriceLevel3", SqlDbType.Money).Value = decItemSalePriceLevel3
                        .Parameters.Add("@ItemSalePriceLevel4", SqlDbType.Money).Value = decItemSalePriceLevel4
                        .Parameters.Add("@ItemSalePriceLevel5", SqlDbType.Money).Value = decItemSalePriceLevel5
                        ' The Boolean goes to a bit column as 1 for True and 0 for False.
                        .Parameters.Add("@ItemPriceEffective", SqlDbType.Bit).Value = blnItemPriceEffective
                        ' The affected-row count is ignored; an insert the table refuses raises an
                        ' exception here, and the generic handler below wraps it.
                        .ExecuteNonQuery()

                    End With

                End Using

                ' The identity is read by a second command on the same open connection, after the
                ' insert, because @@Identity belongs to that connection's session; a different
                ' connection would not report this row's key.
                Using scIdentityCommand As New SqlCommand("SELECT @@Identity", scConnection)

                    ' ExecuteScalar returns the identity as a numeric object, CLng narrows it to
                    ' Long, and assigning to Insert sets the function's result. If the session has
                    ' no identity value, the scalar is DBNull, CLng throws, and the handler wraps
                    ' that error.
                    Insert = CLng(scIdentityCommand.ExecuteScalar())

                End Using

                ' End Using would close the connection anyway; when an exception skips this line,
                ' disposal alone closes it.
                scConnection.Close()

            End Using
        Catch thrError As System.Threading.ThreadAbortException

            ' A thread abort is passed on unchanged rather than wrapped, so code higher up sees
            ' the abort itself.
            Throw
        Catch ex As Exception

            ' All six Insert overloads use this same message text, so the inner exception, passed
            ' as the second argument, is what tells a caller the actual cause.
            Throw New ApplicationException("clsDbiItemPrice.Insert: " & _
                                           "Error inserting record to table ""iItemPrice""" & _
                                           ": " & ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' Inserts a row with an ItemPriceID the caller chooses, on a connection of its own. It returns
    ''' nothing, because the caller already knows the key, and no identity read follows the insert.
    ''' </summary>
    Friend Shared Sub Insert(ByVal lngItemPriceID As Long, _
                                  ByVal lngItemID As Long, _
                                  ByVal dtItemPriceEffectiveDate As DateTime, _
                                  ByVal decItemCost As Decimal, _
                                  ByVal decItemAverageCost As Decimal, _
                                  ByVal decItemSalePrice As Decimal, _
                                  ByVal decItemSalePriceLevel1 As Decimal, _
                                  ByVal decItemSalePriceLevel2 As Decimal, _
                                  ByVal decItemSalePriceLevel3 As Decimal, _
                                  ByVal decItemSalePriceLevel4 As Decimal, _
                                  ByVal decItemSalePriceLevel5 As Decimal, _
                                  ByVal blnItemPriceEffective As Boolean)

        Try

            ' Here ItemPriceID leads both lists. SqlClient matches parameters by name, so the
            ' order of the Parameters.Add calls below does not matter, but the two lists in the
            ' text must line up with each other.
            Dim strSql As String = "INSERT INTO [iItemPrice] ([ItemPriceID], " & _
                                   "[ItemID], " & _
                                   "[ItemPriceEffectiveDate], " & _
                                   "[ItemCost], " & _
                                   "[ItemAverageCost], " & _
                                   "[ItemSalePrice], " & _
                                   "[ItemSalePriceLevel1], " & _
                                   "[ItemSalePriceLevel2], " & _
                                   "[ItemSalePriceLevel3], " & _
                                   "[ItemSalePriceLevel4], " & _
                                   "[ItemSalePriceLevel5], " & _
                                   "[ItemPriceEffective]) VALUES (@ItemPriceID, " & _
                                   "@ItemID, " & _
                                   "@ItemPriceEffectiveDate, " & _
                                   "@ItemCost, " & _
                                   "@ItemAverageCost, " & _
                                   "@ItemSalePrice, " & _
                                   "@ItemSalePriceLevel1, " & _
                                   "@ItemSalePriceLevel2, " & _
                                   "@ItemSalePriceLevel3, " & _
                                   "@ItemSalePriceLevel4, " & _
                                   "@ItemSalePriceLevel5, " & _
                                   "@ItemPriceEffective)"

            ' A new connection on each call means this row commits by itself and cannot be rolled
            ' back together with other writes; the overload that takes stTransaction exists for
            ' that case.
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                Using scCommand As New SqlCommand(strSql, scConnection)

                    With scCommand

                        ' No lookup runs before the insert, so the table's own rules are the only
                        ' check on a repeated ItemPriceID.
                        .Parameters.Add("@ItemPriceID", SqlDbType.BigInt).Value = lngItemPriceID
                        .Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                        .Parameters.Add("@ItemPriceEffectiveDate", SqlDbType.DateTime).Value = dtItemPriceEffectiveDate
                        .Parameters.Add("@ItemCost", SqlDbType.Money).Value = decItemCost
                        .Parameters.Add("@ItemAverageCost", SqlDbType.Money).Value = decItemAverageCost
                        .Parameters.Add("@ItemSalePrice", SqlDbType.Money).Value = decItemSalePrice
                        .Parameters.Add("@ItemSalePriceLevel1", SqlDbType.Money).Value = decItemSalePriceLevel1
                        .Parameters.Add("@ItemSalePriceLevel2", SqlDbType.Money).Value = decItemSalePriceLevel2
                        .Parameters.Add("@ItemSalePriceLevel3", SqlDbType.Money).Value = decItemSalePriceLevel3
                        .Parameters.Add("@ItemSalePriceLevel4", SqlDbType.Money).Value = decItemSalePriceLevel4
                        .Parameters.Add("@ItemSalePriceLevel5", SqlDbType.Money).Value = decItemSalePriceLevel5
                        .Parameters.Add("@ItemPriceEffective", SqlDbType.Bit).Value = blnItemPriceEffective
                        .ExecuteNonQuery()

                    End With

                End Using

                scConnection.Close()

            End Using
        Catch thrError As System.Threading.ThreadAbortException

            Throw
        Catch ex As Exception

            Throw New ApplicationException("clsDbiItemPrice.Insert: " & _
                                           "Error inserting record to table ""iItemPrice""" & _
                                           ": " & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Does the same generated-key insert as the first overload, but on a connection the caller
    ''' supplies and must already have opened. The method neither opens nor closes it, so the caller
    ''' keeps ownership and can run further commands on it. While that connection has a pending
    ''' SqlTransaction, SqlClient refuses commands that carry no transaction, so the overload taking
    ''' stTransaction covers that case.
    ''' </summary>
    Friend Shared Function Insert(ByVal scConnection As SqlConnection, _
                                  ByVal lngItemID As Long, _
                                  ByVal dtItemPriceEffectiveDate As DateTime, _
                                  ByVal decItemCost As Decimal, _
                                  ByVal decItemAverageCost As Decimal, _
                                  ByVal decItemSalePrice As Decimal, _
                                  ByVal decItemSalePriceLevel1 As Decimal, _
                                  ByVal decItemSalePriceLevel2 As Decimal, _
                                  ByVal decItemSalePriceLevel3 As Decimal, _
                                  ByVal decItemSalePriceLevel4 As Decimal, _
                                  ByVal decItemSalePriceLevel5 As Decimal, _
                                  ByVal blnItemPriceEffective As Boolean) As Long

        Try

            ' This is the same statement as the self-connecting generated-key overload, so column
            ' changes must be repeated in every copy in this file.
            Dim strSql As String = "INSERT INTO [iItemPrice] ([ItemID], " & _
                                   "[ItemPriceEffectiveDate], " & _
                                   "[ItemCost], " & _
                                   "[ItemAverageCost], " & _
                                   "[ItemSalePrice], " & _
                                   "[ItemSalePriceLevel1], " & _
                                   "[ItemSalePriceLevel2], " & _
                                   "[ItemSalePriceLevel3], " & _
                                   "[ItemSalePriceLevel4], " & _
                                   "[ItemSalePriceLevel5], " & _
                                   "[ItemPriceEffective]) VALUES (@ItemID, " & _
                                   "@ItemPriceEffectiveDate, " & _
                                   "@ItemCost, " & _
                                   "@ItemAverageCost, " & _
                                   "@ItemSalePrice, " & _
                                   "@ItemSalePriceLevel1, " & _
                                   "@ItemSalePriceLevel2, " & _
                                   "@ItemSalePriceLevel3, " & _
                                   "@ItemSalePriceLevel4, " & _
                                   "@ItemSalePriceLevel5, " & _
                                   "@ItemPriceEffective)"

            ' The command is disposed at End Using, but the connection it ran on stays open for
            ' the caller.
            Using scCommand As New SqlCommand(strSql, scConnection)

                With scCommand

                    .Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                    .Parameters.Add("@ItemPriceEffectiveDate", SqlDbType.DateTime).Value = dtItemPriceEffectiveDate
                    .Parameters.Add("@ItemCost", SqlDbType.Money).Value = decItemCost
                    .Parameters.Add("@ItemAverageCost", SqlDbType.Money).Value = decItemAverageCost
                    .Parameters.Add("@ItemSalePrice", SqlDbType.Money).Value = decItemSalePrice
                    .Parameters.Add("@ItemSalePriceLevel1", SqlDbType.Money).Value = decItemSalePriceLevel1
                    .Parameters.Add("@ItemSalePriceLevel2", SqlDbType.Money).Value = decItemSalePriceLevel2
                    .Parameters.Add("@ItemSalePriceLevel3", SqlDbType.Money).Value = decItemSalePriceLevel3
                    .Parameters.Add("@ItemSalePriceLevel4", SqlDbType.Money).Value = decItemSalePriceLevel4
                    .Parameters.Add("@ItemSalePriceLevel5", SqlDbType.Money).Value = decItemSalePriceLevel5
                    .Parameters.Add("@ItemPriceEffective", SqlDbType.Bit).Value = blnItemPriceEffective
                    .ExecuteNonQuery()

                End With

            End Using

            ' The connection is shared with the caller, so the identity read must follow the
            ' insert with no other statement in between; issuing both commands back to back here
            ' ensures that.
            Using scIdentityCommand As New SqlCommand("SELECT @@Identity", scConnection)

                ' The returned key is whatever @@Identity reports for this connection's session
                ' right after the insert just run.
                Insert = CLng(scIdentityCommand.ExecuteScalar())

            End Using
        Catch thrError As System.Threading.ThreadAbortException

            Throw
        Catch ex As Exception

            Throw New ApplicationException("clsDbiItemPrice.Insert: " & _
                                           "Error inserting record to table ""iItemPrice""" & _
                                           ": " & ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' Inserts a row with an explicit ItemPriceID on a connection the caller has opened, and leaves
    ''' it open afterward. No transaction is attached to the command, so the same restriction
    ''' applies as for the connection-only generated-key overload.
    ''' </summary>
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, _
                                  ByVal lngItemPriceID As Long, _
                                  ByVal lngItemID As Long, _
                                  ByVal dtItemPriceEffectiveDate As DateTime, _
                                  ByVal decItemCost As Decimal, _
                                  ByVal decItemAverageCost As Decimal, _
                                  ByVal decItemSalePrice As Decimal, _
                                  ByVal decItemSalePriceLevel1 As Decimal, _
                                  ByVal decItemSalePriceLevel2 As Decimal, _
                                  ByVal decItemSalePriceLevel3 As Decimal, _
                                  ByVal decItemSalePriceLevel4 As Decimal, _
                                  ByVal decItemSalePriceLevel5 As Decimal, _
                                  ByVal blnItemPriceEffective As Boolean)


        Try

            Dim strSql As String = "INSERT INTO [iItemPrice] ([ItemPriceID], " & _
                                   "[ItemID], " & _
                                   "[ItemPriceEffectiveDate], " & _
                                   "[ItemCost], " & _
                                   "[ItemAverageCost], " & _
                                   "[ItemSalePrice], " & _
                                   "[ItemSalePriceLevel1], " & _
                                   "[ItemSalePriceLevel2], " & _
                                   "[ItemSalePriceLevel3], " & _
                                   "[ItemSalePriceLevel4], " & _
                                   "[ItemSalePriceLevel5], " & _
                                   "[ItemPriceEffective]) VALUES (@ItemPriceID, " & _
                                   "@ItemID, " & _
                                   "@ItemPriceEffectiveDate, " & _
                                   "@ItemCost, " & _
                                   "@ItemAverageCost, " & _
                                   "@ItemSalePrice, " & _
                                   "@ItemSalePriceLevel1, " & _
                                   "@ItemSalePriceLevel2, " & _
                                   "@ItemSalePriceLevel3, " & _
                                   "@ItemSalePriceLevel4, " & _
                                   "@ItemSalePriceLevel5, " & _
                                   "@ItemPriceEffective)"

            ' With no identity read, this is the only statement sent; apart from the new row, the
            ' caller's connection is left as it was.
            Using scCommand As New SqlCommand(strSql, scConnection)

                With scCommand

                    .Parameters.Add("@ItemPriceID", SqlDbType.BigInt).Value = lngItemPriceID
                    .Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                    .Parameters.Add("@ItemPriceEffectiveDate", SqlDbType.DateTime).Value = dtItemPriceEffectiveDate
                    .Parameters.Add("@ItemCost", SqlDbType.Money).Value = decItemCost
                    .Parameters.Add("@ItemAverageCost", SqlDbType.Money).Value = decItemAverageCost
                    .Parameters.Add("@ItemSalePrice", SqlDbType.Money).Value = decItemSalePrice
                    .Parameters.Add("@ItemSalePriceLevel1", SqlDbType.Money).Value = decItemSalePriceLevel1
                    .Parameters.Add("@ItemSalePriceLevel2", SqlDbType.Money).Value = decItemSalePriceLevel2
                    .Parameters.Add("@ItemSalePriceLevel3", SqlDbType.Money).Value = decItemSalePriceLevel3
                    .Parameters.Add("@ItemSalePriceLevel4", SqlDbType.Money).Value = decItemSalePriceLevel4
                    .Parameters.Add("@ItemSalePriceLevel5", SqlDbType.Money).Value = decItemSalePriceLevel5
                    .Parameters.Add("@ItemPriceEffective", SqlDbType.Bit).Value = blnItemPriceEffective
                    .ExecuteNonQuery()

                End With

            End Using

        Catch thrError As System.Threading.ThreadAbortException

            Throw
        Catch ex As Exception

            Throw New ApplicationException("clsDbiItemPrice.Insert: " & _
                                           "Error inserting record to table ""iItemPrice""" & _
                                           ": " & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Performs the generated-key insert inside the caller's transaction, and both the INSERT and
    ''' the identity read carry stTransaction. stTransaction must belong to scConnection, because
    ''' SqlClient rejects a command whose transaction comes from another connection. The key is
    ''' returned before the caller commits, so if the caller later rolls back, the row that key
    ''' names is gone.
    ''' </summary>
    Friend Shared Function Insert(ByVal scConnection As SqlConnection, _
                                  ByVal stTransaction As SqlTransaction, _
                                  ByVal lngItemID As Long, _
                                  ByVal dtItemPriceEffectiveDate As DateTime, _
                                  ByVal decItemCost As Decimal, _
                                  ByVal decItemAverageCost As Decimal, _
                                  ByVal decItemSalePrice As Decimal, _
                                  ByVal decItemSalePriceLevel1 As Decimal, _
                                  ByVal decItemSalePriceLevel2 As Decimal, _
                                  ByVal decItemSalePriceLevel3 As Decimal, _
                                  ByVal decItemSalePriceLevel4 As Decimal, _
                                  ByVal decItemSalePriceLevel5 As Decimal, _
                                  ByVal blnItemPriceEffective As Boolean) As Long

        Try

            ' The statement text matches the other generated-key inserts; only the way the command
            ' is built differs in this overload.
            Dim strSql As String = "INSERT INTO [iItemPrice] ([ItemID], " & _
                                   "[ItemPriceEffectiveDate], " & _
                                   "[ItemCost], " & _
                                   "[ItemAverageCost], " & _
                                   "[ItemSalePrice], " & _
                                   "[ItemSalePriceLevel1], " & _
                                   "[ItemSalePriceLevel2], " & _
                                   "[ItemSalePriceLevel3], " & _
                                   "[ItemSalePriceLevel4], " & _
                                   "[ItemSalePriceLevel5], " & _
                                   "[ItemPriceEffective]) VALUES (@ItemID, " & _
                                   "@ItemPriceEffectiveDate, " & _
                                   "@ItemCost, " & _
                                   "@ItemAverageCost, " & _
                                   "@ItemSalePrice, " & _
                                   "@ItemSalePriceLevel1, " & _
                                   "@ItemSalePriceLevel2, " & _
                                   "@ItemSalePriceLevel3, " & _
                                   "@ItemSalePriceLevel4, " & _
                                   "@ItemSalePriceLevel5, " & _
                                   "@ItemPriceEffective)"

            ' Passing stTransaction to the constructor sets the command's Transaction, which
            ' SqlClient requires for any command on a connection with a pending local transaction.
            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)

                With scCommand

                    .Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                    .Parameters.Add("@ItemPriceEffectiveDate", SqlDbType.DateTime).Value = dtItemPriceEffectiveDate
                    .Parameters.Add("@ItemCost", SqlDbType.Money).Value = decItemCost
                    .Parameters.Add("@ItemAverageCost", SqlDbType.Money).Value = decItemAverageCost
                    .Parameters.Add("@ItemSalePrice", SqlDbType.Money).Value = decItemSalePrice
                    .Parameters.Add("@ItemSalePriceLevel1", SqlDbType.Money).Value = decItemSalePriceLevel1
                    .Parameters.Add("@ItemSalePriceLevel2", SqlDbType.Money).Value = decItemSalePriceLevel2
                    .Parameters.Add("@ItemSalePriceLevel3", SqlDbType.Money).Value = decItemSalePriceLevel3
                    .Parameters.Add("@ItemSalePriceLevel4", SqlDbType.Money).Value = decItemSalePriceLevel4
                    .Parameters.Add("@ItemSalePriceLevel5", SqlDbType.Money).Value = decItemSalePriceLevel5
                    .Parameters.Add("@ItemPriceEffective", SqlDbType.Bit).Value = blnItemPriceEffective
                    .ExecuteNonQuery()

                End With

            End Using

            ' The identity command needs the transaction too; without it this call would throw
            ' InvalidOperationException even though the insert had succeeded, leaving the row
            ' inside the caller's open transaction.
            Using scIdentityCommand As New SqlCommand("SELECT @@Identity", scConnection, stTransaction)

                Insert = CLng(scIdentityCommand.ExecuteScalar())

            End Using
        Catch thrError As System.Threading.ThreadAbortException

            Throw
        Catch ex As Exception

            ' Errors are wrapped but the transaction is not touched here, so the caller decides
            ' whether to roll back.
            Throw New ApplicationException("clsDbiItemPrice.Insert: " & _
                                           "Error inserting record to table ""iItemPrice""" & _
                                           ": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Inserts with an explicit key inside the caller's transaction; it is the pair of the Function
    ''' above, without the identity read. When it returns, the connection is still open and the
    ''' transaction is still uncommitted.
    ''' </summary>
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, _
                             ByVal stTransaction As SqlTransaction, _
                             ByVal lngItemPriceID As Long, _
                             ByVal lngItemID As Long, _
                             ByVal dtItemPriceEffectiveDate As DateTime, _
                             ByVal decItemCost As Decimal, _
                             ByVal decItemAverageCost As Decimal, _
                             ByVal decItemSalePrice As Decimal, _
                             ByVal decItemSalePriceLevel1 As Decimal, _
                             ByVal decItemSalePriceLevel2 As Decimal, _
                             ByVal decItemSalePriceLevel3 As Decimal, _
                             ByVal decItemSalePriceLevel4 As Decimal, _
                             ByVal decItemSalePriceLevel5 As Decimal, _
                             ByVal blnItemPriceEffective As Boolean)

        Try

            Dim strSql As String = "INSERT INTO [iItemPrice] ([ItemPriceID], " & _
                                   "[ItemID], " & _
                                   "[ItemPriceEffectiveDate], " & _
                                   "[ItemCost], " & _
                                   "[ItemAverageCost], " & _
                                   "[ItemSalePrice], " & _
                                   "[ItemSalePriceLevel1], " & _
                                   "[ItemSalePriceLevel2], " & _
                                   "[ItemSalePriceLevel3], " & _
                                   "[ItemSalePriceLevel4], " & _
                                   "[ItemSalePriceLevel5], " & _
                                   "[ItemPriceEffective]) VALUES (@ItemPriceID, " & _
                                   "@ItemID, " & _
                                   "@ItemPriceEffectiveDate, " & _
                                   "@ItemCost, " & _
                                   "@ItemAverageCost, " & _
                                   "@ItemSalePrice, " & _
                                   "@ItemSalePriceLevel1, " & _
                                   "@ItemSalePriceLevel2, " & _
                                   "@ItemSalePriceLevel3, " & _
                                   "@ItemSalePriceLevel4, " & _
                                   "@ItemSalePriceLevel5, " & _
                                   "@ItemPriceEffective)"

            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)

                With scCommand

                    .Parameters.Add("@ItemPriceID", SqlDbType.BigInt).Value = lngItemPriceID
                    .Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                    .Parameters.Add("@ItemPriceEffectiveDate", SqlDbType.DateTime).Value = dtItemPriceEffectiveDate
                    .Parameters.Add("@ItemCost", SqlDbType.Money).Value = decItemCost
                    .Parameters.Add("@ItemAverageCost", SqlDbType.Money).Value = decItemAverageCost
                    .Parameters.Add("@ItemSalePrice", SqlDbType.Money).Value = decItemSalePrice
                    .Parameters.Add("@ItemSalePriceLevel1", SqlDbType.Money).Value = decItemSalePriceLevel1
                    .Parameters.Add("@ItemSalePriceLevel2", SqlDbType.Money).Value = decItemSalePriceLevel2
                    .Parameters.Add("@ItemSalePriceLevel3", SqlDbType.Money).Value = decItemSalePriceLevel3
                    .Parameters.Add("@ItemSalePriceLevel4", SqlDbType.Money).Value = decItemSalePriceLevel4
                    .Parameters.Add("@ItemSalePriceLevel5", SqlDbType.Money).Value = decItemSalePriceLevel5
                    .Parameters.Add("@ItemPriceEffective", SqlDbType.Bit).Value = blnItemPriceEffective
                    .ExecuteNonQuery()

                End With

            End Using

        Catch thrError As System.Threading.ThreadAbortException

            Throw
        Catch ex As Exception

            Throw New ApplicationException("clsDbiItemPrice.Insert: " & _
                                           "Error inserting record to table ""iItemPrice""" & _
                                           ": " & ex.Message, ex)
        End Try

    End Sub

#End Region

#Region "Update"

    ''' <summary>
    ''' Overwrites every column of the row with a matching ItemPriceID, on a connection of its own.
    ''' Because every value is written, a caller changing one field must pass the current values of
    ''' all the others, or use the ParamArray overload below. If no row has that ID, nothing changes
    ''' and no error is raised, because the affected-row count is discarded.
    ''' </summary>
    Friend Shared Sub Update(ByVal lngItemPriceID As Long, _
                             ByVal lngItemID As Long, _
                             ByVal dtItemPriceEffectiveDate As DateTime, _
                             ByVal decItemCost As Decimal, _
                             ByVal decItemAverageCost As Decimal, _
                             ByVal decItemSalePrice As Decimal, _
                             ByVal decItemSalePriceLevel1 As Decimal, _
                             ByVal decItemSalePriceLevel2 As Decimal, _
                             ByVal decItemSalePriceLevel3 As Decimal, _
                             ByVal decItemSalePriceLevel4 As Decimal, _
                             ByVal decItemSalePriceLevel5 As Decimal, _
                             ByVal blnItemPriceEffective As Boolean)

        Try

            ' ItemPriceID appears only in the WHERE clause, so it picks the row and is never
            ' changed. ItemID is in the SET list, so an update can move the price row to a
            ' different item.
            Dim strSql As String = "UPDATE [iItemPrice] SET " & _
                                   "[ItemID] = @ItemID, " & _
                                   "[ItemPriceEffectiveDate] = @ItemPriceEffectiveDate, " & _
                                   "[ItemCost] = @ItemCost, " & _
                                   "[ItemAverageCost] = @ItemAverageCost, " & _
                                   "[ItemSalePrice] = @ItemSalePrice, " & _
                                   "[ItemSalePriceLevel1] = @ItemSalePriceLevel1, " & _
                                   "[ItemSalePriceLevel2] = @ItemSalePriceLevel2, " & _
                                   "[ItemSalePriceLevel3] = @ItemSalePriceLevel3, " & _
                                   "[ItemSalePriceLevel4] = @ItemSalePriceLevel4, " & _
                                   "[ItemSalePriceLevel5] = @ItemSalePriceLevel5, " & _
                                   "[ItemPriceEffective] = @ItemPriceEffective WHERE [ItemPriceID] = @ItemPriceID"

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                Using scCommand As New SqlCommand(strSql, scConnection)

                    With scCommand

                        ' Parameters bind by name, so the WHERE clause parameter can be added
                        ' first even though it comes last in the text.
                        .Parameters.Add("@ItemPriceID", SqlDbType.BigInt).Value = lngItemPriceID
                        .Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                        .Parameters.Add("@ItemPriceEffectiveDate", SqlDbType.DateTime).Value = dtItemPriceEffectiveDate
                        .Parameters.Add("@ItemCost", SqlDbType.Money).Value = decItemCost
                        .Parameters.Add("@ItemAverageCost", SqlDbType.Money).Value = decItemAverageCost
                        .Parameters.Add("@ItemSalePrice", SqlDbType.Money).Value = decItemSalePrice
                        .Parameters.Add("@ItemSalePriceLevel1", SqlDbType.Money).Value = decItemSalePriceLevel1
                        .Parameters.Add("@ItemSalePriceLevel2", SqlDbType.Money).Value = decItemSalePriceLevel2
                        .Parameters.Add("@ItemSalePriceLevel3", SqlDbType.Money).Value = decItemSalePriceLevel3
                        .Parameters.Add("@ItemSalePriceLevel4", SqlDbType.Money).Value = decItemSalePriceLevel4
                        .Parameters.Add("@ItemSalePriceLevel5", SqlDbType.Money).Value = decItemSalePriceLevel5
                        .Parameters.Add("@ItemPriceEffective", SqlDbType.Bit).Value = blnItemPriceEffective
                        .ExecuteNonQuery()

                    End With

                End Using

                scConnection.Close()

            End Using
        Catch thrError As System.Threading.ThreadAbortException

            Throw
        Catch ex As Exception

            Throw New ApplicationException("clsDbiItemPrice.Update: Error updating record in table ""iItemPrice""" & _
                                           ": " & ex.Message, ex)

        End Try

    End Sub

    Friend Shared Sub Update(ByVal lngItemPriceID As Long, ByVal ParamArray aspParams As SqlParameter())

        ' Holds one "[Column] = @Column" fragment for each parameter, in the order the parameters
        ' were passed.
        Dim listSettableParams As New List(Of String)

        Try

            ' The whole SQL text is built before any connection opens, so a badly named parameter
            ' fails without a trip to the database.
            For Each paramCurrent As SqlParameter In aspParams

                ' For example, a parameter named @ItemSalePrice becomes "[ItemSalePrice] =
                ' @ItemSalePrice", which binds back to that same parameter when the command runs.
                If paramCurrent.ParameterName.StartsWith("@") Then

                    listSettableParams.Add( _
                        "[" & paramCurrent.ParameterName.TrimStart("@"c) & "] = " & paramCurrent.ParameterName)
                Else

                    ' This is raised inside the Try, so the handler below wraps it again. A
                    ' parameter named ItemCost therefore reaches the caller as the "Error updating
                    ' record" text followed by this message naming ItemCost.
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & paramCurrent.ParameterName)
                End If

            Next

            ' With no parameters the SET list is empty and the text reads "UPDATE [iItemPrice] SET
            ' WHERE [ItemPriceID] = @ItemPriceID", which SQL Server rejects, and that error comes
            ' back wrapped. With @ItemCost and @ItemPriceEffective the text reads "UPDATE
            ' [iItemPrice] SET [ItemCost] = @ItemCost, [ItemPriceEffective] = @ItemPriceEffective
            ' WHERE [ItemPriceID] = @ItemPriceID".
            Dim strSql As String = "UPDATE [iItemPrice] SET " _
                & String.Join(", ", listSettableParams.ToArray()) _
                & " WHERE [ItemPriceID] = @ItemPriceID"

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                Using scCommand As New SqlCommand(strSql, scConnection)

                    ' This method adds @ItemPriceID itself for the WHERE clause, so callers pass
                    ' only the columns to change. A caller parameter with that same name would
                    ' also put ItemPriceID in the SET list and give the command two parameters of
                    ' that name.
                    scCommand.Parameters.Add("@ItemPriceID", SqlDbType.BigInt).Value = lngItemPriceID
                    ' The caller's parameters supply both the values and their SQL types;
                    ' SqlClient infers the type of any parameter that has none set from its value.
                    scCommand.Parameters.AddRange(aspParams)
                    scCommand.ExecuteNonQuery()

                End Using

                scConnection.Close()

            End Using
        Catch thrError As System.Threading.ThreadAbortException

            Throw
        Catch ex As Exception

            ' This handler wraps both SQL failures and the missing-'@' check above, so every
            ' failure of this method, apart from a thread abort, reaches the caller as an
            ' ApplicationException with the original as InnerException.
            Throw New ApplicationException("clsDbiItemPrice.Update: Error updating record in table ""iItemPrice"": " _
                                           & ex.Message, ex)
        End Try

    End Sub

#End Region

#End Region

End Class
