' Names the table "ilnkTaskItems", then runs InitClass between BeginInit and EndInit so the
' table's setup completes as one initialization step.
Partial Friend NotInheritable Class clsDbilnkTaskItems

    Partial Friend Class clsDtilnkTaskItems

        Public Sub New()
            MyBase.New()
            Me.TableName = "ilnkTaskItems"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

    End Class

End Class
