' Reads rows of the iInvoice table into the typed invoice containers: a whole dataset, a single
' typed row or a typed table. Every query selects the same ten columns. Its WHERE clause comes
' either from a Guid bound to @InvoiceID or from caller-supplied SqlParameters, whose names
' without the leading '@' name the columns to filter on. The Like variants test string values with
' LIKE and all other values with =, and the Sort variants append a caller-given ORDER BY that must
' first pass IsSafeInvoiceOrderBy. The dataset methods run on the connection alone, the row and
' table methods enlist the given transaction, and each query method wraps failures in an
' ApplicationException that keeps the original as its inner exception.
Option Explicit On
Option Infer Off
Option Strict On

Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiInvoice

#Region "  GetDataSet Methods  "

    ''' <summary>
    ''' Returns every iInvoice row matching all the given parameters, sorted by strOrderBy, in a new
    ''' clsDsiInvoice. String values are compared with LIKE and other values with =.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection,
ByVal ParamArray aspParams() As SqlParameter) As clsDsiInvoice
        Try
            ' Collects one condition per parameter, and the conditions are joined with AND below,
            ' so a row must satisfy every parameter to be returned.
            Dim strCriteria As New List(Of String)
            Dim aspParameter As SqlParameter
            Dim strCommand As String = _
                "SELECT [InvoiceID], [InvoiceDate], [InvoiceNumber], [InvoiceLine], " & _
                "[InvoiceDescription], [InvoiceQuantity], [InvoiceAmount], [JobID], " & _
                "[ContactID], [InvoiceOrderNumber] " & _
                "FROM [iInvoice]"

            ' For example, @InvoiceNumber = "INV%" and a Guid @JobID produce WHERE [InvoiceNumber]
            ' LIKE @InvoiceNumber AND [JobID] = @JobID. The text after '@' must therefore be a
            ' column of iInvoice, or the server rejects the query.
            For Each aspParameter In aspParams
                ' This exception is raised inside the Try, so the generic Catch below wraps it
                ' again and the caller sees it as the inner message of the
                ' clsDbiInvoice.GetDataSet error.
                If Not aspParameter.ParameterName.StartsWith("@") Then Throw New ApplicationException _
                    ("Parameter name missing leading '@'. Parameter: " & aspParameter.ParameterName)
                ' The test is made on the runtime type of Value. Guid, DateTime, numeric values
                ' and Nothing all take the = branch, and only String values allow the % and _
                ' wildcards.
                If TypeOf (aspParameter.Value) Is String Then
                    'If parameter value is a string, use LIKE so wildcards can be used.
                    strCriteria.Add("[" & aspParameter.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & aspParameter.ParameterName)
                Else
                    ' Trim with '@' strips the character from both ends of the name, so "@JobID"
                    ' becomes the bracketed column [JobID] while the original name stays as the
                    ' bound placeholder.
                    strCriteria.Add("[" & aspParameter.ParameterName.Trim(New Char() {"@"c}) & "] = " & aspParameter.ParameterName)
                End If
            Next

            ' With no parameters no WHERE is added, and the query returns the whole table in the
            ' requested order.
            If strCriteria.Count > 0 Then
                strCommand &= " WHERE " & Join(strCriteria.ToArray, " AND ")
            End If

            ' The check runs before any command is created, so a sort text such as "InvoiceDate-1"
            ' is rejected because of '-' and no query reaches the server. ASC and DESC pass
            ' because they are letters.
            If Not IsSafeInvoiceOrderBy(strOrderBy) Then Throw New ApplicationException _
                ("Invalid sort order: " & strOrderBy)
            ' ORDER BY must follow the WHERE clause, which is why the sort text is appended only
            ' after the criteria.
            strCommand &= " ORDER BY " & strOrderBy

            Using scCommand As SqlCommand = New SqlCommand(strCommand, scConnection)
                ' The caller's own SqlParameter objects are attached here. A SqlParameter already
                ' held by another SqlParameterCollection cannot be added again, so callers need
                ' fresh parameter objects for each call.
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dsiData As New clsDsiInvoice
                    ' The rows are loaded into the dataset's table named "iInvoice". If the
                    ' connection is closed, Fill opens it and closes it again afterwards; an open
                    ' connection is left open.
                    sdaAdapter.Fill(dsiData, "iInvoice")
                    Return dsiData
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' Rethrown unchanged so that a thread abort is not disguised as a data error by the
            ' wrapping below.
            Throw
        Catch ex As Exception
            ' All other failures, including the method's own validation exceptions, are rewrapped
            ' with this prefix and the original exception as InnerException.
            Throw New ApplicationException("clsDbiInvoice.GetDataSet: Error retrieving " & _
                "data from table ""iInvoice"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Loads the rows whose InvoiceID equals the given Guid into a new dataset. When nothing
    ''' matches, the "iInvoice" table is simply left empty and no exception is raised.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal guidInvoiceID As Guid) As clsDsiInvoice
        Try
            Dim strCommand As String = _
                "SELECT [InvoiceID], [InvoiceDate], [InvoiceNumber], [InvoiceLine], " & _
                "[InvoiceDescription], [InvoiceQuantity], [InvoiceAmount], [JobID], " & _
                "[ContactID], [InvoiceOrderNumber] " & _
                "FROM [iInvoice] " & _
                "WHERE [InvoiceID] = @InvoiceID"

            Using scCommand As SqlCommand = New SqlCommand(strCommand, scConnection)
                ' AddWithValue infers the parameter type from the Guid, so the value is sent as a
                ' uniqueidentifier rather than as text.
                scCommand.Parameters.AddWithValue("@InvoiceID", guidInvoiceID)

                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dsiData As New clsDsiInvoice
                    sdaAdapter.Fill(dsiData, "iInvoice")
                    Return dsiData
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInvoice.GetDataSet: Error retrieving " & _
                "data from table ""iInvoice"": " & ex.Message, ex)
        End Try
    End Function

    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal guidInvoiceID As Guid) As clsDsiInvoice
        Try
            ' Here the sort text is validated before the command string is built. The ORDER BY
            ' still applies only to the rows carrying the requested InvoiceID.
            If Not IsSafeInvoiceOrderBy(strOrderBy) Then Throw New ApplicationException _
                ("Invalid sort order: " & strOrderBy)
            Dim strCommand As String = _
                "SELECT [InvoiceID], [InvoiceDate], [InvoiceNumber], [InvoiceLine], " & _
                "[InvoiceDescription], [InvoiceQuantity], [InvoiceAmount], [JobID], " & _
                "[ContactID], [InvoiceOrderNumber] " & _
                "FROM [iInvoice] " & _
                "WHERE [InvoiceID] = @InvoiceID " & _
                "ORDER BY " & strOrderBy

            Using scCommand As SqlCommand = New SqlCommand(strCommand, scConnection)
                scCommand.Parameters.AddWithValue("@InvoiceID", guidInvoiceID)

                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dsiData As New clsDsiInvoice
                    sdaAdapter.Fill(dsiData, "iInvoice")
                    Return dsiData
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInvoice.GetDataSet: Error retrieving " & _
                "data from table ""iInvoice"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Runs the same InvoiceID query as GetDataSet and fills the same dataset shape. Only the
    ''' prefix of its error message differs.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal guidInvoiceID As Guid) As clsDsiInvoice
        Try
            Dim strCommand As String = _
                "SELECT [InvoiceID], [InvoiceDate], [InvoiceNumber], [InvoiceLine], " & _
                "[InvoiceDescription], [InvoiceQuantity], [InvoiceAmount], [JobID], " & _
                "[ContactID], [InvoiceOrderNumber] " & _
                "FROM [iInvoice] " & _
                "WHERE [InvoiceID] = @InvoiceID"

            Using scCommand As SqlCommand = New SqlCommand(strCommand, scConnection)
                scCommand.Parameters.AddWithValue("@InvoiceID", guidInvoiceID)

                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dsiData As New clsDsiInvoice
                    sdaAdapter.Fill(dsiData, "iInvoice")
                    Return dsiData
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInvoice.GetRecord: Error retrieving " & _
                "data from table ""iInvoice"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Equality-only form of the parameter filter: string values are compared with =, so "INV%"
    ''' matches only that literal text, and comparisons follow the column's collation.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiInvoice
        Try
            Dim strCriteria As New List(Of String)
            Dim aspParameter As SqlParameter
            Dim strCommand As String = _
                "SELECT [InvoiceID], [InvoiceDate], [InvoiceNumber], [InvoiceLine], " & _
                "[InvoiceDescription], [InvoiceQuantity], [InvoiceAmount], [JobID], " & _
                "[ContactID], [InvoiceOrderNumber] " & _
                "FROM [iInvoice]"

            For Each aspParameter In aspParams
                If Not aspParameter.ParameterName.StartsWith("@") Then Throw New ApplicationException _
                    ("Parameter name missing leading '@'. Parameter: " & aspParameter.ParameterName)
                ' The condition is built the same way as in the Like variants, minus the string
                ' branch.
                strCriteria.Add("[" & aspParameter.ParameterName.Trim(New Char() {"@"c}) & "] = " & aspParameter.ParameterName)
            Next

            ' Calling with no parameters returns every row of iInvoice.
            If strCriteria.Count > 0 Then
                strCommand &= " WHERE " & Join(strCriteria.ToArray, " AND ")
            End If

            Using scCommand As SqlCommand = New SqlCommand(strCommand, scConnection)
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dsiData As New clsDsiInvoice
                    sdaAdapter.Fill(dsiData, "iInvoice")
                    Return dsiData
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInvoice.GetRecord: Error retrieving " & _
                "data from table ""iInvoice"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Same filter as GetDataSetLikeSort but with no ORDER BY and no sort validation, so the row
    ''' order is whatever the server returns.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection,
ByVal ParamArray aspParams() As SqlParameter) As clsDsiInvoice
        Try
            Dim strCriteria As New List(Of String)
            Dim aspParameter As SqlParameter
            Dim strCommand As String = _
                "SELECT [InvoiceID], [InvoiceDate], [InvoiceNumber], [InvoiceLine], " & _
                "[InvoiceDescription], [InvoiceQuantity], [InvoiceAmount], [JobID], " & _
                "[ContactID], [InvoiceOrderNumber] " & _
                "FROM [iInvoice]"

            For Each aspParameter In aspParams
                If Not aspParameter.ParameterName.StartsWith("@") Then Throw New ApplicationException _
                    ("Parameter name missing leading '@'. Parameter: " & aspParameter.ParameterName)
                If TypeOf (aspParameter.Value) Is String Then
                    'If parameter value is a string, use LIKE so wildcards can be used.
                    strCriteria.Add("[" & aspParameter.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & aspParameter.ParameterName)
                Else
                    strCriteria.Add("[" & aspParameter.ParameterName.Trim(New Char() {"@"c}) & "] = " & aspParameter.ParameterName)
                End If
            Next

            If strCriteria.Count > 0 Then
                strCommand &= " WHERE " & Join(strCriteria.ToArray, " AND ")
            End If

            Using scCommand As SqlCommand = New SqlCommand(strCommand, scConnection)
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dsiData As New clsDsiInvoice
                    sdaAdapter.Fill(dsiData, "iInvoice")
                    Return dsiData
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInvoice.GetRecord: Error retrieving " & _
                "data from table ""iInvoice"": " & ex.Message, ex)
        End Try
    End Function

#End Region

#Region "  GetDataRow Methods  "

    ''' <summary>
    ''' Returns the first row of an unfiltered, unordered select, so which row comes back is not
    ''' fixed by this query. Returns Nothing when the table is empty.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDbiInvoice.clsDriInvoice
        Dim driData As clsDbiInvoice.clsDriInvoice = Nothing
        Try
            Dim strCommand As String = _
                "SELECT [InvoiceID], [InvoiceDate], [InvoiceNumber], [InvoiceLine], " & _
                "[InvoiceDescription], [InvoiceQuantity], [InvoiceAmount], [JobID], " & _
                "[ContactID], [InvoiceOrderNumber] " & _
                "FROM [iInvoice]"

            ' The command enlists stTransaction. When the connection has a pending local
            ' transaction, that transaction must be the one passed here, or SqlClient refuses to
            ' run the command.
            Using scCommand As SqlCommand = New SqlCommand(strCommand, scConnection, stTransaction)

                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    ' The typed table makes Fill create rows of clsDriInvoice, which the
                    ' DirectCast below relies on.
                    Using dtiData As New clsDbiInvoice.clsDtiInvoice
                        sdaAdapter.Fill(dtiData)
                        ' An empty result leaves driData as Nothing, so callers must test for
                        ' Nothing instead of expecting an exception.
                        If dtiData.Rows.Count > 0 Then
                            driData = DirectCast(dtiData.Rows(0), clsDbiInvoice.clsDriInvoice)
                        End If
                    End Using
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInvoice.GetDataRow: Error retrieving " & _
                "data from table ""iInvoice"": " & ex.Message, ex)
        End Try
        ' Returned after the Try so that the not-found case and the found case share a single
        ' exit.
        Return driData
    End Function

    ''' <summary>
    ''' Returns the first row where every parameter's column equals its value, or Nothing. If
    ''' several rows match, only the first one returned by the server is kept.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction,
ByVal ParamArray aspParams() As SqlParameter) As clsDbiInvoice.clsDriInvoice
        Dim driData As clsDbiInvoice.clsDriInvoice = Nothing
        Try
            Dim strCriteria As New List(Of String)
            Dim aspParameter As SqlParameter
            Dim strCommand As String = _
                "SELECT [InvoiceID], [InvoiceDate], [InvoiceNumber], [InvoiceLine], " & _
                "[InvoiceDescription], [InvoiceQuantity], [InvoiceAmount], [JobID], " & _
                "[ContactID], [InvoiceOrderNumber] " & _
                "FROM [iInvoice]"

            For Each aspParameter In aspParams
                If Not aspParameter.ParameterName.StartsWith("@") Then Throw New ApplicationException _
                    ("Parameter name missing leading '@'. Parameter: " & aspParameter.ParameterName)
                ' Equality only: a string such as "INV%" is matched literally, unlike in
                ' GetDataRowLike.
                strCriteria.Add("[" & aspParameter.ParameterName.Trim(New Char() {"@"c}) & "] = " & aspParameter.ParameterName)
            Next

            If strCriteria.Count > 0 Then
                strCommand &= " WHERE " & Join(strCriteria.ToArray, " AND ")
            End If

            Using scCommand As SqlCommand = New SqlCommand(strCommand, scConnection, stTransaction)
                ' The same rule as elsewhere holds: each SqlParameter may be attached to only one
                ' command's collection at a time.
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Using dtiData As New clsDbiInvoice.clsDtiInvoice
                        sdaAdapter.Fill(dtiData)
                        If dtiData.Rows.Count > 0 Then
                            driData = DirectCast(dtiData.Rows(0), clsDbiInvoice.clsDriInvoice)
                        End If
                    End Using
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInvoice.GetDataRow: Error retrieving " & _
                "data from table ""iInvoice"": " & ex.Message, ex)
        End Try
        Return driData
    End Function

    ''' <summary>
    ''' Works like the parameterised GetDataRow, but string values use LIKE, so a pattern such as
    ''' "INV%" returns the first invoice whose number starts with INV.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction,
ByVal ParamArray aspParams() As SqlParameter) As clsDbiInvoice.clsDriInvoice
        Dim driData As clsDbiInvoice.clsDriInvoice = Nothing
        Try
            Dim strCriteria As New List(Of String)
            Dim aspParameter As SqlParameter
            Dim strCommand As String = _
                "SELECT [InvoiceID], [InvoiceDate], [InvoiceNumber], [InvoiceLine], " & _
                "[InvoiceDescription], [InvoiceQuantity], [InvoiceAmount], [JobID], " & _
                "[ContactID], [InvoiceOrderNumber] " & _
                "FROM [iInvoice]"

            For Each aspParameter In aspParams
                If Not aspParameter.ParameterName.StartsWith("@") Then Throw New ApplicationException _
                    ("Parameter name missing leading '@'. Parameter: " & aspParameter.ParameterName)
                ' A DBNull or Nothing value is not a String and falls through to the = branch.
                If TypeOf (aspParameter.Value) Is String Then
                    'If parameter value is a string, use LIKE so wildcards can be used.
                    strCriteria.Add("[" & aspParameter.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & aspParameter.ParameterName)
                Else
                    strCriteria.Add("[" & aspParameter.ParameterName.Trim(New Char() {"@"c}) & "] = " & aspParameter.ParameterName)
                End If
            Next

            If strCriteria.Count > 0 Then
                strCommand &= " WHERE " & Join(strCriteria.ToArray, " AND ")
            End If

            Using scCommand As SqlCommand = New SqlCommand(strCommand, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Using dtiData As New clsDbiInvoice.clsDtiInvoice
                        ' Every matching row is loaded, even though only Rows(0) is kept.
                        sdaAdapter.Fill(dtiData)
                        If dtiData.Rows.Count > 0 Then
                            driData = DirectCast(dtiData.Rows(0), clsDbiInvoice.clsDriInvoice)
                        End If
                    End Using
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInvoice.GetDataRow: Error retrieving " & _
                "data from table ""iInvoice"": " & ex.Message, ex)
        End Try
        Return driData
    End Function

    ''' <summary>
    ''' Looks up a single InvoiceID inside the given transaction and returns its typed row, or
    ''' Nothing when no row has that ID.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidInvoiceID As Guid) As clsDbiInvoice.clsDriInvoice
        Dim driData As clsDbiInvoice.clsDriInvoice = Nothing
        Try
            Dim strCommand As String = _
                "SELECT [InvoiceID], [InvoiceDate], [InvoiceNumber], [InvoiceLine], " & _
                "[InvoiceDescription], [InvoiceQuantity], [InvoiceAmount], [JobID], " & _
                "[ContactID], [InvoiceOrderNumber] " & _
                "FROM [iInvoice] " & _
                "WHERE [InvoiceID] = @InvoiceID"

            Using scCommand As SqlCommand = New SqlCommand(strCommand, scConnection, stTransaction)
                ' Bound as a parameter, so the Guid never becomes part of the SQL text.
                scCommand.Parameters.AddWithValue("@InvoiceID", guidInvoiceID)

                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Using dtiData As New clsDbiInvoice.clsDtiInvoice
                        sdaAdapter.Fill(dtiData)
                        If dtiData.Rows.Count > 0 Then
                            driData = DirectCast(dtiData.Rows(0), clsDbiInvoice.clsDriInvoice)
                        End If
                    End Using
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInvoice.GetDataRow: Error retrieving " & _
                "data from table ""iInvoice"": " & ex.Message, ex)
        End Try
        Return driData
    End Function

#End Region

#Region "  GetDataTable Methods  "

    ''' <summary>
    ''' Returns all rows of iInvoice as a new typed table, read through the given transaction. A
    ''' fresh table is built on every call, so callers own it and nothing is cached.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDbiInvoice.clsDtiInvoice
        Try
            Dim strCommand As String = _
                "SELECT [InvoiceID], [InvoiceDate], [InvoiceNumber], [InvoiceLine], " & _
                "[InvoiceDescription], [InvoiceQuantity], [InvoiceAmount], [JobID], " & _
                "[ContactID], [InvoiceOrderNumber] " & _
                "FROM [iInvoice]"

            Using scCommand As SqlCommand = New SqlCommand(strCommand, scConnection, stTransaction)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    ' No Using here, unlike in GetDataRow, because the table is returned to the
                    ' caller, who becomes responsible for it.
                    Dim dtiData As New clsDbiInvoice.clsDtiInvoice
                    sdaAdapter.Fill(dtiData)
                    Return dtiData
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInvoice.GetDataTable: Error retrieving " & _
                "data from table ""iInvoice"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Same as GetDataTable but ordered. The sort text is validated first, and a rejected text
    ''' raises an exception wrapped under the GetDataTable prefix.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDbiInvoice.clsDtiInvoice
        Try
            If Not IsSafeInvoiceOrderBy(strOrderBy) Then Throw New ApplicationException _
                ("Invalid sort order: " & strOrderBy)
            Dim strCommand As String = _
                "SELECT [InvoiceID], [InvoiceDate], [InvoiceNumber], [InvoiceLine], " & _
                "[InvoiceDescription], [InvoiceQuantity], [InvoiceAmount], [JobID], " & _
                "[ContactID], [InvoiceOrderNumber] " & _
                "FROM [iInvoice] " & _
                "ORDER BY " & strOrderBy

            Using scCommand As SqlCommand = New SqlCommand(strCommand, scConnection, stTransaction)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dtiData As New clsDbiInvoice.clsDtiInvoice
                    sdaAdapter.Fill(dtiData)
                    Return dtiData
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInvoice.GetDataTable: Error retrieving " & _
                "data from table ""iInvoice"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns all rows whose columns equal every parameter's value, using = for strings too. With
    ''' no parameters it behaves like the two-argument GetDataTable.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDbiInvoice.clsDtiInvoice
        Try
            Dim strCriteria As New List(Of String)
            Dim aspParameter As SqlParameter
            Dim strCommand As String = _
                "SELECT [InvoiceID], [InvoiceDate], [InvoiceNumber], [InvoiceLine], " & _
                "[InvoiceDescription], [InvoiceQuantity], [InvoiceAmount], [JobID], " & _
                "[ContactID], [InvoiceOrderNumber] " & _
                "FROM [iInvoice]"

            For Each aspParameter In aspParams
                If Not aspParameter.ParameterName.StartsWith("@") Then Throw New ApplicationException _
                    ("Parameter name missing leading '@'. Parameter: " & aspParameter.ParameterName)
                ' For example, @ContactID holding a Guid adds [ContactID] = @ContactID.
                strCriteria.Add("[" & aspParameter.ParameterName.Trim(New Char() {"@"c}) & "] = " & aspParameter.ParameterName)
            Next

            If strCriteria.Count > 0 Then
                ' Join places " AND " only between conditions, so a single parameter yields a
                ' WHERE clause with no AND.
                strCommand &= " WHERE " & Join(strCriteria.ToArray, " AND ")
            End If

            Using scCommand As SqlCommand = New SqlCommand(strCommand, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dtiData As New clsDbiInvoice.clsDtiInvoice
                    sdaAdapter.Fill(dtiData)
                    Return dtiData
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInvoice.GetDataTable: Error retrieving " & _
                "data from table ""iInvoice"": " & ex.Message, ex)
        End Try
    End Function

#End Region

    'A sort expression may only hold column names, brackets, commas, periods and spaces.
    Private Shared Function IsSafeInvoiceOrderBy(ByVal strOrderBy As String) As Boolean
        ' A missing sort text is reported as acceptable and is not rejected here.
        If strOrderBy Is Nothing Then Return True
        ' Each character is tested on its own, so the check accepts any combination of allowed
        ' characters without verifying that the named columns exist. Unknown columns are left for
        ' the server to reject.
        For Each chrValue As Char In strOrderBy
            ' Char.IsLetterOrDigit accepts Unicode letters and digits, not only ASCII ones, and
            ' the literal list also allows the underscore. "[InvoiceDate] DESC, InvoiceNumber"
            ' passes, while any quote, semicolon, parenthesis or hyphen fails at once.
            If Not (Char.IsLetterOrDigit(chrValue) OrElse " _,.[]".IndexOf(chrValue) >= 0) Then Return False
        Next
        ' Reached when no character failed, which also covers the empty string, since the loop
        ' body never runs.
        Return True
    End Function

End Class
