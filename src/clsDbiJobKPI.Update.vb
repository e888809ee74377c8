Partial Friend NotInheritable Class clsDbiJobKPI

    ''' <summary>
    ''' Updates every column of the iJobKPI record guidJobKPIID on a connection of its own. Each
    ''' Nullable argument without a value, and a description of Nothing, is stored as NULL. An ID
    ''' that matches no row updates nothing and raises no error.
    ''' </summary>
    Friend Shared Sub Update _
        (ByVal guidJobKPIID As System.Guid, _
        ByVal dtJobKPIDate As Nullable(Of DateTime), _
        ByVal intJobKPIOrder As Nullable(Of Integer), _
        ByVal strJobKPIDescription As String, _
        ByVal decContactID As Nullable(Of Decimal), _
        ByVal decJobID As Nullable(Of Decimal), _
        ByVal decJobKPIDurationPercentage As Nullable(Of Decimal), _
        ByVal decJobKPICompletePercentage As Nullable(Of Decimal), _
        ByVal dtJobKPIStartDate As Nullable(Of DateTime), _
        ByVal dtJobKPILastCheckDate As Nullable(Of DateTime), _
        ByVal blnJobKPIIsActive As Nullable(Of Boolean))

        Try

            'Create the strSQL
            Dim strSQL As String = "UPDATE [iJobKPI] SET [JobKPIDate] = @JobKPIDate, [JobKPIOrder] = @JobKPIOrder, [JobKPIDescription] = @JobKPIDescription, [ContactID] = @ContactID, [JobID] = @JobID, [JobKPIDurationPercentage] = @JobKPIDurationPercentage, [JobKPICompletePercentage] = @JobKPICompletePercentage, [JobKPIStartDate] = @JobKPIStartDate, [JobKPILastCheckDate] = @JobKPILastCheckDate, [JobKPIIsActive] = @JobKPIIsActive WHERE [JobKPIID] = @JobKPIID"

            'Create the connection
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                'Open the connection
                scConnection.Open()

                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                    ' DBNull.Value, not Nothing, writes NULL: a parameter whose Value is Nothing
                    ' counts as not supplied and the statement fails.
                    With scCommand.Parameters
                        .Add("@JobKPIID", SqlDbType.UniqueIdentifier).Value = guidJobKPIID
                        .Add("@JobKPIDate", SqlDbType.DateTime).Value = If(dtJobKPIDate.HasValue, CObj(dtJobKPIDate.Value), DBNull.Value)
                        .Add("@JobKPIOrder", SqlDbType.Int).Value = If(intJobKPIOrder.HasValue, CObj(intJobKPIOrder.Value), DBNull.Value)
                        .Add("@JobKPIDescription", SqlDbType.NVarChar).Value = If(strJobKPIDescription Is Nothing, DBNull.Value, CObj(strJobKPIDescription))
                        .Add("@ContactID", SqlDbType.Decimal).Value = If(decContactID.HasValue, CObj(decContactID.Value), DBNull.Value)
                        .Add("@JobID", SqlDbType.Decimal).Value = If(decJobID.HasValue, CObj(decJobID.Value), DBNull.Value)
                        .Add("@JobKPIDurationPercentage", SqlDbType.Decimal).Value = If(decJobKPIDurationPercentage.HasValue, CObj(decJobKPIDurationPercentage.Value), DBNull.Value)
                        .Add("@JobKPICompletePercentage", SqlDbType.Decimal).Value = If(decJobKPICompletePercentage.HasValue, CObj(decJobKPICompletePercentage.Value), DBNull.Value)
                        .Add("@JobKPIStartDate", SqlDbType.DateTime).Value = If(dtJobKPIStartDate.HasValue, CObj(dtJobKPIStartDate.Value), DBNull.Value)
                        .Add("@JobKPILastCheckDate", SqlDbType.DateTime).Value = If(dtJobKPILastCheckDate.HasValue, CObj(dtJobKPILastCheckDate.Value), DBNull.Value)
                        .Add("@JobKPIIsActive", SqlDbType.Bit).Value = If(blnJobKPIIsActive.HasValue, CObj(blnJobKPIIsActive.Value), DBNull.Value)
                    End With

                    'Execute the query
                    scCommand.ExecuteNonQuery()

                End Using

                'Close the connection
                scConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiJobKPI.Update: Error updating record in table ""iJobKPI"": " & ex.Message, ex)
        End Try

    End Sub

End Class
