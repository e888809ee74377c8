Partial Friend NotInheritable Class clsDbiTransfer

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtiTransfer

        Public Sub New()
            MyBase.New()
            Me.TableName = "iTransfer"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

    End Class

End Class
