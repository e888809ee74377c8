''' <summary>
''' The program's link to MYOB. MYOB is read and written with SQL over ODBC (driver "MYOB ODBC") against the company
''' file set in the configuration (MYOBDatabase, MYOBExecutable, MYOBUser, MYOBPassword, MYOBAccountNo, saved by
''' frmMYOBConnectionSetup). Whether a job has been sent to MYOB is kept on iJob in the program's own database.
''' </summary>
Public Class clsMYOBInterface

    Private ReadOnly m_strConnectionString As String
    Private m_strDatabase, m_strExecutable, m_strUser, m_strPassword, m_strAccountNo As String

    Public Sub New()
    End Sub

    ''' <param name="blnReadSettings">True reads the MYOB connection settings from the configuration now.</param>
    ''' <param name="strConnectionString">The program's database, for the job data.</param>
    Public Sub New(ByVal blnReadSettings As Boolean, ByVal strConnectionString As String)
        m_strConnectionString = strConnectionString
        If blnReadSettings Then
            m_strDatabase = clsDatabaseFunctions.ConfigurationGetValue("MYOBDatabase")
            m_strExecutable = clsDatabaseFunctions.ConfigurationGetValue("MYOBExecutable")
            m_strUser = clsDatabaseFunctions.ConfigurationGetValue("MYOBUser")
            m_strPassword = clsDatabaseFunctions.ConfigurationGetValue("MYOBPassword")
            m_strAccountNo = clsDatabaseFunctions.ConfigurationGetValue("MYOBAccountNo")
        End If
    End Sub

    Private Function OpenCompanyFile() As Odbc.OdbcConnection
        If Not IO.File.Exists(m_strDatabase) Then Throw New IO.FileNotFoundException("The MYOB company file was not found: " & m_strDatabase)
        Dim cn As New Odbc.OdbcConnection("Driver={MYOB ODBC};DATABASE=" & m_strDatabase & ";HOST_EXE_PATH=" & m_strExecutable & ";UID=" & m_strUser & ";PWD=" & m_strPassword)
        cn.Open()
        Return cn
    End Function

    ''' <summary>
    ''' Runs a query against the company file. On failure the dataset is empty and strError holds the message;
    ''' otherwise strError is "".
    ''' </summary>
    Public Function GetMYOBDataset(ByVal strSQL As String, ByRef strError As String) As DataSet
        Dim ds As New DataSet
        strError = ""
        Try
            Using cn As Odbc.OdbcConnection = OpenCompanyFile()
                Dim da As New Odbc.OdbcDataAdapter(strSQL, cn)
                da.Fill(ds)
            End Using
        Catch ex As Exception
            strError = ex.Message
        End Try
        Return ds
    End Function

    ''' <summary>
    ''' Reads MYOB's customer cards and adds each one the program does not have yet as a Customer company. Returns the
    ''' cards read.
    ''' </summary>
    Public Function ImportCustomerFromMYOB() As DataSet
        Dim strError As String = ""
        Dim ds As DataSet = GetMYOBDataset("SELECT Customers.CardRecordID, Customers.CardIdentification, Customers.Name, Address.Street, Address.City, " & _
                                           "Address.State, Address.Postcode, Address.Phone1 FROM Customers LEFT OUTER JOIN Address ON " & _
                                           "Customers.CardRecordID = Address.CardRecordID AND Address.Location = 1 ORDER BY Customers.Name", strError)
        If strError <> "" Then Throw New Exception(strError)

        For Each dr As DataRow In ds.Tables(0).Rows
            If clsDatabaseFunctions.CompanyGetIDByName(dr("Name"), "Customer") = 0 Then
                clsDatabaseFunctions.CompanyInsert(dr("CardIdentification").ToString(), dr("Name"), "", True, dr("Name") & " - imported from MYOB on " & Date.Now(), _
                                                   clsDatabaseFunctions.CompanyTypeGetIDByName("Customer"), "")
            End If
        Next
        Return ds
    End Function

    ''' <summary>
    ''' Sends the job gJobID to MYOB as an invoice to the customer card of that name: one sale line per job item, at the
    ''' item's effective sale price, on the income account MYOBAccountNo. A customer with no card in MYOB is an error.
    ''' </summary>
    Public Sub CreateInvoice(ByVal strCustomerName As String, ByVal strContactName As String, ByVal blnTaxInclusive As Boolean)
        Dim dsJob As New DataSet
        Using cnn As New SqlClient.SqlConnection(m_strConnectionString)
            Dim cmd As New SqlClient.SqlCommand("SELECT iJob.JobNo, iJob.JobOrderNumber, iItem.ItemNo, iItem.ItemDescription, iJobItem.JobItemQty, iItemPrice.ItemSalePrice " & _
                                               "FROM iJob INNER JOIN iJobItem ON iJob.JobID = iJobItem.JobID INNER JOIN iItem ON iJobItem.ItemID = iItem.ItemID " & _
                                               "LEFT OUTER JOIN iItemPrice ON iItem.ItemID = iItemPrice.ItemID AND iItemPrice.ItemPriceEffective = @ItemPriceEffective " & _
                                               "WHERE (iJob.JobID = @JobID)", cnn)
            cmd.Parameters.AddWithValue("@ItemPriceEffective", True)
            cmd.Parameters.AddWithValue("@JobID", gJobID)
            Dim da As New SqlClient.SqlDataAdapter(cmd)
            da.Fill(dsJob)
        End Using

        Using cn As Odbc.OdbcConnection = OpenCompanyFile()
            Dim cmdCard As New Odbc.OdbcCommand("SELECT CardRecordID FROM Customers WHERE Name = ?", cn)
            cmdCard.Parameters.AddWithValue("@Name", strCustomerName)
            Dim objCardRecordID As Object = cmdCard.ExecuteScalar()
            If objCardRecordID Is Nothing Then Throw New Exception("MYOB has no customer card named " & strCustomerName & ".")

            For Each dr As DataRow In dsJob.Tables(0).Rows
                Dim cmdSale As New Odbc.OdbcCommand("INSERT INTO Sales (InvoiceDate, CardRecordID, CustomerName, ContactName, JobNumber, CustomerPONumber, " & _
                                                    "ItemNumber, Description, Quantity, UnitPrice, TaxInclusive, AccountNumber) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)", cn)
                With cmdSale.Parameters
                    .AddWithValue("@InvoiceDate", Format(Date.Today, "yyyy-MM-dd"))
                    .AddWithValue("@CardRecordID", objCardRecordID)
                    .AddWithValue("@CustomerName", strCustomerName)
                    .AddWithValue("@ContactName", strContactName)
                    .AddWithValue("@JobNumber", dr("JobNo").ToString())
                    .AddWithValue("@CustomerPONumber", dr("JobOrderNumber").ToString())
                    .AddWithValue("@ItemNumber", dr("ItemNo").ToString())
                    .AddWithValue("@Description", dr("ItemDescription").ToString())
                    .AddWithValue("@Quantity", If(IsDBNull(dr("JobItemQty")), 0.0, CDbl(dr("JobItemQty"))))
                    .AddWithValue("@UnitPrice", If(IsDBNull(dr("ItemSalePrice")), 0.0, CDbl(dr("ItemSalePrice"))))
                    .AddWithValue("@TaxInclusive", If(blnTaxInclusive, 1, 0))
                    .AddWithValue("@AccountNumber", m_strAccountNo)
                End With
                cmdSale.ExecuteNonQuery()
            Next
        End Using
    End Sub

    ''' <summary>
    ''' True when the job is already marked as sent to MYOB.
    ''' </summary>
    Public Function CheckSetToMYOB(ByVal lngJobID As Long) As Boolean
        Using cnn As New SqlClient.SqlConnection(m_strConnectionString)
            Dim cmd As New SqlClient.SqlCommand("SELECT JobIsSentToMYOB FROM iJob WHERE (JobID = @JobID)", cnn)
            cmd.Parameters.AddWithValue("@JobID", lngJobID)
            cnn.Open()
            Dim objSent As Object = cmd.ExecuteScalar()
            Return objSent IsNot Nothing AndAlso Not IsDBNull(objSent) AndAlso CBool(objSent)
        End Using
    End Function

    ''' <summary>
    ''' Marks the job as sent to MYOB today.
    ''' </summary>
    Public Sub MarkedSetToMYOB(ByVal lngJobID As Long)
        Using cnn As New SqlClient.SqlConnection(m_strConnectionString)
            Dim cmd As New SqlClient.SqlCommand("UPDATE iJob SET JobIsSentToMYOB = @JobIsSentToMYOB, JobSentToMYOBDate = @JobSentToMYOBDate WHERE (JobID = @JobID)", cnn)
            cmd.Parameters.AddWithValue("@JobIsSentToMYOB", True)
            cmd.Parameters.AddWithValue("@JobSentToMYOBDate", Date.Now)
            cmd.Parameters.AddWithValue("@JobID", lngJobID)
            cnn.Open()
            cmd.ExecuteNonQuery()
        End Using
    End Sub

End Class
