Imports Infragistics.Win
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAbout
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblEmail As System.Windows.Forms.LinkLabel

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public WithEvents ULVersionNo As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents ULAddress As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents ULEmail As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAbout))
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblEmail = New System.Windows.Forms.LinkLabel()
        Me.ULVersionNo = New Infragistics.Win.Misc.UltraLabel()
        Me.ULAddress = New Infragistics.Win.Misc.UltraLabel()
        Me.ULEmail = New Infragistics.Win.Misc.UltraLabel()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(500, 300)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 5
        Me.PictureBox1.TabStop = False
        '
        'lblEmail
        '
        Me.lblEmail.AutoSize = True
        Me.lblEmail.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmail.Location = New System.Drawing.Point(140, 172)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(190, 13)
        Me.lblEmail.TabIndex = 6
        Me.lblEmail.TabStop = True
        Me.lblEmail.Text = "info@vendor.example"
        '
        'ULVersionNo
        '
        Appearance2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(63, Byte), Integer), CType(CType(63, Byte), Integer))
        Appearance2.TextVAlignAsString = "Bottom"
        Me.ULVersionNo.Appearance = Appearance2
        Me.ULVersionNo.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ULVersionNo.Location = New System.Drawing.Point(100, 67)
        Me.ULVersionNo.Name = "ULVersionNo"
        Me.ULVersionNo.Size = New System.Drawing.Size(192, 22)
        Me.ULVersionNo.TabIndex = 9
        Me.ULVersionNo.Text = "About v1.0.0"
        '
        'ULAddress
        '
        Me.ULAddress.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ULAddress.Location = New System.Drawing.Point(100, 99)
        Me.ULAddress.Name = "ULAddress"
        Me.ULAddress.Size = New System.Drawing.Size(270, 66)
        Me.ULAddress.TabIndex = 10
        Me.ULAddress.Text = "Example Devices Ltd." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "1 Sample Business Park" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Sampletown, Countyshire AB1 2CD UK" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Tel" & _
            ": +44 (0)1234 567890"
        '
        'ULEmail
        '
        Me.ULEmail.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ULEmail.Location = New System.Drawing.Point(100, 171)
        Me.ULEmail.Name = "ULEmail"
        Me.ULEmail.Size = New System.Drawing.Size(40, 19)
        Me.ULEmail.TabIndex = 11
        Me.ULEmail.Text = "Email: " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'frmAbout
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(500, 300)
        Me.Controls.Add(Me.lblEmail)
        Me.Controls.Add(Me.ULVersionNo)
        Me.Controls.Add(Me.ULAddress)
        Me.Controls.Add(Me.ULEmail)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmAbout"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
