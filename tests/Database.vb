Imports System.Configuration

''' <summary>
''' Points the program at the database its own settings name (App.config, ConnectionString): the
''' stand-in that ./test starts.
''' </summary>
<SetUpFixture>
Public Class Database

    <OneTimeSetUp>
    Public Sub UseTheProgramsDatabase()
        Dim config As Configuration = ConfigurationManager.OpenExeConfiguration(GetType(ApplicationVariables).Assembly.Location)
        ApplicationVariables.gConnectionString = config.AppSettings.Settings("ConnectionString").Value
    End Sub

    ''' <summary>A value no earlier run has stored.</summary>
    Public Shared Function NewName(ByVal strPrefix As String) As String
        Return strPrefix & Guid.NewGuid().ToString("N").Substring(0, 10)
    End Function

    Public Shared Function InsertItem(ByVal strItemNo As String, Optional ByVal scConnection As SqlConnection = Nothing, _
                                      Optional ByVal stTransaction As SqlTransaction = Nothing) As Long
        If scConnection Is Nothing Then
            Return clsDbiItem.Insert(strItemNo, Nothing, "Test item " & strItemNo, Nothing, False, False, False, False, False, False, _
                "Each", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, 0, 0, False, False, "Standard", 0, 0, _
                Nothing, Nothing, Nothing, Nothing)
        End If
        Return clsDbiItem.Insert(scConnection, stTransaction, strItemNo, Nothing, "Test item " & strItemNo, Nothing, False, False, False, _
            False, False, False, "Each", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, 0, 0, False, False, _
            "Standard", 0, 0, Nothing, Nothing, Nothing, Nothing)
    End Function

End Class
