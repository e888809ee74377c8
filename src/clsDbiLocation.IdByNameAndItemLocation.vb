Partial Friend NotInheritable Class clsDbiLocation

    ''' <summary>
    ''' The ID of the location with this name in the site, or 0.
    ''' </summary>
    Friend Shared Function GetID(ByVal lngSiteID As Long, ByVal strLocationName As String) As Long
        Dim objValue As Object
        Using cnn As New SqlClient.SqlConnection(gConnectionString)
            Dim cmd As New SqlClient.SqlCommand("SELECT LocationID FROM iLocation WHERE (SiteID = @SiteID) AND (LocationName = @LocationName) ORDER BY LocationID", cnn)
            cmd.Parameters.AddWithValue("@SiteID", lngSiteID)
            cmd.Parameters.AddWithValue("@LocationName", strLocationName)
            cnn.Open()
            objValue = cmd.ExecuteScalar()
            cnn.Close()
        End Using
        If objValue Is Nothing OrElse objValue Is DBNull.Value Then Return 0
        Return CLng(objValue)
    End Function

    ''' <summary>
    ''' Where an item is stocked: lngLocationID receives the location of its first active stock
    ''' record, and the location's site is returned. Both are 0 when the item has no stock record.
    ''' </summary>
    Friend Shared Function GetLocation(ByVal lngItemID As Long, ByRef lngLocationID As Long) As Long
        GetLocation = 0
        lngLocationID = 0
        Using cnn As New SqlClient.SqlConnection(gConnectionString)
            Dim cmd As New SqlClient.SqlCommand("SELECT iLocation.LocationID, iLocation.SiteID FROM iInventory INNER JOIN iLocation ON iInventory.LocationID = iLocation.LocationID " & _
                "WHERE (iInventory.ItemID = @ItemID) AND (iInventory.InventoryIsActive = 1) ORDER BY iInventory.InventoryID", cnn)
            cmd.Parameters.AddWithValue("@ItemID", lngItemID)
            cnn.Open()
            Dim dr As SqlClient.SqlDataReader = cmd.ExecuteReader()
            If dr.Read() Then
                lngLocationID = CLng(dr(0))
                If dr(1) IsNot DBNull.Value Then GetLocation = CLng(dr(1))
            End If
            dr.Close()
            cnn.Close()
        End Using
    End Function

End Class
