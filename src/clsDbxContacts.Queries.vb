' Builds and runs read-only SELECT queries against the xContacts table and returns the rows either
' as a clsDtxContacts table or inside a clsDsxContacts set. Each method assembles its SQL text,
' opens its own connection from gConnectionString, fills a fresh result object with a
' SqlDataAdapter and closes the connection, so no connection or command state is shared between
' calls. Filtered variants turn each caller-supplied SqlParameter name into a column condition,
' and the Like variants switch string values to LIKE. Sort variants append a caller-supplied ORDER
' BY only after it passes a pattern check. Any failure except a thread abort is rethrown as an
' ApplicationException that carries the original as its inner exception.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbxContacts

    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As clsDtxContacts

        Dim ldtbTable As clsDtxContacts
        Try
            ' Collects one condition per parameter, in the order the parameters were passed.
            Dim liParams As New List(Of String)
            Dim lsSelect As String = "SELECT [ContactID], [ContactCode], [ContactPosition], [ContactFirstName], [ContactLastName], [ContactInitials], [ContactPhone1], [ContactPhone2], [ContactMobile], [ContactFax], [ContactEmail], [ContactNote], [ContactIsActive], [SalutationID], [CompanyID], [DepartmentID], [ContactPicture] FROM [xContacts]"

            For Each lspParam As SqlParameter In aspParams
                ' The name must start with '@' because it is used both as the placeholder in the
                ' SQL and, with the '@' stripped, as the column name. A bad name throws here,
                ' before any connection is opened, and the Catch below wraps that throw.
                If Not lspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & lspParam.ParameterName)
                End If
                ' Trim("@"c) removes '@' from both ends, so "@ContactCode" becomes the bracketed
                ' column [ContactCode]. The name must match a real column or the server rejects
                ' the query when it runs.
                liParams.Add("[" & lspParam.ParameterName.Trim("@"c) & "] = " & lspParam.ParameterName)
            Next

            ' With zero parameters no WHERE clause is added, so every row is read.
            If liParams.Count > 0 Then
                lsSelect &= " WHERE " & Join(liParams.ToArray(), " AND ")
            End If

            ' Each call opens its own connection, and the Using blocks dispose the adapter,
            ' command and connection even when Fill throws.
            Using lconConnection As New SqlConnection(gConnectionString)
                lconConnection.Open()

                Using lcomCommand As New SqlCommand(lsSelect, lconConnection)

                    ' The caller's own SqlParameter objects are attached to this command and
                    ' supply the values for the placeholders built above. A parameter that is
                    ' already held by another command's collection causes an error here.
                    lcomCommand.Parameters.AddRange(aspParams)

                    Using ldadAdapter As New SqlDataAdapter(lcomCommand)
                        ldtbTable = New clsDtxContacts
                        ' Fill appends the result rows to the new table. Because the connection is
                        ' already open, Fill leaves it open, and the explicit Close below ends it.
                        ldadAdapter.Fill(ldtbTable)
                    End Using
                End Using
                lconConnection.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged rather than wrapped into an
            ' ApplicationException.
            Throw
        Catch ex As Exception
            ' Wraps every other failure, including the '@' and sort-order checks thrown inside
            ' this Try, and keeps the original as the inner exception.
            Throw New ApplicationException("clsDbxContacts.GetDataTable: Error retrieving data from table ""xContacts"": " & ex.Message, ex)
        End Try
        ' This line is reached only after Fill has run, because every Catch path throws, so the
        ' table is always assigned here.
        Return ldtbTable

    End Function

    ''' <summary>
    ''' Filters the same way as GetDataTable with parameters and adds an ORDER BY taken from
    ''' strOrderBy. A call whose second argument is a Long resolves to the ContactID overload
    ''' instead of this ParamArray one.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtxContacts

        Dim ldtbTable As clsDtxContacts
        Try
            Dim liParams As New List(Of String)
            Dim lsSelect As String = "SELECT [ContactID], [ContactCode], [ContactPosition], [ContactFirstName], [ContactLastName], [ContactInitials], [ContactPhone1], [ContactPhone2], [ContactMobile], [ContactFax], [ContactEmail], [ContactNote], [ContactIsActive], [SalutationID], [CompanyID], [DepartmentID], [ContactPicture] FROM [xContacts]"

            For Each lspParam As SqlParameter In aspParams
                If Not lspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & lspParam.ParameterName)
                End If
                liParams.Add("[" & lspParam.ParameterName.Trim("@"c) & "] = " & lspParam.ParameterName)
            Next

            If liParams.Count > 0 Then
                lsSelect &= " WHERE " & Join(liParams.ToArray(), " AND ")
            End If

            ' The order text is spliced into the SQL rather than passed as a parameter, so it must
            ' match a comma-separated list of column names. Each name may be in square brackets
            ' and may be followed by ASC or DESC in any letter case. "ContactLastName desc,
            ' [ContactFirstName]" passes, while text with semicolons, quotes, parentheses or dots
            ' fails. Nothing is treated as an empty string, which fails because at least one name
            ' is required.
            If Not Regex.IsMatch(If(strOrderBy, ""), "^\s*\[?\w+\]?(\s+(ASC|DESC))?(\s*,\s*\[?\w+\]?(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            End If
            ' Appended after the WHERE clause, since SQL requires ORDER BY to follow it.
            lsSelect &= " ORDER BY " & strOrderBy

            Using lconConnection As New SqlConnection(gConnectionString)
                lconConnection.Open()

                Using lcomCommand As New SqlCommand(lsSelect, lconConnection)

                    lcomCommand.Parameters.AddRange(aspParams)

                    Using ldadAdapter As New SqlDataAdapter(lcomCommand)
                        ldtbTable = New clsDtxContacts
                        ldadAdapter.Fill(ldtbTable)
                    End Using
                End Using
                lconConnection.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxContacts.GetDataTable: Error retrieving data from table ""xContacts"": " & ex.Message, ex)
        End Try
        Return ldtbTable

    End Function

    ''' <summary>
    ''' Works like GetDataTable with parameters, except that string-valued parameters are matched
    ''' with LIKE. The caller therefore supplies any wildcards in the value itself, for example
    ''' "Sm%" for last names beginning with Sm.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDtxContacts

        Dim ldtbTable As clsDtxContacts
        Try
            Dim liParams As New List(Of String)
            Dim lsSelect As String = "SELECT [ContactID], [ContactCode], [ContactPosition], [ContactFirstName], [ContactLastName], [ContactInitials], [ContactPhone1], [ContactPhone2], [ContactMobile], [ContactFax], [ContactEmail], [ContactNote], [ContactIsActive], [SalutationID], [CompanyID], [DepartmentID], [ContactPicture] FROM [xContacts]"

            For Each lspParam As SqlParameter In aspParams
                If Not lspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & lspParam.ParameterName)
                End If
                ' The test is on the runtime type of Value. A String gets LIKE, while numbers,
                ' booleans, dates and DBNull.Value all fall to the equality branch. A string with
                ' no % or _ wildcards still goes through LIKE.
                If TypeOf lspParam.Value Is String Then
                    liParams.Add("[" & lspParam.ParameterName.Trim("@"c) & "] LIKE " & lspParam.ParameterName)
                Else
                    liParams.Add("[" & lspParam.ParameterName.Trim("@"c) & "] = " & lspParam.ParameterName)
                End If
            Next

            If liParams.Count > 0 Then
                lsSelect &= " WHERE " & Join(liParams.ToArray(), " AND ")
            End If

            Using lconConnection As New SqlConnection(gConnectionString)
                lconConnection.Open()

                Using lcomCommand As New SqlCommand(lsSelect, lconConnection)

                    lcomCommand.Parameters.AddRange(aspParams)

                    Using ldadAdapter As New SqlDataAdapter(lcomCommand)
                        ldtbTable = New clsDtxContacts
                        ldadAdapter.Fill(ldtbTable)
                    End Using
                End Using
                lconConnection.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxContacts.GetDataTable: Error retrieving data from table ""xContacts"": " & ex.Message, ex)
        End Try
        Return ldtbTable

    End Function

    ''' <summary>
    ''' Combines the LIKE rule for string values with the validated ORDER BY. The sort text is
    ''' checked after the WHERE clause is built, but either check failing stops the call before any
    ''' connection is opened.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtxContacts

        Dim ldtbTable As clsDtxContacts
        Try
            Dim liParams As New List(Of String)
            Dim lsSelect As String = "SELECT [ContactID], [ContactCode], [ContactPosition], [ContactFirstName], [ContactLastName], [ContactInitials], [ContactPhone1], [ContactPhone2], [ContactMobile], [ContactFax], [ContactEmail], [ContactNote], [ContactIsActive], [SalutationID], [CompanyID], [DepartmentID], [ContactPicture] FROM [xContacts]"

            For Each lspParam As SqlParameter In aspParams
                If Not lspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & lspParam.ParameterName)
                End If
                ' Makes the same choice as GetDataTableLike: String values use LIKE and every
                ' other value type uses =.
                If TypeOf lspParam.Value Is String Then
                    liParams.Add("[" & lspParam.ParameterName.Trim("@"c) & "] LIKE " & lspParam.ParameterName)
                Else
                    liParams.Add("[" & lspParam.ParameterName.Trim("@"c) & "] = " & lspParam.ParameterName)
                End If
            Next

            If liParams.Count > 0 Then
                lsSelect &= " WHERE " & Join(liParams.ToArray(), " AND ")
            End If

            If Not Regex.IsMatch(If(strOrderBy, ""), "^\s*\[?\w+\]?(\s+(ASC|DESC))?(\s*,\s*\[?\w+\]?(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            End If
            lsSelect &= " ORDER BY " & strOrderBy

            Using lconConnection As New SqlConnection(gConnectionString)
                lconConnection.Open()

                Using lcomCommand As New SqlCommand(lsSelect, lconConnection)

                    lcomCommand.Parameters.AddRange(aspParams)

                    Using ldadAdapter As New SqlDataAdapter(lcomCommand)
                        ldtbTable = New clsDtxContacts
                        ldadAdapter.Fill(ldtbTable)
                    End Using
                End Using
                lconConnection.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxContacts.GetDataTable: Error retrieving data from table ""xContacts"": " & ex.Message, ex)
        End Try
        Return ldtbTable

    End Function

    ''' <summary>
    ''' Reads the rows whose ContactID equals the given value. The query text is fixed, so no name
    ''' or sort checks are needed, and an ID with no row gives an empty table.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal lngContactID As Long) As clsDtxContacts

        Dim ldtbTable As clsDtxContacts
        Try
            Dim lsSelect As String = "SELECT [ContactID], [ContactCode], [ContactPosition], [ContactFirstName], [ContactLastName], [ContactInitials], [ContactPhone1], [ContactPhone2], [ContactMobile], [ContactFax], [ContactEmail], [ContactNote], [ContactIsActive], [SalutationID], [CompanyID], [DepartmentID], [ContactPicture] FROM [xContacts] WHERE [ContactID] = @ContactID"

            Using lconConnection As New SqlConnection(gConnectionString)
                lconConnection.Open()

                Using lcomCommand As New SqlCommand(lsSelect, lconConnection)

                    ' AddWithValue infers the SQL type from the Long argument and sends it as
                    ' bigint.
                    lcomCommand.Parameters.AddWithValue("@ContactID", lngContactID)

                    Using ldadAdapter As New SqlDataAdapter(lcomCommand)
                        ldtbTable = New clsDtxContacts
                        ldadAdapter.Fill(ldtbTable)
                    End Using
                End Using
                lconConnection.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxContacts.GetDataTable: Error retrieving data from table ""xContacts"": " & ex.Message, ex)
        End Try
        Return ldtbTable

    End Function

    ''' <summary>
    ''' Looks up a single ContactID and sorts the result. Here the ORDER BY text is validated before
    ''' the query is composed.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal lngContactID As Long) As clsDtxContacts

        Dim ldtbTable As clsDtxContacts
        Try
            ' Uses the same pattern as the other Sort methods, so the same inputs pass or fail.
            If Not Regex.IsMatch(If(strOrderBy, ""), "^\s*\[?\w+\]?(\s+(ASC|DESC))?(\s*,\s*\[?\w+\]?(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            End If
            Dim lsSelect As String = "SELECT [ContactID], [ContactCode], [ContactPosition], [ContactFirstName], [ContactLastName], [ContactInitials], [ContactPhone1], [ContactPhone2], [ContactMobile], [ContactFax], [ContactEmail], [ContactNote], [ContactIsActive], [SalutationID], [CompanyID], [DepartmentID], [ContactPicture] FROM [xContacts] WHERE [ContactID] = @ContactID" & " ORDER BY " & strOrderBy

            Using lconConnection As New SqlConnection(gConnectionString)
                lconConnection.Open()

                Using lcomCommand As New SqlCommand(lsSelect, lconConnection)

                    lcomCommand.Parameters.AddWithValue("@ContactID", lngContactID)

                    Using ldadAdapter As New SqlDataAdapter(lcomCommand)
                        ldtbTable = New clsDtxContacts
                        ldadAdapter.Fill(ldtbTable)
                    End Using
                End Using
                lconConnection.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxContacts.GetDataTable: Error retrieving data from table ""xContacts"": " & ex.Message, ex)
        End Try
        Return ldtbTable

    End Function

    ''' <summary>
    ''' Reads every xContacts row into a new clsDsxContacts. A call with no arguments resolves to
    ''' this overload rather than the ParamArray one, and both return the whole table.
    ''' </summary>
    Friend Shared Function GetDataSet() As clsDsxContacts

        Dim ldsData As clsDsxContacts
        Try
            Dim lsSelect As String = "SELECT [ContactID], [ContactCode], [ContactPosition], [ContactFirstName], [ContactLastName], [ContactInitials], [ContactPhone1], [ContactPhone2], [ContactMobile], [ContactFax], [ContactEmail], [ContactNote], [ContactIsActive], [SalutationID], [CompanyID], [DepartmentID], [ContactPicture] FROM [xContacts]"

            Using lconConnection As New SqlConnection(gConnectionString)
                lconConnection.Open()

                Using lcomCommand As New SqlCommand(lsSelect, lconConnection)

                    Using ldadAdapter As New SqlDataAdapter(lcomCommand)
                        ldsData = New clsDsxContacts
                        ' The rows go into the set's table named xContacts, and DataAdapter.Fill
                        ' creates a table of that name if the set does not already contain one.
                        ldadAdapter.Fill(ldsData, "xContacts")
                    End Using
                End Using
                lconConnection.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxContacts.GetDataSet: Error retrieving data from table ""xContacts"": " & ex.Message, ex)
        End Try
        Return ldsData

    End Function

    ''' <summary>
    ''' Reads the whole table into a data set, ordered by the validated strOrderBy.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsxContacts

        Dim ldsData As clsDsxContacts
        Try
            ' Runs before the connection is opened, so a rejected order string costs no database
            ' round trip.
            If Not Regex.IsMatch(If(strOrderBy, ""), "^\s*\[?\w+\]?(\s+(ASC|DESC))?(\s*,\s*\[?\w+\]?(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            End If
            Dim lsSelect As String = "SELECT [ContactID], [ContactCode], [ContactPosition], [ContactFirstName], [ContactLastName], [ContactInitials], [ContactPhone1], [ContactPhone2], [ContactMobile], [ContactFax], [ContactEmail], [ContactNote], [ContactIsActive], [SalutationID], [CompanyID], [DepartmentID], [ContactPicture] FROM [xContacts] ORDER BY " & strOrderBy

            Using lconConnection As New SqlConnection(gConnectionString)
                lconConnection.Open()

                Using lcomCommand As New SqlCommand(lsSelect, lconConnection)

                    Using ldadAdapter As New SqlDataAdapter(lcomCommand)
                        ldsData = New clsDsxContacts
                        ldadAdapter.Fill(ldsData, "xContacts")
                    End Using
                End Using
                lconConnection.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxContacts.GetDataSet: Error retrieving data from table ""xContacts"": " & ex.Message, ex)
        End Try
        Return ldsData

    End Function

    ''' <summary>
    ''' Data-set counterpart of GetDataTable with parameters. Conditions are built from parameter
    ''' names the same way and joined with AND, and the rows are filled into the xContacts table of
    ''' a new clsDsxContacts.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As clsDsxContacts

        Dim ldsData As clsDsxContacts
        Try
            Dim liParams As New List(Of String)
            Dim lsSelect As String = "SELECT [ContactID], [ContactCode], [ContactPosition], [ContactFirstName], [ContactLastName], [ContactInitials], [ContactPhone1], [ContactPhone2], [ContactMobile], [ContactFax], [ContactEmail], [ContactNote], [ContactIsActive], [SalutationID], [CompanyID], [DepartmentID], [ContactPicture] FROM [xContacts]"

            For Each lspParam As SqlParameter In aspParams
                If Not lspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & lspParam.ParameterName)
                End If
                liParams.Add("[" & lspParam.ParameterName.Trim("@"c) & "] = " & lspParam.ParameterName)
            Next

            If liParams.Count > 0 Then
                lsSelect &= " WHERE " & Join(liParams.ToArray(), " AND ")
            End If

            Using lconConnection As New SqlConnection(gConnectionString)
                lconConnection.Open()

                Using lcomCommand As New SqlCommand(lsSelect, lconConnection)

                    lcomCommand.Parameters.AddRange(aspParams)

                    Using ldadAdapter As New SqlDataAdapter(lcomCommand)
                        ldsData = New clsDsxContacts
                        ldadAdapter.Fill(ldsData, "xContacts")
                    End Using
                End Using
                lconConnection.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxContacts.GetDataSet: Error retrieving data from table ""xContacts"": " & ex.Message, ex)
        End Try
        Return ldsData

    End Function

    ''' <summary>
    ''' Data-set counterpart of GetDataTableSort. strOrderBy is checked with the same pattern after
    ''' the WHERE clause is built, so a bad name or a bad sort both stop the call before connecting.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsxContacts

        Dim ldsData As clsDsxContacts
        Try
            Dim liParams As New List(Of String)
            Dim lsSelect As String = "SELECT [ContactID], [ContactCode], [ContactPosition], [ContactFirstName], [ContactLastName], [ContactInitials], [ContactPhone1], [ContactPhone2], [ContactMobile], [ContactFax], [ContactEmail], [ContactNote], [ContactIsActive], [SalutationID], [CompanyID], [DepartmentID], [ContactPicture] FROM [xContacts]"

            For Each lspParam As SqlParameter In aspParams
                If Not lspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & lspParam.ParameterName)
                End If
                liParams.Add("[" & lspParam.ParameterName.Trim("@"c) & "] = " & lspParam.ParameterName)
            Next

            If liParams.Count > 0 Then
                lsSelect &= " WHERE " & Join(liParams.ToArray(), " AND ")
            End If

            If Not Regex.IsMatch(If(strOrderBy, ""), "^\s*\[?\w+\]?(\s+(ASC|DESC))?(\s*,\s*\[?\w+\]?(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            End If
            lsSelect &= " ORDER BY " & strOrderBy

            Using lconConnection As New SqlConnection(gConnectionString)
                lconConnection.Open()

                Using lcomCommand As New SqlCommand(lsSelect, lconConnection)

                    lcomCommand.Parameters.AddRange(aspParams)

                    Using ldadAdapter As New SqlDataAdapter(lcomCommand)
                        ldsData = New clsDsxContacts
                        ldadAdapter.Fill(ldsData, "xContacts")
                    End Using
                End Using
                lconConnection.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxContacts.GetDataSet: Error retrieving data from table ""xContacts"": " & ex.Message, ex)
        End Try
        Return ldsData

    End Function

    ''' <summary>
    ''' Data-set counterpart of GetDataTableLike. String values use LIKE and other values use =, and
    ''' the whole table is read when no parameters are passed.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsxContacts

        Dim ldsData As clsDsxContacts
        Try
            Dim liParams As New List(Of String)
            Dim lsSelect As String = "SELECT [ContactID], [ContactCode], [ContactPosition], [ContactFirstName], [ContactLastName], [ContactInitials], [ContactPhone1], [ContactPhone2], [ContactMobile], [ContactFax], [ContactEmail], [ContactNote], [ContactIsActive], [SalutationID], [CompanyID], [DepartmentID], [ContactPicture] FROM [xContacts]"

            For Each lspParam As SqlParameter In aspParams
                If Not lspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & lspParam.ParameterName)
                End If
                ' The same runtime-type test as the table variants, so a DBNull or numeric value
                ' is compared with =.
                If TypeOf lspParam.Value Is String Then
                    liParams.Add("[" & lspParam.ParameterName.Trim("@"c) & "] LIKE " & lspParam.ParameterName)
                Else
                    liParams.Add("[" & lspParam.ParameterName.Trim("@"c) & "] = " & lspParam.ParameterName)
                End If
            Next

            If liParams.Count > 0 Then
                lsSelect &= " WHERE " & Join(liParams.ToArray(), " AND ")
            End If

            Using lconConnection As New SqlConnection(gConnectionString)
                lconConnection.Open()

                Using lcomCommand As New SqlCommand(lsSelect, lconConnection)

                    lcomCommand.Parameters.AddRange(aspParams)

                    Using ldadAdapter As New SqlDataAdapter(lcomCommand)
                        ldsData = New clsDsxContacts
                        ' Fills the set's xContacts table, so callers read the rows through that
                        ' table name.
                        ldadAdapter.Fill(ldsData, "xContacts")
                    End Using
                End Using
                lconConnection.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxContacts.GetDataSet: Error retrieving data from table ""xContacts"": " & ex.Message, ex)
        End Try
        Return ldsData

    End Function

End Class
