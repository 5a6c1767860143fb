<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBatteryState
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBatteryState))
        Me.frmBatteryState_Fill_Panel = New System.Windows.Forms.Panel
        Me.lblStatusDescription = New System.Windows.Forms.RichTextBox
        Me.picBatteryRed = New System.Windows.Forms.PictureBox
        Me.picBatteryYellow = New System.Windows.Forms.PictureBox
        Me.lblVoltage = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel
        Me.picBatteryGreen = New System.Windows.Forms.PictureBox
        Me.btnClose = New Infragistics.Win.Misc.UltraButton
        Me._frmBatteryState_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.UltraToolbarsManager1 = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmBatteryState_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmBatteryState_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmBatteryState_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.frmBatteryState_Fill_Panel.SuspendLayout()
        CType(Me.picBatteryRed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picBatteryYellow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picBatteryGreen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraToolbarsManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'frmBatteryState_Fill_Panel
        '
        Me.frmBatteryState_Fill_Panel.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.frmBatteryState_Fill_Panel.Controls.Add(Me.lblStatusDescription)
        Me.frmBatteryState_Fill_Panel.Controls.Add(Me.picBatteryRed)
        Me.frmBatteryState_Fill_Panel.Controls.Add(Me.picBatteryYellow)
        Me.frmBatteryState_Fill_Panel.Controls.Add(Me.lblVoltage)
        Me.frmBatteryState_Fill_Panel.Controls.Add(Me.UltraLabel1)
        Me.frmBatteryState_Fill_Panel.Controls.Add(Me.picBatteryGreen)
        Me.frmBatteryState_Fill_Panel.Controls.Add(Me.btnClose)
        Me.frmBatteryState_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmBatteryState_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmBatteryState_Fill_Panel.Location = New System.Drawing.Point(0, 0)
        Me.frmBatteryState_Fill_Panel.Name = "frmBatteryState_Fill_Panel"
        Me.frmBatteryState_Fill_Panel.Size = New System.Drawing.Size(367, 226)
        Me.frmBatteryState_Fill_Panel.TabIndex = 0
        '
        'lblStatusDescription
        '
        Me.lblStatusDescription.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblStatusDescription.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblStatusDescription.Location = New System.Drawing.Point(126, 71)
        Me.lblStatusDescription.Name = "lblStatusDescription"
        Me.lblStatusDescription.Size = New System.Drawing.Size(229, 96)
        Me.lblStatusDescription.TabIndex = 10
        Me.lblStatusDescription.Text = resources.GetString("lblStatusDescription.Text")
        '
        'picBatteryRed
        '
        Me.picBatteryRed.Image = CType(resources.GetObject("picBatteryRed.Image"), System.Drawing.Image)
        Me.picBatteryRed.Location = New System.Drawing.Point(12, 12)
        Me.picBatteryRed.Name = "picBatteryRed"
        Me.picBatteryRed.Size = New System.Drawing.Size(100, 200)
        Me.picBatteryRed.TabIndex = 9
        Me.picBatteryRed.TabStop = False
        Me.picBatteryRed.Visible = False
        '
        'picBatteryYellow
        '
        Me.picBatteryYellow.Image = CType(resources.GetObject("picBatteryYellow.Image"), System.Drawing.Image)
        Me.picBatteryYellow.Location = New System.Drawing.Point(12, 12)
        Me.picBatteryYellow.Name = "picBatteryYellow"
        Me.picBatteryYellow.Size = New System.Drawing.Size(100, 200)
        Me.picBatteryYellow.TabIndex = 8
        Me.picBatteryYellow.TabStop = False
        Me.picBatteryYellow.Visible = False
        '
        'lblVoltage
        '
        Me.lblVoltage.Location = New System.Drawing.Point(126, 42)
        Me.lblVoltage.Name = "lblVoltage"
        Me.lblVoltage.Size = New System.Drawing.Size(100, 23)
        Me.lblVoltage.TabIndex = 7
        Me.lblVoltage.Text = "Voltage : 8.0"
        '
        'UltraLabel1
        '
        Me.UltraLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel1.Location = New System.Drawing.Point(126, 14)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(100, 23)
        Me.UltraLabel1.TabIndex = 5
        Me.UltraLabel1.Text = "Battery Status"
        '
        'picBatteryGreen
        '
        Me.picBatteryGreen.Image = CType(resources.GetObject("picBatteryGreen.Image"), System.Drawing.Image)
        Me.picBatteryGreen.Location = New System.Drawing.Point(12, 12)
        Me.picBatteryGreen.Name = "picBatteryGreen"
        Me.picBatteryGreen.Size = New System.Drawing.Size(100, 200)
        Me.picBatteryGreen.TabIndex = 4
        Me.picBatteryGreen.TabStop = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(280, 191)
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
        Me._frmBatteryState_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 226)
        Me._frmBatteryState_Toolbars_Dock_Area_Left.ToolbarsManager = Me.UltraToolbarsManager1
        '
        'UltraToolbarsManager1
        '
        Me.UltraToolbarsManager1.DesignerFlags = 1
        Me.UltraToolbarsManager1.DockWithinContainer = Me
        Me.UltraToolbarsManager1.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        '
        '_frmBatteryState_Toolbars_Dock_Area_Right
        '
        Me._frmBatteryState_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmBatteryState_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmBatteryState_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmBatteryState_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmBatteryState_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(367, 0)
        Me._frmBatteryState_Toolbars_Dock_Area_Right.Name = "_frmBatteryState_Toolbars_Dock_Area_Right"
        Me._frmBatteryState_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 226)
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
        Me._frmBatteryState_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(367, 0)
        Me._frmBatteryState_Toolbars_Dock_Area_Top.ToolbarsManager = Me.UltraToolbarsManager1
        '
        '_frmBatteryState_Toolbars_Dock_Area_Bottom
        '
        Me._frmBatteryState_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmBatteryState_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmBatteryState_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmBatteryState_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmBatteryState_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 226)
        Me._frmBatteryState_Toolbars_Dock_Area_Bottom.Name = "_frmBatteryState_Toolbars_Dock_Area_Bottom"
        Me._frmBatteryState_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(367, 0)
        Me._frmBatteryState_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.UltraToolbarsManager1
        '
        'frmBatteryState
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(367, 226)
        Me.Controls.Add(Me.frmBatteryState_Fill_Panel)
        Me.Controls.Add(Me._frmBatteryState_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmBatteryState_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmBatteryState_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmBatteryState_Toolbars_Dock_Area_Bottom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmBatteryState"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Battery Status"
        Me.frmBatteryState_Fill_Panel.ResumeLayout(False)
        CType(Me.picBatteryRed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picBatteryYellow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picBatteryGreen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraToolbarsManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraToolbarsManager1 As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents frmBatteryState_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _frmBatteryState_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmBatteryState_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmBatteryState_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmBatteryState_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents lblVoltage As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents picBatteryGreen As System.Windows.Forms.PictureBox
    Friend WithEvents btnClose As Infragistics.Win.Misc.UltraButton
    Friend WithEvents picBatteryRed As System.Windows.Forms.PictureBox
    Friend WithEvents picBatteryYellow As System.Windows.Forms.PictureBox
    Friend WithEvents lblStatusDescription As System.Windows.Forms.RichTextBox
End Class
