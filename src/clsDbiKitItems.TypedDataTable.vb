' Sets up a new table named iKitItems, running InitClass between BeginInit and EndInit.
Partial Friend NotInheritable Class clsDbiKitItems

    Partial Friend Class clsDtiKitItems

        Public Sub New()
            MyBase.New()
            Me.TableName = "iKitItems"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

    End Class

End Class
