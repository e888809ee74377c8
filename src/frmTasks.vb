''' <summary>
''' Form class with no members of its own shown.
''' </summary>
Public Class frmTasks

End Class
