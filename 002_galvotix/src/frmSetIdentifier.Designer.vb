<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetIdentifier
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetIdentifier))
        Me.frmSetClock_Fill_Panel = New System.Windows.Forms.Panel
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton
        Me.btnOK = New Infragistics.Win.Misc.UltraButton
        Me._frmSetClock_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.UltraToolbarsManager1 = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmSetClock_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmSetClock_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmSetClock_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.UTEDeviceID = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.frmSetClock_Fill_Panel.SuspendLayout()
        CType(Me.UltraToolbarsManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UTEDeviceID, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'frmSetClock_Fill_Panel
        '
        Me.frmSetClock_Fill_Panel.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.frmSetClock_Fill_Panel.Controls.Add(Me.UTEDeviceID)
        Me.frmSetClock_Fill_Panel.Controls.Add(Me.UltraLabel1)
        Me.frmSetClock_Fill_Panel.Controls.Add(Me.btnCancel)
        Me.frmSetClock_Fill_Panel.Controls.Add(Me.btnOK)
        Me.frmSetClock_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmSetClock_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmSetClock_Fill_Panel.Location = New System.Drawing.Point(0, 0)
        Me.frmSetClock_Fill_Panel.Name = "frmSetClock_Fill_Panel"
        Me.frmSetClock_Fill_Panel.Size = New System.Drawing.Size(280, 100)
        Me.frmSetClock_Fill_Panel.TabIndex = 0
        '
        'UltraLabel1
        '
        Me.UltraLabel1.Location = New System.Drawing.Point(20, 31)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(84, 23)
        Me.UltraLabel1.TabIndex = 3
        Me.UltraLabel1.Text = "12 character ID"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(96, 65)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "&Cancel"
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Enabled = False
        Me.btnOK.Location = New System.Drawing.Point(177, 65)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "&OK"
        '
        '_frmSetClock_Toolbars_Dock_Area_Left
        '
        Me._frmSetClock_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmSetClock_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._frmSetClock_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmSetClock_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmSetClock_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 0)
        Me._frmSetClock_Toolbars_Dock_Area_Left.Name = "_frmSetClock_Toolbars_Dock_Area_Left"
        Me._frmSetClock_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 100)
        Me._frmSetClock_Toolbars_Dock_Area_Left.ToolbarsManager = Me.UltraToolbarsManager1
        '
        'UltraToolbarsManager1
        '
        Me.UltraToolbarsManager1.DesignerFlags = 1
        Me.UltraToolbarsManager1.DockWithinContainer = Me
        Me.UltraToolbarsManager1.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        '
        '_frmSetClock_Toolbars_Dock_Area_Right
        '
        Me._frmSetClock_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmSetClock_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._frmSetClock_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmSetClock_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmSetClock_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(280, 0)
        Me._frmSetClock_Toolbars_Dock_Area_Right.Name = "_frmSetClock_Toolbars_Dock_Area_Right"
        Me._frmSetClock_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 100)
        Me._frmSetClock_Toolbars_Dock_Area_Right.ToolbarsManager = Me.UltraToolbarsManager1
        '
        '_frmSetClock_Toolbars_Dock_Area_Top
        '
        Me._frmSetClock_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmSetClock_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._frmSetClock_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmSetClock_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmSetClock_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmSetClock_Toolbars_Dock_Area_Top.Name = "_frmSetClock_Toolbars_Dock_Area_Top"
        Me._frmSetClock_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(280, 0)
        Me._frmSetClock_Toolbars_Dock_Area_Top.ToolbarsManager = Me.UltraToolbarsManager1
        '
        '_frmSetClock_Toolbars_Dock_Area_Bottom
        '
        Me._frmSetClock_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmSetClock_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._frmSetClock_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmSetClock_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmSetClock_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 100)
        Me._frmSetClock_Toolbars_Dock_Area_Bottom.Name = "_frmSetClock_Toolbars_Dock_Area_Bottom"
        Me._frmSetClock_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(280, 0)
        Me._frmSetClock_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.UltraToolbarsManager1
        '
        'UTEDeviceID
        '
        Me.UTEDeviceID.Location = New System.Drawing.Point(118, 27)
        Me.UTEDeviceID.MaxLength = 12
        Me.UTEDeviceID.Name = "UTEDeviceID"
        Me.UTEDeviceID.Size = New System.Drawing.Size(134, 21)
        Me.UTEDeviceID.TabIndex = 5
        '
        'frmSetIdentifier
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(280, 100)
        Me.Controls.Add(Me.frmSetClock_Fill_Panel)
        Me.Controls.Add(Me._frmSetClock_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmSetClock_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmSetClock_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmSetClock_Toolbars_Dock_Area_Bottom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSetClock"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Set Device Identifier"
        Me.frmSetClock_Fill_Panel.ResumeLayout(False)
        Me.frmSetClock_Fill_Panel.PerformLayout()
        CType(Me.UltraToolbarsManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UTEDeviceID, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraToolbarsManager1 As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents frmSetClock_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _frmSetClock_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmSetClock_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmSetClock_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmSetClock_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnOK As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UTEDeviceID As Infragistics.Win.UltraWinEditors.UltraTextEditor
End Class
