Partial Friend NotInheritable Class clsDbiItemPrice

    ''' <summary>
    ''' The newest price row of the item with this number, or 0 when it has none.
    ''' </summary>
    Friend Shared Function GetID(ByVal strItemNo As String) As Long
        Dim objValue As Object
        Using cnn As New SqlClient.SqlConnection(gConnectionString)
            Dim cmd As New SqlClient.SqlCommand("SELECT TOP (1) iItemPrice.ItemPriceID FROM iItemPrice INNER JOIN iItem ON iItemPrice.ItemID = iItem.ItemID " & _
                "WHERE (iItem.ItemNo = @ItemNo) ORDER BY iItemPrice.ItemPriceEffectiveDate DESC, iItemPrice.ItemPriceID DESC", cnn)
            cmd.Parameters.AddWithValue("@ItemNo", strItemNo)
            cnn.Open()
            objValue = cmd.ExecuteScalar()
            cnn.Close()
        End Using
        If objValue Is Nothing OrElse objValue Is DBNull.Value Then Return 0
        Return CLng(objValue)
    End Function

End Class
