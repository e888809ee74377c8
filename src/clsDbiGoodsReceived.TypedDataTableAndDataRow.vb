' Defines the typed table and typed row for goods-received records, plus the event-argument class
' that its row events carry. The table builds seven non-nullable columns and creates rows of its
' own row class through the DataTable row-builder hook. It re-raises each base row change and
' delete notification as a typed event. Each row caches its owning table when it is built, then
' reads or writes columns through that table's column accessors, casting the stored object to the
' property's type.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data

Partial Friend NotInheritable Class clsDbiGoodsReceived
	
	
	Partial Friend Class clsDtiGoodsReceived
		Inherits TypedTableBase(Of clsDriGoodsReceived)
		
		''' <summary>
		''' Column objects created and added in InitClass. All seven refuse DBNull, so adding a row
		''' that leaves any of them unset fails.
		''' </summary>
		Private m_dcGoodsReceivedID As DataColumn
		
		Private m_dcPurchaseOrderID As DataColumn
		
		Private m_dcGoodsReceivedDateTime As DataColumn
		
		Private m_dcGoodsReceivedNote As DataColumn
		
		Private m_dcGoodsReceivedQty As DataColumn
		
		Private m_dcItemID As DataColumn
		
		Private m_dciEmployeeContactContactID As DataColumn
		
		''' <summary>
		''' Columns are created in a fixed order, which becomes their ordinal position in Columns.
		''' None is given a default value, so a fresh row holds DBNull in all seven until each is
		''' assigned.
		''' </summary>
		Private Sub InitClass()
			Me.m_dcGoodsReceivedID = New DataColumn("GoodsReceivedID", GetType(System.Int64), Nothing, System.Data.MappingType.Element)
			Me.m_dcGoodsReceivedID.AllowDBNull = false
			Me.Columns.Add(Me.m_dcGoodsReceivedID)
			Me.m_dcPurchaseOrderID = New DataColumn("PurchaseOrderID", GetType(System.Int64), Nothing, System.Data.MappingType.Element)
			Me.m_dcPurchaseOrderID.AllowDBNull = false
			Me.Columns.Add(Me.m_dcPurchaseOrderID)
			Me.m_dcGoodsReceivedDateTime = New DataColumn("GoodsReceivedDateTime", GetType(System.DateTime), Nothing, System.Data.MappingType.Element)
			Me.m_dcGoodsReceivedDateTime.AllowDBNull = false
			Me.Columns.Add(Me.m_dcGoodsReceivedDateTime)
			Me.m_dcGoodsReceivedNote = New DataColumn("GoodsReceivedNote", GetType(System.String), Nothing, System.Data.MappingType.Element)
			Me.m_dcGoodsReceivedNote.AllowDBNull = false
			Me.Columns.Add(Me.m_dcGoodsReceivedNote)
			Me.m_dcGoodsReceivedQty = New DataColumn("GoodsReceivedQty", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
			Me.m_dcGoodsReceivedQty.AllowDBNull = false
			Me.Columns.Add(Me.m_dcGoodsReceivedQty)
			Me.m_dcItemID = New DataColumn("ItemID", GetType(System.Int64), Nothing, System.Data.MappingType.Element)
			Me.m_dcItemID.AllowDBNull = false
			Me.Columns.Add(Me.m_dcItemID)
			Me.m_dciEmployeeContactContactID = New DataColumn("iEmployeeContactContactID", GetType(System.Int64), Nothing, System.Data.MappingType.Element)
			Me.m_dciEmployeeContactContactID.AllowDBNull = false
			Me.Columns.Add(Me.m_dciEmployeeContactContactID)
		End Sub
		
		''' <summary>
		''' NewRow goes through NewRowFromBuilder below, so the cast to the typed row succeeds. The
		''' returned row is detached, and the caller must add it to Rows.
		''' </summary>
		Public Function NewiGoodsReceivedRow() As clsDriGoodsReceived
			Return CType(Me.NewRow,clsDriGoodsReceived)
		End Function
		
		''' <summary>
		''' The base DataTable calls this hook whenever it materialises a row, including NewRow,
		''' loads and merges, so every row in this table is a clsDriGoodsReceived.
		''' </summary>
		Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
			Return New clsDriGoodsReceived(builder)
		End Function
		
		''' <summary>
		''' Tells the base table which row class to expect, matching what NewRowFromBuilder creates.
		''' </summary>
		Protected Overrides Function GetRowType() As System.Type
			Return GetType(clsDriGoodsReceived)
		End Function
		
		''' <summary>
		''' The base handler runs first, so ordinary RowChanged subscribers hear of the change
		''' before the typed event does. The event's backing field is Nothing when no one has
		''' subscribed, and in that case no typed argument is built.
		''' </summary>
		Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
			MyBase.OnRowChanged(e)
			If (Not (Me.iGoodsReceivedRowChangedEvent) Is Nothing) Then
				RaiseEvent iGoodsReceivedRowChanged(Me, New clsDtiGoodsReceivedRowChangeEventArgs(CType(e.Row,clsDriGoodsReceived), e.Action))
			End If
		End Sub
		
		''' <summary>
		''' Same pattern as OnRowChanged for the pre-change notification, so typed handlers see the
		''' row before the change is committed.
		''' </summary>
		Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
			MyBase.OnRowChanging(e)
			If (Not (Me.iGoodsReceivedRowChangingEvent) Is Nothing) Then
				RaiseEvent iGoodsReceivedRowChanging(Me, New clsDtiGoodsReceivedRowChangeEventArgs(CType(e.Row,clsDriGoodsReceived), e.Action))
			End If
		End Sub
		
		''' <summary>
		''' Typed counterpart of RowDeleted, raised only after the base notification has gone out.
		''' </summary>
		Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
			MyBase.OnRowDeleted(e)
			If (Not (Me.iGoodsReceivedRowDeletedEvent) Is Nothing) Then
				RaiseEvent iGoodsReceivedRowDeleted(Me, New clsDtiGoodsReceivedRowChangeEventArgs(CType(e.Row,clsDriGoodsReceived), e.Action))
			End If
		End Sub
		
		''' <summary>
		''' Typed counterpart of RowDeleting, raised before the deletion takes effect.
		''' </summary>
		Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
			MyBase.OnRowDeleting(e)
			If (Not (Me.iGoodsReceivedRowDeletingEvent) Is Nothing) Then
				RaiseEvent iGoodsReceivedRowDeleting(Me, New clsDtiGoodsReceivedRowChangeEventArgs(CType(e.Row,clsDriGoodsReceived), e.Action))
			End If
		End Sub
		
		''' <summary>
		''' Rows.Remove takes the row out of the collection rather than leaving it marked Deleted,
		''' so its data is lost from the table.
		''' </summary>
		Public Sub RemoveiGoodsReceivedRow(ByVal row As clsDriGoodsReceived)
			Me.Rows.Remove(row)
		End Sub
		
		Public Event iGoodsReceivedRowChanging As iGoodsReceivedRowChangeEventHandler
		
		Public Event iGoodsReceivedRowChanged As iGoodsReceivedRowChangeEventHandler
		
		Public Event iGoodsReceivedRowDeleting As iGoodsReceivedRowChangeEventHandler
		
		Public Event iGoodsReceivedRowDeleted As iGoodsReceivedRowChangeEventHandler
		
		''' <summary>
		''' Handler signature shared by all four typed events.
		''' </summary>
		Public Delegate Sub iGoodsReceivedRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtiGoodsReceivedRowChangeEventArgs)
		
	End Class
	
	
	Friend Class clsDriGoodsReceived
		Inherits DataRow
		
		Private m_dtiGoodsReceived As clsDtiGoodsReceived
		
		''' <summary>
		''' Called from NewRowFromBuilder. The builder has already tied the row to its table, so
		''' Me.Table is the typed table and is cached for the property accessors.
		''' </summary>
		Friend Sub New(ByVal rb As DataRowBuilder)
			MyBase.New(rb)
			Me.m_dtiGoodsReceived = CType(Me.Table,clsDtiGoodsReceived)
		End Sub
		
		''' <summary>
		''' The getter casts the stored object to Long, so it throws while the value is still DBNull
		''' instead of returning 0. This happens, for example, on a row just returned by
		''' NewiGoodsReceivedRow.
		''' </summary>
		Public Property GoodsReceivedID() As Long
			Get
				Return CType(Me(Me.m_dtiGoodsReceived.GoodsReceivedIDColumn),Long)
			End Get
			Set
				Me(Me.m_dtiGoodsReceived.GoodsReceivedIDColumn) = value
			End Set
		End Property
		
		Public Property PurchaseOrderID() As Long
			Get
				Return CType(Me(Me.m_dtiGoodsReceived.PurchaseOrderIDColumn),Long)
			End Get
			Set
				Me(Me.m_dtiGoodsReceived.PurchaseOrderIDColumn) = value
			End Set
		End Property
		
		Public Property GoodsReceivedDateTime() As Date
			Get
				Return CType(Me(Me.m_dtiGoodsReceived.GoodsReceivedDateTimeColumn),Date)
			End Get
			Set
				Me(Me.m_dtiGoodsReceived.GoodsReceivedDateTimeColumn) = value
			End Set
		End Property
		
		''' <summary>
		''' The getter casts to String. Because the column refuses DBNull, every committed row must
		''' carry a note value.
		''' </summary>
		Public Property GoodsReceivedNote() As String
			Get
				Return CType(Me(Me.m_dtiGoodsReceived.GoodsReceivedNoteColumn),String)
			End Get
			Set
				Me(Me.m_dtiGoodsReceived.GoodsReceivedNoteColumn) = value
			End Set
		End Property
		
		''' <summary>
		''' Quantity is held as Int32. No range or sign check is made here, so zero or negative
		''' counts pass through unchanged.
		''' </summary>
		Public Property GoodsReceivedQty() As Integer
			Get
				Return CType(Me(Me.m_dtiGoodsReceived.GoodsReceivedQtyColumn),Integer)
			End Get
			Set
				Me(Me.m_dtiGoodsReceived.GoodsReceivedQtyColumn) = value
			End Set
		End Property
		
		Public Property ItemID() As Long
			Get
				Return CType(Me(Me.m_dtiGoodsReceived.ItemIDColumn),Long)
			End Get
			Set
				Me(Me.m_dtiGoodsReceived.ItemIDColumn) = value
			End Set
		End Property
		
		Public Property iEmployeeContactContactID() As Long
			Get
				Return CType(Me(Me.m_dtiGoodsReceived.iEmployeeContactContactIDColumn),Long)
			End Get
			Set
				Me(Me.m_dtiGoodsReceived.iEmployeeContactContactIDColumn) = value
			End Set
		End Property
		
	End Class
	
	
	''' <summary>
	''' Carries the affected typed row and the DataRowAction copied from the base event arguments.
	''' Both are fixed at construction and exposed read-only.
	''' </summary>
	Friend Class clsDtiGoodsReceivedRowChangeEventArgs
		Inherits EventArgs
		
		Private eventRow As clsDriGoodsReceived
		
		Private eventAction As DataRowAction
		
		Public Sub New(ByVal row As clsDriGoodsReceived, ByVal action As DataRowAction)
			MyBase.New
			Me.eventRow = row
			Me.eventAction = action
		End Sub
		
		Public ReadOnly Property Row() As clsDriGoodsReceived
			Get
				Return Me.eventRow
			End Get
		End Property
		
		Public ReadOnly Property Action() As DataRowAction
			Get
				Return Me.eventAction
			End Get
		End Property
		
	End Class
	
End Class
