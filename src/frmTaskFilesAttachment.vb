''' <summary>
''' Window listing a task's attachments. Only Close and Attach File have handlers here.
''' </summary>
Public Class frmTaskFilesAttachment


    Private Sub frmClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles frmClose.Click
        Me.Close()
    End Sub

    Private Sub btnAttachments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAttachments.Click
        Dim dlg As New frmSelectAttachmentFile(g_guidJobTaskID)

        dlg.ShowDialog()
    End Sub
End Class
