''' <summary>
''' On load, ULLoadingText is reparented onto PictureBox1 with a transparent background, so the
''' picture shows behind its grey text.
''' </summary>
Public Class frmSplash

    Private Sub frmSplash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ULLoadingText.Parent = PictureBox1
        ULLoadingText.Appearance.BackColor = Color.Transparent
        ULLoadingText.Appearance.ForeColor = ColorTranslator.FromOle(RGB(100, 100, 100))
    End Sub

End Class
