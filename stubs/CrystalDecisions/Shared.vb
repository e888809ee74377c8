' Stand-in for CrystalDecisions.Shared: the export settings the program fills in before ReportDocument.Export.

Namespace CrystalDecisions.Shared

    Public Enum ExportDestinationType
        DiskFile
    End Enum

    ''' <summary>
    ''' Only the two formats the program uses exist here, where the library has many more; an unset
    ''' ExportFormatType is ExcelRecord, which Export writes as a spreadsheet.
    ''' </summary>
    Public Enum ExportFormatType
        ExcelRecord
        PortableDocFormat
    End Enum

    Public Enum AreaSectionKind
        GroupHeader
    End Enum

    Public Class ExportOptions
        Public Property ExportDestinationType As ExportDestinationType
        Public Property ExportFormatType As ExportFormatType
        Public Property DestinationOptions As Object
        Public Property FormatOptions As Object
    End Class

    Public Class DiskFileDestinationOptions
        Public Property DiskFileName As String
    End Class

    Public Class PdfRtfWordFormatOptions
    End Class

    Public Class ExcelFormatOptions
        Public Property ExcelUseConstantColumnWidth As Boolean
        Public Property ExcelAreaGroupNumber As Integer
        Public Property ExcelAreaType As AreaSectionKind
    End Class

    Public Class RequestContext
    End Class

End Namespace
