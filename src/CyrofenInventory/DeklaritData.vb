Namespace CyrofenInventory

    ''' <summary>
    ''' The unit of work of the entity adapters: New opens a connection on gConnectionString and
    ''' begins a transaction that every adapter's Fill and Update use until Commit; Dispose without
    ''' Commit rolls back what they did.
    ''' </summary>
    Public Class DeklaritTransaction
        Implements IDisposable

        <ThreadStatic()> Private Shared m_current As DeklaritTransaction
        Private ReadOnly m_previous As DeklaritTransaction
        Friend ReadOnly Connection As SqlConnection
        Friend Transaction As SqlTransaction

        Public Sub New()
            Connection = New SqlConnection(gConnectionString)
            Connection.Open()
            Transaction = Connection.BeginTransaction()
            m_previous = m_current
            m_current = Me
        End Sub

        Friend Shared ReadOnly Property Current() As DeklaritTransaction
            Get
                Return m_current
            End Get
        End Property

        Public Sub Commit()
            Transaction.Commit()
            Transaction = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            If m_current Is Me Then m_current = m_previous
            If Transaction IsNot Nothing Then
                Transaction.Rollback()
                Transaction = Nothing
            End If
            Connection.Dispose()
        End Sub
    End Class

    ''' <summary>
    ''' The DataSet of one table. Fill and Update of its adapter work on Tables(0).
    ''' </summary>
    Public Class DeklaritDataSet
        Inherits DataSet

        Protected Function AddTable(Of T As DataTable)(ByVal dt As T) As T
            Tables.Add(dt)
            Return dt
        End Function
    End Class

    ''' <summary>
    ''' The DataSet of a view: one empty table named after the view (the class name without
    ''' "DataSet"), there before Fill, as some callers set its DefaultView first.
    ''' </summary>
    Public Class DeklaritViewDataSet
        Inherits DataSet

        Public Sub New()
            Tables.Add(Me.GetType().Name.Replace("DataSet", ""))
        End Sub
    End Class

    ''' <summary>
    ''' A row of a typed entity table; its properties read and write the column of their name.
    ''' </summary>
    Public Class DeklaritRow
        Inherits DataRow

        Protected Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        ''' <summary>Nothing is stored as DBNull.</summary>
        Protected Sub SetField(ByVal strColumn As String, ByVal value As Object)
            Me(strColumn) = If(value, DBNull.Value)
        End Sub
    End Class

    ''' <summary>
    ''' The typed table of an entity whose rows the callers add or change: the columns come from
    ''' the database, and Add...Row takes the values of the columns its entity names, in that
    ''' order (the generated order, which is not always the table's).
    ''' </summary>
    Public Class DeklaritDataTable(Of TRow As DataRow)
        Inherits TypedTableBase(Of TRow)

        Public Sub New(ByVal strTableName As String)
            MyBase.New()
            TableName = strTableName
            Using scConnection As New SqlConnection(gConnectionString)
                Using sda As New SqlDataAdapter("SELECT * FROM [" & strTableName & "] WHERE 1 = 0", scConnection)
                    sda.Fill(Me)
                End Using
            End Using
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As TRow
            Get
                Return CType(Rows(index), TRow)
            End Get
        End Property

        ''' <param name="strColumns">Comma-separated columns the values go into.</param>
        Protected Function AddRowOf(ByVal strColumns As String, ByVal values() As Object) As TRow
            Dim row As TRow = CType(NewRow(), TRow)
            Dim astrColumns() As String = strColumns.Split(","c)
            For i As Integer = 0 To values.Length - 1
                row(astrColumns(i)) = If(values(i), DBNull.Value)
            Next
            Rows.Add(row)
            Return row
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(TRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return CType(Activator.CreateInstance(GetType(TRow), Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public, Nothing, New Object() {builder}, Nothing), DataRow)
        End Function
    End Class

    ''' <summary>
    ''' Reads and writes one table or view: Fill by the key or by the view's filter columns (the
    ''' values in the order the filter names them), Update writes the added, changed and deleted
    ''' rows of the DataSet's table. Both run inside the open DeklaritTransaction, if any.
    ''' </summary>
    Public Class DeklaritDataAdapter
        Private ReadOnly m_strSource As String
        Private ReadOnly m_astrFilter() As String
        Private ReadOnly m_astrKeys() As String

        ''' <param name="strSource">The table or view.</param>
        ''' <param name="strFilter">The WHERE conditions Fill's values go into, @p0, @p1 ... in order,
        ''' for example "CompanyCode = @p0". Several forms are separated by "|", chosen by the count
        ''' of values.</param>
        ''' <param name="strKeys">Comma-separated key columns that Update's UPDATE and DELETE find a
        ''' row by. A single key that an added row leaves empty is the identity, read back after the
        ''' INSERT.</param>
        Public Sub New(ByVal strSource As String, ByVal strFilter As String, Optional ByVal strKeys As String = Nothing)
            m_strSource = strSource
            m_astrFilter = strFilter.Split("|"c)
            If strKeys IsNot Nothing Then m_astrKeys = strKeys.Split(","c)
        End Sub

        Private Function NewCommand(ByVal strSql As String, ByRef scConnection As SqlConnection) As SqlCommand
            Dim tx As DeklaritTransaction = DeklaritTransaction.Current
            If tx IsNot Nothing AndAlso tx.Transaction IsNot Nothing Then
                Return New SqlCommand(strSql, tx.Connection, tx.Transaction)
            End If
            scConnection = New SqlConnection(gConnectionString)
            Return New SqlCommand(strSql, scConnection)
        End Function

        Public Function Fill(ByVal ds As DataSet, ByVal ParamArray avalues() As Object) As Integer
            Dim strSql As String = "SELECT * FROM [" & m_strSource & "]"
            If avalues.Length > 0 Then
                strSql &= " WHERE " & Array.Find(m_astrFilter, Function(s) s.Split("@"c).Length - 1 = avalues.Length)
            End If
            Dim scConnection As SqlConnection = Nothing
            Using scCommand As SqlCommand = NewCommand(strSql, scConnection)
                For i As Integer = 0 To avalues.Length - 1
                    scCommand.Parameters.AddWithValue("@p" & i, If(avalues(i), DBNull.Value))
                Next
                Using sda As New SqlDataAdapter(scCommand)
                    Fill = sda.Fill(ds, TableOf(ds).TableName)
                End Using
            End Using
            If scConnection IsNot Nothing Then scConnection.Dispose()
        End Function

        Private Function TableOf(ByVal ds As DataSet) As DataTable
            If ds.Tables.Count = 0 Then ds.Tables.Add(m_strSource)
            Return ds.Tables(0)
        End Function

        ''' <summary>
        ''' An INSERT names only the columns that hold a value, so the others take their defaults;
        ''' an UPDATE sets every column but the keys.
        ''' </summary>
        Public Function Update(ByVal ds As DataSet) As Integer
            Dim dt As DataTable = TableOf(ds)
            Dim count As Integer = 0
            For Each row As DataRow In dt.Select("", "", DataViewRowState.Added Or DataViewRowState.ModifiedCurrent Or DataViewRowState.Deleted)
                Dim scConnection As SqlConnection = Nothing
                Using scCommand As SqlCommand = NewCommand("", scConnection)
                    If scConnection IsNot Nothing Then scConnection.Open()
                    Dim astrSet As New List(Of String)
                    Dim astrWhere As New List(Of String)
                    For Each dc As DataColumn In dt.Columns
                        Dim blnKey As Boolean = m_astrKeys IsNot Nothing AndAlso Array.Exists(m_astrKeys, Function(k) String.Equals(k, dc.ColumnName, StringComparison.OrdinalIgnoreCase))
                        If row.RowState <> DataRowState.Added AndAlso blnKey Then
                            astrWhere.Add("[" & dc.ColumnName & "] = @k" & dc.Ordinal)
                            scCommand.Parameters.AddWithValue("@k" & dc.Ordinal, row(dc, DataRowVersion.Original))
                        End If
                        If (row.RowState = DataRowState.Added AndAlso Not row.IsNull(dc)) OrElse _
                           (row.RowState = DataRowState.Modified AndAlso Not blnKey) Then
                            astrSet.Add(dc.ColumnName)
                            scCommand.Parameters.AddWithValue("@v" & dc.Ordinal, row(dc))
                        End If
                    Next
                    Select Case row.RowState
                        Case DataRowState.Added
                            scCommand.CommandText = "INSERT INTO [" & m_strSource & "] ([" & String.Join("], [", astrSet) & "]) VALUES (" & _
                                String.Join(", ", astrSet.ConvertAll(Function(s) "@v" & dt.Columns(s).Ordinal)) & ")"
                            count += scCommand.ExecuteNonQuery()
                            If m_astrKeys IsNot Nothing AndAlso m_astrKeys.Length = 1 AndAlso row.IsNull(m_astrKeys(0)) Then
                                scCommand.CommandText = "SELECT @@IDENTITY"
                                row(m_astrKeys(0)) = scCommand.ExecuteScalar()
                            End If
                        Case DataRowState.Modified
                            scCommand.CommandText = "UPDATE [" & m_strSource & "] SET " & _
                                String.Join(", ", astrSet.ConvertAll(Function(s) "[" & s & "] = @v" & dt.Columns(s).Ordinal)) & _
                                " WHERE " & String.Join(" AND ", astrWhere)
                            count += scCommand.ExecuteNonQuery()
                        Case DataRowState.Deleted
                            scCommand.CommandText = "DELETE FROM [" & m_strSource & "] WHERE " & String.Join(" AND ", astrWhere)
                            count += scCommand.ExecuteNonQuery()
                    End Select
                End Using
                If scConnection IsNot Nothing Then scConnection.Dispose()
            Next
            dt.AcceptChanges()
            Return count
        End Function
    End Class

End Namespace
