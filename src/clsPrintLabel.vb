' Prints labels by exporting label data to a CSV file and then opening a label template for
' printing. Each public routine fetches a dataset from a data-access class and adds a Quantity
' column holding the same requested count on every row. It then writes that dataset to the CSV
' path read from the app settings, or to a fixed fallback path when the setting is null or empty.
' After the CSV is written, it asks the label object to open and print the given template. Job
' data is first reshaped by FormatData into a fixed five-column table.
Imports CyrofenInventoryBusinessFramework

Public Class clsPrintLabel
    ''' <summary>
    ''' Table 0 must exist or Tables(0) throws, and nothing here catches it, so such errors reach
    ''' the caller.
    ''' </summary>
    Public Shared Sub PrintJobLabel(ByVal lngJobID As Long, ByVal strLabelPath As String, ByVal intQty As Integer, Optional ByVal blnMultiplePrint As Boolean = False)
        Dim objLabel As New mdlGeneralBartender
        Dim ds As New DataSet
        Dim dsFilter As New DataSet
        dsFilter = clsDbiJob.GetDatasetPrintLabel(lngJobID)
        ds = FormatData(dsFilter)
        ' The added column has no type, so it holds strings: intQty 5 puts "5" in every row, and
        ' with zero rows nothing is set.
        ds.Tables(0).Columns.Add("Quantity")
        For i = 0 To ds.Tables(0).Rows.Count - 1
            ds.Tables(0).Rows(i)("Quantity") = intQty
        Next
        ' Job labels read their own setting key, csvJobLabelPath, which is separate from the
        ' csvLabelPath key used by the product routines.
        Dim csvfilelocation As String = clsAppconfigSettings.ReadSetting("csvJobLabelPath")
        Dim objFormat As clsCSVFormat
        If String.IsNullOrEmpty(csvfilelocation) Then
            objFormat = New clsCSVFormat(ds, "c:\Labels\csvJobLabel.csv")
        Else
            objFormat = New clsCSVFormat(ds, csvfilelocation)
        End If
        objFormat.writeData()
        ' DoEvents lets the UI thread process pending window messages before the template is
        ' opened.
        Application.DoEvents()
        Application.DoEvents()

        Application.DoEvents()

        ds.Dispose()

        objLabel.OpenLabelAndPrint(strLabelPath)

        ' CloseBartender runs only when blnMultiplePrint is True; otherwise the label object is
        ' not asked to close.
        If blnMultiplePrint = True Then
            objLabel.CloseBartender()
        End If
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Builds a new table with five string columns copied by name from table 0 of dsDetails, so any
    ''' other source columns are dropped; a missing source column throws ArgumentException, and
    ''' DBNull values are copied unchanged.
    ''' </summary>
    Private Shared Function FormatData(ByVal dsDetails As DataSet) As DataSet
        Dim ds As New DataSet
        Dim dr As DataRow
        Dim dt As New DataTable
        Dim strMessage As String = ""
        Dim dc As DataColumn
        dc = New DataColumn("JobNo", System.Type.GetType("System.String"))
        Dim dc1 As DataColumn
        dc1 = New DataColumn("JobDescription", System.Type.GetType("System.String"))
        Dim dc2 As DataColumn
        dc2 = New DataColumn("TaskNumber", System.Type.GetType("System.String"))

        Dim dc3 As DataColumn
        dc3 = New DataColumn("TaskDescription", System.Type.GetType("System.String"))
        Dim dc4 As DataColumn
        dc4 = New DataColumn("TaskOrder", System.Type.GetType("System.String"))
        dt.Columns.Add(dc)
        dt.Columns.Add(dc1)
        dt.Columns.Add(dc2)
        dt.Columns.Add(dc3)
        dt.Columns.Add(dc4)


        For i = 0 To dsDetails.Tables(0).Rows.Count - 1
            dr = dt.NewRow
            dr("JobNo") = dsDetails.Tables(0).Rows(i)("JobNo")
            dr("JobDescription") = dsDetails.Tables(0).Rows(i)("JobDescription")
            dr("TaskNumber") = dsDetails.Tables(0).Rows(i)("TaskNumber")
            dr("TaskDescription") = dsDetails.Tables(0).Rows(i)("TaskDescription")
            dr("TaskOrder") = dsDetails.Tables(0).Rows(i)("TaskOrder")

            dt.Rows.Add(dr)
        Next
        ds.Tables.Add(dt)
        Return ds
    End Function
    Public Shared Sub PrintProductLabel(ByVal lngItemID As Long, ByVal strLabelPath As String, ByVal intQty As Integer, ByVal blnIsItem As Boolean, Optional ByVal blnMultiplePrint As Boolean = False)
        Dim objLabel As New mdlGeneralBartender

        Dim ds As New DataSet
        ' blnIsItem picks the item query or the inventory query, and both are keyed by lngItemID.
        If blnIsItem Then
            ds = clsDbiItem.GetDatasetItemPrintLabel(lngItemID)
        Else
            ds = clsDbiItem.GetDatasetInventoryPrintLabel(lngItemID)
        End If

        ds.Tables(0).Columns.Add("Quantity")
        For i = 0 To ds.Tables(0).Rows.Count - 1
            ds.Tables(0).Rows(i)("Quantity") = intQty
        Next
        Dim csvfilelocation As String = clsAppconfigSettings.ReadSetting("csvLabelPath")
        Dim objFormat As clsCSVFormat
        If String.IsNullOrEmpty(csvfilelocation) Then
            objFormat = New clsCSVFormat(ds, "c:\labels\csvLabel.csv")
        Else
            objFormat = New clsCSVFormat(ds, csvfilelocation)
        End If
        objFormat.writeData()
        Application.DoEvents()
        Application.DoEvents()

        Application.DoEvents()

        ds.Dispose()

        objLabel.OpenLabelAndPrint(strLabelPath)

        If blnMultiplePrint = True Then
            objLabel.CloseBartender()
        End If
        Application.DoEvents()

    End Sub

    Public Shared Sub PrintProductSerial(ByVal strSerialNumber As String, ByVal strLabelPath As String, ByVal intQty As Integer, ByVal blnIsItem As Boolean, Optional ByVal blnMultiplePrint As Boolean = False)
        Dim objLabel As New mdlGeneralBartender

        Dim ds As New DataSet
        Try
            ' The literal "multiple" selects the overload with no serial argument instead of
            ' looking up a single serial.
            If strSerialNumber = "multiple" Then
                ds = clsDbiItem.GetDatasetItemSerialPrintLabel
            Else
                ds = clsDbiItem.GetDatasetItemSerialPrintLabel(strSerialNumber)
            End If
            ds.Tables(0).Columns.Add("Quantity")
            For i = 0 To ds.Tables(0).Rows.Count - 1
                ds.Tables(0).Rows(i)("Quantity") = intQty
            Next
            Dim csvfilelocation As String = clsAppconfigSettings.ReadSetting("csvLabelPath")
            Dim objFormat As clsCSVFormat
            If String.IsNullOrEmpty(csvfilelocation) Then
                objFormat = New clsCSVFormat(ds, "c:\labels\csvLabel.csv")
            Else
                objFormat = New clsCSVFormat(ds, csvfilelocation)
            End If
            objFormat.writeData()
            Application.DoEvents()
            Application.DoEvents()

            Application.DoEvents()

            ds.Dispose()

            ' The print status is updated before the template is opened, so it is already recorded
            ' if opening or printing then fails.
            clsDbiInventoryReceive.UpdatePrintStatus()
            objLabel.OpenLabelAndPrint(strLabelPath)

            If blnMultiplePrint = True Then
                objLabel.CloseBartender()
            End If
            Application.DoEvents()
        Catch ex As Exception
            MessageBox.Show("PrintProductSerial - " & ex.Message)
        End Try


    End Sub

End Class
