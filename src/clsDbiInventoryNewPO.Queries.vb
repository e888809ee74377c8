#Region " Option Statements "

Option Explicit On
Option Strict On
Option Infer Off

#End Region

#Region " Imports "

Imports System.Data
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

#End Region

Partial Friend NotInheritable Class clsDbiInventoryNewPO


#Region " GetDataTable "


#Region " PrimaryKey - All Records "

    ''' <summary>
    ''' Returns a typed table holding the row with this ID, or an empty table when none matches. The
    ''' selected column names must match the typed table's columns, or Fill adds them as extra
    ''' columns.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal lngInventoryNewPOID As Long) As clsDtiInventoryNewPO

        ' Create Instance of Connection and Command Object
        Const strSQL As String = "SELECT [InventoryNewPOID], [InventoryNewPODate], [InventoryNewPOUserName], [InventoryNewPONo], [InventoryNewPODatePlaced], " _
         & "[InventoryNewPODateRequired], [InventoryNewPOShipTo] " _
         & "FROM [iInventoryNewPO] " _
         & "WHERE [InventoryNewPOID] = @InventoryNewPOID"

        Try
            ' The Using blocks dispose the adapter, command and connection on every exit,
            ' including the Return inside them and any exception from Open or Fill.
            Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)

                ' Open Connection
                cnn.Open()

                ' Create Instance of Command Object
                Using cmdSelect As New SqlCommand(strSQL, cnn)

                    ' Add Parameters
                    cmdSelect.Parameters.AddWithValue("@InventoryNewPOID", lngInventoryNewPOID)

                    ' Create Instance of Adapter
                    Using adpt As New SqlDataAdapter(cmdSelect)

                        ' Create Instance of DataTable
                        Dim dtbl As New clsDtiInventoryNewPO

                        ' Fill DataTable
                        adpt.Fill(dtbl)

                        ' Return DataTable
                        Return dtbl

                    End Using

                End Using

                ' Close Connection
                cnn.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' A thread abort is passed on unchanged so the general catch below does not turn it
            ' into an ApplicationException.
            Throw

        Catch ex As Exception

            ' Throw New ApplicationException
            Throw New ApplicationException("clsDbiInventoryNewPO.GetDataTable: Error retrieving data from table ""iInventoryNewPO"": " & ex.Message, ex)

        End Try

    End Function

#End Region


#Region " PrimaryKey - All Records - Sort "

    ''' <summary>
    ''' The sort string is checked while the SQL is built, before the Try. An invalid sort therefore
    ''' surfaces as the unwrapped "Invalid sort order" exception, and no connection is opened.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal lngInventoryNewPOID As Long) As clsDtiInventoryNewPO

        ' Create Instance of Connection and Command Object
        Dim strSQL As String = "SELECT [InventoryNewPOID], [InventoryNewPODate], [InventoryNewPOUserName], [InventoryNewPONo], [InventoryNewPODatePlaced], " _
         & "[InventoryNewPODateRequired], [InventoryNewPOShipTo] " _
         & "FROM [iInventoryNewPO] " _
         & "WHERE [InventoryNewPOID] = @InventoryNewPOID ORDER BY " & CheckOrderBy(strOrderBy)

        Try
            Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)

                ' Open Connection
                cnn.Open()

                ' Create Instance of Command Object
                Using cmdSelect As New SqlCommand(strSQL, cnn)

                    ' Add Parameters
                    cmdSelect.Parameters.AddWithValue("@InventoryNewPOID", lngInventoryNewPOID)

                    ' Create Instance of Adapter
                    Using adpt As New SqlDataAdapter(cmdSelect)

                        ' Create Instance of DataTable
                        Dim dtbl As New clsDtiInventoryNewPO

                        ' Fill DataTable
                        adpt.Fill(dtbl)

                        ' Return DataTable
                        Return dtbl

                    End Using

                End Using

                ' Close Connection
                cnn.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' This catch sits ahead of the general catch so that a thread abort keeps its own
            ' type.
            Throw

        Catch ex As Exception

            ' Throw New ApplicationException
            Throw New ApplicationException("clsDbiInventoryNewPO.GetDataTable: Error retrieving data from table ""iInventoryNewPO"": " & ex.Message, ex)

        End Try

    End Function

#End Region


#End Region


#Region " GetDataSet "


#Region " No Parameters - All Records "

    ''' <summary>
    ''' Returns every row. Fill is given the table name "iInventoryNewPO" so the rows load into the
    ''' typed data set's table of that name. With any other name Fill would add a separate untyped
    ''' table.
    ''' </summary>
    Friend Shared Function GetDataSet() As clsDsiInventoryNewPO

        ' Create Instance of Connection and Command Object
        Const strSQL As String = "SELECT [InventoryNewPOID], [InventoryNewPODate], [InventoryNewPOUserName], [InventoryNewPONo], [InventoryNewPODatePlaced], " _
         & "[InventoryNewPODateRequired], [InventoryNewPOShipTo] " _
         & "FROM [iInventoryNewPO]"

        Try
            Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)

                ' Open Connection
                cnn.Open()

                ' Create Instance of Command Object
                Using cmdSelect As New SqlCommand(strSQL, cnn)

                    ' Create Instance of Adapter
                    Using adpt As New SqlDataAdapter(cmdSelect)

                        ' Create Instance of DataSet
                        Dim dst As New clsDsiInventoryNewPO

                        ' Fill DataSet
                        adpt.Fill(dst, "iInventoryNewPO")

                        ' Return DataSet
                        Return dst

                    End Using

                End Using

                ' Close Connection
                cnn.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' This catch sits ahead of the general catch so that a thread abort keeps its own
            ' type.
            Throw

        Catch ex As Exception

            ' Throw New ApplicationException
            Throw New ApplicationException("clsDbiInventoryNewPO.GetDataSet: Error retrieving data from table ""iInventoryNewPO"": " & ex.Message, ex)

        End Try

    End Function

#End Region


#Region " No Parameters - All Records - Sort "

    ''' <summary>
    ''' The sort check runs before the Try, so an invalid sort is not wrapped in the retrieval
    ''' exception and no connection is opened.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsiInventoryNewPO

        ' Create Instance of Connection and Command Object
        Dim strSQL As String = "SELECT [InventoryNewPOID], [InventoryNewPODate], [InventoryNewPOUserName], [InventoryNewPONo], [InventoryNewPODatePlaced], " _
         & "[InventoryNewPODateRequired], [InventoryNewPOShipTo] " _
         & "FROM [iInventoryNewPO] ORDER BY " & CheckOrderBy(strOrderBy)

        Try
            Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)

                ' Open Connection
                cnn.Open()

                ' Create Instance of Command Object
                Using cmdSelect As New SqlCommand(strSQL, cnn)

                    ' Create Instance of Adapter
                    Using adpt As New SqlDataAdapter(cmdSelect)

                        ' Create Instance of DataSet
                        Dim dst As New clsDsiInventoryNewPO

                        ' Fill DataSet
                        adpt.Fill(dst, "iInventoryNewPO")

                        ' Return DataSet
                        Return dst

                    End Using

                End Using

                ' Close Connection
                cnn.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception

            ' Throw New ApplicationException
            Throw New ApplicationException("clsDbiInventoryNewPO.GetDataSet: Error retrieving data from table ""iInventoryNewPO"": " & ex.Message, ex)

        End Try

    End Function

#End Region


#Region " Params() - Equals "

    ''' <summary>
    ''' Each parameter becomes one equality test on the column of the same name, and the tests are
    ''' joined with AND. With no parameters every row is returned. The parameter objects themselves
    ''' are attached to the command, and a SqlParameter can belong to only one parameter collection
    ''' at a time, so callers should build new instances for each call.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryNewPO

        ' Create Instance of Connection and Command Object
        Try

            ' Create a List to hold the where clause equations
            Dim lst As New List(Of String)

            Dim strSql As String = "SELECT [InventoryNewPOID], [InventoryNewPODate], [InventoryNewPOUserName], [InventoryNewPONo], [InventoryNewPODatePlaced], " _
             & "[InventoryNewPODateRequired], [InventoryNewPOShipTo] " _
             & "FROM [iInventoryNewPO]"

            ' Build where clause equations from the passed parameters
            For Each param As SqlParameter In aspParams

                ' Make sure parameter name begins with an at-sign(@)
                If param.ParameterName.StartsWith("@") = False Then
                    ' After Trim strips the at-signs, the parameter name is used as the column
                    ' name, so "@InventoryNewPONo" filters [InventoryNewPONo]. This throw happens
                    ' before any connection is opened, and the catch below wraps it.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & param.ParameterName)
                End If

                ' Build where clause equation
                lst.Add("[" & param.ParameterName.Trim("@"c) & "] = " & param.ParameterName)

            Next

            ' Add where clause to sql string
            If lst.Count > 0 Then
                ' Two parameters @InventoryNewPONo and @InventoryNewPOShipTo give " WHERE
                ' [InventoryNewPONo] = @InventoryNewPONo AND [InventoryNewPOShipTo] =
                ' @InventoryNewPOShipTo".
                strSql &= " WHERE " & Join(lst.ToArray, " AND ")
            End If

            ' Create Instance of Connection and Command Object
            Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)

                ' Open Connection
                cnn.Open()

                ' Create Instance of Command Object
                Using cmdSelect As New SqlCommand(strSql, cnn)

                    ' Add Parameters
                    cmdSelect.Parameters.AddRange(aspParams)

                    ' Create Instance of Adapter
                    Using adpt As New SqlDataAdapter(cmdSelect)

                        ' Create Instance of DataSet
                        Dim dst As New clsDsiInventoryNewPO

                        ' Fill DataSet
                        adpt.Fill(dst, "iInventoryNewPO")

                        ' Return DataSet
                        Return dst

                    End Using

                End Using

                ' Close Connection
                cnn.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception

            ' Throw New ApplicationException
            Throw New ApplicationException("clsDbiInventoryNewPO.GetDataSet: Error retrieving data from table ""iInventoryNewPO"": " & ex.Message, ex)

        End Try

    End Function

#End Region


#Region " Params() - Equals - Sort "

    ''' <summary>
    ''' Builds the same filter as GetDataSet(ParamArray) and adds a checked ORDER BY. Here the sort
    ''' check runs inside the Try, so an invalid sort arrives wrapped in the "Error retrieving data"
    ''' exception, with the original as InnerException.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryNewPO

        ' Create Instance of Connection and Command Object
        Try

            ' Create a List to hold the where clause equations
            Dim lst As New List(Of String)

            Dim strSql As String = "SELECT [InventoryNewPOID], [InventoryNewPODate], [InventoryNewPOUserName], [InventoryNewPONo], [InventoryNewPODatePlaced], " _
             & "[InventoryNewPODateRequired], [InventoryNewPOShipTo] " _
             & "FROM [iInventoryNewPO]"

            ' Build where clause equations from the passed parameters
            For Each param As SqlParameter In aspParams

                ' Make sure parameter name begins with an at-sign(@)
                If param.ParameterName.StartsWith("@") = False Then
                    ' The name is reused as the column name once its at-signs are trimmed, so it
                    ' must spell the column exactly.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & param.ParameterName)
                End If

                ' Build where clause equation
                lst.Add("[" & param.ParameterName.Trim("@"c) & "] = " & param.ParameterName)

            Next

            ' Add where clause to sql string
            If lst.Count > 0 Then
                strSql &= " WHERE " & Join(lst.ToArray, " AND ")
            End If

            ' Add order to sql string
            strSql &= " ORDER BY " & CheckOrderBy(strOrderBy)

            ' Create Instance of Connection and Command Object
            Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)

                ' Open Connection
                cnn.Open()

                ' Create Instance of Command Object
                Using cmdSelect As New SqlCommand(strSql, cnn)

                    ' Add Parameters
                    cmdSelect.Parameters.AddRange(aspParams)

                    ' Create Instance of Adapter
                    Using adpt As New SqlDataAdapter(cmdSelect)

                        ' Create Instance of DataSet
                        Dim dst As New clsDsiInventoryNewPO

                        ' Fill DataSet
                        adpt.Fill(dst, "iInventoryNewPO")

                        ' Return DataSet
                        Return dst

                    End Using

                End Using

                ' Close Connection
                cnn.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception

            ' Throw New ApplicationException
            Throw New ApplicationException("clsDbiInventoryNewPO.GetDataSet: Error retrieving data from table ""iInventoryNewPO"": " & ex.Message, ex)

        End Try

    End Function

#End Region


#Region " Params() - Like "

    ''' <summary>
    ''' Uses the same filter building as GetDataSet(ParamArray), except that String values are
    ''' matched with LIKE.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryNewPO

        ' Create Instance of Connection and Command Object
        Try

            ' Create a List to hold the where clause equations
            Dim lst As New List(Of String)

            Dim strSql As String = "SELECT [InventoryNewPOID], [InventoryNewPODate], [InventoryNewPOUserName], [InventoryNewPONo], [InventoryNewPODatePlaced], " _
             & "[InventoryNewPODateRequired], [InventoryNewPOShipTo] " _
             & "FROM [iInventoryNewPO]"

            ' Build where clause equations from the passed parameters
            For Each param As SqlParameter In aspParams

                ' Make sure parameter name begins with an at-sign(@)
                If param.ParameterName.StartsWith("@") = False Then
                    ' The name is reused as the column name once its at-signs are trimmed, so it
                    ' must spell the column exactly.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & param.ParameterName)
                End If

                ' Build where clause equation
                If TypeOf param.Value Is String Then
                    ' Only String values use LIKE, so the caller puts any % or _ wildcards in the
                    ' value itself. "PO-1%" matches every number starting with PO-1, and a value
                    ' with no wildcards behaves much like an equality test.
                    lst.Add("[" & param.ParameterName.Trim("@"c) & "] LIKE " & param.ParameterName)
                Else
                    ' Numbers, dates and DBNull are compared with =. A DBNull value matches no row
                    ' under SQL Server's default ANSI_NULLS setting.
                    lst.Add("[" & param.ParameterName.Trim("@"c) & "] = " & param.ParameterName)
                End If

            Next

            ' Add where clause to sql string
            If lst.Count > 0 Then
                strSql &= " WHERE " & Join(lst.ToArray, " AND ")
            End If

            ' Create Instance of Connection and Command Object
            Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)

                ' Open Connection
                cnn.Open()

                ' Create Instance of Command Object
                Using cmdSelect As New SqlCommand(strSql, cnn)

                    ' Add Parameters
                    cmdSelect.Parameters.AddRange(aspParams)

                    ' Create Instance of Adapter
                    Using adpt As New SqlDataAdapter(cmdSelect)

                        ' Create Instance of DataSet
                        Dim dst As New clsDsiInventoryNewPO

                        ' Fill DataSet
                        adpt.Fill(dst, "iInventoryNewPO")

                        ' Return DataSet
                        Return dst

                    End Using

                End Using

                ' Close Connection
                cnn.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception

            ' Throw New ApplicationException
            Throw New ApplicationException("clsDbiInventoryNewPO.GetDataSet: Error retrieving data from table ""iInventoryNewPO"": " & ex.Message, ex)

        End Try

    End Function

#End Region


#Region " Params() - Like - Sort "

    ''' <summary>
    ''' Builds the same filter as GetDataSetLike and adds a checked ORDER BY. The sort check runs
    ''' inside the Try, so an invalid sort arrives wrapped in the retrieval exception.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryNewPO

        ' Create Instance of Connection and Command Object
        Try

            ' Create a List to hold the where clause equations
            Dim lst As New List(Of String)

            Dim strSql As String = "SELECT [InventoryNewPOID], [InventoryNewPODate], [InventoryNewPOUserName], [InventoryNewPONo], [InventoryNewPODatePlaced], " _
             & "[InventoryNewPODateRequired], [InventoryNewPOShipTo] " _
             & "FROM [iInventoryNewPO]"

            ' Build where clause equations from the passed parameters
            For Each param As SqlParameter In aspParams

                ' Make sure parameter name begins with an at-sign(@)
                If param.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & param.ParameterName)
                End If

                ' Build where clause equation
                If TypeOf param.Value Is String Then
                    lst.Add("[" & param.ParameterName.Trim("@"c) & "] LIKE " & param.ParameterName)
                Else
                    lst.Add("[" & param.ParameterName.Trim("@"c) & "] = " & param.ParameterName)
                End If

            Next

            ' Add where clause to sql string
            If lst.Count > 0 Then
                strSql &= " WHERE " & Join(lst.ToArray, " AND ")
            End If
            ' Add order to sql string
            strSql &= " ORDER BY " & CheckOrderBy(strOrderBy)

            ' Create Instance of Connection and Command Object
            Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)

                ' Open Connection
                cnn.Open()

                ' Create Instance of Command Object
                Using cmdSelect As New SqlCommand(strSql, cnn)

                    ' Add Parameters
                    cmdSelect.Parameters.AddRange(aspParams)

                    ' Create Instance of Adapter
                    Using adpt As New SqlDataAdapter(cmdSelect)

                        ' Create Instance of DataSet
                        Dim dst As New clsDsiInventoryNewPO

                        ' Fill DataSet
                        adpt.Fill(dst, "iInventoryNewPO")

                        ' Return DataSet
                        Return dst

                    End Using

                End Using

                ' Close Connection
                cnn.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception

            ' Throw New ApplicationException
            Throw New ApplicationException("clsDbiInventoryNewPO.GetDataSet: Error retrieving data from table ""iInventoryNewPO"": " & ex.Message, ex)

        End Try

    End Function

#End Region


#Region " PrimaryKey - All Records "

    ''' <summary>
    ''' Runs the same query as GetDataTable(Long), but the row arrives inside the typed data set
    ''' under "iInventoryNewPO".
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal lngInventoryNewPOID As Long) As clsDsiInventoryNewPO

        ' Create Instance of Connection and Command Object
        Const strSQL As String = "SELECT [InventoryNewPOID], [InventoryNewPODate], [InventoryNewPOUserName], [InventoryNewPONo], [InventoryNewPODatePlaced], " _
         & "[InventoryNewPODateRequired], [InventoryNewPOShipTo] " _
         & "FROM [iInventoryNewPO] " _
         & "WHERE [InventoryNewPOID] = @InventoryNewPOID"

        Try
            Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)

                ' Open Connection
                cnn.Open()

                ' Create Instance of Command Object
                Using cmdSelect As New SqlCommand(strSQL, cnn)
                    ' AddWithValue infers the BigInt type from the Long argument.
                    cmdSelect.Parameters.AddWithValue("@InventoryNewPOID", lngInventoryNewPOID)

                    ' Create Instance of Adapter
                    Using adpt As New SqlDataAdapter(cmdSelect)

                        ' Create Instance of DataSet
                        Dim dst As New clsDsiInventoryNewPO

                        ' Fill DataSet
                        adpt.Fill(dst, "iInventoryNewPO")

                        ' Return DataSet
                        Return dst

                    End Using

                End Using

                ' Close Connection
                cnn.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception

            ' Throw New ApplicationException
            Throw New ApplicationException("clsDbiInventoryNewPO.GetDataSet: Error retrieving data from table ""iInventoryNewPO"": " & ex.Message, ex)

        End Try

    End Function

#End Region


#Region " PrimaryKey - All Records - Sort "

    ''' <summary>
    ''' The sort check runs before the Try, so an invalid sort is not wrapped in the retrieval
    ''' exception and no connection is opened.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal lngInventoryNewPOID As Long) As clsDsiInventoryNewPO

        ' Create Instance of Connection and Command Object
        Dim strSQL As String = "SELECT [InventoryNewPOID], [InventoryNewPODate], [InventoryNewPOUserName], [InventoryNewPONo], [InventoryNewPODatePlaced], " _
         & "[InventoryNewPODateRequired], [InventoryNewPOShipTo] " _
         & "FROM [iInventoryNewPO] " _
         & "WHERE [InventoryNewPOID] = @InventoryNewPOID ORDER BY " & CheckOrderBy(strOrderBy)

        Try
            Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)

                ' Open Connection
                cnn.Open()

                ' Create Instance of Command Object
                Using cmdSelect As New SqlCommand(strSQL, cnn)
                    cmdSelect.Parameters.AddWithValue("@InventoryNewPOID", lngInventoryNewPOID)

                    ' Create Instance of Adapter
                    Using adpt As New SqlDataAdapter(cmdSelect)

                        ' Create Instance of DataSet
                        Dim dst As New clsDsiInventoryNewPO

                        ' Fill DataSet
                        adpt.Fill(dst, "iInventoryNewPO")

                        ' Return DataSet
                        Return dst

                    End Using

                End Using

                ' Close Connection
                cnn.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception

            ' Throw New ApplicationException
            Throw New ApplicationException("clsDbiInventoryNewPO.GetDataSet: Error retrieving data from table ""iInventoryNewPO"": " & ex.Message, ex)

        End Try

    End Function

#End Region


#End Region


#Region " GetRecord "


#Region " PrimaryKey "

    ''' <summary>
    ''' Runs the same query and returns the same result as GetDataSet(Long). The data set holds no
    ''' rows when the ID is not found.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal lngInventoryNewPOID As Long) As clsDsiInventoryNewPO

        ' Create Instance of Connection and Command Object
        Const strSQL As String = "SELECT [InventoryNewPOID], [InventoryNewPODate], [InventoryNewPOUserName], [InventoryNewPONo], [InventoryNewPODatePlaced], " _
         & "[InventoryNewPODateRequired], [InventoryNewPOShipTo] " _
         & "FROM [iInventoryNewPO] " _
         & "WHERE [InventoryNewPOID] = @InventoryNewPOID"

        Try
            Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)

                ' Open Connection
                cnn.Open()

                ' Create Instance of Command Object
                Using cmdSelect As New SqlCommand(strSQL, cnn)

                    ' Add Paramters
                    cmdSelect.Parameters.AddWithValue("@InventoryNewPOID", lngInventoryNewPOID)

                    ' Create Instance of Adapter
                    Using adpt As New SqlDataAdapter(cmdSelect)

                        ' Create Instance of DataSet
                        Dim dst As New clsDsiInventoryNewPO

                        ' Fill DataSet
                        adpt.Fill(dst, "iInventoryNewPO")

                        ' Return DataSet
                        Return dst

                    End Using

                End Using

                ' Close Connection
                cnn.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception

            ' Throw New ApplicationException
            Throw New ApplicationException("clsDbiInventoryNewPO.GetRecord: Error retrieving data from table ""iInventoryNewPO"": " & ex.Message, ex)

        End Try

    End Function

#End Region


#Region " Params() "

    ''' <summary>
    ''' Nothing limits the result to one row. Every row matching all parameters is returned, and
    ''' with no parameters that is the whole table.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryNewPO

        ' Create Instance of Connection and Command Object
        Try

            ' Create a List to hold the where clause equations
            Dim lst As New List(Of String)

            Dim strSql As String = "SELECT [InventoryNewPOID], [InventoryNewPODate], [InventoryNewPOUserName], [InventoryNewPONo], [InventoryNewPODatePlaced], " _
             & "[InventoryNewPODateRequired], [InventoryNewPOShipTo] " _
             & "FROM [iInventoryNewPO]"

            ' Build where clause equations from the passed parameters
            For Each param As SqlParameter In aspParams

                ' Make sure parameter name begins with an at-sign(@)
                If param.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & param.ParameterName)
                End If

                ' Build where clause equation
                lst.Add("[" & param.ParameterName.Trim("@"c) & "] = " & param.ParameterName)

            Next

            ' Add where clause to sql string
            If lst.Count > 0 Then
                strSql &= " WHERE " & Join(lst.ToArray, " AND ")
            End If

            ' Create Instance of Connection and Command Object
            Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)

                ' Open Connection
                cnn.Open()

                ' Create Instance of Command Object
                Using cmdSelect As New SqlCommand(strSql, cnn)

                    ' Add Parameters
                    cmdSelect.Parameters.AddRange(aspParams)

                    ' Create Instance of Adapter
                    Using adpt As New SqlDataAdapter(cmdSelect)

                        ' Create Instance of DataSet
                        Dim dst As New clsDsiInventoryNewPO

                        ' Fill DataSet
                        adpt.Fill(dst, "iInventoryNewPO")

                        ' Return DataSet
                        Return dst

                    End Using

                End Using

                ' Close Connection
                cnn.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception

            ' Throw New ApplicationException
            Throw New ApplicationException("clsDbiInventoryNewPO.GetRecord: Error retrieving data from table ""iInventoryNewPO"": " & ex.Message, ex)

        End Try

    End Function

#End Region


#End Region


#Region " Order By "

    ''' <summary>
    ''' Each ORDER BY term must be one of the seven selected columns. It may carry the table name as
    ''' a prefix and ASC or DESC after it. Brackets are optional and case is ignored. For example
    ''' "iInventoryNewPO.InventoryNewPODate DESC" and "[InventoryNewPONo]" match, while
    ''' "InventoryNewPODate DESC, 1" fails on its second term. A column added to the SELECT lists
    ''' must be added here before it can be sorted on.
    ''' </summary>
    Private Shared ReadOnly rgxOrderByTerm As New Regex("^(\[?iInventoryNewPO\]?\.)?\[?(InventoryNewPOID|InventoryNewPODate|InventoryNewPOUserName|InventoryNewPONo|InventoryNewPODatePlaced|InventoryNewPODateRequired|InventoryNewPOShipTo)\]?(\s+(ASC|DESC))?$", RegexOptions.IgnoreCase)

    Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String

        ' Nothing to check
        If String.IsNullOrEmpty(strOrderBy) Then
            ' Nothing or an empty string is passed back without any check.
            Return strOrderBy
        End If

        ' Allow only known columns with an optional sort direction
        For Each strTerm As String In strOrderBy.Split(","c)
            ' The string is split on every comma and each trimmed term must match on its own, so
            ' one bad term rejects the whole sort. A trailing comma leaves an empty term, which
            ' fails too.
            If Not rgxOrderByTerm.IsMatch(strTerm.Trim()) Then
                ' The message carries the full sort string, not just the failing term.
                Throw New ApplicationException("clsDbiInventoryNewPO: Invalid sort order: " & strOrderBy)
            End If
        Next

        ' The string is returned as the caller wrote it, untrimmed, since every term has passed
        ' the check. The callers splice it straight into the SQL text after ORDER BY.
        Return strOrderBy

    End Function

#End Region


End Class
