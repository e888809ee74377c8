' Builds the nested xDefaults table: the constructor names it and runs InitClass between BeginInit
' and EndInit.
Partial Friend NotInheritable Class clsDbxDefaults

    Partial Friend Class clsDtxDefaults

        Public Sub New()
            MyBase.New()
            Me.TableName = "xDefaults"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

    End Class

End Class
