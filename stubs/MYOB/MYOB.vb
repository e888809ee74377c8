' Stand-in for MYOB (the accounting program): "MYOB.exe <company file>" makes the company file from Company.sql when it
' is missing, then lists what it holds: the cards, and the invoice and purchase lines the program has written to it.
' It opens the file the way the program does, through the ODBC driver "MYOB ODBC" (see odbcinst.ini beside it).


Module MYOB

    Function Main(ByVal args As String()) As Integer
        If args.Length <> 1 Then
            Console.Error.WriteLine("Usage: MYOB.exe <company file>")
            Return 2
        End If

        Dim blnNew As Boolean = Not File.Exists(args(0))
        Using cn As New OdbcConnection("Driver={MYOB ODBC};DATABASE=" & args(0))
            cn.Open()
            If blnNew Then
                For Each strStatement As String In File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Company.sql")).Split(";"c)
                    If strStatement.Trim() <> "" Then Call New OdbcCommand(strStatement, cn).ExecuteNonQuery()
                Next
                Console.WriteLine("Made the company file " & args(0))
            End If

            For Each strTable As String In {"Customers", "Suppliers", "Employees", "Sales", "Purchases"}
                Dim dt As New DataTable
                Call New OdbcDataAdapter("SELECT * FROM " & strTable, cn).Fill(dt)
                Console.WriteLine(strTable & ": " & dt.Rows.Count)
                For Each dr As DataRow In dt.Rows
                    Console.WriteLine("  " & String.Join(" | ", dr.ItemArray))
                Next
            Next
        End Using
        Return 0
    End Function

End Module
