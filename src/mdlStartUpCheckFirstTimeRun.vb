''' <summary>
''' The database settings of this PC: at the first run (or when the saved settings no longer open
''' the database) and from the Database Settings menu, asks for the server and the database, tries
''' them and keeps the connection string in the program's settings.
''' </summary>
Module mdlStartUpCheckFirstTimeRun

    ''' <summary>
    ''' Returns True once gConnectionString opens the database. Unless blnForce, a saved connection
    ''' string that opens is kept without asking. False when the user gives up (leaves a box empty).
    ''' </summary>
    Public Function CheckFirstTimeRun(ByVal blnForce As Boolean) As Boolean
        Dim csb As New SqlConnectionStringBuilder(clsAppconfigSettings.ReadSetting("ConnectionString"))
        If Not blnForce AndAlso csb.DataSource <> "" AndAlso ConnectToDatabase(csb.ConnectionString) Then
            gConnectionString = csb.ConnectionString
            Return True
        End If
        Do
            Dim strServer As String = InputBox("Database server:", "Database Settings", csb.DataSource)
            If strServer = "" Then Return False
            Dim strDatabase As String = InputBox("Database name:", "Database Settings", csb.InitialCatalog)
            If strDatabase = "" Then Return False
            csb.DataSource = strServer
            csb.InitialCatalog = strDatabase
        Loop Until ConnectToDatabase(csb.ConnectionString)
        clsAppconfigSettings.WriteSetting("ConnectionString", csb.ConnectionString)
        gConnectionString = csb.ConnectionString
        Return True
    End Function

End Module
