''' <summary>
''' Points the program at the database its own settings name (App.config, ConnectionString): the
''' stand-in that ./test starts.
''' </summary>
<SetUpFixture>
Public Class Database

    <OneTimeSetUp>
    Public Sub UseTheProgramsDatabase()
        Dim config As System.Configuration.Configuration = System.Configuration.ConfigurationManager.OpenExeConfiguration(GetType(ApplicationVariables).Assembly.Location)
        ApplicationVariables.gConnectionString = config.AppSettings.Settings("ConnectionString").Value
    End Sub

    ''' <summary>A value no earlier run has stored.</summary>
    Public Shared Function NewName(ByVal strPrefix As String) As String
        Return strPrefix & Guid.NewGuid().ToString("N").Substring(0, 10)
    End Function

    Public Shared Function InsertItem(ByVal strItemNo As String, Optional ByVal scConnection As SqlConnection = Nothing, _
                                      Optional ByVal stTransaction As SqlTransaction = Nothing) As Long
        If scConnection Is Nothing Then
            Return clsDbiItem.Insert(strItemNo, Nothing, "Test item " & strItemNo, Nothing, False, False, False, False, False, False, _
                "Each", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, 0, 0, False, False, "Standard", 0, 0, _
                Nothing, Nothing, Nothing, Nothing)
        End If
        Return clsDbiItem.Insert(scConnection, stTransaction, strItemNo, Nothing, "Test item " & strItemNo, Nothing, False, False, False, _
            False, False, False, "Each", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, 0, 0, False, False, _
            "Standard", 0, 0, Nothing, Nothing, Nothing, Nothing)
    End Function

    ''' <summary>A new site with one active location; returns the location.</summary>
    Public Shared Function InsertLocation(Optional ByRef lngSiteID As Long = 0) As Long
        lngSiteID = clsDbiSite.Insert(NewName("Site "))
        Return clsDbiLocation.Insert(NewName("Bay "), lngSiteID, True)
    End Function

    ''' <summary>
    ''' Stock of the item at the location: an active stock record holding intQty on one tracking row
    ''' (no pallet, no lot). Returns the stock record; lngTrackingID receives the tracking row.
    ''' </summary>
    Public Shared Function InsertStock(ByVal lngItemID As Long, ByVal lngLocationID As Long, ByVal intQty As Integer, _
                                       Optional ByRef lngTrackingID As Long = 0, Optional ByVal strSerialNumber As String = "", _
                                       Optional ByVal intMinQty As Integer = 0, Optional ByVal intMaxQty As Integer = 0) As Long
        Dim lngInventoryID As Long = clsDbiInventory.Insert(intMinQty, intMaxQty, 0, 0, lngItemID, False, intQty, lngLocationID, True)
        lngTrackingID = clsDbiInventoryItemTracking.Insert(lngInventoryID, strSerialNumber, 1, 1, intQty, "", 0)
        Return lngInventoryID
    End Function

    ''' <summary>A job numbered strJobNo, finishing today, for the admin contact.</summary>
    Public Shared Function InsertJob(ByVal strJobNo As String, Optional ByVal blnComplete As Boolean = False) As Long
        Return clsDbiJob.Insert("Job " & strJobNo, strJobNo, Today, Today, False, 0, blnComplete, 1, "", "", "", "Customer", Nothing, Nothing, "", _
                                False, False, False, "", Nothing)
    End Function

    ''' <summary>An open purchase order numbered strPurchaseOrderNo, saved as the order screen saves it; returns its ID.</summary>
    Public Shared Function InsertPurchaseOrder(ByVal strPurchaseOrderNo As String) As Long
        clsDatabaseFunctions.PurchaseOrderInsert(strPurchaseOrderNo, Today, Today.AddDays(7), "Open", 0, "Supplier", "", "", "", "", "", "", False)
        Return CLng(clsDatabaseFunctions.PurchaseOrderGetDatasetByPurchaseOrderNo(strPurchaseOrderNo, False).Tables(0).Rows(0)("PurchaseOrderID"))
    End Function

End Class
