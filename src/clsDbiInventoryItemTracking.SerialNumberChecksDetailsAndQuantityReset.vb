Partial Friend NotInheritable Class clsDbiInventoryItemTracking

    ''' <summary>
    ''' Where a scanned serial number stands: unknown, known with nothing in stock (it can be
    ''' received or returned into stock), or already in stock.
    ''' </summary>
    Friend Enum Inventory_Status
        NotInSystem
        InSystem_Instock
        InSystem_Already
    End Enum

    ''' <summary>
    ''' True when a tracking row holds the serial number. cnn must be open; it is left open.
    ''' </summary>
    Friend Shared Function CheckSerialNumber(ByVal cnn As SqlClient.SqlConnection, ByVal strSerialNumber As String) As Boolean
        Dim cmd As New SqlClient.SqlCommand("SELECT COUNT(*) FROM iInventoryItemTracking WHERE (SerialNumber = @SerialNumber)", cnn)
        cmd.Parameters.AddWithValue("@SerialNumber", strSerialNumber)
        Return CInt(cmd.ExecuteScalar()) > 0
    End Function

    ''' <summary>
    ''' NotInSystem when no tracking row holds the serial, InSystem_Already when its quantity in
    ''' stock is above 0, else InSystem_Instock.
    ''' </summary>
    Friend Shared Function CheckInSystem(ByVal strSerialNumber As String) As Inventory_Status
        Using cnn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
            Dim cmd As New SqlClient.SqlCommand("SELECT SUM(ISNULL(Quantity, 0)) FROM iInventoryItemTracking WHERE (SerialNumber = @SerialNumber)", cnn)
            cmd.Parameters.AddWithValue("@SerialNumber", strSerialNumber)
            cnn.Open()
            Dim objQuantity As Object = cmd.ExecuteScalar()
            If objQuantity Is Nothing OrElse objQuantity Is DBNull.Value Then Return Inventory_Status.NotInSystem
            If CInt(objQuantity) > 0 Then Return Inventory_Status.InSystem_Already
            Return Inventory_Status.InSystem_Instock
        End Using
    End Function

    ''' <summary>
    ''' The tracking rows of a serial number with their pallet and lot: InventoryItemTrackingID,
    ''' InventoryID, SerialNumber, Quantity, PalletDescription, LotDescription.
    ''' </summary>
    Friend Shared Function GetDetails(ByVal strSerialNumber As String) As DataSet
        Dim ds As New DataSet
        Using cnn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
            Dim cmd As New SqlClient.SqlCommand("SELECT t.InventoryItemTrackingID, t.InventoryID, t.SerialNumber, t.Quantity, " & _
                "ISNULL(p.PalletDescription, '') AS PalletDescription, ISNULL(l.LotDescription, '') AS LotDescription " & _
                "FROM iInventoryItemTracking t LEFT OUTER JOIN iPallet p ON t.PalletID = p.PalletID " & _
                "LEFT OUTER JOIN iLot l ON t.LotID = l.LotID WHERE (t.SerialNumber = @SerialNumber)", cnn)
            cmd.Parameters.AddWithValue("@SerialNumber", strSerialNumber)
            Dim da As New SqlClient.SqlDataAdapter(cmd)
            da.Fill(ds, "iInventoryItemTracking")
        End Using
        Return ds
    End Function

    ''' <summary>
    ''' The pallet and lot descriptions of a serial number's tracking row; both empty when none.
    ''' </summary>
    Friend Shared Sub GetPalletLotBySerial(ByVal strSerialNumber As String, ByRef strPallet As String, ByRef strLot As String)
        Dim ds As DataSet = GetDetails(strSerialNumber)
        strPallet = ""
        strLot = ""
        If ds.Tables(0).Rows.Count > 0 Then
            strPallet = CStr(ds.Tables(0).Rows(0)("PalletDescription"))
            strLot = CStr(ds.Tables(0).Rows(0)("LotDescription"))
        End If
    End Sub

    ''' <summary>
    ''' A serial number stands for one piece: tracking rows with a serial number and a quantity
    ''' above one are set back to one.
    ''' </summary>
    Friend Shared Sub SetSerialNumberToOne()
        Using cnn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
            Dim cmd As New SqlClient.SqlCommand("UPDATE iInventoryItemTracking SET Quantity = 1 WHERE (ISNULL(SerialNumber, '') <> '') AND (Quantity > 1)", cnn)
            cnn.Open()
            cmd.ExecuteNonQuery()
        End Using
    End Sub

End Class
