Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports CyrofenInventoryBusinessFramework

Partial Friend NotInheritable Class clsDbiInvoice

#Region "Select commands"

    ''' <summary>
    ''' Retrieves a single record from "iInvoice".
    ''' </summary>
    ''' <returns>Returns a single record from "iInvoice" in a <see cref="clsDriInvoice"/> object.</returns>
    ''' <remarks>Refer to clsDtiInvoice.InvoiceID for the primary key.</remarks>
    Friend Shared Function GetDataRow(ByVal guidInvoiceID As System.Guid) As clsDriInvoice
        ' The result stays Nothing when no row has this InvoiceID. When several rows match, only
        ' the first returned row is used.
        Dim drResults As clsDriInvoice = Nothing
        Dim strCommand As String

        Try
            strCommand = "SELECT [InvoiceID], [InvoiceDate], [InvoiceNumber], [InvoiceLine], " & _
                         "[InvoiceDescription], [InvoiceQuantity], [InvoiceAmount], [JobID], " & _
                         "[ContactID], [InvoiceOrderNumber] " & _
                         "FROM [iInvoice]" & _
                         " WHERE [InvoiceID] = @InvoiceID"

            Using cnSql As New SqlConnection(gConnectionString)
                ' The connection is opened before Fill, so the adapter uses it as is. End Using
                ' disposes and closes it even when Fill throws; the explicit Close below runs only
                ' on success.
                cnSql.Open()

                Using cmSql As New SqlCommand(strCommand, cnSql)
                    cmSql.Parameters.AddWithValue("@InvoiceID", guidInvoiceID)

                    Using daSql As New SqlDataAdapter(cmSql)
                        Using dtResults As New clsDtiInvoice
                            daSql.Fill(dtResults)
                            If dtResults.Rows.Count > 0 Then
                                drResults = dtResults.Rows(0)
                            End If
                        End Using
                    End Using
                End Using

                cnSql.Close()
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            ' This catch comes before the general one so a thread abort propagates as itself and
            ' is not wrapped in ApplicationException.
            Throw
        Catch exAny As Exception
            ' The original exception is kept as InnerException. Callers get ApplicationException
            ' for SQL, connection and argument failures alike.
            Throw New ApplicationException("clsDbiInvoice.GetDataRow: " & _
                                           "Error retrieving data from table ""iInvoice"": " & _
                                           exAny.Message, exAny)
        End Try

        Return drResults
    End Function

    ''' <summary>
    ''' Retrieves all records from "iInvoice".
    ''' </summary>
    ''' <returns>Returns all records from "iInvoice" in a <see cref="clsDtiInvoice"/> object.</returns>
    ''' <remarks>Refer to clsDtiInvoice.InvoiceID for the primary key.</remarks>
    Friend Shared Function GetDataTable() As clsDtiInvoice
        ' Returns every row of iInvoice with no limit, or an empty table when there are none.
        Dim dtResults As clsDtiInvoice
        Dim strCommand As String

        Try
            strCommand = "SELECT [InvoiceID], [InvoiceDate], [InvoiceNumber], [InvoiceLine], " & _
                         "[InvoiceDescription], [InvoiceQuantity], [InvoiceAmount], [JobID], " & _
                         "[ContactID], [InvoiceOrderNumber] " & _
                         "FROM [iInvoice]"

            Using cnSql As New SqlConnection(gConnectionString)
                cnSql.Open()

                Using cmSql As New SqlCommand(strCommand, cnSql)
                    Using daSql As New SqlDataAdapter(cmSql)
                        ' The table is created inside the Using blocks. Any failure leaves through
                        ' the catch, so the Return is reached only with a filled table.
                        dtResults = New clsDtiInvoice
                        daSql.Fill(dtResults)
                    End Using
                End Using

                cnSql.Close()
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch exAny As Exception
            Throw New ApplicationException("clsDbiInvoice.GetDataTable: " & _
                                           "Error retrieving data from table ""iInvoice"": " & _
                                           exAny.Message, exAny)
        End Try

        Return dtResults
    End Function

    ''' <summary>
    ''' Retrieves all records from "iInvoice", sorted by <paramref name="strOrderBy"/>.
    ''' </summary>
    ''' <returns>Returns all records from "iInvoice" in a <see cref="clsDtiInvoice"/> object.</returns>
    ''' <remarks>Refer to clsDtiInvoice.InvoiceID for the primary key.</remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtiInvoice
        Dim dtResults As clsDtiInvoice
        Dim strCommand As String

        Try
            ' CheckOrderBy runs inside the Try, so an invalid sort string reaches the caller as an
            ' ApplicationException whose InnerException is the ArgumentException.
            strCommand = "SELECT [InvoiceID], [InvoiceDate], [InvoiceNumber], [InvoiceLine], " & _
                         "[InvoiceDescription], [InvoiceQuantity], [InvoiceAmount], [JobID], " & _
                         "[ContactID], [InvoiceOrderNumber] " & _
                         "FROM [iInvoice]" & _
                         " ORDER BY " & _
                         CheckOrderBy(strOrderBy)

            Using cnSql As New SqlConnection(gConnectionString)
                cnSql.Open()

                Using cmSql As New SqlCommand(strCommand, cnSql)
                    Using daSql As New SqlDataAdapter(cmSql)
                        ' An invalid sort string fails before this table is created, so no
                        ' connection is opened.
                        dtResults = New clsDtiInvoice
                        daSql.Fill(dtResults)
                    End Using
                End Using

                cnSql.Close()
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch exAny As Exception
            Throw New ApplicationException("clsDbiInvoice.GetDataTable: " & _
                                           "Error retrieving data from table ""iInvoice"": " & _
                                           exAny.Message, exAny)
        End Try

        Return dtResults
    End Function

    ''' <summary>
    ''' Retrieves certain records from "iInvoice" based on <paramref name="aspParams"/>.
    ''' </summary>
    ''' <param name="aspParams">An array of SqlClient.SqlParameter containing the column(s) and value(s) to search by. 
    ''' Example: New SqlParameter("@MyColumn", myValue)</param>
    ''' <returns>Returns certain records from "iInvoice" in a <see cref="clsDtiInvoice"/> object.</returns>
    ''' <remarks>Do not include "WHERE" in your parameters.
    ''' Multiple parameters will be considered "AND", not "OR".
    ''' Refer to clsDtiInvoice.InvoiceID for the primary key.</remarks>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As clsDtiInvoice
        ' This builds an equality filter from the parameters. The WHERE rules are the same as in
        ' the other parameter overloads.
        Dim dtResults As clsDtiInvoice
        Dim alCriteria As List(Of String)
        Dim strCommand As String

        Try
            alCriteria = New List(Of String)

            strCommand = "SELECT [InvoiceID], [InvoiceDate], [InvoiceNumber], [InvoiceLine], " & _
                         "[InvoiceDescription], [InvoiceQuantity], [InvoiceAmount], [JobID], " & _
                         "[ContactID], [InvoiceOrderNumber] " & _
                         "FROM [iInvoice]"

            ' An empty ParamArray skips this loop. Passing Nothing explicitly makes For Each
            ' throw, and the catch below wraps that error.
            For Each spCriteria As SqlParameter In aspParams
                ' A name without a leading "@" throws here, before any connection is opened. The
                ' catch below wraps it like any other failure.
                If Not spCriteria.ParameterName.StartsWith("@"c) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                   spCriteria.ParameterName)
                Else
                    ' The column name is the parameter name with its "@" removed, so each
                    ' parameter must be named after an iInvoice column. For example "@JobID"
                    ' becomes "[JobID] = @JobID".
                    alCriteria.Add("[" & spCriteria.ParameterName.Trim("@"c) & "] = " & _
                                   spCriteria.ParameterName)
                End If
            Next
            If alCriteria.Count > 0 Then
                ' Several parameters are joined with AND, e.g. " WHERE [JobID] = @JobID AND
                ' [ContactID] = @ContactID". With no parameters no WHERE clause is added and every
                ' row is returned.
                strCommand &= " WHERE " & Join(alCriteria.ToArray, " AND ")
            End If

            Using cnSql As New SqlConnection(gConnectionString)
                cnSql.Open()

                Using cmSql As New SqlCommand(strCommand, cnSql)
                    ' The caller's own SqlParameter objects are attached to this command. A
                    ' SqlParameter can belong to only one parameter collection, so callers create
                    ' new parameters for each call.
                    cmSql.Parameters.AddRange(aspParams)

                    Using daSql As New SqlDataAdapter(cmSql)
                        dtResults = New clsDtiInvoice
                        daSql.Fill(dtResults)
                    End Using
                End Using

                cnSql.Close()
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch exAny As Exception
            Throw New ApplicationException("clsDbiInvoice.GetDataTable: " & _
                                           "Error retrieving data from table ""iInvoice"": " & _
                                           exAny.Message, exAny)
        End Try

        Return dtResults
    End Function

    ''' <summary>
    ''' Retrieves certain records from "iInvoice" based on <paramref name="aspParams"/> 
    ''' and sorted by <paramref name="strOrderBy"/>.
    ''' </summary>
    ''' <param name="aspParams">An array of SqlClient.SqlParameter containing the column(s) and value(s) to search by. 
    ''' Example: New SqlParameter("@MyColumn", myValue)</param>
    ''' <returns>Returns certain records from "iInvoice" in a <see cref="clsDtiInvoice"/> object.</returns>
    ''' <remarks>Do not include "WHERE" in your parameters.
    ''' Multiple parameters will be considered "AND", not "OR".
    ''' Refer to clsDtiInvoice.InvoiceID for the primary key.</remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtiInvoice
        ' This combines the equality filter with a sort. The sort string is checked only after all
        ' parameter names pass.
        Dim dtResults As clsDtiInvoice
        Dim alCriteria As List(Of String)
        Dim strCommand As String

        Try
            alCriteria = New List(Of String)

            strCommand = "SELECT [InvoiceID], [InvoiceDate], [InvoiceNumber], [InvoiceLine], " & _
                         "[InvoiceDescription], [InvoiceQuantity], [InvoiceAmount], [JobID], " & _
                         "[ContactID], [InvoiceOrderNumber] " & _
                         "FROM [iInvoice]"

            For Each spCriteria As SqlParameter In aspParams
                If Not spCriteria.ParameterName.StartsWith("@"c) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                   spCriteria.ParameterName)
                Else
                    alCriteria.Add("[" & spCriteria.ParameterName.Trim("@"c) & "] = " & _
                                   spCriteria.ParameterName)
                End If
            Next
            If alCriteria.Count > 0 Then
                strCommand &= " WHERE " & Join(alCriteria.ToArray, " AND ")
            End If
            ' ORDER BY is appended after the WHERE clause because SQL requires that order; the
            ' sort string is checked by CheckOrderBy first.
            strCommand &= " ORDER BY " & CheckOrderBy(strOrderBy)

            Using cnSql As New SqlConnection(gConnectionString)
                cnSql.Open()

                Using cmSql As New SqlCommand(strCommand, cnSql)
                    cmSql.Parameters.AddRange(aspParams)

                    Using daSql As New SqlDataAdapter(cmSql)
                        dtResults = New clsDtiInvoice
                        daSql.Fill(dtResults)
                    End Using
                End Using

                cnSql.Close()
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch exAny As Exception
            Throw New ApplicationException("clsDbiInvoice.GetDataTable: " & _
                                           "Error retrieving data from table ""iInvoice"": " & _
                                           exAny.Message, exAny)
        End Try

        Return dtResults
    End Function

    ''' <summary>
    ''' Retrieves certain records from "iInvoice" based on <paramref name="aspParams"/> 
    ''' to match using a LIKE comparison.
    ''' </summary>
    ''' <param name="aspParams">An array of SqlClient.SqlParameter containing the column(s) and value(s) to search by. 
    ''' Example: New SqlParameter("@MyColumn", myValue)</param>
    ''' <returns>Returns certain records from "iInvoice" in a <see cref="clsDtiInvoice"/> object.</returns>
    ''' <remarks>Do not include "WHERE" in your parameters.
    ''' Passed parameters of type <see cref="System.String">String</see> 
    ''' will be considered to match using LIKE, which tends to perform slower.
    ''' Multiple parameters will be considered "AND", not "OR".
    ''' Refer to clsDtiInvoice.InvoiceID for the primary key.</remarks>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDtiInvoice
        Dim dtResults As clsDtiInvoice
        Dim alCriteria As List(Of String)
        Dim strCommand As String

        Try
            alCriteria = New List(Of String)

            strCommand = "SELECT [InvoiceID], [InvoiceDate], [InvoiceNumber], [InvoiceLine], " & _
                         "[InvoiceDescription], [InvoiceQuantity], [InvoiceAmount], [JobID], " & _
                         "[ContactID], [InvoiceOrderNumber] " & _
                         "FROM [iInvoice]"

            ' Each String-valued parameter becomes a LIKE test, and any other value an equality
            ' test, joined with AND.
            For Each spCriteria As SqlParameter In aspParams
                If Not spCriteria.ParameterName.StartsWith("@"c) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                   spCriteria.ParameterName)
                Else
                    ' The choice depends on the runtime type of Value, not on SqlDbType. No
                    ' wildcards are added here, so a string without % or _ acts as an equality
                    ' test, while "Bolt%" matches values starting with Bolt. Guids, dates, numbers
                    ' and Nothing use "=".
                    If TypeOf spCriteria.Value Is String Then
                        alCriteria.Add("[" & spCriteria.ParameterName.Trim("@"c) & "] LIKE " & _
                                       spCriteria.ParameterName)
                    Else
                        alCriteria.Add("[" & spCriteria.ParameterName.Trim("@"c) & "] = " & _
                                       spCriteria.ParameterName)
                    End If
                End If
            Next
            If alCriteria.Count > 0 Then
                strCommand &= " WHERE " & Join(alCriteria.ToArray, " AND ")
            End If

            Using cnSql As New SqlConnection(gConnectionString)
                cnSql.Open()

                Using cmSql As New SqlCommand(strCommand, cnSql)
                    cmSql.Parameters.AddRange(aspParams)

                    Using daSql As New SqlDataAdapter(cmSql)
                        dtResults = New clsDtiInvoice
                        daSql.Fill(dtResults)
                    End Using
                End Using

                cnSql.Close()
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch exAny As Exception
            Throw New ApplicationException("clsDbiInvoice.GetDataTable: " & _
                                           "Error retrieving data from table ""iInvoice"": " & _
                                           exAny.Message, exAny)
        End Try

        Return dtResults
    End Function

    ''' <summary>
    ''' Retrieves certain records from "iInvoice" based on <paramref name="aspParams"/> 
    ''' to match using a LIKE comparison, and sorted by <paramref name="strOrderBy"/>.
    ''' </summary>
    ''' <param name="aspParams">An array of SqlClient.SqlParameter containing the column(s) and value(s) to search by. 
    ''' Example: New SqlParameter("@MyColumn", myValue)</param>
    ''' <returns>Returns certain records from "iInvoice" in a <see cref="clsDtiInvoice"/> object.</returns>
    ''' <remarks>Do not include "WHERE" in your parameters.
    ''' Passed parameters of type <see cref="System.String">String</see> 
    ''' will be considered to match using LIKE, which tends to perform slower.
    ''' Multiple parameters will be considered "AND", not "OR".
    ''' Refer to clsDtiInvoice.InvoiceID for the primary key.</remarks>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
                                                          ByVal ParamArray aspParams() As SqlParameter) As clsDtiInvoice
        ' This combines the LIKE filter with a sort. Criteria are built first, then the checked
        ' ORDER BY is appended.
        Dim dtResults As clsDtiInvoice
        Dim alCriteria As List(Of String)
        Dim strCommand As String

        Try
            alCriteria = New List(Of String)

            strCommand = "SELECT [InvoiceID], [InvoiceDate], [InvoiceNumber], [InvoiceLine], " & _
                         "[InvoiceDescription], [InvoiceQuantity], [InvoiceAmount], [JobID], " & _
                         "[ContactID], [InvoiceOrderNumber] " & _
                         "FROM [iInvoice]"

            For Each spCriteria As SqlParameter In aspParams
                If Not spCriteria.ParameterName.StartsWith("@"c) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                   spCriteria.ParameterName)
                Else
                    ' This follows the same rule as GetDataTableLike: only String values are
                    ' compared with LIKE, and every other value with "=".
                    If TypeOf spCriteria.Value Is String Then
                        alCriteria.Add("[" & spCriteria.ParameterName.Trim("@"c) & "] LIKE " & _
                                       spCriteria.ParameterName)
                    Else
                        alCriteria.Add("[" & spCriteria.ParameterName.Trim("@"c) & "] = " & _
                                       spCriteria.ParameterName)
                    End If
                End If
            Next
            If alCriteria.Count > 0 Then
                strCommand &= " WHERE " & Join(alCriteria.ToArray, " AND ")
            End If
            ' ORDER BY must follow the WHERE clause, so it is appended only after all criteria.
            strCommand &= " ORDER BY " & CheckOrderBy(strOrderBy)

            Using cnSql As New SqlConnection(gConnectionString)
                cnSql.Open()

                Using cmSql As New SqlCommand(strCommand, cnSql)
                    cmSql.Parameters.AddRange(aspParams)

                    Using daSql As New SqlDataAdapter(cmSql)
                        dtResults = New clsDtiInvoice
                        daSql.Fill(dtResults)
                    End Using
                End Using

                cnSql.Close()
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch exAny As Exception
            Throw New ApplicationException("clsDbiInvoice.GetDataTable: " & _
                                           "Error retrieving data from table ""iInvoice"": " & _
                                           exAny.Message, exAny)
        End Try

        Return dtResults
    End Function


    ''' <summary>
    ''' Selects relevant data from table "iInvoice" using a required Primary Key value.
    ''' Note: Refer to clsDtiInvoice for the Primary Keys.
    ''' This method always returns a DataTable or throws an exception.
    ''' </summary>
    ''' <param name="guidInvoiceID">Required: A Guid that represents the Primary Key value to look up.</param>
    Friend Shared Function GetDataTable(ByVal guidInvoiceID As System.Guid) As clsDtiInvoice
        ' Unlike GetDataRow, this overload returns an empty table rather than Nothing when no row
        ' matches.
        Dim dtResults As clsDtiInvoice
        Dim strCommand As String

        Try
            strCommand = "SELECT [InvoiceID], [InvoiceDate], [InvoiceNumber], [InvoiceLine], " & _
                         "[InvoiceDescription], [InvoiceQuantity], [InvoiceAmount], [JobID], " & _
                         "[ContactID], [InvoiceOrderNumber] " & _
                         "FROM [iInvoice]" & _
                         " WHERE [InvoiceID] = @InvoiceID"

            Using cnSql As New SqlConnection(gConnectionString)
                cnSql.Open()

                Using cmSql As New SqlCommand(strCommand, cnSql)
                    cmSql.Parameters.AddWithValue("@InvoiceID", guidInvoiceID)

                    Using daSql As New SqlDataAdapter(cmSql)
                        ' The table may hold several rows when more than one row shares this
                        ' InvoiceID; nothing here limits the count to one.
                        dtResults = New clsDtiInvoice
                        daSql.Fill(dtResults)
                    End Using
                End Using

                cnSql.Close()
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch exAny As Exception
            Throw New ApplicationException("clsDbiInvoice.GetDataTable: " & _
                                           "Error retrieving data from table ""iInvoice"": " & _
                                           exAny.Message, exAny)
        End Try

        Return dtResults
    End Function

    ''' <summary>
    ''' Selects relevant data from table "iInvoice" using a required Primary Key value.
    ''' and sorted by <paramref name="strOrderBy"/>.
    ''' Note: Refer to clsDtiInvoice for the Primary Keys.
    ''' This method always returns a DataTable or throws an exception.
    ''' </summary>
    ''' <param name="strOrderBy">Required: Column name(s) by which to sort results.</param>
    ''' <param name="guidInvoiceID">Required: A Guid that represents the Primary Key value to look up.</param>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                                      ByVal guidInvoiceID As System.Guid) As clsDtiInvoice
        Dim dtResults As clsDtiInvoice
        Dim strCommand As String

        Try
            ' Sorting applies after the InvoiceID filter, so it orders only the rows with that ID.
            strCommand = "SELECT [InvoiceID], [InvoiceDate], [InvoiceNumber], [InvoiceLine], " & _
                         "[InvoiceDescription], [InvoiceQuantity], [InvoiceAmount], [JobID], " & _
                         "[ContactID], [InvoiceOrderNumber] " & _
                         "FROM [iInvoice]" & _
                         " WHERE [InvoiceID] = @InvoiceID" & _
                         " ORDER BY " & _
                         CheckOrderBy(strOrderBy)

            Using cnSql As New SqlConnection(gConnectionString)
                cnSql.Open()

                Using cmSql As New SqlCommand(strCommand, cnSql)
                    cmSql.Parameters.AddWithValue("@InvoiceID", guidInvoiceID)

                    Using daSql As New SqlDataAdapter(cmSql)
                        dtResults = New clsDtiInvoice
                        daSql.Fill(dtResults)
                    End Using
                End Using

                cnSql.Close()
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch exAny As Exception
            Throw New ApplicationException("clsDbiInvoice.GetDataTable: " & _
                                           "Error retrieving data from table ""iInvoice"": " & _
                                           exAny.Message, exAny)
        End Try

        Return dtResults
    End Function


    ''' <summary>
    ''' Retrieves all records from "iInvoice".
    ''' </summary>
    ''' <returns>Returns all records from "iInvoice" in a <see cref="clsDsiInvoice"/> object.</returns>
    ''' <remarks>Refer to clsDtiInvoice.InvoiceID for the primary key.</remarks>
    Friend Shared Function GetDataSet() As clsDsiInvoice
        ' Returns every row of iInvoice inside a typed dataset rather than a bare table.
        Dim dsResults As clsDsiInvoice
        Dim strCommand As String

        Try
            strCommand = "SELECT [InvoiceID], [InvoiceDate], [InvoiceNumber], [InvoiceLine], " & _
                         "[InvoiceDescription], [InvoiceQuantity], [InvoiceAmount], [JobID], " & _
                         "[ContactID], [InvoiceOrderNumber] " & _
                         "FROM [iInvoice]"

            Using cnSql As New SqlConnection(gConnectionString)
                cnSql.Open()

                Using cmSql As New SqlCommand(strCommand, cnSql)
                    Using daSql As New SqlDataAdapter(cmSql)
                        dsResults = New clsDsiInvoice
                        ' The table name sends the rows into the dataset's "iInvoice" table.
                        ' Without a name, Fill would use the default table name "Table".
                        daSql.Fill(dsResults, "iInvoice")
                    End Using
                End Using

                cnSql.Close()
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch exAny As Exception
            Throw New ApplicationException("clsDbiInvoice.GetDataSet: " & _
                                           "Error retrieving data from table ""iInvoice"": " & _
                                           exAny.Message, exAny)
        End Try

        Return dsResults
    End Function

    ''' <summary>
    ''' Retrieves all records from "iInvoice", sorted by <paramref name="strOrderBy"/>.
    ''' </summary>
    ''' <returns>Returns all records from "iInvoice" in a <see cref="clsDsiInvoice"/> object.</returns>
    ''' <remarks>Refer to clsDtiInvoice.InvoiceID for the primary key.</remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsiInvoice
        Dim dsResults As clsDsiInvoice
        Dim strCommand As String

        Try
            strCommand = "SELECT [InvoiceID], [InvoiceDate], [InvoiceNumber], [InvoiceLine], " & _
                         "[InvoiceDescription], [InvoiceQuantity], [InvoiceAmount], [JobID], " & _
                         "[ContactID], [InvoiceOrderNumber] " & _
                         "FROM [iInvoice]" & _
                         " ORDER BY " & _
                         CheckOrderBy(strOrderBy)

            Using cnSql As New SqlConnection(gConnectionString)
                cnSql.Open()

                Using cmSql As New SqlCommand(strCommand, cnSql)
                    Using daSql As New SqlDataAdapter(cmSql)
                        dsResults = New clsDsiInvoice
                        ' The name must stay "iInvoice" for the same reason as in GetDataSet: the
                        ' default would be a table named "Table".
                        daSql.Fill(dsResults, "iInvoice")
                    End Using
                End Using

                cnSql.Close()
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch exAny As Exception
            Throw New ApplicationException("clsDbiInvoice.GetDataSet: " & _
                                           "Error retrieving data from table ""iInvoice"": " & _
                                           exAny.Message, exAny)
        End Try

        Return dsResults
    End Function

    ''' <summary>
    ''' Retrieves certain records from "iInvoice" based on <paramref name="aspParams"/>.
    ''' </summary>
    ''' <param name="aspParams">An array of SqlClient.SqlParameter containing the column(s) and value(s) to search by. 
    ''' Example: New SqlParameter("@MyColumn", myValue)</param>
    ''' <returns>Returns certain records from "iInvoice" in a <see cref="clsDsiInvoice"/> object.</returns>
    ''' <remarks>Do not include "WHERE" in your parameters.
    ''' Multiple parameters will be considered "AND", not "OR".
    ''' Refer to clsDtiInvoice.InvoiceID for the primary key.</remarks>
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As clsDsiInvoice
        Dim dsResults As clsDsiInvoice
        Dim alCriteria As List(Of String)
        Dim strCommand As String

        Try
            alCriteria = New List(Of String)

            strCommand = "SELECT [InvoiceID], [InvoiceDate], [InvoiceNumber], [InvoiceLine], " & _
                         "[InvoiceDescription], [InvoiceQuantity], [InvoiceAmount], [JobID], " & _
                         "[ContactID], [InvoiceOrderNumber] " & _
                         "FROM [iInvoice]"

            For Each spCriteria As SqlParameter In aspParams
                If Not spCriteria.ParameterName.StartsWith("@"c) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                   spCriteria.ParameterName)
                Else
                    ' The column comes from the parameter name without its "@", as in
                    ' GetDataTable.
                    alCriteria.Add("[" & spCriteria.ParameterName.Trim("@"c) & "] = " & _
                                       spCriteria.ParameterName)
                End If
            Next
            If alCriteria.Count > 0 Then
                ' With no parameters this returns every row in the dataset, the same as
                ' GetDataSet().
                strCommand &= " WHERE " & Join(alCriteria.ToArray, " AND ")
            End If

            Using cnSql As New SqlConnection(gConnectionString)
                cnSql.Open()

                Using cmSql As New SqlCommand(strCommand, cnSql)
                    cmSql.Parameters.AddRange(aspParams)

                    Using daSql As New SqlDataAdapter(cmSql)
                        dsResults = New clsDsiInvoice
                        ' The rows go into the dataset's "iInvoice" table, as in the other
                        ' GetDataSet overloads.
                        daSql.Fill(dsResults, "iInvoice")
                    End Using
                End Using

                cnSql.Close()
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch exAny As Exception
            Throw New ApplicationException("clsDbiInvoice.GetDataSet: " & _
                                           "Error retrieving data from table ""iInvoice"": " & _
                                           exAny.Message, exAny)
        End Try

        Return dsResults
    End Function

#End Region

    ''' <summary>
    ''' Accepts only a list of column names, each optionally followed by ASC or DESC.
    ''' </summary>
    Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String
        ' A name is either a bracketed identifier, whose text may hold anything except square
        ' brackets, or a plain identifier starting with a letter or underscore. An optional second
        ' part after a dot allows a prefixed form such as iInvoice.InvoiceDate.
        Dim strName As String = "(\[[^\[\]]+\]|[A-Za-z_][A-Za-z0-9_]*)(\.(\[[^\[\]]+\]|[A-Za-z_][A-Za-z0-9_]*))?"
        ' Each sort term is a name followed by an optional ASC or DESC, with at least one
        ' whitespace character before the direction.
        Dim strTerm As String = strName & "(\s+(ASC|DESC))?"

        ' The pattern is anchored at both ends and needs at least one term. Nothing, an empty or
        ' all-blank string, and any text beyond comma-separated terms are all rejected. For
        ' example "InvoiceDate DESC, [InvoiceNumber]" passes, while "InvoiceDate;" or a trailing
        ' comma fails.
        If strOrderBy Is Nothing OrElse _
           Not Regex.IsMatch(strOrderBy, "^\s*" & strTerm & "(\s*,\s*" & strTerm & ")*\s*$", RegexOptions.IgnoreCase) Then
            Throw New ArgumentException("Invalid sort order: " & strOrderBy)
        End If

        ' The input is returned unchanged, including any surrounding whitespace, and callers
        ' splice it directly after ORDER BY.
        Return strOrderBy
    End Function

End Class
