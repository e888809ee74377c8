' Reads rows of the iLabelName table (LabelNameID, LabelNameForm, LabelNameText, LabelNameValue)
' through SqlClient and hands them back either as a filled clsDsiLabelName dataset or as a single
' clsDriLabelName row. The ParamArray overloads build their WHERE clause from the SqlParameter
' names the caller passes, so each parameter name doubles as a column name. The Like variants
' compare string values with LIKE and other values with equality. The dataset methods open and
' dispose their own connection from ApplicationVariables.gConnectionString, while the row methods
' run on a connection the caller supplies. Every failure except ThreadAbortException is rewrapped
' as an ApplicationException that names the method and the table.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiLabelName

#Region " Methods "

  ''' <summary>
  ''' Builds a SELECT over all four columns, adds one equality test per parameter joined with AND,
  ''' and fills a new clsDsiLabelName with every matching row.
  ''' </summary>
  Friend Shared Function GetDataSet(
      ParamArray aspParams() As SqlParameter) _
        As clsDsiLabelName
    Try
      ' Collects one "[Column] = @Column" fragment per parameter; these are later joined into the
      ' WHERE clause in the order the parameters were passed.
      Dim slstCriteria As New List(Of String)
      Dim spParam As SqlParameter
      Dim sstrSQLQuery As String = _
        "SELECT" & _
        " [LabelNameID]" & _
        ", [LabelNameForm]" & _
        ", [LabelNameText]" & _
        ", [LabelNameValue]" & _
        " FROM [iLabelName]"

      For Each spParam In aspParams
        ' The check runs inside the Try, so the catch below rewraps this exception, and the caller
        ' sees "clsDbiLabelName.GetDataSet: Error retrieving data from table "iLabelName":
        ' Parameter name missing leading '@'..." with this exception as InnerException.
        If (Not spParam.ParameterName.StartsWith("@")) Then
          Throw New ApplicationException( _
            "Parameter name missing leading '@'. Parameter: " & _
            spParam.ParameterName)
        Else
          ' The column name comes from the parameter name with '@' trimmed from both ends, so a
          ' parameter named "@LabelNameForm" yields "[LabelNameForm] = @LabelNameForm".
          slstCriteria.Add( _
            "[" & spParam.ParameterName.Trim("@"c) & _
            "] = " & spParam.ParameterName)
        End If
      Next

      ' With no parameters there is no WHERE clause, and the query returns every row of the table.
      If slstCriteria.Count > 0 Then
        sstrSQLQuery &= " WHERE " & _
          Join(slstCriteria.ToArray, " AND ")
      End If
      ' Each call opens its own connection, and the Using blocks dispose the connection, command
      ' and adapter even when Fill throws.
      Using scnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
        scnConnection.Open()
        Using scmCommand As New SqlCommand(sstrSQLQuery, scnConnection)
          ' The same parameter objects that supplied the column names now supply the values,
          ' matched by name. SqlClient lets a SqlParameter belong to only one collection, so
          ' parameter objects already added to another command are rejected here.
          scmCommand.Parameters.AddRange(aspParams)
          Using sdaAdapter As New SqlDataAdapter(scmCommand)
            GetDataSet = New clsDsiLabelName
            ' Fill creates the "iLabelName" table in the new dataset if the dataset has none by
            ' that name. A query that matches nothing still returns the dataset, with an empty
            ' table rather than Nothing.
            sdaAdapter.Fill(GetDataSet, _
              "iLabelName")
          End Using  'sdaAdapter
        End Using  'scmCommand
        scnConnection.Close()
      End Using  'scnConnection
    Catch ex As Threading.ThreadAbortException
      ' Rethrown unchanged so a thread abort is not disguised as a data error by the wrapping
      ' catch below.
      Throw
    Catch ex As Exception
      ' Every other failure, including connection, SQL and parameter-name errors, becomes an
      ' ApplicationException that keeps the original as InnerException.
      Throw New ApplicationException( _
        "clsDbiLabelName.GetDataSet: Error retrieving data from table " & _
        """iLabelName""" & _
        ": " & ex.Message, _
        ex)
    End Try
  End Function
  ''' <summary>
  ''' Same filtering as the ParamArray GetDataSet, with "ORDER BY strOrderBy" added after the WHERE
  ''' clause.
  ''' </summary>
  Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
      ParamArray aspParams() As SqlParameter) _
        As clsDsiLabelName
    Try
      Dim slstCriteria As New List(Of String)
      Dim spParam As SqlParameter
      Dim sstrSQLQuery As String = _
        "SELECT" & _
        " [LabelNameID]" & _
        ", [LabelNameForm]" & _
        ", [LabelNameText]" & _
        ", [LabelNameValue]" & _
        " FROM [iLabelName]"

      For Each spParam In aspParams
        If (Not spParam.ParameterName.StartsWith("@")) Then
          Throw New ApplicationException( _
            "Parameter name missing leading '@'. Parameter: " & _
            spParam.ParameterName)
        Else
          slstCriteria.Add( _
            "[" & spParam.ParameterName.Trim("@"c) & _
            "] = " & spParam.ParameterName)
        End If
      Next

      If slstCriteria.Count > 0 Then
        sstrSQLQuery &= " WHERE " & _
          Join(slstCriteria.ToArray, " AND ")
      End If
      ' strOrderBy is appended as given, so it must be a valid ORDER BY list, for example
      ' "[LabelNameForm], [LabelNameText]". An empty string leaves a bare "ORDER BY ", which the
      ' server rejects, and that error reaches the caller wrapped in ApplicationException.
      sstrSQLQuery &= " ORDER BY " & strOrderBy
      Using scnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
        scnConnection.Open()
        Using scmCommand As New SqlCommand(sstrSQLQuery, scnConnection)
          scmCommand.Parameters.AddRange(aspParams)
          Using sdaAdapter As New SqlDataAdapter(scmCommand)
            GetDataSetSort = New clsDsiLabelName
            sdaAdapter.Fill(GetDataSetSort, _
              "iLabelName")
          End Using  'sdaAdapter
        End Using  'scmCommand
        scnConnection.Close()
      End Using  'scnConnection
    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException( _
        "clsDbiLabelName.GetDataSet: Error retrieving data from table " & _
        """iLabelName""" & _
        ": " & ex.Message, _
        ex)
    End Try
  End Function
  ''' <summary>
  ''' Like GetDataSet, except that string-valued parameters are matched with LIKE, so a caller can
  ''' filter by pattern on some columns and by exact value on others in the same call.
  ''' </summary>
  Friend Shared Function GetDataSetLike(
      ParamArray aspParams() As SqlParameter) _
        As clsDsiLabelName
    Try
      Dim slstCriteria As New List(Of String)
      Dim spParam As SqlParameter
      Dim sstrSQLQuery As String = _
        "SELECT" & _
        " [LabelNameID]" & _
        ", [LabelNameForm]" & _
        ", [LabelNameText]" & _
        ", [LabelNameValue]" & _
        " FROM [iLabelName]"

      For Each spParam In aspParams
        If (Not spParam.ParameterName.StartsWith("@")) Then
          Throw New ApplicationException( _
            "Parameter name missing leading '@'. Parameter: " & _
            spParam.ParameterName)
        Else
          ' Only the runtime type of Value picks the operator. Wildcards must already be in the
          ' value, for example "Save%" on "@LabelNameText" gives "[LabelNameText] LIKE
          ' @LabelNameText"; a string without wildcards behaves like equality.
          If (TypeOf spParam.Value Is String) Then
            slstCriteria.Add( _
              "[" & spParam.ParameterName.Trim("@"c) & _
              "] LIKE " & spParam.ParameterName)
          Else
            ' A Guid, number or DBNull value is not a String and falls through to plain equality.
            slstCriteria.Add( _
              "[" & spParam.ParameterName.Trim("@"c) & _
              "] = " & spParam.ParameterName)
          End If
        End If
      Next

      If slstCriteria.Count > 0 Then
        sstrSQLQuery &= " WHERE " & _
          Join(slstCriteria.ToArray, " AND ")
      End If
      Using scnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
        scnConnection.Open()
        Using scmCommand As New SqlCommand(sstrSQLQuery, scnConnection)
          scmCommand.Parameters.AddRange(aspParams)
          Using sdaAdapter As New SqlDataAdapter(scmCommand)
            GetDataSetLike = New clsDsiLabelName
            sdaAdapter.Fill(GetDataSetLike, _
              "iLabelName")
          End Using  'sdaAdapter
        End Using  'scmCommand
        scnConnection.Close()
      End Using  'scnConnection
    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException( _
        "clsDbiLabelName.GetDataSet: Error retrieving data from table " & _
        """iLabelName""" & _
        ": " & ex.Message, _
        ex)
    End Try
  End Function
  ''' <summary>
  ''' Combines the LIKE-or-equality filtering of GetDataSetLike with the ORDER BY suffix of
  ''' GetDataSetSort.
  ''' </summary>
  Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, _
      ParamArray aspParams() As SqlParameter) _
        As clsDsiLabelName
    Try
      Dim slstCriteria As New List(Of String)
      Dim spParam As SqlParameter
      Dim sstrSQLQuery As String = _
        "SELECT" & _
        " [LabelNameID]" & _
        ", [LabelNameForm]" & _
        ", [LabelNameText]" & _
        ", [LabelNameValue]" & _
        " FROM [iLabelName]"

      For Each spParam In aspParams
        If (Not spParam.ParameterName.StartsWith("@")) Then
          Throw New ApplicationException( _
            "Parameter name missing leading '@'. Parameter: " & _
            spParam.ParameterName)
        Else
          If (TypeOf spParam.Value Is String) Then
            slstCriteria.Add( _
              "[" & spParam.ParameterName.Trim("@"c) & _
              "] LIKE " & spParam.ParameterName)
          Else
            slstCriteria.Add( _
              "[" & spParam.ParameterName.Trim("@"c) & _
              "] = " & spParam.ParameterName)
          End If
        End If
      Next

      If slstCriteria.Count > 0 Then
        sstrSQLQuery &= " WHERE " & _
          Join(slstCriteria.ToArray, " AND ")
      End If
      ' ORDER BY is appended only after the optional WHERE clause, so the statement keeps the
      ' order SQL requires whether or not any parameters were given.
      sstrSQLQuery &= " ORDER BY " & strOrderBy
      Using scnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
        scnConnection.Open()
        Using scmCommand As New SqlCommand(sstrSQLQuery, scnConnection)
          scmCommand.Parameters.AddRange(aspParams)
          Using sdaAdapter As New SqlDataAdapter(scmCommand)
            GetDataSetLikeSort = New clsDsiLabelName
            sdaAdapter.Fill(GetDataSetLikeSort, _
              "iLabelName")
          End Using  'sdaAdapter
        End Using  'scmCommand
        scnConnection.Close()
      End Using  'scnConnection
    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException( _
        "clsDbiLabelName.GetDataSet: Error retrieving data from table " & _
        """iLabelName""" & _
        ": " & ex.Message, _
        ex)
    End Try
  End Function

  ''' <summary>
  ''' Fetches by primary key value with a fixed WHERE clause, so no parameter-name checking is
  ''' needed. An unknown ID yields a dataset whose iLabelName table has zero rows.
  ''' </summary>
  Friend Shared Function GetDataSet(
      ByVal guidLabelNameID As System.Guid) _
        As clsDsiLabelName
    Try
      Dim sstrSQLQuery As String = _
        "SELECT" & _
        " [LabelNameID]" & _
        ", [LabelNameForm]" & _
        ", [LabelNameText]" & _
        ", [LabelNameValue]" & _
        " FROM [iLabelName]" & _
        " WHERE [LabelNameID] = @LabelNameID"

      Using scnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
        scnConnection.Open()
        Using scmCommand As New SqlCommand(sstrSQLQuery, scnConnection)
          ' AddWithValue infers the SQL type from the Guid, so the parameter is sent as
          ' uniqueidentifier.
          scmCommand.Parameters.AddWithValue("@LabelNameID", guidLabelNameID)
          Using sdaAdapter As New SqlDataAdapter(scmCommand)
            GetDataSet = New clsDsiLabelName
            sdaAdapter.Fill(GetDataSet, _
              "iLabelName")
          End Using  'sdaAdapter
        End Using  'scmCommand
        scnConnection.Close()
      End Using  'scnConnection
    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException( _
        "clsDbiLabelName.GetDataSet: Error retrieving data from table " & _
        """iLabelName""" & _
        ": " & ex.Message, _
        ex)
    End Try
  End Function
  ''' <summary>
  ''' Same single-ID lookup as the Guid GetDataSet, with strOrderBy appended as given after the
  ''' WHERE clause, under the same ORDER BY rules as the ParamArray GetDataSetSort.
  ''' </summary>
  Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
      ByVal guidLabelNameID As System.Guid) _
        As clsDsiLabelName
    Try
      Dim sstrSQLQuery As String = _
        "SELECT" & _
        " [LabelNameID]" & _
        ", [LabelNameForm]" & _
        ", [LabelNameText]" & _
        ", [LabelNameValue]" & _
        " FROM [iLabelName]" & _
        " WHERE [LabelNameID] = @LabelNameID" & _
        " ORDER BY " & strOrderBy

      Using scnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
        scnConnection.Open()
        Using scmCommand As New SqlCommand(sstrSQLQuery, scnConnection)
          scmCommand.Parameters.AddWithValue("@LabelNameID", guidLabelNameID)
          Using sdaAdapter As New SqlDataAdapter(scmCommand)
            GetDataSetSort = New clsDsiLabelName
            sdaAdapter.Fill(GetDataSetSort, _
              "iLabelName")
          End Using  'sdaAdapter
        End Using  'scmCommand
        scnConnection.Close()
      End Using  'scnConnection
    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException( _
        "clsDbiLabelName.GetDataSet: Error retrieving data from table " & _
        """iLabelName""" & _
        ": " & ex.Message, _
        ex)
    End Try
  End Function

  ''' <summary>
  ''' Runs the same query as the Guid GetDataSet and also returns a whole dataset, not a row.
  ''' Callers read the record from its iLabelName table and treat zero rows as not found.
  ''' </summary>
  Friend Shared Function GetRecord(
      ByVal guidLabelNameID As System.Guid) _
        As clsDsiLabelName
    Dim sstrSQLQuery As String
    Try
      sstrSQLQuery = _
        "SELECT" & _
        " [LabelNameID]" & _
        ", [LabelNameForm]" & _
        ", [LabelNameText]" & _
        ", [LabelNameValue]" & _
        " FROM [iLabelName]" & _
        " WHERE [LabelNameID] = @LabelNameID"

      Using scnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
        scnConnection.Open()
        Using scmCommand As New SqlCommand(sstrSQLQuery, scnConnection)
          scmCommand.Parameters.AddWithValue("@LabelNameID", guidLabelNameID)
          Using sdaAdapter As New SqlDataAdapter(scmCommand)
            GetRecord = New clsDsiLabelName
            sdaAdapter.Fill(GetRecord, _
              "iLabelName")
          End Using  'sdaAdapter
        End Using  'scmCommand
        scnConnection.Close()
      End Using  'scnConnection
    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException( _
        "clsDbiLabelName.GetRecord: Error retrieving data from table " & _
        """iLabelName""" & _
        ": " & ex.Message, _
        ex)
    End Try
  End Function
  ''' <summary>
  ''' Same equality filtering as the ParamArray GetDataSet. Every matching row is loaded, so several
  ''' criteria that match many rows give a multi-row dataset.
  ''' </summary>
  Friend Shared Function GetRecord(
      ParamArray aspParams() As SqlParameter) _
        As clsDsiLabelName
    Try
      Dim slstCriteria As New List(Of String)
      Dim spParam As SqlParameter
      Dim sstrSQLQuery As String = _
        "SELECT" & _
        " [LabelNameID]" & _
        ", [LabelNameForm]" & _
        ", [LabelNameText]" & _
        ", [LabelNameValue]" & _
        " FROM [iLabelName]"

      For Each spParam In aspParams
        If (Not spParam.ParameterName.StartsWith("@")) Then
          Throw New ApplicationException( _
            "Parameter name missing leading '@'. Parameter: " & _
            spParam.ParameterName)
        Else
          slstCriteria.Add( _
            "[" & spParam.ParameterName.Trim("@"c) & _
            "] = " & spParam.ParameterName)
        End If
      Next

      If slstCriteria.Count > 0 Then
        sstrSQLQuery &= " WHERE " & _
          Join(slstCriteria.ToArray, " AND ")
      End If

      Using scnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
        scnConnection.Open()
        Using scmCommand As New SqlCommand(sstrSQLQuery, scnConnection)
          scmCommand.Parameters.AddRange(aspParams)
          Using sdaAdapter As New SqlDataAdapter(scmCommand)
            GetRecord = New clsDsiLabelName
            sdaAdapter.Fill(GetRecord, _
              "iLabelName")
          End Using  'sdaAdapter
        End Using  'scmCommand
        scnConnection.Close()
      End Using  'scnConnection
    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException( _
        "clsDbiLabelName.GetRecord: Error retrieving data from table " & _
        """iLabelName""" & _
        ": " & ex.Message, _
        ex)
    End Try
  End Function
  ''' <summary>
  ''' Same LIKE-for-strings, equality-otherwise filtering as GetDataSetLike, returned as a dataset.
  ''' </summary>
  Friend Shared Function GetRecordLike(
      ParamArray aspParams() As SqlParameter) _
        As clsDsiLabelName
    Try
      Dim slstCriteria As New List(Of String)
      Dim spParam As SqlParameter
      Dim sstrSQLQuery As String = _
        "SELECT" & _
        " [LabelNameID]" & _
        ", [LabelNameForm]" & _
        ", [LabelNameText]" & _
        ", [LabelNameValue]" & _
        " FROM [iLabelName]"

      For Each spParam In aspParams
        If (Not spParam.ParameterName.StartsWith("@")) Then
          Throw New ApplicationException( _
            "Parameter name missing leading '@'. Parameter: " & _
            spParam.ParameterName)
        Else
          If (TypeOf spParam.Value Is String) Then
            slstCriteria.Add( _
              "[" & spParam.ParameterName.Trim("@"c) & _
              "] LIKE " & spParam.ParameterName)
          Else
            slstCriteria.Add( _
              "[" & spParam.ParameterName.Trim("@"c) & _
              "] = " & spParam.ParameterName)
          End If
        End If
      Next

      If slstCriteria.Count > 0 Then
        sstrSQLQuery &= " WHERE " & _
          Join(slstCriteria.ToArray, " AND ")
      End If

      Using scnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
        scnConnection.Open()
        Using scmCommand As New SqlCommand(sstrSQLQuery, scnConnection)
          scmCommand.Parameters.AddRange(aspParams)
          Using sdaAdapter As New SqlDataAdapter(scmCommand)
            GetRecordLike = New clsDsiLabelName
            sdaAdapter.Fill(GetRecordLike, _
              "iLabelName")
          End Using  'sdaAdapter
        End Using  'scmCommand
        scnConnection.Close()
      End Using  'scnConnection
    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException( _
        "clsDbiLabelName.GetRecord: Error retrieving data from table " & _
        """iLabelName""" & _
        ": " & ex.Message, _
        ex)
    End Try
  End Function

  ''' <summary>
  ''' Runs the unfiltered SELECT on the caller's connection and returns only the first row loaded,
  ''' or Nothing when the table is empty. With no ORDER BY, the database decides which row comes
  ''' first.
  ''' </summary>
  Friend Shared Function GetDataRow(
      ByVal scConnection As SqlConnection) _
        As clsDriLabelName
    Try
      Dim sstrSQLQuery As String = _
        "SELECT" & _
        " [LabelNameID]" & _
        ", [LabelNameForm]" & _
        ", [LabelNameText]" & _
        ", [LabelNameValue]" & _
        " FROM [iLabelName]"

      GetDataRow = Nothing
      ' No connection is created or closed here. SqlDataAdapter.Fill opens a closed connection and
      ' closes it again afterward, and it leaves an already open connection open, so the caller
      ' keeps ownership of its state.
      Using scmCommand As New SqlCommand(sstrSQLQuery, scConnection)
        Using sdaAdapter As New SqlDataAdapter(scmCommand)
          Using dtiTable As New clsDtiLabelName
            sdaAdapter.Fill(dtiTable)
            ' An empty result leaves the return value as Nothing, which callers must check before
            ' using the row.
            If dtiTable.Rows.Count > 0 Then
              ' The cast succeeds only if the rows of clsDtiLabelName are clsDriLabelName
              ' instances; otherwise the InvalidCastException is wrapped like any other failure.
              GetDataRow = CType(dtiTable.Rows(0), clsDriLabelName)
            End If
          End Using  'dtiTable
        End Using  'sdaAdapter
      End Using  'scmCommand
    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException( _
        "clsDbiLabelName.GetDataRow: Error retrieving data from table " & _
        """iLabelName""" & _
        ": " & ex.Message, _
        ex)
    End Try
  End Function
  ''' <summary>
  ''' Filters like the ParamArray GetDataSet but returns just the first matching row, or Nothing,
  ''' running on the caller's connection in the same way as the parameterless GetDataRow.
  ''' </summary>
  Friend Shared Function GetDataRow( _
      ByVal scConnection As SqlConnection, _
      ParamArray aspParams() As SqlParameter) _
        As clsDriLabelName
    ' Set before the Try so the function has a defined result on every path that returns normally.
    GetDataRow = Nothing
    Try
      Dim slstCriteria As New List(Of String)
      Dim spParam As SqlParameter
      Dim sstrSQLQuery As String = _
        "SELECT" & _
        " [LabelNameID]" & _
        ", [LabelNameForm]" & _
        ", [LabelNameText]" & _
        ", [LabelNameValue]" & _
        " FROM [iLabelName]"

      For Each spParam In aspParams
        If (Not spParam.ParameterName.StartsWith("@")) Then
          Throw New ApplicationException( _
            "Parameter name missing leading '@'. Parameter: " & _
            spParam.ParameterName)
        Else
          slstCriteria.Add( _
            "[" & spParam.ParameterName.Trim("@"c) & _
            "] = " & spParam.ParameterName)
        End If
      Next

      If slstCriteria.Count > 0 Then
        sstrSQLQuery &= " WHERE " & _
          Join(slstCriteria.ToArray, " AND ")
      End If
      Using scmCommand As New SqlCommand(sstrSQLQuery, scConnection)
        ' The caller's parameter objects are bound to this command, so the same SqlParameter
        ' instances cannot be passed again to another call.
        scmCommand.Parameters.AddRange(aspParams)
        Using sdaAdapter As New SqlDataAdapter(scmCommand)
          Using dtiTable As New clsDtiLabelName
            sdaAdapter.Fill(dtiTable)
            If dtiTable.Rows.Count > 0 Then
              ' If several rows match, only the first is returned and the rest are dropped with
              ' the local table.
              GetDataRow = CType(dtiTable.Rows(0), clsDriLabelName)
            End If
          End Using  'dtiTable
        End Using  'sdaAdapter
      End Using  'scmCommand
    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException( _
        "clsDbiLabelName.GetDataRow: Error retrieving data from table " & _
        """iLabelName""" & _
        ": " & ex.Message, _
        ex)
    End Try
  End Function
  ''' <summary>
  ''' Row-returning form of GetDataSetLike: string values filter with LIKE, others with equality, on
  ''' the caller's connection, and the result is the first matching row or Nothing.
  ''' </summary>
  Friend Shared Function GetDataRowLike( _
      ByVal scConnection As SqlConnection, _
      ParamArray aspParams() As SqlParameter) _
        As clsDriLabelName
    GetDataRowLike = Nothing
    Try
      Dim slstCriteria As New List(Of String)
      Dim spParam As SqlParameter
      Dim sstrSQLQuery As String = _
        "SELECT" & _
        " [LabelNameID]" & _
        ", [LabelNameForm]" & _
        ", [LabelNameText]" & _
        ", [LabelNameValue]" & _
        " FROM [iLabelName]"

      For Each spParam In aspParams
        If (Not spParam.ParameterName.StartsWith("@")) Then
          Throw New ApplicationException( _
            "Parameter name missing leading '@'. Parameter: " & _
            spParam.ParameterName)
        Else
          ' As in the other Like methods, a String value such as "%Label%" on "@LabelNameText"
          ' produces "[LabelNameText] LIKE @LabelNameText".
          If (TypeOf spParam.Value Is String) Then
            slstCriteria.Add( _
              "[" & spParam.ParameterName.Trim("@"c) & _
              "] LIKE " & spParam.ParameterName)
          Else
            slstCriteria.Add( _
              "[" & spParam.ParameterName.Trim("@"c) & _
              "] = " & spParam.ParameterName)
          End If
        End If
      Next

      If slstCriteria.Count > 0 Then
        sstrSQLQuery &= " WHERE " & _
          Join(slstCriteria.ToArray, " AND ")
      End If
      ' Runs on the caller-supplied connection, with the same connection-state behavior as the
      ' other GetDataRow overloads.
      Using scmCommand As New SqlCommand(sstrSQLQuery, scConnection)
        scmCommand.Parameters.AddRange(aspParams)
        Using sdaAdapter As New SqlDataAdapter(scmCommand)
          Using dtiTable As New clsDtiLabelName
            sdaAdapter.Fill(dtiTable)
            If dtiTable.Rows.Count > 0 Then
              ' Nothing is returned when no row matches the criteria.
              GetDataRowLike = CType(dtiTable.Rows(0), clsDriLabelName)
            End If
          End Using  'dtiTable
        End Using  'sdaAdapter
      End Using  'scmCommand
    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException( _
        "clsDbiLabelName.GetDataRow: Error retrieving data from table " & _
        """iLabelName""" & _
        ": " & ex.Message, _
        ex)
    End Try
  End Function

#End Region

End Class
