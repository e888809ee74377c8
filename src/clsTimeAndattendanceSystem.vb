Imports CyrofenInventoryBusinessFramework.CyrofenInventoryManager

''' <summary>
''' Declares a class whose only member is the private string strDayStartTime.
''' </summary>
Public Class clsTimeAndattendanceSystem
    Dim strDayStartTime As String
End Class
