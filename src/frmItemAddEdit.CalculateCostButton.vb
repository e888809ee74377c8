' Replaces the form's nonzero cost with a total computed for the current item ID, but only after
' the user confirms.
Imports Infragistics.Win

Partial Public Class frmItemAddEdit
    Inherits System.Windows.Forms.Form

    Private Sub btnCalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalc.Click
        If curCost.Value <> 0 Then
            Dim dlgResult As DialogResult = MessageBox.Show("Do you want to overide current cost?", "Calculate Cost", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            ' Only a Yes answer overwrites the cost, and the total is looked up by the global item
            ' ID rather than by anything entered on this form.
            If dlgResult = Windows.Forms.DialogResult.Yes Then curCost.Value = clsDbiAssemblyKitItem.CalulateTotalCost(ApplicationVariables.gItemID)
        End If
    End Sub
End Class
