''' <summary>
''' Each change to UTEDeviceID enables OK only when its text is exactly 12 characters long and
''' disables it otherwise; the OK and Cancel buttons set DialogResult to OK or Cancel for the caller
''' to read.
''' </summary>
Public Class frmSetIdentifier

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub UTEDeviceID_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UTEDeviceID.ValueChanged
        If UTEDeviceID.TextLength = 12 Then
            btnOK.Enabled = True
        Else
            btnOK.Enabled = False
        End If
    End Sub

End Class
