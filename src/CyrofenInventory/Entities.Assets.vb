' Typed tables, rows and adapters for the asset tables, the handheld (Mobile) tables and the views
' and selections read beside them, all built on the Deklarit base classes. Each DataSet adds one
' typed table, and that table's constructor reads its column layout from the database on
' gConnectionString, so the string must be set before any DataSet here is created. Callers add
' rows with Add...Row, in the order its column list gives, or set them through a row's typed
' properties. They then pass the DataSet to the matching adapter's Update, which inserts, updates
' or deletes each row by the one key column the adapter names. A view adapter's Fill takes one
' value per @p placeholder, in the order written, and its WHERE text is chosen only by the count
' of values.
Namespace CyrofenInventory

    ' The asset-management tables (ea*) and stored selections (s*) of clsDatabaseFunctions .4/.5/.6 and the
    ' Mobile* part of CyrofenInventory/clsDatabaseFunctions.vb.

#Region " eaMaintenanceOccurs "
    ''' <summary>
    ''' Creating this DataSet builds its table at once, and that queries the database for the
    ''' columns. Even inside an open DeklaritTransaction, this query runs on a connection of its
    ''' own, not on the transaction's connection.
    ''' </summary>
    Public Class eaMaintenanceOccursDataSet : Inherits DeklaritDataSet
        ''' <summary>
        ''' This field and Tables(0) are the same table, and Tables(0) is the one the adapter's Fill
        ''' and Update work on.
        ''' </summary>
        Public ReadOnly eaMaintenanceOccurs As eaMaintenanceOccursDataTable = AddTable(New eaMaintenanceOccursDataTable)
    End Class
    ''' <summary>
    ''' The columns come from the table eaMaintenanceOccurs itself, so every column of it is
    ''' present, the key MaintenanceOccursID included, although neither the Add list nor the row
    ''' properties name the key.
    ''' </summary>
    Public Class eaMaintenanceOccursDataTable : Inherits DeklaritDataTable(Of eaMaintenanceOccursRow)
        Public Sub New()
            MyBase.New("eaMaintenanceOccurs")
        End Sub
        ''' <summary>
        ''' Values follow this list, not the order of the row's properties:
        ''' AddeaMaintenanceOccursRow("Monthly", 0, 1, True, 0, 0, False, 1) puts True in
        ''' MaintenanceOccursIsActive, the fourth name, and 1 in MaintenanceOccursTabSelected.
        ''' Nothing becomes DBNull. A shorter call leaves the later columns at their default, and a
        ''' ninth value has no column and raises IndexOutOfRangeException.
        ''' </summary>
        Public Function AddeaMaintenanceOccursRow(ByVal ParamArray values() As Object) As eaMaintenanceOccursRow
            Return AddRowOf("MaintenanceOccursDescription,MaintenanceOccursNoOfDays,MaintenanceOccursNoOfMonths,MaintenanceOccursIsActive,MaintenanceOccursDayOfTheWeek,MaintenanceOccursNoOfWeeks,MaintenanceOccursUseMonthMethod1,MaintenanceOccursTabSelected", values)
        End Function
    End Class
    ''' <summary>
    ''' Each getter converts with CStr, CInt, CLng, CBool or CDate, and these throw
    ''' InvalidCastException on DBNull. Check IsNull first on any column that may be empty, such as
    ''' one a short Add call left out or one Fill read as NULL.
    ''' </summary>
    Public Class eaMaintenanceOccursRow : Inherits DeklaritRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public Property MaintenanceOccursDescription() As String
            Get
                Return CStr(Me("MaintenanceOccursDescription"))
            End Get
            Set(ByVal value As String)
                ' A Nothing string is stored as DBNull. The Integer, Long, Boolean and Date
                ' setters always store their value, because those types cannot be Nothing.
                SetField("MaintenanceOccursDescription", value)
            End Set
        End Property
        Public Property MaintenanceOccursNoOfDays() As Integer
            Get
                Return CInt(Me("MaintenanceOccursNoOfDays"))
            End Get
            Set(ByVal value As Integer)
                SetField("MaintenanceOccursNoOfDays", value)
            End Set
        End Property
        Public Property MaintenanceOccursNoOfMonths() As Integer
            Get
                Return CInt(Me("MaintenanceOccursNoOfMonths"))
            End Get
            Set(ByVal value As Integer)
                SetField("MaintenanceOccursNoOfMonths", value)
            End Set
        End Property
        Public Property MaintenanceOccursDayOfTheWeek() As Integer
            Get
                Return CInt(Me("MaintenanceOccursDayOfTheWeek"))
            End Get
            Set(ByVal value As Integer)
                SetField("MaintenanceOccursDayOfTheWeek", value)
            End Set
        End Property
        Public Property MaintenanceOccursNoOfWeeks() As Integer
            Get
                Return CInt(Me("MaintenanceOccursNoOfWeeks"))
            End Get
            Set(ByVal value As Integer)
                SetField("MaintenanceOccursNoOfWeeks", value)
            End Set
        End Property
        Public Property MaintenanceOccursUseMonthMethod1() As Boolean
            Get
                Return CBool(Me("MaintenanceOccursUseMonthMethod1"))
            End Get
            Set(ByVal value As Boolean)
                SetField("MaintenanceOccursUseMonthMethod1", value)
            End Set
        End Property
        Public Property MaintenanceOccursTabSelected() As Integer
            Get
                Return CInt(Me("MaintenanceOccursTabSelected"))
            End Get
            Set(ByVal value As Integer)
                SetField("MaintenanceOccursTabSelected", value)
            End Set
        End Property
        Public Property MaintenanceOccursIsActive() As Boolean
            Get
                Return CBool(Me("MaintenanceOccursIsActive"))
            End Get
            Set(ByVal value As Boolean)
                SetField("MaintenanceOccursIsActive", value)
            End Set
        End Property
    End Class
    Public Class eaMaintenanceOccursDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' Fill(ds, id) reads the row whose MaintenanceOccursID is id, and Fill(ds) with no
            ' value reads the whole table. None of the Add lists in this file names its table's
            ' key, so an added row's key is empty and Update reads it back into the row with
            ' SELECT @@IDENTITY after the INSERT.
            MyBase.New("eaMaintenanceOccurs", "MaintenanceOccursID = @p0", "MaintenanceOccursID")
        End Sub
    End Class
#End Region
#Region " eaMaintenance "
    Public Class eaMaintenanceDataSet : Inherits DeklaritDataSet
        Public ReadOnly eaMaintenance As eaMaintenanceDataTable = AddTable(New eaMaintenanceDataTable)
    End Class
    Public Class eaMaintenanceDataTable : Inherits DeklaritDataTable(Of eaMaintenanceRow)
        Public Sub New()
            MyBase.New("eaMaintenance")
        End Sub
        ''' <summary>
        ''' The order differs from the properties. MaintenanceStartDate comes before
        ''' MaintenanceAssignedToID, and MaintenanceWarrantyEnds comes before
        ''' MaintenanceWarrantyBegins, so a call reads AddeaMaintenanceRow(occursId, instructions,
        ''' startDate, assignedToId, warrantyEnds, warrantyBegins, provider, True).
        ''' </summary>
        Public Function AddeaMaintenanceRow(ByVal ParamArray values() As Object) As eaMaintenanceRow
            Return AddRowOf("MaintenanceOccursID,MaintenanceInstructions,MaintenanceStartDate,MaintenanceAssignedToID,MaintenanceWarrantyEnds,MaintenanceWarrantyBegins,MaintenanceWarrantyProvider,MaintenanceIsActive", values)
        End Function
    End Class
    Public Class eaMaintenanceRow : Inherits DeklaritRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public Property MaintenanceOccursID() As Long
            Get
                Return CLng(Me("MaintenanceOccursID"))
            End Get
            Set(ByVal value As Long)
                SetField("MaintenanceOccursID", value)
            End Set
        End Property
        Public Property MaintenanceInstructions() As String
            Get
                Return CStr(Me("MaintenanceInstructions"))
            End Get
            Set(ByVal value As String)
                SetField("MaintenanceInstructions", value)
            End Set
        End Property
        Public Property MaintenanceAssignedToID() As Long
            Get
                Return CLng(Me("MaintenanceAssignedToID"))
            End Get
            Set(ByVal value As Long)
                SetField("MaintenanceAssignedToID", value)
            End Set
        End Property
        Public Property MaintenanceStartDate() As Date
            Get
                Return CDate(Me("MaintenanceStartDate"))
            End Get
            Set(ByVal value As Date)
                SetField("MaintenanceStartDate", value)
            End Set
        End Property
        Public Property MaintenanceWarrantyBegins() As Date
            Get
                Return CDate(Me("MaintenanceWarrantyBegins"))
            End Get
            Set(ByVal value As Date)
                SetField("MaintenanceWarrantyBegins", value)
            End Set
        End Property
        Public Property MaintenanceWarrantyEnds() As Date
            Get
                Return CDate(Me("MaintenanceWarrantyEnds"))
            End Get
            Set(ByVal value As Date)
                SetField("MaintenanceWarrantyEnds", value)
            End Set
        End Property
        Public Property MaintenanceWarrantyProvider() As String
            Get
                Return CStr(Me("MaintenanceWarrantyProvider"))
            End Get
            Set(ByVal value As String)
                SetField("MaintenanceWarrantyProvider", value)
            End Set
        End Property
        Public Property MaintenanceIsActive() As Boolean
            Get
                Return CBool(Me("MaintenanceIsActive"))
            End Get
            Set(ByVal value As Boolean)
                SetField("MaintenanceIsActive", value)
            End Set
        End Property
    End Class
    Public Class eaMaintenanceDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' Update's UPDATE writes every non-key column with the row's current values, not only
            ' the changed ones. A row edited from here therefore replaces whatever another save
            ' wrote to that row since Fill.
            MyBase.New("eaMaintenance", "MaintenanceID = @p0", "MaintenanceID")
        End Sub
    End Class
#End Region
#Region " eaMobileNewAsset "
    Public Class eaMobileNewAssetDataSet : Inherits DeklaritDataSet
        Public ReadOnly eaMobileNewAsset As eaMobileNewAssetDataTable = AddTable(New eaMobileNewAssetDataTable)
    End Class
    ''' <summary>
    ''' Rows of this table are plain DeklaritRow with no typed properties, so they are read and
    ''' written by column name, as row("AssetNo").
    ''' </summary>
    Public Class eaMobileNewAssetDataTable : Inherits DeklaritDataTable(Of DeklaritRow)
        Public Sub New()
            MyBase.New("eaMobileNewAsset")
        End Sub
        ''' <summary>
        ''' The returned row is already in Rows with RowState Added, so the next Update inserts it.
        ''' Calling this again with the same values adds a second row.
        ''' </summary>
        Public Function AddeaMobileNewAssetRow(ByVal ParamArray values() As Object) As DeklaritRow
            Return AddRowOf("AssetNo,AssetTypeCode,SiteCode,LocationCode,AssetDescription,AssetSerialNo,DepartmentCode", values)
        End Function
    End Class
    Public Class eaMobileNewAssetDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            MyBase.New("eaMobileNewAsset", "MobileNewAssetID = @p0", "MobileNewAssetID")
        End Sub
    End Class
#End Region
#Region " eaReason "
    Public Class eaReasonDataSet : Inherits DeklaritDataSet
        Public ReadOnly eaReason As eaReasonDataTable = AddTable(New eaReasonDataTable)
    End Class
    Public Class eaReasonDataTable : Inherits DeklaritDataTable(Of eaReasonRow)
        Public Sub New()
            MyBase.New("eaReason")
        End Sub
        Public Function AddeaReasonRow(ByVal ParamArray values() As Object) As eaReasonRow
            Return AddRowOf("ReasonDescription,ReasonNo", values)
        End Function
    End Class
    ''' <summary>
    ''' ReasonNo is set by AddeaReasonRow but has no property here, so it is read as
    ''' row("ReasonNo").
    ''' </summary>
    Public Class eaReasonRow : Inherits DeklaritRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public Property ReasonDescription() As String
            Get
                Return CStr(Me("ReasonDescription"))
            End Get
            Set(ByVal value As String)
                SetField("ReasonDescription", value)
            End Set
        End Property
    End Class
    Public Class eaReasonDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            MyBase.New("eaReason", "ReasonID = @p0", "ReasonID")
        End Sub
    End Class
#End Region
#Region " eaTransactionTypes "
    Public Class eaTransactionTypesDataSet : Inherits DeklaritDataSet
        Public ReadOnly eaTransactionTypes As eaTransactionTypesDataTable = AddTable(New eaTransactionTypesDataTable)
    End Class
    ''' <summary>
    ''' There is no Add...Row method, so rows come from Fill or from NewRow followed by Rows.Add.
    ''' </summary>
    Public Class eaTransactionTypesDataTable : Inherits DeklaritDataTable(Of eaTransactionTypesRow)
        Public Sub New()
            MyBase.New("eaTransactionTypes")
        End Sub
    End Class
    Public Class eaTransactionTypesRow : Inherits DeklaritRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public Property TransactionTypeDescription() As String
            Get
                Return CStr(Me("TransactionTypeDescription"))
            End Get
            Set(ByVal value As String)
                SetField("TransactionTypeDescription", value)
            End Set
        End Property
    End Class
    Public Class eaTransactionTypesDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            MyBase.New("eaTransactionTypes", "TransactionTypeID = @p0", "TransactionTypeID")
        End Sub
    End Class
#End Region
#Region " eaDiscrepancyStatus "
    Public Class eaDiscrepancyStatusDataSet : Inherits DeklaritDataSet
        ''' <summary>
        ''' The field is named DiscrepancyStatus, but the table's TableName is eaDiscrepancyStatus,
        ''' and Fill fills under that name.
        ''' </summary>
        Public ReadOnly DiscrepancyStatus As eaDiscrepancyStatusDataTable = AddTable(New eaDiscrepancyStatusDataTable)
    End Class
    Public Class eaDiscrepancyStatusDataTable : Inherits DeklaritDataTable(Of eaDiscrepancyStatusRow)
        Public Sub New()
            MyBase.New("eaDiscrepancyStatus")
        End Sub
        Public Function AddDiscrepancyStatusRow(ByVal ParamArray values() As Object) As eaDiscrepancyStatusRow
            Return AddRowOf("DiscrepancyStatusDescription", values)
        End Function
    End Class
    Public Class eaDiscrepancyStatusRow : Inherits DeklaritRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public Property DiscrepancyStatusDescription() As String
            Get
                Return CStr(Me("DiscrepancyStatusDescription"))
            End Get
            Set(ByVal value As String)
                SetField("DiscrepancyStatusDescription", value)
            End Set
        End Property
    End Class
    Public Class eaDiscrepancyStatusDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            MyBase.New("eaDiscrepancyStatus", "DiscrepancyStatusID = @p0", "DiscrepancyStatusID")
        End Sub
    End Class
#End Region
#Region " eaDiscrepancy "
    Public Class eaDiscrepancyDataSet : Inherits DeklaritDataSet
        Public ReadOnly eaDiscrepancy As eaDiscrepancyDataTable = AddTable(New eaDiscrepancyDataTable)
    End Class
    Public Class eaDiscrepancyDataTable : Inherits DeklaritDataTable(Of eaDiscrepancyRow)
        Public Sub New()
            MyBase.New("eaDiscrepancy")
        End Sub
        Public Function AddeaDiscrepancyRow(ByVal ParamArray values() As Object) As eaDiscrepancyRow
            ' This takes no SiteID, although the row class has a SiteID property. Update's INSERT
            ' leaves out any column that is still empty, so that column takes its database
            ' default.
            Return AddRowOf("LocationID,DiscrepancyStatusID,DiscrepancyAssetNo", values)
        End Function
    End Class
    Public Class eaDiscrepancyRow : Inherits DeklaritRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public Property DiscrepancyAssetNo() As String
            Get
                Return CStr(Me("DiscrepancyAssetNo"))
            End Get
            Set(ByVal value As String)
                SetField("DiscrepancyAssetNo", value)
            End Set
        End Property
        Public Property DiscrepancyStatusID() As Long
            Get
                Return CLng(Me("DiscrepancyStatusID"))
            End Get
            Set(ByVal value As Long)
                SetField("DiscrepancyStatusID", value)
            End Set
        End Property
        Public Property LocationID() As Long
            Get
                Return CLng(Me("LocationID"))
            End Get
            Set(ByVal value As Long)
                SetField("LocationID", value)
            End Set
        End Property
        Public Property SiteID() As Long
            Get
                Return CLng(Me("SiteID"))
            End Get
            Set(ByVal value As Long)
                SetField("SiteID", value)
            End Set
        End Property
    End Class
    Public Class eaDiscrepancyDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            MyBase.New("eaDiscrepancy", "DiscrepancyID = @p0", "DiscrepancyID")
        End Sub
    End Class
#End Region
#Region " eaMissingStock "
    Public Class eaMissingStockDataSet : Inherits DeklaritDataSet
        Public ReadOnly eaMissingStock As eaMissingStockDataTable = AddTable(New eaMissingStockDataTable)
    End Class
    Public Class eaMissingStockDataTable : Inherits DeklaritDataTable(Of eaMissingStockRow)
        Public Sub New()
            MyBase.New("eaMissingStock")
        End Sub
        Public Function AddeaMissingStockRow(ByVal ParamArray values() As Object) As eaMissingStockRow
            ' AssetNo, which the row class reads and writes, is not one of these values.
            Return AddRowOf("AssetID,MissingStockLocationID", values)
        End Function
    End Class
    Public Class eaMissingStockRow : Inherits DeklaritRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public Property AssetID() As Long
            Get
                Return CLng(Me("AssetID"))
            End Get
            Set(ByVal value As Long)
                SetField("AssetID", value)
            End Set
        End Property
        Public Property AssetNo() As String
            Get
                Return CStr(Me("AssetNo"))
            End Get
            Set(ByVal value As String)
                SetField("AssetNo", value)
            End Set
        End Property
        Public Property MissingStockLocationID() As Long
            Get
                Return CLng(Me("MissingStockLocationID"))
            End Get
            Set(ByVal value As Long)
                SetField("MissingStockLocationID", value)
            End Set
        End Property
    End Class
    Public Class eaMissingStockDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            MyBase.New("eaMissingStock", "MissingStockID = @p0", "MissingStockID")
        End Sub
    End Class
#End Region
#Region " eaMobileMove "
    Public Class eaMobileMoveDataSet : Inherits DeklaritDataSet
        Public ReadOnly eaMobileMove As eaMobileMoveDataTable = AddTable(New eaMobileMoveDataTable)
    End Class
    Public Class eaMobileMoveDataTable : Inherits DeklaritDataTable(Of DeklaritRow)
        Public Sub New()
            MyBase.New("eaMobileMove")
        End Sub
        Public Function AddeaMobileMoveRow(ByVal ParamArray values() As Object) As DeklaritRow
            ' LocationCode comes before SiteCode here, while eaMobileAudit takes SiteCode before
            ' LocationCode. AddeaMobileMoveRow("A100", "L1", "S1") therefore stores L1 as the
            ' LocationCode.
            Return AddRowOf("AssetNo,LocationCode,SiteCode", values)
        End Function
    End Class
    Public Class eaMobileMoveDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            MyBase.New("eaMobileMove", "MobileMoveID = @p0", "MobileMoveID")
        End Sub
    End Class
#End Region
#Region " eaMobileDispose "
    Public Class eaMobileDisposeDataSet : Inherits DeklaritDataSet
        Public ReadOnly eaMobileDispose As eaMobileDisposeDataTable = AddTable(New eaMobileDisposeDataTable)
    End Class
    Public Class eaMobileDisposeDataTable : Inherits DeklaritDataTable(Of DeklaritRow)
        Public Sub New()
            MyBase.New("eaMobileDispose")
        End Sub
        Public Function AddeaMobileDisposeRow(ByVal ParamArray values() As Object) As DeklaritRow
            Return AddRowOf("AssetNo,ReasonID", values)
        End Function
    End Class
    Public Class eaMobileDisposeDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            MyBase.New("eaMobileDispose", "MobileDisposeID = @p0", "MobileDisposeID")
        End Sub
    End Class
#End Region
#Region " eaMobileCheckOut "
    Public Class eaMobileCheckOutDataSet : Inherits DeklaritDataSet
        Public ReadOnly eaMobileCheckOut As eaMobileCheckOutDataTable = AddTable(New eaMobileCheckOutDataTable)
    End Class
    Public Class eaMobileCheckOutDataTable : Inherits DeklaritDataTable(Of DeklaritRow)
        Public Sub New()
            MyBase.New("eaMobileCheckOut")
        End Sub
        Public Function AddeaMobileCheckOutRow(ByVal ParamArray values() As Object) As DeklaritRow
            ' ContactID is the first value here, whereas every other Mobile list in this file
            ' begins with AssetNo (eaMobileCheckIn takes only AssetNo).
            Return AddRowOf("ContactID,AssetNo,MobileCheckOutTill", values)
        End Function
    End Class
    Public Class eaMobileCheckOutDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            MyBase.New("eaMobileCheckOut", "MobileCheckOutID = @p0", "MobileCheckOutID")
        End Sub
    End Class
#End Region
#Region " eaMobileCheckIn "
    Public Class eaMobileCheckInDataSet : Inherits DeklaritDataSet
        Public ReadOnly eaMobileCheckIn As eaMobileCheckInDataTable = AddTable(New eaMobileCheckInDataTable)
    End Class
    Public Class eaMobileCheckInDataTable : Inherits DeklaritDataTable(Of DeklaritRow)
        Public Sub New()
            MyBase.New("eaMobileCheckIn")
        End Sub
        Public Function AddeaMobileCheckInRow(ByVal ParamArray values() As Object) As DeklaritRow
            ' The list names one column, so a call with two or more values raises
            ' IndexOutOfRangeException.
            Return AddRowOf("AssetNo", values)
        End Function
    End Class
    Public Class eaMobileCheckInDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            MyBase.New("eaMobileCheckIn", "MobileCheckInID = @p0", "MobileCheckInID")
        End Sub
    End Class
#End Region
#Region " eaMobileAudit "
    Public Class eaMobileAuditDataSet : Inherits DeklaritDataSet
        Public ReadOnly eaMobileAudit As eaMobileAuditDataTable = AddTable(New eaMobileAuditDataTable)
    End Class
    Public Class eaMobileAuditDataTable : Inherits DeklaritDataTable(Of DeklaritRow)
        Public Sub New()
            MyBase.New("eaMobileAudit")
        End Sub
        Public Function AddeaMobileAuditRow(ByVal ParamArray values() As Object) As DeklaritRow
            ' The order is SiteCode then LocationCode, the reverse of eaMobileMove.
            Return AddRowOf("AssetNo,AuditTypeID,SiteCode,LocationCode", values)
        End Function
    End Class
    Public Class eaMobileAuditDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            MyBase.New("eaMobileAudit", "MobileAuditID = @p0", "MobileAuditID")
        End Sub
    End Class
#End Region
#Region " eaMobileMaintenance "
    Public Class eaMobileMaintenanceDataSet : Inherits DeklaritDataSet
        Public ReadOnly eaMobileMaintenance As eaMobileMaintenanceDataTable = AddTable(New eaMobileMaintenanceDataTable)
    End Class
    Public Class eaMobileMaintenanceDataTable : Inherits DeklaritDataTable(Of DeklaritRow)
        Public Sub New()
            MyBase.New("eaMobileMaintenance")
        End Sub
        Public Function AddeaMobileMaintenanceRow(ByVal ParamArray values() As Object) As DeklaritRow
            ' The values are AssetNo, the notes, the completion date, ConditionID, then ContactID;
            ' a Date passed third goes into MobileMaintenanceDateCompleted.
            Return AddRowOf("AssetNo,MobileMaintenanceNotes,MobileMaintenanceDateCompleted,ConditionID,ContactID", values)
        End Function
    End Class
    Public Class eaMobileMaintenanceDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            MyBase.New("eaMobileMaintenance", "MobileMaintenanceID = @p0", "MobileMaintenanceID")
        End Sub
    End Class
#End Region
    ''' <summary>
    ''' The DataSet holds one empty table named sMaintenanceEntry, taken from the class name without
    ''' "DataSet", before any Fill.
    ''' </summary>
    Public Class sMaintenanceEntryDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class sMaintenanceEntryDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' Fill needs exactly eight values, since only the count of @ signs selects the filter:
            ' seven text prefixes in the order written, then the MaintenanceIsChecked value. For
            ' example, Fill(ds, "Bay", "North", "SN", "Ops", "Tools", "A1", "Drill", True) keeps
            ' rows whose LocationName begins with Bay and so on, with MaintenanceIsChecked equal
            ' to True. A % or _ inside a value also acts as a LIKE wildcard.
            MyBase.New("sMaintenanceEntry", "LocationName LIKE @p0 + '%' AND SiteName LIKE @p1 + '%' AND AssetSerialNo LIKE @p2 + '%' AND DepartmentName LIKE @p3 + '%' AND CategoryDescription LIKE @p4 + '%' AND AssetNo LIKE @p5 + '%' AND AssetTypeDescription LIKE @p6 + '%' AND MaintenanceIsChecked = @p7")
        End Sub
    End Class
    Public Class sNonEmployeeDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class sNonEmployeeDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' Fill(ds, id) returns the rows of every CompanyID except id, and Fill(ds) with no
            ' value returns them all.
            MyBase.New("sNonEmployee", "CompanyID <> @p0")
        End Sub
    End Class
    Public Class vwMaintenanceOccursDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwMaintenanceOccursDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' This is a prefix match: Fill(ds, "Mon") keeps descriptions beginning with Mon.
            MyBase.New("vwMaintenanceOccurs", "MaintenanceOccursDescription LIKE @p0 + '%'")
        End Sub
    End Class
    Public Class vwMaintenanceDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwMaintenanceDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' The single value is matched exactly against MaintenanceID.
            MyBase.New("vwMaintenance", "MaintenanceID = @p0")
        End Sub
    End Class
    Public Class vwMobileAssetDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwMobileAssetDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' AssetNo is matched by prefix here, so Fill(ds, "A1") also returns A10 and A100.
            MyBase.New("vwMobileAsset", "AssetNo LIKE @p0 + '%'")
        End Sub
    End Class
    Public Class vwMobileMoveDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwMobileMoveDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' AssetNo must match exactly here, unlike the prefix search of vwMobileAsset.
            MyBase.New("vwMobileMove", "AssetNo = @p0")
        End Sub
    End Class
    Public Class vwReasonDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwReasonDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' This is a prefix match on ReasonDescription.
            MyBase.New("vwReason", "ReasonDescription LIKE @p0 + '%'")
        End Sub
    End Class
    Public Class vwTransactionAllTypesDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwTransactionAllTypesDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' Fill(ds, assetId) returns the view rows for that one AssetID.
            MyBase.New("vwTransactionAllTypes", "AssetID = @p0")
        End Sub
    End Class
    Public Class vwDiscrepancyDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwDiscrepancyDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' Fill takes three values in this order: the exact LocationID, then the asset number
            ' prefix, then the asset type description prefix. For example, Fill(ds, 5, "A",
            ' "Chair") reads location 5, asset numbers beginning with A and types beginning with
            ' Chair.
            MyBase.New("vwDiscrepancy", "LocationID = @p0 AND DiscrepancyAssetNo LIKE @p1 + '%' AND AssetTypeDescription LIKE @p2 + '%'")
        End Sub
    End Class
    Public Class vwMissingStockByLocationDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwMissingStockByLocationDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' The one value is matched exactly against MissingStockLocationID.
            MyBase.New("vwMissingStockByLocation", "MissingStockLocationID = @p0")
        End Sub
    End Class
    Public Class vwCommsLocationDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwCommsLocationDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' Fill without values reads the whole view. The empty filter has no placeholder, so no
            ' form of it matches a count of values above zero.
            MyBase.New("vwCommsLocation", "")
        End Sub
    End Class
    Public Class vwCommsAssetTypeDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwCommsAssetTypeDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' Like vwCommsLocation, this view is read whole by Fill with no values.
            MyBase.New("vwCommsAssetType", "")
        End Sub
    End Class
    Public Class vwCommsContactsDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwCommsContactsDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' Like vwCommsLocation, this view is read whole by Fill with no values.
            MyBase.New("vwCommsContacts", "")
        End Sub
    End Class
    Public Class vwCommsAssetDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwCommsAssetDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' Fill takes four prefixes in this order: site, location, department, then asset type
            ' code.
            MyBase.New("vwCommsAsset", "SiteCode LIKE @p0 + '%' AND LocationCode LIKE @p1 + '%' AND DepartmentCode LIKE @p2 + '%' AND AssetTypeCode LIKE @p3 + '%'")
        End Sub
    End Class
    Public Class vwReportAssetTypesDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwReportAssetTypesDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' CompanyName is matched by prefix, so Fill(ds, "Ac") keeps every company whose name
            ' begins with Ac.
            MyBase.New("vwReportAssetTypes", "CompanyName LIKE @p0 + '%'")
        End Sub
    End Class

End Namespace
