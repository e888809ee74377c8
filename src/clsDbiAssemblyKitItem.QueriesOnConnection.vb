Option Strict On
Option Explicit On

Imports System.Data.SqlClient
Imports System.Threading

Partial Friend NotInheritable Class clsDbiAssemblyKitItem

#Region " Read Methods "

    '---------------------------------------------------------------------
    ' Fills a Data Row Instance With Data From The Data Store. The WHERE 
    ' Clause Will Be Constructed From The Parameters Supplied
    '---------------------------------------------------------------------
    Friend Shared Function GetDataRowLike( _
      ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDriAssemblyKitItem

        ' Declare Local Variables
        Dim drtReturn As clsDriAssemblyKitItem = Nothing
        ' The WHERE clause ANDs one condition per parameter. The column name is the parameter name
        ' with its '@' removed, so "@ItemID" gives "[ItemID] = @ItemID". With no parameters there
        ' is no WHERE clause, and the first row of the whole table comes back.
        Dim alstrWhereElements As New List(Of String)

        Try
            ' Build Sql Select Statement
            Dim strSql As String = _
              "SELECT [AssemblyKitItemID], [AssemblyKitID], [ItemID], [AssemblyKitItemQuantity] FROM [iAssemblyKitItem]"

            ' Build WHERE Clause And Command Parameters
            ' From Procedure Parameters
            For Each spParam As SqlParameter In aspParams
                ' Validate Parameter Name
                If Not (spParam.ParameterName.StartsWith("@")) Then
                    ' The column name is derived by trimming '@', so a name without it is refused
                    ' before any SQL is built.
                    Throw New ApplicationException( _
                      "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' String values use LIKE, so the caller's own % and _ act as wildcards. None are
                ' added, so a plain string matches only that exact value, with any _ in it still
                ' matching one character. Any other value, including DBNull.Value, uses "=". Under
                ' SQL Server's default ANSI_NULLS setting, "= NULL" matches no rows.
                If TypeOf spParam.Value Is String Then
                    ' For String Use LIKE Operator
                    alstrWhereElements.Add("[" & spParam.ParameterName.Trim("@"c) & _
                      "] LIKE " & spParam.ParameterName)
                Else
                    ' For Everything Else Use Equality Operator
                    alstrWhereElements.Add("[" & spParam.ParameterName.Trim("@"c) & _
                      "] = " & spParam.ParameterName)
                End If

            Next
            ' if There were Selection Parameters, Construct A WHERE Clause And Add It To The Sql
            If alstrWhereElements.Count > 0 Then
                ' The same SqlParameter objects are then added to the command. A SqlParameter can
                ' belong to only one parameter collection, so each call needs its own parameter
                ' instances.
                strSql += " WHERE " & Join(alstrWhereElements.ToArray, " AND ")
            End If

            ' Create Command
            Using scCommand As New SqlCommand(strSql, scConnection)

                ' Add Parameters To Command
                scCommand.Parameters.AddRange(aspParams)

                ' Create Data Adapter
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    ' Get Data
                    Using dtiReturn As New clsDtiAssemblyKitItem
                        ' Fill opens the connection if it is closed and closes it again
                        ' afterwards. It leaves an already open connection open.
                        sdaAdapter.Fill(dtiReturn)

                        ' Make Sure We got A Record
                        If dtiReturn.Rows.Count > 0 Then
                            ' The query has no ORDER BY, so when several rows match, which one is
                            ' returned is not determined by the query.
                            drtReturn = CType(dtiReturn.Rows(0), clsDriAssemblyKitItem)
                        End If
                    End Using
                End Using
            End Using

        Catch excAs As ThreadAbortException
            ' ThreadAbortException is rethrown as is, so callers never see it wrapped in
            ' ApplicationException like other errors.
            Throw

        Catch excAs As Exception
            ' Oops
            Throw New ApplicationException( _
              "clsDbiAssemblyKitItem.GetDataRow: Error retrieving data from table ""iAssemblyKitItem"": " & excAs.Message, excAs)

        End Try

        ' Nothing means no row matched.
        Return drtReturn

    End Function

    '---------------------------------------------------------------------
    ' Fills a Data Row Instance With Data From The Data Store
    ' Based On The Table's Primary Key
    '---------------------------------------------------------------------
    Friend Shared Function GetDataRow( _
      ByVal scConnection As SqlConnection, _
      ByVal lngAssemblyKitItemID As Int64) As clsDriAssemblyKitItem

        ' Declare Local Variables
        Dim drtReturn As clsDriAssemblyKitItem = Nothing

        ' The key value is passed as a parameter. The result is Nothing when no row has this ID.
        Try
            ' Build Sql Select Statement
            Dim strSql As String = _
              "SELECT [AssemblyKitItemID], [AssemblyKitID], [ItemID], [AssemblyKitItemQuantity] FROM [iAssemblyKitItem] WHERE [AssemblyKitItemID] = @AssemblyKitItemID"

            ' Create Command
            Using scCommand As New SqlCommand(strSql, scConnection)

                ' Add Parameters To Command
                scCommand.Parameters.AddWithValue("@AssemblyKitItemID", lngAssemblyKitItemID)

                ' Create Data Adapter
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    ' Get Data
                    Using dtiReturn As New clsDtiAssemblyKitItem
                        sdaAdapter.Fill(dtiReturn)

                        ' Make Sure We got A Record
                        If dtiReturn.Rows.Count > 0 Then
                            ' Only the first row filled is returned.
                            drtReturn = CType(dtiReturn.Rows(0), clsDriAssemblyKitItem)
                        End If
                    End Using
                End Using
            End Using

        Catch excAs As ThreadAbortException
            Throw

        Catch excAs As Exception
            ' Oops
            Throw New ApplicationException( _
              "clsDbiAssemblyKitItem.GetDataRow: Error retrieving data from table ""iAssemblyKitItem"": " & excAs.Message, excAs)

        End Try

        Return drtReturn

    End Function

    '---------------------------------------------------------------------
    ' Fills A Data Table Instance With All Data From The Data Store
    '---------------------------------------------------------------------
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) As clsDtiAssemblyKitItem

        ' Declare Local Variables
        Dim dtiReturn As clsDtiAssemblyKitItem

        ' Returns every row unfiltered and in no guaranteed order. An empty table gives an empty
        ' typed table, not Nothing.
        Try
            ' Build Sql Select Statement
            Dim strSql As String = _
              "SELECT [AssemblyKitItemID], [AssemblyKitID], [ItemID], [AssemblyKitItemQuantity] FROM [iAssemblyKitItem]"

            ' Create Command
            Using scCommand As New SqlCommand(strSql, scConnection)

                ' Create Data Adapter
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    ' Get Data
                    dtiReturn = New clsDtiAssemblyKitItem
                    sdaAdapter.Fill(dtiReturn)
                End Using

            End Using

        Catch excAs As ThreadAbortException
            Throw

        Catch excAs As Exception
            ' Oops
            Throw New ApplicationException( _
              "clsDbiAssemblyKitItem.GetDataTable: Error retrieving data from table ""iAssemblyKitItem"": " & excAs.Message, excAs)

        End Try

        Return dtiReturn

    End Function

    '---------------------------------------------------------------------
    ' Fills A Data Table Instance With All Data From The Data Store
    ' Sorted By The Supplied Sort Parameter
    '---------------------------------------------------------------------
    Friend Shared Function GetDataTableSort( _
      ByVal strOrderBy As String, _
      ByVal scConnection As SqlConnection) As clsDtiAssemblyKitItem

        ' Declare Local Variables
        Dim dtiReturn As clsDtiAssemblyKitItem

        ' BuildOrderBy runs inside the Try, so an invalid sort string reaches the caller as
        ' ApplicationException with the ArgumentException as inner exception.
        Try
            ' Build Sql Select Statement
            Dim strSql As String = _
              "SELECT [AssemblyKitItemID], [AssemblyKitID], [ItemID], [AssemblyKitItemQuantity] FROM [iAssemblyKitItem] ORDER BY " & _
                BuildOrderBy(strOrderBy)

            ' Create Command
            Using scCommand As New SqlCommand(strSql, scConnection)

                ' Create Data Adapter
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    ' Get Data
                    dtiReturn = New clsDtiAssemblyKitItem
                    sdaAdapter.Fill(dtiReturn)
                End Using
            End Using

        Catch excAs As ThreadAbortException
            Throw

        Catch excAs As Exception
            ' Oops
            Throw New ApplicationException( _
              "clsDbiAssemblyKitItem.GetDataTable: Error retrieving data from table ""iAssemblyKitItem"": " & excAs.Message, excAs)

        End Try

        Return dtiReturn

    End Function

    '---------------------------------------------------------------------
    ' Fills a Data Table Instance With Data From The Data Store. 
    ' The WHERE Clause Will Be Constructed from the Parameters Supplied
    '------------------------------------------------------------------
    Friend Shared Function GetDataTable( _
      ByVal scConnection As SqlConnection, _
      ByVal ParamArray aspParams() As SqlParameter) As clsDtiAssemblyKitItem

        ' Declare Local Variables
        Dim dtiReturn As clsDtiAssemblyKitItem
        ' Every parameter is compared with "=", including strings, so % and _ in a string value
        ' are matched literally. With no parameters the whole table is returned.
        Dim alstrWhereElements As New List(Of String)

        Try
            ' Build Sql Select Statement
            Dim strSql As String = _
              "SELECT [AssemblyKitItemID], [AssemblyKitID], [ItemID], [AssemblyKitItemQuantity] FROM [iAssemblyKitItem]"

            ' Build WHERE Clause And Command Parameters
            ' From Procedure Parameters
            For Each spParam As SqlParameter In aspParams
                ' Validate Parameter Name
                If Not (spParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException( _
                      "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' For example, "@AssemblyKitID" becomes "[AssemblyKitID] = @AssemblyKitID".
                alstrWhereElements.Add("[" & spParam.ParameterName.Trim("@"c) & _
                  "] = " & spParam.ParameterName)
            Next
            ' if There were Selection Parameters, Construct A WHERE Clause And Add It To The Sql
            If alstrWhereElements.Count > 0 Then
                strSql += " WHERE " & Join(alstrWhereElements.ToArray, " AND ")
            End If

            ' Create Command
            Using scCommand As New SqlCommand(strSql, scConnection)

                ' Add Parameters To Command
                scCommand.Parameters.AddRange(aspParams)

                ' Create Data Adapter
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    ' Get Data
                    dtiReturn = New clsDtiAssemblyKitItem
                    sdaAdapter.Fill(dtiReturn)
                End Using
            End Using

        Catch excAs As ThreadAbortException
            Throw

        Catch excAs As Exception
            ' Oops
            Throw New ApplicationException( _
              "clsDbiAssemblyKitItem.GetDataTable: Error retrieving data from table ""iAssemblyKitItem"": " & excAs.Message, excAs)

        End Try

        Return dtiReturn

    End Function

    '---------------------------------------------------------------------
    ' Fills a Data Table Instance With Data From The Data Store. 
    ' Sorted By The Supplied Sort Parameters.
    ' The WHERE Clause Will Be Constructed from the Parameters Supplied
    '------------------------------------------------------------------
    Friend Shared Function GetDataTableSort( _
      ByVal strOrderBy As String, _
      ByVal scConnection As SqlConnection, _
      ByVal ParamArray aspParams() As SqlParameter) As clsDtiAssemblyKitItem

        ' Declare Local Variables
        Dim dtiReturn As clsDtiAssemblyKitItem
        ' Filters like the equality GetDataTable overload, then appends the validated sort after
        ' the WHERE clause, as SQL requires.
        Dim alstrWhereElements As New List(Of String)

        Try
            ' Build Sql Select Statement
            Dim strSql As String = _
              "SELECT [AssemblyKitItemID], [AssemblyKitID], [ItemID], [AssemblyKitItemQuantity] FROM [iAssemblyKitItem]"

            ' Build WHERE Clause And Command Parameters
            ' From Procedure Parameters
            For Each spParam As SqlParameter In aspParams
                ' Validate Parameter Name
                If Not (spParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException( _
                      "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                alstrWhereElements.Add("[" & spParam.ParameterName.Trim("@"c) & _
                  "] = " & spParam.ParameterName)
            Next
            ' if There were Selection Parameters, Construct A WHERE Clause And Add It To The Sql
            If alstrWhereElements.Count > 0 Then
                ' Conditions are joined with AND, so every parameter must match.
                strSql += " WHERE " & Join(alstrWhereElements.ToArray, " AND ")
            End If

            ' Add Sort Order
            strSql += " ORDER BY " & BuildOrderBy(strOrderBy)

            ' Create Command
            Using scCommand As New SqlCommand(strSql, scConnection)

                ' Add Parameters To Command
                scCommand.Parameters.AddRange(aspParams)

                ' Create Data Adapter
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    ' Get Data
                    dtiReturn = New clsDtiAssemblyKitItem
                    sdaAdapter.Fill(dtiReturn)
                End Using
            End Using

        Catch excAs As ThreadAbortException
            Throw

        Catch excAs As Exception
            ' Oops
            Throw New ApplicationException( _
              "clsDbiAssemblyKitItem.GetDataTable: Error retrieving data from table ""iAssemblyKitItem"": " & excAs.Message, excAs)

        End Try

        Return dtiReturn

    End Function

    '---------------------------------------------------------------------
    ' Fills a Data Table Instance With Data From The Data Store. 
    ' The WHERE Clause Will Be Constructed from the Parameters Supplied
    '------------------------------------------------------------------
    Friend Shared Function GetDataTableLike( _
      ByVal scConnection As SqlConnection, _
      ByVal ParamArray aspParams() As SqlParameter) As clsDtiAssemblyKitItem

        ' Declare Local Variables
        Dim dtiReturn As clsDtiAssemblyKitItem
        ' Same filtering rules as GetDataRowLike: strings use LIKE and all other values use "=".
        ' Here every matching row is returned.
        Dim alstrWhereElements As New List(Of String)

        Try
            ' Build Sql Select Statement
            Dim strSql As String = _
              "SELECT [AssemblyKitItemID], [AssemblyKitID], [ItemID], [AssemblyKitItemQuantity] FROM [iAssemblyKitItem]"

            ' Build WHERE Clause And Command Parameters
            ' From Procedure Parameters
            For Each spParam As SqlParameter In aspParams
                ' Validate Parameter Name
                If Not (spParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException( _
                      "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' DBNull.Value is not a String, so a null filter goes to the "=" branch.
                If TypeOf spParam.Value Is String Then
                    ' For String Use LIKE Operator
                    alstrWhereElements.Add("[" & spParam.ParameterName.Trim("@"c) & _
                      "] LIKE " & spParam.ParameterName)
                Else
                    ' For Everything Else Use Equality Operator
                    alstrWhereElements.Add("[" & spParam.ParameterName.Trim("@"c) & _
                      "] = " & spParam.ParameterName)
                End If
            Next
            ' if There were Selection Parameters, Construct A WHERE Clause And Add It To The Sql
            If alstrWhereElements.Count > 0 Then
                strSql += " WHERE " & Join(alstrWhereElements.ToArray, " AND ")
            End If

            ' Create Command
            Using scCommand As New SqlCommand(strSql, scConnection)

                ' Add Parameters To Command
                scCommand.Parameters.AddRange(aspParams)

                ' Create Data Adapter
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    ' Get Data
                    dtiReturn = New clsDtiAssemblyKitItem
                    sdaAdapter.Fill(dtiReturn)
                End Using
            End Using

        Catch excAs As ThreadAbortException
            Throw

        Catch excAs As Exception
            ' Oops
            Throw New ApplicationException( _
              "clsDbiAssemblyKitItem.GetDataTable: Error retrieving data from table ""iAssemblyKitItem"": " & excAs.Message, excAs)

        End Try

        Return dtiReturn

    End Function

    '---------------------------------------------------------------------
    ' Fills a Data Table Instance With Data From The Data Store. 
    ' The WHERE Clause Will Be Constructed from the Parameters Supplied
    '------------------------------------------------------------------
    Friend Shared Function GetDataTableLikeSort( _
      ByVal strOrderBy As String, _
      ByVal scConnection As SqlConnection, _
      ByVal ParamArray aspParams() As SqlParameter) As clsDtiAssemblyKitItem

        ' Declare Local Variables
        Dim dtiReturn As clsDtiAssemblyKitItem
        ' Same filtering as GetDataTableLike, with the validated sort appended after the WHERE
        ' clause.
        Dim alstrWhereElements As New List(Of String)

        Try
            ' Build Sql Select Statement
            Dim strSql As String = _
              "SELECT [AssemblyKitItemID], [AssemblyKitID], [ItemID], [AssemblyKitItemQuantity] FROM [iAssemblyKitItem]"

            ' Build WHERE Clause And Command Parameters
            ' From Procedure Parameters
            For Each spParam As SqlParameter In aspParams
                ' Validate Parameter Name
                If Not (spParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException( _
                      "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                If TypeOf spParam.Value Is String Then
                    ' For String Use LIKE Operator
                    alstrWhereElements.Add("[" & spParam.ParameterName.Trim("@"c) & _
                      "] LIKE " & spParam.ParameterName)
                Else
                    ' For Everything Else Use Equality Operator
                    alstrWhereElements.Add("[" & spParam.ParameterName.Trim("@"c) & _
                      "] = " & spParam.ParameterName)
                End If
            Next
            ' if There were Selection Parameters, Construct A WHERE Clause And Add It To The Sql
            If alstrWhereElements.Count > 0 Then
                ' With no parameters there is no WHERE clause, and the whole table is returned in
                ' the requested order.
                strSql += " WHERE " & Join(alstrWhereElements.ToArray, " AND ")
            End If

            ' Add Sort Order
            strSql += " ORDER BY " & BuildOrderBy(strOrderBy)

            ' Create Command
            Using scCommand As New SqlCommand(strSql, scConnection)

                ' Add Parameters To Command
                scCommand.Parameters.AddRange(aspParams)

                ' Create Data Adapter
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    ' Get Data
                    dtiReturn = New clsDtiAssemblyKitItem
                    sdaAdapter.Fill(dtiReturn)
                End Using
            End Using

        Catch excAs As ThreadAbortException
            Throw

        Catch excAs As Exception
            ' Oops
            Throw New ApplicationException( _
              "clsDbiAssemblyKitItem.GetDataTable: Error retrieving data from table ""iAssemblyKitItem"": " & excAs.Message, excAs)

        End Try

        Return dtiReturn

    End Function

    '---------------------------------------------------------------------
    ' Fills a Data Table Instance With Data From The Data Store Based 
    ' On The Tables Primary Key
    '------------------------------------------------------------------
    Friend Shared Function GetDataTable( _
      ByVal scConnection As SqlConnection, _
      ByVal lngAssemblyKitItemID As Int64) As clsDtiAssemblyKitItem

        ' Declare Local Variables
        Dim dtiReturn As clsDtiAssemblyKitItem

        ' The result is an empty table, not Nothing, when no row has this ID.
        Try
            ' Build Sql Select Statement
            Dim strSql As String = _
              "SELECT [AssemblyKitItemID], [AssemblyKitID], [ItemID], [AssemblyKitItemQuantity] FROM [iAssemblyKitItem] WHERE [AssemblyKitItemID] = @AssemblyKitItemID"

            ' Create Command
            Using scCommand As New SqlCommand(strSql, scConnection)

                ' Add Parameters To Command
                scCommand.Parameters.AddWithValue("@AssemblyKitItemID", lngAssemblyKitItemID)

                ' Create Data Adapter
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    ' Get Data
                    dtiReturn = New clsDtiAssemblyKitItem
                    sdaAdapter.Fill(dtiReturn)
                End Using
            End Using

        Catch excAs As ThreadAbortException
            Throw

        Catch excAs As Exception
            ' Oops
            Throw New ApplicationException( _
              "clsDbiAssemblyKitItem.GetDataTable: Error retrieving data from table ""iAssemblyKitItem"": " & excAs.Message, excAs)

        End Try

        Return dtiReturn

    End Function

    '---------------------------------------------------------------------
    ' Fills a Data Table Instance With Data From The Data Store Based 
    ' On The Tables Primary Key, Sorted By The Supplied Sort Parameter
    '------------------------------------------------------------------
    Friend Shared Function GetDataTableSort( _
      ByVal strOrderBy As String, _
      ByVal scConnection As SqlConnection, _
      ByVal lngAssemblyKitItemID As Int64) As clsDtiAssemblyKitItem

        ' Declare Local Variables
        Dim dtiReturn As clsDtiAssemblyKitItem

        ' The sort string is still validated, so an invalid sort throws even when no row has this
        ' ID.
        Try
            ' Build Sql Select Statement
            Dim strSql As String = _
              "SELECT [AssemblyKitItemID], [AssemblyKitID], [ItemID], [AssemblyKitItemQuantity] FROM [iAssemblyKitItem] WHERE [AssemblyKitItemID] = @AssemblyKitItemID ORDER BY " & _
                BuildOrderBy(strOrderBy)

            ' Create Command
            Using scCommand As New SqlCommand(strSql, scConnection)

                ' Add Parameters To Command
                scCommand.Parameters.AddWithValue("@AssemblyKitItemID", lngAssemblyKitItemID)

                ' Create Data Adapter
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    ' Get Data
                    dtiReturn = New clsDtiAssemblyKitItem
                    sdaAdapter.Fill(dtiReturn)
                End Using
            End Using

        Catch excAs As ThreadAbortException
            Throw

        Catch excAs As Exception
            ' Oops
            Throw New ApplicationException( _
              "clsDbiAssemblyKitItem.GetDataTable: Error retrieving data from table ""iAssemblyKitItem"": " & excAs.Message, excAs)

        End Try

        Return dtiReturn

    End Function

    '---------------------------------------------------------------------
    ' Fills A Data Set Instance With All Data From The Data Store
    '---------------------------------------------------------------------
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) As clsDsiAssemblyKitItem

        ' Declare Local Variables
        Dim dsiReturn As clsDsiAssemblyKitItem

        ' Rows are filled into the data set table named "iAssemblyKitItem". Fill creates that
        ' table if the data set has none by that name.
        Try
            ' Build Sql Select Statement
            Dim strSql As String = _
              "SELECT [AssemblyKitItemID], [AssemblyKitID], [ItemID], [AssemblyKitItemQuantity] FROM [iAssemblyKitItem]"

            ' Create Command
            Using scCommand As New SqlCommand(strSql, scConnection)

                ' Create Data Adapter
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    ' Get Data
                    dsiReturn = New clsDsiAssemblyKitItem
                    sdaAdapter.Fill(dsiReturn, "iAssemblyKitItem")
                End Using

            End Using

        Catch excAs As ThreadAbortException
            Throw

        Catch excAs As Exception
            ' Oops
            Throw New ApplicationException( _
              "clsDbiAssemblyKitItem.GetDataSet: Error retrieving data from table ""iAssemblyKitItem"": " & excAs.Message, excAs)

        End Try

        Return dsiReturn

    End Function

    '---------------------------------------------------------------------
    ' Fills A Data Set Instance With All Data From The Data Store
    ' Sorted By The Supplied Sort Parameter
    '---------------------------------------------------------------------
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDsiAssemblyKitItem

        ' Declare Local Variables
        Dim dsiReturn As clsDsiAssemblyKitItem

        ' An invalid sort string reaches the caller as ApplicationException, as in the other
        ' sorted methods.
        Try
            ' Build Sql Select Statement
            Dim strSql As String = _
              "SELECT [AssemblyKitItemID], [AssemblyKitID], [ItemID], [AssemblyKitItemQuantity] FROM [iAssemblyKitItem] ORDER BY " & _
                BuildOrderBy(strOrderBy)

            ' Create Command
            Using scCommand As New SqlCommand(strSql, scConnection)

                ' Create Data Adapter
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    ' Get Data
                    dsiReturn = New clsDsiAssemblyKitItem
                    sdaAdapter.Fill(dsiReturn, "iAssemblyKitItem")
                End Using

            End Using

        Catch excAs As ThreadAbortException
            Throw

        Catch excAs As Exception
            ' Oops
            Throw New ApplicationException( _
              "clsDbiAssemblyKitItem.GetDataSet: Error retrieving data from table ""iAssemblyKitItem"": " & excAs.Message, excAs)

        End Try

        Return dsiReturn

    End Function

    '---------------------------------------------------------------------
    ' Fills a Data Set Instance With Data From The Data Store. 
    ' The WHERE Clause Will Be Constructed from the Parameters Supplied
    '------------------------------------------------------------------
    Friend Shared Function GetDataSet( _
      ByVal scConnection As SqlConnection, _
      ByVal ParamArray aspParams() As SqlParameter) As clsDsiAssemblyKitItem

        ' Declare Local Variables
        Dim dsiReturn As clsDsiAssemblyKitItem
        ' Every parameter is compared with "=", as in the equality GetDataTable overload, and the
        ' rows go into the data set table "iAssemblyKitItem".
        Dim alstrWhereElements As New List(Of String)

        Try
            ' Build Sql Select Statement
            Dim strSql As String = _
              "SELECT [AssemblyKitItemID], [AssemblyKitID], [ItemID], [AssemblyKitItemQuantity] FROM [iAssemblyKitItem]"

            ' Build WHERE Clause And Command Parameters
            ' From Procedure Parameters
            For Each spParam As SqlParameter In aspParams
                ' Validate Parameter Name
                If Not (spParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException( _
                      "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                alstrWhereElements.Add("[" & spParam.ParameterName.Trim("@"c) & _
                  "] = " & spParam.ParameterName)
            Next
            ' if There were Selection Parameters, Construct A WHERE Clause And Add It To The Sql
            If alstrWhereElements.Count > 0 Then
                ' Without parameters the whole table is loaded into the data set.
                strSql += " WHERE " & Join(alstrWhereElements.ToArray, " AND ")
            End If

            ' Create Command
            Using scCommand As New SqlCommand(strSql, scConnection)

                ' Add Parameters To Command
                scCommand.Parameters.AddRange(aspParams)

                ' Create Data Adapter
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    ' Get Data
                    dsiReturn = New clsDsiAssemblyKitItem
                    sdaAdapter.Fill(dsiReturn, "iAssemblyKitItem")
                End Using

            End Using

        Catch excAs As ThreadAbortException
            Throw

        Catch excAs As Exception
            ' Oops
            Throw New ApplicationException( _
              "clsDbiAssemblyKitItem.GetDataSet: Error retrieving data from table ""iAssemblyKitItem"": " & excAs.Message, excAs)

        End Try

        Return dsiReturn

    End Function

    '---------------------------------------------------------------------
    ' Builds An ORDER BY List From The Supplied Sort Parameter, Accepting
    ' Only The Table's Columns With An Optional ASC Or DESC Direction
    '---------------------------------------------------------------------



#End Region

End Class
