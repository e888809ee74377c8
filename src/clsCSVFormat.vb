''' <summary>
''' Writes the first table of a DataSet as the CSV file that a BarTender label reads: a line of column names, then one
''' line per row, every field in double quotes. The file is replaced each time.
''' </summary>
Public Class clsCSVFormat

    Private ReadOnly m_ds As DataSet
    Private ReadOnly m_strFileName As String

    Public Sub New(ByVal ds As DataSet, ByVal strFileName As String)
        m_ds = ds
        m_strFileName = strFileName
    End Sub

    Public Sub writeData()
        Dim dt As DataTable = m_ds.Tables(0)
        Using sw As New IO.StreamWriter(m_strFileName, False)
            sw.WriteLine(String.Join(",", dt.Columns.Cast(Of DataColumn).Select(Function(dc) Quote(dc.ColumnName))))
            For Each dr As DataRow In dt.Rows
                sw.WriteLine(String.Join(",", dr.ItemArray.Select(Function(value) Quote(Convert.ToString(value)))))
            Next
        End Using
    End Sub

    Private Shared Function Quote(ByVal strValue As String) As String
        Return """" & strValue.Replace("""", """""") & """"
    End Function

End Class
