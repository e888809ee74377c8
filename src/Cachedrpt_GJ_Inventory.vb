Imports System
Imports System.ComponentModel
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource

''' <summary>
''' Summary description for Cachedrpt_GJ_Inventory.
''' </summary>
<ToolboxBitmapAttribute(GetType(ExportOptions), "report.bmp")> _
Public Class Cachedrpt_GJ_Inventory
    Inherits Component
    Implements ICachedReport
    Public Sub New()
    End Sub
    ''' <summary>
    ''' The getter always returns True and the setter discards its value, so callers cannot turn
    ''' caching off through this property.
    ''' </summary>
    Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property
    ''' <summary>
    ''' Always False, and assignments are ignored.
    ''' </summary>
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property
    ''' <summary>
    ''' Fixed at the library default timeout, and a set value is ignored.
    ''' </summary>
    Public Overridable Property CacheTimeOut() As TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal value As TimeSpan)
        End Set
    End Property
    Public Overridable Function CreateReport() As ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        ' Each call builds a new report instance, and copying Site places it in the same container
        ' as this component.
        Dim rpt As ReportDocument = New rpt_GJ_Inventory
        rpt.Site = Me.Site
        Return rpt
    End Function
    Public Overridable Function GetCustomizedCacheKey(ByVal request As RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        'The key used for caching the report jobs in the ASP.Net cache
        'can be customized here, and returned. For example, you can enter
        'code here to return a key based on RecordSelectionFormula and other
        'properties of  the requestContext, such as ReportPath, ReportParameters,
        'etc... Returning a null or empty string will disable caching and the
        '8.5 Page Server will run the report for every request...
        Return Nothing
    End Function
End Class
