' Defines eighteen i* tables. Each one has a DataSet that creates and registers its table as it is
' built, a table whose Add…Row method passes AddRowOf a fixed comma-separated column list along
' with the caller's values, and an adapter. Each adapter is built from the table name, a
' one-parameter filter on the table's ID column and that same column as key. Four tables (iSite,
' iLocation, iJobItem, iAssemblyKitItem) have a typed row class that reads through the row indexer
' with a VB conversion and writes through SetField. The other fourteen return plain DeklaritRow.
' The DataSet must exist before its table does, since the table is only created inside it.
Namespace CyrofenInventory

    ' The i* tables that clsDatabaseFunctions adds to or changes (sites, locations, stock movements, jobs).

#Region " iSite "
    ''' <summary>
    ''' The table is created in the field initializer below. VB runs that initializer right after
    ''' the base DeklaritDataSet constructor, so a new iSiteDataSet already holds its iSite table
    ''' before any caller code reaches it.
    ''' </summary>
    Public Class iSiteDataSet : Inherits DeklaritDataSet
        ''' <summary>
        ''' ReadOnly, so after construction this field cannot be pointed at any table other than the
        ''' one handed to AddTable.
        ''' </summary>
        Public ReadOnly iSite As iSiteDataTable = AddTable(New iSiteDataTable)
    End Class
    Public Class iSiteDataTable : Inherits DeklaritDataTable(Of iSiteRow)
        Public Sub New()
            ' The name passed here is the same plain string iSiteDataAdapter is built with; both
            ' are only strings, so a misspelling is not caught when compiling.
            MyBase.New("iSite")
        End Sub
        ''' <summary>
        ''' ParamArray lets a caller write AddiSiteRow(name) with a single value, or pass an
        ''' existing Object() array, which VB binds as the whole list. SiteID, the column the
        ''' adapter keys on, is not in the list, so this method gives callers no way to set it.
        ''' </summary>
        Public Function AddiSiteRow(ByVal ParamArray values() As Object) As iSiteRow
            Return AddRowOf("SiteName", values)
        End Function
    End Class
    Public Class iSiteRow : Inherits DeklaritRow
        ''' <summary>
        ''' Friend, so code outside this assembly cannot construct a row with New; DataRowBuilder is
        ''' the System.Data type a table supplies when it builds its own rows.
        ''' </summary>
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public Property SiteName() As String
            Get
                ' CStr converts whatever the indexer returns; a DBNull or any other value it
                ' cannot turn into a String raises InvalidCastException rather than yielding
                ' Nothing or an empty string.
                Return CStr(Me("SiteName"))
            End Get
            Set(ByVal value As String)
                SetField("SiteName", value)
            End Set
        End Property
    End Class
    Public Class iSiteDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' Filter and key both name SiteID, so one SiteID value goes into @p0 and the same
            ' column identifies rows on the way back.
            MyBase.New("iSite", "SiteID = @p0", "SiteID")
        End Sub
    End Class
#End Region
#Region " iLocation "
    Public Class iLocationDataSet : Inherits DeklaritDataSet
        Public ReadOnly iLocation As iLocationDataTable = AddTable(New iLocationDataTable)
    End Class
    Public Class iLocationDataTable : Inherits DeklaritDataTable(Of iLocationRow)
        Public Sub New()
            MyBase.New("iLocation")
        End Sub
        Public Function AddiLocationRow(ByVal ParamArray values() As Object) As iLocationRow
            ' SiteID comes first, so a call such as AddiLocationRow(3, "Bay 1") passes the site's
            ' ID before the location name; nothing checks the order, since every value is Object.
            Return AddRowOf("SiteID,LocationName", values)
        End Function
    End Class
    Public Class iLocationRow : Inherits DeklaritRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public Property SiteID() As Long
            Get
                ' CLng accepts any value that fits in a Long; a non-numeric value or DBNull raises
                ' InvalidCastException and one beyond the Long range raises OverflowException.
                Return CLng(Me("SiteID"))
            End Get
            Set(ByVal value As Long)
                SetField("SiteID", value)
            End Set
        End Property
        ''' <summary>
        ''' Only SiteID and LocationName have properties; LocationID, the adapter's key, has none
        ''' here.
        ''' </summary>
        Public Property LocationName() As String
            Get
                Return CStr(Me("LocationName"))
            End Get
            Set(ByVal value As String)
                SetField("LocationName", value)
            End Set
        End Property
    End Class
    Public Class iLocationDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' With its single @p0 on LocationID, this filter selects one location by its own ID,
            ' not every location of a site.
            MyBase.New("iLocation", "LocationID = @p0", "LocationID")
        End Sub
    End Class
#End Region
#Region " iJobItem "
    Public Class iJobItemDataSet : Inherits DeklaritDataSet
        Public ReadOnly iJobItem As iJobItemDataTable = AddTable(New iJobItemDataTable)
    End Class
    Public Class iJobItemDataTable : Inherits DeklaritDataTable(Of iJobItemRow)
        Public Sub New()
            MyBase.New("iJobItem")
        End Sub
        Public Function AddiJobItemRow(ByVal ParamArray values() As Object) As iJobItemRow
            ' JobID and ItemID are set only here. iJobItemRow exposes JobItemQty alone, so no
            ' typed property changes a row's job or item after it is added.
            Return AddRowOf("JobID,ItemID,JobItemQty", values)
        End Function
    End Class
    Public Class iJobItemRow : Inherits DeklaritRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public Property JobItemQty() As Integer
            Get
                ' CInt rounds a fractional value half to even, so a stored 2.5 reads as 2 and 3.5
                ' as 4; a value beyond the Int32 range raises OverflowException.
                Return CInt(Me("JobItemQty"))
            End Get
            Set(ByVal value As Integer)
                SetField("JobItemQty", value)
            End Set
        End Property
    End Class
    Public Class iJobItemDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            MyBase.New("iJobItem", "JobItemID = @p0", "JobItemID")
        End Sub
    End Class
#End Region
#Region " iTransfer "
    Public Class iTransferDataSet : Inherits DeklaritDataSet
        Public ReadOnly iTransfer As iTransferDataTable = AddTable(New iTransferDataTable)
    End Class
    ''' <summary>
    ''' Declared over plain DeklaritRow, so there is no typed row class and the fields of its rows
    ''' are reached by column name through the row indexer.
    ''' </summary>
    Public Class iTransferDataTable : Inherits DeklaritDataTable(Of DeklaritRow)
        Public Sub New()
            MyBase.New("iTransfer")
        End Sub
        Public Function AddiTransferRow(ByVal ParamArray values() As Object) As DeklaritRow
            ' The tracking ID comes first and then the quantity. Because values is Object(),
            ' swapping the two compiles without complaint.
            Return AddRowOf("InventoryItemTrackingID,TransferQty", values)
        End Function
    End Class
    Public Class iTransferDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            MyBase.New("iTransfer", "TransferID = @p0", "TransferID")
        End Sub
    End Class
#End Region
#Region " iAssemblyKitItem "
    Public Class iAssemblyKitItemDataSet : Inherits DeklaritDataSet
        Public ReadOnly iAssemblyKitItem As iAssemblyKitItemDataTable = AddTable(New iAssemblyKitItemDataTable)
    End Class
    Public Class iAssemblyKitItemDataTable : Inherits DeklaritDataTable(Of iAssemblyKitItemRow)
        Public Sub New()
            MyBase.New("iAssemblyKitItem")
        End Sub
        Public Function AddiAssemblyKitItemRow(ByVal ParamArray values() As Object) As iAssemblyKitItemRow
            ' Three values: AssemblyKitID, ItemID, then AssemblyKitItemQuantity. Only the quantity
            ' is reachable afterwards through a typed property.
            Return AddRowOf("AssemblyKitID,ItemID,AssemblyKitItemQuantity", values)
        End Function
    End Class
    Public Class iAssemblyKitItemRow : Inherits DeklaritRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public Property AssemblyKitItemQuantity() As Integer
            Get
                ' Uses the same CInt conversion as JobItemQty, including half-to-even rounding of
                ' a fractional stored value.
                Return CInt(Me("AssemblyKitItemQuantity"))
            End Get
            Set(ByVal value As Integer)
                SetField("AssemblyKitItemQuantity", value)
            End Set
        End Property
    End Class
    Public Class iAssemblyKitItemDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            MyBase.New("iAssemblyKitItem", "AssemblyKitItemID = @p0", "AssemblyKitItemID")
        End Sub
    End Class
#End Region
#Region " iPreBuiltTransfer "
    Public Class iPreBuiltTransferDataSet : Inherits DeklaritDataSet
        Public ReadOnly iPreBuiltTransfer As iPreBuiltTransferDataTable = AddTable(New iPreBuiltTransferDataTable)
    End Class
    Public Class iPreBuiltTransferDataTable : Inherits DeklaritDataTable(Of DeklaritRow)
        Public Sub New()
            MyBase.New("iPreBuiltTransfer")
        End Sub
        Public Function AddiPreBuiltTransferRow(ByVal ParamArray values() As Object) As DeklaritRow
            ' ItemID comes before PreBuiltQuantity. The result is a plain DeklaritRow, so the
            ' quantity comes back as Object, not Integer.
            Return AddRowOf("ItemID,PreBuiltQuantity", values)
        End Function
    End Class
    Public Class iPreBuiltTransferDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            MyBase.New("iPreBuiltTransfer", "PreBuiltTransferID = @p0", "PreBuiltTransferID")
        End Sub
    End Class
#End Region
#Region " iTempInventory "
    Public Class iTempInventoryDataSet : Inherits DeklaritDataSet
        Public ReadOnly iTempInventory As iTempInventoryDataTable = AddTable(New iTempInventoryDataTable)
    End Class
    Public Class iTempInventoryDataTable : Inherits DeklaritDataTable(Of DeklaritRow)
        Public Sub New()
            MyBase.New("iTempInventory")
        End Sub
        Public Function AddiTempInventoryRow(ByVal ParamArray values() As Object) As DeklaritRow
            ' TempInventorySelected is passed as Object like every value here, so its stored type
            ' is whatever the caller supplies.
            Return AddRowOf("InventoryID,TempInventorySelected", values)
        End Function
    End Class
    Public Class iTempInventoryDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            MyBase.New("iTempInventory", "TempInventoryID = @p0", "TempInventoryID")
        End Sub
    End Class
#End Region
#Region " iInventoryNewPOItem "
    Public Class iInventoryNewPOItemDataSet : Inherits DeklaritDataSet
        Public ReadOnly iInventoryNewPOItem As iInventoryNewPOItemDataTable = AddTable(New iInventoryNewPOItemDataTable)
    End Class
    Public Class iInventoryNewPOItemDataTable : Inherits DeklaritDataTable(Of DeklaritRow)
        Public Sub New()
            MyBase.New("iInventoryNewPOItem")
        End Sub
        Public Function AddiInventoryNewPOItemRow(ByVal ParamArray values() As Object) As DeklaritRow
            ' Five values: date, user name, NewPONo, NewPOItemNo, then quantity. The order is
            ' named by NewPONo, not by the InventoryNewPOID key of iInventoryNewPO.
            Return AddRowOf("InventoryNewPOItemDate,InventoryNewPOItemUserName,NewPONo,NewPOItemNo,InventoryNewPOItemQty", values)
        End Function
    End Class
    Public Class iInventoryNewPOItemDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            MyBase.New("iInventoryNewPOItem", "InventoryNewPOItemID = @p0", "InventoryNewPOItemID")
        End Sub
    End Class
#End Region
#Region " iInventoryNewPO "
    Public Class iInventoryNewPODataSet : Inherits DeklaritDataSet
        Public ReadOnly iInventoryNewPO As iInventoryNewPODataTable = AddTable(New iInventoryNewPODataTable)
    End Class
    Public Class iInventoryNewPODataTable : Inherits DeklaritDataTable(Of DeklaritRow)
        Public Sub New()
            MyBase.New("iInventoryNewPO")
        End Sub
        Public Function AddiInventoryNewPORow(ByVal ParamArray values() As Object) As DeklaritRow
            ' Six values. The record date and user name come before the number,
            ' InventoryNewPODatePlaced precedes InventoryNewPODateRequired, and
            ' InventoryNewPOShipTo is last.
            Return AddRowOf("InventoryNewPODate,InventoryNewPOUserName,InventoryNewPONo,InventoryNewPODatePlaced,InventoryNewPODateRequired,InventoryNewPOShipTo", values)
        End Function
    End Class
    Public Class iInventoryNewPODataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            MyBase.New("iInventoryNewPO", "InventoryNewPOID = @p0", "InventoryNewPOID")
        End Sub
    End Class
#End Region
#Region " iInventoryNewJob "
    Public Class iInventoryNewJobDataSet : Inherits DeklaritDataSet
        Public ReadOnly iInventoryNewJob As iInventoryNewJobDataTable = AddTable(New iInventoryNewJobDataTable)
    End Class
    Public Class iInventoryNewJobDataTable : Inherits DeklaritDataTable(Of DeklaritRow)
        Public Sub New()
            MyBase.New("iInventoryNewJob")
        End Sub
        Public Function AddiInventoryNewJobRow(ByVal ParamArray values() As Object) As DeklaritRow
            ' Seven values. Site and location go in as InventoryNewJobSite and
            ' InventoryNewJobLocation between the job number and the start date, ahead of the
            ' finish date.
            Return AddRowOf("InventoryNewJobDate,InventoryNewJobUserName,InventoryNewJobNo,InventoryNewJobSite,InventoryNewJobLocation,InventoryNewJobStartDate,InventoryNewJobFinishDate", values)
        End Function
    End Class
    Public Class iInventoryNewJobDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            MyBase.New("iInventoryNewJob", "InventoryNewJobID = @p0", "InventoryNewJobID")
        End Sub
    End Class
#End Region
#Region " iInventoryNewJobItem "
    Public Class iInventoryNewJobItemDataSet : Inherits DeklaritDataSet
        Public ReadOnly iInventoryNewJobItem As iInventoryNewJobItemDataTable = AddTable(New iInventoryNewJobItemDataTable)
    End Class
    Public Class iInventoryNewJobItemDataTable : Inherits DeklaritDataTable(Of DeklaritRow)
        Public Sub New()
            MyBase.New("iInventoryNewJobItem")
        End Sub
        Public Function AddiInventoryNewJobItemRow(ByVal ParamArray values() As Object) As DeklaritRow
            ' Follows the same five-value shape as iInventoryNewPOItem: date, user, NewJobNo,
            ' NewJobItemNo, NewJobItemQty.
            Return AddRowOf("InventoryNewJobItemDate,InventoryNewJobItemUserName,NewJobNo,NewJobItemNo,NewJobItemQty", values)
        End Function
    End Class
    Public Class iInventoryNewJobItemDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            MyBase.New("iInventoryNewJobItem", "InventoryNewJobItemID = @p0", "InventoryNewJobItemID")
        End Sub
    End Class
#End Region
#Region " iInventoryNewItem "
    Public Class iInventoryNewItemDataSet : Inherits DeklaritDataSet
        Public ReadOnly iInventoryNewItem As iInventoryNewItemDataTable = AddTable(New iInventoryNewItemDataTable)
    End Class
    Public Class iInventoryNewItemDataTable : Inherits DeklaritDataTable(Of DeklaritRow)
        Public Sub New()
            MyBase.New("iInventoryNewItem")
        End Sub
        Public Function AddiInventoryNewItemRow(ByVal ParamArray values() As Object) As DeklaritRow
            ' Cost price comes before sale price at the end of the list, so values given in
            ' sale-then-cost order would land in the wrong columns.
            Return AddRowOf("InventoryNewItemDate,InventoryNewItemUserName,InventoryNewItemItemNo,InventoryNewItemAltItemNo,InventoryNewItemDescription,InventoryNewItemCostPrice,InventoryNewItemSalePrice", values)
        End Function
    End Class
    Public Class iInventoryNewItemDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            MyBase.New("iInventoryNewItem", "InventoryNewItemID = @p0", "InventoryNewItemID")
        End Sub
    End Class
#End Region
#Region " iInventoryCheckOut "
    Public Class iInventoryCheckOutDataSet : Inherits DeklaritDataSet
        Public ReadOnly iInventoryCheckOut As iInventoryCheckOutDataTable = AddTable(New iInventoryCheckOutDataTable)
    End Class
    Public Class iInventoryCheckOutDataTable : Inherits DeklaritDataTable(Of DeklaritRow)
        Public Sub New()
            MyBase.New("iInventoryCheckOut")
        End Sub
        Public Function AddiInventoryCheckOutRow(ByVal ParamArray values() As Object) As DeklaritRow
            ' Eleven values; unlike iInventoryRemove this list has InventoryCheckOutDueDate
            ' between the job number and the note, so the two lists do not line up by position.
            Return AddRowOf("InventoryCheckOutDate,InventoryCheckOutUserName,InventoryItemTrackingID,InventoryCheckOutQuantity,InventoryCheckOutFirstName,InventoryCheckOutLastName,InventoryCheckOutSiteName,InventoryCheckOutLocationName,InventoryCheckOutJobNo,InventoryCheckOutDueDate,InventoryCheckOutNote", values)
        End Function
    End Class
    Public Class iInventoryCheckOutDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            MyBase.New("iInventoryCheckOut", "InventoryCheckOutID = @p0", "InventoryCheckOutID")
        End Sub
    End Class
#End Region
#Region " iInventoryCheckIn "
    Public Class iInventoryCheckInDataSet : Inherits DeklaritDataSet
        Public ReadOnly iInventoryCheckIn As iInventoryCheckInDataTable = AddTable(New iInventoryCheckInDataTable)
    End Class
    Public Class iInventoryCheckInDataTable : Inherits DeklaritDataTable(Of DeklaritRow)
        Public Sub New()
            MyBase.New("iInventoryCheckIn")
        End Sub
        Public Function AddiInventoryCheckInRow(ByVal ParamArray values() As Object) As DeklaritRow
            ' Five values. The user column is written InventoryCheckInUsername with a lower-case
            ' n, and names here are used exactly as written.
            Return AddRowOf("InventoryCheckInDate,InventoryCheckInUsername,InventoryItemTrackingID,InventoryCheckInQuantity,InventoryCheckInNote", values)
        End Function
    End Class
    Public Class iInventoryCheckInDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            MyBase.New("iInventoryCheckIn", "InventoryCheckInID = @p0", "InventoryCheckInID")
        End Sub
    End Class
#End Region
#Region " iInventoryRemove "
    Public Class iInventoryRemoveDataSet : Inherits DeklaritDataSet
        Public ReadOnly iInventoryRemove As iInventoryRemoveDataTable = AddTable(New iInventoryRemoveDataTable)
    End Class
    Public Class iInventoryRemoveDataTable : Inherits DeklaritDataTable(Of DeklaritRow)
        Public Sub New()
            MyBase.New("iInventoryRemove")
        End Sub
        Public Function AddiInventoryRemoveRow(ByVal ParamArray values() As Object) As DeklaritRow
            ' Ten values in the check-out sequence without a due date, so the note is the tenth
            ' value rather than the eleventh.
            Return AddRowOf("InventoryRemoveDate,InventoryRemoveUserName,InventoryItemTrackingID,InventoryRemoveQuantity,InventoryRemoveFirstName,InventoryRemoveLastName,InventoryRemoveSiteName,InventoryRemoveLocationName,InventoryRemoveJobNo,InventoryRemoveNote", values)
        End Function
    End Class
    Public Class iInventoryRemoveDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            MyBase.New("iInventoryRemove", "InventoryRemoveID = @p0", "InventoryRemoveID")
        End Sub
    End Class
#End Region
#Region " iInventoryReceive "
    Public Class iInventoryReceiveDataSet : Inherits DeklaritDataSet
        Public ReadOnly iInventoryReceive As iInventoryReceiveDataTable = AddTable(New iInventoryReceiveDataTable)
    End Class
    Public Class iInventoryReceiveDataTable : Inherits DeklaritDataTable(Of DeklaritRow)
        Public Sub New()
            MyBase.New("iInventoryReceive")
        End Sub
        Public Function AddiInventoryReceiveRow(ByVal ParamArray values() As Object) As DeklaritRow
            ' Eight values; PO number, supplier and customer sit between the quantity and the
            ' note.
            Return AddRowOf("InventoryReceiveDate,InventoryReceiveUserName,InventoryItemTrackingID,InventoryReceiveQuantity,InventoryReceivePONumber,InventoryReceiveSupplier,InventoryReceiveCustomer,InventoryReceiveNote", values)
        End Function
    End Class
    Public Class iInventoryReceiveDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            MyBase.New("iInventoryReceive", "InventoryReceiveID = @p0", "InventoryReceiveID")
        End Sub
    End Class
#End Region
#Region " iInventoryMove "
    Public Class iInventoryMoveDataSet : Inherits DeklaritDataSet
        Public ReadOnly iInventoryMove As iInventoryMoveDataTable = AddTable(New iInventoryMoveDataTable)
    End Class
    Public Class iInventoryMoveDataTable : Inherits DeklaritDataTable(Of DeklaritRow)
        Public Sub New()
            MyBase.New("iInventoryMove")
        End Sub
        Public Function AddiInventoryMoveRow(ByVal ParamArray values() As Object) As DeklaritRow
            ' The item is given as InventoryMoveInventoryID rather than the
            ' InventoryItemTrackingID used by check-out, check-in, remove and receive, and site
            ' and location go in as names.
            Return AddRowOf("InventoryMoveDate,InventoryMoveUserName,InventoryMoveInventoryID,InventoryMoveQty,InventoryMoveSiteName,InventoryMoveLocationName", values)
        End Function
    End Class
    Public Class iInventoryMoveDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            MyBase.New("iInventoryMove", "InventoryMoveID = @p0", "InventoryMoveID")
        End Sub
    End Class
#End Region
#Region " iTransactionType "
    Public Class iTransactionTypeDataSet : Inherits DeklaritDataSet
        Public ReadOnly iTransactionType As iTransactionTypeDataTable = AddTable(New iTransactionTypeDataTable)
    End Class
    Public Class iTransactionTypeDataTable : Inherits DeklaritDataTable(Of DeklaritRow)
        Public Sub New()
            MyBase.New("iTransactionType")
        End Sub
        Public Function AddiTransactionTypeRow(ByVal ParamArray values() As Object) As DeklaritRow
            ' iTransactionTypeNo is a column separate from the key iTransactionTypeID, which this
            ' list leaves out.
            Return AddRowOf("iTransactionTypeNo,iTransactionTypeDescription", values)
        End Function
    End Class
    Public Class iTransactionTypeDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' Here the key column keeps the i prefix of the table name, unlike SiteID or
            ' LocationID.
            MyBase.New("iTransactionType", "iTransactionTypeID = @p0", "iTransactionTypeID")
        End Sub
    End Class
#End Region

End Namespace
