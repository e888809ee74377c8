Partial Class frmJobAddEdit_V2
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        Dim UltraExplorerBarGroup1 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
        Dim UltraExplorerBarItem1 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance51 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmJobAddEdit_V2))
        Dim UltraExplorerBarItem2 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance52 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem3 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance53 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem4 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance54 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem5 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance55 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem6 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance56 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarGroup2 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
        Dim UltraExplorerBarItem7 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance57 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem8 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance58 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem9 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance59 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem10 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance60 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarGroup3 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
        Dim UltraExplorerBarItem11 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance61 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem12 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance62 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem13 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance63 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem14 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance64 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarGroup4 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
        Dim UltraExplorerBarItem15 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance65 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarGroup5 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
        Dim UltraExplorerBarItem16 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance66 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem17 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance67 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        UltraExplorerBarItem1.Key = "Save"
        Appearance51.Image = CType(resources.GetObject("Appearance207.Image"), Object)
        UltraExplorerBarItem1.Settings.AppearancesLarge.Appearance = Appearance51
        UltraExplorerBarItem1.Text = "Save"
        UltraExplorerBarItem2.Key = "Exit"
        Appearance52.Image = CType(resources.GetObject("Appearance208.Image"), Object)
        UltraExplorerBarItem2.Settings.AppearancesLarge.Appearance = Appearance52
        UltraExplorerBarItem2.Text = "Exit"
        UltraExplorerBarItem3.Key = "Print Label"
        Appearance53.Image = CType(resources.GetObject("Appearance209.Image"), Object)
        UltraExplorerBarItem3.Settings.AppearancesLarge.Appearance = Appearance53
        UltraExplorerBarItem3.Text = "Print Label"
        UltraExplorerBarItem4.Key = "Job Report"
        Appearance54.Image = My.Resources.Resources.SelectReport
        UltraExplorerBarItem4.Settings.AppearancesLarge.Appearance = Appearance54
        UltraExplorerBarItem4.Text = "Job Report"
        UltraExplorerBarItem5.Key = "Job Sheet"
        Appearance55.Image = My.Resources.Resources.SelectReport
        UltraExplorerBarItem5.Settings.AppearancesLarge.Appearance = Appearance55
        UltraExplorerBarItem5.Text = "Job Sheet"
        UltraExplorerBarItem6.Key = "Partial Invoice"
        Appearance56.Image = My.Resources.Resources.SelectMYOB
        UltraExplorerBarItem6.Settings.AppearancesLarge.Appearance = Appearance56
        UltraExplorerBarItem6.Text = "Invoice"
        UltraExplorerBarGroup1.Items.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem() {UltraExplorerBarItem1, UltraExplorerBarItem2, UltraExplorerBarItem3, UltraExplorerBarItem4, UltraExplorerBarItem5, UltraExplorerBarItem6})
        UltraExplorerBarGroup1.Key = "Job"
        UltraExplorerBarGroup1.Text = "Job"
        UltraExplorerBarItem7.Key = "Copy"
        Appearance57.Image = CType(resources.GetObject("Appearance213.Image"), Object)
        UltraExplorerBarItem7.Settings.AppearancesLarge.Appearance = Appearance57
        UltraExplorerBarItem7.Text = "Copy"
        UltraExplorerBarItem8.Key = "Request Pick"
        Appearance58.Image = My.Resources.Resources.SelectReport
        UltraExplorerBarItem8.Settings.AppearancesLarge.Appearance = Appearance58
        UltraExplorerBarItem8.Text = "Request Pick"
        UltraExplorerBarItem9.Key = "Pick List"
        Appearance59.Image = CType(resources.GetObject("Appearance215.Image"), Object)
        UltraExplorerBarItem9.Settings.AppearancesLarge.Appearance = Appearance59
        UltraExplorerBarItem9.Text = "Pick List"
        UltraExplorerBarItem10.Key = "Exit"
        Appearance60.Image = CType(resources.GetObject("Appearance216.Image"), Object)
        UltraExplorerBarItem10.Settings.AppearancesLarge.Appearance = Appearance60
        UltraExplorerBarItem10.Text = "Exit"
        UltraExplorerBarGroup2.Items.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem() {UltraExplorerBarItem7, UltraExplorerBarItem8, UltraExplorerBarItem9, UltraExplorerBarItem10})
        UltraExplorerBarGroup2.Key = "Tasks"
        UltraExplorerBarGroup2.Text = "Tasks"
        UltraExplorerBarGroup3.Enabled = False
        UltraExplorerBarItem11.Key = "Return"
        Appearance61.Image = CType(resources.GetObject("Appearance217.Image"), Object)
        UltraExplorerBarItem11.Settings.AppearancesLarge.Appearance = Appearance61
        UltraExplorerBarItem11.Text = "Return"
        UltraExplorerBarItem12.Key = "Exit"
        Appearance62.Image = CType(resources.GetObject("Appearance218.Image"), Object)
        UltraExplorerBarItem12.Settings.AppearancesLarge.Appearance = Appearance62
        UltraExplorerBarItem12.Text = "Exit"
        UltraExplorerBarItem13.Key = "Add"
        Appearance63.Image = CType(resources.GetObject("Appearance219.Image"), Object)
        UltraExplorerBarItem13.Settings.AppearancesLarge.Appearance = Appearance63
        UltraExplorerBarItem13.Text = "Add"
        UltraExplorerBarItem13.Visible = False
        UltraExplorerBarItem14.Key = "Delete"
        Appearance64.Image = CType(resources.GetObject("Appearance220.Image"), Object)
        UltraExplorerBarItem14.Settings.AppearancesLarge.Appearance = Appearance64
        UltraExplorerBarItem14.Text = "Delete"
        UltraExplorerBarItem14.Visible = False
        UltraExplorerBarGroup3.Items.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem() {UltraExplorerBarItem11, UltraExplorerBarItem12, UltraExplorerBarItem13, UltraExplorerBarItem14})
        UltraExplorerBarGroup3.Key = "Items"
        UltraExplorerBarGroup3.Text = "Items"
        UltraExplorerBarItem15.Key = "Exit"
        Appearance65.Image = CType(resources.GetObject("Appearance221.Image"), Object)
        UltraExplorerBarItem15.Settings.AppearancesLarge.Appearance = Appearance65
        UltraExplorerBarItem15.Text = "Exit"
        UltraExplorerBarGroup4.Items.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem() {UltraExplorerBarItem15})
        UltraExplorerBarGroup4.Key = "KPI"
        UltraExplorerBarGroup4.Text = "KPI"
        Appearance66.Image = My.Resources.Resources.SelectReport
        UltraExplorerBarItem16.Settings.AppearancesLarge.Appearance = Appearance66
        UltraExplorerBarItem16.Text = "Print"
        Appearance67.Image = My.Resources.Resources.SelectLogout
        UltraExplorerBarItem17.Settings.AppearancesLarge.Appearance = Appearance67
        UltraExplorerBarItem17.Text = "Exit"
        UltraExplorerBarGroup5.Items.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem() {UltraExplorerBarItem16, UltraExplorerBarItem17})
        UltraExplorerBarGroup5.Key = "Recertification"
        UltraExplorerBarGroup5.Text = "Recertification"
        Me.UltraExplorerBar1.Groups.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup() {UltraExplorerBarGroup1, UltraExplorerBarGroup2, UltraExplorerBarGroup3, UltraExplorerBarGroup4, UltraExplorerBarGroup5})
        Me.UltraExplorerBar1.ImageSizeLarge = New System.Drawing.Size(52, 52)
        Me.UltraExplorerBar1.Location = New System.Drawing.Point(3, 3)
        Me.UltraExplorerBar1.Name = "UltraExplorerBar1"
        Me.UltraExplorerBar1.Size = New System.Drawing.Size(150, 712)
        Me.UltraExplorerBar1.Style = Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarStyle.ExplorerBar
        Me.UltraExplorerBar1.TabIndex = 0
        '
        'ClsDsiTask
        '
        Me.ClsDsiTask.DataSetName = "iTask"
        Me.ClsDsiTask.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'frmJobAddEdit_V2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1133, 722)
        Me.Controls.Add(Me.SplitContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmJobAddEdit_V2"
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
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.dgTaskItems, System.ComponentModel.ISupportInitialize).EndInit()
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
        Me.SplitContainer2.ResumeLayout(False)
        CType(Me.txtRecertificationSerialNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtRecertificationEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtRecertificationStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgRecertification, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsRecertificationBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsRecertification, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.Recertification, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Recertification.ResumeLayout(False)
        CType(Me.UltraExplorerBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClsDsiTask, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
