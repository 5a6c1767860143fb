Imports ZylSerialPort


Public Class clsWakeUpDevice


#Region "Device Management"

#Region "Public Variables"
    Public strAllResponsesForWakeUp As System.Text.StringBuilder
    Public WithEvents wakeUpSerialComPort As SerialPort

    ' Create an event to indicate that the device is awake
    Public Event WokenUp()
    ' Create an event to indicate that the device could not be woken up
    Public Event failedToWakeUp()

#End Region

#Region "Private Variables"
    Private strResponseText As String
    Private accessLock As New Object
    Private strTemp As String
    Private endThread As Boolean = False
    Private intGenericSleepInMilliSecs As Integer = 750
    Private intSlowDelaySleepInMilliSecs As Integer = 2000
#End Region

#Region "Serial Port Object Events"

    Protected Friend Sub comSerialPort_Received(ByVal sender As Object, ByVal e As DataEventArgs)
        Try
            ' Code page 28591 is ISO-8859-1, which maps each byte to exactly one character.
            strResponseText = System.Text.Encoding.GetEncoding(28591).GetString(e.Buffer)
            Console.Write(strResponseText)
            ' The wake-up loop reads and replaces the buffer on its own thread.
            SyncLock accessLock
                strAllResponsesForWakeUp.Append(strResponseText)
            End SyncLock
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try
    End Sub
#End Region

#Region "Device Management"
    Protected Friend Sub wakeUpDeviceGetToMainMenu()

        ' Starts a fresh buffer so text from an earlier attempt cannot satisfy the menu check.
        SyncLock accessLock
            strAllResponsesForWakeUp = New System.Text.StringBuilder()
        End SyncLock
        Dim intCounterTemp As Integer = 0
        Dim blnContinueLoop As Boolean = True

        'escape a couple of times and then a space, 
        '"-- MAIN MENU -- RETURNING TO LOG! PRESS ANY KEY TO PROCEED!" on brarerex device
        If wakeUpSerialComPort.ConnectedTo <> 0 Then
            wakeUpSerialComPort.SendASCIIString(Chr(27))
            System.Threading.Thread.Sleep(intGenericSleepInMilliSecs)
        End If
        If wakeUpSerialComPort.ConnectedTo <> 0 Then
            wakeUpSerialComPort.SendASCIIString(Chr(27))
            System.Threading.Thread.Sleep(intGenericSleepInMilliSecs)
        End If
        If wakeUpSerialComPort.ConnectedTo <> 0 Then
            wakeUpSerialComPort.SendASCIIString(Chr(27))
            System.Threading.Thread.Sleep(intGenericSleepInMilliSecs)
        End If

        Do Until blnContinueLoop = False


            SyncLock accessLock
                strTemp = strAllResponsesForWakeUp.ToString
            End SyncLock
            If strTemp.Length > 0 Then
                ' Only the last 500 characters (all of them, when fewer have come) are checked, so
                ' banner text sent earlier cannot block detection.
                strTemp = strTemp.Substring(Math.Max(0, strTemp.Length - 500))
                ' The menu counts as reached only if the log prompt, the key prompt and the banner
                ' are all absent from that window.
                If strTemp.Contains("- MAIN MENU -") And Not strTemp.Contains("RETURNING TO LOG") And Not strTemp.Contains("ANY KEY TO PROCEED") And Not strTemp.Contains("BRAREREX") Then
                    'send a space to stay at the main menu
                    wakeUpSerialComPort.SendASCIIString(Chr(32))
                    RaiseEvent WokenUp()
                    Exit Sub
                End If
            End If

            If wakeUpSerialComPort.ConnectedTo <> 0 Then wakeUpSerialComPort.SendASCIIString("2")

            If intCounterTemp > 0 Then System.Threading.Thread.Sleep(intGenericSleepInMilliSecs)
            ' Pass numbers 0 to 26 each send "2" and passes 1 to 26 each sleep 750 ms, so failure
            ' is raised after about 19.5 seconds plus the escape delays.
            If intCounterTemp > 25 Then 'after several retries, kick back an error
                RaiseEvent failedToWakeUp()
                Exit Sub
            End If

            intCounterTemp = intCounterTemp + 1

            SyncLock accessLock
                ' Stopping ends the loop without raising either event.
                If endThread = True Then blnContinueLoop = False
            End SyncLock

        Loop

    End Sub

    ' Create a function that can be called to stop the thread
    Public Sub StopThread()
        SyncLock accessLock
            ' Nothing here resets this flag, so any later wake attempt stops after its first pass.
            endThread = True
        End SyncLock
    End Sub

#End Region

#End Region

End Class
