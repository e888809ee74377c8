Namespace My.Resources

    ''' <summary>
    ''' The program's images (menu, toolbar and explorer-bar icons), from My Project\Resources.resx.
    ''' </summary>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager
        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property AddNew() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AddNew", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property AssetAudit() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AssetAudit", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property AssetDispose() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AssetDispose", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property AssetIn() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AssetIn", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property AssetList() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AssetList", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property AssetMaintenance() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AssetMaintenance", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property AssetMove() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AssetMove", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property AssetOut() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AssetOut", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property AssetReport() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AssetReport", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property AssetSearch() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AssetSearch", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property AssetTypeReport() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AssetTypeReport", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Category() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Category", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CheckData() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CheckData", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Company() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Company", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CompanyInfo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CompanyInfo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CompanyReportOut() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CompanyReportOut", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Default1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Default1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Edit() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Edit", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Import() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Import", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Inventories() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Inventories", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Items() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Items", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Jobs() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Jobs", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property License() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("License", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Location() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Location", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property LocationReport() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LocationReport", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Lot() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Lot", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MYOB() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("MYOB", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Options() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Options", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PDA() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PDA", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Pallet() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Pallet", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PurchaseOrders() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PurchaseOrders", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Remove() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Remove", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Report() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Report", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SaleOrders() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SaleOrders", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Select1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Select1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SelectAdd() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SelectAdd", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SelectCheck() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SelectCheck", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SelectComplete() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SelectComplete", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SelectCopy() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SelectCopy", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SelectDelete() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SelectDelete", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SelectDollar() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SelectDollar", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SelectEdit() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SelectEdit", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SelectEmail() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SelectEmail", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SelectIn() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SelectIn", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SelectLogout() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SelectLogout", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SelectMYOB() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SelectMYOB", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SelectMove() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SelectMove", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SelectOut() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SelectOut", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SelectReport() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SelectReport", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SelectSave() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SelectSave", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SelectSearch() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SelectSearch", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SelectSynch() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SelectSynch", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Settings() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Settings", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Site() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Site", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SyncOk() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SyncOk", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property System() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("System", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property UserReport() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("UserReport", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property UserReportOut() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("UserReportOut", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Users() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Users", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property dollar() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("dollar", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property excel() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("excel", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

    End Module

End Namespace
