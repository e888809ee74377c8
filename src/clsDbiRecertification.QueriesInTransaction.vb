Partial Friend NotInheritable Class clsDbiRecertification
#Region " Data Retrieval Functions "

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''   Retrieves the table contents for the current record into a data table using
    '''   record data expressed as SqlParamters.  If called from a DAL method, you can
    '''   just pass in the array of SqlParameters passed in from the calling code.
    ''' </summary>
    ''' <param name="scConnection">
    '''   Connection to use for this database operation
    ''' </param>
    ''' <param name="stTransaction">
    '''   Transaction in which this operation is to execute
    ''' </param>
    ''' <param name="aspParams">
    '''   Array of SqlParameter objects with search criteria
    ''' </param>
    ''' <returns>Returns table containing the record specified </returns>
    ''' <remarks>Validated: 2011-12-25, 250</remarks>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlClient.SqlConnection, _
     ByVal stTransaction As SqlClient.SqlTransaction, _
     ByVal ParamArray aspParams As SqlClient.SqlParameter()) _
     As clsDbiRecertification.clsDtiRecertification

        Try
            ' Create a collection to allow us to accumulate the WHERE clause 
            ' elements from any parameters referenced by our SqlParameter 
            ' object array
            Dim oWhereClause As New List(Of String)
            Dim sCommand As String

            ' Since most of the parameters will be GUIDs, and the performance gain
            ' for using LIKE instead of = on GUIDs can be a huge improvement, we
            ' will be using LIKE unless the parameter looks like an exact match
            ' parameter
            sCommand = _
             "SELECT [RecertificationID], [RecertificationDate], [JobID], [RecertificationSerialNumber], [ContactID], [RecertificationBuildingName], [RecertificationConnectionToStructureID], [RecertificationConditionID], [RecertificationLayoutQualityID], [RecertificationSignageID], [RecertificationLatitude], [RecertificationLongitutde], [RecertificationNote] FROM [iRecertification]"
            For Each spCurrent As SqlClient.SqlParameter In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                     "Parameter name missing leading '@'. Parameter: " & _
                     spCurrent.ParameterName)
                End If
                If TypeOf spCurrent.Value Is String Then
                    oWhereClause.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] LIKE " & _
                     spCurrent.ParameterName)
                Else
                    oWhereClause.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & _
                     spCurrent.ParameterName)
                End If
            Next

            ' If we have any WHERE elements, extend our command with them
            If oWhereClause.Count > 0 Then
                sCommand &= " WHERE " & Join(oWhereClause.ToArray(), " AND ")
            End If

            ' Add the contents of the SqlParameter array to our Command object
            Using scCommand As New SqlClient.SqlCommand( _
             sCommand, scConnection, stTransaction)

                ' Add the array of SqlParameter objects containing our search 
                ' criteria
                scCommand.Parameters.AddRange(aspParams)

                ' Use a DataAdapter to get the results into a DataTable
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    ' Instantiate it and return it to the caller.
                    Dim dtTable As New clsDtiRecertification
                    sdaAdapter.Fill(dtTable)
                    Return dtTable
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
             "clsDbiRecertification.GetDataTable: Error retrieving data from " & _
             "table ""iRecertification""" & ": " & ex.Message, ex)
        End Try
    End Function


    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''   Retrieves the table contents for the current record into a data table using
    '''   record data expressed as SqlParamters.  If called from a DAL method, you can
    '''   just pass in the array of SqlParameters passed in from the calling code.
    ''' </summary>
    ''' <param name="strOrderBy">
    '''   SQL ORDER BY statement to assign to the order of the data table returned by
    '''   the stored procedure or embedded SQL statement.  The statement is appended to
    '''   the command without any form of editing.
    ''' </param>
    ''' <param name="scConnection">
    '''   Connection to use for this database operation
    ''' </param>
    ''' <param name="stTransaction">
    '''   Transaction in which this operation is to execute
    ''' </param>
    ''' <param name="aspParams">
    '''   Array of SqlParameter objects with search criteria
    ''' </param>
    ''' <returns>Returns table containing the record specified </returns>
    ''' <remarks>Validated: 2011-12-25, 250</remarks>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataTableLikeSort( _
     ByVal strOrderBy As String, _
     ByVal scConnection As SqlClient.SqlConnection, _
     ByVal stTransaction As SqlClient.SqlTransaction, _
     ByVal ParamArray aspParams As SqlClient.SqlParameter()) _
     As clsDbiRecertification.clsDtiRecertification

        Try
            ' Create a collection to allow us to accumulate the WHERE clause 
            ' elements from any parameters referenced by our SqlParameter 
            ' object array
            Dim oWhereClause As New List(Of String)
            Dim sCommand As String

            ' Since most of the parameters will be GUIDs, and the performance gain
            ' for using LIKE instead of = on GUIDs can be a huge improvement, we
            ' will be using LIKE unless the parameter looks like an exact match
            ' parameter
            sCommand = _
             "SELECT [RecertificationID], [RecertificationDate], [JobID], [RecertificationSerialNumber], [ContactID], [RecertificationBuildingName], [RecertificationConnectionToStructureID], [RecertificationConditionID], [RecertificationLayoutQualityID], [RecertificationSignageID], [RecertificationLatitude], [RecertificationLongitutde], [RecertificationNote] FROM [iRecertification]"
            For Each spCurrent As SqlClient.SqlParameter In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                     "Parameter name missing leading '@'. Parameter: " & _
                     spCurrent.ParameterName)
                End If
                If TypeOf spCurrent.Value Is String Then
                    oWhereClause.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] LIKE " & _
                     spCurrent.ParameterName)
                Else
                    oWhereClause.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & _
                     spCurrent.ParameterName)
                End If
            Next

            ' If we have any WHERE elements, extend our command with them
            If oWhereClause.Count > 0 Then
                sCommand &= " WHERE " & Join(oWhereClause.ToArray(), " AND ")
            End If

            ' Extend command with ORDER BY statement using the contents of the
            ' strOrderBy parameter.
            sCommand &= " ORDER BY " & strOrderBy

            ' Add the contents of the SqlParameter array to our Command object
            Using scCommand As New SqlClient.SqlCommand( _
             sCommand, scConnection, stTransaction)

                ' Add the array of SqlParameter objects containing our search 
                ' criteria
                scCommand.Parameters.AddRange(aspParams)

                ' Use a DataAdapter to get the results into a DataTable
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    ' Instantiate it and return it to the caller.
                    Dim dtTable As New clsDtiRecertification
                    sdaAdapter.Fill(dtTable)
                    Return dtTable
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
             "clsDbiRecertification.GetDataTable: Error retrieving data from " & _
             "table ""iRecertification""" & ": " & ex.Message, ex)
        End Try
    End Function


    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''   Retrieves the table contents for the current record into a data table
    ''' </summary>
    ''' <param name="scConnection">
    '''   Connection to use for this database operation
    ''' </param>
    ''' <param name="stTransaction">
    '''   Transaction in which this operation is to execute
    ''' </param>
    ''' <param name="guidRecertificationID">
    '''   This parameter corresponds to the record in "Recertification ID" field of the 
    '''   "iRecertification" table.
    '''   
    '''   Primary Table: "iRecertification" Column: "RecertificationID" Datatype: 
    '''   "uniqueidentifier" Size: "16" 
    ''' </param>
    ''' <returns>Returns table containing the record specified </returns>
    ''' <remarks></remarks>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataTable( _
     ByVal scConnection As SqlClient.SqlConnection, _
     ByVal stTransaction As SqlClient.SqlTransaction, _
     ByVal guidRecertificationID As Guid) _
     As clsDbiRecertification.clsDtiRecertification

        Try
            Dim sComandText As String = _
             "SELECT [RecertificationID], [RecertificationDate], [JobID], [RecertificationSerialNumber], [ContactID], [RecertificationBuildingName], [RecertificationConnectionToStructureID], [RecertificationConditionID], [RecertificationLayoutQualityID], [RecertificationSignageID], [RecertificationLatitude], [RecertificationLongitutde], [RecertificationNote] FROM [iRecertification] WHERE [RecertificationID] = @RecertificationID"
            Using scCommand As New SqlClient.SqlCommand(sComandText, scConnection, stTransaction)

                ' Add the parameters for the SelectCommand
                scCommand.Parameters.AddWithValue("@RecertificationID", guidRecertificationID)

                ' Use a DataAdapter to get the results into a DataTable
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    ' Instantiate it and return it to the caller.
                    Dim dtTable As New clsDtiRecertification()
                    sdaAdapter.Fill(dtTable)
                    Return dtTable
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
             "clsDbiRecertification.GetDataTable: Error retrieving data from table " & _
             """iRecertification"": " & ex.Message, ex)
        End Try

    End Function


    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''   Retrieves the table contents for the current record into a data table
    ''' </summary>
    ''' <param name="strOrderBy">
    '''   SQL ORDER BY statement to assign to the order of the data table returned by
    '''   the stored procedure or embedded SQL statement.  The statement is appended to
    '''   the command without any form of editing.
    ''' </param>
    ''' <param name="scConnection">
    '''   Connection to use for this database operation
    ''' </param>
    ''' <param name="stTransaction">
    '''   Transaction in which this operation is to execute
    ''' </param>
    ''' <param name="guidRecertificationID">
    '''   This parameter corresponds to the record in "Recertification ID" field of the 
    '''   "iRecertification" table.
    '''   
    '''   Primary Table: "iRecertification" Column: "RecertificationID" Datatype: 
    '''   "uniqueidentifier" Size: "16" 
    ''' </param>
    ''' <returns>Returns table containing the record specified </returns>
    ''' <remarks></remarks>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataTableSort( _
     ByVal strOrderBy As String, _
     ByVal scConnection As SqlClient.SqlConnection, _
     ByVal stTransaction As SqlClient.SqlTransaction, _
     ByVal guidRecertificationID As Guid) _
     As clsDbiRecertification.clsDtiRecertification

        Try
            Dim sComandText As String = _
             "SELECT [RecertificationID], [RecertificationDate], [JobID], [RecertificationSerialNumber], [ContactID], [RecertificationBuildingName], [RecertificationConnectionToStructureID], [RecertificationConditionID], [RecertificationLayoutQualityID], [RecertificationSignageID], [RecertificationLatitude], [RecertificationLongitutde], [RecertificationNote] FROM [iRecertification] WHERE [RecertificationID] = @RecertificationID" & _
             " ORDER BY " & strOrderBy
            Using scCommand As New SqlClient.SqlCommand(sComandText, scConnection, stTransaction)

                ' Add the parameters for the SelectCommand
                scCommand.Parameters.AddWithValue("@RecertificationID", guidRecertificationID)

                ' Use a DataAdapter to get the results into a DataTable
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    ' Instantiate it and return it to the caller.
                    Dim dtTable As New clsDtiRecertification()
                    sdaAdapter.Fill(dtTable)
                    Return dtTable
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
             "clsDbiRecertification.GetDataTable: Error retrieving data from table " & _
             """iRecertification"": " & ex.Message, ex)
        End Try

    End Function


#Region "Get Data Set"

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''   Retrieves the table contents for the current record into a data set
    ''' </summary>
    ''' <param name="scConnection">
    '''   Connection to use for this database operation
    ''' </param>
    ''' <param name="stTransaction">
    '''   Transaction in which this operation is to execute
    ''' </param>
    ''' <param name="guidRecertificationID">
    '''   This parameter corresponds to the record in "Recertification ID" field of the 
    '''   "iRecertification" table.
    '''   
    '''   Primary Table: "iRecertification" Column: "RecertificationID" Datatype: 
    '''   "uniqueidentifier" Size: "16" 
    ''' </param>
    ''' <returns>Returns set containing the record specified </returns>
    ''' <remarks></remarks>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataSet( _
     ByVal scConnection As SqlClient.SqlConnection, _
     ByVal stTransaction As SqlClient.SqlTransaction, _
     ByVal guidRecertificationID As Guid) _
     As clsDsiRecertification

        Try
            Dim sComandText As String = _
             "SELECT [RecertificationID], [RecertificationDate], [JobID], [RecertificationSerialNumber], [ContactID], [RecertificationBuildingName], [RecertificationConnectionToStructureID], [RecertificationConditionID], [RecertificationLayoutQualityID], [RecertificationSignageID], [RecertificationLatitude], [RecertificationLongitutde], [RecertificationNote] FROM [iRecertification] WHERE [RecertificationID] = @RecertificationID"
            Using scCommand As New SqlClient.SqlCommand(sComandText, scConnection, stTransaction)

                ' Add the parameters for the SelectCommand
                scCommand.Parameters.AddWithValue("@RecertificationID", guidRecertificationID)

                ' Use a DataAdapter to get the results into our strongly typed data
                ' DataSet
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    Dim dsSet As New clsDsiRecertification
                    sdaAdapter.Fill(dsSet, "iRecertification")

                    ' Instantiate it and return it to the caller.
                    Return dsSet
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
             "clsDbiRecertification.GetDataSet: Error retrieving data from table " & _
             """iRecertification"": " & ex.Message, ex)
        End Try

    End Function


    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''   Retrieves the entire table contents into a data set
    ''' </summary>
    ''' <param name="scConnection">
    '''   Connection to use for this database operation
    ''' </param>
    ''' <param name="stTransaction">
    '''   Transaction in which this operation is to execute
    ''' </param>
    ''' <returns>Returns set containing all records of the table</returns>
    ''' <remarks></remarks>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataSet( _
     ByVal scConnection As SqlClient.SqlConnection, _
     ByVal stTransaction As SqlClient.SqlTransaction) _
     As clsDsiRecertification

        Try
            Dim sComandText As String = _
             "SELECT [RecertificationID], [RecertificationDate], [JobID], [RecertificationSerialNumber], [ContactID], [RecertificationBuildingName], [RecertificationConnectionToStructureID], [RecertificationConditionID], [RecertificationLayoutQualityID], [RecertificationSignageID], [RecertificationLatitude], [RecertificationLongitutde], [RecertificationNote] FROM [iRecertification]"
            Using scCommand As New SqlClient.SqlCommand(sComandText, scConnection, stTransaction)

                ' Use a DataAdapter to get the results into our strongly typed data
                ' DataSet
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    Dim dsSet As New clsDsiRecertification
                    sdaAdapter.Fill(dsSet, "iRecertification")

                    ' Instantiate it and return it to the caller.
                    Return dsSet
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
             "clsDbiRecertification.GetDataSet: Error retrieving data from table " & _
             """iRecertification"": " & ex.Message, ex)
        End Try

    End Function


    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''   Retrieves the table contents for the current record into a data set
    ''' </summary>
    ''' <param name="strOrderBy">
    '''   SQL ORDER BY statement to assign to the order of the data table returned by
    '''   the stored procedure or embedded SQL statement.  The statement is appended to
    '''   the command without any form of editing.
    ''' </param>
    ''' <param name="scConnection">
    '''   Connection to use for this database operation
    ''' </param>
    ''' <param name="stTransaction">
    '''   Transaction in which this operation is to execute
    ''' </param>
    ''' <returns>Returns set containing the record specified </returns>
    ''' <remarks></remarks>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
     ByVal scConnection As SqlClient.SqlConnection, _
     ByVal stTransaction As SqlClient.SqlTransaction) _
     As clsDsiRecertification

        Try
            Dim sComandText As String = _
             "SELECT [RecertificationID], [RecertificationDate], [JobID], [RecertificationSerialNumber], [ContactID], [RecertificationBuildingName], [RecertificationConnectionToStructureID], [RecertificationConditionID], [RecertificationLayoutQualityID], [RecertificationSignageID], [RecertificationLatitude], [RecertificationLongitutde], [RecertificationNote] FROM [iRecertification]" & _
             " ORDER BY " & strOrderBy
            Using scCommand As New SqlClient.SqlCommand(sComandText, scConnection, stTransaction)

                ' Use a DataAdapter to get the results into our strongly typed data
                ' DataSet
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    Dim dsSet As New clsDsiRecertification
                    sdaAdapter.Fill(dsSet, "iRecertification")

                    ' Instantiate it and return it to the caller.
                    Return dsSet
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
             "clsDbiRecertification.GetDataSet: Error retrieving data from table " & _
             """iRecertification"": " & ex.Message, ex)
        End Try

    End Function

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''   Retrieves the table contents for the current record into a data set
    ''' </summary>
    ''' <param name="scConnection">
    '''   Connection to use for this database operation
    ''' </param>
    ''' <param name="stTransaction">
    '''   Transaction in which this operation is to execute
    ''' </param>
    ''' <param name="aspParams">
    '''   Array of SqlParameter objects which define the WHERE clause
    '''   </param>
    ''' <returns>Returns set containing the record specified </returns>
    ''' <remarks></remarks>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, _
     ByVal stTransaction As SqlClient.SqlTransaction, _
     ByVal ParamArray aspParams As SqlClient.SqlParameter()) _
     As clsDsiRecertification

        Try
            ' Create a collection to allow us to accumulate the WHERE clause 
            ' elements from any parameters referenced by our SqlParameter 
            ' object array
            Dim oWhereClause As New List(Of String)
            Dim sCommand As String
            sCommand = _
             "SELECT [RecertificationID], [RecertificationDate], [JobID], [RecertificationSerialNumber], [ContactID], [RecertificationBuildingName], [RecertificationConnectionToStructureID], [RecertificationConditionID], [RecertificationLayoutQualityID], [RecertificationSignageID], [RecertificationLatitude], [RecertificationLongitutde], [RecertificationNote] FROM [iRecertification]"
            For Each spCurrent As SqlClient.SqlParameter In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                     "Parameter name missing leading '@'. Parameter: " & _
                     spCurrent.ParameterName)
                End If
                oWhereClause.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & _
                 spCurrent.ParameterName)
            Next

            ' If we have any WHERE elements, extend our command with them
            If oWhereClause.Count > 0 Then
                sCommand &= " WHERE " & Join(oWhereClause.ToArray(), " AND ")
            End If

            ' Add the contents of the SqlParameter array to our Command object
            Using scCommand As New SqlClient.SqlCommand( _
             sCommand, scConnection, stTransaction)

                ' Add the array of SqlParameter objects containing our search 
                ' criteria
                scCommand.Parameters.AddRange(aspParams)

                ' Use a DataAdapter to get the results into our strongly typed data
                ' DataSet
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    Dim dsSet As New clsDsiRecertification
                    sdaAdapter.Fill(dsSet, "iRecertification")

                    ' Instantiate it and return it to the caller.
                    Return dsSet
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
             "clsDbiRecertification.GetDataSet: Error retrieving data from table " & _
             """iRecertification"": " & ex.Message, ex)
        End Try

    End Function


    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''   Retrieves the table contents for the current record into a data set
    ''' </summary>
    ''' <param name="strOrderBy">
    '''   SQL ORDER BY statement to assign to the order of the data table returned by
    '''   the stored procedure or embedded SQL statement.  The statement is appended to
    '''   the command without any form of editing.
    ''' </param>
    ''' <param name="scConnection">
    '''   Connection to use for this database operation
    ''' </param>
    ''' <param name="stTransaction">
    '''   Transaction in which this operation is to execute
    ''' </param>
    ''' <param name="aspParams">
    '''   Array of SqlParameter objects which define the WHERE clause
    '''   </param>
    ''' <returns>Returns set containing the record specified </returns>
    ''' <remarks></remarks>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
     ByVal scConnection As SqlClient.SqlConnection, _
     ByVal stTransaction As SqlClient.SqlTransaction, _
     ByVal ParamArray aspParams As SqlClient.SqlParameter()) _
     As clsDsiRecertification

        Try
            ' Create a collection to allow us to accumulate the WHERE clause 
            ' elements from any parameters referenced by our SqlParameter 
            ' object array
            Dim oWhereClause As New List(Of String)
            Dim sCommand As String
            sCommand = _
             "SELECT [RecertificationID], [RecertificationDate], [JobID], [RecertificationSerialNumber], [ContactID], [RecertificationBuildingName], [RecertificationConnectionToStructureID], [RecertificationConditionID], [RecertificationLayoutQualityID], [RecertificationSignageID], [RecertificationLatitude], [RecertificationLongitutde], [RecertificationNote] FROM [iRecertification]"
            For Each spCurrent As SqlClient.SqlParameter In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                     "Parameter name missing leading '@'. Parameter: " & _
                     spCurrent.ParameterName)
                End If
                oWhereClause.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & _
                 spCurrent.ParameterName)
            Next

            ' If we have any WHERE elements, extend our command with them
            If oWhereClause.Count > 0 Then
                sCommand &= " WHERE " & Join(oWhereClause.ToArray(), " AND ")
            End If

            ' Extend command with ORDER BY statement using the contents of the
            ' strOrderBy parameter.
            sCommand &= " ORDER BY " & strOrderBy

            ' Add the contents of the SqlParameter array to our Command object
            Using scCommand As New SqlClient.SqlCommand( _
             sCommand, scConnection, stTransaction)

                ' Add the array of SqlParameter objects containing our search 
                ' criteria
                scCommand.Parameters.AddRange(aspParams)

                ' Use a DataAdapter to get the results into our strongly typed data
                ' DataSet
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    Dim dsSet As New clsDsiRecertification
                    sdaAdapter.Fill(dsSet, "iRecertification")

                    ' Instantiate it and return it to the caller.
                    Return dsSet
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
             "clsDbiRecertification.GetDataSet: Error retrieving data from table " & _
             """iRecertification"": " & ex.Message, ex)
        End Try

    End Function

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''   Retrieves the table contents for the current record into a data set
    ''' </summary>
    ''' <param name="scConnection">
    '''   Connection to use for this database operation
    ''' </param>
    ''' <param name="stTransaction">
    '''   Transaction in which this operation is to execute
    ''' </param>
    ''' <param name="aspParams">
    '''   Array of SqlParameter objects which define the WHERE clause
    '''   </param>
    ''' <returns>Returns set containing the record specified </returns>
    ''' <remarks> Validated: 2011-12-25 250</remarks>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataSetLike( _
     ByVal scConnection As SqlClient.SqlConnection, _
     ByVal stTransaction As SqlClient.SqlTransaction, _
     ByVal ParamArray aspParams As SqlClient.SqlParameter()) _
     As clsDsiRecertification

        Try
            ' Create a collection to allow us to accumulate the WHERE clause 
            ' elements from any parameters referenced by our SqlParameter 
            ' object array
            Dim oWhereClause As New List(Of String)
            Dim sCommand As String
            ' Since most of the parameters will be GUIDs, and the performance gain
            ' for using LIKE instead of = on GUIDs can be a huge improvement, we
            ' will be using LIKE unless the parameter looks like an exact match
            ' parameter
            sCommand = _
             "SELECT [RecertificationID], [RecertificationDate], [JobID], [RecertificationSerialNumber], [ContactID], [RecertificationBuildingName], [RecertificationConnectionToStructureID], [RecertificationConditionID], [RecertificationLayoutQualityID], [RecertificationSignageID], [RecertificationLatitude], [RecertificationLongitutde], [RecertificationNote] FROM [iRecertification]"
            For Each spCurrent As SqlClient.SqlParameter In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                     "Parameter name missing leading '@'. Parameter: " & _
                     spCurrent.ParameterName)
                End If
                If TypeOf spCurrent.Value Is String Then
                    oWhereClause.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] LIKE " & _
                     spCurrent.ParameterName)
                Else
                    oWhereClause.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & _
                     spCurrent.ParameterName)
                End If
            Next

            ' If we have any WHERE elements, extend our command with them
            If oWhereClause.Count > 0 Then
                sCommand &= " WHERE " & Join(oWhereClause.ToArray(), " AND ")
            End If

            ' Add the contents of the SqlParameter array to our Command object
            Using scCommand As New SqlClient.SqlCommand( _
             sCommand, scConnection, stTransaction)

                ' Add the array of SqlParameter objects containing our search 
                ' criteria
                scCommand.Parameters.AddRange(aspParams)

                ' Use a DataAdapter to get the results into our strongly typed data
                ' DataSet
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    Dim dsSet As New clsDsiRecertification
                    sdaAdapter.Fill(dsSet, "iRecertification")

                    ' Instantiate it and return it to the caller.
                    Return dsSet
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
             "clsDbiRecertification.GetDataSet: Error retrieving data from table " & _
             """iRecertification"": " & ex.Message, ex)
        End Try

    End Function


    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''   Retrieves the table contents for the current record into a data set
    ''' </summary>
    ''' <param name="strOrderBy">
    '''   SQL ORDER BY statement to assign to the order of the data table returned by
    '''   the stored procedure or embedded SQL statement.  The statement is appended to
    '''   the command without any form of editing.
    ''' </param>
    ''' <param name="scConnection">
    '''   Connection to use for this database operation
    ''' </param>
    ''' <param name="stTransaction">
    '''   Transaction in which this operation is to execute
    ''' </param>
    ''' <param name="aspParams">
    '''   Array of SqlParameter objects which define the WHERE clause
    '''   </param>
    ''' <returns>Returns set containing the record specified </returns>
    ''' <remarks> Validated: 2011-12-25 250</remarks>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataSetLikeSort( _
     ByVal strOrderBy As String, _
     ByVal scConnection As SqlClient.SqlConnection, _
     ByVal stTransaction As SqlClient.SqlTransaction, _
     ByVal ParamArray aspParams As SqlClient.SqlParameter()) _
     As clsDsiRecertification

        Try
            ' Create a collection to allow us to accumulate the WHERE clause 
            ' elements from any parameters referenced by our SqlParameter 
            ' object array
            Dim oWhereClause As New List(Of String)
            Dim sCommand As String
            ' Since most of the parameters will be GUIDs, and the performance gain
            ' for using LIKE instead of = on GUIDs can be a huge improvement, we
            ' will be using LIKE unless the parameter looks like an exact match
            ' parameter
            sCommand = _
             "SELECT [RecertificationID], [RecertificationDate], [JobID], [RecertificationSerialNumber], [ContactID], [RecertificationBuildingName], [RecertificationConnectionToStructureID], [RecertificationConditionID], [RecertificationLayoutQualityID], [RecertificationSignageID], [RecertificationLatitude], [RecertificationLongitutde], [RecertificationNote] FROM [iRecertification]"
            For Each spCurrent As SqlClient.SqlParameter In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                     "Parameter name missing leading '@'. Parameter: " & _
                     spCurrent.ParameterName)
                End If
                If TypeOf spCurrent.Value Is String Then
                    oWhereClause.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] LIKE " & _
                     spCurrent.ParameterName)
                Else
                    oWhereClause.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & _
                     spCurrent.ParameterName)
                End If
            Next

            ' If we have any WHERE elements, extend our command with them
            If oWhereClause.Count > 0 Then
                sCommand &= " WHERE " & Join(oWhereClause.ToArray(), " AND ")
            End If

            ' Extend command with ORDER BY statement using the contents of the
            ' strOrderBy parameter.
            sCommand &= " ORDER BY " & strOrderBy

            ' Add the contents of the SqlParameter array to our Command object
            Using scCommand As New SqlClient.SqlCommand( _
             sCommand, scConnection, stTransaction)

                ' Add the array of SqlParameter objects containing our search 
                ' criteria
                scCommand.Parameters.AddRange(aspParams)

                ' Use a DataAdapter to get the results into our strongly typed data
                ' DataSet
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    Dim dsSet As New clsDsiRecertification
                    sdaAdapter.Fill(dsSet, "iRecertification")

                    ' Instantiate it and return it to the caller.
                    Return dsSet
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
             "clsDbiRecertification.GetDataSet: Error retrieving data from table " & _
             """iRecertification"": " & ex.Message, ex)
        End Try

    End Function


#End Region

#End Region


    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''   Acquires the current record from the table "iRecertification" using a unique 
    '''   identifier.  That key is contained in the following field: Recertification ID
    ''' </summary>
    ''' <param name="scConnection">
    '''   Connection to use for this database operation
    ''' </param>
    ''' <param name="stTransaction">
    '''   Transaction in which this operation is to execute
    ''' </param>
    ''' <param name="guidRecertificationID">
    '''   This parameter corresponds to the record in "Recertification ID" field of the 
    '''   "iRecertification" table.
    '''   
    '''   Primary Table: "iRecertification" Column: "RecertificationID" Datatype: 
    '''   "uniqueidentifier" Size: "16" 
    ''' </param>
    ''' <returns>Returns set containing the record specified </returns>
    ''' <remarks></remarks>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetRecord( _
     ByVal scConnection As SqlClient.SqlConnection, _
     ByVal stTransaction As SqlClient.SqlTransaction, _
     ByVal guidRecertificationID As Guid) _
     As clsDsiRecertification
        Try
            Dim sComandText As String = _
             "SELECT [RecertificationID], [RecertificationDate], [JobID], [RecertificationSerialNumber], [ContactID], [RecertificationBuildingName], [RecertificationConnectionToStructureID], [RecertificationConditionID], [RecertificationLayoutQualityID], [RecertificationSignageID], [RecertificationLatitude], [RecertificationLongitutde], [RecertificationNote] FROM [iRecertification] WHERE [RecertificationID] = @RecertificationID"
            Using scCommand As New SqlClient.SqlCommand(sComandText, scConnection, stTransaction)

                ' Add the parameters for the SelectCommand
                scCommand.Parameters.AddWithValue("@RecertificationID", guidRecertificationID)

                ' Use a DataAdapter to get the results into our strongly typed data
                ' DataSet
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    Dim dsSet As New clsDsiRecertification
                    sdaAdapter.Fill(dsSet, "iRecertification")

                    ' Instantiate it and return it to the caller.
                    Return dsSet
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
             "clsDbiRecertification.GetRecord: Error retrieving data from table " & _
             """iRecertification"": " & ex.Message, ex)
        End Try


    End Function

End Class
