Imports System.Windows.Forms
Imports Infragistics.Win.UltraWinExplorerBar
Imports Infragistics.Win.Misc

''' <summary>
''' Module members are implicitly shared, so each public field here is a single program-wide value
''' that any code in the project can read or overwrite without qualification; it keeps its last
''' value until reassigned or the process ends.
''' </summary>
Module mdlFormsVariables
    ''' <summary>
    ''' Every splitter size starts at 0, so reading one before anything assigns it yields 0 rather
    ''' than a real distance.
    ''' </summary>
    Public g_intMainParentSplitterSize1 As Integer = 0
    ''' <summary>
    ''' Views with two sizes keep them as numbered pairs (Size1, Size2), the stocktake entries run
    ''' to Size3, and lookup views such as privilege or tax have only Size1.
    ''' </summary>
    Public g_intItemsViewSplitterSize1 As Integer = 0
    Public g_intItemsViewSplitterSize2 As Integer = 0
    Public g_intInventoryViewSplitterSize1 As Integer = 0
    Public g_intInventoryViewSplitterSize2 As Integer = 0
    Public g_intPurchaseOrdersViewSplitterSize1 As Integer = 0
    Public g_intPurchaseOrdersViewSplitterSize2 As Integer = 0
    Public g_intSaleOrdersViewSplitterSize1 As Integer = 0
    Public g_intSaleOrdersViewSplitterSize2 As Integer = 0
    Public g_intJobsViewSplitterSize1 As Integer = 0
    Public g_intJobsViewSplitterSize2 As Integer = 0
    Public g_intConfigurationViewSplitterSize1 As Integer = 0
    Public g_intConfigurationViewSplitterSize2 As Integer = 0
    Public g_intUsersViewSplitterSize1 As Integer = 0
    Public g_intUsersViewSplitterSize2 As Integer = 0
    Public g_intCompanyViewSplitterSize1 As Integer = 0
    Public g_intCompanyViewSplitterSize2 As Integer = 0
    Public g_intLocationViewSplitterSize1 As Integer = 0
    Public g_intLocationViewSplitterSize2 As Integer = 0
    Public g_intPrivilegeViewSplitterSize1 As Integer = 0
    Public g_intSalutationViewSplitterSize1 As Integer = 0
    Public g_intCompanyTypeViewSplitterSize1 As Integer = 0
    Public g_intCategoryViewSplitterSize1 As Integer = 0
    Public g_intDepartmentViewSplitterSize1 As Integer = 0
    Public g_intTaxViewSplitterSize1 As Integer = 0
    Public g_intSiteViewSplitterSize1 As Integer = 0
    Public g_intPalletViewSplitterSize1 As Integer = 0
    Public g_intLotViewSplitterSize1 As Integer = 0
    Public g_intUserParentSplitterSize1 As Integer = 0
    Public g_intUserParentSplitterSize2 As Integer = 0
    Public g_intTimeSheetViewSplitterSize1 As Integer = 0
    Public g_intTimeSheetViewSplitterSize2 As Integer = 0
    Public g_intStocktakeSplitterSize1 As Integer = 0
    Public g_intStocktakeSplitterSize2 As Integer = 0
    Public g_intStocktakeSplitterSize3 As Integer = 0
    ''' <summary>
    ''' Starts as an empty string rather than Nothing, so comparisons and concatenation need no null
    ''' check.
    ''' </summary>
    Public g_strPurchaseOrderItemSelect As String = ""
End Module
