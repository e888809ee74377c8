' Stand-in for CrystalDecisions.CrystalReports.Engine: a report document that keeps the report file name, the text
' objects the program sets and the table it binds. The .rpt file itself is not read or rendered, so a missing file does
' not stop the report; Export writes the header fields and bound rows as a plain PDF, or the bound table as an Excel
' (XML Spreadsheet 2003) file.


Namespace CrystalDecisions.CrystalReports.Engine

    Public Class ReportDocument
        Inherits Component

        Public ReadOnly Property ReportDefinition As New ReportDefinition
        Public ReadOnly Property Subreports As New Subreports
        Public ReadOnly Property ExportOptions As New CrystalDecisions.Shared.ExportOptions
        Public ReadOnly Property FileName As String
        Public ReadOnly Property DataSource As DataTable

        Public Sub Load(ByVal filename As String)
            _FileName = filename
        End Sub

        Public Sub SetDataSource(ByVal dataTable As DataTable)
            _DataSource = dataTable
        End Sub

        ''' <summary>
        ''' Writes the report to ExportOptions.DestinationOptions.DiskFileName: as PDF pages of text (the header lines, then
        ''' the bound rows in columns) for PortableDocFormat, otherwise the bound table as an Excel (XML Spreadsheet 2003) file.
        ''' </summary>
        Public Sub Export()
            Dim strFile As String = ExportOptions.DestinationOptions.DiskFileName
            If ExportOptions.ExportFormatType = CrystalDecisions.Shared.ExportFormatType.PortableDocFormat Then
                ExportPdf(strFile)
            Else
                ExportSpreadsheet(strFile)
            End If
        End Sub

        ''' <summary>
        ''' The report's name (from its file) and its text objects, one "Name: text" line each.
        ''' </summary>
        Friend Function HeaderLines() As List(Of String)
            Dim lstLines As New List(Of String) From {Path.GetFileNameWithoutExtension(Replace(FileName, "\", "/"))}
            For Each obj As ReportObject In ReportDefinition.ReportObjects
                Dim txt As TextObject = TryCast(obj, TextObject)
                If txt IsNot Nothing Then lstLines.Add(Mid(txt.Name, If(txt.Name.StartsWith("txt"), 4, 1)) & ": " & txt.Text)
            Next
            Return lstLines
        End Function

        Private Sub ExportSpreadsheet(ByVal strFile As String)
            Using sw As New StreamWriter(strFile)
                sw.WriteLine("<?xml version=""1.0""?>")
                sw.WriteLine("<Workbook xmlns=""urn:schemas-microsoft-com:office:spreadsheet"" xmlns:ss=""urn:schemas-microsoft-com:office:spreadsheet"">")
                sw.WriteLine("<Worksheet ss:Name=""Sheet1""><Table>")
                sw.Write("<Row>")
                For Each col As DataColumn In DataSource.Columns
                    sw.Write("<Cell><Data ss:Type=""String"">" & SecurityElement.Escape(col.ColumnName) & "</Data></Cell>")
                Next
                sw.WriteLine("</Row>")
                For Each row As DataRow In DataSource.Rows
                    sw.Write("<Row>")
                    For Each value As Object In row.ItemArray
                        Dim tc As TypeCode = Type.GetTypeCode(value.GetType())
                        Dim strType As String = If(tc >= TypeCode.SByte AndAlso tc <= TypeCode.Decimal, "Number", "String")
                        sw.Write("<Cell><Data ss:Type=""" & strType & """>" & SecurityElement.Escape(Convert.ToString(value, CultureInfo.InvariantCulture)) & "</Data></Cell>")
                    Next
                    sw.WriteLine("</Row>")
                Next
                sw.WriteLine("</Table></Worksheet></Workbook>")
            End Using
        End Sub

        ''' <summary>
        ''' A plain PDF: A4 landscape pages of 9 pt Courier text, 48 lines a page, 140 characters a line.
        ''' </summary>
        Private Sub ExportPdf(ByVal strFile As String)
            Dim lstLines As List(Of String) = HeaderLines()
            lstLines.Add("")
            Dim aintWidth(DataSource.Columns.Count - 1) As Integer
            For Each col As DataColumn In DataSource.Columns
                aintWidth(col.Ordinal) = Math.Min(30, Math.Max(col.ColumnName.Length, DataSource.AsEnumerable().Select(Function(r) Convert.ToString(r(col)).Length).DefaultIfEmpty(0).Max()))
            Next
            Dim fnRow = Function(values As IEnumerable(Of String)) String.Join("  ", values.Select(Function(v, i) Left(v, aintWidth(i)).PadRight(aintWidth(i))))
            lstLines.Add(fnRow(DataSource.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName)))
            For Each row As DataRow In DataSource.Rows
                lstLines.Add(fnRow(row.ItemArray.Select(Function(v) Convert.ToString(v))))
            Next

            Dim enc As Encoding = Encoding.GetEncoding(28591)
            Dim lstObjects As New List(Of String) From {"<< /Type /Catalog /Pages 2 0 R >>", "", "<< /Type /Font /Subtype /Type1 /BaseFont /Courier >>"}
            Dim lstKids As New List(Of String)
            For intFirst As Integer = 0 To Math.Max(lstLines.Count - 1, 0) Step 48
                Dim sb As New StringBuilder("BT /F1 9 Tf 11 TL 30 560 Td")
                For Each strLine As String In lstLines.Skip(intFirst).Take(48)
                    sb.Append(" (" & Left(strLine, 140).Replace("\", "\\").Replace("(", "\(").Replace(")", "\)") & ") Tj T*")
                Next
                sb.Append(" ET")
                lstObjects.Add("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 842 595] /Resources << /Font << /F1 3 0 R >> >> /Contents " & (lstObjects.Count + 2) & " 0 R >>")
                lstKids.Add(lstObjects.Count & " 0 R")
                lstObjects.Add("<< /Length " & enc.GetByteCount(sb.ToString()) & " >>" & vbLf & "stream" & vbLf & sb.ToString() & vbLf & "endstream")
            Next
            lstObjects(1) = "<< /Type /Pages /Kids [" & String.Join(" ", lstKids) & "] /Count " & lstKids.Count & " >>"

            Dim sbPdf As New StringBuilder("%PDF-1.4" & vbLf)
            Dim lstOffsets As New List(Of Integer)
            For i As Integer = 0 To lstObjects.Count - 1
                lstOffsets.Add(enc.GetByteCount(sbPdf.ToString()))
                sbPdf.Append((i + 1) & " 0 obj" & vbLf & lstObjects(i) & vbLf & "endobj" & vbLf)
            Next
            Dim intXref As Integer = enc.GetByteCount(sbPdf.ToString())
            sbPdf.Append("xref" & vbLf & "0 " & (lstObjects.Count + 1) & vbLf & "0000000000 65535 f " & vbLf)
            For Each intOffset As Integer In lstOffsets
                sbPdf.Append(intOffset.ToString("0000000000") & " 00000 n " & vbLf)
            Next
            sbPdf.Append("trailer" & vbLf & "<< /Size " & (lstObjects.Count + 1) & " /Root 1 0 R >>" & vbLf & "startxref" & vbLf & intXref & vbLf & "%%EOF" & vbLf)
            File.WriteAllBytes(strFile, enc.GetBytes(sbPdf.ToString()))
        End Sub
    End Class

    Public Class ReportClass
        Inherits ReportDocument

        Public Overridable Property ResourceName As String
        Public Overridable Property FullResourceName As String
        Public Overridable Property NewGenerator As Boolean
    End Class

    Public Class ReportDefinition
        Public ReadOnly Property ReportObjects As New ReportObjects
        Public ReadOnly Property Sections As New Sections
    End Class

    Public Class ReportObject
        Public Property Name As String
    End Class

    Public Class TextObject
        Inherits ReportObject

        Public Property Text As String
    End Class

    ''' <summary>
    ''' The report's objects by name. With no .rpt read, a text object is made the first time the program asks for it.
    ''' </summary>
    Public Class ReportObjects
        Implements IEnumerable

        Private ReadOnly m_lstObjects As New List(Of ReportObject)

        Default Public ReadOnly Property Item(ByVal name As String) As ReportObject
            Get
                Dim obj As ReportObject = m_lstObjects.Find(Function(o) String.Equals(o.Name, name, StringComparison.OrdinalIgnoreCase))
                If obj Is Nothing Then
                    obj = New TextObject With {.Name = name}
                    m_lstObjects.Add(obj)
                End If
                Return obj
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_lstObjects.GetEnumerator()
        End Function
    End Class

    Public Class Section
    End Class

    ''' <summary>
    ''' The report's sections. None is known without the .rpt file.
    ''' </summary>
    Public Class Sections
        Inherits List(Of Section)
    End Class

    ''' <summary>
    ''' The report's subreports. None is known without the .rpt file.
    ''' </summary>
    Public Class Subreports
        Inherits List(Of ReportDocument)
    End Class

End Namespace
