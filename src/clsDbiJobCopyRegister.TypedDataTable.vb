' Part of the typed table for the job copy register. The parameterless constructor names it
' "iJobCopyRegister" and builds its schema through InitClass inside BeginInit/EndInit. The other
' constructor copies name and settings from a table that must belong to a DataSet. Four Column
' properties return the stored DataColumn fields.
Partial Friend NotInheritable Class clsDbiJobCopyRegister

    Partial Friend Class clsDtiJobCopyRegister

        Public Sub New()
            MyBase.New()
            Me.TableName = "iJobCopyRegister"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New()
            Me.TableName = table.TableName
            ' Case sensitivity, locale (compared by culture name) and namespace are taken only
            ' where the source differs from its DataSet, so values the source inherited stay
            ' inherited here.
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        Public ReadOnly Property JobCopyRegisterIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobCopyRegisterID
            End Get
        End Property

        Public ReadOnly Property JobCopyRegisterFromColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobCopyRegisterFrom
            End Get
        End Property

        Public ReadOnly Property JobCopyRegisterToColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobCopyRegisterTo
            End Get
        End Property

        Public ReadOnly Property JobCopyRegisterDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobCopyRegisterDate
            End Get
        End Property

    End Class

End Class
