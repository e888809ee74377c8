Partial Class frmJobAddEdit
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab5 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraExplorerBarGroup4 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup
        Dim UltraExplorerBarItem8 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance512 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmJobAddEdit))
        Dim UltraExplorerBarItem9 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance513 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraExplorerBarItem12 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance514 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraExplorerBarItem15 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance515 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraExplorerBarItem13 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance516 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraExplorerBarItem10 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance517 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraExplorerBarGroup5 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup
        Dim UltraExplorerBarItem16 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance518 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraExplorerBarItem17 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance519 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraExplorerBarItem18 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance520 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraExplorerBarItem19 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance521 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraExplorerBarGroup6 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup
        Dim UltraExplorerBarItem20 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance522 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraExplorerBarItem21 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance523 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraExplorerBarItem22 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance524 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraExplorerBarItem23 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance525 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraExplorerBarGroup7 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup
        Dim UltraExplorerBarItem11 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance526 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraExplorerBarGroup8 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup
        Dim UltraExplorerBarItem14 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance527 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraExplorerBarItem24 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance528 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.Recertification)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.UltraExplorerBar1)
        Me.SplitContainer1.Size = New System.Drawing.Size(1133, 722)
        Me.SplitContainer1.SplitterDistance = 974
        Me.SplitContainer1.TabIndex = 0
        '
        'Recertification
        '
        Me.Recertification.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Recertification.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.Recertification.Controls.Add(Me.UltraTabPageControl1)
        Me.Recertification.Controls.Add(Me.UltraTabPageControl2)
        Me.Recertification.Controls.Add(Me.UltraTabPageControl3)
        Me.Recertification.Controls.Add(Me.UltraTabPageControl4)
        Me.Recertification.Controls.Add(Me.UltraTabPageControl6)
        Me.Recertification.Location = New System.Drawing.Point(10, 10)
        Me.Recertification.Name = "Recertification"
        Me.Recertification.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.Recertification.Size = New System.Drawing.Size(957, 705)
        Me.Recertification.TabIndex = 0
        UltraTab1.Key = "Information"
        UltraTab1.TabPage = Me.UltraTabPageControl1
        UltraTab1.Text = "1. Information"
        UltraTab2.Key = "Tasks"
        UltraTab2.TabPage = Me.UltraTabPageControl3
        UltraTab2.Text = "2. Tasks"
        UltraTab3.Key = "Items"
        UltraTab3.TabPage = Me.UltraTabPageControl2
        UltraTab3.Text = "3. Items"
        UltraTab4.Key = "KPI"
        UltraTab4.TabPage = Me.UltraTabPageControl4
        UltraTab4.Text = "4. KPI"
        UltraTab5.Key = "Recertification"
        UltraTab5.TabPage = Me.UltraTabPageControl6
        UltraTab5.Text = "5. Recertification"
        Me.Recertification.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3, UltraTab4, UltraTab5})
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(953, 679)
        '
        'UltraExplorerBar1
        '
        Me.UltraExplorerBar1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        UltraExplorerBarItem8.Key = "Save"
        Appearance512.Image = CType(resources.GetObject("Appearance220.Image"), Object)
        UltraExplorerBarItem8.Settings.AppearancesLarge.Appearance = Appearance512
        UltraExplorerBarItem8.Text = "Save"
        UltraExplorerBarItem9.Key = "Exit"
        Appearance513.Image = CType(resources.GetObject("Appearance221.Image"), Object)
        UltraExplorerBarItem9.Settings.AppearancesLarge.Appearance = Appearance513
        UltraExplorerBarItem9.Text = "Exit"
        UltraExplorerBarItem12.Key = "Print Label"
        Appearance514.Image = CType(resources.GetObject("Appearance222.Image"), Object)
        UltraExplorerBarItem12.Settings.AppearancesLarge.Appearance = Appearance514
        UltraExplorerBarItem12.Text = "Print Label"
        UltraExplorerBarItem15.Key = "Job Report"
        Appearance515.Image = My.Resources.Resources.SelectReport
        UltraExplorerBarItem15.Settings.AppearancesLarge.Appearance = Appearance515
        UltraExplorerBarItem15.Text = "Job Report"
        UltraExplorerBarItem13.Key = "Job Sheet"
        Appearance516.Image = My.Resources.Resources.SelectReport
        UltraExplorerBarItem13.Settings.AppearancesLarge.Appearance = Appearance516
        UltraExplorerBarItem13.Text = "Job Sheet"
        UltraExplorerBarItem10.Key = "Partial Invoice"
        Appearance517.Image = My.Resources.Resources.SelectMYOB
        UltraExplorerBarItem10.Settings.AppearancesLarge.Appearance = Appearance517
        UltraExplorerBarItem10.Text = "Invoice"
        UltraExplorerBarGroup4.Items.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem() {UltraExplorerBarItem8, UltraExplorerBarItem9, UltraExplorerBarItem12, UltraExplorerBarItem15, UltraExplorerBarItem13, UltraExplorerBarItem10})
        UltraExplorerBarGroup4.Key = "Job"
        UltraExplorerBarGroup4.Text = "Job"
        UltraExplorerBarItem16.Key = "Copy"
        Appearance518.Image = CType(resources.GetObject("Appearance226.Image"), Object)
        UltraExplorerBarItem16.Settings.AppearancesLarge.Appearance = Appearance518
        UltraExplorerBarItem16.Text = "Copy"
        UltraExplorerBarItem17.Key = "Request Pick"
        Appearance519.Image = My.Resources.Resources.SelectReport
        UltraExplorerBarItem17.Settings.AppearancesLarge.Appearance = Appearance519
        UltraExplorerBarItem17.Text = "Request Pick"
        UltraExplorerBarItem18.Key = "Pick List"
        Appearance520.Image = CType(resources.GetObject("Appearance228.Image"), Object)
        UltraExplorerBarItem18.Settings.AppearancesLarge.Appearance = Appearance520
        UltraExplorerBarItem18.Text = "Pick List"
        UltraExplorerBarItem19.Key = "Exit"
        Appearance521.Image = CType(resources.GetObject("Appearance229.Image"), Object)
        UltraExplorerBarItem19.Settings.AppearancesLarge.Appearance = Appearance521
        UltraExplorerBarItem19.Text = "Exit"
        UltraExplorerBarGroup5.Items.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem() {UltraExplorerBarItem16, UltraExplorerBarItem17, UltraExplorerBarItem18, UltraExplorerBarItem19})
        UltraExplorerBarGroup5.Key = "Tasks"
        UltraExplorerBarGroup5.Text = "Tasks"
        UltraExplorerBarGroup6.Enabled = False
        UltraExplorerBarItem20.Key = "Return"
        Appearance522.Image = CType(resources.GetObject("Appearance230.Image"), Object)
        UltraExplorerBarItem20.Settings.AppearancesLarge.Appearance = Appearance522
        UltraExplorerBarItem20.Text = "Return"
        UltraExplorerBarItem21.Key = "Exit"
        Appearance523.Image = CType(resources.GetObject("Appearance231.Image"), Object)
        UltraExplorerBarItem21.Settings.AppearancesLarge.Appearance = Appearance523
        UltraExplorerBarItem21.Text = "Exit"
        UltraExplorerBarItem22.Key = "Add"
        Appearance524.Image = CType(resources.GetObject("Appearance232.Image"), Object)
        UltraExplorerBarItem22.Settings.AppearancesLarge.Appearance = Appearance524
        UltraExplorerBarItem22.Text = "Add"
        UltraExplorerBarItem22.Visible = False
        UltraExplorerBarItem23.Key = "Delete"
        Appearance525.Image = CType(resources.GetObject("Appearance233.Image"), Object)
        UltraExplorerBarItem23.Settings.AppearancesLarge.Appearance = Appearance525
        UltraExplorerBarItem23.Text = "Delete"
        UltraExplorerBarItem23.Visible = False
        UltraExplorerBarGroup6.Items.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem() {UltraExplorerBarItem20, UltraExplorerBarItem21, UltraExplorerBarItem22, UltraExplorerBarItem23})
        UltraExplorerBarGroup6.Key = "Items"
        UltraExplorerBarGroup6.Text = "Items"
        UltraExplorerBarItem11.Key = "Exit"
        Appearance526.Image = CType(resources.GetObject("Appearance234.Image"), Object)
        UltraExplorerBarItem11.Settings.AppearancesLarge.Appearance = Appearance526
        UltraExplorerBarItem11.Text = "Exit"
        UltraExplorerBarGroup7.Items.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem() {UltraExplorerBarItem11})
        UltraExplorerBarGroup7.Key = "KPI"
        UltraExplorerBarGroup7.Text = "KPI"
        Appearance527.Image = My.Resources.Resources.SelectReport
        UltraExplorerBarItem14.Settings.AppearancesLarge.Appearance = Appearance527
        UltraExplorerBarItem14.Text = "Print"
        Appearance528.Image = My.Resources.Resources.SelectLogout
        UltraExplorerBarItem24.Settings.AppearancesLarge.Appearance = Appearance528
        UltraExplorerBarItem24.Text = "Exit"
        UltraExplorerBarGroup8.Items.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem() {UltraExplorerBarItem14, UltraExplorerBarItem24})
        UltraExplorerBarGroup8.Key = "Recertification"
        UltraExplorerBarGroup8.Text = "Recertification"
        Me.UltraExplorerBar1.Groups.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup() {UltraExplorerBarGroup4, UltraExplorerBarGroup5, UltraExplorerBarGroup6, UltraExplorerBarGroup7, UltraExplorerBarGroup8})
        Me.UltraExplorerBar1.ImageSizeLarge = New System.Drawing.Size(52, 52)
        Me.UltraExplorerBar1.Location = New System.Drawing.Point(3, 3)
        Me.UltraExplorerBar1.Name = "UltraExplorerBar1"
        Me.UltraExplorerBar1.Size = New System.Drawing.Size(150, 712)
        Me.UltraExplorerBar1.Style = Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarStyle.Listbar
        Me.UltraExplorerBar1.TabIndex = 0
        '
        'ClsDsiTask
        '
        Me.ClsDsiTask.DataSetName = "iTask"
        Me.ClsDsiTask.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'frmJobAddEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1133, 722)
        Me.Controls.Add(Me.SplitContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmJobAddEdit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Add / Edit Job"
        CType(Me.dgRecertificationEdit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.dgRecertificationEdit.ResumeLayout(False)
        Me.UltraTabPageControl1.ResumeLayout(False)
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox1.ResumeLayout(False)
        Me.UltraGroupBox1.PerformLayout()
        Me.pnlOuter.ClientArea.ResumeLayout(False)
        Me.pnlOuter.ResumeLayout(False)
        CType(Me.sbVertical, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlInner.ClientArea.ResumeLayout(False)
        Me.pnlInner.ClientArea.PerformLayout()
        Me.pnlInner.ResumeLayout(False)
        CType(Me.txtQuotePrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtJobNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOrderNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSignOff, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkInactive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPending, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbStartDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkProgress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbFinishDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPhone2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPhone3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPercentComplete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPhone1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIsComplete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtJobDescription, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbContact3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbManager, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbContact2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtContact1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbContact1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtContact3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtContact2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSite, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLocation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAdditionalNote, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCustomer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl3.ResumeLayout(False)
        Me.UltraTabPageControl3.PerformLayout()
        CType(Me.dgEditTask, System.ComponentModel.ISupportInitialize).EndInit()
        Me.dgEditTask.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        CType(Me.dgTaskItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.dgAttachments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.cmbEmployee, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbPriority, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgTasks, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsTasksBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsTasks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl2.ResumeLayout(False)
        CType(Me.UltraGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox2.ResumeLayout(False)
        Me.UltraGroupBox2.PerformLayout()
        CType(Me.dg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl4.ResumeLayout(False)
        Me.UltraTabPageControl4.PerformLayout()
        CType(Me.dgEditKPI, System.ComponentModel.ISupportInitialize).EndInit()
        Me.dgEditKPI.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.cmbContact, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgKPI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClsDsiJobKPI1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl6.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.PerformLayout()
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        CType(Me.txtRecertificationSerialNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtRecertificationEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtRecertificationStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgRecertification, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsRecertificationBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsRecertification, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.Recertification, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Recertification.ResumeLayout(False)
        CType(Me.UltraExplorerBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClsDsiTask, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
