' Stands in for a DataHog data logger: its clock, identifier, battery, channels and recorded
' readings, and the menus it answers over the serial line. Every answer is made from that state.
Imports System.Globalization
Imports System.Text

Public Class DataHogDevice

    Private Enum DeviceState
        Logging
        WakePrompt
        MainMenu
        StatusMenu
        SetupMenu
        AnyKeyToMainMenu
        AnyKeyToStatusMenu
        AnyKeyToSetupMenu
        AsciiDumpPrompt
        ClearMemoryPrompt
        EnterTime
        ConfirmTime
        EnterDate
        ConfirmDate
        EnterIdentifier
        ConfirmIdentifier
        Tech
    End Enum

    Private Const ESC As Char = ChrW(27)
    Private Const PROCEED As String = "PRESS ANY KEY TO PROCEED ....... "
    Private Const SLEEP_PROMPT As String = "*<ANY NUMERIC KEY TO WAKE-UP (!0 TO 9!)>*"
    ' Hidden service commands, typed after "T" at the main menu.
    Private Const CMD_BINARY_DUMP As String = "PDMy"
    Private Const CMD_PARAM_DUMP As String = "POBe"
    Private Const PARAM_DUMP_LENGTH As Integer = 2048
    ' Without a key for this long the logger goes back to logging by itself.
    Private Const IDLE_SECONDS As Integer = 600

    Private Shared ReadOnly inv As CultureInfo = CultureInfo.InvariantCulture
    Private Shared ReadOnly encLatin1 As Encoding = Encoding.GetEncoding(28591)

    Private ReadOnly ptyPort As PseudoTerminal
    Private ReadOnly uptime As Stopwatch = Stopwatch.StartNew()
    Private ReadOnly rnd As New Random()
    Private ReadOnly lstReadings As New List(Of Reading)
    Private ReadOnly strEntry As New StringBuilder
    Private enmState As DeviceState = DeviceState.Logging
    Private dtClockBase As DateTime
    Private dblNextLogAt As Double
    Private dblLastKeyAt As Double
    Private tsEnteredTime As TimeSpan
    Private dtEnteredDate As DateTime
    Private blnTechDumpDone As Boolean = False
    Private intReadingsTaken As Integer = 0
    Private blnWasConnected As Boolean = False

    Public Property Identifier As String = "DATAHOG-0001"
    Public Property LogIntervalSeconds As Integer = 5
    Public Property BatteryAtStart As Double = 7.9
    ''' <summary>Characters per second on the line: the baud rate divided by 10.</summary>
    Public Property CharsPerSecond As Integer = 960
    ''' <summary>Humidity calibration: count and percentage (in tenths) at two points.</summary>
    Public Property RhCountHigh As Integer = 8500
    Public Property RhPercentHigh As Integer = 800
    Public Property RhCountLow As Integer = 1500
    Public Property RhPercentLow As Integer = 200
    Public ReadOnly Property Channels As New List(Of Channel)

    Public Sub New(ByVal port As PseudoTerminal, ByVal clockStart As DateTime)
        ptyPort = port
        SetClock(clockStart)
        Channels.Add(New Channel With {.Number = 0, .Sensor = Channel.SensorKind.Thermistor, .ScalingCode = 2})
        Channels.Add(New Channel With {.Number = 1, .Sensor = Channel.SensorKind.Humidity, .ScalingCode = 3})
        Channels.Add(New Channel With {.Number = 2, .Sensor = Channel.SensorKind.Pressure, .ScalingCode = 1, .FullScale = 19000, .DecimalPoint = 1, .Offset = 100})
        Channels.Add(New Channel With {.Number = 3, .Sensor = Channel.SensorKind.Voltage, .ScalingCode = 1, .FullScale = 9500, .DecimalPoint = 2, .Offset = -50})
        Channels.Add(New Channel With {.Number = 4, .Sensor = Channel.SensorKind.Counter, .ScalingCode = 4})
        Channels.Add(New Channel With {.Number = 5, .Sensor = Channel.SensorKind.Differential, .ScalingCode = 0})
    End Sub

#Region "State"
    Public Function DeviceNow() As DateTime
        Return dtClockBase + uptime.Elapsed
    End Function

    Private Sub SetClock(ByVal newTime As DateTime)
        dtClockBase = newTime - uptime.Elapsed
    End Sub

    Private Function Seconds() As Double
        Return uptime.Elapsed.TotalSeconds
    End Function

    Private Function BatteryVolts() As Double
        Return BatteryAtStart - 0.0004 * intReadingsTaken - 0.01 * Seconds() / 3600 + rnd.Next(-3, 4) / 1000.0
    End Function

    ''' <summary>"hh:mm:ss" and "dd.mm.yy" joined by the given separator.</summary>
    Private Shared Function Stamp(ByVal t As DateTime, ByVal separator As String) As String
        Return t.ToString("HH:mm:ss", inv) & separator & t.ToString("dd.MM.yy", inv)
    End Function

    ''' <summary>A reading's raw values after its stamp, as the log and the ASCII dump show them.</summary>
    Private Function ReadingValues(ByVal r As Reading) As String
        Dim sb As New StringBuilder
        For i As Integer = 0 To Channels.Count - 1
            sb.Append("  ").Append(Channels(i).Number).Append(" ").Append(r.Raw(i).ToString("00000", inv))
        Next
        Return sb.Append(" ").ToString()
    End Function

    Private Sub TakeReading()
        Dim r As New Reading With {.Time = DeviceNow(), .Raw = New Integer(Channels.Count - 1) {}}
        For i As Integer = 0 To Channels.Count - 1
            r.Raw(i) = Channels(i).ReadRaw(Seconds(), rnd)
        Next
        lstReadings.Add(r)
        intReadingsTaken += 1
        Send(Stamp(r.Time, "  ") & ReadingValues(r) & vbCrLf, Nothing)
    End Sub
#End Region

#Region "Main loop"
    ''' <summary>
    ''' Answers keys and logs until stopRequested returns True.
    ''' </summary>
    Public Sub Run(ByVal stopRequested As Func(Of Boolean))
        EnterLogging()
        Do Until stopRequested()
            Dim blnConnected As Boolean = ptyPort.IsConnected()
            If blnConnected <> blnWasConnected Then
                Console.WriteLine(If(blnConnected, "-- port opened by the program", "-- port closed"))
                blnWasConnected = blnConnected
            End If

            Dim bytKeys As Byte() = ptyPort.ReadAvailable(50)
            If bytKeys.Length > 0 Then
                Console.WriteLine("RX " & Printable(encLatin1.GetString(bytKeys)))
                dblLastKeyAt = Seconds()
                For Each b As Byte In bytKeys
                    ' XON and XOFF from the program's line discipline are not keys.
                    If b <> 17 AndAlso b <> 19 Then HandleKey(ChrW(b))
                Next
            End If

            If enmState = DeviceState.Logging AndAlso Seconds() >= dblNextLogAt Then
                dblNextLogAt += LogIntervalSeconds
                TakeReading()
            ElseIf enmState <> DeviceState.Logging AndAlso Seconds() - dblLastKeyAt > IDLE_SECONDS Then
                Console.WriteLine("-- no key for " & IDLE_SECONDS & " s")
                EnterLogging()
            End If
        Loop
    End Sub

    Private Sub HandleKey(ByVal key As Char)
        Select Case enmState
            Case DeviceState.Logging
                If Char.IsDigit(key) Then ShowWakeBanner()
            Case DeviceState.WakePrompt
                ShowMainMenu()
            Case DeviceState.MainMenu
                MainMenuKey(key)
            Case DeviceState.StatusMenu
                StatusMenuKey(key)
            Case DeviceState.SetupMenu
                SetupMenuKey(key)
            Case DeviceState.AnyKeyToMainMenu
                ShowMainMenu()
            Case DeviceState.AnyKeyToStatusMenu
                ShowStatusMenu()
            Case DeviceState.AnyKeyToSetupMenu
                ShowSetupMenu()
            Case DeviceState.AsciiDumpPrompt
                If key = ESC Then ShowMainMenu() Else AsciiDump()
            Case DeviceState.ClearMemoryPrompt
                If key = "R"c OrElse key = "r"c Then
                    ClearMemory()
                Else
                    Send(vbCrLf & "MEMORY NOT CLEARED" & vbCrLf, "clear memory cancelled")
                    ShowMainMenu()
                End If
            Case DeviceState.EnterTime
                If TypeEntry(key, 8, ":") Then TimeEntered()
            Case DeviceState.ConfirmTime
                If key = "Y"c OrElse key = "y"c Then
                    strEntry.Clear()
                    Send(vbCrLf & "ENTER NEW DATE (DD.MM.YY) > ", "date prompt")
                    enmState = DeviceState.EnterDate
                Else
                    Send(vbCrLf & "CLOCK NOT CHANGED" & vbCrLf, "clock unchanged")
                    ShowMainMenu()
                End If
            Case DeviceState.EnterDate
                If TypeEntry(key, 8, ".") Then DateEntered()
            Case DeviceState.ConfirmDate
                If key = "Y"c OrElse key = "y"c Then
                    SetClock(dtEnteredDate + tsEnteredTime)
                    Console.WriteLine("-- clock set to " & Stamp(DeviceNow(), " "))
                    Send(vbCrLf & "CLOCK SET TO " & Stamp(DeviceNow(), " ") & vbCrLf, "clock set")
                Else
                    Send(vbCrLf & "CLOCK NOT CHANGED" & vbCrLf, "clock unchanged")
                End If
                ShowMainMenu()
            Case DeviceState.EnterIdentifier
                If TypeEntry(key, 12, Nothing) Then
                    Send(vbCrLf & "SET IDENTIFIER TO " & strEntry.ToString() & " (Y/N) > ", "identifier confirm prompt")
                    enmState = DeviceState.ConfirmIdentifier
                End If
            Case DeviceState.ConfirmIdentifier
                If key = "Y"c OrElse key = "y"c Then
                    Identifier = strEntry.ToString()
                    Console.WriteLine("-- identifier set to " & Identifier)
                    Send(vbCrLf & "IDENTIFIER SET TO " & Identifier & vbCrLf & vbCrLf & PROCEED, "identifier set")
                    enmState = DeviceState.AnyKeyToSetupMenu
                Else
                    Send(vbCrLf & "IDENTIFIER NOT CHANGED" & vbCrLf, "identifier unchanged")
                    ShowSetupMenu()
                End If
            Case DeviceState.Tech
                TechKey(key)
        End Select
    End Sub

    ''' <summary>
    ''' Adds a typed character to the entry, echoing it. Digits and the separator are taken, or
    ''' any printable character when separator is Nothing; backspace removes one; ESC cancels to
    ''' the menu it came from. Returns True once the entry holds length characters.
    ''' </summary>
    Private Function TypeEntry(ByVal key As Char, ByVal length As Integer, ByVal separator As String) As Boolean
        If key = ESC Then
            If enmState = DeviceState.EnterIdentifier Then ShowSetupMenu() Else ShowMainMenu()
            Return False
        End If
        If (key = ChrW(8) OrElse key = ChrW(127)) AndAlso strEntry.Length > 0 Then
            strEntry.Length -= 1
            Send(ChrW(8) & " " & ChrW(8), Nothing)
            Return False
        End If
        Dim blnTaken As Boolean
        If separator Is Nothing Then
            blnTaken = AscW(key) >= 32 AndAlso AscW(key) < 127
        Else
            blnTaken = Char.IsDigit(key) OrElse key = separator(0)
        End If
        If Not blnTaken Then Return False
        strEntry.Append(key)
        Send(key, Nothing)
        Return strEntry.Length >= length
    End Function
#End Region

#Region "Screens"
    Private Sub EnterLogging()
        enmState = DeviceState.Logging
        blnTechDumpDone = False
        dblNextLogAt = Seconds() + LogIntervalSeconds
        Send(vbCrLf & vbCrLf & ">>> RETURNING TO LOG MODE >>>" & vbCrLf & SLEEP_PROMPT & vbCrLf, "log mode")
    End Sub

    Private Sub ShowWakeBanner()
        enmState = DeviceState.WakePrompt
        Send(vbCrLf & vbCrLf & New String("#"c, 80) & vbCrLf &
             "        BRAREREX DATAHOG - MULTI CHANNEL DATA LOGGER" & vbCrLf &
             "        FIRMWARE 2.1 (STAND-IN)      IDENTIFIER " & Identifier & vbCrLf &
             New String("#"c, 80) & vbCrLf & vbCrLf & PROCEED, "wake banner")
    End Sub

    ' The menu runs to more than 500 characters with its title in the last 500, so the wake
    ' banner before it drops out of the window the program checks.
    Private Sub ShowMainMenu()
        enmState = DeviceState.MainMenu
        Dim t As DateTime = DeviceNow()
        Send(vbCrLf & vbCrLf & New String("="c, 80) & vbCrLf &
             "  DATAHOG " & Identifier & "      TIME " & t.ToString("HH:mm:ss", inv) & "      DATE " & t.ToString("dd.MM.yy", inv) & vbCrLf &
             "  RECORDS STORED " & lstReadings.Count & "      LOG INTERVAL " & LogIntervalSeconds & " S      CHANNELS " & Channels.Count & vbCrLf &
             "  BATTERY " & BatteryVolts().ToString("0.00", inv) & " V" & vbCrLf &
             New String("="c, 80) & vbCrLf & vbCrLf &
             "                                - MAIN MENU -" & vbCrLf & vbCrLf &
             "      1   STATUS MENU (MEMORY, BATTERY)" & vbCrLf &
             "      4   ASCII DATA DUMP" & vbCrLf &
             "      5   CLEAR DATA MEMORY" & vbCrLf &
             "      6   SET CLOCK" & vbCrLf &
             "      7   SETUP MENU (IDENTIFIER, CHANNELS)" & vbCrLf &
             "    ESC   BACK TO LOGGING" & vbCrLf & vbCrLf &
             "  SELECT > ", "main menu")
    End Sub

    Private Sub MainMenuKey(ByVal key As Char)
        Select Case key
            Case "1"c
                ShowStatusMenu()
            Case "4"c
                enmState = DeviceState.AsciiDumpPrompt
                Send(vbCrLf & vbCrLf & "- ASCII DATA DUMP -" & vbCrLf & lstReadings.Count & " RECORDS STORED" & vbCrLf &
                     "START YOUR CAPTURE, THEN PRESS ANY KEY TO BEGIN (ESC TO CANCEL) > ", "ascii dump prompt")
            Case "5"c
                enmState = DeviceState.ClearMemoryPrompt
                Send(vbCrLf & vbCrLf & "- CLEAR DATA MEMORY -" & vbCrLf & lstReadings.Count & " RECORDS STORED" & vbCrLf &
                     "PRESS R TO ERASE ALL RECORDED DATA, ANY OTHER KEY TO KEEP IT > ", "clear memory prompt")
            Case "6"c
                enmState = DeviceState.EnterTime
                strEntry.Clear()
                Send(vbCrLf & vbCrLf & "- SET CLOCK -" & vbCrLf & "CLOCK IS " & Stamp(DeviceNow(), " ") & vbCrLf &
                     "ENTER NEW TIME (HH:MM:SS) > ", "time prompt")
            Case "7"c
                ShowSetupMenu()
            Case "T"c
                enmState = DeviceState.Tech
                blnTechDumpDone = False
                strEntry.Clear()
                Send(vbCrLf & "TECH> ", "tech prompt")
            Case ESC
                EnterLogging()
            Case Else
                ' Not an option (such as the "2" the wake-up keeps sending): show the menu again.
                ShowMainMenu()
        End Select
    End Sub

    Private Sub ShowStatusMenu()
        enmState = DeviceState.StatusMenu
        Send(vbCrLf & vbCrLf & "                                - STATUS MENU -" & vbCrLf & vbCrLf &
             "      1   MEMORY USAGE" & vbCrLf &
             "      5   BATTERY VOLTAGE" & vbCrLf &
             "      6   BACK TO MAIN MENU" & vbCrLf & vbCrLf &
             "  SELECT > ", "status menu")
    End Sub

    Private Sub StatusMenuKey(ByVal key As Char)
        Select Case key
            Case "1"c
                Dim strFirst As String = "NONE"
                Dim strLast As String = "NONE"
                If lstReadings.Count > 0 Then
                    strFirst = Stamp(lstReadings(0).Time, " ")
                    strLast = Stamp(lstReadings(lstReadings.Count - 1).Time, " ")
                End If
                enmState = DeviceState.AnyKeyToStatusMenu
                Send(vbCrLf & vbCrLf & "RECORDS STORED : " & lstReadings.Count & vbCrLf &
                     "FIRST RECORD   : " & strFirst & vbCrLf &
                     "LAST RECORD    : " & strLast & vbCrLf & vbCrLf & PROCEED, "memory usage")
            Case "5"c
                ' The measurement takes a moment.
                Threading.Thread.Sleep(200)
                enmState = DeviceState.AnyKeyToStatusMenu
                Send(vbCrLf & vbCrLf & "BATTERY VOLTAGE IS - " & BatteryVolts().ToString("0.00", inv) & " V" & vbCrLf & vbCrLf & PROCEED, "battery voltage")
            Case "6"c, ESC
                ShowMainMenu()
            Case Else
                ShowStatusMenu()
        End Select
    End Sub

    Private Sub ShowSetupMenu()
        enmState = DeviceState.SetupMenu
        Send(vbCrLf & vbCrLf & "                                - SETUP MENU -" & vbCrLf & vbCrLf &
             "      5   SET IDENTIFIER" & vbCrLf &
             "      6   BACK TO MAIN MENU" & vbCrLf & vbCrLf &
             "  SELECT > ", "setup menu")
    End Sub

    Private Sub SetupMenuKey(ByVal key As Char)
        Select Case key
            Case "5"c
                enmState = DeviceState.EnterIdentifier
                strEntry.Clear()
                Send(vbCrLf & vbCrLf & "IDENTIFIER IS " & Identifier & vbCrLf & "ENTER NEW IDENTIFIER (12 CHARACTERS) > ", "identifier prompt")
            Case "6"c, ESC
                ShowMainMenu()
            Case Else
                ShowSetupMenu()
        End Select
    End Sub

    Private Sub TimeEntered()
        Dim strTime As String = strEntry.ToString()
        If TimeSpan.TryParseExact(strTime, "hh\:mm\:ss", inv, tsEnteredTime) AndAlso tsEnteredTime.TotalHours < 24 Then
            enmState = DeviceState.ConfirmTime
            Send(vbCrLf & "CONFIRM TIME " & strTime & " (Y/N) > ", "time confirm prompt")
        Else
            Send(vbCrLf & "INVALID TIME" & vbCrLf, "invalid time")
            ShowMainMenu()
        End If
    End Sub

    Private Sub DateEntered()
        Dim strParts As String() = strEntry.ToString().Split("."c)
        Dim intDay, intMonth, intYear As Integer
        If strParts.Length = 3 AndAlso Integer.TryParse(strParts(0), intDay) AndAlso Integer.TryParse(strParts(1), intMonth) AndAlso Integer.TryParse(strParts(2), intYear) _
            AndAlso intMonth >= 1 AndAlso intMonth <= 12 AndAlso intDay >= 1 Then
            ' Two-digit years below 90 are in the 2000s, as the download decoder reads them.
            intYear += If(intYear < 90, 2000, 1900)
            If intDay <= DateTime.DaysInMonth(intYear, intMonth) Then
                dtEnteredDate = New DateTime(intYear, intMonth, intDay)
                enmState = DeviceState.ConfirmDate
                Send(vbCrLf & "CONFIRM DATE " & strEntry.ToString() & " (Y/N) > ", "date confirm prompt")
                Return
            End If
        End If
        Send(vbCrLf & "INVALID DATE" & vbCrLf, "invalid date")
        ShowMainMenu()
    End Sub
#End Region

#Region "Memory"
    Private Sub ClearMemory()
        Send("R" & vbCrLf & "ERASING ", "erase start")
        Dim intBlocks As Integer = 40
        For i As Integer = 1 To intBlocks
            Threading.Thread.Sleep(25)
            Send(".", Nothing)
        Next
        Console.WriteLine("-- " & lstReadings.Count & " records erased")
        lstReadings.Clear()
        enmState = DeviceState.AnyKeyToMainMenu
        Send(vbCrLf & "MEMORY RESET COMPLETE" & vbCrLf & vbCrLf & PROCEED, "memory reset complete")
    End Sub

    ' The lines between the header and the row of 80 "*" are the recorded readings, each ended
    ' by a space and CR LF.
    Private Sub AsciiDump()
        Threading.Thread.Sleep(300)
        Dim sb As New StringBuilder
        sb.Append(vbCrLf & vbCrLf & "DATAHOG ASCII DATA DUMP" & vbCrLf)
        sb.Append("IDENTIFIER     : " & Identifier & vbCrLf)
        sb.Append("RECORDS        : " & lstReadings.Count & vbCrLf)
        sb.Append("LOG INTERVAL   : " & LogIntervalSeconds & " SECONDS" & vbCrLf)
        sb.Append("CHANNELS       :")
        For Each c As Channel In Channels
            sb.Append(" " & c.Number & "=" & c.Sensor.ToString().ToUpperInvariant())
        Next
        sb.Append(vbCrLf & New String("-"c, 80) & vbCrLf)
        For Each r As Reading In lstReadings
            sb.Append(Stamp(r.Time, " ")).Append(ReadingValues(r)).Append(vbCrLf)
        Next
        sb.Append(New String("*"c, 80) & vbCrLf & "ANY KEY TO PROCEED ....... ")
        enmState = DeviceState.AnyKeyToMainMenu
        Send(sb.ToString(), "ascii dump of " & lstReadings.Count & " records")
    End Sub
#End Region

#Region "Service commands"
    ' After "T": PDMy sends the binary data, POBe the parameters. No echo, so nothing else follows
    ' the command's last key but the dump. ESC after a dump returns to the TECH prompt, ESC there to
    ' the main menu.
    Private Sub TechKey(ByVal key As Char)
        If key = ESC Then
            If blnTechDumpDone Then
                blnTechDumpDone = False
                strEntry.Clear()
                Send(vbCrLf & "TECH> ", "tech prompt")
            Else
                ShowMainMenu()
            End If
            Return
        End If
        strEntry.Append(key)
        Dim strCommand As String = strEntry.ToString()
        If strCommand = CMD_BINARY_DUMP Then
            strEntry.Clear()
            BinaryDump()
            blnTechDumpDone = True
        ElseIf strCommand = CMD_PARAM_DUMP Then
            strEntry.Clear()
            ParameterDump()
            blnTechDumpDone = True
        ElseIf Not (CMD_BINARY_DUMP.StartsWith(strCommand, StringComparison.Ordinal) OrElse CMD_PARAM_DUMP.StartsWith(strCommand, StringComparison.Ordinal)) Then
            strEntry.Clear()
            Send("?" & vbCrLf & "TECH> ", "unknown tech command")
        End If
    End Sub

    ''' <summary>
    ''' A header line, then per reading: 30, hour, minute, second, day, month, year (two digits),
    ''' and per channel 44, channel, high byte, low byte; then "STOP" in one write.
    ''' </summary>
    Private Sub BinaryDump()
        Threading.Thread.Sleep(500)
        Dim lstBytes As New List(Of Byte)
        lstBytes.AddRange(encLatin1.GetBytes("DATAHOG " & Identifier & " BINARY DATA " & lstReadings.Count & " RECORDS " & Stamp(DeviceNow(), " ") & vbCrLf))
        For Each r As Reading In lstReadings
            lstBytes.AddRange(New Byte() {30, CByte(r.Time.Hour), CByte(r.Time.Minute), CByte(r.Time.Second),
                                          CByte(r.Time.Day), CByte(r.Time.Month), CByte(r.Time.Year Mod 100)})
            For i As Integer = 0 To Channels.Count - 1
                lstBytes.AddRange(New Byte() {44, CByte(Channels(i).Number), CByte(r.Raw(i) \ 256), CByte(r.Raw(i) Mod 256)})
            Next
        Next
        Send(lstBytes.ToArray(), "binary dump of " & lstReadings.Count & " records")
        Threading.Thread.Sleep(100)
        If ptyPort.Write(encLatin1.GetBytes("STOP")) Then Console.WriteLine("TX STOP")
    End Sub

    ''' <summary>
    ''' The parameter memory: humidity calibration in bytes 0-7 (count high, percent high, count
    ''' low, percent low, two bytes each, high byte first), identifier at 16-27, log interval at
    ''' 28-29, then for channels 0-24: scaling code from 960, full scale (three bytes) from 992,
    ''' decimal point from 1072, offset (two bytes, bit 15 the sign) from 1104.
    ''' </summary>
    Public Function ParameterImage() As Byte()
        Dim bytImage(PARAM_DUMP_LENGTH - 1) As Byte
        PutWord(bytImage, 0, RhCountHigh)
        PutWord(bytImage, 2, RhPercentHigh)
        PutWord(bytImage, 4, RhCountLow)
        PutWord(bytImage, 6, RhPercentLow)
        encLatin1.GetBytes(Identifier.PadRight(12).Substring(0, 12), 0, 12, bytImage, 16)
        PutWord(bytImage, 28, LogIntervalSeconds)
        For Each c As Channel In Channels
            bytImage(960 + c.Number) = c.ScalingCode
            bytImage(992 + 3 * c.Number) = CByte((c.FullScale >> 16) And 255)
            bytImage(993 + 3 * c.Number) = CByte((c.FullScale >> 8) And 255)
            bytImage(994 + 3 * c.Number) = CByte(c.FullScale And 255)
            bytImage(1072 + c.Number) = c.DecimalPoint
            PutWord(bytImage, 1104 + 2 * c.Number, c.OffsetWord())
        Next
        Return bytImage
    End Function

    Private Shared Sub PutWord(ByVal bytImage As Byte(), ByVal index As Integer, ByVal value As Integer)
        bytImage(index) = CByte((value >> 8) And 255)
        bytImage(index + 1) = CByte(value And 255)
    End Sub

    Private Sub ParameterDump()
        Threading.Thread.Sleep(500)
        Send(ParameterImage(), "parameter dump")
    End Sub
#End Region

#Region "Line"
    Private Sub Send(ByVal text As String, ByVal label As String)
        Send(encLatin1.GetBytes(text), If(label, Printable(text).Trim()))
    End Sub

    ''' <summary>
    ''' Writes at the line's speed, a few characters at a time. With the port closed the bytes are
    ''' lost, as on a cable nobody listens to.
    ''' </summary>
    Private Sub Send(ByVal bytData As Byte(), ByVal label As String)
        If Not ptyPort.IsConnected() Then
            Console.WriteLine("TX (port closed) " & label)
            Return
        End If
        Dim intChunk As Integer = Math.Max(1, CharsPerSecond \ 50)
        Dim swPace As Stopwatch = Stopwatch.StartNew()
        For intStart As Integer = 0 To bytData.Length - 1 Step intChunk
            Dim bytPart(Math.Min(intChunk, bytData.Length - intStart) - 1) As Byte
            Array.Copy(bytData, intStart, bytPart, 0, bytPart.Length)
            If Not ptyPort.Write(bytPart) Then
                Console.WriteLine("TX (port closed while sending) " & label)
                Return
            End If
            Dim intDueMs As Integer = CInt(1000.0 * (intStart + bytPart.Length) / CharsPerSecond)
            If intDueMs > swPace.ElapsedMilliseconds Then Threading.Thread.Sleep(CInt(intDueMs - swPace.ElapsedMilliseconds))
        Next
        If bytData.Length > 3 Then Console.WriteLine("TX " & label & " (" & bytData.Length & " bytes)")
    End Sub

    Private Shared Function Printable(ByVal text As String) As String
        Dim sb As New StringBuilder
        For Each c As Char In text
            Select Case AscW(c)
                Case 27 : sb.Append("<ESC>")
                Case 13 : sb.Append("<CR>")
                Case 10 : sb.Append("<LF>")
                Case 32 To 126 : sb.Append(c)
                Case Else : sb.Append("<" & AscW(c) & ">")
            End Select
        Next
        Return sb.ToString()
    End Function
#End Region

End Class
