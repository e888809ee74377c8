Partial Friend NotInheritable Class clsDbxUsers

    ''' <summary>
    ''' The user's privilege, or 0 when the user is unknown.
    ''' </summary>
    Friend Shared Function GetPrivilegeID(ByVal lngUserID As Long) As Long
        Dim objValue As Object = BizScalar("SELECT PrivilegeID FROM xUsers WHERE (UserID = @UserID)", "@UserID", lngUserID)
        If objValue Is Nothing Then Return 0
        Return CLng(objValue)
    End Function

    ''' <summary>
    ''' The user's name, or "" when the user is unknown.
    ''' </summary>
    Friend Shared Function GetName(ByVal lngUserID As Long) As String
        Dim objValue As Object = BizScalar("SELECT UserName FROM xUsers WHERE (UserID = @UserID)", "@UserID", lngUserID)
        If objValue Is Nothing Then Return ""
        Return CStr(objValue)
    End Function

    ''' <summary>
    ''' The ID of the active user with this name and password, other than lngExceptUserID (the user
    ''' being edited); 0 when there is none.
    ''' </summary>
    Friend Shared Function GetUserID(ByVal strUserName As String, ByVal strPassword As String, Optional ByVal lngExceptUserID As Long = 0) As Long
        Dim objValue As Object = BizScalar("SELECT UserID FROM xUsers WHERE (UserName = @UserName) AND (UserPassword = @UserPassword) AND (UserIsActive = 1) AND (UserID <> @UserID)", _
            "@UserName", strUserName, "@UserPassword", strPassword, "@UserID", lngExceptUserID)
        Return If(objValue Is Nothing, 0, CLng(objValue))
    End Function

    ''' <summary>
    ''' True when an active user with this name and password exists, other than lngExceptUserID.
    ''' </summary>
    Friend Shared Function CheckUserNameAndPassword(ByVal strUserName As String, ByVal strPassword As String, Optional ByVal lngExceptUserID As Long = 0) As Boolean
        Return GetUserID(strUserName, strPassword, lngExceptUserID) <> 0
    End Function

End Class
