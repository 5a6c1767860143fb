''' <summary>
''' Sets up an About box whose labels sit over a picture with transparent grey text, builds the
''' version caption from the assembly's file version attribute, and opens a mail client when the
''' email link is clicked.
''' </summary>
Public Class frmAbout

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Parenting to the picture lets Transparent show its background image, not the form's
        ' white.
        ULVersionNo.Parent = PictureBox1
        ULVersionNo.BackColor = Color.Transparent
        ' Each label overlaid on the picture gets the same grey, RGB 100,100,100.
        ULVersionNo.ForeColor = Color.FromArgb(100, 100, 100)

        ULAddress.Parent = PictureBox1
        ULAddress.BackColor = Color.Transparent
        ULAddress.ForeColor = Color.FromArgb(100, 100, 100)

        Dim asm As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
        Dim array() As String
        Dim fva As System.Reflection.AssemblyFileVersionAttribute

        ' Throws if the assembly has no AssemblyFileVersion attribute, because element 0 of an
        ' empty array is read.
        fva = CType(asm.GetCustomAttributes(GetType(System.Reflection.AssemblyFileVersionAttribute), False)(0), System.Reflection.AssemblyFileVersionAttribute)

        array = Split(fva.Version, ".")

        ULVersionNo.Text = "About v" & array(0) & "." & _
                         array(1) & "." & array(2)

        ULEmail.Parent = PictureBox1
        ULEmail.BackColor = Color.Transparent
        ULEmail.ForeColor = Color.FromArgb(100, 100, 100)

        lblEmail.Parent = PictureBox1
        lblEmail.BackColor = Color.Transparent
        lblEmail.ForeColor = Color.FromArgb(100, 100, 100)

    End Sub

    Private Sub lblEmail_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblEmail.LinkClicked

        ' The mailto URI goes to the shell, so whichever mail handler the system has registered
        ' opens.
        Process.Start("Mailto:info@vendor.example")

    End Sub

End Class
