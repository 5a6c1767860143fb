''' <summary>
''' Displays a battery voltage given to the constructor and, when the form loads, shows a green,
''' yellow or red battery picture chosen by voltage band, with a replacement warning only for the
''' lowest band.
''' </summary>
Public Class frmBatteryState
    Private decTheVoltage As Decimal

    Public Sub New(ByVal TheVoltage As Decimal)
        decTheVoltage = TheVoltage
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        lblVoltage.Text = "Voltage : " & decTheVoltage
    End Sub

    Private Sub frmBatteryState_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        picBatteryGreen.Parent = Me
        picBatteryGreen.BackColor = Color.Transparent

        ' Example bands: 8.0 is green, 7.0 falls through to yellow, and 6.5 is below 6.51, so it
        ' is red.
        If decTheVoltage >= 7.7 Then
            picBatteryGreen.Visible = True
            picBatteryGreen.BringToFront()
        ElseIf decTheVoltage >= 6.51 Then
            picBatteryYellow.Visible = True
            picBatteryYellow.BringToFront()
        Else
            picBatteryRed.Visible = True
            picBatteryRed.BringToFront()
            lblStatusDescription.Text = "At 6.5 volts, batteries are almost flat and should be replaced."
        End If

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
