' Stand-in for the program on the Windows CE handheld, which scans on the device what the desktop's synch takes in:
'   Handheld.exe DEVICE                                            makes the handheld when it is missing, lists what it holds
'   Handheld.exe DEVICE receive ITEMNO QUANTITY [PURCHASEORDERITEMID]   scans an item received (against a purchase order line)
'   Handheld.exe DEVICE issue ITEMNO|SERIALNUMBER QUANTITY CUSTOMER      scans stock taken out for a customer
' DEVICE is the folder standing for the handheld (Device beside the program); its database is My Documents/CyrofenInventory.sdf
' under it, an SQLite file made from Device.sql and reached through the SQLite ODBC driver. An item is scanned by its number
' in the item list, stock by its item or serial number in the stock list, as the last synch put them on the device.

Module Handheld

    Function Main(ByVal args As String()) As Integer
        If args.Length = 0 OrElse Not ((args.Length = 1) OrElse (args.Length >= 4 AndAlso args(1) = "receive") OrElse (args.Length = 5 AndAlso args(1) = "issue")) Then
            Console.Error.WriteLine("Usage: Handheld.exe DEVICE [receive ITEMNO QUANTITY [PURCHASEORDERITEMID] | issue ITEMNO|SERIALNUMBER QUANTITY CUSTOMER]")
            Return 2
        End If

        Dim strFile As String = Path.Combine(args(0), "My Documents", "CyrofenInventory.sdf")
        Dim blnNew As Boolean = Not File.Exists(strFile)
        Directory.CreateDirectory(Path.GetDirectoryName(strFile))
        Using cn As New OdbcConnection("Driver=libsqlite3odbc.so;Database=" & strFile)
            cn.Open()
            If blnNew Then
                For Each strStatement As String In File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Device.sql")).Split(";"c)
                    If strStatement.Trim() <> "" Then Call New OdbcCommand(strStatement, cn).ExecuteNonQuery()
                Next
                Console.WriteLine("Made the handheld " & args(0))
            End If

            If args.Length > 1 Then
                Dim strWhere As String = If(args(1) = "receive", "SELECT ItemID FROM Item WHERE ItemNo = ?",
                                            "SELECT InventoryItemTrackingID FROM Inventory WHERE (ItemNo = ? OR SerialNumber = ?) AND Quantity > 0")
                Dim cmdFind As New OdbcCommand(strWhere, cn)
                cmdFind.Parameters.AddWithValue("@p0", args(2))
                If args(1) = "issue" Then cmdFind.Parameters.AddWithValue("@p1", args(2))
                Dim objID As Object = cmdFind.ExecuteScalar()
                If objID Is Nothing Then
                    Console.Error.WriteLine(args(2) & " is not in the handheld's " & If(args(1) = "receive", "item list", "stock list") & ": synch first.")
                    Return 1
                End If

                Dim cmdScan As OdbcCommand
                If args(1) = "receive" Then
                    cmdScan = New OdbcCommand("INSERT INTO ReceivedItem (DeviceRowID, PurchaseOrderItemID, ItemID, ReceivedQuantity, ReceivedDate) VALUES (?, ?, ?, ?, ?)", cn)
                    cmdScan.Parameters.AddWithValue("@p0", Guid.NewGuid().ToString())
                    cmdScan.Parameters.AddWithValue("@p1", If(args.Length > 4, CObj(CInt(args(4))), DBNull.Value))
                    cmdScan.Parameters.AddWithValue("@p2", objID)
                    cmdScan.Parameters.AddWithValue("@p3", CInt(args(3)))
                    cmdScan.Parameters.AddWithValue("@p4", Date.Now)
                Else
                    cmdScan = New OdbcCommand("INSERT INTO RemoveItem (DeviceRowID, InventoryItemTrackingID, RemoveItemQuantity, RemoveItemDate, RemoveItemCustomer) VALUES (?, ?, ?, ?, ?)", cn)
                    cmdScan.Parameters.AddWithValue("@p0", Guid.NewGuid().ToString())
                    cmdScan.Parameters.AddWithValue("@p1", objID)
                    cmdScan.Parameters.AddWithValue("@p2", CInt(args(3)))
                    cmdScan.Parameters.AddWithValue("@p3", Date.Now)
                    cmdScan.Parameters.AddWithValue("@p4", args(4))
                End If
                cmdScan.ExecuteNonQuery()
            End If

            For Each strTable As String In {"Item", "Inventory", "ReceivedItem", "RemoveItem"}
                Dim dt As New DataTable
                Call New OdbcDataAdapter("SELECT * FROM " & strTable, cn).Fill(dt)
                Console.WriteLine(strTable & ": " & dt.Rows.Count)
                For Each dr As DataRow In dt.Rows
                    Console.WriteLine("  " & String.Join(" | ", dr.ItemArray))
                Next
            Next
        End Using
        Return 0
    End Function

End Module
