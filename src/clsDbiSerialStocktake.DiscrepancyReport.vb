Partial Friend NotInheritable Class clsDbiSerialStocktake

    ''' <summary>
    ''' The discrepancies of the serial stocktakes taken from gFromDate to gToDate (whole days), one
    ''' row each (Discrepancy, SerialNumber, ItemNo, ItemDescription, SiteName, LocationName,
    ''' StocktakeDate): "Not in stock" for a serial scanned at a stock record that does not hold it,
    ''' "Not scanned" for a serial the stock record holds that no stocktake of it scanned.
    ''' </summary>
    Friend Shared Function GetReportDataset() As DataSet
        Const strJoins As String = "INNER JOIN iItem ON iInventory.ItemID = iItem.ItemID " & _
            "LEFT OUTER JOIN iLocation ON iInventory.LocationID = iLocation.LocationID LEFT OUTER JOIN iSite ON iLocation.SiteID = iSite.SiteID "
        Const strInPeriod As String = "(s.SerialStocktakeDate >= @FromDate) AND (s.SerialStocktakeDate < @ToDate)"
        Dim ds As New DataSet
        Using cnn As New SqlClient.SqlConnection(gConnectionString)
            Dim cmd As New SqlClient.SqlCommand( _
                "SELECT 'Not in stock' AS Discrepancy, s.SerialStocktakeSerialNo AS SerialNumber, iItem.ItemNo, iItem.ItemDescription, iSite.SiteName, iLocation.LocationName, " & _
                "s.SerialStocktakeDate AS StocktakeDate FROM iSerialStocktake s INNER JOIN iInventory ON s.InventoryID = iInventory.InventoryID " & strJoins & _
                "WHERE " & strInPeriod & " AND NOT EXISTS (SELECT t.InventoryItemTrackingID FROM iInventoryItemTracking t WHERE (t.InventoryID = s.InventoryID) " & _
                "AND (t.SerialNumber = s.SerialStocktakeSerialNo) AND (t.Quantity > 0)) " & _
                "UNION ALL " & _
                "SELECT 'Not scanned', t.SerialNumber, iItem.ItemNo, iItem.ItemDescription, iSite.SiteName, iLocation.LocationName, NULL " & _
                "FROM iInventoryItemTracking t INNER JOIN iInventory ON t.InventoryID = iInventory.InventoryID " & strJoins & _
                "WHERE (t.Quantity > 0) AND (ISNULL(t.SerialNumber, '') <> '') " & _
                "AND EXISTS (SELECT s.SerialStocktakeID FROM iSerialStocktake s WHERE (s.InventoryID = t.InventoryID) AND " & strInPeriod & ") " & _
                "AND NOT EXISTS (SELECT s.SerialStocktakeID FROM iSerialStocktake s WHERE (s.InventoryID = t.InventoryID) AND (s.SerialStocktakeSerialNo = t.SerialNumber) AND " & strInPeriod & ") " & _
                "ORDER BY ItemNo, SerialNumber", cnn)
            cmd.Parameters.AddWithValue("@FromDate", gFromDate.Date)
            cmd.Parameters.AddWithValue("@ToDate", gToDate.Date.AddDays(1))
            cnn.Open()
            Dim da As New SqlClient.SqlDataAdapter(cmd)
            da.Fill(ds, "iSerialStocktake")
            cnn.Close()
        End Using
        Return ds
    End Function

End Class
