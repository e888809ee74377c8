' Reads rows of the iRecertificationConnectionToStructure table through a SqlConnection supplied
' by the caller, returning a single typed row, a typed table or a typed data set. Every method
' selects the same four columns. The parameter-array overloads turn each SqlParameter name into a
' WHERE condition joined with AND, and the Like variants switch string values to LIKE. The Sort
' variants append an ORDER BY that CheckedOrderBy must accept first, and SqlDataAdapter does the
' execution and filling. Failures, including rejected parameter names and sort expressions, come
' back as an ApplicationException carrying the method name and the inner exception, except thread
' aborts.
Imports CyrofenInventoryBusinessFramework.Data_Transfer
Imports System.Collections.Generic
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiRecertificationConnectionToStructure

#Region "Get Methods"

  ''' <summary>
  ''' Retrieves a field from a single record in table "iRecertificationConnectionToStructure"
  ''' </summary>
  ''' <param name="scConnection">Opened connection to database</param>
  ''' <param name="aspParams">An arry of SqlParameter objects containing the fields and values to find</param>
  ''' <returns>clsDriRecertificationConnectionToStructure instance.</returns>
  ''' <remarks></remarks>
  Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
                                    ByVal ParamArray aspParams As SqlParameter()) _
                             As clsDriRecertificationConnectionToStructure

    ' Stays Nothing unless a row is found, so Nothing is the not-found result rather than an
    ' error.
    Dim driValue As clsDriRecertificationConnectionToStructure = Nothing

    Try

      ' Holds one condition per parameter; it stays empty when no parameters are passed, which
      ' leaves the query unfiltered.
      Dim lstWhere As New List(Of String)
      Dim strSQL As String = "SELECT [RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive] FROM [iRecertificationConnectionToStructure]"

      ' The parameter name doubles as the column name, so callers must name each parameter after a
      ' column of the table, e.g. @RecertificationConnectionToStructureIsActive.
      For Each spmParam As SqlParameter In aspParams
        ' Validiation: Verify parameter name begins with "@"
        If spmParam.ParameterName.StartsWith("@") = False Then
          ' Thrown inside the Try, so the generic Catch below wraps it: the caller sees an
          ' ApplicationException whose message starts with the method prefix and whose inner
          ' exception holds this text.
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spmParam.ParameterName)
        End If
        ' Trim removes '@' from both ends of the name, so
        ' @RecertificationConnectionToStructureOrder adds
        ' [RecertificationConnectionToStructureOrder] =
        ' @RecertificationConnectionToStructureOrder, and the value itself never enters the SQL
        ' text.
        lstWhere.Add("[" & spmParam.ParameterName.Trim("@"c) & "] = " & spmParam.ParameterName)
      Next

      ' With two parameters the text ends in WHERE [RecertificationConnectionToStructure] =
      ' @RecertificationConnectionToStructure AND [RecertificationConnectionToStructureIsActive] =
      ' @RecertificationConnectionToStructureIsActive; with none, no WHERE is added and every row
      ' qualifies.
      If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")

      Using cmdSelect As New SqlCommand(strSQL, scConnection)
        ' The caller's own SqlParameter objects are attached, not copies; ADO.NET rejects a
        ' parameter that already belongs to another command's collection.
        cmdSelect.Parameters.AddRange(aspParams)

        Using daAdapter As New SqlDataAdapter(cmdSelect)
          Using dtiTable As New clsDtiRecertificationConnectionToStructure
            ' Fill opens the connection itself if it is closed and returns it to its prior state;
            ' the typed table receives the four selected columns.
            daAdapter.Fill(dtiTable)

            ' Without ORDER BY the server returns matches in no guaranteed order, so when several
            ' rows match, which one becomes the result is not fixed.
            If dtiTable.Rows.Count > 0 Then
              ' Only the first row is kept; the table goes out of scope at End Using, and the row
              ' object is what the caller receives.
              driValue = dtiTable.Rows(0)
            End If
          End Using
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      ' Rethrown unchanged so a thread abort is not disguised as an ApplicationException by the
      ' next Catch.
      Throw

    Catch ex As Exception
      ' Wraps every other failure (parameter validation, SQL or connection errors) with the method
      ' and table name, keeping the original as InnerException.
      Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.GetDataRow: " & _
        "Error retrieving data from table ""iRecertificationConnectionToStructure"": " & ex.Message, ex)

    End Try

    Return driValue

  End Function

  ''' <summary>
  ''' Retrieves a field from a single record in table "iRecertificationConnectionToStructure" using LIKE comparision
  ''' </summary>
  ''' <param name="scConnection">Opened connection to database</param>
  ''' <param name="aspParams">An arry of SqlParameter objects containing the fields and values to find</param>
  ''' <returns>clsDriRecertificationConnectionToStructure instance.</returns>
  ''' <remarks></remarks>
  Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, _
                                    ByVal ParamArray aspParams As SqlParameter()) _
                             As clsDriRecertificationConnectionToStructure

    ' Same not-found contract as GetDataRow: Nothing when no row matches.
    Dim driValue As clsDriRecertificationConnectionToStructure = Nothing

    Try

      Dim lstWhere As New List(Of String)
      Dim strSQL As String = "SELECT [RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive] FROM [iRecertificationConnectionToStructure]"

      For Each spmParam As SqlParameter In aspParams
        ' Validiation: Verify parameter name begins with "@"
        If spmParam.ParameterName.StartsWith("@") = False Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spmParam.ParameterName)
        End If
        ' Only values that are Strings use LIKE, so wildcards are the caller's to supply: a value
        ' "Base%" matches entries starting with Base, while a string without % or _ compares much
        ' like equality.
        If TypeOf spmParam.Value Is String Then
          lstWhere.Add("[" & spmParam.ParameterName.Trim("@"c) & "] LIKE " & spmParam.ParameterName)
        Else
          ' Guid, Integer, Boolean and other non-string values, and a Nothing or DBNull value,
          ' fail the TypeOf test and fall back to equality.
          lstWhere.Add("[" & spmParam.ParameterName.Trim("@"c) & "] = " & spmParam.ParameterName)
        End If
      Next

      ' Conditions of both kinds mix freely, e.g. a string name and a Boolean flag give
      ' [RecertificationConnectionToStructure] LIKE ... AND
      ' [RecertificationConnectionToStructureIsActive] = ....
      If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")

      Using cmdSelect As New SqlCommand(strSQL, scConnection)
        cmdSelect.Parameters.AddRange(aspParams)

        Using daAdapter As New SqlDataAdapter(cmdSelect)
          Using dtiTable As New clsDtiRecertificationConnectionToStructure
            daAdapter.Fill(dtiTable)

            If dtiTable.Rows.Count > 0 Then
              ' First of possibly several LIKE matches; with a broad pattern such as "%" this is
              ' whichever row the server returns first.
              driValue = dtiTable.Rows(0)
            End If
          End Using
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.GetDataRow: " & _
        "Error retrieving data from table ""iRecertificationConnectionToStructure"": " & ex.Message, ex)

    End Try

    Return driValue

  End Function

  ''' <summary>
  ''' Retrieves a field from a single record in table "iRecertificationConnectionToStructure"
  ''' </summary>
  ''' <param name="scConnection">Opened connection to database</param>
  ''' <returns>clsDriRecertificationConnectionToStructure instance.</returns>
  ''' <remarks></remarks>
  Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
      ByVal guidRecertificationConnectionToStructureID As Guid) _
                             As clsDriRecertificationConnectionToStructure

    ' Returns Nothing when no row has this ID.
    Dim driValue As clsDriRecertificationConnectionToStructure = Nothing

    Try

      ' The filter column is fixed in the text, so no parameter-name check is needed, unlike the
      ' parameter-array overloads.
      Dim strSQL As String = "SELECT [RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive] FROM [iRecertificationConnectionToStructure] WHERE [RecertificationConnectionToStructureID] = @RecertificationConnectionToStructureID"

      Using cmdSelect As New SqlCommand(strSQL, scConnection)
        ' AddWithValue infers the uniqueidentifier SQL type from the Guid argument.
        cmdSelect.Parameters.AddWithValue("@RecertificationConnectionToStructureID", guidRecertificationConnectionToStructureID)

        Using daAdapter As New SqlDataAdapter(cmdSelect)
          Using dtiTable As New clsDtiRecertificationConnectionToStructure
            daAdapter.Fill(dtiTable)

            If dtiTable.Rows.Count > 0 Then
              driValue = dtiTable.Rows(0)
            End If
          End Using
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.GetDataRow: " & _
        "Error retrieving data from table ""iRecertificationConnectionToStructure"": " & ex.Message, ex)

    End Try

    Return driValue

  End Function

  ''' <summary>
  '''   Retrieves fields from multiple records in table "iRecertificationConnectionToStructure"
  ''' </summary>
  ''' <param name="scConnection">Opened connection to database</param>
  ''' <returns>Standard ADO.NET DataTable.</returns>
  ''' <remarks></remarks>
  Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) _
                                As clsDtiRecertificationConnectionToStructure

    ' Assigned only inside the Try; every path that skips the assignment ends in a throw, so the
    ' Return below never sees an unassigned table.
    Dim dtiTable As clsDtiRecertificationConnectionToStructure

    Try

      ' No WHERE clause, so every row of the table is loaded.
      Dim strSQL As String = "SELECT [RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive] FROM [iRecertificationConnectionToStructure]"
      Using cmdSelect As New SqlCommand(strSQL, scConnection)

        Using daAdapter As New SqlDataAdapter(cmdSelect)
          ' Created inside the adapter's Using but not disposed, because the filled table is
          ' handed to the caller.
          dtiTable = New clsDtiRecertificationConnectionToStructure
          daAdapter.Fill(dtiTable)
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.GetDataTable: " & _
        "Error retrieving data from table ""iRecertificationConnectionToStructure"": " & ex.Message, ex)

    End Try

    Return dtiTable

  End Function

  ''' <summary>
  '''   Retrieves fields from multiple records in table "iRecertificationConnectionToStructure"
  ''' </summary>
  ''' <param name="strOrderBy">String containing the field to order the records by</param>
  ''' <param name="scConnection">Opened connection to database</param>
  ''' <returns>Standard ADO.NET DataTable.</returns>
  ''' <remarks></remarks>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) _
                                As clsDtiRecertificationConnectionToStructure

    Dim dtiTable As clsDtiRecertificationConnectionToStructure

    Try

      ' CheckedOrderBy runs before the command exists; a rejected expression throws here and is
      ' wrapped by the Catch below. It checks only the shape, so an unknown column name passes it
      ' and fails when the server runs the query, which is wrapped the same way.
      Dim strSQL As String = "SELECT [RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive] FROM [iRecertificationConnectionToStructure] ORDER BY " & CheckedOrderBy(strOrderBy)
      Using cmdSelect As New SqlCommand(strSQL, scConnection)

        Using daAdapter As New SqlDataAdapter(cmdSelect)
          dtiTable = New clsDtiRecertificationConnectionToStructure
          daAdapter.Fill(dtiTable)
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.GetDataTable: " & _
        "Error retrieving data from table ""iRecertificationConnectionToStructure"": " & ex.Message, ex)

    End Try

    Return dtiTable

  End Function

  ''' <summary>
  ''' Retrieves fields from multiple records in table "iRecertificationConnectionToStructure"
  ''' </summary>
  ''' <param name="scConnection">Opened connection to database</param>
  ''' <param name="aspParams">An arry of SqlParameter objects containing the fields and values to find</param>
  ''' <returns>Standard ADO.NET DataTable.</returns>
  ''' <remarks></remarks>
  Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
                                      ByVal ParamArray aspParams As SqlParameter()) _
                                    As clsDtiRecertificationConnectionToStructure

    ' Assigned only inside the Try, as in the parameterless overload.
    Dim dtiTable As clsDtiRecertificationConnectionToStructure

    Try

      Dim lstWhere As New List(Of String)
      Dim strSQL As String = "SELECT [RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive] FROM [iRecertificationConnectionToStructure]"

      For Each spmParam As SqlParameter In aspParams
        ' Validiation: Verify parameter name begins with "@"
        If spmParam.ParameterName.StartsWith("@") = False Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spmParam.ParameterName)
        End If
        ' Same name-to-column mapping as GetDataRow, but all rows that satisfy every condition are
        ' returned, and the table is empty when none do.
        lstWhere.Add("[" & spmParam.ParameterName.Trim("@"c) & "] = " & spmParam.ParameterName)
      Next

      If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")

      Using cmdSelect As New SqlCommand(strSQL, scConnection)
        cmdSelect.Parameters.AddRange(aspParams)

        Using daAdapter As New SqlDataAdapter(cmdSelect)
          dtiTable = New clsDtiRecertificationConnectionToStructure
          daAdapter.Fill(dtiTable)
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.GetDataTable: " & _
        "Error retrieving data from table ""iRecertificationConnectionToStructure"": " & ex.Message, ex)

    End Try

    Return dtiTable

  End Function

  ''' <summary>
  '''   Retrieves fields from multiple records in table "iRecertificationConnectionToStructure"
  ''' </summary>
  ''' <param name="strOrderBy">String containing the field to order the records by</param>
  ''' <param name="scConnection">Opened connection to database</param>
  ''' <param name="aspParams">An arry of SqlParameter objects containing the fields and values to find</param>
  ''' <returns>Standard ADO.NET DataTable.</returns>
  ''' <remarks></remarks>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
                                      ByVal ParamArray aspParams As SqlParameter()) _
                                    As clsDtiRecertificationConnectionToStructure

    Dim dtiTable As clsDtiRecertificationConnectionToStructure

    Try

      Dim lstWhere As New List(Of String)
      Dim strSQL As String = "SELECT [RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive] FROM [iRecertificationConnectionToStructure]"

      For Each spmParam As SqlParameter In aspParams
        ' Validiation: Verify parameter name begins with "@"
        If spmParam.ParameterName.StartsWith("@") = False Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spmParam.ParameterName)
        End If
        lstWhere.Add("[" & spmParam.ParameterName.Trim("@"c) & "] = " & spmParam.ParameterName)
      Next

      ' The WHERE conditions must be in place before ORDER BY is appended, since SQL requires
      ' ORDER BY after the WHERE clause.
      If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
      ' For example, "[RecertificationConnectionToStructureOrder] DESC" makes the query end in
      ' ORDER BY [RecertificationConnectionToStructureOrder] DESC; the sort text is concatenated,
      ' not parameterized, which is why it is checked first.
      strSQL &= " ORDER BY " & CheckedOrderBy(strOrderBy)

      Using cmdSelect As New SqlCommand(strSQL, scConnection)
        cmdSelect.Parameters.AddRange(aspParams)

        Using daAdapter As New SqlDataAdapter(cmdSelect)
          dtiTable = New clsDtiRecertificationConnectionToStructure
          daAdapter.Fill(dtiTable)
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.GetDataTable: " & _
        "Error retrieving data from table ""iRecertificationConnectionToStructure"": " & ex.Message, ex)

    End Try

    Return dtiTable

  End Function

  ''' <summary>
  ''' Retrieves fields from multiple records in table "iRecertificationConnectionToStructure" using LIKE comparision
  ''' </summary>
  ''' <param name="scConnection">Opened connection to database</param>
  ''' <param name="aspParams">An arry of SqlParameter objects containing the fields and values to find</param>
  ''' <returns>Standard ADO.NET DataTable.</returns>
  ''' <remarks></remarks>
  Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, _
                                      ByVal ParamArray aspParams As SqlParameter()) _
                                    As clsDtiRecertificationConnectionToStructure

    Dim dtiTable As clsDtiRecertificationConnectionToStructure

    Try

      Dim lstWhere As New List(Of String)
      Dim strSQL As String = "SELECT [RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive] FROM [iRecertificationConnectionToStructure]"

      For Each spmParam As SqlParameter In aspParams
        ' Validiation: Verify parameter name begins with "@"
        If spmParam.ParameterName.StartsWith("@") = False Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spmParam.ParameterName)
        End If
        ' Same type-driven choice between LIKE and = as GetDataRowLike, but every match is
        ' returned instead of only the first.
        If TypeOf spmParam.Value Is String Then
          lstWhere.Add("[" & spmParam.ParameterName.Trim("@"c) & "] LIKE " & spmParam.ParameterName)
        Else
          lstWhere.Add("[" & spmParam.ParameterName.Trim("@"c) & "] = " & spmParam.ParameterName)
        End If
      Next

      If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")

      Using cmdSelect As New SqlCommand(strSQL, scConnection)
        cmdSelect.Parameters.AddRange(aspParams)

        Using daAdapter As New SqlDataAdapter(cmdSelect)
          dtiTable = New clsDtiRecertificationConnectionToStructure
          daAdapter.Fill(dtiTable)
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.GetDataTable: " & _
        "Error retrieving data from table ""iRecertificationConnectionToStructure"": " & ex.Message, ex)

    End Try

    Return dtiTable

  End Function

  ''' <summary>
  ''' Retrieves fields from multiple records in table "iRecertificationConnectionToStructure" using LIKE comparision and ordering
  ''' </summary>
  ''' <param name="strOrderBy">String containing the field to order the records by</param>
  ''' <param name="scConnection">Opened connection to database</param>
  ''' <param name="aspParams">An arry of SqlParameter objects containing the fields and values to find</param>
  ''' <returns>Standard ADO.NET DataTable.</returns>
  ''' <remarks></remarks>
  Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
                                      ByVal ParamArray aspParams As SqlParameter()) _
                                    As clsDtiRecertificationConnectionToStructure

    Dim dtiTable As clsDtiRecertificationConnectionToStructure

    Try

      Dim lstWhere As New List(Of String)
      Dim strSQL As String = "SELECT [RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive] FROM [iRecertificationConnectionToStructure]"

      For Each spmParam As SqlParameter In aspParams
        ' Validiation: Verify parameter name begins with "@"
        If spmParam.ParameterName.StartsWith("@") = False Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spmParam.ParameterName)
        End If
        ' The choice between LIKE and = is made per parameter from the runtime type of its value.
        If TypeOf spmParam.Value Is String Then
          lstWhere.Add("[" & spmParam.ParameterName.Trim("@"c) & "] LIKE " & spmParam.ParameterName)
        Else
          lstWhere.Add("[" & spmParam.ParameterName.Trim("@"c) & "] = " & spmParam.ParameterName)
        End If
      Next

      If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
      ' Appended after the conditions; with a LIKE filter and
      ' "RecertificationConnectionToStructure ASC" the query ends in LIKE
      ' @RecertificationConnectionToStructure ORDER BY RecertificationConnectionToStructure ASC.
      strSQL &= " ORDER BY " & CheckedOrderBy(strOrderBy)
      Using cmdSelect As New SqlCommand(strSQL, scConnection)
        cmdSelect.Parameters.AddRange(aspParams)

        Using daAdapter As New SqlDataAdapter(cmdSelect)
          dtiTable = New clsDtiRecertificationConnectionToStructure
          daAdapter.Fill(dtiTable)
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.GetDataTable: " & _
        "Error retrieving data from table ""iRecertificationConnectionToStructure"": " & ex.Message, ex)

    End Try

    Return dtiTable

  End Function

  ''' <summary>
  ''' Retrieves fields from multiple records in table "iRecertificationConnectionToStructure"
  ''' </summary>
  ''' <param name="scConnection">Opened connection to database</param>
  ''' <returns>Standard ADO.NET DataTable.</returns>
  ''' <remarks></remarks>
  Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
      ByVal guidRecertificationConnectionToStructureID As Guid) _
                                As clsDtiRecertificationConnectionToStructure

    Dim dtiTable As clsDtiRecertificationConnectionToStructure

    Try

      ' Same filter as the Guid overload of GetDataRow, but the caller gets the whole table, which
      ' is empty when the ID is not found.
      Dim strSQL As String = "SELECT [RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive] FROM [iRecertificationConnectionToStructure] WHERE [RecertificationConnectionToStructureID] = @RecertificationConnectionToStructureID"
      Using cmdSelect As New SqlCommand(strSQL, scConnection)
        cmdSelect.Parameters.AddWithValue("@RecertificationConnectionToStructureID", guidRecertificationConnectionToStructureID)

        Using daAdapter As New SqlDataAdapter(cmdSelect)
          dtiTable = New clsDtiRecertificationConnectionToStructure
          daAdapter.Fill(dtiTable)
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.GetDataTable: " & _
        "Error retrieving data from table ""iRecertificationConnectionToStructure"": " & ex.Message, ex)

    End Try

    Return dtiTable

  End Function

  ''' <summary>
  '''   Retrieves fields from multiple records in table "iRecertificationConnectionToStructure"
  ''' </summary>
  ''' <param name="strOrderBy">String containing the field to order the records by</param>
  ''' <param name="scConnection">Opened connection to database</param>
  ''' <returns>Standard ADO.NET DataTable.</returns>
  ''' <remarks></remarks>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
      ByVal guidRecertificationConnectionToStructureID As Guid) _
                                As clsDtiRecertificationConnectionToStructure

    Dim dtiTable As clsDtiRecertificationConnectionToStructure

    Try

      ' ORDER BY follows the fixed WHERE clause, so it affects the result only when more than one
      ' row carries the ID.
      Dim strSQL As String = "SELECT [RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive] FROM [iRecertificationConnectionToStructure] WHERE [RecertificationConnectionToStructureID] = @RecertificationConnectionToStructureID ORDER BY " & CheckedOrderBy(strOrderBy)
      Using cmdSelect As New SqlCommand(strSQL, scConnection)
        cmdSelect.Parameters.AddWithValue("@RecertificationConnectionToStructureID", guidRecertificationConnectionToStructureID)

        Using daAdapter As New SqlDataAdapter(cmdSelect)
          dtiTable = New clsDtiRecertificationConnectionToStructure
          daAdapter.Fill(dtiTable)
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.GetDataTable: " & _
        "Error retrieving data from table ""iRecertificationConnectionToStructure"": " & ex.Message, ex)

    End Try

    Return dtiTable

  End Function

  ''' <summary>
  ''' Retrieves fields from multiple records in table "iRecertificationConnectionToStructure"
  ''' </summary>
  ''' <param name="scConnection">Opened connection to database</param>
  ''' <returns>Standard ADO.NET DataSet.</returns>
  ''' <remarks></remarks>
  Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) _
                                As clsDsiRecertificationConnectionToStructure

    ' Assigned only inside the Try, like the table-returning methods.
    Dim dsiSet As clsDsiRecertificationConnectionToStructure

    Try

      Dim strSQL As String = "SELECT [RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive] FROM [iRecertificationConnectionToStructure]"
      Using cmdSelect As New SqlCommand(strSQL, scConnection)

        Using daAdapter As New SqlDataAdapter(cmdSelect)
          dsiSet = New clsDsiRecertificationConnectionToStructure
          ' Rows go into the data set's table named iRecertificationConnectionToStructure; the
          ' adapter uses that table if the typed set already defines it and creates it otherwise.
          daAdapter.Fill(dsiSet, "iRecertificationConnectionToStructure")
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.GetDataSet: " & _
        "Error retrieving data from table ""iRecertificationConnectionToStructure"": " & ex.Message, ex)

    End Try

    Return dsiSet

  End Function

  ''' <summary>
  ''' Verifies that a sort expression holds only column names, each optionally followed by ASC or DESC
  ''' </summary>
  ''' <param name="strOrderBy">String containing the field to order the records by</param>
  ''' <returns>The unchanged sort expression.</returns>
  ''' <remarks></remarks>
  Private Shared Function CheckedOrderBy(ByVal strOrderBy As String) As String
    ' Splitting on commas tests each sort key separately:
    ' "[RecertificationConnectionToStructureOrder] DESC, RecertificationConnectionToStructure"
    ' gives two items, and both must pass.
    For Each strItem As String In Split(strOrderBy, ",")
      ' Each item must be one run of word characters, optionally in brackets and optionally
      ' followed by ASC or DESC in any letter case, with surrounding whitespace allowed. Spaces
      ' inside a name, dots, parentheses, semicolons and quotes all fail, and so does an empty
      ' item, so "" or a trailing comma throws.
      If Not Regex.IsMatch(strItem, "^\s*\[?\w+\]?(\s+(ASC|DESC))?\s*$", RegexOptions.IgnoreCase) Then
        ' Thrown inside the calling method's Try, so it reaches the caller wrapped in that
        ' method's ApplicationException.
        Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
      End If
    Next
    ' Returned unchanged, not normalized, so whitespace and letter case reach the SQL exactly as
    ' given.
    Return strOrderBy
  End Function

#End Region

End Class
