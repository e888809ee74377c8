' Stand-in for Microsoft.Office.Interop.Excel (early bound, as frmImportData uses it): Workbooks.Open reads every
' sheet of the .xls/.xlsx file through ExcelDataReader, and Range hands out the cells of the active (first) sheet.


Namespace Microsoft.Office.Interop.Excel

    Public Class Application
        ''' <summary>
        ''' Stored but without effect in this stub, unlike Excel, where it shows or hides the
        ''' application window.
        ''' </summary>
        Public Property Visible As Boolean
        Public ReadOnly Property Workbooks As Workbooks
        Public Property Selection As Object

        Public Sub New()
            _Workbooks = New Workbooks(Me)
        End Sub

        Friend Property ActiveSheet As Worksheet

        ''' <summary>
        ''' A range of the active sheet given in A1 notation, e.g. "A1:S999".
        ''' </summary>
        Public ReadOnly Property Range(ByVal Cell1 As Object) As Range
            Get
                Dim astrCells() As String = CStr(Cell1).Split(":"c)
                Dim first As Range = Excel.Range.FromA1(ActiveSheet, astrCells(0))
                Dim last As Range = Excel.Range.FromA1(ActiveSheet, astrCells(astrCells.Length - 1))
                Return New Range(ActiveSheet, first.Row, first.Column, last.Row - first.Row + 1, last.Column - first.Column + 1)
            End Get
        End Property

        ''' <summary>
        ''' Only clears the active sheet and selection, whereas Excel's Quit shuts the whole Excel
        ''' application down.
        ''' </summary>
        Public Sub Quit()
            Workbooks.Close()
        End Sub
    End Class

    Public Class Workbooks
        Private ReadOnly m_app As Application

        Friend Sub New(ByVal app As Application)
            m_app = app
        End Sub

        Public Function Open(ByVal Filename As String) As Workbook
            Dim book As New Workbook
            Using stream As FileStream = File.Open(Filename, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                Using reader As IExcelDataReader = ExcelReaderFactory.CreateReader(stream)
                    Do
                        Dim sheet As New Worksheet With {.App = m_app}
                        While reader.Read()
                            Dim aobjRow(reader.FieldCount - 1) As Object
                            For i As Integer = 0 To reader.FieldCount - 1
                                aobjRow(i) = reader.GetValue(i)
                            Next
                            sheet.Rows.Add(aobjRow)
                        End While
                        book.Sheets.Add(sheet)
                    Loop While reader.NextResult()
                End Using
            End Using
            ' The first sheet always becomes active here, whereas Excel activates the sheet that
            ' was active when the workbook was saved.
            m_app.ActiveSheet = book.Sheets(0)
            Return book
        End Function

        Public Sub Close()
            m_app.ActiveSheet = Nothing
            m_app.Selection = Nothing
        End Sub
    End Class

    Public Class Workbook
        Friend ReadOnly Sheets As New List(Of Worksheet)

        Public ReadOnly Property Worksheets(ByVal Index As Object) As Worksheet
            Get
                Return Sheets(CInt(Index) - 1)
            End Get
        End Property
    End Class

    Public Class Worksheet
        Friend ReadOnly Rows As New List(Of Object())
        Friend App As Application

        ''' <summary>
        ''' The value of a cell, 1-based; Nothing when the cell is empty or outside the data.
        ''' </summary>
        Friend Function Cell(ByVal intRow As Integer, ByVal intColumn As Integer) As Object
            If intRow > Rows.Count OrElse intColumn > Rows(intRow - 1).Length Then Return Nothing
            Dim value As Object = Rows(intRow - 1)(intColumn - 1)
            If TypeOf value Is DBNull Then Return Nothing
            Return value
        End Function
    End Class

    Public Class Range
        Private ReadOnly m_sheet As Worksheet
        Friend ReadOnly Row, Column, RowCount, ColumnCount As Integer
        Private m_intCount As Integer

        Friend Sub New(ByVal sheet As Worksheet, ByVal intRow As Integer, ByVal intColumn As Integer, ByVal intRowCount As Integer, ByVal intColumnCount As Integer)
            m_sheet = sheet
            Row = intRow
            Column = intColumn
            RowCount = intRowCount
            ColumnCount = intColumnCount
            m_intCount = intRowCount * intColumnCount
        End Sub

        Friend Shared Function FromA1(ByVal sheet As Worksheet, ByVal strCell As String) As Range
            Dim intColumn As Integer = 0
            Dim i As Integer = 0
            While Char.IsLetter(strCell(i))
                intColumn = intColumn * 26 + (AscW(Char.ToUpperInvariant(strCell(i))) - AscW("A"c) + 1)
                i += 1
            End While
            Return New Range(sheet, CInt(strCell.Substring(i)), intColumn, 1, 1)
        End Function

        ''' <summary>
        ''' The cell at (row, column) counted from the range's top left cell, 1-based.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal RowIndex As Object, ByVal ColumnIndex As Object) As Range
            Get
                Return New Range(m_sheet, Row + CInt(RowIndex) - 1, Column + CInt(ColumnIndex) - 1, 1, 1)
            End Get
        End Property

        ''' <summary>
        ''' Only the top left cell's value comes back, even for a range of many cells, where Excel
        ''' returns a two-dimensional array of all the range's values.
        ''' </summary>
        Public ReadOnly Property Value As Object
            Get
                Return m_sheet.Cell(Row, Column)
            End Get
        End Property

        Public ReadOnly Property Rows As Range
            Get
                Return New Range(m_sheet, Row, Column, RowCount, ColumnCount) With {.m_intCount = RowCount}
            End Get
        End Property

        Public ReadOnly Property Columns As Range
            Get
                Return New Range(m_sheet, Row, Column, RowCount, ColumnCount) With {.m_intCount = ColumnCount}
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return m_intCount
            End Get
        End Property

        Public Sub [Select]()
            m_sheet.App.Selection = Me
        End Sub
    End Class

End Namespace
