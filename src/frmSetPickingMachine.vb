''' <summary>
''' Stores the yes/no radio choice as the text "True" or "False" in a shared variable, then passes
''' it to WriteSetting under the key IsPickingMachine.
''' </summary>
Public Class frmSetPickingMachine

    Private Sub btnSaveExit_Click(sender As System.Object, e As System.EventArgs) Handles btnSaveExit.Click
        ' Any state other than rdYes checked, including no button checked, stores "False".
        If rdYes.Checked = True Then
            ApplicationVariables.g_strPickingMachine = "True"
        Else
            ApplicationVariables.g_strPickingMachine = "False"
        End If

        clsAppconfigSettings.WriteSetting("IsPickingMachine", ApplicationVariables.g_strPickingMachine)
        Me.Close()
    End Sub
End Class
