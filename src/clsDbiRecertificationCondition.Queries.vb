' Reads rows of the iRecertificationCondition table through ADO.NET into typed row, table and data
' set objects. Every method builds a SELECT of the same four columns, opens its own connection
' from gConnectionString, fills a new clsDtiRecertificationCondition table or
' clsDsiRecertificationCondition set through a SqlDataAdapter, and closes the connection before
' returning. Filters come either from a Guid ID or from caller-supplied SqlParameters, whose names
' without the @ become column names in an AND-joined WHERE clause. The Like methods compare string
' values with LIKE and all other values with =. The Sort methods pass the caller's ORDER BY text
' to CheckOrderBy before adding it to the SQL. Errors other than thread aborts reach the caller as
' ApplicationException wrapping the original.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiRecertificationCondition

#Region "Basic SELECTs"

#Region " GetDataRowLike "

    ''' <summary>
    ''' Retrieves the first row from the table "iRecertificationCondition" using the LIKE operator for string parameters; the sort order is not specified.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ParamArray aspParams() As SqlParameter) As clsDriRecertificationCondition

        ' Stays Nothing when the filter matches no row, so callers must test the result for
        ' Nothing; an empty result does not raise an exception.
        Dim drRow As clsDriRecertificationCondition = Nothing

        Try
            ' Holds one condition per parameter, and the conditions are AND-joined after the loop.
            ' An empty ParamArray leaves the list empty, so the query has no WHERE and matches
            ' every row of the table.
            Dim slBuildParams As New List(Of String)

            ' The same four-column list is repeated in every query in this part of the class, so a
            ' change to it must be made in each one.
            Dim strSql As String = _
                "SELECT [RecertificationConditionID], [RecertificationCondition], [RecertificationConditionOrder], [RecertificationConditionIsActive] " & _
                "FROM [iRecertificationCondition]"

            'build parameter where clause
            For Each dbParam In aspParams
                ' Each parameter name is also its column name. The @ form must be bound by ADO.NET
                ' as the placeholder, and the same name with the @ removed is used as the column.
                If Not dbParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException(String.Format("Parameter name missing leading '@'. Parameter: {0}", dbParam.ParameterName))

                ' TypeOf on a Nothing or DBNull value is False, so null filters take the = branch.
                ' Under SQL null comparison, [Col] = NULL matches no row, so a null value cannot
                ' select rows whose column is null.
                If TypeOf dbParam.Value Is String Then
                    ' For @RecertificationCondition with value 'Expir%' this adds
                    ' [RecertificationCondition] LIKE @RecertificationCondition. No wildcards are
                    ' added here, so they must be in the value itself; a value without them
                    ' matches only the whole text.
                    slBuildParams.Add(String.Format("[{0}] LIKE {1}", dbParam.ParameterName.Trim("@"c), dbParam.ParameterName))
                Else
                    ' Non-string values such as a Guid, integer or Boolean are compared for
                    ' equality.
                    slBuildParams.Add(String.Format("[{0}] = {1}", dbParam.ParameterName.Trim("@"c), dbParam.ParameterName))
                End If
            Next

            ' With two parameters the tail becomes WHERE [RecertificationCondition] LIKE
            ' @RecertificationCondition AND [RecertificationConditionIsActive] =
            ' @RecertificationConditionIsActive. Conditions are only ever combined with AND.
            If slBuildParams.Count > 0 Then _
                strSql &= " WHERE " & Join(slBuildParams.ToArray(), " AND ")

            ' Each call opens and closes its own connection, and nothing is held open between
            ' calls.
            Using dbCon As New SqlConnection(gConnectionString)
                dbCon.Open()

                Using dbCmd As New SqlCommand(strSql, dbCon)
                    ' AddRange attaches the caller's own SqlParameter instances to this command.
                    ' If an instance is still held by another command's parameter collection, this
                    ' call throws.
                    dbCmd.Parameters.AddRange(aspParams)
                    Using dbDat As New SqlDataAdapter(dbCmd)
                        Using dtTable As New clsDtiRecertificationCondition
                            ' The connection is already open, so Fill leaves it open for the Close
                            ' below. Fill loads every matching row, even though only the first is
                            ' returned.
                            dbDat.Fill(dtTable)

                            ' No ORDER BY is sent, so when several rows match, the server decides
                            ' which one comes first, and the choice may differ between calls.
                            If dtTable.Rows.Count > 0 Then _
                                drRow = dtTable.Rows(0)

                        End Using
                    End Using
                End Using

                ' If Fill throws, this Close is skipped, but the enclosing Using still disposes
                ' the connection and so closes it.
                dbCon.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            ' Rethrown unchanged so that a thread abort is not wrapped in ApplicationException
            ' like other errors.
            Throw
        Catch ex As Exception
            ' Every other failure, including the missing-@ check above and any connection or SQL
            ' error, is rethrown as ApplicationException with the original exception as
            ' InnerException.
            Throw New ApplicationException(String.Format("clsDbiRecertificationCondition.GetDataRow: Error retrieving data from table ""iRecertificationCondition"": {0}", ex.Message), ex)
        End Try

        Return drRow
    End Function

#End Region

#Region " GetDataRow By ID "

    ''' <summary>
    ''' Retrieves a specific row from the table "iRecertificationCondition"
    ''' </summary>
    Friend Shared Function GetDataRow(guidRecertificationConditionID As System.Guid) As clsDriRecertificationCondition

        ' Remains Nothing when no row carries this ID.
        Dim drRow As clsDriRecertificationCondition = Nothing

        Try
            Dim strSql As String = _
              "SELECT [RecertificationConditionID], [RecertificationCondition], [RecertificationConditionOrder], [RecertificationConditionIsActive] " & _
              "FROM [iRecertificationCondition] " & _
              "WHERE [RecertificationConditionID] = @RecertificationConditionID"

            Using dbCon As New SqlConnection(gConnectionString)
                dbCon.Open()

                Using dbCmd As New SqlCommand(strSql, dbCon)
                    ' AddWithValue infers a uniqueidentifier SQL type from the Guid value.
                    dbCmd.Parameters.AddWithValue("@RecertificationConditionID", guidRecertificationConditionID)
                    Using dbDat As New SqlDataAdapter(dbCmd)
                        Using dtTable As New clsDtiRecertificationCondition
                            dbDat.Fill(dtTable)

                            If dtTable.Rows.Count > 0 Then _
                                drRow = dtTable.Rows(0)

                        End Using
                    End Using
                End Using

                dbCon.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException(String.Format("clsDbiRecertificationCondition.GetDataRow: Error retrieving data from table ""iRecertificationCondition"": {0}", ex.Message), ex)
        End Try

        Return drRow
    End Function

#End Region

#Region " GetDataTable "

    ''' <summary>
    ''' Returns the whole table, unfiltered and unsorted. A call to GetDataTable with no arguments
    ''' resolves to this overload rather than the ParamArray one, because Visual Basic prefers a
    ''' candidate that applies without expanding a ParamArray.
    ''' </summary>
    Friend Shared Function GetDataTable() As clsDtiRecertificationCondition

        Dim dtTable As clsDtiRecertificationCondition

        Try
            Dim strSql As String = _
              "SELECT [RecertificationConditionID], [RecertificationCondition], [RecertificationConditionOrder], [RecertificationConditionIsActive] " & _
              "FROM [iRecertificationCondition]"

            Using dbCon As New SqlConnection(gConnectionString)
                dbCon.Open()

                Using dbCmd As New SqlCommand(strSql, dbCon)
                    Using dbDat As New SqlDataAdapter(dbCmd)
                        ' The table is created inside the Try. If anything fails, the exception
                        ' leaves the method, so the unassigned variable is never returned.
                        dtTable = New clsDtiRecertificationCondition
                        dbDat.Fill(dtTable)
                    End Using
                End Using

                dbCon.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException(String.Format("clsDbiRecertificationCondition.GetDataTable: Error retrieving data from table ""iRecertificationCondition"": {0}", ex.Message), ex)
        End Try

        Return dtTable
    End Function

    ''' <summary>
    ''' Same as GetDataTable, but sorted by caller-supplied text that is inserted into the SQL
    ''' verbatim after ORDER BY.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtiRecertificationCondition

        Dim dtTable As clsDtiRecertificationCondition

        Try
            ' The sort text is concatenated raw rather than bound as a parameter, so it goes
            ' through CheckOrderBy before the SQL is built. Anything that call throws is wrapped
            ' by the Catch below.
            CheckOrderBy(strOrderBy)

            Dim strSql As String = _
              "SELECT [RecertificationConditionID], [RecertificationCondition], [RecertificationConditionOrder], [RecertificationConditionIsActive] " & _
              "FROM [iRecertificationCondition] " & _
              "ORDER BY " & strOrderBy

            Using dbCon As New SqlConnection(gConnectionString)
                dbCon.Open()

                Using dbCmd As New SqlCommand(strSql, dbCon)
                    Using dbDat As New SqlDataAdapter(dbCmd)
                        dtTable = New clsDtiRecertificationCondition
                        dbDat.Fill(dtTable)
                    End Using
                End Using

                dbCon.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException(String.Format("clsDbiRecertificationCondition.GetDataTable: Error retrieving data from table ""iRecertificationCondition"": {0}", ex.Message), ex)
        End Try

        Return dtTable
    End Function

#End Region

#Region " GetDataTable - Paramaterized "

    Friend Shared Function GetDataTable(ParamArray aspParams() As SqlParameter) As clsDtiRecertificationCondition

        Dim dtTable As clsDtiRecertificationCondition

        Try
            Dim slBuildParams As New List(Of String)

            Dim strSql As String = _
              "SELECT [RecertificationConditionID], [RecertificationCondition], [RecertificationConditionOrder], [RecertificationConditionIsActive] " & _
              "FROM [iRecertificationCondition]"

            'build parameter where clause
            For Each dbParam In aspParams
                If Not dbParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException(String.Format("Parameter name missing leading '@'. Parameter: {0}", dbParam.ParameterName))

                ' For @RecertificationConditionIsActive with value True this yields
                ' [RecertificationConditionIsActive] = @RecertificationConditionIsActive.
                slBuildParams.Add(String.Format("[{0}] = {1}", dbParam.ParameterName.Trim("@"c), dbParam.ParameterName))
            Next

            If slBuildParams.Count > 0 Then _
                strSql &= " WHERE " & Join(slBuildParams.ToArray(), " AND ")

            Using dbCon As New SqlConnection(gConnectionString)
                dbCon.Open()

                Using dbCmd As New SqlCommand(strSql, dbCon)
                    dbCmd.Parameters.AddRange(aspParams)
                    Using dbDat As New SqlDataAdapter(dbCmd)
                        dtTable = New clsDtiRecertificationCondition
                        dbDat.Fill(dtTable)
                    End Using
                End Using

                dbCon.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException(String.Format("clsDbiRecertificationCondition.GetDataTable: Error retrieving data from table ""iRecertificationCondition"": {0}", ex.Message), ex)
        End Try

        Return dtTable
    End Function

    ''' <summary>
    ''' Combines the exact-match WHERE of the ParamArray GetDataTable with an ORDER BY. The sort
    ''' text comes first because a ParamArray must be the last parameter.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ParamArray aspParams() As SqlParameter) As clsDtiRecertificationCondition

        Dim dtTable As clsDtiRecertificationCondition

        Try
            Dim slBuildParams As New List(Of String)

            Dim strSql As String = _
              "SELECT [RecertificationConditionID], [RecertificationCondition], [RecertificationConditionOrder], [RecertificationConditionIsActive] " & _
              "FROM [iRecertificationCondition]"

            'build parameter where clause
            For Each dbParam In aspParams
                If Not dbParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException(String.Format("Parameter name missing leading '@'. Parameter: {0}", dbParam.ParameterName))

                slBuildParams.Add(String.Format("[{0}] = {1}", dbParam.ParameterName.Trim("@"c), dbParam.ParameterName))
            Next

            If slBuildParams.Count > 0 Then _
                strSql &= " WHERE " & Join(slBuildParams.ToArray(), " AND ")

            ' Checked only after the WHERE is built, so a parameter missing its @ is reported
            ' before a bad sort text.
            CheckOrderBy(strOrderBy)
            ' ORDER BY must follow WHERE, giving for example WHERE
            ' [RecertificationConditionIsActive] = @RecertificationConditionIsActive ORDER BY
            ' [RecertificationConditionOrder]. With no parameters it follows FROM directly.
            strSql &= " ORDER BY " & strOrderBy

            Using dbCon As New SqlConnection(gConnectionString)
                dbCon.Open()

                Using dbCmd As New SqlCommand(strSql, dbCon)
                    dbCmd.Parameters.AddRange(aspParams)
                    Using dbDat As New SqlDataAdapter(dbCmd)
                        dtTable = New clsDtiRecertificationCondition
                        dbDat.Fill(dtTable)
                    End Using
                End Using

                dbCon.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException(String.Format("clsDbiRecertificationCondition.GetDataTable: Error retrieving data from table ""iRecertificationCondition"": {0}", ex.Message), ex)
        End Try

        Return dtTable
    End Function

    ''' <summary>
    ''' Returns every matching row using the same LIKE-for-strings rule as GetDataRowLike, as a
    ''' table rather than a single row.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ParamArray aspParams() As SqlParameter) As clsDtiRecertificationCondition

        Dim dtTable As clsDtiRecertificationCondition

        Try
            Dim slBuildParams As New List(Of String)

            Dim strSql As String = _
              "SELECT [RecertificationConditionID], [RecertificationCondition], [RecertificationConditionOrder], [RecertificationConditionIsActive] " & _
              "FROM [iRecertificationCondition]"

            'build parameter where clause
            For Each dbParam In aspParams
                If Not dbParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException(String.Format("Parameter name missing leading '@'. Parameter: {0}", dbParam.ParameterName))

                If TypeOf dbParam.Value Is String Then
                    slBuildParams.Add(String.Format("[{0}] LIKE {1}", dbParam.ParameterName.Trim("@"c), dbParam.ParameterName))
                Else
                    slBuildParams.Add(String.Format("[{0}] = {1}", dbParam.ParameterName.Trim("@"c), dbParam.ParameterName))
                End If
            Next

            If slBuildParams.Count > 0 Then _
                strSql &= " WHERE " & Join(slBuildParams.ToArray(), " AND ")

            Using dbCon As New SqlConnection(gConnectionString)
                dbCon.Open()

                Using dbCmd As New SqlCommand(strSql, dbCon)
                    dbCmd.Parameters.AddRange(aspParams)
                    Using dbDat As New SqlDataAdapter(dbCmd)
                        dtTable = New clsDtiRecertificationCondition
                        dbDat.Fill(dtTable)
                    End Using
                End Using

                dbCon.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException(String.Format("clsDbiRecertificationCondition.GetDataTable: Error retrieving data from table ""iRecertificationCondition"": {0}", ex.Message), ex)
        End Try

        Return dtTable
    End Function

    ''' <summary>
    ''' The Like counterpart of the sorted ParamArray method: strings use LIKE, and strOrderBy is
    ''' appended after the WHERE in the same way.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ParamArray aspParams() As SqlParameter) As clsDtiRecertificationCondition

        Dim dtTable As clsDtiRecertificationCondition

        Try
            Dim slBuildParams As New List(Of String)

            Dim strSql As String = _
              "SELECT [RecertificationConditionID], [RecertificationCondition], [RecertificationConditionOrder], [RecertificationConditionIsActive] " & _
              "FROM [iRecertificationCondition]"

            'build parameter where clause
            For Each dbParam In aspParams
                If Not dbParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException(String.Format("Parameter name missing leading '@'. Parameter: {0}", dbParam.ParameterName))

                If TypeOf dbParam.Value Is String Then
                    slBuildParams.Add(String.Format("[{0}] LIKE {1}", dbParam.ParameterName.Trim("@"c), dbParam.ParameterName))
                Else
                    slBuildParams.Add(String.Format("[{0}] = {1}", dbParam.ParameterName.Trim("@"c), dbParam.ParameterName))
                End If
            Next

            If slBuildParams.Count > 0 Then _
                strSql &= " WHERE " & Join(slBuildParams.ToArray(), " AND ")

            CheckOrderBy(strOrderBy)
            strSql &= " ORDER BY " & strOrderBy

            Using dbCon As New SqlConnection(gConnectionString)
                dbCon.Open()

                Using dbCmd As New SqlCommand(strSql, dbCon)
                    dbCmd.Parameters.AddRange(aspParams)
                    Using dbDat As New SqlDataAdapter(dbCmd)
                        dtTable = New clsDtiRecertificationCondition
                        dbDat.Fill(dtTable)
                    End Using
                End Using

                dbCon.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException(String.Format("clsDbiRecertificationCondition.GetDataTable: Error retrieving data from table ""iRecertificationCondition"": {0}", ex.Message), ex)
        End Try

        Return dtTable
    End Function

#End Region

#Region " GetDataTable for Single Primary Key or Unique column "

    ''' <summary>
    ''' Retrieves data from table "iRecertificationCondition"
    ''' </summary>
    Friend Shared Function GetDataTable(guidRecertificationConditionID As System.Guid) As clsDtiRecertificationCondition

        ' Returns the rows with this ID as a table rather than a row. An ID with no matching row
        ' gives an empty table, not Nothing.
        Dim dtTable As clsDtiRecertificationCondition

        Try
            Dim strSql As String = _
              "SELECT [RecertificationConditionID], [RecertificationCondition], [RecertificationConditionOrder], [RecertificationConditionIsActive] " & _
              "FROM [iRecertificationCondition] " & _
              "WHERE [RecertificationConditionID] = @RecertificationConditionID"

            Using dbCon As New SqlConnection(gConnectionString)
                dbCon.Open()

                Using dbCmd As New SqlCommand(strSql, dbCon)
                    dbCmd.Parameters.AddWithValue("@RecertificationConditionID", guidRecertificationConditionID)
                    Using dbDat As New SqlDataAdapter(dbCmd)
                        dtTable = New clsDtiRecertificationCondition
                        dbDat.Fill(dtTable)
                    End Using
                End Using

                dbCon.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException(String.Format("clsDbiRecertificationCondition.GetDataTable: Error retrieving data from table ""iRecertificationCondition"": {0}", ex.Message), ex)
        End Try

        Return dtTable
    End Function

    ''' <summary>
    ''' Retrieves data from table "iRecertificationCondition"
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, guidRecertificationConditionID As System.Guid) As clsDtiRecertificationCondition

        ' The ORDER BY only reorders rows that share this ID, so it has an effect only if more
        ' than one row carries it.
        Dim dtTable As clsDtiRecertificationCondition

        Try
            CheckOrderBy(strOrderBy)

            Dim strSql As String = _
              "SELECT [RecertificationConditionID], [RecertificationCondition], [RecertificationConditionOrder], [RecertificationConditionIsActive] " & _
              "FROM [iRecertificationCondition] " & _
              "WHERE [RecertificationConditionID] = @RecertificationConditionID " & _
              "ORDER BY " & strOrderBy

            Using dbCon As New SqlConnection(gConnectionString)
                dbCon.Open()

                Using dbCmd As New SqlCommand(strSql, dbCon)
                    dbCmd.Parameters.AddWithValue("@RecertificationConditionID", guidRecertificationConditionID)
                    Using dbDat As New SqlDataAdapter(dbCmd)
                        dtTable = New clsDtiRecertificationCondition
                        dbDat.Fill(dtTable)
                    End Using
                End Using

                dbCon.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException(String.Format("clsDbiRecertificationCondition.GetDataTable: Error retrieving data from table ""iRecertificationCondition"": {0}", ex.Message), ex)
        End Try

        Return dtTable
    End Function

#End Region

#Region " GetDataSet "

    ''' <summary>
    ''' Returns the whole table inside a clsDsiRecertificationCondition data set rather than as a
    ''' standalone table.
    ''' </summary>
    Friend Shared Function GetDataSet() As clsDsiRecertificationCondition

        Dim dsSet As clsDsiRecertificationCondition

        Try
            Dim strSql As String = _
              "SELECT [RecertificationConditionID], [RecertificationCondition], [RecertificationConditionOrder], [RecertificationConditionIsActive] " & _
              "FROM [iRecertificationCondition]"

            Using dbCon As New SqlConnection(gConnectionString)
                dbCon.Open()

                Using dbCmd As New SqlCommand(strSql, dbCon)
                    Using dbDat As New SqlDataAdapter(dbCmd)
                        dsSet = New clsDsiRecertificationCondition
                        ' Passing a source table name to Fill puts the rows into the data set's
                        ' table named iRecertificationCondition. Fill creates a table with that
                        ' name if the set has none.
                        dbDat.Fill(dsSet, "iRecertificationCondition")
                    End Using
                End Using

                dbCon.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException(String.Format("clsDbiRecertificationCondition.GetDataSet: Error retrieving data from table ""iRecertificationCondition"": {0}", ex.Message), ex)
        End Try

        Return dsSet
    End Function

    ''' <summary>
    ''' Sorted counterpart of GetDataSet. The sort text passes through CheckOrderBy and is
    ''' concatenated after ORDER BY, as in GetDataTableSort.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsiRecertificationCondition

        Dim dsSet As clsDsiRecertificationCondition

        Try
            CheckOrderBy(strOrderBy)

            Dim strSql As String = _
              "SELECT [RecertificationConditionID], [RecertificationCondition], [RecertificationConditionOrder], [RecertificationConditionIsActive] " & _
              "FROM [iRecertificationCondition] " & _
              "ORDER BY " & strOrderBy

            Using dbCon As New SqlConnection(gConnectionString)
                dbCon.Open()

                Using dbCmd As New SqlCommand(strSql, dbCon)
                    Using dbDat As New SqlDataAdapter(dbCmd)
                        dsSet = New clsDsiRecertificationCondition
                        ' As in GetDataSet, the rows are added to the set's
                        ' iRecertificationCondition table, in the order produced by the ORDER BY.
                        dbDat.Fill(dsSet, "iRecertificationCondition")
                    End Using
                End Using

                dbCon.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException(String.Format("clsDbiRecertificationCondition.GetDataSet: Error retrieving data from table ""iRecertificationCondition"": {0}", ex.Message), ex)
        End Try

        Return dsSet
    End Function

#End Region

#End Region


End Class
