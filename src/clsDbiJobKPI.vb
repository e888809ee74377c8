' Writes one row to the iJobKPI table through five Insert overloads that share the same
' parameterized INSERT statement and the same rule for turning missing values into database NULLs.
' They differ in who owns the connection and who supplies the key. Two overloads open and close
' their own connection from ApplicationVariables.gConnectionString, two run on a connection the
' caller has already opened, and one also enlists the command in the caller's SqlTransaction. The
' Function forms create JobKPIID with Guid.NewGuid and return it once the insert has run, while
' the Sub forms take the ID from the caller. Every failure except a thread abort reaches the
' caller as an ApplicationException that wraps the original error.
#Region "Imports"

Imports System.Data.SqlClient

#End Region

#Region "clsDbiJobKPI"

Partial Friend NotInheritable Class clsDbiJobKPI

#Region "Methods"

#Region "Insert"

#Region "Insert"

    ''' <summary>
    ''' Inserts a record into the iJobKPI table
    ''' </summary>
    ''' <param name="dtJobKPIDate">A Nullable(Of DateTime) value</param>
    ''' <param name="intJobKPIOrder">A Nullable(Of Integer) value</param>
    ''' <param name="strJobKPIDescription">A String value</param>
    ''' <param name="decContactID">A Nullable(Of Decimal) value</param>
    ''' <param name="decJobID">A Nullable(Of Decimal) value</param>
    ''' <param name="decJobKPIDurationPercentage">A Nullable(Of Decimal) value</param>
    ''' <param name="decJobKPICompletePercentage">A Nullable(Of Decimal) value</param>
    ''' <param name="dtJobKPIStartDate">A Nullable(Of DateTime) value</param>
    ''' <param name="dtJobKPILastCheckDate">A Nullable(Of DateTime) value</param>
    ''' <param name="blnJobKPIIsActive">A Nullable(Of Boolean) value</param>
    Friend Shared Function Insert _
        (ByVal dtJobKPIDate As Nullable(Of DateTime), _
        ByVal intJobKPIOrder As Nullable(Of Integer), _
        ByVal strJobKPIDescription As String, _
        ByVal decContactID As Nullable(Of Decimal), _
        ByVal decJobID As Nullable(Of Decimal), _
        ByVal decJobKPIDurationPercentage As Nullable(Of Decimal), _
        ByVal decJobKPICompletePercentage As Nullable(Of Decimal), _
        ByVal dtJobKPIStartDate As Nullable(Of DateTime), _
        ByVal dtJobKPILastCheckDate As Nullable(Of DateTime), _
        ByVal blnJobKPIIsActive As Nullable(Of Boolean)) As System.Guid

        ' This overload owns the whole database round trip: it builds the ID, opens a fresh
        ' connection, runs one INSERT and lets the Using blocks dispose the command and connection
        ' even when an exception leaves early. Any error in these steps, including a bad
        ' connection string or a failed Open, ends in the Catch blocks below.
        Try

            'Create the strSQL
            Dim strSQL As String : strSQL = "INSERT INTO [iJobKPI] ([JobKPIID], [JobKPIDate], [JobKPIOrder], [JobKPIDescription], [ContactID], [JobID], [JobKPIDurationPercentage], [JobKPICompletePercentage], [JobKPIStartDate], [JobKPILastCheckDate], [JobKPIIsActive]) VALUES (@JobKPIID, @JobKPIDate, @JobKPIOrder, @JobKPIDescription, @ContactID, @JobID, @JobKPIDurationPercentage, @JobKPICompletePercentage, @JobKPIStartDate, @JobKPILastCheckDate, @JobKPIIsActive)"


            ' The key is made here in memory before any database work, so the caller learns the
            ' new row's ID without a second query. If the INSERT throws, this value is simply
            ' dropped and never returned, so a returned GUID always belongs to an executed INSERT.
            Dim guidJobKPIID As Guid : guidJobKPIID = Guid.NewGuid()

            'Create the connection
            Using scConnection As SqlConnection = New SqlConnection(ApplicationVariables.gConnectionString)

                'Open the connection
                scConnection.Open()

                'Create a SqlCommand which is used in conjunction with the strSQL and the connection
                Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)

                    'With... Add all the parameters that we wish to use to insert the record into the table
                    With scCommand.Parameters
                        ' The ID parameter is the only one added without a null check. A Guid is a
                        ' value type and always has a value here.
                        .Add("@JobKPIID", SqlDbType.UniqueIdentifier).Value = guidJobKPIID
                        ' A Nullable with no value is sent as DBNull.Value, not Nothing. SqlClient
                        ' treats a parameter whose Value is Nothing as not supplied and rejects
                        ' the query, while DBNull writes a real NULL into the column. The same
                        ' pattern repeats for every nullable argument below.
                        If Not dtJobKPIDate.HasValue Then
                            .Add("@JobKPIDate", SqlDbType.DateTime).Value = DBNull.Value
                        Else
                            ' SqlDbType.DateTime limits both range and precision. A value earlier
                            ' than 1753-01-01, such as DateTime.MinValue, fails with an overflow
                            ' instead of being stored. Milliseconds are rounded to steps of about
                            ' 3.33 ms, so 12:00:00.001 is stored as 12:00:00.000 and 12:00:00.005
                            ' as 12:00:00.007.
                            .Add("@JobKPIDate", SqlDbType.DateTime).Value = dtJobKPIDate
                        End If
                        If Not intJobKPIOrder.HasValue Then
                            .Add("@JobKPIOrder", SqlDbType.Int).Value = DBNull.Value
                        Else
                            ' Assigning the Nullable to Value boxes its underlying Integer, so the
                            ' parameter carries a plain Int32 and not the Nullable wrapper.
                            .Add("@JobKPIOrder", SqlDbType.Int).Value = intJobKPIOrder
                        End If
                        ' Only Nothing becomes NULL. Any other string, including one of zero
                        ' length, is sent as text, so NULL and a blank description stay distinct
                        ' in the table.
                        If strJobKPIDescription Is Nothing Then
                            .Add("@JobKPIDescription", SqlDbType.NVarChar).Value = DBNull.Value
                        Else
                            ' No Size is given for the NVarChar parameter, so its length is taken
                            ' from the string itself. Whether an overlong description fits is
                            ' decided by the column, not by this code.
                            .Add("@JobKPIDescription", SqlDbType.NVarChar).Value = strJobKPIDescription
                        End If
                        If Not decContactID.HasValue Then
                            .Add("@ContactID", SqlDbType.Decimal).Value = DBNull.Value
                        Else
                            ' No Precision or Scale is set on the Decimal parameters, so they come
                            ' from each value. For example, 12.5 travels with precision 3 and
                            ' scale 1, and the column's own definition governs how it is stored.
                            .Add("@ContactID", SqlDbType.Decimal).Value = decContactID
                        End If
                        If Not decJobID.HasValue Then
                            .Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
                        Else
                            .Add("@JobID", SqlDbType.Decimal).Value = decJobID
                        End If
                        If Not decJobKPIDurationPercentage.HasValue Then
                            .Add("@JobKPIDurationPercentage", SqlDbType.Decimal).Value = DBNull.Value
                        Else
                            ' The percentage values go to the table exactly as given. This method
                            ' does no range check, so a value such as 150 or -5 reaches the
                            ' database unchanged.
                            .Add("@JobKPIDurationPercentage", SqlDbType.Decimal).Value = decJobKPIDurationPercentage
                        End If
                        If Not decJobKPICompletePercentage.HasValue Then
                            .Add("@JobKPICompletePercentage", SqlDbType.Decimal).Value = DBNull.Value
                        Else
                            .Add("@JobKPICompletePercentage", SqlDbType.Decimal).Value = decJobKPICompletePercentage
                        End If
                        If Not dtJobKPIStartDate.HasValue Then
                            .Add("@JobKPIStartDate", SqlDbType.DateTime).Value = DBNull.Value
                        Else
                            ' The start date follows the same DateTime limits as @JobKPIDate:
                            ' nothing before 1753 and roughly 3 ms rounding.
                            .Add("@JobKPIStartDate", SqlDbType.DateTime).Value = dtJobKPIStartDate
                        End If
                        If Not dtJobKPILastCheckDate.HasValue Then
                            .Add("@JobKPILastCheckDate", SqlDbType.DateTime).Value = DBNull.Value
                        Else
                            ' A missing last-check date is stored as NULL rather than as a default
                            ' date, so readers of this column must expect NULL.
                            .Add("@JobKPILastCheckDate", SqlDbType.DateTime).Value = dtJobKPILastCheckDate
                        End If
                        If Not blnJobKPIIsActive.HasValue Then
                            .Add("@JobKPIIsActive", SqlDbType.Bit).Value = DBNull.Value
                        Else
                            ' A Boolean maps to SQL bit as True → 1 and False → 0. Leaving the
                            ' argument without a value stores NULL, which is a third state
                            ' distinct from False.
                            .Add("@JobKPIIsActive", SqlDbType.Bit).Value = blnJobKPIIsActive
                        End If
                    End With

                    'Execute the query
                    scCommand.ExecuteNonQuery()

                End Using

                'Close the connection
                scConnection.Close()

            End Using

            'Return the guidJobKPIID
            Return guidJobKPIID

        Catch ex As System.Threading.ThreadAbortException
            ' A ThreadAbortException is rethrown unchanged so it is not turned into an
            ' ApplicationException. This Catch must stay ahead of the general Exception Catch, or
            ' the abort would be wrapped like any other error.
            Throw
        Catch ex As Exception
            ' The original exception, often a SqlException, is kept as InnerException, and its
            ' message is appended after a fixed prefix. Callers that need the SQL error number
            ' must look at InnerException, not at this exception.
            Throw New ApplicationException("clsDbiJobKPI.Insert: Error inserting record to table ""iJobKPI"": " & ex.Message, ex)
        End Try

    End Function

#End Region

#Region "Insert"

    ''' <summary>
    ''' Inserts a record into the iJobKPI table
    ''' </summary>
    ''' <param name="guidJobKPIID">A Guid value</param>
    ''' <param name="dtJobKPIDate">A Nullable(Of DateTime) value</param>
    ''' <param name="intJobKPIOrder">A Nullable(Of Integer) value</param>
    ''' <param name="strJobKPIDescription">A String value</param>
    ''' <param name="decContactID">A Nullable(Of Decimal) value</param>
    ''' <param name="decJobID">A Nullable(Of Decimal) value</param>
    ''' <param name="decJobKPIDurationPercentage">A Nullable(Of Decimal) value</param>
    ''' <param name="decJobKPICompletePercentage">A Nullable(Of Decimal) value</param>
    ''' <param name="dtJobKPIStartDate">A Nullable(Of DateTime) value</param>
    ''' <param name="dtJobKPILastCheckDate">A Nullable(Of DateTime) value</param>
    ''' <param name="blnJobKPIIsActive">A Nullable(Of Boolean) value</param>
    Friend Shared Sub Insert _
        (ByVal guidJobKPIID As System.Guid, _
        ByVal dtJobKPIDate As Nullable(Of DateTime), _
        ByVal intJobKPIOrder As Nullable(Of Integer), _
        ByVal strJobKPIDescription As String, _
        ByVal decContactID As Nullable(Of Decimal), _
        ByVal decJobID As Nullable(Of Decimal), _
        ByVal decJobKPIDurationPercentage As Nullable(Of Decimal), _
        ByVal decJobKPICompletePercentage As Nullable(Of Decimal), _
        ByVal dtJobKPIStartDate As Nullable(Of DateTime), _
        ByVal dtJobKPILastCheckDate As Nullable(Of DateTime), _
        ByVal blnJobKPIIsActive As Nullable(Of Boolean))

        ' Same flow as the GUID-returning overload with its own connection, except that the caller
        ' supplies JobKPIID. This lets a caller know or reuse the key before the row exists.
        ' Nothing is returned, so success is signalled only by the absence of an exception.
        Try

            'Create the strSQL
            Dim strSQL As String : strSQL = "INSERT INTO [iJobKPI] ([JobKPIID], [JobKPIDate], [JobKPIOrder], [JobKPIDescription], [ContactID], [JobID], [JobKPIDurationPercentage], [JobKPICompletePercentage], [JobKPIStartDate], [JobKPILastCheckDate], [JobKPIIsActive]) VALUES (@JobKPIID, @JobKPIDate, @JobKPIOrder, @JobKPIDescription, @ContactID, @JobID, @JobKPIDurationPercentage, @JobKPICompletePercentage, @JobKPIStartDate, @JobKPILastCheckDate, @JobKPIIsActive)"

            'Create the connection
            Using scConnection As SqlConnection = New SqlConnection(ApplicationVariables.gConnectionString)

                'Open the connection
                scConnection.Open()

                'Create a SqlCommand which is used in conjunction with the strSQL and the connection
                Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)

                    'With... Add all the parameters that we wish to use to insert the record into the table
                    With scCommand.Parameters
                        ' The caller's GUID is written as given. If the database rejects the row,
                        ' for example over an ID already in use, the error surfaces through the
                        ' ApplicationException below and no row is added by this call.
                        .Add("@JobKPIID", SqlDbType.UniqueIdentifier).Value = guidJobKPIID
                        If Not dtJobKPIDate.HasValue Then
                            .Add("@JobKPIDate", SqlDbType.DateTime).Value = DBNull.Value
                        Else
                            .Add("@JobKPIDate", SqlDbType.DateTime).Value = dtJobKPIDate
                        End If
                        If Not intJobKPIOrder.HasValue Then
                            .Add("@JobKPIOrder", SqlDbType.Int).Value = DBNull.Value
                        Else
                            .Add("@JobKPIOrder", SqlDbType.Int).Value = intJobKPIOrder
                        End If
                        ' As in the other overloads, only a Nothing description becomes NULL. A
                        ' zero-length string is stored as written.
                        If strJobKPIDescription Is Nothing Then
                            .Add("@JobKPIDescription", SqlDbType.NVarChar).Value = DBNull.Value
                        Else
                            .Add("@JobKPIDescription", SqlDbType.NVarChar).Value = strJobKPIDescription
                        End If
                        If Not decContactID.HasValue Then
                            .Add("@ContactID", SqlDbType.Decimal).Value = DBNull.Value
                        Else
                            .Add("@ContactID", SqlDbType.Decimal).Value = decContactID
                        End If
                        If Not decJobID.HasValue Then
                            .Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
                        Else
                            .Add("@JobID", SqlDbType.Decimal).Value = decJobID
                        End If
                        If Not decJobKPIDurationPercentage.HasValue Then
                            .Add("@JobKPIDurationPercentage", SqlDbType.Decimal).Value = DBNull.Value
                        Else
                            .Add("@JobKPIDurationPercentage", SqlDbType.Decimal).Value = decJobKPIDurationPercentage
                        End If
                        If Not decJobKPICompletePercentage.HasValue Then
                            .Add("@JobKPICompletePercentage", SqlDbType.Decimal).Value = DBNull.Value
                        Else
                            .Add("@JobKPICompletePercentage", SqlDbType.Decimal).Value = decJobKPICompletePercentage
                        End If
                        If Not dtJobKPIStartDate.HasValue Then
                            .Add("@JobKPIStartDate", SqlDbType.DateTime).Value = DBNull.Value
                        Else
                            .Add("@JobKPIStartDate", SqlDbType.DateTime).Value = dtJobKPIStartDate
                        End If
                        If Not dtJobKPILastCheckDate.HasValue Then
                            .Add("@JobKPILastCheckDate", SqlDbType.DateTime).Value = DBNull.Value
                        Else
                            .Add("@JobKPILastCheckDate", SqlDbType.DateTime).Value = dtJobKPILastCheckDate
                        End If
                        If Not blnJobKPIIsActive.HasValue Then
                            .Add("@JobKPIIsActive", SqlDbType.Bit).Value = DBNull.Value
                        Else
                            .Add("@JobKPIIsActive", SqlDbType.Bit).Value = blnJobKPIIsActive
                        End If
                    End With

                    'Execute the query
                    scCommand.ExecuteNonQuery()

                End Using

                'Close the connection
                scConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' The thread abort passes through untouched here too, because the general Catch below
            ' would otherwise wrap it.
            Throw
        Catch ex As Exception
            ' The message prefix names the method only as Insert, so it does not tell callers
            ' which of the five overloads failed. The inner exception carries the real cause.
            Throw New ApplicationException("clsDbiJobKPI.Insert: Error inserting record to table ""iJobKPI"": " & ex.Message, ex)
        End Try

    End Sub

#End Region

#Region "Insert"

    ''' <summary>
    ''' Inserts a record into the iJobKPI table
    ''' </summary>
    ''' <param name="scConnection">A SqlConnection object</param>
    ''' <param name="dtJobKPIDate">A Nullable(Of DateTime) value</param>
    ''' <param name="intJobKPIOrder">A Nullable(Of Integer) value</param>
    ''' <param name="strJobKPIDescription">A String value</param>
    ''' <param name="decContactID">A Nullable(Of Decimal) value</param>
    ''' <param name="decJobID">A Nullable(Of Decimal) value</param>
    ''' <param name="decJobKPIDurationPercentage">A Nullable(Of Decimal) value</param>
    ''' <param name="decJobKPICompletePercentage">A Nullable(Of Decimal) value</param>
    ''' <param name="dtJobKPIStartDate">A Nullable(Of DateTime) value</param>
    ''' <param name="dtJobKPILastCheckDate">A Nullable(Of DateTime) value</param>
    ''' <param name="blnJobKPIIsActive">A Nullable(Of Boolean) value</param>
    Friend Shared Function Insert _
        (ByVal scConnection As SqlConnection, _
        ByVal dtJobKPIDate As Nullable(Of DateTime), _
        ByVal intJobKPIOrder As Nullable(Of Integer), _
        ByVal strJobKPIDescription As String, _
        ByVal decContactID As Nullable(Of Decimal), _
        ByVal decJobID As Nullable(Of Decimal), _
        ByVal decJobKPIDurationPercentage As Nullable(Of Decimal), _
        ByVal decJobKPICompletePercentage As Nullable(Of Decimal), _
        ByVal dtJobKPIStartDate As Nullable(Of DateTime), _
        ByVal dtJobKPILastCheckDate As Nullable(Of DateTime), _
        ByVal blnJobKPIIsActive As Nullable(Of Boolean)) As System.Guid

        ' This overload runs on the caller's connection, which must already be open because
        ' ExecuteNonQuery needs an open connection. Only the command is disposed here: the
        ' connection is left open, and closing it stays the caller's job. Several inserts can
        ' therefore share one connection without reopening it each time.
        Try

            'Create the strSQL
            Dim strSQL As String : strSQL = "INSERT INTO [iJobKPI] ([JobKPIID], [JobKPIDate], [JobKPIOrder], [JobKPIDescription], [ContactID], [JobID], [JobKPIDurationPercentage], [JobKPICompletePercentage], [JobKPIStartDate], [JobKPILastCheckDate], [JobKPIIsActive]) VALUES (@JobKPIID, @JobKPIDate, @JobKPIOrder, @JobKPIDescription, @ContactID, @JobID, @JobKPIDurationPercentage, @JobKPICompletePercentage, @JobKPIStartDate, @JobKPILastCheckDate, @JobKPIIsActive)"

            ' As in the self-contained version, the key is created before the command runs and is
            ' handed back only if ExecuteNonQuery returns without throwing.
            Dim guidJobKPIID As Guid : guidJobKPIID = Guid.NewGuid()

            'Create a SqlCommand which is used in conjunction with the strSQL and the connection
            Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)

                'With... Add all the parameters that we wish to use to insert the record into the table
                With scCommand.Parameters
                    ' Parameter names must match the @ placeholders in strSQL exactly. SqlClient
                    ' binds by name, so the order of these Add calls does not matter, but adding a
                    ' column means updating the SQL text and the parameter list in all five
                    ' overloads.
                    .Add("@JobKPIID", SqlDbType.UniqueIdentifier).Value = guidJobKPIID
                    If Not dtJobKPIDate.HasValue Then
                        .Add("@JobKPIDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        .Add("@JobKPIDate", SqlDbType.DateTime).Value = dtJobKPIDate
                    End If
                    If Not intJobKPIOrder.HasValue Then
                        .Add("@JobKPIOrder", SqlDbType.Int).Value = DBNull.Value
                    Else
                        .Add("@JobKPIOrder", SqlDbType.Int).Value = intJobKPIOrder
                    End If
                    If strJobKPIDescription Is Nothing Then
                        .Add("@JobKPIDescription", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        .Add("@JobKPIDescription", SqlDbType.NVarChar).Value = strJobKPIDescription
                    End If
                    If Not decContactID.HasValue Then
                        .Add("@ContactID", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        .Add("@ContactID", SqlDbType.Decimal).Value = decContactID
                    End If
                    If Not decJobID.HasValue Then
                        .Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        .Add("@JobID", SqlDbType.Decimal).Value = decJobID
                    End If
                    If Not decJobKPIDurationPercentage.HasValue Then
                        .Add("@JobKPIDurationPercentage", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        .Add("@JobKPIDurationPercentage", SqlDbType.Decimal).Value = decJobKPIDurationPercentage
                    End If
                    If Not decJobKPICompletePercentage.HasValue Then
                        .Add("@JobKPICompletePercentage", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        .Add("@JobKPICompletePercentage", SqlDbType.Decimal).Value = decJobKPICompletePercentage
                    End If
                    If Not dtJobKPIStartDate.HasValue Then
                        .Add("@JobKPIStartDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        .Add("@JobKPIStartDate", SqlDbType.DateTime).Value = dtJobKPIStartDate
                    End If
                    If Not dtJobKPILastCheckDate.HasValue Then
                        .Add("@JobKPILastCheckDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        .Add("@JobKPILastCheckDate", SqlDbType.DateTime).Value = dtJobKPILastCheckDate
                    End If
                    If Not blnJobKPIIsActive.HasValue Then
                        .Add("@JobKPIIsActive", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        .Add("@JobKPIIsActive", SqlDbType.Bit).Value = blnJobKPIIsActive
                    End If
                End With

                'Execute the query
                scCommand.ExecuteNonQuery()

            End Using

            'Return the guidJobKPIID
            Return guidJobKPIID

        Catch ex As System.Threading.ThreadAbortException
            ' A thread abort is rethrown as-is. The caller's connection is left in whatever state
            ' the abort found it.
            Throw
        Catch ex As Exception
            ' The caller's connection is still open after this exception. Any cleanup of it
            ' belongs to the code that passed it in.
            Throw New ApplicationException("clsDbiJobKPI.Insert: Error inserting record to table ""iJobKPI"": " & ex.Message, ex)
        End Try

    End Function

#End Region

#Region "Insert"

    ''' <summary>
    ''' Inserts a record into the iJobKPI table
    ''' </summary>
    ''' <param name="scConnection">A SqlConnection object</param>
    ''' <param name="guidJobKPIID">A Guid value</param>
    ''' <param name="dtJobKPIDate">A Nullable(Of DateTime) value</param>
    ''' <param name="intJobKPIOrder">A Nullable(Of Integer) value</param>
    ''' <param name="strJobKPIDescription">A String value</param>
    ''' <param name="decContactID">A Nullable(Of Decimal) value</param>
    ''' <param name="decJobID">A Nullable(Of Decimal) value</param>
    ''' <param name="decJobKPIDurationPercentage">A Nullable(Of Decimal) value</param>
    ''' <param name="decJobKPICompletePercentage">A Nullable(Of Decimal) value</param>
    ''' <param name="dtJobKPIStartDate">A Nullable(Of DateTime) value</param>
    ''' <param name="dtJobKPILastCheckDate">A Nullable(Of DateTime) value</param>
    ''' <param name="blnJobKPIIsActive">A Nullable(Of Boolean) value</param>
    Friend Shared Sub Insert _
        (ByVal scConnection As SqlConnection, _
        ByVal guidJobKPIID As System.Guid, _
        ByVal dtJobKPIDate As Nullable(Of DateTime), _
        ByVal intJobKPIOrder As Nullable(Of Integer), _
        ByVal strJobKPIDescription As String, _
        ByVal decContactID As Nullable(Of Decimal), _
        ByVal decJobID As Nullable(Of Decimal), _
        ByVal decJobKPIDurationPercentage As Nullable(Of Decimal), _
        ByVal decJobKPICompletePercentage As Nullable(Of Decimal), _
        ByVal dtJobKPIStartDate As Nullable(Of DateTime), _
        ByVal dtJobKPILastCheckDate As Nullable(Of DateTime), _
        ByVal blnJobKPIIsActive As Nullable(Of Boolean))

        ' This overload combines a caller-owned open connection with a caller-supplied ID. It
        ' neither opens, closes nor disposes scConnection, and it returns nothing, so the caller
        ' already holds both the connection and the key.
        Try

            'Create the strSQL
            Dim strSQL As String : strSQL = "INSERT INTO [iJobKPI] ([JobKPIID], [JobKPIDate], [JobKPIOrder], [JobKPIDescription], [ContactID], [JobID], [JobKPIDurationPercentage], [JobKPICompletePercentage], [JobKPIStartDate], [JobKPILastCheckDate], [JobKPIIsActive]) VALUES (@JobKPIID, @JobKPIDate, @JobKPIOrder, @JobKPIDescription, @ContactID, @JobID, @JobKPIDurationPercentage, @JobKPICompletePercentage, @JobKPIStartDate, @JobKPILastCheckDate, @JobKPIIsActive)"

            'Create a SqlCommand which is used in conjunction with the strSQL and the connection
            Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)

                'With... Add all the parameters that we wish to use to insert the record into the table
                With scCommand.Parameters
                    ' No new GUID is created in this overload. The row's key is exactly the value
                    ' passed in, so a caller inserting related rows can use it before or after
                    ' this call.
                    .Add("@JobKPIID", SqlDbType.UniqueIdentifier).Value = guidJobKPIID
                    If Not dtJobKPIDate.HasValue Then
                        .Add("@JobKPIDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        .Add("@JobKPIDate", SqlDbType.DateTime).Value = dtJobKPIDate
                    End If
                    If Not intJobKPIOrder.HasValue Then
                        .Add("@JobKPIOrder", SqlDbType.Int).Value = DBNull.Value
                    Else
                        .Add("@JobKPIOrder", SqlDbType.Int).Value = intJobKPIOrder
                    End If
                    If strJobKPIDescription Is Nothing Then
                        .Add("@JobKPIDescription", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        .Add("@JobKPIDescription", SqlDbType.NVarChar).Value = strJobKPIDescription
                    End If
                    If Not decContactID.HasValue Then
                        .Add("@ContactID", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        .Add("@ContactID", SqlDbType.Decimal).Value = decContactID
                    End If
                    If Not decJobID.HasValue Then
                        .Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        .Add("@JobID", SqlDbType.Decimal).Value = decJobID
                    End If
                    If Not decJobKPIDurationPercentage.HasValue Then
                        .Add("@JobKPIDurationPercentage", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        .Add("@JobKPIDurationPercentage", SqlDbType.Decimal).Value = decJobKPIDurationPercentage
                    End If
                    If Not decJobKPICompletePercentage.HasValue Then
                        .Add("@JobKPICompletePercentage", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        .Add("@JobKPICompletePercentage", SqlDbType.Decimal).Value = decJobKPICompletePercentage
                    End If
                    If Not dtJobKPIStartDate.HasValue Then
                        .Add("@JobKPIStartDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        .Add("@JobKPIStartDate", SqlDbType.DateTime).Value = dtJobKPIStartDate
                    End If
                    If Not dtJobKPILastCheckDate.HasValue Then
                        .Add("@JobKPILastCheckDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        .Add("@JobKPILastCheckDate", SqlDbType.DateTime).Value = dtJobKPILastCheckDate
                    End If
                    If Not blnJobKPIIsActive.HasValue Then
                        .Add("@JobKPIIsActive", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        .Add("@JobKPIIsActive", SqlDbType.Bit).Value = blnJobKPIIsActive
                    End If
                End With

                'Execute the query
                scCommand.ExecuteNonQuery()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' The thread abort is not wrapped, keeping its original type for code further up the
            ' stack.
            Throw
        Catch ex As Exception
            ' Wrapping happens after the Using block has disposed the command. The connection
            ' passed in stays open for the caller to handle.
            Throw New ApplicationException("clsDbiJobKPI.Insert: Error inserting record to table ""iJobKPI"": " & ex.Message, ex)
        End Try

    End Sub

#End Region

#Region "Insert"

    ''' <summary>
    ''' Inserts a record into the iJobKPI table
    ''' </summary>
    ''' <param name="scConnection">A SqlConnection object</param>
    ''' <param name="stTransaction">A SqlTransaction object</param>
    ''' <param name="dtJobKPIDate">A Nullable(Of DateTime) value</param>
    ''' <param name="intJobKPIOrder">A Nullable(Of Integer) value</param>
    ''' <param name="strJobKPIDescription">A String value</param>
    ''' <param name="decContactID">A Nullable(Of Decimal) value</param>
    ''' <param name="decJobID">A Nullable(Of Decimal) value</param>
    ''' <param name="decJobKPIDurationPercentage">A Nullable(Of Decimal) value</param>
    ''' <param name="decJobKPICompletePercentage">A Nullable(Of Decimal) value</param>
    ''' <param name="dtJobKPIStartDate">A Nullable(Of DateTime) value</param>
    ''' <param name="dtJobKPILastCheckDate">A Nullable(Of DateTime) value</param>
    ''' <param name="blnJobKPIIsActive">A Nullable(Of Boolean) value</param>
    Friend Shared Function Insert _
        (ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal dtJobKPIDate As Nullable(Of DateTime), _
        ByVal intJobKPIOrder As Nullable(Of Integer), _
        ByVal strJobKPIDescription As String, _
        ByVal decContactID As Nullable(Of Decimal), _
        ByVal decJobID As Nullable(Of Decimal), _
        ByVal decJobKPIDurationPercentage As Nullable(Of Decimal), _
        ByVal decJobKPICompletePercentage As Nullable(Of Decimal), _
        ByVal dtJobKPIStartDate As Nullable(Of DateTime), _
        ByVal dtJobKPILastCheckDate As Nullable(Of DateTime), _
        ByVal blnJobKPIIsActive As Nullable(Of Boolean)) As System.Guid

        ' This overload runs the INSERT inside the caller's SqlTransaction. The row becomes
        ' permanent only when the caller commits, and it disappears if the caller rolls back. The
        ' connection must be the one the transaction was started on, and it must already be open.
        ' This method never commits, rolls back, closes or disposes either object.
        Try

            'Create the strSQL
            Dim strSQL As String : strSQL = "INSERT INTO [iJobKPI] ([JobKPIID], [JobKPIDate], [JobKPIOrder], [JobKPIDescription], [ContactID], [JobID], [JobKPIDurationPercentage], [JobKPICompletePercentage], [JobKPIStartDate], [JobKPILastCheckDate], [JobKPIIsActive]) VALUES (@JobKPIID, @JobKPIDate, @JobKPIOrder, @JobKPIDescription, @ContactID, @JobID, @JobKPIDurationPercentage, @JobKPICompletePercentage, @JobKPIStartDate, @JobKPILastCheckDate, @JobKPIIsActive)"

            ' The GUID is returned before the caller decides on the transaction. If the caller
            ' later rolls back, this ID refers to no stored row, so it should not be kept or shown
            ' until the commit succeeds.
            Dim guidJobKPIID As Guid : guidJobKPIID = Guid.NewGuid()

            'Create a SqlCommand which is used in conjunction with the strSQL and the connection
            Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)

                'With... Add all the parameters that we wish to use to insert the record into the table
                With scCommand.Parameters
                    ' Parameter setup is the same as in the other overloads. The transaction
                    ' changes only when the row becomes visible, not how the values are bound.
                    .Add("@JobKPIID", SqlDbType.UniqueIdentifier).Value = guidJobKPIID
                    If Not dtJobKPIDate.HasValue Then
                        .Add("@JobKPIDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        .Add("@JobKPIDate", SqlDbType.DateTime).Value = dtJobKPIDate
                    End If
                    If Not intJobKPIOrder.HasValue Then
                        .Add("@JobKPIOrder", SqlDbType.Int).Value = DBNull.Value
                    Else
                        .Add("@JobKPIOrder", SqlDbType.Int).Value = intJobKPIOrder
                    End If
                    If strJobKPIDescription Is Nothing Then
                        .Add("@JobKPIDescription", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        .Add("@JobKPIDescription", SqlDbType.NVarChar).Value = strJobKPIDescription
                    End If
                    If Not decContactID.HasValue Then
                        .Add("@ContactID", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        .Add("@ContactID", SqlDbType.Decimal).Value = decContactID
                    End If
                    If Not decJobID.HasValue Then
                        .Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        .Add("@JobID", SqlDbType.Decimal).Value = decJobID
                    End If
                    If Not decJobKPIDurationPercentage.HasValue Then
                        .Add("@JobKPIDurationPercentage", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        .Add("@JobKPIDurationPercentage", SqlDbType.Decimal).Value = decJobKPIDurationPercentage
                    End If
                    If Not decJobKPICompletePercentage.HasValue Then
                        .Add("@JobKPICompletePercentage", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        .Add("@JobKPICompletePercentage", SqlDbType.Decimal).Value = decJobKPICompletePercentage
                    End If
                    If Not dtJobKPIStartDate.HasValue Then
                        .Add("@JobKPIStartDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        .Add("@JobKPIStartDate", SqlDbType.DateTime).Value = dtJobKPIStartDate
                    End If
                    If Not dtJobKPILastCheckDate.HasValue Then
                        .Add("@JobKPILastCheckDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        .Add("@JobKPILastCheckDate", SqlDbType.DateTime).Value = dtJobKPILastCheckDate
                    End If
                    If Not blnJobKPIIsActive.HasValue Then
                        .Add("@JobKPIIsActive", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        .Add("@JobKPIIsActive", SqlDbType.Bit).Value = blnJobKPIIsActive
                    End If
                End With

                'Execute the query
                scCommand.ExecuteNonQuery()

            End Using

            'Return the guidJobKPIID
            Return guidJobKPIID

        Catch ex As System.Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged. The caller's transaction is still neither
            ' committed nor rolled back by this method.
            Throw
        Catch ex As Exception
            ' After this exception the transaction stays open under the caller's control. Deciding
            ' whether to roll back, or to continue with other work, is left to the code that began
            ' the transaction.
            Throw New ApplicationException("clsDbiJobKPI.Insert: Error inserting record to table ""iJobKPI"": " & ex.Message, ex)
        End Try

    End Function

#End Region

#End Region

#End Region

End Class

#End Region
