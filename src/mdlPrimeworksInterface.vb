Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.IO
Imports System.Data.OleDb
Imports OpenNETCF.Desktop.Communication
Imports Primeworks.DesktopSqlCe

Module mdlPrimeworksInterface

#Region " Connections "
    Public Function openSqlCeConnection(ByVal strConn As String)
        Dim sqlceL As License
        Dim sqlceConn As SqlCeConnection

        sqlceConn = Nothing
        Try
            'licensing
            sqlceL = New License("YOUR_LICENSEE_NAME", "YOUR_LICENSE_KEY")
            'create connection
            sqlceConn = New SqlCeConnection(strConn)
            sqlceConn.License = sqlceL
            sqlceConn.Open()
        Catch ex As RAPIException
            MsgBox("RAPIException - openSqlCeConnection() : " & ex.Message)
        Catch ex As SqlCeException
            MsgBox("SqlCeException - openSqlCeConnection() : " & ex.Message)
        Catch ex As Exception
            If Not x_rapi.Connected Then x_rapi.Connect()
            ' close the sql CE object
            Try
                sqlceConn.Close()
                Threading.Thread.Sleep(gintDelay)
                'licensing
                sqlceL = New License("YOUR_LICENSEE_NAME", "YOUR_LICENSE_KEY")
                'create connection
                sqlceConn = New SqlCeConnection(strConn)
                sqlceConn.License = sqlceL
                sqlceConn.Open()

            Catch z As Exception
                Throw z
            End Try
        End Try

        Return sqlceConn

    End Function

    Public Function closeSqlCeConnection(ByRef sqlCeConn As SqlCeConnection)
        Try
            sqlCeConn.Close()
            sqlCeConn.Dispose()
            Threading.Thread.Sleep(gintDelay)
        Catch ex As Exception
            MsgBox("closeSqlCeConnection() : " & ex.Message)
        End Try

        Return sqlCeConn

    End Function
#End Region

#Region "Select Statements"
    Public Function readTable(ByRef sqlCeConn As SqlCeConnection, ByVal tableName As String) As DataSet
        Dim dataAdapter As SqlCeDataAdapter
        Dim database As SqlCeDatabase
        Dim ds As New DataSet
        Try
            database = sqlCeConn.SqlCeDatabase
            database.LoadSchema()
            'load data into dataset
            ds = New DataSet
            dataAdapter = New SqlCeDataAdapter("SELECT * FROM " & tableName, sqlCeConn)
            dataAdapter.Fill(ds, tableName)
        Catch ex As Exception
            MsgBox("readTable() : " & ex.Message)
        End Try
        Return ds
    End Function

    Public Function clearTable(ByRef sqlCeConn As SqlCeConnection, ByVal tableName As String) As DataSet
        Dim ds As New DataSet
        Dim sqlCeCmd As SqlCeCommand = Nothing
        Try
            sqlCeCmd = New SqlCeCommand
            sqlCeCmd.CommandText = "DELETE FROM " & tableName
            sqlCeCmd.Connection = sqlCeConn
            sqlCeCmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox("readTable() : " & ex.Message)
        End Try
        Return ds
    End Function

    Public Function executeNonQuery(ByRef sqlceConn As SqlCeConnection, ByVal strSql As String) As Boolean
        Dim blnResult As Boolean = True
        Dim sqlceCmd As SqlCeCommand = Nothing

        Try
            sqlceCmd = New SqlCeCommand
            sqlceCmd.CommandText = strSql
            sqlceCmd.Connection = sqlceConn
            sqlceCmd.ExecuteNonQuery()
        Catch ex As Exception
            blnResult = False
            MsgBox("executeNonQuery() : " & ex.Message)
        Finally
            sqlceCmd.Dispose()
        End Try

        Return blnResult
    End Function

    Public Function executeScalar(ByRef sqlceConn As SqlCeConnection, ByVal strsql As String)
        Dim scalar As New Object
        Dim sqlceCmd As SqlCeCommand = Nothing

        scalar = Nothing
        sqlceCmd = Nothing
        Try
            sqlceCmd = New SqlCeCommand
            sqlceCmd.CommandText = strsql
            sqlceCmd.Connection = sqlceConn
            scalar = sqlceCmd.ExecuteScalar
        Catch ex As Exception
            MsgBox("executeScalar() : " & ex.Message)
        End Try

        Return scalar

    End Function


    Public Function returnDataset(ByRef sqlCeConn As SqlCeConnection, ByVal strSql As String) As DataSet
        Dim dataAdapter As SqlCeDataAdapter
        Dim database As SqlCeDatabase
        Dim dsTable As New DataSet("Table")

        Try
            database = sqlCeConn.SqlCeDatabase
            database.LoadSchema()
            'load data into dataset
            dsTable = New DataSet
            dataAdapter = New SqlCeDataAdapter(strSql, sqlCeConn)
            dataAdapter.Fill(dsTable, "Table")
        Catch ex As Exception
            MsgBox("readTable() : " & ex.Message)
        End Try

        Return dsTable

    End Function

#End Region

    Public Function checkDatabaseExists(ByVal strConn As String) As Boolean
        Dim exists As Boolean = False
        Dim strCN() As String
        Dim strDS As String

        Try
            strCN = Split(strConn, "=")
            strDS = strCN(1)
            'check for file
            If x_rapi.DeviceFileExists(strDS) Then    ' If strPath exists on the device.
                exists = True
            End If
        Catch ex As Exception
            MsgBox("checkDatabaseExists() : " & ex.Message)
        End Try
        Return exists
    End Function

    Public Sub FillDeviceDatabase(ByVal strSQLConnectionString As String, ByVal strSQLCEConnectionString As String, ByVal strDeviceTable As String, ByVal strSQLQuery As String)
        Dim sqlceL As New License("YOUR_LICENSEE_NAME", "YOUR_LICENSE_KEY") ' DesktopSqlCe license.
        Dim sqlceConn As SqlCeConnection = Nothing ' To hold the connection to the handheld.
        Dim db As SqlCeDatabase = Nothing ' To hold the open database.
        Dim sqlceInsert As SqlCeBatchInsert = Nothing ' To hold the BatchInsert object.
        Dim cnRemLogistics As SqlConnection = Nothing 'To hold the Connection to remote database.
        Dim sqlcomGetData As SqlCommand = Nothing 'To hold the Command connection
        Dim rdrDeviceTableData As SqlDataReader = Nothing 'To hold the reader

        Try
            sqlceConn = New SqlCeConnection(strSQLCEConnectionString) 'creating connection local ceDatabase
            sqlceConn.License = sqlceL
            sqlceConn.Open()

            db = sqlceConn.SqlCeDatabase 'creating connection local database for batching
            db.Open()

            'batch insert assignment
            sqlceInsert = New SqlCeBatchInsert(db)
            sqlceInsert.Open(strDeviceTable)

            'Create SQL connection and open it.
            cnRemLogistics = New SqlConnection(strSQLConnectionString)
            cnRemLogistics.Open()

            'get data and insert using SqlDataReader
            sqlcomGetData = New SqlCommand(strSQLQuery, cnRemLogistics)
            rdrDeviceTableData = sqlcomGetData.ExecuteReader

            ' Execute batching operation.
            sqlceInsert.Execute(rdrDeviceTableData)

        Catch ex As SqlCeException
            MessageBox.Show(ex.Message, "SQLCE Exception") ' Handle SQL Server Compact exceptions.
        Catch ex As SqlException
            MessageBox.Show(ex.Message, "SQL Exception") ' Handle SQL Server exceptions.
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Exception") ' Handle "normal" exceptions.
        Finally
            ' Clean up by disposing/closing all objects.
            If sqlceInsert IsNot Nothing Then sqlceInsert.Dispose()
            If db IsNot Nothing Then db.Close()
            If sqlceConn IsNot Nothing Then
                sqlceConn.Close()
                sqlceConn.Dispose()
            End If
            If rdrDeviceTableData IsNot Nothing Then rdrDeviceTableData.Close()
            If sqlcomGetData IsNot Nothing Then sqlcomGetData.Dispose()
            If cnRemLogistics IsNot Nothing Then
                cnRemLogistics.Close()
                cnRemLogistics.Dispose()
            End If
        End Try
    End Sub

    Public Sub SQLCEExecuteNonQuery(ByVal strConnectionString As String, ByVal strQuery As String)
        Dim sqlceL As License ' DesktopSqlCe license.
        Dim sqlceConn As SqlCeConnection = Nothing ' To hold the connection to the handheld.
        Dim sqlceCmd As SqlCeCommand = Nothing 'To hold command for ExecuteNonQuery to handheld.

        Try
            sqlceL = New License("YOUR_LICENSEE_NAME", "YOUR_LICENSE_KEY") ' License the DLL.
            sqlceConn = New SqlCeConnection(strConnectionString)
            sqlceConn.License = sqlceL
            sqlceConn.Open()

            sqlceCmd = New SqlCeCommand(strQuery, sqlceConn)
            sqlceCmd.ExecuteNonQuery()
        Catch ex As SqlCeException
            MessageBox.Show(ex.Message, "SQLCE Exception") ' Handle SQL Server Compact exceptions.
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Exception") ' Handle System exceptions.
        Finally
            If sqlceCmd IsNot Nothing Then sqlceCmd.Dispose()
            If sqlceConn IsNot Nothing Then sqlceConn.Close()
        End Try
    End Sub

End Module
