Imports CyrofenInventoryManager.CyrofenInventoryManager
Partial Public Class frmMainParent
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles the parent's Resize event. It keeps the open list screen in step with the parent's
    ''' window state and fits that screen's grid and navigation bar to the parent's height. It runs
    ''' on every resize, including each step of a drag.
    ''' </summary>
    Private Sub frmMainParent_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' frm holds the open child screen. With none open there is nothing to fit.
        If frm Is Nothing Then Exit Sub

        ' Both branches size the grid the same way. They differ only in the window state handed to
        ' the child.
        If Me.WindowState = FormWindowState.Maximized Then

            ' The child's state is set before the grid is sized, so the explicit height below is
            ' applied after any layout the state change causes.
            frm.WindowState = FormWindowState.Maximized

            ' Matching is by exact runtime type, so a subclass of one of these screens matches no
            ' branch. An unmatched screen only has its window state changed. A new screen has to
            ' be added to both branches.
            If frm.GetType Is My.Forms.frmInventoryView.GetType Then

                ' Only the height changes. The grid keeps its current width.
                Dim gridSize As Size = CType(frm, frmInventoryView).dg.Size
                ' Size here is the parent's outer size, not the child's. Grid height is parent
                ' height minus the filter group box minus a fixed 130 margin. For example, a
                ' parent of 800 with a box of 150 gives 800 - 150 - 130 = 520. Screens with a
                ' filter box above the grid subtract it, and the rest subtract 130 only.
                Dim tmpgridsize As New Size(gridSize.Width, Size.Height - CType(frm, frmInventoryView).UltraGroupBox2.Height - 130)
                ' This must run before the navigation bar is placed, because the bar's position
                ' reads the new grid height.
                CType(frm, frmInventoryView).dg.Size = tmpgridsize
                ' The navigation bar sits 5 pixels under the grid's bottom edge, lined up with the
                ' grid's left edge. For example, a grid at Y 100 with height 520 puts the bar at Y
                ' 625.
                CType(frm, frmInventoryView).gridNav.Location = New Point(CType(frm, frmInventoryView).dg.Location.X, CType(frm, frmInventoryView).dg.Location.Y + CType(frm, frmInventoryView).dg.Height + 5)

            ElseIf frm.GetType Is My.Forms.frmItemsView.GetType Then

                ' For the items screen the steps mirror the inventory screen: keep the grid's
                ' current width, subtract this screen's UltraGroupBox2 height and the 130 margin
                ' from the parent height, then place the navigation bar. Each CType cast holds
                ' because the exact-type test on the ElseIf just matched.
                Dim gridSize As Size = CType(frm, frmItemsView).dg.Size
                Dim tmpgridsize As New Size(gridSize.Width, Size.Height - CType(frm, frmItemsView).UltraGroupBox2.Height - 130)
                CType(frm, frmItemsView).dg.Size = tmpgridsize
                ' The bar's Y reads dg.Height after the assignment on the line before, so it uses
                ' the new height. For example, a parent of 700 and a box of 120 give a grid of
                ' 450, and a grid at Y 90 puts the bar at 90 + 450 + 5 = 545.
                CType(frm, frmItemsView).gridNav.Location = New Point(CType(frm, frmItemsView).dg.Location.X, CType(frm, frmItemsView).dg.Location.Y + CType(frm, frmItemsView).dg.Height + 5)

            ElseIf frm.GetType Is My.Forms.frmPurchaseOrdersView.GetType Then

                ' Purchase orders use the same UltraGroupBox2 formula as inventory and items, so
                ' these screens keep the same 130 margin below their filter box at any parent
                ' height.
                Dim gridSize As Size = CType(frm, frmPurchaseOrdersView).dg.Size
                Dim tmpgridsize As New Size(gridSize.Width, Size.Height - CType(frm, frmPurchaseOrdersView).UltraGroupBox2.Height - 130)
                CType(frm, frmPurchaseOrdersView).dg.Size = tmpgridsize
                ' The bar's location is rebuilt as a new Point from the grid, not shifted from
                ' where it was. Any earlier offset of the bar is replaced on each resize.
                CType(frm, frmPurchaseOrdersView).gridNav.Location = New Point(CType(frm, frmPurchaseOrdersView).dg.Location.X, CType(frm, frmPurchaseOrdersView).dg.Location.Y + CType(frm, frmPurchaseOrdersView).dg.Height + 5)

            ElseIf frm.GetType Is My.Forms.frmJobsView.GetType Then

                ' The jobs screen also subtracts UltraGroupBox2. The width copied from
                ' gridSize.Width is whatever the grid had before this event, so a width set
                ' elsewhere carries through unchanged.
                Dim gridSize As Size = CType(frm, frmJobsView).dg.Size
                Dim tmpgridsize As New Size(gridSize.Width, Size.Height - CType(frm, frmJobsView).UltraGroupBox2.Height - 130)
                CType(frm, frmJobsView).dg.Size = tmpgridsize
                ' Nothing here moves the grid itself. dg.Location stays where it was, and only the
                ' bar follows the grid's new bottom edge.
                CType(frm, frmJobsView).gridNav.Location = New Point(CType(frm, frmJobsView).dg.Location.X, CType(frm, frmJobsView).dg.Location.Y + CType(frm, frmJobsView).dg.Height + 5)

            ElseIf frm.GetType Is My.Forms.frmUsersView.GetType Then

                ' As with the other screens, the width comes from the grid before resizing. Only
                ' the control used for the filter box differs on the users screen.
                Dim gridSize As Size = CType(frm, frmUsersView).dg.Size
                ' This screen's filter box is GroupBox2 rather than UltraGroupBox2, so its height
                ' comes from that control.
                Dim tmpgridsize As New Size(gridSize.Width, Size.Height - CType(frm, frmUsersView).GroupBox2.Height - 130)
                CType(frm, frmUsersView).dg.Size = tmpgridsize
                ' With a GroupBox2 of 100 and a parent of 800, the grid becomes 800 - 100 - 130 =
                ' 570. A grid at Y 120 then puts the bar at 120 + 570 + 5 = 695.
                CType(frm, frmUsersView).gridNav.Location = New Point(CType(frm, frmUsersView).dg.Location.X, CType(frm, frmUsersView).dg.Location.Y + CType(frm, frmUsersView).dg.Height + 5)

            ElseIf frm.GetType Is My.Forms.frmTaxView.GetType Then

                ' The tax screen is the first with no filter box subtracted. At the same parent
                ' height its grid is taller than a filter screen's grid by exactly that box's
                ' height.
                Dim gridSize As Size = CType(frm, frmTaxView).dg.Size
                ' No box is subtracted for this screen, so the grid takes the parent height minus
                ' 130. For example, 800 - 130 = 670.
                Dim tmpgridsize As New Size(gridSize.Width, Size.Height - 130)
                CType(frm, frmTaxView).dg.Size = tmpgridsize
                ' The 5-pixel gap is the same for screens with and without a filter box, so the
                ' bar sits the same distance under the grid on each.
                CType(frm, frmTaxView).gridNav.Location = New Point(CType(frm, frmTaxView).dg.Location.X, CType(frm, frmTaxView).dg.Location.Y + CType(frm, frmTaxView).dg.Height + 5)

            ElseIf frm.GetType Is My.Forms.frmSiteView.GetType Then

                ' The site screen follows the no-box formula. For example, a parent of 600 gives
                ' 600 - 130 = 470 for the grid.
                Dim gridSize As Size = CType(frm, frmSiteView).dg.Size
                Dim tmpgridsize As New Size(gridSize.Width, Size.Height - 130)
                CType(frm, frmSiteView).dg.Size = tmpgridsize
                CType(frm, frmSiteView).gridNav.Location = New Point(CType(frm, frmSiteView).dg.Location.X, CType(frm, frmSiteView).dg.Location.Y + CType(frm, frmSiteView).dg.Height + 5)

            ElseIf frm.GetType Is My.Forms.frmSalutationView.GetType Then

                ' The salutation screen also has no box term, so its grid height depends only on
                ' the parent height.
                Dim gridSize As Size = CType(frm, frmSalutationView).dg.Size
                Dim tmpgridsize As New Size(gridSize.Width, Size.Height - 130)
                CType(frm, frmSalutationView).dg.Size = tmpgridsize
                ' With a parent of 600 the grid is 470 high. A grid at Y 40 then puts the bar at
                ' 40 + 470 + 5 = 515.
                CType(frm, frmSalutationView).gridNav.Location = New Point(CType(frm, frmSalutationView).dg.Location.X, CType(frm, frmSalutationView).dg.Location.Y + CType(frm, frmSalutationView).dg.Height + 5)

            ElseIf frm.GetType Is My.Forms.frmSaleOrdersView.GetType Then

                ' Sale orders go back to the UltraGroupBox2 formula. The subtraction has no floor:
                ' a parent of 250 with a box of 150 gives 250 - 150 - 130 = -30, and this method
                ' does not clamp that value before assigning it.
                Dim gridSize As Size = CType(frm, frmSaleOrdersView).dg.Size
                Dim tmpgridsize As New Size(gridSize.Width, Size.Height - CType(frm, frmSaleOrdersView).UltraGroupBox2.Height - 130)
                CType(frm, frmSaleOrdersView).dg.Size = tmpgridsize
                CType(frm, frmSaleOrdersView).gridNav.Location = New Point(CType(frm, frmSaleOrdersView).dg.Location.X, CType(frm, frmSaleOrdersView).dg.Location.Y + CType(frm, frmSaleOrdersView).dg.Height + 5)

            ElseIf frm.GetType Is My.Forms.frmPurchaseOrderSelect.GetType Then

                ' This selection screen uses the no-box formula, like the plain list screens that
                ' follow.
                Dim gridSize As Size = CType(frm, frmPurchaseOrderSelect).dg.Size
                Dim tmpgridsize As New Size(gridSize.Width, Size.Height - 130)
                CType(frm, frmPurchaseOrderSelect).dg.Size = tmpgridsize
                CType(frm, frmPurchaseOrderSelect).gridNav.Location = New Point(CType(frm, frmPurchaseOrderSelect).dg.Location.X, CType(frm, frmPurchaseOrderSelect).dg.Location.Y + CType(frm, frmPurchaseOrderSelect).dg.Height + 5)

            ElseIf frm.GetType Is My.Forms.frmPrivilegeView.GetType Then

                ' For the privilege screen only the grid height is set. No navigation bar is
                ' positioned in this branch, so any control below the grid stays where it was.
                Dim gridSize As Size = CType(frm, frmPrivilegeView).dg.Size
                Dim tmpgridsize As New Size(gridSize.Width, Size.Height - 130)
                CType(frm, frmPrivilegeView).dg.Size = tmpgridsize

            ElseIf frm.GetType Is My.Forms.frmPalletView.GetType Then

                ' The pallet screen uses the no-box formula. Its grid height moves one-for-one
                ' with the parent height: a parent 50 pixels taller gives a grid 50 pixels taller.
                Dim gridSize As Size = CType(frm, frmPalletView).dg.Size
                Dim tmpgridsize As New Size(gridSize.Width, Size.Height - 130)
                CType(frm, frmPalletView).dg.Size = tmpgridsize
                CType(frm, frmPalletView).gridNav.Location = New Point(CType(frm, frmPalletView).dg.Location.X, CType(frm, frmPalletView).dg.Location.Y + CType(frm, frmPalletView).dg.Height + 5)

            ElseIf frm.GetType Is My.Forms.frmLotView.GetType Then

                ' The lot screen follows the same no-box steps as pallets.
                Dim gridSize As Size = CType(frm, frmLotView).dg.Size
                Dim tmpgridsize As New Size(gridSize.Width, Size.Height - 130)
                CType(frm, frmLotView).dg.Size = tmpgridsize
                CType(frm, frmLotView).gridNav.Location = New Point(CType(frm, frmLotView).dg.Location.X, CType(frm, frmLotView).dg.Location.Y + CType(frm, frmLotView).dg.Height + 5)

            ElseIf frm.GetType Is My.Forms.frmLocationView.GetType Then

                ' The location screen also subtracts only the 130 margin from the parent height.
                Dim gridSize As Size = CType(frm, frmLocationView).dg.Size
                Dim tmpgridsize As New Size(gridSize.Width, Size.Height - 130)
                CType(frm, frmLocationView).dg.Size = tmpgridsize
                CType(frm, frmLocationView).gridNav.Location = New Point(CType(frm, frmLocationView).dg.Location.X, CType(frm, frmLocationView).dg.Location.Y + CType(frm, frmLocationView).dg.Height + 5)

            ElseIf frm.GetType Is My.Forms.frmItemSelect.GetType Then

                ' The item selection screen subtracts its UltraGroupBox2 like the items list. This
                ' is the only selection screen in this chain that subtracts a filter box.
                Dim gridSize As Size = CType(frm, frmItemSelect).dg.Size
                Dim tmpgridsize As New Size(gridSize.Width, Size.Height - CType(frm, frmItemSelect).UltraGroupBox2.Height - 130)
                CType(frm, frmItemSelect).dg.Size = tmpgridsize
                CType(frm, frmItemSelect).gridNav.Location = New Point(CType(frm, frmItemSelect).dg.Location.X, CType(frm, frmItemSelect).dg.Location.Y + CType(frm, frmItemSelect).dg.Height + 5)

            ElseIf frm.GetType Is My.Forms.frmDepartmentView.GetType Then

                ' The department screen uses the no-box formula. A parent of 900 gives a grid of
                ' 770.
                Dim gridSize As Size = CType(frm, frmDepartmentView).dg.Size
                Dim tmpgridsize As New Size(gridSize.Width, Size.Height - 130)
                CType(frm, frmDepartmentView).dg.Size = tmpgridsize
                CType(frm, frmDepartmentView).gridNav.Location = New Point(CType(frm, frmDepartmentView).dg.Location.X, CType(frm, frmDepartmentView).dg.Location.Y + CType(frm, frmDepartmentView).dg.Height + 5)

            ElseIf frm.GetType Is My.Forms.frmDefaultView.GetType Then

                ' The default screen sizes the same way as the department screen.
                Dim gridSize As Size = CType(frm, frmDefaultView).dg.Size
                Dim tmpgridsize As New Size(gridSize.Width, Size.Height - 130)
                CType(frm, frmDefaultView).dg.Size = tmpgridsize
                CType(frm, frmDefaultView).gridNav.Location = New Point(CType(frm, frmDefaultView).dg.Location.X, CType(frm, frmDefaultView).dg.Location.Y + CType(frm, frmDefaultView).dg.Height + 5)

            ElseIf frm.GetType Is My.Forms.frmConfigurationView.GetType Then

                ' The configuration screen uses the no-box formula, and its bar is placed 5 pixels
                ' under the resized grid.
                Dim gridSize As Size = CType(frm, frmConfigurationView).dg.Size
                Dim tmpgridsize As New Size(gridSize.Width, Size.Height - 130)
                CType(frm, frmConfigurationView).dg.Size = tmpgridsize
                CType(frm, frmConfigurationView).gridNav.Location = New Point(CType(frm, frmConfigurationView).dg.Location.X, CType(frm, frmConfigurationView).dg.Location.Y + CType(frm, frmConfigurationView).dg.Height + 5)

            ElseIf frm.GetType Is My.Forms.frmCompanyView.GetType Then

                ' The company screen keeps its grid width and reads its filter box height fresh on
                ' each resize, so a box resized at runtime is taken into account.
                Dim gridSize As Size = CType(frm, frmCompanyView).dg.Size
                ' This screen subtracts GroupBox1 as its filter box.
                Dim tmpgridsize As New Size(gridSize.Width, Size.Height - CType(frm, frmCompanyView).GroupBox1.Height - 130)
                CType(frm, frmCompanyView).dg.Size = tmpgridsize
                ' With a parent of 800 and a GroupBox1 of 90, the grid becomes 800 - 90 - 130 =
                ' 580. A grid at Y 100 then puts the bar at 685.
                CType(frm, frmCompanyView).gridNav.Location = New Point(CType(frm, frmCompanyView).dg.Location.X, CType(frm, frmCompanyView).dg.Location.Y + CType(frm, frmCompanyView).dg.Height + 5)

            ElseIf frm.GetType Is My.Forms.frmCompanyTypeView.GetType Then

                ' The company type screen has no filter box term.
                Dim gridSize As Size = CType(frm, frmCompanyTypeView).dg.Size
                Dim tmpgridsize As New Size(gridSize.Width, Size.Height - 130)
                CType(frm, frmCompanyTypeView).dg.Size = tmpgridsize
                CType(frm, frmCompanyTypeView).gridNav.Location = New Point(CType(frm, frmCompanyTypeView).dg.Location.X, CType(frm, frmCompanyTypeView).dg.Location.Y + CType(frm, frmCompanyTypeView).dg.Height + 5)

            ElseIf frm.GetType Is My.Forms.frmCategoryView.GetType Then

                ' The category screen is the last branch. A screen matching none of these types
                ' falls through to End If with only its window state changed.
                Dim gridSize As Size = CType(frm, frmCategoryView).dg.Size
                Dim tmpgridsize As New Size(gridSize.Width, Size.Height - 130)
                CType(frm, frmCategoryView).dg.Size = tmpgridsize
                ' For example, a parent of 640 gives a grid of 510. A grid at Y 60 then puts the
                ' bar at 60 + 510 + 5 = 575.
                CType(frm, frmCategoryView).gridNav.Location = New Point(CType(frm, frmCategoryView).dg.Location.X, CType(frm, frmCategoryView).dg.Location.Y + CType(frm, frmCategoryView).dg.Height + 5)

            End If
        Else

            ' Any state other than Maximized, including Minimized, lands here and returns the
            ' child to Normal. The order matches the branch above: state first, then sizing.
            frm.WindowState = FormWindowState.Normal
            ' The per-screen arithmetic is the same as in the maximized branch. A change to a
            ' margin, the 5-pixel gap or a filter box in one branch must be made in the other too,
            ' or the layout will differ between states.
            If frm.GetType Is My.Forms.frmInventoryView.GetType Then

                ' Here the child has just been set to Normal, yet the grid height still comes from
                ' the parent's outer height. For example, a parent of 600 with a box of 120 gives
                ' 600 - 120 - 130 = 350.
                Dim gridSize As Size = CType(frm, frmInventoryView).dg.Size
                Dim tmpgridsize As New Size(gridSize.Width, Size.Height - CType(frm, frmInventoryView).UltraGroupBox2.Height - 130)
                CType(frm, frmInventoryView).dg.Size = tmpgridsize
                CType(frm, frmInventoryView).gridNav.Location = New Point(CType(frm, frmInventoryView).dg.Location.X, CType(frm, frmInventoryView).dg.Location.Y + CType(frm, frmInventoryView).dg.Height + 5)

            ElseIf frm.GetType Is My.Forms.frmItemsView.GetType Then

                ' The items screen uses the same UltraGroupBox2 arithmetic as in the maximized
                ' branch.
                Dim gridSize As Size = CType(frm, frmItemsView).dg.Size
                Dim tmpgridsize As New Size(gridSize.Width, Size.Height - CType(frm, frmItemsView).UltraGroupBox2.Height - 130)
                CType(frm, frmItemsView).dg.Size = tmpgridsize
                CType(frm, frmItemsView).gridNav.Location = New Point(CType(frm, frmItemsView).dg.Location.X, CType(frm, frmItemsView).dg.Location.Y + CType(frm, frmItemsView).dg.Height + 5)

            ElseIf frm.GetType Is My.Forms.frmPurchaseOrdersView.GetType Then

                ' The purchase orders screen matches its maximized counterpart step for step.
                Dim gridSize As Size = CType(frm, frmPurchaseOrdersView).dg.Size
                Dim tmpgridsize As New Size(gridSize.Width, Size.Height - CType(frm, frmPurchaseOrdersView).UltraGroupBox2.Height - 130)
                CType(frm, frmPurchaseOrdersView).dg.Size = tmpgridsize
                CType(frm, frmPurchaseOrdersView).gridNav.Location = New Point(CType(frm, frmPurchaseOrdersView).dg.Location.X, CType(frm, frmPurchaseOrdersView).dg.Location.Y + CType(frm, frmPurchaseOrdersView).dg.Height + 5)

            ElseIf frm.GetType Is My.Forms.frmJobsView.GetType Then

                ' The jobs screen keeps the grid width it had before the restore.
                Dim gridSize As Size = CType(frm, frmJobsView).dg.Size
                Dim tmpgridsize As New Size(gridSize.Width, Size.Height - CType(frm, frmJobsView).UltraGroupBox2.Height - 130)
                CType(frm, frmJobsView).dg.Size = tmpgridsize
                CType(frm, frmJobsView).gridNav.Location = New Point(CType(frm, frmJobsView).dg.Location.X, CType(frm, frmJobsView).dg.Location.Y + CType(frm, frmJobsView).dg.Height + 5)

            ElseIf frm.GetType Is My.Forms.frmUsersView.GetType Then

                ' The users screen subtracts GroupBox2 here as well, so the grid sits the same
                ' distance from its filter box in both window states.
                Dim gridSize As Size = CType(frm, frmUsersView).dg.Size
                Dim tmpgridsize As New Size(gridSize.Width, Size.Height - CType(frm, frmUsersView).GroupBox2.Height - 130)
                CType(frm, frmUsersView).dg.Size = tmpgridsize
                CType(frm, frmUsersView).gridNav.Location = New Point(CType(frm, frmUsersView).dg.Location.X, CType(frm, frmUsersView).dg.Location.Y + CType(frm, frmUsersView).dg.Height + 5)

            ElseIf frm.GetType Is My.Forms.frmTaxView.GetType Then

                ' The tax screen has no box term. A parent of 500 gives a grid of 370.
                Dim gridSize As Size = CType(frm, frmTaxView).dg.Size
                Dim tmpgridsize As New Size(gridSize.Width, Size.Height - 130)
                CType(frm, frmTaxView).dg.Size = tmpgridsize
                CType(frm, frmTaxView).gridNav.Location = New Point(CType(frm, frmTaxView).dg.Location.X, CType(frm, frmTaxView).dg.Location.Y + CType(frm, frmTaxView).dg.Height + 5)

            ElseIf frm.GetType Is My.Forms.frmSiteView.GetType Then

                ' The site screen uses the same no-box steps in the normal state.
                Dim gridSize As Size = CType(frm, frmSiteView).dg.Size
                Dim tmpgridsize As New Size(gridSize.Width, Size.Height - 130)
                CType(frm, frmSiteView).dg.Size = tmpgridsize
                CType(frm, frmSiteView).gridNav.Location = New Point(CType(frm, frmSiteView).dg.Location.X, CType(frm, frmSiteView).dg.Location.Y + CType(frm, frmSiteView).dg.Height + 5)

            ElseIf frm.GetType Is My.Forms.frmSalutationView.GetType Then

                ' The salutation screen also depends only on the parent height.
                Dim gridSize As Size = CType(frm, frmSalutationView).dg.Size
                Dim tmpgridsize As New Size(gridSize.Width, Size.Height - 130)
                CType(frm, frmSalutationView).dg.Size = tmpgridsize
                CType(frm, frmSalutationView).gridNav.Location = New Point(CType(frm, frmSalutationView).dg.Location.X, CType(frm, frmSalutationView).dg.Location.Y + CType(frm, frmSalutationView).dg.Height + 5)

            ElseIf frm.GetType Is My.Forms.frmSaleOrdersView.GetType Then

                ' The sale orders screen subtracts UltraGroupBox2 here too. A small parent can
                ' again give a negative height, for example 260 - 150 - 130 = -20.
                Dim gridSize As Size = CType(frm, frmSaleOrdersView).dg.Size
                Dim tmpgridsize As New Size(gridSize.Width, Size.Height - CType(frm, frmSaleOrdersView).UltraGroupBox2.Height - 130)
                CType(frm, frmSaleOrdersView).dg.Size = tmpgridsize
                CType(frm, frmSaleOrdersView).gridNav.Location = New Point(CType(frm, frmSaleOrdersView).dg.Location.X, CType(frm, frmSaleOrdersView).dg.Location.Y + CType(frm, frmSaleOrdersView).dg.Height + 5)

            ElseIf frm.GetType Is My.Forms.frmPurchaseOrderSelect.GetType Then

                ' The selection screen uses the no-box formula.
                Dim gridSize As Size = CType(frm, frmPurchaseOrderSelect).dg.Size
                Dim tmpgridsize As New Size(gridSize.Width, Size.Height - 130)
                CType(frm, frmPurchaseOrderSelect).dg.Size = tmpgridsize
                CType(frm, frmPurchaseOrderSelect).gridNav.Location = New Point(CType(frm, frmPurchaseOrderSelect).dg.Location.X, CType(frm, frmPurchaseOrderSelect).dg.Location.Y + CType(frm, frmPurchaseOrderSelect).dg.Height + 5)

            ElseIf frm.GetType Is My.Forms.frmPrivilegeView.GetType Then

                ' As in the maximized branch, the privilege screen only has its grid height set,
                ' with no navigation bar placed.
                Dim gridSize As Size = CType(frm, frmPrivilegeView).dg.Size
                Dim tmpgridsize As New Size(gridSize.Width, Size.Height - 130)
                CType(frm, frmPrivilegeView).dg.Size = tmpgridsize

            ElseIf frm.GetType Is My.Forms.frmPalletView.GetType Then

                ' The pallet screen follows the no-box steps.
                Dim gridSize As Size = CType(frm, frmPalletView).dg.Size
                Dim tmpgridsize As New Size(gridSize.Width, Size.Height - 130)
                CType(frm, frmPalletView).dg.Size = tmpgridsize
                CType(frm, frmPalletView).gridNav.Location = New Point(CType(frm, frmPalletView).dg.Location.X, CType(frm, frmPalletView).dg.Location.Y + CType(frm, frmPalletView).dg.Height + 5)

            ElseIf frm.GetType Is My.Forms.frmLotView.GetType Then

                ' The lot screen matches its maximized branch.
                Dim gridSize As Size = CType(frm, frmLotView).dg.Size
                Dim tmpgridsize As New Size(gridSize.Width, Size.Height - 130)
                CType(frm, frmLotView).dg.Size = tmpgridsize
                CType(frm, frmLotView).gridNav.Location = New Point(CType(frm, frmLotView).dg.Location.X, CType(frm, frmLotView).dg.Location.Y + CType(frm, frmLotView).dg.Height + 5)

            ElseIf frm.GetType Is My.Forms.frmLocationView.GetType Then

                ' The location screen uses the no-box formula.
                Dim gridSize As Size = CType(frm, frmLocationView).dg.Size
                Dim tmpgridsize As New Size(gridSize.Width, Size.Height - 130)
                CType(frm, frmLocationView).dg.Size = tmpgridsize
                CType(frm, frmLocationView).gridNav.Location = New Point(CType(frm, frmLocationView).dg.Location.X, CType(frm, frmLocationView).dg.Location.Y + CType(frm, frmLocationView).dg.Height + 5)

            ElseIf frm.GetType Is My.Forms.frmItemSelect.GetType Then

                ' The item selection screen subtracts UltraGroupBox2, as in the maximized branch.
                Dim gridSize As Size = CType(frm, frmItemSelect).dg.Size
                Dim tmpgridsize As New Size(gridSize.Width, Size.Height - CType(frm, frmItemSelect).UltraGroupBox2.Height - 130)
                CType(frm, frmItemSelect).dg.Size = tmpgridsize
                CType(frm, frmItemSelect).gridNav.Location = New Point(CType(frm, frmItemSelect).dg.Location.X, CType(frm, frmItemSelect).dg.Location.Y + CType(frm, frmItemSelect).dg.Height + 5)

            ElseIf frm.GetType Is My.Forms.frmDepartmentView.GetType Then

                ' The department screen uses the no-box formula.
                Dim gridSize As Size = CType(frm, frmDepartmentView).dg.Size
                Dim tmpgridsize As New Size(gridSize.Width, Size.Height - 130)
                CType(frm, frmDepartmentView).dg.Size = tmpgridsize
                CType(frm, frmDepartmentView).gridNav.Location = New Point(CType(frm, frmDepartmentView).dg.Location.X, CType(frm, frmDepartmentView).dg.Location.Y + CType(frm, frmDepartmentView).dg.Height + 5)

            ElseIf frm.GetType Is My.Forms.frmDefaultView.GetType Then

                ' The default screen matches the department screen.
                Dim gridSize As Size = CType(frm, frmDefaultView).dg.Size
                Dim tmpgridsize As New Size(gridSize.Width, Size.Height - 130)
                CType(frm, frmDefaultView).dg.Size = tmpgridsize
                CType(frm, frmDefaultView).gridNav.Location = New Point(CType(frm, frmDefaultView).dg.Location.X, CType(frm, frmDefaultView).dg.Location.Y + CType(frm, frmDefaultView).dg.Height + 5)

            ElseIf frm.GetType Is My.Forms.frmConfigurationView.GetType Then

                ' The configuration screen uses the no-box formula.
                Dim gridSize As Size = CType(frm, frmConfigurationView).dg.Size
                Dim tmpgridsize As New Size(gridSize.Width, Size.Height - 130)
                CType(frm, frmConfigurationView).dg.Size = tmpgridsize
                CType(frm, frmConfigurationView).gridNav.Location = New Point(CType(frm, frmConfigurationView).dg.Location.X, CType(frm, frmConfigurationView).dg.Location.Y + CType(frm, frmConfigurationView).dg.Height + 5)

            ElseIf frm.GetType Is My.Forms.frmCompanyView.GetType Then

                ' The company screen subtracts GroupBox1 here as well.
                Dim gridSize As Size = CType(frm, frmCompanyView).dg.Size
                Dim tmpgridsize As New Size(gridSize.Width, Size.Height - CType(frm, frmCompanyView).GroupBox1.Height - 130)
                CType(frm, frmCompanyView).dg.Size = tmpgridsize
                CType(frm, frmCompanyView).gridNav.Location = New Point(CType(frm, frmCompanyView).dg.Location.X, CType(frm, frmCompanyView).dg.Location.Y + CType(frm, frmCompanyView).dg.Height + 5)

            ElseIf frm.GetType Is My.Forms.frmCompanyTypeView.GetType Then

                ' The company type screen has no box term.
                Dim gridSize As Size = CType(frm, frmCompanyTypeView).dg.Size
                Dim tmpgridsize As New Size(gridSize.Width, Size.Height - 130)
                CType(frm, frmCompanyTypeView).dg.Size = tmpgridsize
                CType(frm, frmCompanyTypeView).gridNav.Location = New Point(CType(frm, frmCompanyTypeView).dg.Location.X, CType(frm, frmCompanyTypeView).dg.Location.Y + CType(frm, frmCompanyTypeView).dg.Height + 5)

            ElseIf frm.GetType Is My.Forms.frmCategoryView.GetType Then

                ' The category screen is the final check. An unmatched screen leaves this branch
                ' with only its state set to Normal.
                Dim gridSize As Size = CType(frm, frmCategoryView).dg.Size
                Dim tmpgridsize As New Size(gridSize.Width, Size.Height - 130)
                CType(frm, frmCategoryView).dg.Size = tmpgridsize
                ' The bar's Y uses the grid height just assigned. For example, a parent of 520
                ' gives a grid of 390, and a grid at Y 50 puts the bar at 445.
                CType(frm, frmCategoryView).gridNav.Location = New Point(CType(frm, frmCategoryView).dg.Location.X, CType(frm, frmCategoryView).dg.Location.Y + CType(frm, frmCategoryView).dg.Height + 5)

            End If
        End If

    End Sub

End Class
