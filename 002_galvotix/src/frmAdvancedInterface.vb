Public Class frmAdvancedInterface

    Dim isConnected As Boolean
    Dim RXcount As Integer
    Dim TXcount As Integer
    Dim count As Integer


#Region "Toolbar"
    Private Sub UltraToolbarsManager2_ToolClick1(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager2.ToolClick

        Select Case e.Tool.Key

            Case "btnEscape"
                DirectCast(Me.MdiParent, frmMain).writeASCIIToPort(Chr(27))
                DirectCast(Me.MdiParent, frmMain).enmCurrentApplicationMode = frmMain.ApplicationMode.Unknown

            Case "btnClear"
                DirectCast(Me.MdiParent, frmMain).strAllResponses = New System.Text.StringBuilder
                rtbRX.Clear()
                rtbRX.Text = String.Empty
                RXcount = 0
                rtbTX.Clear()
                rtbTX.Text = String.Empty
                TXcount = 0
        End Select

    End Sub

    ''' <summary>
    ''' An empty buffer sends a single space only while the device awaits any key; otherwise the
    ''' user is asked for a value. The buffer is emptied in every case.
    ''' </summary>
    Private Sub transmitTextChanged()

        Dim strText As String = UltraToolbarsManager2.Toolbars.Item(0).Tools.Item(0).Text

        If strText <> "" Then
            DirectCast(Me.MdiParent, frmMain).writeASCIIToPort(strText)
        ElseIf DirectCast(Me.MdiParent, frmMain).DeviceAwaitingAnyKeyPress() = True Then
            DirectCast(Me.MdiParent, frmMain).writeASCIIToPort(" ")
        Else
            MsgBox("Please enter a value to transmit and try again", MsgBoxStyle.Information, Application.ProductName)
        End If

        UltraToolbarsManager2.Toolbars.Item(0).Tools.Item(0).Text = ""

    End Sub
#End Region

#Region "Form"

    ''' <summary>
    ''' Cancelling keeps the form instance and both logs so it can be shown again. Only the user's
    ''' own close is cancelled, so the main window can still close.
    ''' </summary>
    Private Sub frmAdvancedInterface_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            Me.Hide()
            e.Cancel = True
        End If
    End Sub

    Private Sub frmAdvancedInterface_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' The received pane takes 75% of the width, e.g. 1004 wide with no padding gives 753.
        pnlLeft.Width = CInt((frmAdvancedInterface_Fill_Panel.Width - frmAdvancedInterface_Fill_Panel.Padding.Left) * 0.75)
        Me.Invalidate()
    End Sub

    Private Sub frmAdvancedInterface_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown

    End Sub
#End Region

#Region "Text RX"
    Private Sub rtbRX_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles rtbRX.KeyPress

        ' The hidden toolbar text box is the send buffer: each key is appended to it, then
        ' transmitTextChanged sends and empties it. Tool 0 of toolbar 0 must stay txtTransmit.
        Dim txtTransmit As Infragistics.Win.UltraWinToolbars.TextBoxTool = CType(UltraToolbarsManager2.Toolbars.Item(0).Tools.Item(0), Infragistics.Win.UltraWinToolbars.TextBoxTool)
        txtTransmit.Text = txtTransmit.Text & CStr(e.KeyChar)
        Select Case e.KeyChar
            ' Ctrl+P is added to the buffer but not sent here; it stays in the toolbar text box
            ' and goes out together with the next key.
            Case Chr(16) 'ctrl p (do not bypass these keys)
            Case Chr(27) 'esc (it is in the buffer, so it goes out once)
                transmitTextChanged()
            Case Else
                transmitTextChanged()

        End Select
    End Sub
#End Region

#Region "Text TX"
    Private Sub rtbTX_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles rtbTX.KeyPress

        Dim txtTransmit As Infragistics.Win.UltraWinToolbars.TextBoxTool = CType(UltraToolbarsManager2.Toolbars.Item(0).Tools.Item(0), Infragistics.Win.UltraWinToolbars.TextBoxTool)
        txtTransmit.Text = txtTransmit.Text & CStr(e.KeyChar)

        Select Case e.KeyChar
            Case Chr(16) 'ctrl p (do not bypass these keys)
            Case Chr(27) 'esc (it is in the buffer, so it goes out once)
                transmitTextChanged()
            Case Else
                transmitTextChanged()
        End Select

    End Sub
#End Region

#Region "Esc key"
    ''' <summary>
    ''' Under Mono the Esc key reaches KeyPress only when the X input method opened as the program
    ''' started, which now and then it does not; so Esc is handed to the pane's KeyPress here, once.
    ''' </summary>
    Private Sub rtb_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rtbRX.KeyDown, rtbTX.KeyDown
        If e.KeyCode <> Keys.Escape Then Return
        e.SuppressKeyPress = True
        If sender Is rtbRX Then rtbRX_KeyPress(sender, New KeyPressEventArgs(Chr(27))) Else rtbTX_KeyPress(sender, New KeyPressEventArgs(Chr(27)))
    End Sub
#End Region

End Class
