''' <summary>
''' Dialog that opens with the picker showing this computer's current local time and closes with OK
''' or Cancel.
''' </summary>
Public Class frmSetClock

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Setting DialogResult closes a form shown with ShowDialog and returns this value to the
        ' caller.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub frmSetClock_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Date.Now gives local time, not UTC.
        Me.UDEDeviceTime.Value = Date.Now
    End Sub
End Class
