<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmailConfiguration
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraGridBand1 As Infragistics.Win.UltraWinGrid.UltraGridBand = New Infragistics.Win.UltraWinGrid.UltraGridBand("xConfigurations", -1)
        Dim UltraGridColumn1 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ConfigurationKey")
        Dim UltraGridColumn2 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ConfigurationValue")
        Dim UltraGridColumn3 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ConfigurationPC")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEmailConfiguration))
        Me.dgEditConfiguration = New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate
        Me.ugcpConfigurationPC = New Infragistics.Win.UltraWinGrid.UltraGridCellProxy
        Me.ugcpConfigurationValue = New Infragistics.Win.UltraWinGrid.UltraGridCellProxy
        Me.lblConfigurationValue = New Infragistics.Win.Misc.UltraLabel
        Me.ugcpConfigurationKey = New Infragistics.Win.UltraWinGrid.UltraGridCellProxy
        Me.lblConfigurationKey = New Infragistics.Win.Misc.UltraLabel
        Me.btnTemplateOk = New Infragistics.Win.Misc.UltraButton
        Me.btnTemplateCancel = New Infragistics.Win.Misc.UltraButton
        Me.dg = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.DsConfigurationsBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DsConfigurations = New CyrofenInventoryBusinessRules.dsConfigurations
        CType(Me.dgEditConfiguration, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.dgEditConfiguration.SuspendLayout()
        CType(Me.dg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsConfigurationsBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsConfigurations, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgEditConfiguration
        '
        Me.dgEditConfiguration.AutoScroll = True
        Me.dgEditConfiguration.BandHierarchyLevel = 0
        Me.dgEditConfiguration.BandKey = "xConfigurations"
        Me.dgEditConfiguration.ColumnData.Add(New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("ConfigurationKey", GetType(String), "xConfigurations", 0))
        Me.dgEditConfiguration.ColumnData.Add(New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("ConfigurationValue", GetType(String), "xConfigurations", 0))
        Me.dgEditConfiguration.ColumnData.Add(New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("ConfigurationPC", GetType(String), "xConfigurations", 0))
        Me.dgEditConfiguration.Controls.Add(Me.ugcpConfigurationPC)
        Me.dgEditConfiguration.Controls.Add(Me.ugcpConfigurationValue)
        Me.dgEditConfiguration.Controls.Add(Me.lblConfigurationValue)
        Me.dgEditConfiguration.Controls.Add(Me.ugcpConfigurationKey)
        Me.dgEditConfiguration.Controls.Add(Me.lblConfigurationKey)
        Me.dgEditConfiguration.Controls.Add(Me.btnTemplateOk)
        Me.dgEditConfiguration.Controls.Add(Me.btnTemplateCancel)
        Me.dgEditConfiguration.DialogSettings.AcceptButton = Me.btnTemplateOk
        Me.dgEditConfiguration.DialogSettings.CancelButton = Me.btnTemplateCancel
        Me.dgEditConfiguration.Location = New System.Drawing.Point(136, 58)
        Me.dgEditConfiguration.Name = "dgEditConfiguration"
        Me.dgEditConfiguration.Size = New System.Drawing.Size(300, 140)
        Me.dgEditConfiguration.TabIndex = 1
        Me.dgEditConfiguration.Visible = False
        '
        'ugcpConfigurationPC
        '
        Me.ugcpConfigurationPC.ColumnKey = "ConfigurationPC"
        Me.ugcpConfigurationPC.Location = New System.Drawing.Point(11, 69)
        Me.ugcpConfigurationPC.Name = "ugcpConfigurationPC"
        Me.ugcpConfigurationPC.Size = New System.Drawing.Size(61, 20)
        Me.ugcpConfigurationPC.TabIndex = 5
        Me.ugcpConfigurationPC.Text = "ConfigurationPC"
        Me.ugcpConfigurationPC.Visible = False
        '
        'ugcpConfigurationValue
        '
        Me.ugcpConfigurationValue.ColumnKey = "ConfigurationValue"
        Me.ugcpConfigurationValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ugcpConfigurationValue.Location = New System.Drawing.Point(69, 43)
        Me.ugcpConfigurationValue.Name = "ugcpConfigurationValue"
        Me.ugcpConfigurationValue.Size = New System.Drawing.Size(215, 20)
        Me.ugcpConfigurationValue.TabIndex = 3
        Me.ugcpConfigurationValue.Text = "ConfigurationValue"
        '
        'lblConfigurationValue
        '
        Appearance2.TextHAlignAsString = "Right"
        Appearance2.TextVAlignAsString = "Middle"
        Me.lblConfigurationValue.Appearance = Appearance2
        Me.lblConfigurationValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConfigurationValue.Location = New System.Drawing.Point(3, 43)
        Me.lblConfigurationValue.Name = "lblConfigurationValue"
        Me.lblConfigurationValue.Size = New System.Drawing.Size(61, 20)
        Me.lblConfigurationValue.TabIndex = 2
        Me.lblConfigurationValue.Tag = "ConfigurationValue"
        Me.lblConfigurationValue.Text = "Value:"
        '
        'ugcpConfigurationKey
        '
        Me.ugcpConfigurationKey.ColumnKey = "ConfigurationKey"
        Me.ugcpConfigurationKey.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ugcpConfigurationKey.Location = New System.Drawing.Point(69, 17)
        Me.ugcpConfigurationKey.Name = "ugcpConfigurationKey"
        Me.ugcpConfigurationKey.Size = New System.Drawing.Size(215, 20)
        Me.ugcpConfigurationKey.TabIndex = 1
        Me.ugcpConfigurationKey.Text = "ConfigurationKey"
        '
        'lblConfigurationKey
        '
        Appearance4.TextHAlignAsString = "Right"
        Appearance4.TextVAlignAsString = "Middle"
        Me.lblConfigurationKey.Appearance = Appearance4
        Me.lblConfigurationKey.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConfigurationKey.Location = New System.Drawing.Point(3, 17)
        Me.lblConfigurationKey.Name = "lblConfigurationKey"
        Me.lblConfigurationKey.Size = New System.Drawing.Size(61, 20)
        Me.lblConfigurationKey.TabIndex = 0
        Me.lblConfigurationKey.Tag = "ConfigurationKey"
        Me.lblConfigurationKey.Text = "Key:"
        '
        'btnTemplateOk
        '
        Me.btnTemplateOk.Location = New System.Drawing.Point(78, 69)
        Me.btnTemplateOk.Name = "btnTemplateOk"
        Me.btnTemplateOk.Size = New System.Drawing.Size(100, 50)
        Me.btnTemplateOk.TabIndex = 6
        Me.btnTemplateOk.Text = "&OK"
        '
        'btnTemplateCancel
        '
        Me.btnTemplateCancel.Location = New System.Drawing.Point(184, 69)
        Me.btnTemplateCancel.Name = "btnTemplateCancel"
        Me.btnTemplateCancel.Size = New System.Drawing.Size(100, 50)
        Me.btnTemplateCancel.TabIndex = 7
        Me.btnTemplateCancel.Text = "&Cancel"
        '
        'dg
        '
        Me.dg.DataMember = "xConfigurations"
        Me.dg.DataSource = Me.DsConfigurationsBindingSource
        Appearance5.BackColor = System.Drawing.SystemColors.Window
        Appearance5.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.dg.DisplayLayout.Appearance = Appearance5
        Me.dg.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        UltraGridColumn1.Header.VisiblePosition = 0
        UltraGridColumn1.Width = 195
        UltraGridColumn2.Header.VisiblePosition = 1
        UltraGridColumn2.Width = 212
        UltraGridColumn3.Header.VisiblePosition = 2
        UltraGridColumn3.Width = 187
        UltraGridBand1.Columns.AddRange(New Object() {UltraGridColumn1, UltraGridColumn2, UltraGridColumn3})
        UltraGridBand1.RowEditTemplate = Me.dgEditConfiguration
        Me.dg.DisplayLayout.BandsSerializer.Add(UltraGridBand1)
        Me.dg.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.dg.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance11.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance11.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance11.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance11.BorderColor = System.Drawing.SystemColors.Window
        Me.dg.DisplayLayout.GroupByBox.Appearance = Appearance11
        Appearance9.ForeColor = System.Drawing.SystemColors.GrayText
        Me.dg.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance9
        Me.dg.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance14.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance14.BackColor2 = System.Drawing.SystemColors.Control
        Appearance14.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance14.ForeColor = System.Drawing.SystemColors.GrayText
        Me.dg.DisplayLayout.GroupByBox.PromptAppearance = Appearance14
        Me.dg.DisplayLayout.MaxColScrollRegions = 1
        Me.dg.DisplayLayout.MaxRowScrollRegions = 1
        Appearance10.BackColor = System.Drawing.SystemColors.Window
        Appearance10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.dg.DisplayLayout.Override.ActiveCellAppearance = Appearance10
        Appearance7.BackColor = System.Drawing.SystemColors.Highlight
        Appearance7.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.dg.DisplayLayout.Override.ActiveRowAppearance = Appearance7
        Me.dg.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[True]
        Me.dg.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.dg.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance6.BackColor = System.Drawing.SystemColors.Window
        Me.dg.DisplayLayout.Override.CardAreaAppearance = Appearance6
        Appearance3.BorderColor = System.Drawing.Color.Silver
        Appearance3.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.dg.DisplayLayout.Override.CellAppearance = Appearance3
        Me.dg.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.dg.DisplayLayout.Override.CellPadding = 0
        Appearance8.BackColor = System.Drawing.SystemColors.Control
        Appearance8.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance8.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance8.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance8.BorderColor = System.Drawing.SystemColors.Window
        Me.dg.DisplayLayout.Override.GroupByRowAppearance = Appearance8
        Appearance1.TextHAlignAsString = "Left"
        Me.dg.DisplayLayout.Override.HeaderAppearance = Appearance1
        Me.dg.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.dg.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance13.BackColor = System.Drawing.SystemColors.Window
        Appearance13.BorderColor = System.Drawing.Color.Silver
        Me.dg.DisplayLayout.Override.RowAppearance = Appearance13
        Me.dg.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance12.BackColor = System.Drawing.SystemColors.ControlLight
        Me.dg.DisplayLayout.Override.TemplateAddRowAppearance = Appearance12
        Me.dg.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.dg.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.dg.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.dg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dg.Location = New System.Drawing.Point(0, 0)
        Me.dg.Name = "dg"
        Me.dg.Size = New System.Drawing.Size(596, 255)
        Me.dg.TabIndex = 0
        Me.dg.Text = "UltraGrid1"
        '
        'DsConfigurationsBindingSource
        '
        Me.DsConfigurationsBindingSource.DataSource = Me.DsConfigurations
        Me.DsConfigurationsBindingSource.Position = 0
        '
        'DsConfigurations
        '
        Me.DsConfigurations.DataSetName = "dsConfigurations"
        Me.DsConfigurations.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'frmEmailConfiguration
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(596, 255)
        Me.Controls.Add(Me.dgEditConfiguration)
        Me.Controls.Add(Me.dg)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmEmailConfiguration"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Email Configuration"
        Me.TopMost = True
        CType(Me.dgEditConfiguration, System.ComponentModel.ISupportInitialize).EndInit()
        Me.dgEditConfiguration.ResumeLayout(False)
        CType(Me.dg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsConfigurationsBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsConfigurations, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dg As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents DsConfigurationsBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DsConfigurations As CyrofenInventoryBusinessRules.dsConfigurations
    Friend WithEvents dgEditConfiguration As Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate
    Friend WithEvents ugcpConfigurationPC As Infragistics.Win.UltraWinGrid.UltraGridCellProxy
    Friend WithEvents ugcpConfigurationValue As Infragistics.Win.UltraWinGrid.UltraGridCellProxy
    Friend WithEvents lblConfigurationValue As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents ugcpConfigurationKey As Infragistics.Win.UltraWinGrid.UltraGridCellProxy
    Friend WithEvents lblConfigurationKey As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents btnTemplateOk As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnTemplateCancel As Infragistics.Win.Misc.UltraButton
End Class
