Option Explicit On

Imports System.Data.SqlClient
Imports Microsoft.PointOfService
Imports System.ComponentModel

Partial Public Class frmMainParent
    Inherits System.Windows.Forms.Form

    Private Sub frmMainParent_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The configuration is backed up before the workers are stopped. CancelAsync only asks
        ' each worker to stop and does not wait, so they may still be running when the form
        ' closes.
        BackUpConfig(gApplicationFolderName)
        bgPickingWarning.CancelAsync()
        bgKPIWarning.CancelAsync()
        bgJobItemCleanUp_Stop()
    End Sub

    Private Sub LowStockCheck()

    End Sub

    Public Sub CheckLowStockItems()
        Dim ds As DataSet

        If gpCenterCon = True Then

        End If

        ds = ItemLowStockGetDataset("", "", "", "")

        If Not ds Is Nothing Then
            If ds.Tables(0).Rows.Count > 0 Then
            End If
        End If


    End Sub


    Public Sub SetPrivilegeView()
        Try
            Dim strFormMenuChild As String
            Dim strFormMenuParent As String
            Dim dtsTemplate As DataSet
            g_lngPrivilegeID = clsDbxUsers.GetPrivilegeID(gUserID)
            ' The rows of xFormMenu for this form and the user's privilege show or hide the
            ' explorer-bar groups (by key) and their items (by key).
            dtsTemplate = clsDbxFormMenu.GetDataSet(New SqlParameter("@FormMenuName", CStr(Me.Name)), _
                                                    New SqlParameter("@PrivilegeID", g_lngPrivilegeID), _
                                                    New SqlParameter("@FormMenuIsActive", True))
            For intX As Integer = 0 To dtsTemplate.Tables(0).Rows.Count - 1
                strFormMenuParent = CStr(dtsTemplate.Tables(0).Rows(intX).Item("FormMenuParent"))
                strFormMenuChild = CStr(dtsTemplate.Tables(0).Rows(intX).Item("FormMenuChild"))
                UltraExplorerBar1.Groups(strFormMenuParent).Enabled = CBool(dtsTemplate.Tables(0).Rows(intX).Item("FormMenuParentEnable"))
                UltraExplorerBar1.Groups(strFormMenuParent).Visible = CBool(dtsTemplate.Tables(0).Rows(intX).Item("FormMenuParentVisible"))
                If Not String.IsNullOrEmpty(strFormMenuChild) Then
                    UltraExplorerBar1.Groups(strFormMenuParent).Items(strFormMenuChild).Visible = CBool(dtsTemplate.Tables(0).Rows(intX).Item("FormMenuChildVisible"))
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ' This procedure is called when the form loads. It simply reads 
    ' the default values from the database and places them into the 
    '   public 'global' variables for use elsewhere in the app. 
    '
    ' Because there could/would be multiple coding points in the app that 
    '   would _change_ the default values, we need to provide an easy way 
    '   to get them back. 
    '
    ' If for some reason the program would fail, just re-launch it and get 
    '   a "fresh" set of values. 
    '
    ' If you are debugging, I recommend forcing a call to this procedure from 
    '   the _Click() event of a button to refresh the values or simply start 
    '   the program fresh each time after you install it. 
    '
    Public Shared Sub SetDefaultValues()
        Dim ds As DataSet
        ' The first exception stops all the keys after it from loading, and they keep whatever
        ' values they held before. The message names this procedure so the failure can be traced.
        Try


            'Default Privilege ID
            ds = DefaultGetDatasetByDefaultKey("Privilege")
            ' When the key has no row, the global keeps its previous value, so a reload never
            ' clears a default.
            If ds.Tables(0).Rows.Count > 0 Then
                gPrivilegeID = ds.Tables(0).Rows(0).Item("DefaultValue")
            End If


            'Default Salutation
            ds = DefaultGetDatasetByDefaultKey("Salutation")
            If ds.Tables(0).Rows.Count > 0 Then
                gSalutationID = ds.Tables(0).Rows(0).Item("DefaultValue")
            End If


            'Default Department ID
            ds = DefaultGetDatasetByDefaultKey("Department")
            If ds.Tables(0).Rows.Count > 0 Then
                gDepartmentID = ds.Tables(0).Rows(0).Item("DefaultValue")
            End If


            'Default Company Type ID
            ds = DefaultGetDatasetByDefaultKey("CompanyType")
            If ds.Tables(0).Rows.Count > 0 Then
                gCompanyTypeID = ds.Tables(0).Rows(0).Item("DefaultValue")
            End If

            'Default Category ID
            ds = DefaultGetDatasetByDefaultKey("Category")
            If ds.Tables(0).Rows.Count > 0 Then
                gCategoryID = ds.Tables(0).Rows(0).Item("DefaultValue")
            End If

            'Default Tax ID
            ds = DefaultGetDatasetByDefaultKey("Tax")
            If ds.Tables(0).Rows.Count > 0 Then
                gTaxID = ds.Tables(0).Rows(0).Item("DefaultValue")
            End If

            'Default Site ID
            ds = DefaultGetDatasetByDefaultKey("Site")
            If ds.Tables(0).Rows.Count > 0 Then
                ' A site value that is not numeric becomes 0 instead of failing the assignment.
                ' When the key has no row at all, gSiteID is left as it was.
                If IsNumeric(ds.Tables(0).Rows(0).Item("DefaultValue")) = True Then
                    gSiteID = ds.Tables(0).Rows(0).Item("DefaultValue")
                Else
                    gSiteID = 0
                End If
            End If


            'Default Location ID
            ds = DefaultGetDatasetByDefaultKey("Location")
            If ds.Tables(0).Rows.Count > 0 Then
                If IsNumeric(ds.Tables(0).Rows(0).Item("DefaultValue")) = True Then
                    gLocationID = ds.Tables(0).Rows(0).Item("DefaultValue")
                Else
                    gLocationID = 0
                End If
            End If


            'Default Pallet ID
            ds = DefaultGetDatasetByDefaultKey("Pallet")
            If ds.Tables(0).Rows.Count > 0 Then
                gPalletID = ds.Tables(0).Rows(0).Item("DefaultValue")
            End If

            'Default Lot ID
            ds = DefaultGetDatasetByDefaultKey("Lot")
            If ds.Tables(0).Rows.Count > 0 Then
                gLotID = ds.Tables(0).Rows(0).Item("DefaultValue")
            End If

            'Internal Company ID (the company of type Internal)
            ds = CompanyGetInternalDataset()
            If ds.Tables(0).Rows.Count > 0 Then
                gInternalCompanyID = ds.Tables(0).Rows(0).Item("CompanyID")
            End If


        Catch ex As Exception
            MsgBox("SetDefaultValues: " & ex.Message)
        End Try


    End Sub

    ' This procedure might be better started from the MDIParent LOAD() 
    '   event rather than from the Form_LOAD() event. 

    Public Sub LoadInitialForm()

        ' Create a new child form. 
        frm = New frmInventoryView(Me)

        ' A form sits in a panel only as a control that is not top-level (an MDI child belongs in
        ' the MDI client area).
        frm.TopLevel = False
        ' This puts the child inside the right-hand panel of the split container. It has to come
        ' after TopLevel is turned off.
        frm.Parent = Me.SplitContainer1.Panel2

        ' Display the new form. 
        m_ChildFormNumber += 1
        ' The count goes up before it is used, so the first window is titled "Window 1".
        frm.Text = "Window " & m_ChildFormNumber
        frm.Show()


    End Sub


    Private Sub LogOutToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LogOutToolStripMenuItem1.Click, LogoutToolStripMenuItem.Click
        ' This exits and starts a new instance, so FormClosing still runs and the configuration is
        ' still backed up.
        Application.Restart()
    End Sub

    Private Sub ExitToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem1.Click, ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub AboutToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem1.Click, AboutToolStripMenuItem.Click
        Dim AboutBox As New frmAboutBox
        AboutBox.ShowDialog()
    End Sub

    Private Sub MaintenanceToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaintenanceToolStripMenuItem1.Click, MaintenanceToolStripMenuItem.Click
    End Sub

    Private Sub CheckedOutToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckedOutToolStripMenuItem1.Click, CheckedOutToolStripMenuItem.Click
    End Sub

    Private Sub LowStockItemsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles LowStockItemsToolStripMenuItem.Click
        AutoPOToolStripMenuItem_Click(sender, e)
    End Sub

    Private Sub AutoPOToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AutoPOToolStripMenuItem.Click
        ' The timer is off while the modal screen is open. ShowDialog blocks until that screen
        ' closes, so the check below runs once on the state afterwards.
        TimerLowStock.Enabled = False
        Dim AboutBox As New frmAutoPO
        AboutBox.ShowDialog()

        CheckLowStockItems()

    End Sub

    Private Sub DBSettingsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles DBSettingsToolStripMenuItem.Click, DatabaseConnectionToolStripMenuItem1.Click
        mdlStartUpCheckFirstTimeRun.CheckFirstTimeRun(True)
        Exit Sub
    End Sub

End Class
