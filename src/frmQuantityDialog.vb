''' <summary>
''' Asks for a quantity. The answer is left in g_intQuantity: the quantity entered on OK, or -99999
''' when the user backs out.
''' </summary>
Public Class frmQuantityDialog

    Private Sub frmQuantityDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ApplicationVariables.g_intQuantity = -99999
        txtQty.Focus()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ApplicationVariables.g_intQuantity = CInt(txtQty.Value)
        Me.Close()
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Me.Close()
    End Sub

End Class
