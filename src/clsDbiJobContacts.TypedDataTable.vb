' Default and copy constructors of the typed iJobContacts table. The first names the table and
' builds its schema via InitClass inside BeginInit/EndInit. The second copies another table's
' name, prefix and capacity, and copies case sensitivity, locale and namespace only where they
' differ from that table's DataSet, which must exist.
Partial Friend NotInheritable Class clsDbiJobContacts

    Partial Friend Class clsDtiJobContacts

        Public Sub New()
            MyBase.New()
            Me.TableName = "iJobContacts"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New()
            Me.TableName = table.TableName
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

    End Class

End Class
