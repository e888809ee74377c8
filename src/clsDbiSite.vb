''' <summary>
''' Data access for table iSite (SiteID, SiteName).
''' </summary>
Partial Friend NotInheritable Class clsDbiSite

    ''' <summary>
    ''' The ID of the row whose SiteName is strSiteName (the lowest when several), or 0.
    ''' </summary>
    Friend Shared Function GetID(ByVal strSiteName As String) As Long
        ' ThreadAbortException is rethrown unchanged. Any other failure becomes an
        ' ApplicationException naming the method, with the original exception kept as
        ' InnerException.
        Try
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand("SELECT [SiteID] FROM [iSite] WHERE [SiteName] = @SiteName ORDER BY [SiteID]", scConnection)
                    ' A Nothing name is sent as "", so it matches sites whose name is an empty
                    ' string.
                    scCommand.Parameters.Add("@SiteName", SqlDbType.NVarChar).Value = If(strSiteName, "")
                    Dim objValue As Object = scCommand.ExecuteScalar()
                    ' ExecuteScalar returns Nothing when no row matches, and that case yields 0.
                    If objValue Is Nothing OrElse objValue Is DBNull.Value Then Return 0
                    Return CLng(objValue)
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiSite.GetID: Error retrieving data from table ""iSite"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Inserts a row and returns its new SiteID.
    ''' </summary>
    Friend Shared Function Insert(ByVal strSiteName As String) As Long
        ' Runs the INSERT and then reads @@Identity on the same open connection. @@Identity
        ' arrives as a Decimal, which CType converts to Long. Failures are wrapped as in GetID.
        Try
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand("INSERT INTO [iSite] ([SiteName]) VALUES (@SiteName)", scConnection)
                    scCommand.Parameters.Add("@SiteName", SqlDbType.NVarChar).Value = If(strSiteName, "")
                    scCommand.ExecuteNonQuery()
                End Using
                ' @@Identity belongs to the session, so it is read on the same connection.
                Using scCommand As New SqlClient.SqlCommand("SELECT @@Identity", scConnection)
                    Insert = CType(scCommand.ExecuteScalar(), Long)
                End Using
                scConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiSite.Insert: Error inserting record to table ""iSite"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Renames a site.
    ''' </summary>
    Friend Shared Sub Update(ByVal lngSiteID As Long, ByVal strSiteName As String)
        ' Changes at most the row whose SiteID is lngSiteID. The affected-row count is not
        ' checked, so an unknown ID changes nothing and raises no error. A Nothing name is stored
        ' as "". Failures are wrapped as in GetID.
        Try
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand("UPDATE [iSite] SET [SiteName] = @SiteName WHERE [SiteID] = @SiteID", scConnection)
                    scCommand.Parameters.Add("@SiteName", SqlDbType.NVarChar).Value = If(strSiteName, "")
                    scCommand.Parameters.Add("@SiteID", SqlDbType.BigInt).Value = lngSiteID
                    scCommand.ExecuteNonQuery()
                End Using
                scConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiSite.Update: Error updating record in table ""iSite"": " & ex.Message, ex)
        End Try
    End Sub

End Class
