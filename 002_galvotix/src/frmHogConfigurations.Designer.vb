''' <remarks> 1.1.7.0 - Added support for set of configurations per Hog </remarks>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHogConfigurations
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
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraGridBand1 As Infragistics.Win.UltraWinGrid.UltraGridBand = New Infragistics.Win.UltraWinGrid.UltraGridBand("DataHogConfigs", -1)
        Dim UltraGridColumn1 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Identifier", -1, Nothing, 0, Infragistics.Win.UltraWinGrid.SortIndicator.Ascending, False)
        Dim UltraGridColumn2 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Channel No.", -1, Nothing, 1, Infragistics.Win.UltraWinGrid.SortIndicator.Ascending, False)
        Dim UltraGridColumn3 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Sensor Type")
        Dim UltraGridColumn4 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Units")
        Dim UltraGridColumn5 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Serial No.")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHogConfigurations))
        Me.frmBatteryState_Fill_Panel = New System.Windows.Forms.Panel
        Me.btnSave = New Infragistics.Win.Misc.UltraButton
        Me.btnImport = New Infragistics.Win.Misc.UltraButton
        Me.btnExport = New Infragistics.Win.Misc.UltraButton
        Me.UGDataHogConfigurations = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.DsHogConfigurations1 = New galvotix.dsHogConfigurations
        Me.btnClose = New Infragistics.Win.Misc.UltraButton
        Me._frmBatteryState_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmBatteryState_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmBatteryState_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmBatteryState_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.UltraGridExcelExporter1 = New Infragistics.Win.UltraWinGrid.ExcelExport.UltraGridExcelExporter(Me.components)
        Me.UltraToolbarsManager1 = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.frmBatteryState_Fill_Panel.SuspendLayout()
        CType(Me.UGDataHogConfigurations, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsHogConfigurations1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraToolbarsManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'frmBatteryState_Fill_Panel
        '
        Me.frmBatteryState_Fill_Panel.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.frmBatteryState_Fill_Panel.Controls.Add(Me.btnSave)
        Me.frmBatteryState_Fill_Panel.Controls.Add(Me.btnImport)
        Me.frmBatteryState_Fill_Panel.Controls.Add(Me.btnExport)
        Me.frmBatteryState_Fill_Panel.Controls.Add(Me.UGDataHogConfigurations)
        Me.frmBatteryState_Fill_Panel.Controls.Add(Me.btnClose)
        Me.frmBatteryState_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmBatteryState_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmBatteryState_Fill_Panel.Location = New System.Drawing.Point(0, 0)
        Me.frmBatteryState_Fill_Panel.Name = "frmBatteryState_Fill_Panel"
        Me.frmBatteryState_Fill_Panel.Padding = New System.Windows.Forms.Padding(10, 10, 10, 35)
        Me.frmBatteryState_Fill_Panel.Size = New System.Drawing.Size(794, 572)
        Me.frmBatteryState_Fill_Panel.TabIndex = 0
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Location = New System.Drawing.Point(628, 543)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 9
        Me.btnSave.Text = "&Save"
        '
        'btnImport
        '
        Me.btnImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImport.Location = New System.Drawing.Point(466, 543)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(75, 23)
        Me.btnImport.TabIndex = 8
        Me.btnImport.Text = "&Import"
        '
        'btnExport
        '
        Me.btnExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExport.Location = New System.Drawing.Point(547, 543)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(75, 23)
        Me.btnExport.TabIndex = 7
        Me.btnExport.Text = "&Export"
        '
        'UGDataHogConfigurations
        '
        Me.UGDataHogConfigurations.DataSource = Me.DsHogConfigurations1
        Appearance1.BackColor = System.Drawing.SystemColors.Window
        Appearance1.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.UGDataHogConfigurations.DisplayLayout.Appearance = Appearance1
        Me.UGDataHogConfigurations.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        UltraGridColumn1.Header.VisiblePosition = 0
        UltraGridColumn1.Width = 172
        UltraGridColumn2.Header.VisiblePosition = 1
        UltraGridColumn2.Width = 82
        UltraGridColumn3.Header.VisiblePosition = 2
        UltraGridColumn3.Width = 194
        UltraGridColumn4.Header.VisiblePosition = 3
        UltraGridColumn4.Width = 154
        UltraGridColumn5.Header.VisiblePosition = 4
        UltraGridColumn5.Width = 151
        UltraGridBand1.Columns.AddRange(New Object() {UltraGridColumn1, UltraGridColumn2, UltraGridColumn3, UltraGridColumn4, UltraGridColumn5})
        Me.UGDataHogConfigurations.DisplayLayout.BandsSerializer.Add(UltraGridBand1)
        Me.UGDataHogConfigurations.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.UGDataHogConfigurations.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.False
        Appearance2.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance2.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance2.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance2.BorderColor = System.Drawing.SystemColors.Window
        Me.UGDataHogConfigurations.DisplayLayout.GroupByBox.Appearance = Appearance2
        Appearance3.ForeColor = System.Drawing.SystemColors.GrayText
        Me.UGDataHogConfigurations.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance3
        Me.UGDataHogConfigurations.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance4.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance4.BackColor2 = System.Drawing.SystemColors.Control
        Appearance4.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance4.ForeColor = System.Drawing.SystemColors.GrayText
        Me.UGDataHogConfigurations.DisplayLayout.GroupByBox.PromptAppearance = Appearance4
        Me.UGDataHogConfigurations.DisplayLayout.MaxColScrollRegions = 1
        Me.UGDataHogConfigurations.DisplayLayout.MaxRowScrollRegions = 1
        Appearance5.BackColor = System.Drawing.SystemColors.Window
        Appearance5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UGDataHogConfigurations.DisplayLayout.Override.ActiveCellAppearance = Appearance5
        Appearance6.BackColor = System.Drawing.SystemColors.Highlight
        Appearance6.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.UGDataHogConfigurations.DisplayLayout.Override.ActiveRowAppearance = Appearance6
        Me.UGDataHogConfigurations.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.Yes
        Me.UGDataHogConfigurations.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.True
        Me.UGDataHogConfigurations.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
        Me.UGDataHogConfigurations.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.UGDataHogConfigurations.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance7.BackColor = System.Drawing.SystemColors.Window
        Me.UGDataHogConfigurations.DisplayLayout.Override.CardAreaAppearance = Appearance7
        Appearance8.BorderColor = System.Drawing.Color.Silver
        Appearance8.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.UGDataHogConfigurations.DisplayLayout.Override.CellAppearance = Appearance8
        Me.UGDataHogConfigurations.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.UGDataHogConfigurations.DisplayLayout.Override.CellPadding = 0
        Appearance9.BackColor = System.Drawing.SystemColors.Control
        Appearance9.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance9.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance9.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance9.BorderColor = System.Drawing.SystemColors.Window
        Me.UGDataHogConfigurations.DisplayLayout.Override.GroupByRowAppearance = Appearance9
        Appearance10.TextHAlignAsString = "Left"
        Me.UGDataHogConfigurations.DisplayLayout.Override.HeaderAppearance = Appearance10
        Me.UGDataHogConfigurations.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortSingle
        Me.UGDataHogConfigurations.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance11.BackColor = System.Drawing.SystemColors.Window
        Appearance11.BorderColor = System.Drawing.Color.Silver
        Me.UGDataHogConfigurations.DisplayLayout.Override.RowAppearance = Appearance11
        Me.UGDataHogConfigurations.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.True
        Appearance12.BackColor = System.Drawing.SystemColors.ControlLight
        Me.UGDataHogConfigurations.DisplayLayout.Override.TemplateAddRowAppearance = Appearance12
        Me.UGDataHogConfigurations.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.UGDataHogConfigurations.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.UGDataHogConfigurations.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UGDataHogConfigurations.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UGDataHogConfigurations.Location = New System.Drawing.Point(10, 10)
        Me.UGDataHogConfigurations.Name = "UGDataHogConfigurations"
        Me.UGDataHogConfigurations.Size = New System.Drawing.Size(774, 527)
        Me.UGDataHogConfigurations.TabIndex = 6
        '
        'DsHogConfigurations1
        '
        Me.DsHogConfigurations1.DataSetName = "dsHogConfigurations"
        Me.DsHogConfigurations1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(709, 543)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "&Close"
        '
        '_frmBatteryState_Toolbars_Dock_Area_Left
        '
        Me._frmBatteryState_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmBatteryState_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmBatteryState_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmBatteryState_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmBatteryState_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 0)
        Me._frmBatteryState_Toolbars_Dock_Area_Left.Name = "_frmBatteryState_Toolbars_Dock_Area_Left"
        Me._frmBatteryState_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 572)
        Me._frmBatteryState_Toolbars_Dock_Area_Left.ToolbarsManager = Me.UltraToolbarsManager1
        '
        '_frmBatteryState_Toolbars_Dock_Area_Right
        '
        Me._frmBatteryState_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmBatteryState_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmBatteryState_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmBatteryState_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmBatteryState_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(794, 0)
        Me._frmBatteryState_Toolbars_Dock_Area_Right.Name = "_frmBatteryState_Toolbars_Dock_Area_Right"
        Me._frmBatteryState_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 572)
        Me._frmBatteryState_Toolbars_Dock_Area_Right.ToolbarsManager = Me.UltraToolbarsManager1
        '
        '_frmBatteryState_Toolbars_Dock_Area_Top
        '
        Me._frmBatteryState_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmBatteryState_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmBatteryState_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmBatteryState_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmBatteryState_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmBatteryState_Toolbars_Dock_Area_Top.Name = "_frmBatteryState_Toolbars_Dock_Area_Top"
        Me._frmBatteryState_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(794, 0)
        Me._frmBatteryState_Toolbars_Dock_Area_Top.ToolbarsManager = Me.UltraToolbarsManager1
        '
        '_frmBatteryState_Toolbars_Dock_Area_Bottom
        '
        Me._frmBatteryState_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmBatteryState_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmBatteryState_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmBatteryState_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmBatteryState_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 572)
        Me._frmBatteryState_Toolbars_Dock_Area_Bottom.Name = "_frmBatteryState_Toolbars_Dock_Area_Bottom"
        Me._frmBatteryState_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(794, 0)
        Me._frmBatteryState_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.UltraToolbarsManager1
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'UltraToolbarsManager1
        '
        Me.UltraToolbarsManager1.DesignerFlags = 1
        Me.UltraToolbarsManager1.DockWithinContainer = Me
        Me.UltraToolbarsManager1.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        '
        'frmHogConfigurations
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(794, 572)
        Me.Controls.Add(Me.frmBatteryState_Fill_Panel)
        Me.Controls.Add(Me._frmBatteryState_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmBatteryState_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmBatteryState_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmBatteryState_Toolbars_Dock_Area_Bottom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmHogConfigurations"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "DataHog Configurations"
        Me.frmBatteryState_Fill_Panel.ResumeLayout(False)
        CType(Me.UGDataHogConfigurations, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsHogConfigurations1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraToolbarsManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraToolbarsManager1 As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents frmBatteryState_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _frmBatteryState_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmBatteryState_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmBatteryState_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmBatteryState_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents btnClose As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnImport As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnExport As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UGDataHogConfigurations As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents DsHogConfigurations1 As galvotix.dsHogConfigurations
    Friend WithEvents btnSave As Infragistics.Win.Misc.UltraButton
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents UltraGridExcelExporter1 As Infragistics.Win.UltraWinGrid.ExcelExport.UltraGridExcelExporter
End Class
