' Reads and updates rows of the SQL Server table iMYOBLogging, keyed by the GUID column
' iMYOBLoggingID. The Update overloads come in three connection modes: one opens its own
' connection from ApplicationVariables.gConnectionString, one uses a caller's open connection, and
' one also enlists the caller's transaction. Each mode has a full form that rewrites every non-key
' column and a ParamArray form that builds its SET list from parameter names, so only the named
' columns change. The GetDataRow and GetDataRowLike functions build a SELECT, fill a
' clsDtiMYOBLogging table and return its first row as clsDriMYOBLogging, or Nothing when no row
' comes back. Every method rethrows ThreadAbortException unchanged and wraps all other failures in
' an ApplicationException that keeps the original as InnerException.
Option Explicit On 
Option Strict On 
Imports System.Data.SqlClient
Imports System.Threading

Partial Friend NotInheritable Class clsDbiMYOBLogging


    '--------------------------------------------------------------------------------------------------
    ' Update
    '--------------------------------------------------------------------------------------------------
    ' Purpose: Updates data in the table "iMYOBLogging".
    '
    ' Returns: Does not return a value.
    '
    ' Inputs:  guidiMYOBLoggingID   [clsDtiMYOBLogging.iMYOBLoggingID]   Default = none
    '          dtMYOBLoggingDate    [clsDtiMYOBLogging.MYOBLoggingDate]    Default = none
    '          strMYOBLoggingType   [clsDtiMYOBLogging.MYOBLoggingType]   Default = none
    '          strMYOBLoggingCode   [clsDtiMYOBLogging.MYOBLoggingCode]   Default = none
    '          strMYOBLoggingDescription   [clsDtiMYOBLogging.MYOBLoggingDescription]   Default = none
    '          decMYOBLoggingAmount [clsDtiMYOBLogging.MYOBLoggingAmount] Default = none
    '          strMYOBLoggingUser   [clsDtiMYOBLogging.MYOBLoggingUser]   Default = none
    '          strMYOBLoggingError   [clsDtiMYOBLogging.MYOBLoggingError]   Default = none
    '          strMYOBLoggingReceivedItemID   [clsDtiMYOBLogging.MYOBLoggingReceivedItemID]   Default = none
    '--------------------------------------------------------------------------------------------------
    Friend Shared Sub Update(ByVal guidiMYOBLoggingID As System.Guid, ByVal dtMYOBLoggingDate As System.Nullable(Of DateTime), ByVal strMYOBLoggingType As String, ByVal strMYOBLoggingCode As String, ByVal strMYOBLoggingDescription As String, ByVal decMYOBLoggingAmount As System.Nullable(Of Decimal), ByVal strMYOBLoggingUser As String, ByVal strMYOBLoggingError As String, ByVal strMYOBLoggingReceivedItemID As String)
        ' All the work sits inside this Try, including building the SQL, so any failure reaches
        ' the caller as the ApplicationException built below rather than as the raw SqlException.
        Try

            Dim strUpdate As String
            ' Every non-key column is rewritten, so a caller changing one field must pass the
            ' current values of the others, or that column is overwritten. If no row has the given
            ' ID, nothing changes and no error is raised, because the affected-row count is not
            ' checked.
            strUpdate = "UPDATE [iMYOBLogging] SET " & _
                        "[MYOBLoggingDate] = @MYOBLoggingDate, " & _
                        "[MYOBLoggingType] = @MYOBLoggingType, " & _
                        "[MYOBLoggingCode] = @MYOBLoggingCode, " & _
                        "[MYOBLoggingDescription] = @MYOBLoggingDescription, " & _
                        "[MYOBLoggingAmount] = @MYOBLoggingAmount, " & _
                        "[MYOBLoggingUser] = @MYOBLoggingUser, " & _
                        "[MYOBLoggingError] = @MYOBLoggingError, " & _
                        "[MYOBLoggingReceivedItemID] = @MYOBLoggingReceivedItemID" & _
                        " WHERE [iMYOBLoggingID] = @iMYOBLoggingID"

            ' A fresh connection is opened from the shared connection string on each call, so this
            ' overload cannot take part in a caller's transaction; the scConnection and
            ' stTransaction overloads exist for that.
            Using adoConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                adoConnection.Open()

                Using adoCommand As New SqlCommand(strUpdate, adoConnection)
                    adoCommand.Parameters.Add("@iMYOBLoggingID", SqlDbType.UniqueIdentifier).Value = guidiMYOBLoggingID
                    ' ADO.NET needs DBNull.Value to send SQL NULL, so a Nullable without a value
                    ' is mapped to it; with a value, the boxed Nullable arrives as a plain
                    ' DateTime. Example: passing Nothing for the date stores NULL in
                    ' MYOBLoggingDate.
                    If Not dtMYOBLoggingDate.HasValue Then
                        adoCommand.Parameters.Add("@MYOBLoggingDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        adoCommand.Parameters.Add("@MYOBLoggingDate", SqlDbType.DateTime).Value = dtMYOBLoggingDate
                    End If
                    ' Only Nothing becomes NULL; an empty string "" is not Nothing, so it is
                    ' stored as an empty string. No Size is set on these NVarChar parameters, so
                    ' SqlClient sizes each one from its value.
                    If strMYOBLoggingType Is Nothing Then
                        adoCommand.Parameters.Add("@MYOBLoggingType", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        adoCommand.Parameters.Add("@MYOBLoggingType", SqlDbType.NVarChar).Value = strMYOBLoggingType
                    End If
                    If strMYOBLoggingCode Is Nothing Then
                        adoCommand.Parameters.Add("@MYOBLoggingCode", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        adoCommand.Parameters.Add("@MYOBLoggingCode", SqlDbType.NVarChar).Value = strMYOBLoggingCode
                    End If
                    If strMYOBLoggingDescription Is Nothing Then
                        adoCommand.Parameters.Add("@MYOBLoggingDescription", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        adoCommand.Parameters.Add("@MYOBLoggingDescription", SqlDbType.NVarChar).Value = strMYOBLoggingDescription
                    End If
                    ' Precision and scale are not set here, so they follow the value, and the
                    ' server converts the value to the column's own decimal type on store.
                    If Not decMYOBLoggingAmount.HasValue Then
                        adoCommand.Parameters.Add("@MYOBLoggingAmount", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        adoCommand.Parameters.Add("@MYOBLoggingAmount", SqlDbType.Decimal).Value = decMYOBLoggingAmount
                    End If
                    If strMYOBLoggingUser Is Nothing Then
                        adoCommand.Parameters.Add("@MYOBLoggingUser", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        adoCommand.Parameters.Add("@MYOBLoggingUser", SqlDbType.NVarChar).Value = strMYOBLoggingUser
                    End If
                    If strMYOBLoggingError Is Nothing Then
                        adoCommand.Parameters.Add("@MYOBLoggingError", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        adoCommand.Parameters.Add("@MYOBLoggingError", SqlDbType.NVarChar).Value = strMYOBLoggingError
                    End If
                    If strMYOBLoggingReceivedItemID Is Nothing Then
                        adoCommand.Parameters.Add("@MYOBLoggingReceivedItemID", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        adoCommand.Parameters.Add("@MYOBLoggingReceivedItemID", SqlDbType.NVarChar).Value = strMYOBLoggingReceivedItemID
                    End If

                    ' The row count returned by ExecuteNonQuery is discarded, so zero matched rows
                    ' and one matched row look the same to the caller.
                    adoCommand.ExecuteNonQuery()

                End Using

                ' End Using also closes the connection on disposal, so the connection is released
                ' even when an exception skips this line.
                adoConnection.Close()
            End Using

        Catch ex As ThreadAbortException
            ' Catch clauses are tested top to bottom and ThreadAbortException derives from
            ' Exception, so this clause has to stay above the general one. The bare Throw passes
            ' the abort on with its stack intact instead of letting the next clause wrap it.
            Throw ' Ignore any thread abort exceptions.

        Catch ex As Exception
            ' The wrapper adds the method and table name in front of the original message and
            ' keeps the original as InnerException. A caller that needs the SqlException's
            ' details, such as its error number, must look there, because a Catch for SqlException
            ' at the top level will not see it.
            Throw New ApplicationException("clsDbiMYOBLogging.Update: Error updating record in table ""iMYOBLogging"": " & ex.Message, ex)

        End Try

    End Sub


    '--------------------------------------------------------------------------------------------------
    ' Update
    '--------------------------------------------------------------------------------------------------
    ' Purpose: Updates data in the table "iMYOBLogging".
    '
    ' Returns: Does not return a value.
    '
    ' Inputs:  guidiMYOBLoggingID   [clsDtiMYOBLogging.iMYOBLoggingID]   Default = none
    '          aspParams()  Array of SQL parameters used to update only the selected columns.
    '--------------------------------------------------------------------------------------------------
    Friend Shared Sub Update(ByVal guidiMYOBLoggingID As System.Guid, ByVal ParamArray aspParams() As SqlParameter)

        ' One "[column] = @param" fragment is collected for each parameter; the fragments are then
        ' joined with commas into the SET list.
        Dim alstUpdateStrings As New List(Of String)

        ' The name check below throws inside this Try, so its ApplicationException is itself
        ' wrapped by the general Catch, and its text follows the Update prefix.
        Try

            ' Create the SET part of the SQL statement.
            For Each adoParam As SqlParameter In aspParams

                ' The column name is derived from the parameter name, so the leading '@' is needed
                ' both to strip off and to give a valid SQL variable on the right-hand side of the
                ' assignment.
                If Not adoParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & adoParam.ParameterName)
                End If

                ' TrimStart removes only leading '@' characters. Example: "@MYOBLoggingAmount"
                ' gives "[MYOBLoggingAmount] = @MYOBLoggingAmount". Parameter names must therefore
                ' spell real column names, and columns not named keep their stored values.
                alstUpdateStrings.Add("[" & adoParam.ParameterName.TrimStart("@"c) & "] = " & adoParam.ParameterName)
            Next

            Dim strUpdate As String
            ' Example with @MYOBLoggingError and @MYOBLoggingUser: "UPDATE [iMYOBLogging] SET
            ' [MYOBLoggingError] = @MYOBLoggingError, [MYOBLoggingUser] = @MYOBLoggingUser WHERE
            ' [iMYOBLoggingID] = @iMYOBLoggingID". With no parameters the SET list is empty, and
            ' the server rejects the statement.
            strUpdate = "UPDATE [iMYOBLogging] SET " & String.Join(", ", alstUpdateStrings.ToArray) & " WHERE [iMYOBLoggingID] = @iMYOBLoggingID"

            Using adoConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                adoConnection.Open()

                Using adoCommand As New SqlCommand(strUpdate, adoConnection)
                    ' The key is bound here, not taken from aspParams. A caller-supplied
                    ' @iMYOBLoggingID would be added to the SET list and bound a second time.
                    adoCommand.Parameters.Add("@iMYOBLoggingID", SqlDbType.UniqueIdentifier).Value = guidiMYOBLoggingID
                    ' The caller's own SqlParameter objects join this command's collection, with
                    ' the types and values the caller set; DBNull.Value writes NULL. ADO.NET
                    ' rejects a SqlParameter that is already held by another command's collection.
                    adoCommand.Parameters.AddRange(aspParams)

                    adoCommand.ExecuteNonQuery()

                End Using

                adoConnection.Close()
            End Using

        Catch ex As ThreadAbortException
            Throw ' Ignore any thread abort exceptions.

        Catch ex As Exception
            Throw New ApplicationException("clsDbiMYOBLogging.Update: Error updating record in table ""iMYOBLogging"": " & ex.Message, ex)
        End Try

    End Sub


    '--------------------------------------------------------------------------------------------------
    ' Update
    '--------------------------------------------------------------------------------------------------
    ' Purpose: Updates data in the table "iMYOBLogging".
    '
    ' Returns: Does not return a value.
    '
    ' Inputs:  scConnection   Valid, open SQL connection.
    '          guidiMYOBLoggingID 	[clsDtiMYOBLogging.iMYOBLoggingID]   Required. 
    '          dtMYOBLoggingDate 	[clsDtiMYOBLogging.MYOBLoggingDate]   Default = none 
    '          strMYOBLoggingType 	[clsDtiMYOBLogging.MYOBLoggingType]   Default = none 
    '          strMYOBLoggingCode 	[clsDtiMYOBLogging.MYOBLoggingCode]   Default = none 
    '          strMYOBLoggingDescription 	[clsDtiMYOBLogging.MYOBLoggingDescription]   Default = none 
    '          decMYOBLoggingAmount 	[clsDtiMYOBLogging.MYOBLoggingAmount]   Default = none 
    '          strMYOBLoggingUser 	[clsDtiMYOBLogging.MYOBLoggingUser]   Default = none 
    '          strMYOBLoggingError 	[clsDtiMYOBLogging.MYOBLoggingError]   Default = none 
    '          strMYOBLoggingReceivedItemID 	[clsDtiMYOBLogging.MYOBLoggingReceivedItemID]   Default = none 
    '
    '--------------------------------------------------------------------------------------------------

    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal guidiMYOBLoggingID As System.Guid _
                , ByVal dtMYOBLoggingDate As System.Nullable(Of DateTime) _
                , ByVal strMYOBLoggingType As String _
                , ByVal strMYOBLoggingCode As String _
                , ByVal strMYOBLoggingDescription As String _
                , ByVal decMYOBLoggingAmount As System.Nullable(Of Decimal) _
                , ByVal strMYOBLoggingUser As String _
                , ByVal strMYOBLoggingError As String _
                , ByVal strMYOBLoggingReceivedItemID As String _
            )

        ' This overload neither opens nor closes scConnection: the caller must pass it already
        ' open, keeps ownership of it, and finds it still open after the call, whether or not the
        ' call succeeded.
        Try

            Dim strUpdate As String
            ' The statement text matches the first overload's, so a column change has to be made
            ' in all three full-column overloads and their parameter blocks.
            strUpdate = "UPDATE [iMYOBLogging] SET " & _
                        "[MYOBLoggingDate] = @MYOBLoggingDate, " & _
                        "[MYOBLoggingType] = @MYOBLoggingType, " & _
                        "[MYOBLoggingCode] = @MYOBLoggingCode, " & _
                        "[MYOBLoggingDescription] = @MYOBLoggingDescription, " & _
                        "[MYOBLoggingAmount] = @MYOBLoggingAmount, " & _
                        "[MYOBLoggingUser] = @MYOBLoggingUser, " & _
                        "[MYOBLoggingError] = @MYOBLoggingError, " & _
                        "[MYOBLoggingReceivedItemID] = @MYOBLoggingReceivedItemID" & _
                        " WHERE [iMYOBLoggingID] = @iMYOBLoggingID"


            ' No transaction is set on this command. SqlClient refuses to run a command without
            ' its transaction on a connection that has a pending local transaction, so use the
            ' stTransaction overload in that case.
            Using adoCommand As New SqlCommand(strUpdate, scConnection)
                adoCommand.Parameters.Add("@iMYOBLoggingID", SqlDbType.UniqueIdentifier).Value = guidiMYOBLoggingID
                If Not dtMYOBLoggingDate.HasValue Then
                    adoCommand.Parameters.Add("@MYOBLoggingDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    adoCommand.Parameters.Add("@MYOBLoggingDate", SqlDbType.DateTime).Value = dtMYOBLoggingDate
                End If
                If strMYOBLoggingType Is Nothing Then
                    adoCommand.Parameters.Add("@MYOBLoggingType", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    adoCommand.Parameters.Add("@MYOBLoggingType", SqlDbType.NVarChar).Value = strMYOBLoggingType
                End If
                If strMYOBLoggingCode Is Nothing Then
                    adoCommand.Parameters.Add("@MYOBLoggingCode", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    adoCommand.Parameters.Add("@MYOBLoggingCode", SqlDbType.NVarChar).Value = strMYOBLoggingCode
                End If
                If strMYOBLoggingDescription Is Nothing Then
                    adoCommand.Parameters.Add("@MYOBLoggingDescription", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    adoCommand.Parameters.Add("@MYOBLoggingDescription", SqlDbType.NVarChar).Value = strMYOBLoggingDescription
                End If
                If Not decMYOBLoggingAmount.HasValue Then
                    adoCommand.Parameters.Add("@MYOBLoggingAmount", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    adoCommand.Parameters.Add("@MYOBLoggingAmount", SqlDbType.Decimal).Value = decMYOBLoggingAmount
                End If
                If strMYOBLoggingUser Is Nothing Then
                    adoCommand.Parameters.Add("@MYOBLoggingUser", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    adoCommand.Parameters.Add("@MYOBLoggingUser", SqlDbType.NVarChar).Value = strMYOBLoggingUser
                End If
                If strMYOBLoggingError Is Nothing Then
                    adoCommand.Parameters.Add("@MYOBLoggingError", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    adoCommand.Parameters.Add("@MYOBLoggingError", SqlDbType.NVarChar).Value = strMYOBLoggingError
                End If
                If strMYOBLoggingReceivedItemID Is Nothing Then
                    adoCommand.Parameters.Add("@MYOBLoggingReceivedItemID", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    adoCommand.Parameters.Add("@MYOBLoggingReceivedItemID", SqlDbType.NVarChar).Value = strMYOBLoggingReceivedItemID
                End If

                ' Only the command is disposed when the Using block ends; the connection stays
                ' with the caller.
                adoCommand.ExecuteNonQuery()

            End Using

        Catch ex As ThreadAbortException
            Throw ' Ignore any thread abort exceptions.

        Catch ex As Exception
            Throw New ApplicationException("clsDbiMYOBLogging.Update: Error updating record in table ""iMYOBLogging"": " & ex.Message, ex)

        End Try

    End Sub


    '--------------------------------------------------------------------------------------------------
    ' Update
    '--------------------------------------------------------------------------------------------------
    ' Purpose: Updates data in the table "iMYOBLogging".
    '
    ' Returns: Does not return a value.
    '
    ' Inputs:  scConnection   Valid, open SQL connection.
    '          guidiMYOBLoggingID   [clsDtiMYOBLogging.iMYOBLoggingID]   Default = none
    '          aspParams()  Array of SQL parameters used to update only the selected columns.
    '--------------------------------------------------------------------------------------------------
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal guidiMYOBLoggingID As System.Guid, ByVal ParamArray aspParams() As SqlParameter)

        Dim alstUpdateStrings As New List(Of String)

        ' As in the other ParamArray overloads, the name check and the SQL building sit inside the
        ' Try, so their failures are wrapped too.
        Try

            ' Create the SET part of the SQL statement.
            For Each adoParam As SqlParameter In aspParams

                If Not adoParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & adoParam.ParameterName)
                End If

                ' Same mapping as the self-connecting overload: the name without its leading '@'
                ' becomes the column, and each column not named is left untouched.
                alstUpdateStrings.Add("[" & adoParam.ParameterName.TrimStart("@"c) & "] = " & adoParam.ParameterName)
            Next

            Dim strUpdate As String
            ' An empty aspParams gives "SET  WHERE", which the server rejects on the caller's
            ' connection; the connection stays open afterwards.
            strUpdate = "UPDATE [iMYOBLogging] SET " & String.Join(", ", alstUpdateStrings.ToArray) & " WHERE [iMYOBLoggingID] = @iMYOBLoggingID"

            Using adoCommand As New SqlCommand(strUpdate, scConnection)
                adoCommand.Parameters.Add("@iMYOBLoggingID", SqlDbType.UniqueIdentifier).Value = guidiMYOBLoggingID
                ' The key is bound separately from aspParams, and the caller's parameter objects
                ' are added as they are, so each one must not already belong to another command.
                adoCommand.Parameters.AddRange(aspParams)

                adoCommand.ExecuteNonQuery()

            End Using

        Catch ex As ThreadAbortException
            Throw ' Ignore any thread abort exceptions.

        Catch ex As Exception
            Throw New ApplicationException("clsDbiMYOBLogging.Update: Error updating record in table ""iMYOBLogging"": " & ex.Message, ex)
        End Try

    End Sub


    '--------------------------------------------------------------------------------------------------
    ' Update
    '--------------------------------------------------------------------------------------------------
    ' Purpose: Updates data in the table "iMYOBLogging".
    '
    ' Returns: Does not return a value.
    '
    ' Inputs:  scConnection   Valid, open SQL connection.
    '          stTransaction   Valid, open SQL transaction.
    '          guidiMYOBLoggingID 	[clsDtiMYOBLogging.iMYOBLoggingID]   Required. 
    '          dtMYOBLoggingDate 	[clsDtiMYOBLogging.MYOBLoggingDate]   Default = none 
    '          strMYOBLoggingType 	[clsDtiMYOBLogging.MYOBLoggingType]   Default = none 
    '          strMYOBLoggingCode 	[clsDtiMYOBLogging.MYOBLoggingCode]   Default = none 
    '          strMYOBLoggingDescription 	[clsDtiMYOBLogging.MYOBLoggingDescription]   Default = none 
    '          decMYOBLoggingAmount 	[clsDtiMYOBLogging.MYOBLoggingAmount]   Default = none 
    '          strMYOBLoggingUser 	[clsDtiMYOBLogging.MYOBLoggingUser]   Default = none 
    '          strMYOBLoggingError 	[clsDtiMYOBLogging.MYOBLoggingError]   Default = none 
    '          strMYOBLoggingReceivedItemID 	[clsDtiMYOBLogging.MYOBLoggingReceivedItemID]   Default = none 
    '
    '--------------------------------------------------------------------------------------------------

    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidiMYOBLoggingID As System.Guid _
                , ByVal dtMYOBLoggingDate As System.Nullable(Of DateTime) _
                , ByVal strMYOBLoggingType As String _
                , ByVal strMYOBLoggingCode As String _
                , ByVal strMYOBLoggingDescription As String _
                , ByVal decMYOBLoggingAmount As System.Nullable(Of Decimal) _
                , ByVal strMYOBLoggingUser As String _
                , ByVal strMYOBLoggingError As String _
                , ByVal strMYOBLoggingReceivedItemID As String _
            )

        ' This overload runs the update inside the caller's transaction. It never commits or rolls
        ' back; the change becomes permanent only when the caller commits stTransaction.
        Try

            Dim strUpdate As String
            ' Same column list as the other two full-column overloads; all three must change
            ' together.
            strUpdate = "UPDATE [iMYOBLogging] SET " & _
                        "[MYOBLoggingDate] = @MYOBLoggingDate, " & _
                        "[MYOBLoggingType] = @MYOBLoggingType, " & _
                        "[MYOBLoggingCode] = @MYOBLoggingCode, " & _
                        "[MYOBLoggingDescription] = @MYOBLoggingDescription, " & _
                        "[MYOBLoggingAmount] = @MYOBLoggingAmount, " & _
                        "[MYOBLoggingUser] = @MYOBLoggingUser, " & _
                        "[MYOBLoggingError] = @MYOBLoggingError, " & _
                        "[MYOBLoggingReceivedItemID] = @MYOBLoggingReceivedItemID" & _
                        " WHERE [iMYOBLoggingID] = @iMYOBLoggingID"


            ' The command is enlisted in stTransaction, which must have been started on
            ' scConnection. The row change can then be undone by the caller's rollback, and it
            ' stays unseen by other sessions until commit, subject to their isolation level.
            Using adoCommand As New SqlCommand(strUpdate, scConnection, stTransaction)
                adoCommand.Parameters.Add("@iMYOBLoggingID", SqlDbType.UniqueIdentifier).Value = guidiMYOBLoggingID
                If Not dtMYOBLoggingDate.HasValue Then
                    adoCommand.Parameters.Add("@MYOBLoggingDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    adoCommand.Parameters.Add("@MYOBLoggingDate", SqlDbType.DateTime).Value = dtMYOBLoggingDate
                End If
                If strMYOBLoggingType Is Nothing Then
                    adoCommand.Parameters.Add("@MYOBLoggingType", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    adoCommand.Parameters.Add("@MYOBLoggingType", SqlDbType.NVarChar).Value = strMYOBLoggingType
                End If
                If strMYOBLoggingCode Is Nothing Then
                    adoCommand.Parameters.Add("@MYOBLoggingCode", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    adoCommand.Parameters.Add("@MYOBLoggingCode", SqlDbType.NVarChar).Value = strMYOBLoggingCode
                End If
                If strMYOBLoggingDescription Is Nothing Then
                    adoCommand.Parameters.Add("@MYOBLoggingDescription", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    adoCommand.Parameters.Add("@MYOBLoggingDescription", SqlDbType.NVarChar).Value = strMYOBLoggingDescription
                End If
                If Not decMYOBLoggingAmount.HasValue Then
                    adoCommand.Parameters.Add("@MYOBLoggingAmount", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    adoCommand.Parameters.Add("@MYOBLoggingAmount", SqlDbType.Decimal).Value = decMYOBLoggingAmount
                End If
                If strMYOBLoggingUser Is Nothing Then
                    adoCommand.Parameters.Add("@MYOBLoggingUser", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    adoCommand.Parameters.Add("@MYOBLoggingUser", SqlDbType.NVarChar).Value = strMYOBLoggingUser
                End If
                If strMYOBLoggingError Is Nothing Then
                    adoCommand.Parameters.Add("@MYOBLoggingError", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    adoCommand.Parameters.Add("@MYOBLoggingError", SqlDbType.NVarChar).Value = strMYOBLoggingError
                End If
                If strMYOBLoggingReceivedItemID Is Nothing Then
                    adoCommand.Parameters.Add("@MYOBLoggingReceivedItemID", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    adoCommand.Parameters.Add("@MYOBLoggingReceivedItemID", SqlDbType.NVarChar).Value = strMYOBLoggingReceivedItemID
                End If

                ' If this fails, the exception is wrapped and rethrown without touching the
                ' transaction, so the caller decides whether to roll back.
                adoCommand.ExecuteNonQuery()

            End Using

        Catch ex As ThreadAbortException
            Throw ' Ignore any thread abort exceptions.

        Catch ex As Exception
            Throw New ApplicationException("clsDbiMYOBLogging.Update: Error updating record in table ""iMYOBLogging"": " & ex.Message, ex)

        End Try

    End Sub


    '--------------------------------------------------------------------------------------------------
    ' Update
    '--------------------------------------------------------------------------------------------------
    ' Purpose: Updates data in the table "iMYOBLogging".
    '
    ' Returns: Does not return a value.
    '
    ' Inputs:  scConnection   Valid, open SQL connection.
    '          stTransaction   Valid, open SQL transaction.
    '          guidiMYOBLoggingID   [clsDtiMYOBLogging.iMYOBLoggingID]   Default = none
    '          aspParams()  Array of SQL parameters used to update only the selected columns.
    '--------------------------------------------------------------------------------------------------
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidiMYOBLoggingID As System.Guid, ByVal ParamArray aspParams() As SqlParameter)

        Dim alstUpdateStrings As New List(Of String)

        Try

            ' Create the SET part of the SQL statement.
            For Each adoParam As SqlParameter In aspParams

                If Not adoParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & adoParam.ParameterName)
                End If

                alstUpdateStrings.Add("[" & adoParam.ParameterName.TrimStart("@"c) & "] = " & adoParam.ParameterName)
            Next

            Dim strUpdate As String
            strUpdate = "UPDATE [iMYOBLogging] SET " & String.Join(", ", alstUpdateStrings.ToArray) & " WHERE [iMYOBLoggingID] = @iMYOBLoggingID"

            Using adoCommand As New SqlCommand(strUpdate, scConnection, stTransaction)
                adoCommand.Parameters.Add("@iMYOBLoggingID", SqlDbType.UniqueIdentifier).Value = guidiMYOBLoggingID
                adoCommand.Parameters.AddRange(aspParams)

                ' An empty aspParams or a name that is not a column fails here, and the caller's
                ' transaction is left as it was for the caller to handle.
                adoCommand.ExecuteNonQuery()

            End Using

        Catch ex As ThreadAbortException
            Throw ' Ignore any thread abort exceptions.

        Catch ex As Exception
            Throw New ApplicationException("clsDbiMYOBLogging.Update: Error updating record in table ""iMYOBLogging"": " & ex.Message, ex)
        End Try

    End Sub


    '--------------------------------------------------------------------------------------------------
    ' GetDataRow
    '--------------------------------------------------------------------------------------------------
    ' Purpose: Returns the first row from the data table "iMYOBLogging" or Nothing if no rows match the criteria.
    '
    ' Returns:  clsDriMYOBLogging
    '
    ' Inputs:
    '
    '--------------------------------------------------------------------------------------------------
    Friend Shared Function GetDataRow() As clsDriMYOBLogging

        ' dr stays Nothing when the table is empty. On any failure the function throws instead of
        ' returning, so Nothing always means that no row was read.
        Dim dr As clsDriMYOBLogging = Nothing

        Try

            Dim strSelect As String
            ' There is no WHERE and no ORDER BY, so the whole table is loaded into memory to
            ' return one row, and "first" is whatever row the server happens to send first.
            strSelect = "SELECT [iMYOBLoggingID], [MYOBLoggingDate], [MYOBLoggingType], [MYOBLoggingCode], [MYOBLoggingDescription], [MYOBLoggingAmount], [MYOBLoggingUser], [MYOBLoggingError], [MYOBLoggingReceivedItemID] FROM [iMYOBLogging]"

            Using adoConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                adoConnection.Open()

                Using adoCommand As New SqlCommand(strSelect, adoConnection)

                    ' The connection is already open, so Fill uses it and leaves it open, and the
                    ' outer Using blocks then close it.
                    Using adoAdapter As New SqlDataAdapter(adoCommand)

                        Using dtiMYOBLogging As New clsDtiMYOBLogging
                            adoAdapter.Fill(dtiMYOBLogging)
                            ' DirectCast succeeds only if the rows of clsDtiMYOBLogging are
                            ' clsDriMYOBLogging instances; otherwise the InvalidCastException is
                            ' wrapped like any other error. The row is returned after its table's
                            ' Using block has ended.
                            If dtiMYOBLogging.Rows.Count > 0 Then dr = DirectCast(dtiMYOBLogging.Rows(0), clsDriMYOBLogging)
                        End Using

                    End Using

                End Using

                adoConnection.Close()
            End Using

        Catch ex As ThreadAbortException
            Throw ' Ignore any thread abort exceptions.

        Catch ex As Exception
            Throw New ApplicationException("clsDbiMYOBLogging.GetDataRow: Error retrieving data from table ""iMYOBLogging"": " & ex.Message, ex)
        End Try

        Return dr

    End Function


    '--------------------------------------------------------------------------------------------------
    ' GetDataRow
    '--------------------------------------------------------------------------------------------------
    ' Purpose: Returns the first row from the data table "iMYOBLogging" or Nothing if no rows match the criteria.
    '
    ' Returns: clsDriMYOBLogging
    '
    ' Inputs: aspParams()  Array of SQL parameters used as search critera to locate the rows to return.
    '--------------------------------------------------------------------------------------------------
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlParameter) As clsDriMYOBLogging

        ' dr is returned as Nothing when the filter matches no row.
        Dim dr As clsDriMYOBLogging = Nothing

        Try

            Dim alstFilterStrings As New List(Of String)
            Dim strSelect As String
            strSelect = "SELECT [iMYOBLoggingID], [MYOBLoggingDate], [MYOBLoggingType], [MYOBLoggingCode], [MYOBLoggingDescription], [MYOBLoggingAmount], [MYOBLoggingUser], [MYOBLoggingError], [MYOBLoggingReceivedItemID] FROM [iMYOBLogging]"

            ' Create the search part of the SQL statement.
            For Each adoParam As SqlParameter In aspParams

                If Not adoParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & adoParam.ParameterName)
                End If

                ' Trim removes '@' from both ends of the name, while the Update overloads use
                ' TrimStart. Example: "@MYOBLoggingType" gives "[MYOBLoggingType] =
                ' @MYOBLoggingType".
                alstFilterStrings.Add("[" & adoParam.ParameterName.Trim("@"c) & "] = " & adoParam.ParameterName)
            Next

            ' The conditions are ANDed together with VB's Join. With no parameters no WHERE is
            ' added, and this behaves like the parameterless GetDataRow. A parameter holding
            ' DBNull.Value gives "= NULL", which is never true under the default ANSI_NULLS
            ' setting, so NULL columns cannot be searched for this way.
            If alstFilterStrings.Count > 0 Then strSelect &= " WHERE " & Join(alstFilterStrings.ToArray, " AND ")

            Using adoConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                adoConnection.Open()

                Using adoCommand As New SqlCommand(strSelect, adoConnection)

                    ' The same SqlParameter objects named in the WHERE text are bound here, so
                    ' each one must not already belong to another command.
                    adoCommand.Parameters.AddRange(aspParams)

                    Using adoAdapter As New SqlDataAdapter(adoCommand)

                        Using dtiMYOBLogging As New clsDtiMYOBLogging
                            adoAdapter.Fill(dtiMYOBLogging)
                            ' Several rows may match, and with no ORDER BY the returned one is
                            ' whichever the server sent first.
                            If dtiMYOBLogging.Rows.Count > 0 Then dr = DirectCast(dtiMYOBLogging.Rows(0), clsDriMYOBLogging)
                        End Using

                    End Using

                End Using

                adoConnection.Close()
            End Using

        Catch ex As ThreadAbortException
            Throw ' Ignore any thread abort exceptions.

        Catch ex As Exception
            Throw New ApplicationException("clsDbiMYOBLogging.GetDataRow: Error retrieving data from table ""iMYOBLogging"": " & ex.Message, ex)
        End Try

        Return dr

    End Function


    '--------------------------------------------------------------------------------------------------
    ' GetDataRowLike
    '--------------------------------------------------------------------------------------------------
    ' Purpose: Returns the first row from the data table "iMYOBLogging" or Nothing if no rows match the criteria.
    '
    ' Returns: clsDriMYOBLogging
    '
    ' Inputs: aspParams()  Array of SQL parameters used as search critera to locate the rows to return.
    '--------------------------------------------------------------------------------------------------
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlParameter) As clsDriMYOBLogging

        ' dr stays Nothing when no row matches the mixed LIKE and equality filter.
        Dim dr As clsDriMYOBLogging = Nothing

        Try

            Dim alstFilterStrings As New List(Of String)
            Dim strSelect As String
            strSelect = "SELECT [iMYOBLoggingID], [MYOBLoggingDate], [MYOBLoggingType], [MYOBLoggingCode], [MYOBLoggingDescription], [MYOBLoggingAmount], [MYOBLoggingUser], [MYOBLoggingError], [MYOBLoggingReceivedItemID] FROM [iMYOBLogging]"

            ' Create the search part of the SQL statement.
            For Each adoParam As SqlParameter In aspParams
                ' The '@' check works as in GetDataRow; its exception is also wrapped by the
                ' general Catch below.
                If Not adoParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & adoParam.ParameterName)
                End If

                ' The choice depends on the runtime type of Value, not on the parameter's
                ' SqlDbType. String values use LIKE, so the caller puts any wildcards in the
                ' value. Example: @MYOBLoggingCode = "INV%" gives "[MYOBLoggingCode] LIKE
                ' @MYOBLoggingCode" and matches codes that begin with INV. A string with no
                ' wildcards acts as an equality test, while '%', '_' and '[' inside a value act as
                ' pattern characters.
                If TypeOf adoParam.Value Is String Then
                    alstFilterStrings.Add("[" & adoParam.ParameterName.Trim("@"c) & "] LIKE " & adoParam.ParameterName)
                Else
                    ' Every non-string value, such as a Guid, DateTime, Decimal or DBNull.Value,
                    ' and a Value of Nothing, falls through to plain equality.
                    alstFilterStrings.Add("[" & adoParam.ParameterName.Trim("@"c) & "] = " & adoParam.ParameterName)
                End If
            Next

            ' Each condition must hold, so every LIKE pattern and every equality test has to match
            ' the same row.
            If alstFilterStrings.Count > 0 Then strSelect &= " WHERE " & Join(alstFilterStrings.ToArray, " AND ")

            Using adoConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                adoConnection.Open()

                Using adoCommand As New SqlCommand(strSelect, adoConnection)

                    ' The parameters are bound with the values and types the caller set; LIKE
                    ' patterns are passed as parameter values, not pasted into the SQL text.
                    adoCommand.Parameters.AddRange(aspParams)

                    Using adoAdapter As New SqlDataAdapter(adoCommand)

                        Using dtiMYOBLogging As New clsDtiMYOBLogging
                            adoAdapter.Fill(dtiMYOBLogging)
                            ' Only the first filled row is returned; the others are loaded and
                            ' then dropped.
                            If dtiMYOBLogging.Rows.Count > 0 Then dr = DirectCast(dtiMYOBLogging.Rows(0), clsDriMYOBLogging)
                        End Using

                    End Using

                End Using

                adoConnection.Close()
            End Using

        Catch ex As ThreadAbortException
            Throw ' Ignore any thread abort exceptions.

        Catch ex As Exception
            ' The wrapper keeps the original exception as InnerException, the same as the other
            ' methods in this class.
            Throw New ApplicationException("clsDbiMYOBLogging.GetDataRow: Error retrieving data from table ""iMYOBLogging"": " & ex.Message, ex)
        End Try

        Return dr

    End Function

End Class
