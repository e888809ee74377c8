Partial Friend NotInheritable Class clsDbiAssemblyKitItem

    ''' <summary>
    ''' The cost of a kit: each component's quantity times its cost (its newest price row); 0 when
    ''' the kit has no components.
    ''' </summary>
    Friend Shared Function CalulateTotalCost(ByVal lngKitItemID As Long) As Decimal
        Dim objValue As Object = BizScalar("SELECT SUM(k.AssemblyKitItemQuantity * ISNULL((SELECT TOP (1) p.ItemCost FROM iItemPrice p WHERE p.ItemID = k.ItemID " & _
            "ORDER BY p.ItemPriceEffectiveDate DESC, p.ItemPriceID DESC), 0)) FROM iAssemblyKitItem k WHERE (k.AssemblyKitID = @AssemblyKitID)", _
            "@AssemblyKitID", lngKitItemID)
        If objValue Is Nothing Then Return 0
        Return CDec(objValue)
    End Function

    ''' <summary>
    ''' How many of a component one kit needs; 0 when the item is not in the kit.
    ''' </summary>
    Friend Shared Function GetQuantity(ByVal lngKitItemID As Long, ByVal lngItemID As Long) As Integer
        Dim objValue As Object = BizScalar("SELECT SUM(AssemblyKitItemQuantity) FROM iAssemblyKitItem WHERE (AssemblyKitID = @AssemblyKitID) AND (ItemID = @ItemID)", _
            "@AssemblyKitID", lngKitItemID, "@ItemID", lngItemID)
        If objValue Is Nothing Then Return 0
        Return CInt(objValue)
    End Function

End Class
