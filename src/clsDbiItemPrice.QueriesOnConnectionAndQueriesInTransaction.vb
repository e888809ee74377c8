Option Strict On
Option Explicit On
Option Infer Off

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Threading
Imports CyrofenInventoryBusinessFramework

  Partial Friend NotInheritable Class clsDbiItemPrice

#Region "Methods - GetDataSet"

#Region "Methods - GetDataSet - Parameterless"

#Region "Methods - GetDataSet - Parameterless: Load all records "

    ''' <summary>
    ''' Populates and returns a typed dataset containing the records 
    ''' FROM [iItemPrice] table having the specified primary key, sorted 
    ''' by a specified field.
    ''' </summary>
    ''' <param name="strOrderBy">A string containing the SQL ORDER BY 
    ''' expression (e.g. "ItemPriceID ASC").</param>
    ''' <returns>A populated clsDsiItemPrice dataset.</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                           ByVal scConnection As SqlConnection, _
                                           ByVal lngItemPriceID As Int64) As clsDsiItemPrice

      ' DECLARE local variables
      Dim strSQL As String                      ' SQL string
      Dim dsiItemPrice As clsDsiItemPrice       ' Dataset

        ' Every failure path below throws, so the Return at the end runs only after Fill has
        ' completed. strOrderBy is checked inside this Try, so a null or rejected sort string
        ' reaches the caller as an ApplicationException with the ArgumentException as its
        ' InnerException.
        Try

            ' SET sql query to pull all items for one type
            strSQL = "SELECT [ItemPriceID], [ItemID], [ItemPriceEffectiveDate], " & _
                "[ItemCost], [ItemAverageCost], " & _
                "[ItemSalePrice], [ItemSalePriceLevel1], [ItemSalePriceLevel2], " & _
                "[ItemSalePriceLevel3], [ItemSalePriceLevel4], [ItemSalePriceLevel5], " & _
                "[ItemPriceEffective] FROM [iItemPrice] WHERE [ItemPriceID] = @ItemPriceID" & _
                " ORDER BY " & ComposeItemPriceOrderBy(strOrderBy)

            ' INSTANTIATE a new SqlCommand
            Using scmSelect As New SqlCommand(strSQL, scConnection)

                ' DECLARE and ADD parameters
                scmSelect.Parameters.AddWithValue("@ItemPriceID", lngItemPriceID)

                ' INSTANTIATE new SqlDataAdapter
                Using sdaSelect As New SqlDataAdapter(scmSelect)

                    ' INSTANTIATE new DataSet
                    dsiItemPrice = New clsDsiItemPrice

                    ' POPULATE DataSet
                    sdaSelect.Fill(dsiItemPrice, "iItemPrice")

                End Using

            End Using

        Catch ex As ThreadAbortException
            ' DON'T LOG Exception
            Throw

        Catch ex As Exception    ' Failure
            ' WRAP Exception
            Throw New ApplicationException("clsDbiItemPrice.GetDataSet: " _
              & "Error retrieving data from table ""iItemPrice"": " _
              & ex.Message, ex)

        End Try

        ' RETURN success
        Return dsiItemPrice

    End Function ' GetDataSetSort()

#End Region ' Methods - GetDataSet - Parameterless: Load all records

#End Region ' Methods - GetDataSet - Parameterless

#Region "Methods - GetDataSet - Parameterization"

#Region "Methods - GetDataSet - Parameterization - Load by Key"

    ''' <summary>
    ''' Populates and returns a typed dataset containing all records 
    ''' FROM [iItemPrice] table
    ''' having the specified primary key.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection for the 
    ''' DataAdapter.</param>
    ''' <returns>A populated typed dataset.</returns>
    Friend Shared Function GetRecord( _
      ByVal scConnection As SqlConnection, _
      ByVal lngItemPriceID As Int64) As clsDsiItemPrice

      ' DECLARE local variables
      Dim strSQL As String                      ' SQL string
      ' AddWithValue with an Int64 value sends @ItemPriceID as bigint.
      Dim dsiItemPrice As clsDsiItemPrice       ' Dataset

        ' The ThreadAbortException catch must stay above the general catch. If the order were
        ' swapped, the abort would be wrapped in an ApplicationException, and the runtime
        ' re-raises an abort at the end of any catch anyway.
        Try

            ' SET sql query to pull all items for one type
            strSQL = "SELECT [ItemPriceID], [ItemID], [ItemPriceEffectiveDate], " & _
                "[ItemCost], [ItemAverageCost], " & _
                "[ItemSalePrice], [ItemSalePriceLevel1], [ItemSalePriceLevel2], " & _
                "[ItemSalePriceLevel3], [ItemSalePriceLevel4], [ItemSalePriceLevel5], " & _
                "[ItemPriceEffective] FROM [iItemPrice] WHERE [ItemPriceID] = @ItemPriceID"

            ' INSTANTIATE a new SqlCommand
            Using scmSelect As New SqlCommand(strSQL, scConnection)

                ' DECLARE and ADD parameters
                scmSelect.Parameters.AddWithValue("@ItemPriceID", lngItemPriceID)

                ' INSTANTIATE new SqlDataAdapter
                Using sdaSelect As New SqlDataAdapter(scmSelect)

                    ' INSTANTIATE new DataSet
                    dsiItemPrice = New clsDsiItemPrice

                    ' POPULATE DataSet
                    sdaSelect.Fill(dsiItemPrice, "iItemPrice")

                End Using

            End Using

        Catch ex As ThreadAbortException
            ' DON'T LOG Exception
            Throw

        Catch ex As Exception    ' Failure
            ' WRAP Exception
            Throw New ApplicationException("clsDbiItemPrice.GetRecord: " _
              & "Error retrieving data from table ""iItemPrice"": " _
              & ex.Message, ex)

        End Try

        ' RETURN success
        Return dsiItemPrice

    End Function ' GetRecord()

#End Region ' Methods - GetDataSet - Parameterization: Load by Key

#Region "Methods - GetDataSet - Parameterization: Exact Match"

    ''' <summary>
    ''' Populates and returns a typed dataset containing all records 
    ''' FROM [iItemPrice] table meeting 
    ''' specified criteria.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection for the 
    ''' DataAdapter.</param>
    ''' <param name="aspParams">An array of SqlParameter (WHERE clause 
    ''' criteria).</param>
    ''' <returns>A populated typed dataset.</returns>
    ''' <remarks>This method is NULL-safe for aspParams parameters.</remarks>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, _
                                     ByVal ParamArray aspParams() As SqlParameter) _
                                     As clsDsiItemPrice

      ' DECLARE local variables
      Dim asCondition As List(Of String)         ' ArrayList
      Dim spParam As SqlParameter               ' SqlParameter
      Dim strSQL As String                      ' SQL string
      ' Fill(dataset, "iItemPrice") fills the table of that name already in the dataset. If no
      ' table has that name, Fill adds a new untyped one.
      Dim dsiItemPrice As clsDsiItemPrice       ' Dataset

        ' An empty aspParams adds no condition, so the query returns every row of [iItemPrice].
        Try

            ' INSTANTIATE ArrayList
            asCondition = New List(Of String)

            ' SET SELECT clause
            strSQL = "SELECT [ItemPriceID], [ItemID], [ItemPriceEffectiveDate], " & _
                "[ItemCost], [ItemAverageCost], " & _
                "[ItemSalePrice], [ItemSalePriceLevel1], [ItemSalePriceLevel2], " & _
                "[ItemSalePriceLevel3], [ItemSalePriceLevel4], [ItemSalePriceLevel5], " & _
                "[ItemPriceEffective] FROM [iItemPrice]"

            ' FOR each supplied parameter...
            With asCondition
              For Each spParam In aspParams

                ' The column name is the parameter name with its '@' removed, so each parameter
                ' must be named after an [iItemPrice] column. For example, @ItemID yields
                ' "[ItemID] = @ItemID".
                If Not spParam.ParameterName.StartsWith("@") Then
                  ' This throw is inside the Try, so the catch below rethrows it wrapped in a
                  ' second ApplicationException with this message as the inner one.
                  Throw New ApplicationException("Parameter name missing leading '@'. " & _
                    "Parameter: " & spParam.ParameterName)
                End If

                ' ...ADD a condition for it
                .Add("[" & spParam.ParameterName.Trim("@"c) & _
                  "] = " & spParam.ParameterName)

              Next ' For Each spParam
            End With ' asCondition

            ' COMPOSE SQL SELECT statement
            If asCondition.Count > 0 Then
              ' Conditions are joined with AND, so a row must match every parameter. The same
              ' SqlParameter objects are then added to the command. A parameter can belong to only
              ' one collection at a time, so callers create new parameter objects for each call.
              strSQL = strSQL & " WHERE " & Join(asCondition.ToArray(), " AND ")
            End If

            ' INSTANTIATE new command
            Using scmSelect As New SqlCommand(strSQL, scConnection)

                ' ADD parameters
                scmSelect.Parameters.AddRange(aspParams)

                ' INSTANTIATE new SqlDataAdapter
                Using sdaSelect As New SqlDataAdapter(scmSelect)

                    ' INSTANTIATE new DataSet
                    dsiItemPrice = New clsDsiItemPrice

                    ' POPULATE DataSet
                    sdaSelect.Fill(dsiItemPrice, "iItemPrice")

                End Using

            End Using

        Catch ex As ThreadAbortException
            ' DON'T LOG Exception
            Throw

        Catch ex As Exception    ' Failure
            ' WRAP Exception
            Throw New ApplicationException("clsDbiItemPrice.GetRecord: " _
              & "Error retrieving data from table ""iItemPrice"": " _
              & ex.Message, ex)

        End Try

        ' RETURN success
        Return dsiItemPrice

    End Function ' GetRecord()

#End Region ' Methods - GetDataSet - Parameterization: Exact Match

#Region "Methods - GetDataSet - Parameterization: Fuzzy Match"

    ''' <summary>
    ''' Populates and returns a typed dataset containing all records 
    ''' FROM [iItemPrice] table meeting 
    ''' specified search criteria.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection for the 
    ''' DataAdapter.</param>
    ''' <param name="aspParams">An array of SqlParameter (LIKE clause 
    ''' criteria).</param>
    ''' <returns>A populated typed dataset.</returns>
    ''' <remarks>This method is NULL-safe for aspParams parameters.</remarks>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, _
                                       ByVal ParamArray aspParams() As SqlParameter) _
                                       As clsDsiItemPrice

      ' DECLARE local variables
      Dim asCondition As List(Of String)         ' ArrayList
      Dim spParam As SqlParameter               ' SqlParameter
      Dim strSQL As String                      ' SQL string
      ' A string with no wildcards still goes through LIKE, and any %, _ or [ in it is read as
      ' pattern syntax, not as literal text.
      Dim dsiItemPrice As clsDsiItemPrice       ' Dataset

        Try

            ' INSTANTIATE a new ArrayList
            asCondition = New List(Of String)

            ' SET SELECT clause
            strSQL = "SELECT [ItemPriceID], [ItemID], [ItemPriceEffectiveDate], " & _
                "[ItemCost], [ItemAverageCost], " & _
                "[ItemSalePrice], [ItemSalePriceLevel1], [ItemSalePriceLevel2], " & _
                "[ItemSalePriceLevel3], [ItemSalePriceLevel4], [ItemSalePriceLevel5], " & _
                "[ItemPriceEffective] FROM [iItemPrice]"

            ' FOR each supplied parameter...
            With asCondition
              For Each spParam In aspParams

                ' The '@' check runs before the condition is built, because the condition takes
                ' its column name from the parameter name.
                If Not spParam.ParameterName.StartsWith("@") Then
                  Throw New ApplicationException("Parameter name missing leading '@'. " & _
                    "Parameter: " & spParam.ParameterName)
                End If
                ' Only String values become LIKE patterns; the caller supplies any % or _
                ' wildcards. Values of every other type, including DBNull, use an equality test.
                If TypeOf spParam.Value Is String Then

                  ' ...ADD a condition for it
                  .Add("[" & spParam.ParameterName.Trim("@"c) & _
                    "] LIKE " & spParam.ParameterName)

                Else

                  ' ...ADD a condition for it
                  .Add("[" & spParam.ParameterName.Trim("@"c) & _
                    "] = " & spParam.ParameterName)

                End If

              Next ' For Each spParam
            End With ' asCondition

            ' COMPOSE SQL SELECT statement
            If asCondition.Count > 0 Then
              ' A mix is allowed. For example, @ItemID = 7 together with a string parameter gives
              ' "[ItemID] = @ItemID AND [Name] LIKE @Name".
              strSQL = strSQL & " WHERE " & Join(asCondition.ToArray(), " AND ")
            End If

            ' INSTANTIATE new command
            Using scmSelect As New SqlCommand(strSQL, scConnection)

                ' ADD parameters
                scmSelect.Parameters.AddRange(aspParams)

                ' INSTANTIATE new SqlDataAdapter
                Using sdaSelect As New SqlDataAdapter(scmSelect)

                    ' INSTANTIATE new DataSet
                    dsiItemPrice = New clsDsiItemPrice

                    ' POPULATE DataSet
                    sdaSelect.Fill(dsiItemPrice, "iItemPrice")

                End Using

            End Using

        Catch ex As ThreadAbortException
            ' DON'T LOG Exception
            Throw

        Catch ex As Exception    ' Failure
            ' WRAP Exception
            Throw New ApplicationException("clsDbiItemPrice.GetRecord: " _
                & "Error retrieving data from table ""iItemPrice"": " _
                & ex.Message, ex)

        End Try

        ' RETURN success
        Return dsiItemPrice

    End Function ' GetRecordLike()

#End Region ' Methods - GetDataSet - Parameterization: Fuzzy Match

#End Region ' Methods - GetDataSet - Parameterization

#End Region ' Methods - GetDataSet

#Region "Methods - GetDataRow"

#Region "Methods - GetDataRow - Parameterless: Load all records "

    ''' <summary>
    ''' Populates and returns the first row in a typed datatable containing 
    ''' all records FROM [iItemPrice] table.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection for the 
    ''' DataAdapter.</param>
    ''' <returns>A populated typed datarow.</returns>
    ''' <remarks>If no records exist, then Nothing is returned.</remarks>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction) As clsDbiItemPrice.clsDriItemPrice

      ' DECLARE local variables
      Dim dridetail As clsDbiItemPrice.clsDriItemPrice = Nothing ' DataRow
      ' The whole table is transferred and loaded, only for the first row to be kept.
      Dim strSQL As String                             ' SQL string

        ' stTransaction must belong to scConnection, and it must be passed if that connection has
        ' a pending local transaction. Otherwise executing the command throws, and the catch below
        ' wraps it.
        Try

            ' SET sql query to pull all items for one type
            strSQL = "SELECT [ItemPriceID], [ItemID], [ItemPriceEffectiveDate], " & _
                "[ItemCost], [ItemAverageCost], " & _
                "[ItemSalePrice], [ItemSalePriceLevel1], [ItemSalePriceLevel2], " & _
                "[ItemSalePriceLevel3], [ItemSalePriceLevel4], [ItemSalePriceLevel5], " & _
                "[ItemPriceEffective] FROM [iItemPrice]"

            ' INSTANTIATE a new SqlCommand
            Using scmSelect As New SqlCommand(strSQL, scConnection, stTransaction)

                ' INSTANTIATE new SqlDataAdapter
                Using sdaSelect As New SqlDataAdapter(scmSelect)

                    ' INSTANTIATE new DataSet
                    Using dtiDetail As New clsDbiItemPrice.clsDtiItemPrice

                        ' POPULATE DataSet
                        sdaSelect.Fill(dtiDetail)

                        ' POPULATE row (if row exists)
                        If dtiDetail.Rows.Count > 0 Then
                            ' Without an ORDER BY, the first row is whichever row SQL Server sends
                            ' first, so with several rows which one is returned is not defined.
                            ' Checking Count first returns Nothing for an empty table instead of
                            ' raising an index error. The CType relies on the typed table
                            ' producing clsDriItemPrice rows.
                            dridetail = CType(dtiDetail.Rows(0), clsDbiItemPrice.clsDriItemPrice)
                        End If

                    End Using ' detail

                End Using ' sdaSelect

            End Using ' scmSelect

        Catch ex As ThreadAbortException
            ' DON'T LOG Exception
            Throw

        Catch ex As Exception    ' Failure
            ' WRAP Exception
            Throw New ApplicationException("clsDbiItemPrice.GetDataRow: " _
              & "Error retrieving data from table ""iItemPrice"": " _
              & ex.Message, ex)

        End Try

        ' RETURN row if exists, else return Nothing
        Return dridetail

    End Function ' GetDataRow()

#End Region ' Methods - GetDataRow - Parameterless: Load all records

#Region "Methods - GetDataRow - Parameterization"

#Region "Methods - GetDataRow - Parameterization: Exact Match"

    ''' <summary>
    ''' Populates and returns the first row in a typed datatable 
    ''' containing all records FROM [iItemPrice] table 
    ''' meeting specified criteria.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection for the 
    ''' DataAdapter.</param>
    ''' <param name="aspParams">An array of SqlParameter (WHERE clause 
    ''' criteria).</param>
    ''' <returns>A populated typed datarow.</returns>
    ''' <remarks>This method is NULL-safe for aspParams parameters. If 
    ''' no records exist, then Nothing is returned.</remarks>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction, _
      ByVal ParamArray aspParams() As SqlParameter) _
      As clsDbiItemPrice.clsDriItemPrice

      ' DECLARE local variables
      Dim dridetail As clsDbiItemPrice.clsDriItemPrice = Nothing ' DataRow
      Dim asCondition As List(Of String)              ' ArrayList
      Dim spParam As SqlParameter                     ' SqlParameter
      ' dridetail starts as Nothing, which is the result when no row matches.
      Dim strSQL As String                            ' SQL string

        ' As with GetRecord, an empty aspParams means no WHERE clause, and the first row of the
        ' whole table is returned.
        Try

            ' INSTANTIATE a new ArrayList
            asCondition = New List(Of String)

            ' SET SELECT clause
            strSQL = "SELECT [ItemPriceID], [ItemID], [ItemPriceEffectiveDate], " & _
                "[ItemCost], [ItemAverageCost], " & _
                "[ItemSalePrice], [ItemSalePriceLevel1], [ItemSalePriceLevel2], " & _
                "[ItemSalePriceLevel3], [ItemSalePriceLevel4], [ItemSalePriceLevel5], " & _
                "[ItemPriceEffective] FROM [iItemPrice]"

            ' FOR each supplied parameter...
            With asCondition
                For Each spParam In aspParams

                    ' The '@' rule holds because the column name is the parameter name without its
                    ' '@'. For example, @ItemPriceID filters [ItemPriceID].
                    If Not spParam.ParameterName.StartsWith("@") Then
                        Throw New ApplicationException("Parameter name missing leading '@'. " & _
                          "Parameter: " & spParam.ParameterName)
                    End If

                    ' ...ADD a condition for it
                    .Add("[" & spParam.ParameterName.Trim("@"c) & _
                      "] = " & spParam.ParameterName)

                Next ' For Each spParam

            End With ' asCondition

            ' COMPOSE SQL SELECT statement
            If asCondition.Count > 0 Then
                ' Several matching rows are not an error; only the first one read is kept.
                strSQL = strSQL & " WHERE " & Join(asCondition.ToArray(), " AND ")
            End If

            ' INSTANTIATE new command
            Using scmSelect As New SqlCommand(strSQL, scConnection, stTransaction)

                ' ADD parameters
                scmSelect.Parameters.AddRange(aspParams)

                ' INSTANTIATE new SqlDataAdapter
                Using sdaSelect As New SqlDataAdapter(scmSelect)

                    ' INSTANTIATE new DataSet
                    Using dtiDetail As New clsDbiItemPrice.clsDtiItemPrice

                        ' POPULATE DataSet
                        sdaSelect.Fill(dtiDetail)

                        ' POPULATE row (if row exists)
                        If dtiDetail.Rows.Count > 0 Then
                            ' When several rows match, the row returned is not fixed, because no
                            ' ORDER BY is applied.
                            dridetail = CType(dtiDetail.Rows(0), clsDbiItemPrice.clsDriItemPrice)
                        End If

                    End Using ' dataset detail

                End Using ' sdaSelect

            End Using ' scmSelect

        Catch ex As ThreadAbortException
            ' DON'T LOG Exception
            Throw

        Catch ex As Exception    ' Failure
            ' WRAP Exception
            Throw New ApplicationException("clsDbiItemPrice.GetDataRow: " _
              & "Error retrieving data from table ""iItemPrice"": " _
              & ex.Message, ex)

        End Try

        ' RETURN row if exists, else return Nothing
        Return dridetail

    End Function ' GetDataRow()

#End Region ' Methods - GetDataRow - Parameterization: Exact Match

#Region "Methods - GetDataRow - Parameterization: Fuzzy Match"

    ''' <summary>
    ''' Populates and returns the first row in a typed datatable 
    ''' containing all records FROM [iItemPrice] table 
    ''' meeting specified search criteria.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection for the 
    ''' DataAdapter.</param>
    ''' <param name="aspParams">An array of SqlParameter (LIKE clause 
    ''' criteria).</param>
    ''' <returns>A populated typed datarow.</returns>
    ''' <remarks>This method is NULL-safe for aspParams parameters. If 
    ''' no records exist, then Nothing is returned.</remarks>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction, _
      ByVal ParamArray aspParams() As SqlParameter) _
      As clsDbiItemPrice.clsDriItemPrice

      ' DECLARE local variables
      Dim dridetail As clsDbiItemPrice.clsDriItemPrice = Nothing ' DataRow
      Dim asCondition As List(Of String)              ' ArrayList
      Dim spParam As SqlParameter                     ' SqlParameter
      ' The result is Nothing when no row matches the combined LIKE and equality conditions.
      Dim strSQL As String                            ' SQL string

        ' The transaction rules for stTransaction are the same as for the other GetDataRow
        ' overloads.
        Try

            ' INSTANTIATE a new ArrayList
            asCondition = New List(Of String)

            ' SET SELECT clause
            strSQL = "SELECT [ItemPriceID], [ItemID], [ItemPriceEffectiveDate], " & _
                "[ItemCost], [ItemAverageCost], " & _
                "[ItemSalePrice], [ItemSalePriceLevel1], [ItemSalePriceLevel2], " & _
                "[ItemSalePriceLevel3], [ItemSalePriceLevel4], [ItemSalePriceLevel5], " & _
                "[ItemPriceEffective] FROM [iItemPrice]"

            ' FOR each supplied parameter...
            With asCondition
                For Each spParam In aspParams

                    If Not spParam.ParameterName.StartsWith("@") Then
                        Throw New ApplicationException("Parameter name missing leading '@'. " & _
                          "Parameter: " & spParam.ParameterName)
                    End If
                    ' A string value is compared with LIKE, so "A%" matches every value beginning
                    ' with A. Values of other types are compared with equality.
                    If TypeOf spParam.Value Is String Then

                        ' ...ADD a condition for it
                        .Add("[" & spParam.ParameterName.Trim("@"c) & _
                          "] LIKE " & spParam.ParameterName)

                    Else

                        ' ...ADD a condition for it
                        .Add("[" & spParam.ParameterName.Trim("@"c) & _
                          "] = " & spParam.ParameterName)

                    End If

                Next ' For Each spParam

            End With ' asCondition

            ' COMPOSE SQL SELECT statement
            If asCondition.Count > 0 Then
                ' Because LIKE patterns can match many rows, which row comes first here is even
                ' less predictable than with exact criteria.
                strSQL = strSQL & " WHERE " & Join(asCondition.ToArray(), " AND ")
            End If

            ' INSTANTIATE new command
            Using scmSelect As New SqlCommand(strSQL, scConnection, stTransaction)

                ' ADD parameters
                scmSelect.Parameters.AddRange(aspParams)

                ' INSTANTIATE new SqlDataAdapter
                Using sdaSelect As New SqlDataAdapter(scmSelect)

                    ' INSTANTIATE new DataSet
                    Using dtiDetail As New clsDbiItemPrice.clsDtiItemPrice

                        ' POPULATE DataSet
                        sdaSelect.Fill(dtiDetail)

                        ' POPULATE row (if row exists)
                        If dtiDetail.Rows.Count > 0 Then
                            ' The first filled row is taken only when one exists; otherwise
                            ' dridetail stays Nothing.
                            dridetail = CType(dtiDetail.Rows(0), clsDbiItemPrice.clsDriItemPrice)
                        End If

                    End Using ' dataset detail

                End Using ' sdaSelect

            End Using ' scmSelect

        Catch ex As ThreadAbortException
            ' DON'T LOG Exception
            Throw

        Catch ex As Exception    ' Failure
            ' WRAP Exception
            Throw New ApplicationException("clsDbiItemPrice.GetDataRow: " _
              & "Error retrieving data from table ""iItemPrice"": " _
              & ex.Message, ex)

        End Try

        ' RETURN row if exists, else return Nothing
        Return dridetail

    End Function ' GetDataRowLike()

#End Region ' Methods - GetDataRow - Parameterization: Fuzzy Match

#End Region ' Methods - GetDataRow - Parameterization

#Region "Methods - GetDataRow - Parameterization: Load by Primary Key"

    ''' <summary>
    ''' Populates a typed datatable containing all records 
    ''' FROM [iItemPrice] table 
    ''' having the specified primary key.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection for the 
    ''' DataAdapter.</param>
    ''' <returns>The first row of the populated typed datatable.</returns>
    ''' <remarks>If no records exist, then Nothing is returned.</remarks>
    Friend Shared Function GetDataRow( _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction, _
      ByVal lngItemPriceID As Int64) As clsDbiItemPrice.clsDriItemPrice

      ' DECLARE local variables
      Dim dridetail As clsDbiItemPrice.clsDriItemPrice = Nothing ' DataRow
      ' Lookup by key sends lngItemPriceID as a bigint parameter, so the key is never placed into
      ' the SQL text.
      Dim strSQL As String                            ' SQL string

        ' An unknown key is not an error: the table stays empty and Nothing is returned.
        Try

            ' SET sql query to pull all items for one type
            strSQL = "SELECT [ItemPriceID], [ItemID], [ItemPriceEffectiveDate], " & _
                "[ItemCost], [ItemAverageCost], " & _
                "[ItemSalePrice], [ItemSalePriceLevel1], [ItemSalePriceLevel2], " & _
                "[ItemSalePriceLevel3], [ItemSalePriceLevel4], [ItemSalePriceLevel5], " & _
                "[ItemPriceEffective] FROM [iItemPrice] WHERE [ItemPriceID] = @ItemPriceID"

            ' INSTANTIATE a new SqlCommand
            Using scmSelect As New SqlCommand(strSQL, scConnection, stTransaction)

                ' DECLARE and ADD parameters
                scmSelect.Parameters.AddWithValue("@ItemPriceID", lngItemPriceID)

                ' INSTANTIATE new SqlDataAdapter
                Using sdaSelect As New SqlDataAdapter(scmSelect)

                    ' INSTANTIATE new DataSet
                    Using dtiDetail As New clsDbiItemPrice.clsDtiItemPrice

                        ' POPULATE DataSet
                        sdaSelect.Fill(dtiDetail)

                        ' POPULATE row (if row exists)
                        If dtiDetail.Rows.Count > 0 Then
                            ' This cast has the same dependence on the typed table's row class as
                            ' the other GetDataRow overloads.
                            dridetail = CType(dtiDetail.Rows(0), clsDbiItemPrice.clsDriItemPrice)
                        End If

                    End Using ' detail

                End Using ' sdaSelect

            End Using ' scmSelect

        Catch ex As ThreadAbortException
            ' DON'T LOG Exception
            Throw

        Catch ex As Exception    ' Failure
            ' WRAP Exception
            Throw New ApplicationException("clsDbiItemPrice.GetDataRow: " _
              & "Error retrieving data from table ""iItemPrice"": " _
              & ex.Message, ex)

        End Try

        ' RETURN row if exists, else return Nothing
        Return dridetail

    End Function ' GetDataRow()

#End Region ' Methods - GetDataRow - Parameterization: Load by Primary Key

#End Region ' Methods - GetDataRow

#Region "Methods - GetDataTable"

#Region "Methods - GetDataTable - Parameterless"

#Region "Methods - GetDataTable - Parameterless: Load all records "

    ''' <summary>
    ''' Populates and returns a typed datatable containing all records 
    ''' FROM [iItemPrice] table.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection for the 
    ''' DataAdapter.</param>
    ''' <returns>A populated typed datatable.</returns>
    ''' <remarks>If no records exist, then an empty datatable is 
    ''' returned.</remarks>
    Friend Shared Function GetDataTable( _
    ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction) _
      As clsDbiItemPrice.clsDtiItemPrice

      ' DECLARE local variables
      Dim strSQL As String                            ' SQL string
      ' An empty result is returned as an empty table, never as Nothing.
      Dim dtiDetail As clsDbiItemPrice.clsDtiItemPrice ' Datatable

        ' Fill opens scConnection if it is closed and closes it again afterwards. A connection
        ' that is already open is left open.
        Try

            ' SET sql query to pull all items for one type
            strSQL = "SELECT [ItemPriceID], [ItemID], [ItemPriceEffectiveDate], " & _
                "[ItemCost], [ItemAverageCost], " & _
                "[ItemSalePrice], [ItemSalePriceLevel1], [ItemSalePriceLevel2], " & _
                "[ItemSalePriceLevel3], [ItemSalePriceLevel4], [ItemSalePriceLevel5], " & _
                "[ItemPriceEffective] FROM [iItemPrice]"

            ' INSTANTIATE a new SqlCommand
            Using scmSelect As New SqlCommand(strSQL, scConnection, stTransaction)

                ' INSTANTIATE new SqlDataAdapter
                Using sdaSelect As New SqlDataAdapter(scmSelect)

                    ' INSTANTIATE new DataSet
                    dtiDetail = New clsDbiItemPrice.clsDtiItemPrice

                    ' POPULATE DataSet
                    sdaSelect.Fill(dtiDetail)

                End Using

            End Using

        Catch ex As ThreadAbortException
            ' DON'T LOG Exception
            Throw

        Catch ex As Exception    ' Failure
            ' WRAP Exception
            Throw New ApplicationException("clsDbiItemPrice.GetDataTable: " _
              & "Error retrieving data from table ""iItemPrice"": " _
              & ex.Message, ex)

        End Try

        ' RETURN success
        Return dtiDetail

    End Function ' GetDataTable()


#End Region ' Methods - GetDataTable - Parameterless: Load all records

#Region "Methods - GetDataTable - Parameterless: Load all records - sorted "


    ''' <summary>
    ''' Populates and returns a typed datatable containing all records 
    ''' FROM the [iItemPrice] table.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection for the 
    ''' DataAdapter.</param>
    ''' <returns>A populated typed datatable.</returns>
    ''' <remarks>If no records exist, then an empty datatable is 
    ''' returned.</remarks>
    Friend Shared Function GetDataTableSort( _
      ByVal strOrderBy As String, _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction) _
      As clsDbiItemPrice.clsDtiItemPrice

      ' DECLARE local variables
      Dim strSQL As String                            ' SQL string
      ' The returned table keeps the server's row order given by ORDER BY, and only while it is
      ' not re-sorted locally.
      Dim dtiDetail As clsDbiItemPrice.clsDtiItemPrice ' Datatable

        ' The sort string is checked while the SQL is built, so a bad column or direction fails
        ' before any command is sent.
        Try

            ' SET sql query to pull all items for one type
            strSQL = "SELECT [ItemPriceID], [ItemID], [ItemPriceEffectiveDate], " & _
                "[ItemCost], [ItemAverageCost], " & _
                "[ItemSalePrice], [ItemSalePriceLevel1], [ItemSalePriceLevel2], " & _
                "[ItemSalePriceLevel3], [ItemSalePriceLevel4], [ItemSalePriceLevel5], " & _
                "[ItemPriceEffective] FROM [iItemPrice]" & " ORDER BY " & ComposeItemPriceOrderBy(strOrderBy)

            ' INSTANTIATE a new SqlCommand
            Using scmSelect As New SqlCommand(strSQL, scConnection, stTransaction)

                ' INSTANTIATE new SqlDataAdapter
                Using sdaSelect As New SqlDataAdapter(scmSelect)

                    ' INSTANTIATE new DataSet
                    dtiDetail = New clsDbiItemPrice.clsDtiItemPrice

                    ' POPULATE DataSet
                    sdaSelect.Fill(dtiDetail)

                End Using

            End Using

        Catch ex As ThreadAbortException
            ' DON'T LOG Exception
            Throw

        Catch ex As Exception    ' Failure
            ' WRAP Exception
            Throw New ApplicationException("clsDbiItemPrice.GetDataTable: " _
              & "Error retrieving data from table ""iItemPrice"": " _
              & ex.Message, ex)

        End Try

        ' RETURN success
        Return dtiDetail

    End Function ' GetDataTableSort()

#End Region ' Methods - GetDataTable - Parameterless: Load all records - sorted 

#End Region ' Methods - GetDataTable - Parameterless

#Region "Methods - GetDataTable - Parameterization"

#Region "Methods - GetDataTable - Parameterization: Exact Match"

    ''' <summary>
    ''' Populates and returns a typed datatable containing all records 
    ''' FROM [iItemPrice] table 
    ''' meeting specified criteria.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection for the 
    ''' DataAdapter.</param>
    ''' <param name="aspParams">An array of SqlParameter (WHERE clause 
    ''' criteria).</param>
    ''' <returns>A populated typed datatable.</returns>
    ''' <remarks>This method is NULL-safe for aspParams parameters. If 
    ''' no records exist, then an empty datatable is returned.</remarks>
    Friend Shared Function GetDataTable( _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction, _
      ByVal ParamArray aspParams() As SqlParameter) _
      As clsDbiItemPrice.clsDtiItemPrice

      ' DECLARE local variables
      Dim asCondition As List(Of String)              ' ArrayList
      Dim spParam As SqlParameter                     ' SqlParameter
      Dim strSQL As String                            ' SQL string
      ' The table is created only when Fill is reached, and is returned even when no rows match.
      Dim dtiDetail As clsDbiItemPrice.clsDtiItemPrice ' Datatable

        ' With no parameters this returns the same rows as the parameterless GetDataTable.
        Try

            ' INSTANTIATE a new ArrayList
            asCondition = New List(Of String)

            ' SET SELECT clause
            strSQL = "SELECT [ItemPriceID], [ItemID], [ItemPriceEffectiveDate], " & _
                "[ItemCost], [ItemAverageCost], " & _
                "[ItemSalePrice], [ItemSalePriceLevel1], [ItemSalePriceLevel2], " & _
                "[ItemSalePriceLevel3], [ItemSalePriceLevel4], [ItemSalePriceLevel5], " & _
                "[ItemPriceEffective] FROM [iItemPrice]"

            ' FOR each supplied parameter, ADD a condition
            With asCondition
                For Each spParam In aspParams

                    ' Every parameter is checked before the command is built; one bad name fails
                    ' the whole call.
                    If Not spParam.ParameterName.StartsWith("@") Then
                        Throw New ApplicationException("Parameter name missing leading '@'. " & _
                          "Parameter: " & spParam.ParameterName)
                    End If

                    ' ...ADD a condition for it
                    .Add("[" & spParam.ParameterName.Trim("@"c) & _
                      "] = " & spParam.ParameterName)

                Next ' For Each spParam
            End With ' asCondition

            ' COMPOSE SQL SELECT statement
            If asCondition.Count > 0 Then
                ' All conditions are joined with AND. The parameters are then attached to this
                ' command and cannot be reused on another command while they still belong to it.
                strSQL = strSQL & " WHERE " & Join(asCondition.ToArray(), " AND ")
            End If

            ' INSTANTIATE new command
            Using scmSelect As New SqlCommand(strSQL, scConnection, stTransaction)

                ' ADD parameters
                scmSelect.Parameters.AddRange(aspParams)

                ' INSTANTIATE new SqlDataAdapter
                Using sdaSelect As New SqlDataAdapter(scmSelect)

                    ' INSTANTIATE DataSet
                    dtiDetail = New clsDbiItemPrice.clsDtiItemPrice

                    ' POPULATE DataSet
                    sdaSelect.Fill(dtiDetail)

                End Using

            End Using

        Catch ex As ThreadAbortException
            ' DON'T LOG Exception
            Throw

        Catch ex As Exception    ' Failure
            ' WRAP Exception
            Throw New ApplicationException("clsDbiItemPrice.GetDataTable: " _
              & "Error retrieving data from table ""iItemPrice"": " _
              & ex.Message, ex)

        End Try

        ' RETURN success
        Return dtiDetail

    End Function ' GetDataTable()

#End Region ' Methods - GetDataTable - Parameterization: Exact Match

#Region "Methods - GetDataTable - Parameterization: Exact Match - sorted "

    ''' <summary>
    ''' Populates and returns a typed datatable containing all records 
    ''' FROM [iItemPrice] table 
    ''' meeting specified criteria.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection for the 
    ''' DataAdapter.</param>
    ''' <param name="aspParams">An array of SqlParameter (WHERE clause 
    ''' criteria).</param>
    ''' <returns>A populated typed datatable.</returns>
    ''' <remarks>This method is NULL-safe for aspParams parameters. If 
    ''' no records exist, then an empty datatable is returned.</remarks>
    Friend Shared Function GetDataTableSort( _
      ByVal strOrderBy As String, _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction, _
      ByVal ParamArray aspParams() As SqlParameter) _
      As clsDbiItemPrice.clsDtiItemPrice

      ' DECLARE local variables
      Dim asCondition As List(Of String)              ' ArrayList
      Dim spParam As SqlParameter                     ' SqlParameter
      Dim strSQL As String                            ' SQL string
      ' The order of rows in this table comes only from strOrderBy.
      Dim dtiDetail As clsDbiItemPrice.clsDtiItemPrice ' Datatable

        ' strOrderBy must not be Nothing; the sorting helper throws on Nothing, and that error is
        ' wrapped below.
        Try

            ' INSTANTIATE a new ArrayList
            asCondition = New List(Of String)

            ' SET SELECT clause
            strSQL = "SELECT [ItemPriceID], [ItemID], [ItemPriceEffectiveDate], " & _
                "[ItemCost], [ItemAverageCost], " & _
                "[ItemSalePrice], [ItemSalePriceLevel1], [ItemSalePriceLevel2], " & _
                "[ItemSalePriceLevel3], [ItemSalePriceLevel4], [ItemSalePriceLevel5], " & _
                "[ItemPriceEffective] FROM [iItemPrice]"

            ' FOR each supplied parameter, ADD a condition
            With asCondition
                For Each spParam In aspParams

                    ' The '@' check comes first because the bracketed column name is built from
                    ' the parameter name.
                    If Not spParam.ParameterName.StartsWith("@") Then
                        Throw New ApplicationException("Parameter name missing leading '@'. " & _
                          "Parameter: " & spParam.ParameterName)
                    End If

                    ' ...ADD a condition for it
                    .Add("[" & spParam.ParameterName.Trim("@"c) & _
                      "] = " & spParam.ParameterName)

                Next ' For Each spParam
            End With ' asCondition

            ' COMPOSE SQL SELECT
            If asCondition.Count > 0 Then
                ' A WHERE clause is added only when at least one parameter is supplied.
                strSQL = strSQL & " WHERE " & Join(asCondition.ToArray(), " AND ")
            End If
            ' ORDER BY must come after WHERE, so it is appended only once the conditions are in
            ' place.
            strSQL = strSQL & " ORDER BY " & ComposeItemPriceOrderBy(strOrderBy)

            ' INSTANTIATE new command
            Using scmSelect As New SqlCommand(strSQL, scConnection, stTransaction)

                ' ADD parameters
                scmSelect.Parameters.AddRange(aspParams)

                ' INSTANTIATE new SqlDataAdapter
                Using sdaSelect As New SqlDataAdapter(scmSelect)

                    ' INSTANTIATE DataSet
                    dtiDetail = New clsDbiItemPrice.clsDtiItemPrice

                    ' POPULATE DataSet
                    sdaSelect.Fill(dtiDetail)

                End Using

            End Using

        Catch ex As ThreadAbortException
            ' DON'T LOG Exception
            Throw

        Catch ex As Exception    ' Failure
            ' WRAP Exception
            Throw New ApplicationException("clsDbiItemPrice.GetDataTable: " _
              & "Error retrieving data from table ""iItemPrice"": " _
              & ex.Message, ex)

        End Try

        ' RETURN success
        Return dtiDetail

    End Function ' GetDataTableSort()

#End Region ' Methods - GetDataTable - Parameterization: Exact Match - sorted 

#End Region ' Methods - GetDataTable - Parameterization

#End Region ' Methods - GetDataTable

    ''' <summary>
    ''' Builds an ORDER BY expression from a comma-separated list of
    ''' [iItemPrice] column names, each optionally followed by ASC or DESC.
    ''' </summary>
    Private Shared Function ComposeItemPriceOrderBy(ByVal strOrderBy As String) As String

      ' Only these names can reach the ORDER BY, and the output uses the spelling from this list,
      ' not the caller's text. This list must stay in step with the SELECT column lists above.
      Dim astrColumns() As String = {"ItemPriceID", "ItemID", "ItemPriceEffectiveDate", _
          "ItemCost", "ItemAverageCost", "ItemSalePrice", "ItemSalePriceLevel1", _
          "ItemSalePriceLevel2", "ItemSalePriceLevel3", "ItemSalePriceLevel4", _
          "ItemSalePriceLevel5", "ItemPriceEffective"}
      ' At most one table qualifier is removed. "[iItemPrice].[ItemCost]" and
      ' "iItemPrice.ItemCost" both reduce to ItemCost. Any other qualifier, such as a schema name,
      ' fails the column lookup.
      Dim astrPrefixes() As String = {"[iItemPrice].", "iItemPrice."}
      ' The checked terms are collected here and then rebuilt from the known names.
      Dim asTerms As New List(Of String)

        ' Tested before Split, which would otherwise fail on Nothing.
        If strOrderBy Is Nothing Then
            Throw New ArgumentNullException("strOrderBy")
        End If

        ' An empty string or a stray comma, as in "ItemID,", produces an empty term, and the
        ' length check below rejects it.
        For Each strTerm As String In strOrderBy.Split(","c)

            ' Any whitespace separates the column from the direction. Runs of whitespace count
            ' once, because empty entries are dropped.
            Dim astrParts() As String = strTerm.Split(New Char() {" "c, ControlChars.Tab, _
                ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            ' A term is a column alone or a column followed by one direction word. "ItemID ASC X"
            ' has three parts and is rejected.
            If astrParts.Length < 1 OrElse astrParts.Length > 2 Then
                Throw New ArgumentException("Invalid ORDER BY expression: " & strOrderBy, "strOrderBy")
            End If

            ' The caller's first word is worked on as a copy; astrParts(0) is kept unchanged for
            ' the error message.
            Dim strColumn As String = astrParts(0)
            ' The prefix comparison ignores case, so "ITEMPRICE.ItemID" is accepted as well.
            For Each strPrefix As String In astrPrefixes
                If strColumn.StartsWith(strPrefix, StringComparison.OrdinalIgnoreCase) Then
                    strColumn = strColumn.Substring(strPrefix.Length)
                    Exit For
                End If
            Next
            ' The length test keeps "[]" from becoming an empty name; it stays bracketed and fails
            ' the lookup. A lone "[" or "]" also fails.
            If strColumn.Length > 2 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") Then
                strColumn = strColumn.Substring(1, strColumn.Length - 2)
            End If

            ' strMatch stays Nothing unless the name equals a known column.
            Dim strMatch As String = Nothing
            For Each strKnown As String In astrColumns
                ' The comparison ignores case: "itemcost" matches and is written as ItemCost.
                If String.Equals(strKnown, strColumn, StringComparison.OrdinalIgnoreCase) Then
                    strMatch = strKnown
                    Exit For
                End If
            Next
            ' An unmatched name is rejected here, so no caller text other than a known column name
            ' is emitted.
            If strMatch Is Nothing Then
                Throw New ArgumentException("Invalid ORDER BY column: " & astrParts(0), "strOrderBy")
            End If

            ' A term with no direction word gets none, and SQL Server then sorts it ascending.
            Dim strDirection As String = String.Empty
            If astrParts.Length = 2 Then
                ' Direction words are compared ignoring case and are emitted in upper case.
                If String.Equals(astrParts(1), "ASC", StringComparison.OrdinalIgnoreCase) Then
                    strDirection = " ASC"
                ElseIf String.Equals(astrParts(1), "DESC", StringComparison.OrdinalIgnoreCase) Then
                    strDirection = " DESC"
                Else
                    ' Words other than ASC and DESC are rejected rather than passed through.
                    Throw New ArgumentException("Invalid ORDER BY direction: " & astrParts(1), "strOrderBy")
                End If
            End If

            ' The brackets are added here, which is why any brackets from the caller were removed
            ' above. For example, "iItemPrice.itemcost desc, [ItemID]" becomes "[ItemCost] DESC,
            ' [ItemID]".
            asTerms.Add("[" & strMatch & "]" & strDirection)

        Next

        ' At least one term always exists here, because an empty term throws, so the ORDER BY
        ' clause is never left empty.
        Return String.Join(", ", asTerms.ToArray())

    End Function ' ComposeItemPriceOrderBy()

  End Class ' clsDbiItemPrice
