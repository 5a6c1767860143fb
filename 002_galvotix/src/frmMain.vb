' Main window that drives a serial-connected logger through its text menu: it opens and closes the
' port, wakes the device, and runs menu actions (ASCII dump, binary download, memory reset, clock,
' identifier, battery check) by sending key sequences with fixed sleeps between them.
' enmCurrentApplicationMode is the shared state. Toolbar actions start only from MainMenuMode and
' switch it, and comSerialPort_Received routes each incoming chunk by it, either appending to temp
' .BIN files or to text buffers that are searched for completion phrases. After each text chunk
' that is not parameter data, isLoggerInMainMenuMode inspects the tail of the response history to
' enable or disable the action buttons. The binary download runs in stages: data until a STOP
' marker, then a parameter request whose file a timer polls until it stops growing, then a merge
' into the chosen output file.
Imports ZylSerialPort
Imports System.Threading
Imports System.Text.RegularExpressions
Imports TranslateBinaryDataToAscii

''' <summary>
''' MDI parent form. Its handlers run on the UI thread, while the serial receive handler and the
''' wake-up thread call back into it from other threads, so several methods re-invoke themselves
''' through Me.Invoke before touching controls.
''' </summary>
Public Class frmMain

    ''' <summary>
    ''' States of the conversation with the logger. Most toolbar actions require MainMenuMode before
    ''' they send anything, and the receive handler picks where incoming bytes go from the current
    ''' value.
    ''' </summary>
    Public Enum ApplicationMode
        Unknown
        MainMenuMode
        WakeUpDevice
        DumpASCII
        ResetData
        BinaryDataOffload
        ParamDataOffload
        SetDeviceClock
        SetDeviceID
        GetBatteryStatus
        AttemptingToDisconnect

    End Enum

    ''' <summary>
    ''' Progress window shown during downloads; it is hidden again by the save, merge or disconnect
    ''' paths.
    ''' </summary>
    Public frmProgressIndicator As New frmSplash
    Public theKernel As New kernel
    Public mySharedFunctions As New clsSharedFunctions
    Dim frmAdvInterface As New frmAdvancedInterface
    ''' <summary>
    ''' Base folder for the DATAFILE.BIN and PARMFILE.BIN scratch files; frmMain_Load adds a
    ''' trailing backslash so plain concatenation with file names works.
    ''' </summary>
    Dim strTempDir As String = Environment.GetEnvironmentVariable("TEMP")
    ''' <summary>
    ''' Replaced in frmMain_Load with a path under the temp folder, and later by the file chosen in
    ''' a save dialog; both dump paths write their result here.
    ''' </summary>
    Dim strFileSaveLocation As String = "c:\datahog_exported.txt"
    Dim intFastSleepInMilliSecs As Integer = 500
    ''' <summary>
    ''' Used both as the port's Delay and as the interval of the parameter-download polling timer.
    ''' </summary>
    Dim intDefaultPortDelayInMilliSecs As Integer = 2000
    Dim intGenericSleepInMilliSecs As Integer = 1000
    Dim intSlowDelaySleepInMilliSecs As Integer = 2000
    Dim intVerySlowDelaySleepInMilliSecs As Integer = 4000
    ''' <summary>
    ''' Holds the last window of response text examined by isLoggerInMainMenuMode.
    ''' </summary>
    Dim strCheckIfDeviceIsAtMenu As String = ""
    ''' <summary>
    ''' The most recently received chunk decoded as text. In binary mode it also carries the last
    ''' three characters of the previous chunk so the STOP search can span two chunks.
    ''' </summary>
    Dim newReceivedData As String = ""
    ''' <summary>
    ''' Size of PARMFILE.BIN at the previous timer tick; reset to zero before each parameter request
    ''' so the first tick that sees any data counts as growth.
    ''' </summary>
    Dim intLastSizeOfParamFileInBytes As Integer = 0
    ''' <summary>
    ''' These status texts are written to the status bar and compared against it in
    ''' frmMain_FormClosing, so a change to one must match in both places.
    ''' </summary>
    Dim strShouldBeInLoggingMode As String = "DataHog should currently be in logging mode"
    Dim strInLoggingMode As String = "DataHog currently in logging mode"
    Dim strUnknownMode As String = "DataHog currently in unknown mode"
    Dim strUserMode As String = "DataHog is in User Mode and not logging"
    Dim strNeverConnected As String = "No connection has been made"

    Dim writerParams As System.IO.BinaryWriter
    ''' <summary>
    ''' Every text chunk received since the last disconnect. Main-menu detection and
    ''' DeviceAwaitingAnyKeyPress search its tail, and Disconnect replaces it with an empty builder.
    ''' </summary>
    Protected Friend strAllResponses As New System.Text.StringBuilder
    ''' <summary>
    ''' Collects the text of one ASCII dump. It stays Nothing until the first dump or disconnect,
    ''' and is replaced at the start of each dump.
    ''' </summary>
    Protected Friend strASCIIToDump As System.Text.StringBuilder
    ''' <summary>
    ''' Collects replies during a memory reset until the completion phrase is found.
    ''' </summary>
    Protected Friend strAllResponsesForResetData As New System.Text.StringBuilder
    ''' <summary>
    ''' Collects replies after the battery request until the voltage text is complete; replaced at
    ''' each request.
    ''' </summary>
    Protected Friend strBatteryVoltage As New System.Text.StringBuilder

    Private thrWakeUp As Thread
    ''' <summary>
    ''' Current wake-up worker. Disconnect stops its thread, and its Received handler is attached
    ''' only while it is working.
    ''' </summary>
    Private clsWake As clsWakeUpDevice

    ''' <summary>
    ''' Read by the receive handler on the port's thread and written on the UI thread; the order in
    ''' which methods change it decides which path incoming bytes take.
    ''' </summary>
    Public enmCurrentApplicationMode As ApplicationMode = ApplicationMode.Unknown

#Region "Form State"
    ''' <summary>
    ''' Closing runs in up to two passes. If the status shows logging or never connected, the port
    ''' is closed and the app exits. Otherwise, while connected, escape keys are sent, the mode
    ''' becomes AttemptingToDisconnect and the close is cancelled. The close is then repeated either
    ''' by deviceNotAtMainMenu, once logging text is seen, or by the shutdown timer. In that second
    ''' pass the mode check skips the prompt and the close goes ahead.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Application.Exit below raises this event again; that pass lets the close go on.
        If e.CloseReason = CloseReason.ApplicationExitCall Then Exit Sub
        ' Confirm user wishes to complete
        If enmCurrentApplicationMode = ApplicationMode.AttemptingToDisconnect Then
            'The app is waiting to disconnext already. Do not close the program.
        Else
            ' Button2 is the default, so pressing Enter answers No and keeps the window open.
            If MessageBox.Show("Are you sure you want to exit?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then

                ' Compares the status panel text to the fixed strings, so the panel acts as the
                ' record of whether the logger was seen returning to logging.
                If (UltraStatusBar1.Panels.Item("pnlDeviceAwake").Text = strInLoggingMode) Or _
                    (UltraStatusBar1.Panels.Item("pnlDeviceAwake").Text = strNeverConnected) Then
                    Call Disconnect()
                    Application.Exit()
                Else
                    'Check if disconnect button has been depressed twice and trap
                    If UltraToolbarsManager1.Tools.Item("btnConnectOrDisconnect").SharedProps.Caption = "Disconnect" Then
                        enmCurrentApplicationMode = ApplicationMode.AttemptingToDisconnect
                        ' Four escapes one second apart block the UI thread for about four
                        ' seconds; they are sent only if the port is open.
                        If comSerialPort.ConnectedTo <> 0 Then
                            writeASCIIToPort(Chr(27)) 'Attempts to force disconnect
                            Thread.Sleep(intGenericSleepInMilliSecs)
                            writeASCIIToPort(Chr(27)) 'Attempts to force disconnect
                            Thread.Sleep(intGenericSleepInMilliSecs)
                            writeASCIIToPort(Chr(27)) 'Attempts to force disconnect
                            Thread.Sleep(intGenericSleepInMilliSecs)
                            writeASCIIToPort(Chr(27)) 'Attempts to force disconnect
                            Thread.Sleep(intGenericSleepInMilliSecs)
                        End If
                        ' The timer bounds how long the close waits for logging text; its tick
                        ' forces the close if deviceNotAtMainMenu has not done it first.
                        tmrShutDownWait.Enabled = True
                        tmrShutDownWait.Start()
                        ' Cancelling keeps the form alive so incoming text can still reach
                        ' deviceNotAtMainMenu and trigger the real close.
                        e.Cancel = True
                    Else
                        'Probably the same as closing further above but a sanity check an be included anyway
                        Application.Exit()
                    End If
                End If

            Else
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stopping first keeps a later tick from showing the warning again while the message box is
    ''' open.
    ''' </summary>
    Private Sub tmrShutDownWait_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrShutDownWait.Tick
        tmrShutDownWait.Stop()
        MsgBox("The application could not confirm that the DataHog is in logging " & _
               "mode before exit. Please manually verify. ", MsgBoxStyle.Exclamation, Application.ProductName)
        ' The mode is still AttemptingToDisconnect, so FormClosing lets this close through without
        ' asking again.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Sets up paths, single-instance check, styling, status panels, version caption, port list and
    ''' the receive handler; this must run before any Connect since the port combo's value list is
    ''' filled here.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        If (strTempDir.EndsWith("\") = False) Then
            strTempDir = strTempDir & "\"
        End If
        ' Later results default to a file in the temp folder until a save dialog picks another.
        strFileSaveLocation = strTempDir & "datahog_exported.txt"

        ' Display current build version in window caption
        ' Get the value of the executing assembly
        Dim info As Reflection.Assembly
        info = System.Reflection.Assembly.GetExecutingAssembly()
        ' The last backslash-separated part of the assembly path is the executable's file name.
        Dim filepath() As String = Split(info.Location, "\")
        Dim filename As String = filepath.GetValue(filepath.Length - 1)


        ' Only allow one instance of this application to start
        If CheckForDuplicateProcess(filename.Substring(0, filename.Length - 4)) = True Then

            ' Another instance exists...
            Dim r As MsgBoxResult = MsgBox("Another version of " & info.FullName & " is running. Are you sure that you would like to continue?.", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, Application.ProductName)

            ' Choosing No ends startup here. Choosing Yes lets a second copy run, and both copies
            ' could then compete for the same port and temp files.
            If r = vbNo Then
                Application.Exit()
                Exit Sub
            End If

        End If

        Dim CustomStylesFile As String
        ' The style file is looked for beside the executable and is skipped silently if absent.
        CustomStylesFile = info.Location.Substring(0, info.Location.LastIndexOf("\") + 1) & "Sky_Office2007Blue.isl"
        If System.IO.File.Exists(CustomStylesFile) = True Then
            Call Infragistics.Win.AppStyling.StyleManager.Load(CustomStylesFile)
        End If

        ' Clears leftover scratch files from an earlier run before any download can append to
        ' them.
        Call mySharedFunctions.cleanUpTempFiles()

        UltraStatusBar1.Panels.Item("pnlConnection").Appearance.Image = My.Resources.connect_no
        UltraStatusBar1.Panels.Item("pnlDeviceAwake").Text = strNeverConnected
        UltraStatusBar1.Panels.Item("pnlDeviceAwake").Appearance.ForeColor = Color.Blue

        UltraStatusBar1.Panels.Add("MDIList", Infragistics.Win.UltraWinStatusBar.PanelStyle.MDIList)

        ' Only the first three dot-separated parts of the file version go into the caption; the
        ' fourth is dropped.
        Dim myAttribute As System.Reflection.AssemblyFileVersionAttribute = CType(info.GetCustomAttributes(GetType(System.Reflection.AssemblyFileVersionAttribute), False)(0), System.Reflection.AssemblyFileVersionAttribute)
        Dim version() As String = Split(myAttribute.Version, ".")
        Me.Text = "BrarerexLynxComms – DataHog Software v" & version(0) & "." & version(1) & "." & version(2)

        ' The port list is read once at load, so a port plugged in later needs a restart to
        ' appear.
        Dim arrPortList As String() = System.IO.Ports.SerialPort.GetPortNames()
        Dim vlPortList As New Infragistics.Win.ValueList
        If arrPortList.Length > 0 Then

            For Each strComPort As String In arrPortList
                vlPortList.ValueListItems.Add(New Infragistics.Win.ValueListItem(strComPort))
            Next

            CType(UltraToolbarsManager1.Tools.Item("cmbComPort"), Infragistics.Win.UltraWinToolbars.ComboBoxTool).ValueList = vlPortList
            ' Selects the last port in the list as the default.
            CType(UltraToolbarsManager1.Tools.Item("cmbComPort"), Infragistics.Win.UltraWinToolbars.ComboBoxTool).SelectedIndex = arrPortList.Length - 1
        End If

        ' Index 0 for parity and 1 for stop bits; Connect reads these combos' Value, not their
        ' Text.
        CType(UltraToolbarsManager1.Tools.Item("cmbParity"), Infragistics.Win.UltraWinToolbars.ComboBoxTool).SelectedIndex = 0
        CType(UltraToolbarsManager1.Tools.Item("cmbStop"), Infragistics.Win.UltraWinToolbars.ComboBoxTool).SelectedIndex = 1

        ' The handler is attached once here; wakeUpDevice adds a second handler for the wake-up
        ' worker while it runs.
        AddHandler comSerialPort.Received, AddressOf comSerialPort_Received
        ' Each tick of the parameter checker is one port delay apart, so a file that did not grow
        ' during one interval counts as finished.
        tmrParamDownloadChecker.Interval = intDefaultPortDelayInMilliSecs

    End Sub

    ''' <summary>
    ''' Only allow one instance of this application to start
    ''' </summary>
    ''' <param name="processName"></param>
    ''' <returns>Returns true if another instance is already running.</returns>
    ''' <remarks></remarks>
    Private Function CheckForDuplicateProcess(ByVal processName As String) As Boolean

        'Returns True if another instance of this application is already running
        Dim myProcesses As Process()

        Try
            myProcesses = Process.GetProcessesByName(processName)
            ' The list includes this process too, so more than one entry means another copy is
            ' running.
            If myProcesses.Length > 1 Then
                'Another instance exists
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            ' On failure the user is told and the function falls through to False, so startup
            ' continues.
            MsgBox("Exception thrown by GetProcessesByName('" + processName + "') : " + ex.Message, MsgBoxStyle.Critical, Application.ProductName & " : ModStart.CheckForDuplicateProcess")

        End Try

        Return False

    End Function

#End Region

#Region "Toolbar Interface"
    ''' <summary>
    ''' Toolbar dispatcher: each key maps to one action, and most device actions check MainMenuMode
    ''' themselves before sending anything.
    ''' </summary>
    Private Sub UltraToolbarsManager1_ToolClick1(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager1.ToolClick

        ' Process clicked tool
        Select Case e.Tool.Key

            Case "btnClose"
                Me.Close()

            Case "btnSaveOutputText"

                ' Exports the received-text log from the advanced window; an empty log only shows
                ' a message.
                If frmAdvInterface.rtbRX.Text <> "" Then
                    SaveFileDialog1.DefaultExt = ".txt"
                    SaveFileDialog1.Filter = "documents (*.txt)|*.txt"
                    ' The default file name carries a timestamp so repeated exports do not
                    ' collide.
                    SaveFileDialog1.FileName = Format(DateTime.Now, "yyyyMMdd_HHmmss") & "_datahog_received_text"
                    If (SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.Cancel) Then
                        Exit Sub
                    Else
                        System.IO.File.WriteAllText(SaveFileDialog1.FileName, frmAdvInterface.rtbRX.Text)
                    End If

                Else
                    MsgBox("There is nothing to export.", vbOKOnly Or MsgBoxStyle.Information, Application.ProductName)
                End If

            Case "btnConnectOrDisconnect"

                ' The button caption serves as the connection state: Connect sets it to
                ' "Disconnect" and Disconnect sets it back.
                If UltraToolbarsManager1.Tools.Item("btnConnectOrDisconnect").SharedProps.Caption = "Disconnect" Then

                    'Disconnect from device
                    Call Disconnect()

                Else
                    'Connect to device
                    'If we are not connected, make the connection

                    Call Connect()

                End If

            Case "btnWakeUpDevice"

                Call wakeUpDevice()

            Case "btnDumpAscii"

                Call saveDumpedASCIDataToFileRequested()

            Case "btnClearLogger"

                Call resetDeviceData()

            Case "btnSetClock"

                Call setClock()

            Case "btnDumpBinary"

                Call saveDumpedBinaryDataToFileRequested()

            Case "btnSetIdentifier"

                Call setIdentifier()

            Case "btnCheckBattery"

                Call getBatteryStatus()

            Case "btnAdvancedInterface"

                ' This state button is a toggle; its checked state also decides in Connect whether
                ' the advanced window opens on connect.
                If CType(UltraToolbarsManager1.Tools("btnAdvancedInterface"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True Then

                    'Show the advanced interface
                    frmAdvInterface.MdiParent = Me
                    frmAdvInterface.WindowState = FormWindowState.Maximized
                    frmAdvInterface.Show()


                Else

                    'Hide the advanced interface
                    frmAdvInterface.Hide()

                End If

            Case "btnAbout"

                Dim frmaboutBox As New frmAbout
                frmaboutBox.ShowDialog()

            Case "btnDataHogConfigs"

                Dim frmDataHogConfigs As New frmHogConfigurations
                frmDataHogConfigs.MdiParent = Me
                ' Opens a new, non-modal configurations child each time the button is pressed.
                frmDataHogConfigs.Show()

        End Select
    End Sub

#End Region

#Region "Connect / Disconnect"
    ''' <summary>
    ''' Stops any wake-up thread, sends four escapes a second apart, closes the port, then resets
    ''' the toolbar, status and text buffers. The escapes block the UI thread for about four
    ''' seconds. enmCurrentApplicationMode is left as it was.
    ''' </summary>
    Private Sub Disconnect()

        If clsWake IsNot Nothing Then clsWake.StopThread()
        If comSerialPort.ConnectedTo <> 0 Then
            writeASCIIToPort(Chr(27)) 'Attempts to force disconnect
            Thread.Sleep(intGenericSleepInMilliSecs)
            writeASCIIToPort(Chr(27)) 'Attempts to force disconnect
            Thread.Sleep(intGenericSleepInMilliSecs)
            writeASCIIToPort(Chr(27)) 'Attempts to force disconnect
            Thread.Sleep(intGenericSleepInMilliSecs)
            writeASCIIToPort(Chr(27)) 'Attempts to force disconnect
            Thread.Sleep(intGenericSleepInMilliSecs)
            ' The port is closed only after the escapes, since writes need it open.
            comSerialPort.Close()
        End If

        UltraToolbarsManager1.Tools.Item("btnConnectOrDisconnect").SharedProps.Caption = "Connect"
        UltraStatusBar1.Panels.Item("pnlConnection").Appearance.Image = My.Resources.connect_no
        UltraStatusBar1.Panels.Item("pnlConnection").Text = "Disconnected"
        CType(UltraToolbarsManager1.Tools.Item("cmbComPort"), Infragistics.Win.UltraWinToolbars.ComboBoxTool).SharedProps.Enabled = True
        CType(UltraToolbarsManager1.Tools.Item("cmbBaudRate"), Infragistics.Win.UltraWinToolbars.ComboBoxTool).SharedProps.Enabled = True
        CType(UltraToolbarsManager1.Tools.Item("cmbData"), Infragistics.Win.UltraWinToolbars.ComboBoxTool).SharedProps.Enabled = True
        CType(UltraToolbarsManager1.Tools.Item("cmbParity"), Infragistics.Win.UltraWinToolbars.ComboBoxTool).SharedProps.Enabled = True
        CType(UltraToolbarsManager1.Tools.Item("cmbStop"), Infragistics.Win.UltraWinToolbars.ComboBoxTool).SharedProps.Enabled = True
        CType(UltraToolbarsManager1.Tools.Item("btnWakeUpDevice"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = False

        Call disableOrEnableExtendedFunctionButtons(False)

        ' The status says the logger should be logging, not that it was seen logging; FormClosing
        ' treats this text differently from the confirmed logging text.
        UltraStatusBar1.Panels.Item("pnlDeviceAwake").Text = strShouldBeInLoggingMode
        UltraStatusBar1.Panels.Item("pnlDeviceAwake").Appearance.ForeColor = Color.Black
        ' Fresh buffers mean main-menu detection on the next connection starts from no history.
        strAllResponses = New System.Text.StringBuilder()
        strASCIIToDump = New System.Text.StringBuilder()
        frmAdvInterface.rtbRX.Text = ""
        frmAdvInterface.rtbTX.Text = ""

        frmProgressIndicator.Hide()
        frmAdvInterface.Hide()

    End Sub

    ''' <summary>
    ''' Opens the port with the toolbar's settings and locks those combos. Wake-up stays a separate
    ''' step, so after connecting only the wake-up button becomes enabled.
    ''' </summary>
    Private Sub Connect()

        ' An empty port list shows a message instead of opening a port.
        If CType(UltraToolbarsManager1.Tools.Item("cmbComPort"), Infragistics.Win.UltraWinToolbars.ComboBoxTool).ValueList.ValueListItems.Count > 0 Then

            UltraStatusBar1.Panels.Item("pnlConnection").Appearance.Image = My.Resources.connect_creating
            UltraStatusBar1.Panels.Item("pnlConnection").Text = "Connecting"
            UltraStatusBar1.Panels.Item("pnlDeviceAwake").Text = strUnknownMode

            UltraStatusBar1.Invalidate()

            ' Everything after the first three characters becomes the port number, so "COM12"
            ' gives "12".
            comSerialPort.Port = CType(UltraToolbarsManager1.Tools.Item("cmbComPort"), Infragistics.Win.UltraWinToolbars.ComboBoxTool).Text.Substring(3) 'COM3 is 3
            comSerialPort.BaudRate = CType(UltraToolbarsManager1.Tools.Item("cmbBaudRate"), Infragistics.Win.UltraWinToolbars.ComboBoxTool).Text  ' 9600
            comSerialPort.DataWidth = CType(UltraToolbarsManager1.Tools.Item("cmbData"), Infragistics.Win.UltraWinToolbars.ComboBoxTool).Text ' 8
            ' Parity and stop bits use the combo Value rather than its text.
            comSerialPort.ParityBits = CType(UltraToolbarsManager1.Tools.Item("cmbParity"), Infragistics.Win.UltraWinToolbars.ComboBoxTool).Value  ' 0
            comSerialPort.StopBits = CType(UltraToolbarsManager1.Tools.Item("cmbStop"), Infragistics.Win.UltraWinToolbars.ComboBoxTool).Value  ' 0
            comSerialPort.Delay = intDefaultPortDelayInMilliSecs
            comSerialPort.Priority = ThreadPriority.Highest
            ' Sending goes on as if the logger had sent XON.
            comSerialPort.SetXonXoff(True)

            ' If Open throws, the status stays at "Connecting" and the combos stay enabled.
            comSerialPort.Open()

            ' Setting the caption here is what makes the next button press call Disconnect.
            UltraToolbarsManager1.Tools.Item("btnConnectOrDisconnect").SharedProps.Caption = "Disconnect"
            frmAdvInterface.MdiParent = Me

            UltraStatusBar1.Panels.Item("pnlConnection").Appearance.Image = My.Resources.connect_established
            UltraStatusBar1.Panels.Item("pnlConnection").Text = "Connected"
            CType(UltraToolbarsManager1.Tools.Item("cmbComPort"), Infragistics.Win.UltraWinToolbars.ComboBoxTool).SharedProps.Enabled = False
            CType(UltraToolbarsManager1.Tools.Item("cmbBaudRate"), Infragistics.Win.UltraWinToolbars.ComboBoxTool).SharedProps.Enabled = False
            CType(UltraToolbarsManager1.Tools.Item("cmbData"), Infragistics.Win.UltraWinToolbars.ComboBoxTool).SharedProps.Enabled = False
            CType(UltraToolbarsManager1.Tools.Item("cmbParity"), Infragistics.Win.UltraWinToolbars.ComboBoxTool).SharedProps.Enabled = False
            CType(UltraToolbarsManager1.Tools.Item("cmbStop"), Infragistics.Win.UltraWinToolbars.ComboBoxTool).SharedProps.Enabled = False
            CType(UltraToolbarsManager1.Tools.Item("btnWakeUpDevice"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = True

            If CType(UltraToolbarsManager1.Tools("btnAdvancedInterface"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True Then
                frmAdvInterface.Show()
                frmAdvInterface.WindowState = FormWindowState.Maximized
            Else
                frmAdvInterface.Hide()
            End If

        Else

            MsgBox("No Comm ports could be found, please ensure your DataHog is connected and " & _
                   "restart the application", MsgBoxStyle.Exclamation, Application.ProductName)

        End If

    End Sub

#End Region

#Region "Receive Data from DataHog"
    ''' <summary>
    ''' Handler for data received.
    ''' </summary>
    ''' <param name="sender">The sender of the event</param>
    ''' <param name="e">The data event args (contains COM port data</param>
    Private Sub comSerialPort_Received(ByVal sender As Object, ByVal e As DataEventArgs)

        ' Binary offload bytes go straight to DATAFILE.BIN and are not shown as text or checked
        ' for the main menu.
        If enmCurrentApplicationMode = ApplicationMode.BinaryDataOffload Then

            ' The file is opened in append mode and closed for each chunk, so dumpBinaryData must
            ' delete it before a new download or old data would remain at the front.
            Using writerData As New System.IO.BinaryWriter(System.IO.File.Open(strTempDir & "DATAFILE.BIN", System.IO.FileMode.Append))
                For Each byt As Byte In e.Buffer
                    writerData.Write(byt)
                Next
            End Using

            Try
                ' Code page 28591 maps each byte to exactly one character, so the binary chunk can
                ' be searched as text without changing its length or positions. The last three
                ' characters of the chunk before are searched with it, so a marker split across two
                ' Received events is seen too.
                newReceivedData = Strings.Right(newReceivedData, 3) & System.Text.Encoding.GetEncoding(28591).GetString(e.Buffer)

                If newReceivedData.Contains("STOP") Then
                    ' The mode leaves BinaryDataOffload before the parameter request starts.
                    ' Replies to the escapes sent by attemptBinaryParamOffload therefore go down
                    ' the text path and are not appended to DATAFILE.BIN.
                    enmCurrentApplicationMode = ApplicationMode.Unknown
                    ' Runs on the UI thread via Invoke and blocks this handler for roughly a dozen
                    ' seconds of sends and sleeps.
                    Call attemptBinaryParamOffload()
                End If

            Catch ex As Exception

            End Try

        Else

            Try
                ' Replaces rather than appends, so newReceivedData holds only this chunk in text
                ' mode.
                newReceivedData = System.Text.Encoding.GetEncoding(28591).GetString(e.Buffer)
            Catch ex As Exception

            End Try

            ' Parameter bytes are only written to PARMFILE.BIN; they skip the text log and the
            ' menu check, and the polling timer decides when they have stopped.
            If enmCurrentApplicationMode = ApplicationMode.ParamDataOffload Then

                Using writerParam As New System.IO.BinaryWriter(System.IO.File.Open(strTempDir & "PARMFILE.BIN", System.IO.FileMode.Append))
                    For Each byt As Byte In e.Buffer
                        writerParam.Write(byt)
                    Next
                End Using

            Else

                If enmCurrentApplicationMode = ApplicationMode.ResetData Then

                    strAllResponsesForResetData.Append(newReceivedData)

                    ' The first 150 collected characters are excluded from the search, so the
                    ' phrase must arrive after them. With exactly 150 characters the searched part
                    ' is empty and nothing matches.
                    If strAllResponsesForResetData.Length >= 150 Then
                        'Check if reset is complete
                        If strAllResponsesForResetData.ToString(150, strAllResponsesForResetData.Length - 150).Contains("MEMORY RESET COMPLETE") Then
                            Thread.Sleep(intGenericSleepInMilliSecs)

                            ' A space is sent after the completion text, before the mode returns
                            ' to Unknown and detection resumes.
                            comSerialPort.SendASCIIString(" ")

                            enmCurrentApplicationMode = ApplicationMode.Unknown
                            strAllResponsesForResetData = New System.Text.StringBuilder()
                            ' The box is shown on the windows' thread; this thread waits for OK.
                            Me.Invoke(Sub() MsgBox("The requested memory reset is complete", vbOKOnly Or MsgBoxStyle.Information, Application.ProductName))
                        End If

                    End If

                End If

                If enmCurrentApplicationMode = ApplicationMode.GetBatteryStatus Then

                    strBatteryVoltage.Append(newReceivedData)
                    If strBatteryVoltage.ToString.Contains("BATTERY VOLTAGE IS") = True Then
                        ' The label "BATTERY VOLTAGE IS - " is 21 characters and the value read
                        ' after it is 5, so the text must reach beyond the label's index plus 26.
                        ' For a label at index 40, the length must exceed 66 before the form is
                        ' shown.
                        If strBatteryVoltage.ToString.Length > strBatteryVoltage.ToString.IndexOf("BATTERY VOLTAGE IS - ") + 26 Then
                            Call ShowBatteryVoltageForm()
                        End If
                    End If

                End If

                If enmCurrentApplicationMode = ApplicationMode.DumpASCII Then

                    strASCIIToDump.Append(newReceivedData)

                    If strASCIIToDump.Length >= 150 Then
                        ' As with the reset, only text after the first 150 collected characters is
                        ' searched for the end-of-dump prompt.
                        If strASCIIToDump.ToString(150, strASCIIToDump.Length - 150).Contains("ANY KEY TO PROCEED") Then
                            ' The windows are changed on their own thread; this thread waits.
                            Me.Invoke(Sub()
                                          saveDumpedASCIDataToFile()
                                          MsgBox("The data download is complete", vbOKOnly Or MsgBoxStyle.Information, Application.ProductName)
                                          Thread.Sleep(intGenericSleepInMilliSecs)
                                          ' Replaces the received-text window with the whole
                                          ' response history instead of appending.
                                          frmAdvInterface.rtbRX.Text = strAllResponses.ToString
                                          ' The wake-up sets the mode to WakeUpDevice, which ends
                                          ' DumpASCII; until then later chunks still append to the
                                          ' dump buffer.
                                          Call wakeUpDevice()
                                      End Sub)
                        End If

                    End If

                End If

                ' All text-mode chunks, including those from dumps, resets and battery reads, are
                ' added to the history before the main-menu check looks at it.
                strAllResponses.Append(newReceivedData)
                Call Set_textBoxOutText(newReceivedData)
                Console.Write(newReceivedData)
                ' The check acts only in Unknown, MainMenuMode or AttemptingToDisconnect, so
                ' during an action the mode keeps the buttons as the action set them.
                Call isLoggerInMainMenuMode()

            End If

        End If

    End Sub
#End Region

#Region "Write to DataHog"
    ''' <summary>
    ''' Write any text to the DataHog to be sent
    ''' </summary>
    ''' <param name="strSendText"></param>
    Public Sub writeASCIIToPort(ByVal strSendText As String)

        frmAdvInterface.rtbTX.Text = frmAdvInterface.rtbTX.Text & vbCrLf & strSendText
        frmAdvInterface.rtbTX.SelectionStart = frmAdvInterface.rtbTX.Text.Length
        frmAdvInterface.rtbTX.SelectionLength = 0
        frmAdvInterface.rtbTX.ScrollToCaret()

        comSerialPort.SendASCIIString(strSendText)

    End Sub
#End Region

#Region "Wake Up DataHog"
    ''' <summary>
    ''' Used by deviceAwake to re-invoke itself on the UI thread.
    ''' </summary>
    Public Delegate Sub DelegateDeviceAwake()

    ''' <summary>
    ''' Brings the DataHog to its main menu on a thread of its own. clsWake sees the replies through
    ''' its own handler while it works.
    ''' </summary>
    Private Sub wakeUpDevice()
        ' WakeUpDevice mode makes isLoggerInMainMenuMode ignore incoming text, so only the worker
        ' decides when the menu is reached.
        enmCurrentApplicationMode = ApplicationMode.WakeUpDevice
        clsWake = New clsWakeUpDevice
        clsWake.wakeUpSerialComPort = comSerialPort
        AddHandler comSerialPort.Received, AddressOf clsWake.comSerialPort_Received
        AddHandler clsWake.WokenUp, AddressOf clsWake_WokenUp
        AddHandler clsWake.failedToWakeUp, AddressOf clsWake_failedToWakeUp
        thrWakeUp = New Thread(AddressOf clsWake.wakeUpDeviceGetToMainMenu)
        ' A background thread does not keep the process alive on exit.
        thrWakeUp.IsBackground = True
        thrWakeUp.Start()
    End Sub

    ''' <summary>
    ''' Raised by the worker, possibly on its own thread; the handler is removed there, and
    ''' deviceAwake then marshals to the UI thread itself.
    ''' </summary>
    Private Sub clsWake_WokenUp()
        RemoveHandler comSerialPort.Received, AddressOf clsWake.comSerialPort_Received
        deviceAwake()
    End Sub

    ''' <summary>
    ''' Re-invokes itself on the UI thread, then detaches the worker's handler and returns the mode
    ''' to Unknown so normal detection resumes.
    ''' </summary>
    Private Sub clsWake_failedToWakeUp()
        If Me.InvokeRequired Then
            Me.Invoke(New ThreadStart(AddressOf Me.clsWake_failedToWakeUp), Nothing)
        Else
            RemoveHandler comSerialPort.Received, AddressOf clsWake.comSerialPort_Received
            enmCurrentApplicationMode = ApplicationMode.Unknown
            MsgBox("The DataHog could not be woken up. Please check the connection and try again", MsgBoxStyle.Exclamation, Application.ProductName)
        End If
    End Sub

    ''' <summary>
    ''' The DataHog is at its main menu: the device actions become available.
    ''' </summary>
    Private Sub deviceAwake()
        ' Reached from the wake-up worker and from isLoggerInMainMenuMode on the receive thread,
        ' so it first re-invokes itself on the UI thread.
        If Me.InvokeRequired Then
            Me.Invoke(New DelegateDeviceAwake(AddressOf Me.deviceAwake))
        ElseIf comSerialPort.ConnectedTo <> 0 And (enmCurrentApplicationMode = ApplicationMode.Unknown Or enmCurrentApplicationMode = ApplicationMode.MainMenuMode _
            Or enmCurrentApplicationMode = ApplicationMode.WakeUpDevice) Then
            ' Only these modes change here: a disconnect, an action or a close started since the menu
            ' was seen, while this call waited for the UI thread, keeps its state.
            enmCurrentApplicationMode = ApplicationMode.MainMenuMode
            UltraStatusBar1.Panels.Item("pnlDeviceAwake").Text = strUserMode
            UltraStatusBar1.Panels.Item("pnlDeviceAwake").Appearance.ForeColor = Color.Green
            ' Buttons are enabled only after the mode is MainMenuMode, which is the state every
            ' action checks.
            Call disableOrEnableExtendedFunctionButtons(True)
        End If
    End Sub

    ''' <summary>
    ''' Check if the DataHog is asking you press a Key at the end of data dump
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DeviceAwaitingAnyKeyPress() As Boolean

        If strAllResponses.Length > 30 Then
            If strAllResponses.ToString(30, strAllResponses.Length - 30).Contains("ANY KEY TO PROCEED ....... ") Then
                Return True
            End If

        End If
        Return False

    End Function

    ''' <summary>
    ''' Signature used to re-invoke Set_textBoxOutText with its text on the UI thread.
    ''' </summary>
    Delegate Sub SetTextCallback(ByVal [text] As String)

    ''' <summary>
    ''' Appends a received chunk to the advanced window's receive box and scrolls to the end. The
    ''' whole text is reassigned on every chunk, so the cost grows with the log's length.
    ''' </summary>
    Private Sub Set_textBoxOutText(ByVal [text] As String)

        ' InvokeRequired required compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        If Me.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf Set_textBoxOutText)
            Invoke(d, New Object() {[text]})
        Else
            Me.frmAdvInterface.rtbRX.Text = Me.frmAdvInterface.rtbRX.Text & [text]
            frmAdvInterface.rtbRX.SelectionStart = frmAdvInterface.rtbRX.Text.Length
            frmAdvInterface.rtbRX.SelectionLength = 0
            frmAdvInterface.rtbRX.ScrollToCaret()
            frmAdvInterface.rtbTX.Invalidate()
        End If
    End Sub

#End Region

#Region "Save/Dump Binary"

    ''' <summary>
    ''' Asks for the output file first; the file name is kept in strFileSaveLocation and used only
    ''' after both binary files have arrived and are merged.
    ''' </summary>
    Private Sub saveDumpedBinaryDataToFileRequested()
        If enmCurrentApplicationMode = ApplicationMode.MainMenuMode Then

            SaveFileDialog1.DefaultExt = ".txt"
            SaveFileDialog1.Filter = "documents (*.txt)|*.txt"
            SaveFileDialog1.FileName = Format(DateTime.Now, "yyyyMMdd_HHmmss") & "_datahog_export"
            If (SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.Cancel) Then
                Exit Sub
            End If

            strFileSaveLocation = SaveFileDialog1.FileName
            dumpBinaryData()

        Else

            MsgBox("The device is not in main menu mode. Please try again", vbOKOnly Or MsgBoxStyle.Information, Application.ProductName)

        End If

    End Sub

    ''' <summary>
    ''' Starts the binary download: clears the old data file, sends a five-key menu sequence a
    ''' second apart, discards pending input, then switches to BinaryDataOffload.
    ''' </summary>
    Private Sub dumpBinaryData()

        If enmCurrentApplicationMode = ApplicationMode.MainMenuMode Then

            ' Buttons stay disabled for the whole download; they come back when menu detection
            ' sees the main menu again.
            Call disableOrEnableExtendedFunctionButtons(False)

            If System.IO.File.Exists(strTempDir & "DATAFILE.BIN") Then
                System.IO.File.Delete(strTempDir & "DATAFILE.BIN")
            End If

            writeASCIIToPort("T")
            Thread.Sleep(intGenericSleepInMilliSecs)
            writeASCIIToPort("P")
            Thread.Sleep(intGenericSleepInMilliSecs)
            writeASCIIToPort("D")
            Thread.Sleep(intGenericSleepInMilliSecs)
            writeASCIIToPort("M")
            Thread.Sleep(intGenericSleepInMilliSecs)
            writeASCIIToPort("y")
            ' Clearing input before the mode changes keeps text already buffered from the menu
            ' keys out of DATAFILE.BIN.
            comSerialPort.ClearInputBuffer()
            ' From here on, each received chunk is appended to DATAFILE.BIN until STOP appears in
            ' the stream.
            enmCurrentApplicationMode = ApplicationMode.BinaryDataOffload
            frmProgressIndicator.TopMost = True
            frmProgressIndicator.ULLoadingText.Text = "Downloading Data"
            frmProgressIndicator.Show()

        Else

            MsgBox("The device is not in main menu mode. Please try again", vbOKOnly Or MsgBoxStyle.Information, Application.ProductName)

        End If

    End Sub

#End Region

#Region "Save/Dump ASCII"

    ''' <summary>
    ''' Asks for the output file, then starts the ASCII dump; cancelling the dialog leaves the mode
    ''' and buttons as they were.
    ''' </summary>
    Private Sub saveDumpedASCIDataToFileRequested()
        If enmCurrentApplicationMode = ApplicationMode.MainMenuMode Then

            SaveFileDialog1.DefaultExt = ".xml"
            SaveFileDialog1.Filter = "documents (*.txt)|*.txt"
            SaveFileDialog1.FileName = "datahog_export"
            If (SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.Cancel) Then
                Exit Sub
            End If
            strFileSaveLocation = SaveFileDialog1.FileName
            dumpASCIData()

        Else

            MsgBox("The device is not in main menu mode. Please try again", vbOKOnly Or MsgBoxStyle.Information, Application.ProductName)

        End If
    End Sub

    ''' <summary>
    ''' Trims the collected dump and writes it. The kept text starts at the first time-and-date
    ''' stamp, two-digit pairs separated by colons then one whitespace then three dot-separated
    ''' pairs. It ends three characters before the first run of 80 asterisks after that point. Any
    ''' failure, including a missing match, is reported in a message box.
    ''' </summary>
    Private Sub saveDumpedASCIDataToFile()

        Try
            Dim strDataToWrite As String = strASCIIToDump.ToString

            Dim intStartIndex As Integer = 0
            Dim intEndIndex As Integer = 0

            ' An empty save location skips the export without a message.
            If strFileSaveLocation <> "" Then

                Dim regExStarting As Regex = New Regex("\d{2}\:\d{2}\:\d{2}\s\d{2}\.\d{2}\.\d{2}")
                Dim resultsStarting As Match = regExStarting.Match(strDataToWrite)

                If resultsStarting.Success Then
                    intStartIndex = resultsStarting.Index
                    Console.WriteLine("Export start point match found '" & resultsStarting.Value & "'. Possition: " & resultsStarting.Index)
                Else
                    Throw New System.Exception("Unable to trim exported file contents. No dates found")
                End If

                ' Some DataHogs have extra 00000000 data before the end of file marker
                Dim regExEnding As Regex = New Regex("\*{80}")
                ' The asterisk search starts at the first stamp, so asterisks earlier in the text
                ' are not taken as the end.
                Dim resultsEnding As Match = regExEnding.Match(strDataToWrite, intStartIndex, strDataToWrite.Length - intStartIndex)

                If resultsEnding.Success Then
                    intEndIndex = resultsEnding.Index
                    Console.WriteLine("Export end point match found '" & resultsEnding.Value & "'. Possition: " & resultsEnding.Index)
                Else
                    Throw New System.Exception("Unable to trim exported file contents. No dates found")
                End If

                ' The length works out to end index minus start minus 3. For a start of 120 and
                ' asterisks at 5000 it takes 4877 characters, indexes 120 to 4996, and drops the
                ' three before the asterisks. If the asterisks are fewer than three characters
                ' after the start, the length is negative and the Catch shows the error.
                strDataToWrite = RTrim(strDataToWrite.Substring(intStartIndex, strDataToWrite.Length - (strDataToWrite.Length - intEndIndex) - intStartIndex - 3))

                System.IO.File.WriteAllText(strFileSaveLocation, strDataToWrite)

                ' The progress window is hidden only on success; on an error it stays visible
                ' until another path hides it.
                frmProgressIndicator.Hide()

                MsgBox("A datafile has been successfully exported to '" & strFileSaveLocation & "'", vbOKOnly Or MsgBoxStyle.Information, Application.ProductName)

            End If

        Catch ex As Exception

            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Application.ProductName)

        End Try

    End Sub

    ''' <summary>
    ''' Sends the dump keys, resets the dump buffer and switches to DumpASCII; the receive handler
    ''' then collects text until the end-of-dump prompt appears.
    ''' </summary>
    Private Sub dumpASCIData()

        If enmCurrentApplicationMode = ApplicationMode.MainMenuMode Then
            ' The number 4 is sent as the text "4".
            writeASCIIToPort(4)
            Thread.Sleep(intGenericSleepInMilliSecs)
            writeASCIIToPort(" ")
            ' Each dump collects into a new buffer, made before the replies are sent to it.
            strASCIIToDump = New System.Text.StringBuilder
            enmCurrentApplicationMode = ApplicationMode.DumpASCII
            frmProgressIndicator.TopMost = True
            ' The progress window is shown here and hidden by saveDumpedASCIDataToFile after a
            ' successful export.
            frmProgressIndicator.Show()
        Else
            MsgBox("The device is not in main menu mode. Please try again", vbOKOnly Or MsgBoxStyle.Information, Application.ProductName)
        End If

    End Sub

#End Region

#Region "Detect Main Menu"

    ''' <summary>
    ''' Check if the DataHog is in the main menu
    ''' </summary>
    ''' <returns></returns>
    Private Function isLoggerInMainMenuMode(Optional ByVal blnIgnoreModeCheck As Boolean = False) As Boolean

        ' In any other mode an action or the wake-up worker owns the conversation, so nothing
        ' changes here.
        If enmCurrentApplicationMode = ApplicationMode.Unknown _
            Or enmCurrentApplicationMode = ApplicationMode.MainMenuMode _
            Or enmCurrentApplicationMode = ApplicationMode.AttemptingToDisconnect Then

            ' With no history, the device is reported as not at the main menu.
            If strAllResponses.Length > 0 Then

                ' Only the last 500 characters (all of them, when fewer have come) count. The menu
                ' banner must be present, and none of the three other phrases may appear in that
                ' window.
                strCheckIfDeviceIsAtMenu = strAllResponses.ToString.Substring(Math.Max(0, strAllResponses.Length - 500))

                ' The banner must appear and none of the three excluded phrases may appear in the
                ' window, because text showing a return to logging, a pending key prompt or a
                ' banner means the menu is not active.
                If strCheckIfDeviceIsAtMenu.Contains("- MAIN MENU -") And Not (strCheckIfDeviceIsAtMenu.Contains("RETURNING TO LOG") Or _
                                                                                        strCheckIfDeviceIsAtMenu.Contains("ANY KEY TO PROCEED") Or _
                                                                                        strCheckIfDeviceIsAtMenu.Contains("BRAREREX")) Then

                    deviceAwake()
                Else
                    deviceNotAtMainMenu()
                End If

            Else
                deviceNotAtMainMenu()
            End If

        End If

    End Function

    ''' <summary>
    ''' Enables or disables the six device-action buttons together; the wake-up and connection
    ''' controls are handled separately.
    ''' </summary>
    Private Sub disableOrEnableExtendedFunctionButtons(ByVal blnEnableButtons As Boolean)
        If blnEnableButtons Then
            CType(UltraToolbarsManager1.Tools.Item("btnDumpAscii"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = True
            CType(UltraToolbarsManager1.Tools.Item("btnClearLogger"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = True
            CType(UltraToolbarsManager1.Tools.Item("btnSetClock"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = True
            CType(UltraToolbarsManager1.Tools.Item("btnDumpBinary"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = True
            CType(UltraToolbarsManager1.Tools.Item("btnSetIdentifier"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = True
            CType(UltraToolbarsManager1.Tools.Item("btnCheckBattery"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = True
        Else
            CType(UltraToolbarsManager1.Tools.Item("btnDumpAscii"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = False
            CType(UltraToolbarsManager1.Tools.Item("btnClearLogger"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = False
            CType(UltraToolbarsManager1.Tools.Item("btnSetClock"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = False
            CType(UltraToolbarsManager1.Tools.Item("btnDumpBinary"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = False
            CType(UltraToolbarsManager1.Tools.Item("btnSetIdentifier"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = False
            CType(UltraToolbarsManager1.Tools.Item("btnCheckBattery"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Re-invokes itself on the UI thread, then reads the second-to-last line of the receive box. A
    ''' sleep prompt, a return-to-log notice or a time-and-date stamp there marks the logger as
    ''' logging, and anything else marks it unknown. The wake-up button is enabled and the action
    ''' buttons disabled in both cases.
    ''' </summary>
    Private Sub deviceNotAtMainMenu()

        If Me.InvokeRequired Then
            Me.Invoke(New ThreadStart(AddressOf Me.deviceNotAtMainMenu), Nothing)
        ElseIf comSerialPort.ConnectedTo <> 0 Then
            ' Text that waited for the UI thread during a disconnect leaves its status as it is.

            Dim intLineRX As Integer = frmAdvInterface.rtbRX.Lines.GetUpperBound(0)
            Dim strRXLastLine As String = ""

            ' The upper bound must exceed 1, so at least three lines are needed; with fewer, the
            ' status is left unchanged.
            If intLineRX > 1 Then

                strRXLastLine = frmAdvInterface.rtbRX.Lines(intLineRX - 1)

                ' This stamp pattern expects two whitespace characters between time and date,
                ' while the export trim in saveDumpedASCIDataToFile expects one.
                Dim regExDateAndTime As Regex = New Regex("\d{2}\:\d{2}\:\d{2}\s\s\d{2}\.\d{2}\.\d{2}")
                Dim resultsDateAndTime As Match = regExDateAndTime.Match(strRXLastLine)
                Dim blncontainsDate As Boolean = resultsDateAndTime.Success
                Dim blnContainsSleepText As Boolean = strRXLastLine.Contains("*<ANY NUMERIC KEY TO WAKE-UP (!0 TO 9!)>*")
                Dim blnContainsReturnLoggingText As Boolean = strRXLastLine.Contains(">>> RETURNING TO LOG MODE >>>")

                If (blnContainsSleepText Or blnContainsReturnLoggingText Or blncontainsDate) Then

                    UltraStatusBar1.Panels.Item("pnlDeviceAwake").Text = strInLoggingMode
                    UltraStatusBar1.Panels.Item("pnlDeviceAwake").Appearance.ForeColor = Color.Black
                    If enmCurrentApplicationMode = ApplicationMode.AttemptingToDisconnect Then
                        ' During a pending close, confirmed logging text lets the window close;
                        ' FormClosing sees AttemptingToDisconnect and does not prompt again.
                        Me.Close()
                    End If

                Else

                    UltraStatusBar1.Panels.Item("pnlDeviceAwake").Text = strUnknownMode
                    UltraStatusBar1.Panels.Item("pnlDeviceAwake").Appearance.ForeColor = Color.Blue

                End If

            End If
            CType(UltraToolbarsManager1.Tools.Item("btnWakeUpDevice"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = True

            Call disableOrEnableExtendedFunctionButtons(False)

        End If

    End Sub

#End Region

#Region "Wake Up Logger and Display App Modes"

    ''' <summary>
    ''' Second stage of the binary download, started when STOP is seen. It re-invokes itself on the
    ''' UI thread, sends two escapes two seconds apart, clears the old parameter file, sends the
    ''' parameter key sequence, clears pending input and starts the size-polling timer.
    ''' ParamDataOffload is set last, so replies to the escapes and keys go down the text path.
    ''' </summary>
    Private Sub attemptBinaryParamOffload()

        If Me.InvokeRequired Then
            Me.Invoke(New ThreadStart(AddressOf Me.attemptBinaryParamOffload), Nothing)
        Else

            writeASCIIToPort(Chr(27))
            Thread.Sleep(intSlowDelaySleepInMilliSecs)
            writeASCIIToPort(Chr(27))
            Thread.Sleep(intSlowDelaySleepInMilliSecs)

            If System.IO.File.Exists(strTempDir & "PARMFILE.BIN") Then
                System.IO.File.Delete(strTempDir & "PARMFILE.BIN")
            End If

            ' Starting from zero means the first tick that finds any bytes records them as growth
            ' instead of finishing.
            intLastSizeOfParamFileInBytes = 0

            writeASCIIToPort("T")
            Thread.Sleep(intGenericSleepInMilliSecs)
            writeASCIIToPort("P")
            Thread.Sleep(intGenericSleepInMilliSecs)
            writeASCIIToPort("O")
            Thread.Sleep(intGenericSleepInMilliSecs)
            writeASCIIToPort("B")
            Thread.Sleep(intGenericSleepInMilliSecs)
            writeASCIIToPort("e")
            frmProgressIndicator.ULLoadingText.Text = "Downloading Parameters"
            ' Discards buffered replies to the key sequence so they are not written into
            ' PARMFILE.BIN once the mode switches.
            comSerialPort.ClearInputBuffer()
            tmrParamDownloadChecker.Enabled = True
            tmrParamDownloadChecker.Start()

            ' Set after the timer starts; the tick checks this mode and does nothing until it is
            ' set.
            enmCurrentApplicationMode = ApplicationMode.ParamDataOffload

        End If

    End Sub

    ''' <summary>
    ''' Final stage: re-invokes itself on the UI thread, leaves parameter mode, sends an escape,
    ''' merges DATAFILE.BIN and PARMFILE.BIN into the output file chosen earlier, sends another
    ''' escape and reports. On any exception it resets the mode, sends an escape and shows the
    ''' message together with any inner exception's message.
    ''' </summary>
    Private Sub paramDownloadComplete()

        If Me.InvokeRequired Then
            Me.Invoke(New ThreadStart(AddressOf Me.paramDownloadComplete), Nothing)
        Else

            Try
                comSerialPort.ClearInputBuffer()
                ' Unknown keeps the reply to this escape out of PARMFILE.BIN and lets main-menu
                ' detection run again on later text.
                enmCurrentApplicationMode = ApplicationMode.Unknown
                writeASCIIToPort(Chr(27))
                Thread.Sleep(intSlowDelaySleepInMilliSecs)
                frmProgressIndicator.ULLoadingText.Text = "Merge Binary Data"

                Dim TranslateDataClass As New SmartDataClass
                ' The merge runs on the UI thread, so the window does not respond until it
                ' returns.
                Call TranslateDataClass.Translate_Binary_Data_to_ascii(strTempDir & "DATAFILE.BIN", strTempDir & "PARMFILE.BIN", True, strFileSaveLocation)

                writeASCIIToPort(Chr(27))
                frmProgressIndicator.Hide()

                MsgBox("The data download is complete", vbOKOnly Or MsgBoxStyle.Information, Application.ProductName)

            Catch ex As Exception

                enmCurrentApplicationMode = ApplicationMode.Unknown
                writeASCIIToPort(Chr(27))
                frmProgressIndicator.Hide()

                Dim strErrMessages As String = ex.Message
                If Not ex.InnerException Is Nothing Then
                    strErrMessages = strErrMessages & vbCrLf & ex.InnerException.Message
                End If

                MsgBox("An error was encountered during the merge : " & strErrMessages, vbInformation Or vbOKOnly, Application.ProductName)

            End Try

        End If

    End Sub

    ''' <summary>
    ''' Polls PARMFILE.BIN's size each interval while in parameter mode. Growth is recorded; no
    ''' growth since the last tick ends the download. Sizes of 0, 1024, 2048 and 2048 finish on the
    ''' fourth tick. While the file does not exist yet the timer keeps running.
    ''' </summary>
    Private Sub tmrParamDownloadChecker_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrParamDownloadChecker.Tick

        If enmCurrentApplicationMode = ApplicationMode.ParamDataOffload Then
            If System.IO.File.Exists(strTempDir & "PARMFILE.BIN") Then
                Dim fileParam As System.IO.FileInfo = My.Computer.FileSystem.GetFileInfo(strTempDir & "PARMFILE.BIN")
                If intLastSizeOfParamFileInBytes < fileParam.Length Then
                    intLastSizeOfParamFileInBytes = fileParam.Length
                Else
                    ' The timer is stopped before the merge so a tick during the long merge cannot
                    ' start a second one.
                    tmrParamDownloadChecker.Stop()
                    paramDownloadComplete()
                End If

            End If

        End If

    End Sub

#End Region

#Region "Check if device awake"

    ''' <summary>
    ''' Requests the battery reading with two menu keys. The mode is set after sending, and the
    ''' receive handler then collects text into strBatteryVoltage until the value is complete.
    ''' </summary>
    Private Sub getBatteryStatus()

        If enmCurrentApplicationMode = ApplicationMode.MainMenuMode Then
            Call disableOrEnableExtendedFunctionButtons(False)
            ' A fresh buffer keeps an earlier reading from satisfying the completion check at
            ' once.
            strBatteryVoltage = New System.Text.StringBuilder
            writeASCIIToPort("1")
            Thread.Sleep(intGenericSleepInMilliSecs)
            writeASCIIToPort("5")
            enmCurrentApplicationMode = ApplicationMode.GetBatteryStatus

        Else
            MsgBox("The device is not in main menu mode. Please try again", vbOKOnly Or MsgBoxStyle.Information, Application.ProductName)
        End If

    End Sub

    ''' <summary>
    ''' Re-invokes itself on the UI thread, then reads the five characters after the voltage label
    ''' as a Decimal. Text such as "BATTERY VOLTAGE IS - 3.612V" gives 3.612. It shows the value in
    ''' a modal form and then sends the keys that leave that menu item.
    ''' </summary>
    Private Sub ShowBatteryVoltageForm()

        If Me.InvokeRequired Then
            Me.Invoke(New ThreadStart(AddressOf Me.ShowBatteryVoltageForm), Nothing)
        Else

            Try
                ' A value that does not convert to Decimal lands in the Catch. In that case the
                ' leave-menu keys are not sent and the mode returns to Unknown.
                Dim decBatteryVoltage As Decimal = CType( _
                    strBatteryVoltage.ToString.Substring(strBatteryVoltage.ToString.IndexOf("BATTERY VOLTAGE IS - ") + 21, 5), Decimal)
                Dim batteryFrm As New frmBatteryState(decBatteryVoltage)
                ' The modal form blocks the receive handler that invoked this method until it is
                ' closed.
                batteryFrm.ShowDialog()

                'Leave the Menu option
                Call writeASCIIToPort(" ")
                Thread.Sleep(intGenericSleepInMilliSecs)
                Call writeASCIIToPort("6")
                ' Unknown lets main-menu detection re-enable the buttons once the menu text
                ' returns.
                enmCurrentApplicationMode = ApplicationMode.Unknown

            Catch ex As Exception

                MsgBox("Unable to determine battery voltage.", MsgBoxStyle.Information, Application.ProductName)
                ' Main-menu detection resumes, so later text does not reopen this message.
                enmCurrentApplicationMode = ApplicationMode.Unknown

            End Try

        End If

    End Sub
#End Region

#Region "Set Identifier"
    ''' <summary>
    ''' After the dialog returns OK, sends the identifier menu keys, the entered text and a
    ''' confirming Y, then keys to leave the item. The sleeps hold the UI thread for about ten
    ''' seconds. The mode stays MainMenuMode, and the disabled buttons come back when menu detection
    ''' next sees the main menu.
    ''' </summary>
    Private Sub setIdentifier()

        If enmCurrentApplicationMode = ApplicationMode.MainMenuMode Then

            Dim frmSetIdentifierForm As New frmSetIdentifier
            Dim dlgResult As DialogResult = frmSetIdentifierForm.ShowDialog()

            If dlgResult = Windows.Forms.DialogResult.OK Then

                Call disableOrEnableExtendedFunctionButtons(False)

                writeASCIIToPort("7")
                Thread.Sleep(intGenericSleepInMilliSecs)
                writeASCIIToPort("5")
                Thread.Sleep(intSlowDelaySleepInMilliSecs)
                ' The identifier text is sent as entered, with no length or character check here.
                writeASCIIToPort(frmSetIdentifierForm.UTEDeviceID.Text)
                Thread.Sleep(intSlowDelaySleepInMilliSecs)
                writeASCIIToPort("Y")
                Thread.Sleep(intVerySlowDelaySleepInMilliSecs)

                Call writeASCIIToPort(" ")
                Thread.Sleep(intGenericSleepInMilliSecs)
                Call writeASCIIToPort("6")

                MsgBox("The identifier has been set", vbOKOnly Or MsgBoxStyle.Information, Application.ProductName)

            End If

        Else

            MsgBox("The device is not in main menu mode. Please try again", vbOKOnly Or MsgBoxStyle.Information, Application.ProductName)

        End If

    End Sub

#End Region

#Region "Set Clock"
    ''' <summary>
    ''' After the dialog returns OK, sends the clock menu key, the time as hh:mm:ss with Y, then the
    ''' date as dd.mm.yy with Y, each step two seconds apart. The mode is unchanged and the buttons
    ''' stay disabled until menu detection sees the main menu.
    ''' </summary>
    Private Sub setClock()

        If enmCurrentApplicationMode = ApplicationMode.MainMenuMode Then

            Dim setClockForm As New frmSetClock
            Dim dlgResult As DialogResult = setClockForm.ShowDialog()

            If dlgResult = Windows.Forms.DialogResult.OK Then

                Call disableOrEnableExtendedFunctionButtons(False)

                writeASCIIToPort("6")
                Thread.Sleep(intSlowDelaySleepInMilliSecs)
                ' Each part is padded to two digits, so 9:05:07 is sent as "09:05:07".
                Dim strTime As String() = New String() {DatePart(DateInterval.Hour, setClockForm.UDEDeviceTime.Value).ToString.PadLeft(2, "0"), _
                                             ":", _
                                             DatePart(DateInterval.Minute, setClockForm.UDEDeviceTime.Value).ToString.PadLeft(2, "0"), _
                                             ":", _
                                             DatePart(DateInterval.Second, setClockForm.UDEDeviceTime.Value).ToString.PadLeft(2, "0")}
                writeASCIIToPort(String.Concat(strTime))
                Thread.Sleep(intSlowDelaySleepInMilliSecs)
                writeASCIIToPort("Y")
                Thread.Sleep(intSlowDelaySleepInMilliSecs)
                ' The year part keeps characters 2 and 3, which for a four-digit year are its last
                ' two digits.
                Dim strDate As String() = New String() {DatePart(DateInterval.Day, setClockForm.UDEDeviceTime.Value).ToString.PadLeft(2, "0"), _
                                            ".", _
                                            DatePart(DateInterval.Month, setClockForm.UDEDeviceTime.Value).ToString.PadLeft(2, "0"), _
                                            ".", _
                                            DatePart(DateInterval.Year, setClockForm.UDEDeviceTime.Value).ToString.Substring(2, 2)}
                writeASCIIToPort(String.Concat(strDate))
                Thread.Sleep(intSlowDelaySleepInMilliSecs)
                writeASCIIToPort("Y")

                MsgBox("The date and time has been set", vbOKOnly Or MsgBoxStyle.Information, Application.ProductName)

            End If

        Else

            MsgBox("The device is not in main menu mode. Please try again", vbOKOnly Or MsgBoxStyle.Information, Application.ProductName)

        End If

    End Sub

#End Region

#Region "Reset Memory"
    ''' <summary>
    ''' After confirmation, switches to ResetData before sending the keys so every reply is
    ''' collected into the reset buffer; the receive handler ends the mode once the completion
    ''' phrase appears.
    ''' </summary>
    Private Sub resetDeviceData()

        If enmCurrentApplicationMode = ApplicationMode.MainMenuMode Then

            Dim resultSubmit As MsgBoxResult = MsgBox("Are you sure that you would like to clear the DataHog memory?", vbYesNo Or MsgBoxStyle.Question, "Clear Data Memory")
            If resultSubmit = vbYes Then

                Call disableOrEnableExtendedFunctionButtons(False)
                enmCurrentApplicationMode = ApplicationMode.ResetData
                strAllResponsesForResetData = New System.Text.StringBuilder()
                writeASCIIToPort("5")
                Thread.Sleep(intGenericSleepInMilliSecs)
                writeASCIIToPort("R")

            End If

        Else

            MsgBox("The device is not in main menu mode. Please try again", vbOKOnly Or MsgBoxStyle.Information, Application.ProductName)

        End If

    End Sub

#End Region

#Region "Test Merge"
    ''' <summary>
    ''' Merges a fixed pair of binary files from a folder on drive C into a CSV; it does not use the
    ''' port or the application mode.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim TranslateDataClass As New SmartDataClass
        Call TranslateDataClass.Translate_Binary_Data_to_ascii("C:\20140702_datahog_errors\DATAFILE.BIN", "C:\20140702_datahog_errors\PARMFILE.BIN", True, "C:\20140702_datahog_errors\out.csv")

    End Sub

    ''' <summary>
    ''' Same as Button1_Click, but with a differently named fixed pair of input files and output
    ''' file.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Dim TranslateDataClass As New SmartDataClass
        Call TranslateDataClass.Translate_Binary_Data_to_ascii("C:\20140702_datahog_errors\DATAFILE_SD.BIN", "C:\20140702_datahog_errors\PARMFILE_SD.BIN", True, "C:\20140702_datahog_errors\out_sd.csv")

    End Sub
#End Region
End Class
