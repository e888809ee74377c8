Partial Class frmItemAddEdit
    Inherits System.Windows.Forms.Form

End Class
