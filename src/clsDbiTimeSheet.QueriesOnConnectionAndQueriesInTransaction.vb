' Reads rows of the iTimeSheet table, always selecting the same nine columns, and returns them as
' a clsDsiTimeSheet data set, a clsDtiTimeSheet table, or the first clsDriTimeSheet row. Filters
' come from a single TimeSheetID Guid or from caller-supplied SqlParameters, where each name minus
' its '@' is used as the column name. The "Like" variants compare string values with LIKE, and the
' "Sort" variants append a caller ORDER BY after a character check. Data-set methods run on the
' connection alone, while row and table methods also enlist the given transaction. Every method
' wraps failures in an ApplicationException but rethrows ThreadAbortException unchanged.
Option Strict On
Option Explicit On

Imports System
Imports System.Data.SqlClient
Imports System.Collections.Generic
Imports System.Linq
Imports System.Threading
Imports System.Text.RegularExpressions


Partial Friend NotInheritable Class clsDbiTimeSheet

#Region " GetDataSet """


  Friend Shared Function GetDataSetLikeSort( _
    ByVal strOrderBy As String, _
    ByVal scConnection As SqlConnection, _
    ByVal ParamArray aspParams() As SqlParameter _
    ) As clsDsiTimeSheet

    Try
      Dim LstFilters As List(Of String) = New List(Of String)()
      Dim sqlParam As SqlParameter
      Dim strSQL As String = "SELECT [TimeSheetID], [TimeSheetDate], [ContactID], [JobID], [TaskID], [TimeSheetStartDate], [ItemID], [TimeSheetSerial], [TimeSheetActionID] FROM [iTimeSheet]"

      For Each sqlParam In aspParams

        ' The name is both the placeholder and, once stripped of '@', the bracketed column name,
        ' so it must start with '@'. Trim removes '@' from both ends only, so "@JobID" maps to
        ' [JobID].
        If Not sqlParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
        End If

        ' A Nothing or DBNull value is not a String, so it takes the = branch. Under ANSI null
        ' semantics, "= NULL" matches no rows.
        If TypeOf sqlParam.Value Is String Then
          LstFilters.Add("[" & sqlParam.ParameterName.Trim("@"c) & "]" & " LIKE " & sqlParam.ParameterName)
        Else
          LstFilters.Add("[" & sqlParam.ParameterName.Trim("@"c) & "]" & " = " & sqlParam.ParameterName)
        End If

      Next

      ' With no parameters, no WHERE is added and the whole table is read.
      If LstFilters.Count > 0 Then
        strSQL &= " WHERE " & String.Join(" AND ", LstFilters.ToArray())
      End If
      ' Only word characters, square brackets, whitespace, commas and dots are accepted.
      ' "[TimeSheetDate] DESC, [JobID]" passes, while anything containing a quote, semicolon, dash
      ' or parenthesis, or an empty string (the + needs at least one character), is rejected
      ' before any SQL is sent.
      If Not Regex.IsMatch(strOrderBy, "^[\w\[\]\s,\.]+$") Then
        Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
      End If
      strSQL &= " ORDER BY " + strOrderBy

      Using cmSelect As New SqlCommand(strSQL, scConnection)

        ' The command's collection takes the caller's SqlParameter objects themselves. A
        ' SqlParameter can sit in only one collection at a time, so passing the same instances to
        ' a second call raises an error, which is wrapped below.
        cmSelect.Parameters.AddRange(aspParams)

        Using daTableAdapter As New SqlDataAdapter(cmSelect)
          Dim dsData As New clsDsiTimeSheet

          ' Filling under the name "iTimeSheet" puts the rows into the data set's table of that
          ' name. Fill opens a closed connection and closes it again afterwards.
          daTableAdapter.Fill(dsData, "iTimeSheet")
          Return dsData
        End Using
      End Using

    Catch ex As ThreadAbortException
      ' Rethrowing keeps thread aborts out of the ApplicationException wrapping applied to every
      ' other failure.
      Throw
    Catch ex As Exception
      ' The original exception is kept as InnerException, so its type and stack survive the
      ' wrapping.
      Throw New ApplicationException("clsDbiTimeSheet.GetDataSet: Error retrieving data from table ""iTimeSheet"": " & ex.Message, ex)
    End Try

  End Function

  ''' <summary>
  ''' Fetches rows whose TimeSheetID equals the given Guid. If nothing matches, the returned data
  ''' set has an empty iTimeSheet table rather than Nothing.
  ''' </summary>
  Friend Shared Function GetDataSet( _
    ByVal scConnection As SqlConnection, _
    ByVal guidTimeSheetID As Guid _
    ) As clsDsiTimeSheet
    Try
      Dim strSQL As String = "SELECT [TimeSheetID], [TimeSheetDate], [ContactID], [JobID], [TaskID], [TimeSheetStartDate], [ItemID], [TimeSheetSerial], [TimeSheetActionID] FROM [iTimeSheet]" & _
      " WHERE [TimeSheetID] = @TimeSheetID"

      Using cmSelect As New SqlCommand(strSQL, scConnection)

        ' AddWithValue infers the SQL type from the Guid, so the value is sent as a
        ' uniqueidentifier.
        cmSelect.Parameters.AddWithValue("@TimeSheetID", guidTimeSheetID)
        Using daTableAdapter As New SqlDataAdapter(cmSelect)
          Dim dsData As New clsDsiTimeSheet

          daTableAdapter.Fill(dsData, "iTimeSheet")
          Return dsData
        End Using
      End Using
    Catch ex As ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTimeSheet.GetDataSet: Error retrieving data from table ""iTimeSheet"": " & ex.Message, ex)
    End Try

  End Function

  ''' <summary>
  ''' Same lookup by TimeSheetID as GetDataSet, but ordered by the caller's sort text.
  ''' </summary>
  Friend Shared Function GetDataSetSort( _
    ByVal strOrderBy As String, _
    ByVal scConnection As SqlConnection, _
    ByVal guidTimeSheetID As Guid _
    ) As clsDsiTimeSheet
    Try
      ' The sort text is checked before any SQL is built, so a rejected expression never reaches
      ' the server.
      If Not Regex.IsMatch(strOrderBy, "^[\w\[\]\s,\.]+$") Then
        Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
      End If
      Dim strSQL As String = "SELECT [TimeSheetID], [TimeSheetDate], [ContactID], [JobID], [TaskID], [TimeSheetStartDate], [ItemID], [TimeSheetSerial], [TimeSheetActionID] FROM [iTimeSheet]" & _
      " WHERE [TimeSheetID] = @TimeSheetID ORDER BY " + strOrderBy

      Using cmSelect As New SqlCommand(strSQL, scConnection)

        cmSelect.Parameters.AddWithValue("@TimeSheetID", guidTimeSheetID)
        Using daTableAdapter As New SqlDataAdapter(cmSelect)
          Dim dsData As New clsDsiTimeSheet

          daTableAdapter.Fill(dsData, "iTimeSheet")
          Return dsData
        End Using
      End Using
    Catch ex As ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTimeSheet.GetDataSet: Error retrieving data from table ""iTimeSheet"": " & ex.Message, ex)
    End Try

  End Function

  ''' <summary>
  ''' Runs the same single-ID query as GetDataSet(connection, Guid) and differs only in the method
  ''' name used in its error message.
  ''' </summary>
  Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal guidTimeSheetID As Guid) As clsDsiTimeSheet
    Try
      Dim strSQL As String = "SELECT [TimeSheetID], [TimeSheetDate], [ContactID], [JobID], [TaskID], [TimeSheetStartDate], [ItemID], [TimeSheetSerial], [TimeSheetActionID] FROM [iTimeSheet]" & _
                             " WHERE [TimeSheetID] = @TimeSheetID"

      Using cmSelect As New SqlCommand(strSQL, scConnection)

        cmSelect.Parameters.AddWithValue("@TimeSheetID", guidTimeSheetID)
        Using daTableAdapter As New SqlDataAdapter(cmSelect)
          Dim dsData As New clsDsiTimeSheet

          daTableAdapter.Fill(dsData, "iTimeSheet")
          Return dsData
        End Using
      End Using

    Catch ex As ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTimeSheet.GetRecord: Error retrieving data from table ""iTimeSheet"": " & ex.Message, ex)
    End Try
  End Function

  ''' <summary>
  ''' Unlike GetRecordLike, every filter here uses =, even for strings, so '%' or '_' inside a value
  ''' is compared literally.
  ''' </summary>
  Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, _
                                   ByVal ParamArray aspParams() As SqlParameter) As clsDsiTimeSheet
    Try
      Dim LstFilters As List(Of String) = New List(Of String)()
      Dim sqlParam As SqlParameter
      Dim strSQL As String = "SELECT [TimeSheetID], [TimeSheetDate], [ContactID], [JobID], [TaskID], [TimeSheetStartDate], [ItemID], [TimeSheetSerial], [TimeSheetActionID] FROM [iTimeSheet]"

      For Each sqlParam In aspParams

        If Not sqlParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
        End If

        ' Filters are joined with AND, so each added parameter narrows the result further.
        LstFilters.Add("[" & sqlParam.ParameterName.Trim("@"c) & "]" & " = " & sqlParam.ParameterName)

      Next

      If LstFilters.Count > 0 Then
        strSQL &= " WHERE " & String.Join(" AND ", LstFilters.ToArray())
      End If

      Using cmSelect As New SqlCommand(strSQL, scConnection)

        cmSelect.Parameters.AddRange(aspParams)

        Using daTableAdapter As New SqlDataAdapter(cmSelect)
          Dim dsData As New clsDsiTimeSheet

          daTableAdapter.Fill(dsData, "iTimeSheet")
          Return dsData
        End Using
      End Using

    Catch ex As ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTimeSheet.GetRecord: Error retrieving data from table ""iTimeSheet"": " & ex.Message, ex)
    End Try
  End Function

  ''' <summary>
  ''' Same as GetRecord with parameters, except that string values are matched with LIKE, so the
  ''' caller supplies any wildcards inside the value.
  ''' </summary>
  Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, _
                                       ByVal ParamArray aspParams() As SqlParameter) As clsDsiTimeSheet
    Try
      Dim LstFilters As List(Of String) = New List(Of String)()
      Dim sqlParam As SqlParameter
      Dim strSQL As String = "SELECT [TimeSheetID], [TimeSheetDate], [ContactID], [JobID], [TaskID], [TimeSheetStartDate], [ItemID], [TimeSheetSerial], [TimeSheetActionID] FROM [iTimeSheet]"

      For Each sqlParam In aspParams

        If Not sqlParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
        End If

        If TypeOf sqlParam.Value Is String Then
          LstFilters.Add("[" & sqlParam.ParameterName.Trim("@"c) & "]" & " LIKE " & sqlParam.ParameterName)
        Else
          LstFilters.Add("[" & sqlParam.ParameterName.Trim("@"c) & "]" & " = " & sqlParam.ParameterName)
        End If

      Next

      If LstFilters.Count > 0 Then
        strSQL &= " WHERE " & String.Join(" AND ", LstFilters.ToArray())
      End If

      Using cmSelect As New SqlCommand(strSQL, scConnection)

        cmSelect.Parameters.AddRange(aspParams)

        Using daTableAdapter As New SqlDataAdapter(cmSelect)
          Dim dsData As New clsDsiTimeSheet

          daTableAdapter.Fill(dsData, "iTimeSheet")
          Return dsData
        End Using
      End Using

    Catch ex As ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTimeSheet.GetRecord: Error retrieving data from table ""iTimeSheet"": " & ex.Message, ex)
    End Try
  End Function

#End Region

  ''' <summary>
  ''' Reads the whole table inside the given transaction and keeps only the first row. The query has
  ''' no ORDER BY, so which row comes first is not fixed by this code.
  ''' </summary>
  Friend Shared Function GetDataRow( _
   ByVal scConnection As SqlConnection, _
   ByVal stTransaction As SqlTransaction _
   ) As clsDriTimeSheet
    ' Declared outside the Try so that the Nothing case can reach the Return after the Using
    ' blocks close.
    Dim drData As clsDriTimeSheet = Nothing

    Try
      Dim strSQL As String = "SELECT [TimeSheetID], [TimeSheetDate], [ContactID], [JobID], [TaskID], [TimeSheetStartDate], [ItemID], [TimeSheetSerial], [TimeSheetActionID] FROM [iTimeSheet]"

      ' SqlClient requires a command on a connection with a pending transaction to carry that
      ' transaction, so it is passed here. When no transaction is open, Nothing is accepted.
      Using cmSelect As New SqlCommand(strSQL, scConnection, stTransaction)

        Using daTableAdapter As New SqlDataAdapter(cmSelect)
          Using dtData As New clsDtiTimeSheet

            daTableAdapter.Fill(dtData)

            ' An empty result leaves drData as Nothing, so callers must check for it before use.
            If dtData.Rows.Count > 0 Then
              ' Only the first row is returned, and any further matching rows are dropped without
              ' notice.
              drData = CType(dtData.Rows(0), clsDriTimeSheet)
            End If
          End Using
        End Using
      End Using

    Catch ex As ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTimeSheet.GetDataRow: Error retrieving data from table ""iTimeSheet"": " & ex.Message, ex)
    End Try

    ' Returns either the first matching row or Nothing, since failures have already thrown.
    Return drData
  End Function


  Friend Shared Function GetDataRow( _
    ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal ParamArray aspParams() As SqlParameter _
    ) As clsDriTimeSheet
    Dim drData As clsDriTimeSheet = Nothing

    Try
      Dim LstFilters As List(Of String) = New List(Of String)()
      Dim sqlParam As SqlParameter
      Dim strSQL As String = "SELECT [TimeSheetID], [TimeSheetDate], [ContactID], [JobID], [TaskID], [TimeSheetStartDate], [ItemID], [TimeSheetSerial], [TimeSheetActionID] FROM [iTimeSheet]"

      For Each sqlParam In aspParams

        If Not sqlParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
        End If

        ' Strings are compared with = here, unlike GetDataRowLike, which switches to LIKE for
        ' string values.
        LstFilters.Add("[" & sqlParam.ParameterName.Trim("@"c) & "]" & " = " & sqlParam.ParameterName)

      Next

      If LstFilters.Count > 0 Then
        strSQL &= " WHERE " & String.Join(" AND ", LstFilters.ToArray())
      End If

      Using cmSelect As New SqlCommand(strSQL, scConnection, stTransaction)

        ' Each call needs fresh SqlParameter instances, because each instance joins this command's
        ' collection.
        cmSelect.Parameters.AddRange(aspParams)

        Using daTableAdapter As New SqlDataAdapter(cmSelect)
          Using dtData As New clsDtiTimeSheet

            daTableAdapter.Fill(dtData)

            If dtData.Rows.Count > 0 Then
              drData = CType(dtData.Rows(0), clsDriTimeSheet)
            End If
          End Using
        End Using
      End Using

    Catch ex As ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTimeSheet.GetDataRow: Error retrieving data from table ""iTimeSheet"": " & ex.Message, ex)
    End Try

    Return drData
  End Function

  ''' <summary>
  ''' Returns the first row matching the parameters, using LIKE for string values and = for others,
  ''' inside the transaction. A value such as "A%" matches any text starting with A.
  ''' </summary>
  Friend Shared Function GetDataRowLike( _
    ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal ParamArray aspParams() As SqlParameter _
    ) As clsDriTimeSheet
    Dim drData As clsDriTimeSheet = Nothing

    Try
      Dim LstFilters As List(Of String) = New List(Of String)()
      Dim sqlParam As SqlParameter
      Dim strSQL As String = "SELECT [TimeSheetID], [TimeSheetDate], [ContactID], [JobID], [TaskID], [TimeSheetStartDate], [ItemID], [TimeSheetSerial], [TimeSheetActionID] FROM [iTimeSheet]"

      For Each sqlParam In aspParams

        If Not sqlParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
        End If

        If TypeOf sqlParam.Value Is String Then
          LstFilters.Add("[" & sqlParam.ParameterName.Trim("@"c) & "]" & " LIKE " & sqlParam.ParameterName)
        Else
          LstFilters.Add("[" & sqlParam.ParameterName.Trim("@"c) & "]" & " = " & sqlParam.ParameterName)
        End If

      Next

      If LstFilters.Count > 0 Then
        strSQL &= " WHERE " & String.Join(" AND ", LstFilters.ToArray())
      End If

      Using cmSelect As New SqlCommand(strSQL, scConnection, stTransaction)

        cmSelect.Parameters.AddRange(aspParams)

        Using daTableAdapter As New SqlDataAdapter(cmSelect)
          Using dtData As New clsDtiTimeSheet

            daTableAdapter.Fill(dtData)

            If dtData.Rows.Count > 0 Then
              drData = CType(dtData.Rows(0), clsDriTimeSheet)
            End If
          End Using
        End Using
      End Using

    Catch ex As ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTimeSheet.GetDataRow: Error retrieving data from table ""iTimeSheet"": " & ex.Message, ex)
    End Try

    Return drData
  End Function

  ''' <summary>
  ''' Looks up rows by TimeSheetID inside the transaction and returns the first one, or Nothing when
  ''' no row has that ID.
  ''' </summary>
  Friend Shared Function GetDataRow( _
     ByVal scConnection As SqlConnection, _
     ByVal stTransaction As SqlTransaction, _
     ByVal guidTimeSheetID As Guid _
     ) As clsDriTimeSheet
    Dim drData As clsDriTimeSheet = Nothing

    Try
      Dim strSQL As String = "SELECT [TimeSheetID], [TimeSheetDate], [ContactID], [JobID], [TaskID], [TimeSheetStartDate], [ItemID], [TimeSheetSerial], [TimeSheetActionID] FROM [iTimeSheet]" & _
      " WHERE [TimeSheetID] = @TimeSheetID"

      Using cmSelect As New SqlCommand(strSQL, scConnection, stTransaction)

        ' The Guid is bound as a parameter, so the SQL text stays the same for every ID.
        cmSelect.Parameters.AddWithValue("@TimeSheetID", guidTimeSheetID)
        Using daTableAdapter As New SqlDataAdapter(cmSelect)
          Using dtData As New clsDtiTimeSheet

            daTableAdapter.Fill(dtData)

            If dtData.Rows.Count > 0 Then
              drData = CType(dtData.Rows(0), clsDriTimeSheet)
            End If
          End Using
        End Using
      End Using

    Catch ex As ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTimeSheet.GetDataRow: Error retrieving data from table ""iTimeSheet"": " & ex.Message, ex)
    End Try

    Return drData
  End Function

  ''' <summary>
  ''' Returns every row of the table, unordered, as a clsDtiTimeSheet read inside the transaction.
  ''' An empty table is returned rather than Nothing.
  ''' </summary>
  Friend Shared Function GetDataTable( _
    ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction _
    ) As clsDtiTimeSheet
    Try
      Dim strSQL As String = "SELECT [TimeSheetID], [TimeSheetDate], [ContactID], [JobID], [TaskID], [TimeSheetStartDate], [ItemID], [TimeSheetSerial], [TimeSheetActionID] FROM [iTimeSheet]"

      Using cmSelect As New SqlCommand(strSQL, scConnection, stTransaction)

        Using daTableAdapter As New SqlDataAdapter(cmSelect)
          ' The table is not inside a Using block because it is handed back to the caller, who
          ' then owns it.
          Dim dtData As New clsDtiTimeSheet

          daTableAdapter.Fill(dtData)
          Return dtData
        End Using
      End Using

    Catch ex As ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTimeSheet.GetDataTable: Error retrieving data from table ""iTimeSheet"": " & ex.Message, ex)
    End Try

  End Function

  ''' <summary>
  ''' Returns the whole table ordered by the caller's sort text, after the same character check used
  ''' by the other Sort methods.
  ''' </summary>
  Friend Shared Function GetDataTableSort( _
  ByVal strOrderBy As String, _
  ByVal scConnection As SqlConnection, _
  ByVal stTransaction As SqlTransaction _
  ) As clsDtiTimeSheet
    Try
      If Not Regex.IsMatch(strOrderBy, "^[\w\[\]\s,\.]+$") Then
        Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
      End If
      ' String + is concatenation here because both operands are strings under Option Strict.
      Dim strSQL As String = "SELECT [TimeSheetID], [TimeSheetDate], [ContactID], [JobID], [TaskID], [TimeSheetStartDate], [ItemID], [TimeSheetSerial], [TimeSheetActionID] FROM [iTimeSheet] ORDER BY " + strOrderBy

      Using cmSelect As New SqlCommand(strSQL, scConnection, stTransaction)

        Using daTableAdapter As New SqlDataAdapter(cmSelect)
          Dim dtData As New clsDtiTimeSheet

          daTableAdapter.Fill(dtData)
          Return dtData
        End Using
      End Using

    Catch ex As ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTimeSheet.GetDataTable: Error retrieving data from table ""iTimeSheet"": " & ex.Message, ex)
    End Try

  End Function

  ''' <summary>
  ''' Equality-filtered table read inside the transaction. With no parameters, it returns the same
  ''' full table as GetDataTable(connection, transaction).
  ''' </summary>
  Friend Shared Function GetDataTable( _
    ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal ParamArray aspParams() As SqlParameter _
    ) As clsDtiTimeSheet
    Try
      Dim LstFilters As List(Of String) = New List(Of String)()
      Dim sqlParam As SqlParameter
      Dim strSQL As String = "SELECT [TimeSheetID], [TimeSheetDate], [ContactID], [JobID], [TaskID], [TimeSheetStartDate], [ItemID], [TimeSheetSerial], [TimeSheetActionID] FROM [iTimeSheet]"

      For Each sqlParam In aspParams

        If Not sqlParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
        End If

        ' Every value, string or not, is compared with =. No LIKE variant exists for table results
        ' in this class part.
        LstFilters.Add("[" & sqlParam.ParameterName.Trim("@"c) & "]" & " = " & sqlParam.ParameterName)

      Next

      If LstFilters.Count > 0 Then
        strSQL &= " WHERE " & String.Join(" AND ", LstFilters.ToArray())
      End If

      Using cmSelect As New SqlCommand(strSQL, scConnection, stTransaction)

        ' The caller's parameter objects join this command's collection, so they cannot be reused
        ' in another command.
        cmSelect.Parameters.AddRange(aspParams)

        Using daTableAdapter As New SqlDataAdapter(cmSelect)
          Dim dtData As New clsDtiTimeSheet

          daTableAdapter.Fill(dtData)
          Return dtData
        End Using
      End Using

    Catch ex As ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTimeSheet.GetDataTable: Error retrieving data from table ""iTimeSheet"": " & ex.Message, ex)
    End Try

  End Function

End Class
