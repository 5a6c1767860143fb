<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdvancedInterface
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
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar_send")
        Dim TextBoxTool5 As Infragistics.Win.UltraWinToolbars.TextBoxTool = New Infragistics.Win.UltraWinToolbars.TextBoxTool("txtTransmit")
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("btnEscape")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("btnClear")
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UTTransmitted")
        Dim TextBoxTool4 As Infragistics.Win.UltraWinToolbars.TextBoxTool = New Infragistics.Win.UltraWinToolbars.TextBoxTool("txtTransmit")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("btnEscape")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("btnClear")
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAdvancedInterface))
        Me.frmAdvancedInterface_Fill_Panel = New System.Windows.Forms.Panel
        Me.pnlRight = New System.Windows.Forms.Panel
        Me.rtbTX = New System.Windows.Forms.TextBox
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.pnlLeft = New System.Windows.Forms.Panel
        Me.rtbRX = New System.Windows.Forms.TextBox
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel
        Me._frmAdvancedInterface_Fill_Panel_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.UltraToolbarsManager2 = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmAdvancedInterface_Fill_Panel_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmAdvancedInterface_Fill_Panel_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmAdvancedInterface_Fill_Panel_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.frmAdvancedInterface_Fill_Panel.SuspendLayout()
        Me.pnlRight.SuspendLayout()
        Me.pnlLeft.SuspendLayout()
        CType(Me.UltraToolbarsManager2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'frmAdvancedInterface_Fill_Panel
        '
        Me.frmAdvancedInterface_Fill_Panel.Controls.Add(Me.pnlRight)
        Me.frmAdvancedInterface_Fill_Panel.Controls.Add(Me.Splitter1)
        Me.frmAdvancedInterface_Fill_Panel.Controls.Add(Me.pnlLeft)
        Me.frmAdvancedInterface_Fill_Panel.Controls.Add(Me._frmAdvancedInterface_Fill_Panel_Toolbars_Dock_Area_Left)
        Me.frmAdvancedInterface_Fill_Panel.Controls.Add(Me._frmAdvancedInterface_Fill_Panel_Toolbars_Dock_Area_Right)
        Me.frmAdvancedInterface_Fill_Panel.Controls.Add(Me._frmAdvancedInterface_Fill_Panel_Toolbars_Dock_Area_Top)
        Me.frmAdvancedInterface_Fill_Panel.Controls.Add(Me._frmAdvancedInterface_Fill_Panel_Toolbars_Dock_Area_Bottom)
        Me.frmAdvancedInterface_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmAdvancedInterface_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmAdvancedInterface_Fill_Panel.Location = New System.Drawing.Point(2, 2)
        Me.frmAdvancedInterface_Fill_Panel.Name = "frmAdvancedInterface_Fill_Panel"
        Me.frmAdvancedInterface_Fill_Panel.Size = New System.Drawing.Size(1004, 726)
        Me.frmAdvancedInterface_Fill_Panel.TabIndex = 0
        '
        'pnlRight
        '
        Me.pnlRight.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pnlRight.Controls.Add(Me.rtbTX)
        Me.pnlRight.Controls.Add(Me.UltraLabel1)
        Me.pnlRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlRight.Location = New System.Drawing.Point(707, 0)
        Me.pnlRight.Name = "pnlRight"
        Me.pnlRight.Padding = New System.Windows.Forms.Padding(0, 25, 0, 0)
        Me.pnlRight.Size = New System.Drawing.Size(297, 726)
        Me.pnlRight.TabIndex = 2
        '
        'rtbTX
        '
        Me.rtbTX.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtbTX.Location = New System.Drawing.Point(0, 25)
        Me.rtbTX.Multiline = True
        Me.rtbTX.Name = "rtbTX"
        Me.rtbTX.ReadOnly = True
        Me.rtbTX.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.rtbTX.Size = New System.Drawing.Size(297, 701)
        Me.rtbTX.TabIndex = 11
        '
        'UltraLabel1
        '
        Appearance20.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.UltraLabel1.Appearance = Appearance20
        Me.UltraLabel1.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel1.Location = New System.Drawing.Point(0, 6)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(100, 13)
        Me.UltraLabel1.TabIndex = 6
        Me.UltraLabel1.Text = "Transmitted"
        '
        'Splitter1
        '
        Me.Splitter1.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Splitter1.Location = New System.Drawing.Point(704, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 726)
        Me.Splitter1.TabIndex = 1
        Me.Splitter1.TabStop = False
        '
        'pnlLeft
        '
        Me.pnlLeft.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pnlLeft.Controls.Add(Me.rtbRX)
        Me.pnlLeft.Controls.Add(Me.UltraLabel2)
        Me.pnlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlLeft.Location = New System.Drawing.Point(0, 0)
        Me.pnlLeft.Name = "pnlLeft"
        Me.pnlLeft.Padding = New System.Windows.Forms.Padding(0, 25, 0, 0)
        Me.pnlLeft.Size = New System.Drawing.Size(704, 726)
        Me.pnlLeft.TabIndex = 0
        '
        'rtbRX
        '
        Me.rtbRX.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtbRX.Location = New System.Drawing.Point(0, 25)
        Me.rtbRX.Multiline = True
        Me.rtbRX.Name = "rtbRX"
        Me.rtbRX.ReadOnly = True
        Me.rtbRX.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.rtbRX.Size = New System.Drawing.Size(704, 701)
        Me.rtbRX.TabIndex = 11
        '
        'UltraLabel2
        '
        Appearance1.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.UltraLabel2.Appearance = Appearance1
        Me.UltraLabel2.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel2.Location = New System.Drawing.Point(0, 6)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(100, 13)
        Me.UltraLabel2.TabIndex = 7
        Me.UltraLabel2.Text = "Received"
        '
        '_frmAdvancedInterface_Fill_Panel_Toolbars_Dock_Area_Left
        '
        Me._frmAdvancedInterface_Fill_Panel_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmAdvancedInterface_Fill_Panel_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmAdvancedInterface_Fill_Panel_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmAdvancedInterface_Fill_Panel_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmAdvancedInterface_Fill_Panel_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 0)
        Me._frmAdvancedInterface_Fill_Panel_Toolbars_Dock_Area_Left.Name = "_frmAdvancedInterface_Fill_Panel_Toolbars_Dock_Area_Left"
        Me._frmAdvancedInterface_Fill_Panel_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 726)
        Me._frmAdvancedInterface_Fill_Panel_Toolbars_Dock_Area_Left.ToolbarsManager = Me.UltraToolbarsManager2
        '
        'UltraToolbarsManager2
        '
        Appearance2.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.UltraToolbarsManager2.Appearance = Appearance2
        Me.UltraToolbarsManager2.DesignerFlags = 1
        Me.UltraToolbarsManager2.DockWithinContainer = Me.frmAdvancedInterface_Fill_Panel
        Me.UltraToolbarsManager2.HideToolbars = True
        Me.UltraToolbarsManager2.Office2007UICompatibility = False
        Me.UltraToolbarsManager2.ShowFullMenusDelay = 500
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.FloatingSize = New System.Drawing.Size(352, 48)
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {TextBoxTool5, ButtonTool26, ButtonTool5})
        UltraToolbar1.Text = "Transmit"
        UltraToolbar1.Visible = False
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Floating
        UltraToolbar2.DockedRow = 0
        UltraToolbar2.FloatingLocation = New System.Drawing.Point(846, 200)
        UltraToolbar2.FloatingSize = New System.Drawing.Size(107, 50)
        UltraToolbar2.Text = "UTTransmitted"
        UltraToolbar2.Visible = False
        Me.UltraToolbarsManager2.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1, UltraToolbar2})
        Me.UltraToolbarsManager2.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance5.BackColor = System.Drawing.Color.White
        TextBoxTool4.EditAppearance = Appearance5
        TextBoxTool4.SharedPropsInternal.Caption = "Transmit"
        TextBoxTool4.SharedPropsInternal.ToolTipText = "Enter character to send"
        TextBoxTool4.SharedPropsInternal.ToolTipTitle = "Transmit"
        TextBoxTool4.SharedPropsInternal.Visible = False
        TextBoxTool4.SharedPropsInternal.Width = 260
        ButtonTool2.SharedPropsInternal.Caption = "Escape"
        ButtonTool2.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        ButtonTool2.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlC
        ButtonTool2.SharedPropsInternal.Visible = False
        ButtonTool4.SharedPropsInternal.Caption = "Clear"
        ButtonTool4.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        ButtonTool4.SharedPropsInternal.ToolTipText = "Clear both transmitted and received information"
        ButtonTool4.SharedPropsInternal.Visible = False
        Me.UltraToolbarsManager2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {TextBoxTool4, ButtonTool2, ButtonTool4})
        Me.UltraToolbarsManager2.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        '_frmAdvancedInterface_Fill_Panel_Toolbars_Dock_Area_Right
        '
        Me._frmAdvancedInterface_Fill_Panel_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmAdvancedInterface_Fill_Panel_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmAdvancedInterface_Fill_Panel_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmAdvancedInterface_Fill_Panel_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmAdvancedInterface_Fill_Panel_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(1004, 0)
        Me._frmAdvancedInterface_Fill_Panel_Toolbars_Dock_Area_Right.Name = "_frmAdvancedInterface_Fill_Panel_Toolbars_Dock_Area_Right"
        Me._frmAdvancedInterface_Fill_Panel_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 726)
        Me._frmAdvancedInterface_Fill_Panel_Toolbars_Dock_Area_Right.ToolbarsManager = Me.UltraToolbarsManager2
        '
        '_frmAdvancedInterface_Fill_Panel_Toolbars_Dock_Area_Top
        '
        Me._frmAdvancedInterface_Fill_Panel_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmAdvancedInterface_Fill_Panel_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmAdvancedInterface_Fill_Panel_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmAdvancedInterface_Fill_Panel_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmAdvancedInterface_Fill_Panel_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmAdvancedInterface_Fill_Panel_Toolbars_Dock_Area_Top.Name = "_frmAdvancedInterface_Fill_Panel_Toolbars_Dock_Area_Top"
        Me._frmAdvancedInterface_Fill_Panel_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(1004, 0)
        Me._frmAdvancedInterface_Fill_Panel_Toolbars_Dock_Area_Top.ToolbarsManager = Me.UltraToolbarsManager2
        '
        '_frmAdvancedInterface_Fill_Panel_Toolbars_Dock_Area_Bottom
        '
        Me._frmAdvancedInterface_Fill_Panel_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmAdvancedInterface_Fill_Panel_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmAdvancedInterface_Fill_Panel_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmAdvancedInterface_Fill_Panel_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmAdvancedInterface_Fill_Panel_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 726)
        Me._frmAdvancedInterface_Fill_Panel_Toolbars_Dock_Area_Bottom.Name = "_frmAdvancedInterface_Fill_Panel_Toolbars_Dock_Area_Bottom"
        Me._frmAdvancedInterface_Fill_Panel_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(1004, 0)
        Me._frmAdvancedInterface_Fill_Panel_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.UltraToolbarsManager2
        '
        'frmAdvancedInterface
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1008, 730)
        Me.Controls.Add(Me.frmAdvancedInterface_Fill_Panel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmAdvancedInterface"
        Me.Padding = New System.Windows.Forms.Padding(2)
        Me.Text = "Advanced Interface"
        Me.frmAdvancedInterface_Fill_Panel.ResumeLayout(False)
        Me.pnlRight.ResumeLayout(False)
        Me.pnlRight.PerformLayout()
        Me.pnlLeft.ResumeLayout(False)
        Me.pnlLeft.PerformLayout()
        CType(Me.UltraToolbarsManager2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraToolbarsManager2 As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents frmAdvancedInterface_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents pnlRight As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents pnlLeft As System.Windows.Forms.Panel
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel2 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents _frmAdvancedInterface_Fill_Panel_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmAdvancedInterface_Fill_Panel_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmAdvancedInterface_Fill_Panel_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmAdvancedInterface_Fill_Panel_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents rtbTX As System.Windows.Forms.TextBox
    Friend WithEvents rtbRX As System.Windows.Forms.TextBox
End Class
