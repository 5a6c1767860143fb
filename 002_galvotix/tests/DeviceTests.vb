Imports System.Collections.Concurrent
Imports System.IO
Imports System.Runtime.ExceptionServices
Imports System.Text.RegularExpressions
Imports System.Threading
Imports galvotix

<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The DataHog stand-in on /dev/ttyUSB7 (a reading every second, 7.85 V), a quiet logger on
''' /dev/ttyUSB70 that sends only what a test writes to it, both linked before any frmMain lists the
''' ports; and the one thread that owns every window, pumping between tests too, since the receive
''' thread waits for it.
''' </summary>
Public NotInheritable Class DataHogFixture
    Implements IDisposable

    ''' <summary>
    ''' Port the DataHog process serves, which every device-action test reaches through the shared
    ''' frmMain; DeviceTests.Connect picks it from a port combo, so it has to exist before that form
    ''' is built.
    ''' </summary>
    Public Const Link As String = "/dev/ttyUSB7"
    ''' <summary>
    ''' Symlink to the slave side of the pseudo-terminal opened below; the program reads here only
    ''' what Say writes to the master side, so rule tests control every character it sees.
    ''' </summary>
    Public Const QuietLink As String = "/dev/ttyUSB70"
    ''' <summary>
    ''' libc calls that create the pseudo-terminal, manage its symlink and write to its master side;
    ''' each returns a negative value or non-zero code on failure.
    ''' </summary>
    Private Declare Function posix_openpt Lib "libc" (ByVal flags As Integer) As Integer
    Private Declare Function grantpt Lib "libc" (ByVal fd As Integer) As Integer
    Private Declare Function unlockpt Lib "libc" (ByVal fd As Integer) As Integer
    Private Declare Function ptsname Lib "libc" (ByVal fd As Integer) As IntPtr
    Private Declare Function symlink Lib "libc" (ByVal target As String, ByVal linkpath As String) As Integer
    Private Declare Function readlink Lib "libc" (ByVal path As String, ByVal buf As Byte(), ByVal size As IntPtr) As IntPtr
    Private Declare Function unlink Lib "libc" (ByVal path As String) As Integer
    Private Declare Function write Lib "libc" (ByVal fd As Integer, ByVal buf As Byte(), ByVal count As IntPtr) As IntPtr
    Private Declare Function close Lib "libc" (ByVal fd As Integer) As Integer
    ''' <summary>
    ''' Opened as the fixture is constructed, before New runs; New treats a negative descriptor as
    ''' failure.
    ''' </summary>
    Private ReadOnly intQuiet As Integer = posix_openpt(&H102) ' O_RDWR Or O_NOCTTY
    ''' <summary>
    ''' Started in New and watched for its start banner; Dispose sends it SIGTERM and kills it if it
    ''' has not exited after ten seconds.
    ''' </summary>
    Private ReadOnly prcHog As Process
    ''' <summary>
    ''' Background, so a pump that never ends cannot keep the test host alive; New starts it only
    ''' after both port links exist.
    ''' </summary>
    Private ReadOnly thrUi As New Thread(AddressOf UiLoop) With {.IsBackground = True}
    ''' <summary>
    ''' Actions posted by OnUi, run one at a time in posting order by UiLoop; CompleteAdding in
    ''' Dispose lets the loop end once the queue is empty.
    ''' </summary>
    Private ReadOnly queue As New BlockingCollection(Of Action)
    ''' <summary>
    ''' Read before New changes TEMP, so Dispose can put it back.
    ''' </summary>
    Private ReadOnly strOldTemp As String = Environment.GetEnvironmentVariable("TEMP")
    ''' <summary>The program's TEMP, so its DATAFILE.BIN and PARMFILE.BIN are these tests' own.</summary>
    Public ReadOnly TempDir As String = Path.Combine(Path.GetTempPath(), "galvotix-devicetests-" & Process.GetCurrentProcess().Id)
    ''' <summary>
    ''' Created lazily by Main on the UI thread and replaced once disposed, e.g. after a test closes
    ''' the application.
    ''' </summary>
    Private frmShared As frmMain

    ''' <summary>
    ''' Order matters: stale link removed, pseudo-terminal linked, TEMP redirected, DataHog started
    ''' and its banner awaited, UI thread started last, so any frmMain built later finds both ports.
    ''' </summary>
    Public Sub New()
        ' A link left by a run that was killed goes first.
        If readlink(QuietLink, New Byte(0) {}, New IntPtr(1)).ToInt64() > 0 Then unlink(QuietLink)
        ' grantpt and unlockpt must succeed before ptsname names the slave; OrElse stops at the
        ' first failure, and symlink fails when the path already exists, hence the unlink above.
        If intQuiet < 0 OrElse grantpt(intQuiet) <> 0 OrElse unlockpt(intQuiet) <> 0 OrElse
            symlink(Runtime.InteropServices.Marshal.PtrToStringAnsi(ptsname(intQuiet)), QuietLink) <> 0 Then
            Throw New InvalidOperationException("cannot link a pseudo-terminal at " & QuietLink)
        End If
        ' The process id in the name keeps concurrent runs apart; the variable changes for this
        ' process only, which the program runs in.
        Directory.CreateDirectory(TempDir)
        Environment.SetEnvironmentVariable("TEMP", TempDir)
        ' Walks up from the test binaries one directory per pass until one holds "stubs"; TrimEnd
        ' removes a trailing slash so GetDirectoryName really climbs a level.
        Dim strRoot As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until Directory.Exists(Path.Combine(strRoot, "stubs"))
            strRoot = Path.GetDirectoryName(strRoot.TrimEnd("/"c))
        Loop
        ' Runs DataHog.exe under mono on Link with a fixed identifier, one-second logging and 7.85
        ' V; standard output is redirected so its lines raise OutputDataReceived.
        prcHog = New Process With {.StartInfo = New ProcessStartInfo("mono", Path.Combine(strRoot, "stubs/DataHog/bin/Debug/net48/DataHog.exe") &
            " " & Link & " --id STANDIN00007 --interval 1 --battery 7.85") With {.UseShellExecute = False, .RedirectStandardOutput = True}}
        Dim started As New ManualResetEventSlim
        ' The handler runs on a pool thread; the first line starting with the banner releases the
        ' wait below, and later lines do nothing more.
        AddHandler prcHog.OutputDataReceived, Sub(s, e) If e.Data IsNot Nothing AndAlso e.Data.StartsWith("DataHog stand-in on") Then started.Set()
        prcHog.Start()
        ' Without this call no lines are read, and the twenty-second wait fails even if the
        ' process started.
        prcHog.BeginOutputReadLine()
        If Not started.Wait(20000) Then Throw New InvalidOperationException("the DataHog stand-in did not start on " & Link)
        thrUi.Start()
    End Sub

    ''' <summary>
    ''' Takes each posted action, waiting up to 20 ms; when none comes it pumps messages, so forms,
    ''' timers and serial events keep running between tests. IsCompleted turns true only after
    ''' CompleteAdding and once the queue is empty.
    ''' </summary>
    Private Sub UiLoop()
        Dim act As Action = Nothing
        Do Until queue.IsCompleted
            If queue.TryTake(act, 20) Then act() Else Application.DoEvents()
        Loop
    End Sub

    ''' <summary>Runs a test's body on the windows' thread and rethrows what it threw.</summary>
    Public Sub OnUi(ByVal body As Action)
        ' err and done are written on the UI thread and read here after done is set;
        ' ExceptionDispatchInfo rethrows the body's exception, assertion failures included, with
        ' its original stack.
        Dim err As ExceptionDispatchInfo = Nothing
        Dim done As New ManualResetEventSlim
        queue.Add(Sub()
                      Try
                          body()
                      Catch ex As Exception
                          err = ExceptionDispatchInfo.Capture(ex)
                      End Try
                      done.Set()
                  End Sub)
        ' On timeout the body may still be running on the UI thread, and any later OnUi action
        ' queues behind it.
        If Not done.Wait(TimeSpan.FromMinutes(2)) Then Throw New TimeoutException("the test did not end")
        If err IsNot Nothing Then err.Throw()
    End Sub

    ''' <summary>The quiet logger sends this text.</summary>
    Public Sub Say(ByVal text As String)
        ' Returns as soon as the bytes are written; DeviceTests.Say is the caller that waits for
        ' the program to show them.
        Dim bytText As Byte() = System.Text.Encoding.GetEncoding(28591).GetBytes(text)
        write(intQuiet, bytText, New IntPtr(bytText.Length))
    End Sub

    ''' <summary>The frmMain the tests share, a new one once a test has closed it (UI thread only).</summary>
    Public Function Main() As frmMain
        ' Must run on the UI thread, since it creates and shows a form there.
        If frmShared Is Nothing OrElse frmShared.IsDisposed Then
            frmShared = New frmMain
            frmShared.Show()
        End If
        Return frmShared
    End Function

    ''' <summary>
    ''' The form is disposed on its own thread first; the Finally cleanup runs even if that fails or
    ''' times out, ending the pump before the link, pseudo-terminal and process go.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            OnUi(Sub() If frmShared IsNot Nothing Then frmShared.Dispose())
        Finally
            queue.CompleteAdding()
            unlink(QuietLink)
            close(intQuiet)
            ' On SIGTERM the stand-in removes its link.
            Process.Start("kill", "-TERM " & prcHog.Id).WaitForExit()
            ' A process still running ten seconds after SIGTERM is killed outright.
            If Not prcHog.WaitForExit(10000) Then prcHog.Kill()
            Environment.SetEnvironmentVariable("TEMP", strOldTemp)
            ' TEMP is restored first, then the whole directory, with the program's files and the
            ' tests' downloads, is deleted.
            Directory.Delete(TempDir, True)
        End Try
    End Sub
End Class

''' <summary>
''' The device actions through frmMain with the DataHog stand-in, clicked as a user clicks them; then
''' the rules they rest on, with the quiet logger saying exactly what each rule needs.
''' </summary>
Public Class DeviceTests
    Implements IClassFixture(Of DataHogFixture)

    ''' <summary>
    ''' Texts of the pnlDeviceAwake status panel that the tests compare against.
    ''' </summary>
    Private Const UserMode As String = "DataHog is in User Mode and not logging"
    Private Const LoggingMode As String = "DataHog currently in logging mode"
    Private Const WakeUp As String = "Wake Up Device/Return to Main Menu"
    ''' <summary>
    ''' Order fixes the order of ActionsEnabled's results.
    ''' </summary>
    Private Shared ReadOnly Actions As String() = {"Clear Data Memory", "Set Clock", "Download Data", "Set Identifier", "Check Battery"}
    ''' <summary>
    ''' Thirteen-character menu marker after 487 '=' signs, 500 characters in all: anything said
    ''' before it falls more than 500 characters back, which resets the rule tests.
    ''' </summary>
    Private Shared ReadOnly Menu500 As String = "- MAIN MENU -".PadLeft(500, "="c)
    ''' <summary>
    ''' One instance shared by every test in the class through IClassFixture.
    ''' </summary>
    Private ReadOnly hog As DataHogFixture

    Public Sub New(ByVal fixture As DataHogFixture)
        hog = fixture
    End Sub

#Region "Helpers"
    ''' <summary>Runs body on the windows' thread with the shared frmMain, or one of its own on the quiet port.</summary>
    Private Sub Run(ByVal body As Action(Of frmMain, DialogAnswerer), Optional ByVal blnQuiet As Boolean = False)
        hog.OnUi(Sub()
                     Using user As New DialogAnswerer, frmQuiet As frmMain = If(blnQuiet, New frmMain, Nothing)
                         If blnQuiet Then frmQuiet.Show() : Connect(frmQuiet, DataHogFixture.QuietLink)
                         body(If(frmQuiet, hog.Main()), user)
                     End Using
                 End Sub)
    End Sub

    ''' <summary>
    ''' Pumps messages while waiting, which matters because tests run on the windows' thread; called
    ''' with Function() False it simply pumps for the given seconds.
    ''' </summary>
    Private Shared Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 20) As Boolean
        Return DialogAnswerer.WaitFor(condition, seconds)
    End Function

    ''' <summary>
    ''' Only ToolStrips that are children of the form's direct child controls, one level down.
    ''' </summary>
    Private Shared Function Strips(ByVal frm As Form) As IEnumerable(Of ToolStrip)
        Return frm.Controls.Cast(Of Control)().SelectMany(Function(c) c.Controls.OfType(Of ToolStrip)())
    End Function

    ''' <summary>The toolbar or File menu item with this caption, or Nothing.</summary>
    Private Shared Function Tool(ByVal frm As Form, ByVal caption As String) As ToolStripItem
        ' Declared first as Nothing so the lambda can call itself; items come depth-first, each
        ' drop-down before its sub-items, and the first one whose Text matches wins.
        Dim all As Func(Of ToolStripItemCollection, IEnumerable(Of ToolStripItem)) = Nothing
        all = Function(items) items.Cast(Of ToolStripItem)().SelectMany(Function(i) If(TypeOf i Is ToolStripDropDownItem,
            {i}.Concat(all(DirectCast(i, ToolStripDropDownItem).DropDownItems)), {i}))
        Return Strips(frm).SelectMany(Function(s) all(s.Items)).FirstOrDefault(Function(i) i.Text = caption)
    End Function

    Private Shared Function Status(ByVal frm As frmMain) As String
        Return frm.UltraStatusBar1.Panels.Item("pnlDeviceAwake").Text
    End Function

    Private Shared Function InMenu(ByVal frm As frmMain) As Boolean
        Return frm.enmCurrentApplicationMode = frmMain.ApplicationMode.MainMenuMode
    End Function

    Private Shared Function ActionsEnabled(ByVal frm As frmMain) As Boolean()
        ' Each caption must be found, or Enabled is read on Nothing.
        Return Actions.Select(Function(a) Tool(frm, a).Enabled).ToArray()
    End Function

    Private Shared Function Terminal(ByVal frm As frmMain) As frmAdvancedInterface
        ' frmAdvInterface is a private field of frmMain, so it is read by reflection.
        Return CType(GetType(frmMain).GetField("frmAdvInterface", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frm), frmAdvancedInterface)
    End Function

    ''' <summary>The received text the program shows (the Advanced Interface's Received pane).</summary>
    Private Shared Function Received(ByVal frm As frmMain, Optional ByVal intFrom As Integer = 0) As String
        ' intFrom is a mark taken earlier with Received(frm).Length; it must not exceed the pane's
        ' current length.
        Return Terminal(frm).rtbRX.Text.Substring(intFrom)
    End Function

    ''' <summary>
    ''' With no item captioned Connect nothing is done; otherwise the first toolbar combo that lists
    ''' the link gets it selected before the click.
    ''' </summary>
    Private Shared Sub Connect(ByVal frm As frmMain, Optional ByVal strLink As String = DataHogFixture.Link)
        If Tool(frm, "Connect") Is Nothing Then Return
        Strips(frm).SelectMany(Function(s) s.Items.OfType(Of ToolStripComboBox)()).First(Function(c) c.Items.Contains(strLink)).SelectedItem = strLink
        Tool(frm, "Connect").PerformClick()
    End Sub

    Private Shared Sub Disconnect(ByVal frm As frmMain)
        If Tool(frm, "Disconnect") IsNot Nothing Then Tool(frm, "Disconnect").PerformClick()
    End Sub

    ''' <summary>Connected, the logger at its main menu and the program knowing it.</summary>
    Private Shared Sub Awake(ByVal frm As frmMain)
        ' Wakes only when the program is not both in main-menu mode and showing User Mode, then
        ' allows forty seconds for both to hold.
        Connect(frm)
        If Not InMenu(frm) OrElse Status(frm) <> UserMode Then Tool(frm, WakeUp).PerformClick()
        Assert.True(WaitFor(Function() InMenu(frm) AndAlso Status(frm) = UserMode, 40), "not awake")
    End Sub

    ''' <summary>Keys (xdotool names) pressed while frm has the keyboard.</summary>
    Private Shared Sub Press(ByVal frm As Form, ByVal keys As String)
        ' xdotool focuses the form's window by its handle, waiting until it has focus, then sends
        ' the keys to the focused control; WaitForExit makes sure they are sent before the test
        ' polls.
        Process.Start("xdotool", "windowfocus --sync " & frm.Handle.ToInt64() & " key " & keys).WaitForExit()
    End Sub

    ''' <summary>The quiet logger sends text; returns once the program has taken it in.</summary>
    Private Sub Say(ByVal frm As frmMain, ByVal text As String)
        ' Expects the pane to grow by the whole text: with 40 characters shown, "- MAIN MENU -"
        ' (13) waits for at least 53. The extra 200 ms of pumping lets handlers reacting to the
        ' text run before the test asserts.
        Dim intShown As Integer = Received(frm).Length + text.Length
        hog.Say(text)
        Assert.True(WaitFor(Function() Received(frm).Length >= intShown, 10))
        Dim until As Date = Date.Now.AddMilliseconds(200)
        WaitFor(Function() Date.Now > until)
    End Sub

    ''' <summary>Log lines ("hh:mm:ss  dd.mm.yy" and channel, raw value pairs).</summary>
    Private Shared Function LogLines(ByVal text As String) As List(Of Match)
        ' "10:20:30  17.05.31  0 00012  1 00345 " gives time "10:20:30", day "17", month "05",
        ' year "31" and the pairs "  0 00012  1 00345"; Multiline makes ^ and $ match at each
        ' line, with an optional CR before the end.
        Return Regex.Matches(text, "^(\d\d:\d\d:\d\d)  (\d\d)\.(\d\d)\.(\d\d)((?:  \d \d{5})+) \r?$", RegexOptions.Multiline).Cast(Of Match)().ToList()
    End Function

    Private Shared Function LastRecordsStored(ByVal text As String) As Integer
        ' Count from the last "RECORDS STORED" in the text; at least one must be present.
        Return CInt(Regex.Matches(text, "RECORDS STORED (\d+)").Cast(Of Match)().Last().Groups(1).Value)
    End Function
#End Region

#Region "Device actions"
    <Fact>
    Public Sub ConnectAndWake_ShowUserModeAndEnableTheDeviceActions()
        Run(Sub(frm, user)
            ' Disconnecting first makes the shared form's state the same whatever earlier tests
            ' left.
            Disconnect(frm)
            Connect(frm)
            Assert.Equal("Connected", frm.UltraStatusBar1.Panels.Item("pnlConnection").Text)
            Assert.All(ActionsEnabled(frm), Sub(e) Assert.False(e))
            Tool(frm, WakeUp).PerformClick()
            Assert.True(WaitFor(Function() Status(frm) = UserMode))
            Assert.All(ActionsEnabled(frm), Sub(e) Assert.True(e))
        End Sub)
    End Sub

    <Fact>
    Public Sub LoggingMode_IsShownFromTheLoggersText()
        Run(Sub(frm, user)
            ' Left by a disconnect, the logger is logging when the program connects again (what
            ' waited for the window during the disconnect lands before the mark).
            Disconnect(frm)
            WaitFor(Function() False, 1)
            Connect(frm)
            ' Mark taken right after connecting, so only text the logger sent since counts as
            ' logging lines.
            Dim intMark As Integer = Received(frm).Length
            Assert.True(WaitFor(Function() Status(frm) = LoggingMode))
            Assert.NotEmpty(LogLines(Received(frm, intMark)))
            Assert.All(ActionsEnabled(frm), Sub(e) Assert.False(e))
            Assert.True(Tool(frm, WakeUp).Enabled)
        End Sub)
    End Sub

    <Fact>
    Public Sub Disconnect_ShowsTheLoggerShouldBeLogging()
        Run(Sub(frm, user)
            Awake(frm)
            Disconnect(frm)
            ' What the logger sent while the escapes went out changes nothing afterwards.
            WaitFor(Function() False, 2)
            Assert.Equal("DataHog should currently be in logging mode", Status(frm))
            Assert.Equal("Disconnected", frm.UltraStatusBar1.Panels.Item("pnlConnection").Text)
            Assert.False(Tool(frm, WakeUp).Enabled)
            Assert.All(ActionsEnabled(frm), Sub(e) Assert.False(e))
        End Sub)
    End Sub

    <Fact>
    Public Sub CheckBattery_ShowsTheLoggersVoltage()
        Run(Sub(frm, user)
            Awake(frm)
            Dim intMark As Integer = Received(frm).Length
            Dim shown As New List(Of String)
            ' Recording the label and closing the window lets the Check Battery flow carry on.
            user.OnDialog = Sub(f)
                                If TypeOf f Is frmBatteryState AndAlso f.Visible Then shown.Add(DirectCast(f, frmBatteryState).lblVoltage.Text) : f.Close()
                            End Sub
            Tool(frm, "Check Battery").PerformClick()
            ' Once the window is closed the logger is back at its main menu.
            Assert.True(WaitFor(Function() shown.Count > 0 AndAlso InMenu(frm)))
            ' Expected text comes from the voltage the logger actually sent after the mark, not
            ' from the configured 7.85 V.
            Dim strSent As String = Regex.Match(Received(frm, intMark), "BATTERY VOLTAGE IS - (\d\.\d\d) V").Groups(1).Value
            Assert.Equal({"Voltage : " & strSent}, shown)
            ' Range is around the 7.85 V DataHog was started with.
            Assert.InRange(Decimal.Parse(strSent, Globalization.CultureInfo.InvariantCulture), 7.75D, 7.86D)
        End Sub)
    End Sub

    <Fact>
    Public Sub SetClock_SetsTheLoggersClock()
        Run(Sub(frm, user)
            Awake(frm)
            Dim intMark As Integer = Received(frm).Length
            user.OnDialog = Sub(f)
                                If TypeOf f IsNot frmSetClock OrElse Not f.Visible Then Return
                                ' A fixed, recognisable time; the regex below allows minutes 20 to
                                ' 29 because the clock runs on after being set.
                                DirectCast(f, frmSetClock).UDEDeviceTime.Value = New Date(2031, 5, 17, 10, 20, 30)
                                DirectCast(f, frmSetClock).btnOK.PerformClick()
                            End Sub
            Tool(frm, "Set Clock").PerformClick()
            Assert.True(user.HasMessage("The date and time has been set"))
            ' The main menu the logger shows next runs on its new clock.
            Assert.True(WaitFor(Function() Regex.IsMatch(Received(frm, intMark), "TIME 10:2\d:\d\d      DATE 17\.05\.31")))
        End Sub)
    End Sub

    <Fact>
    Public Sub SetIdentifier_SetsTheLoggersIdentifier()
        Run(Sub(frm, user)
            Awake(frm)
            Dim intMark As Integer = Received(frm).Length
            user.OnDialog = Sub(f)
                                If TypeOf f IsNot frmSetIdentifier OrElse Not f.Visible Then Return
                                ' Exactly twelve characters, the only length frmSetIdentifier
                                ' accepts.
                                DirectCast(f, frmSetIdentifier).UTEDeviceID.Text = "GALVOTIX0042"
                                DirectCast(f, frmSetIdentifier).btnOK.PerformClick()
                            End Sub
            Tool(frm, "Set Identifier").PerformClick()
            Assert.True(user.HasMessage("The identifier has been set"))
            ' The main menu the logger shows next heads with its identifier.
            Assert.True(WaitFor(Function() Received(frm, intMark).Contains("DATAHOG GALVOTIX0042      TIME")))
        End Sub)
    End Sub

    <Fact>
    Public Sub ClearDataMemory_ErasesTheRecordedReadings()
        Run(Sub(frm, user)
            Awake(frm)
            ' It has logged since it started.
            Assert.NotEqual(0, LastRecordsStored(Received(frm)))
            Dim intMark As Integer = Received(frm).Length
            ' The confirmation box is answered inside PerformClick's modal loop, where the
            ' answerer's timer still fires, so the answer must be set first and switched to "OK"
            ' afterwards for the completion box.
            user.Answer = "Yes"
            Tool(frm, "Clear Data Memory").PerformClick()
            Assert.True(user.HasMessage("Are you sure that you would like to clear the DataHog memory?"))
            user.Answer = "OK"
            Assert.True(WaitFor(Function() user.HasMessage("The requested memory reset is complete")))
            ' \s keeps a count such as 05 from matching.
            Assert.True(WaitFor(Function() Regex.IsMatch(Received(frm, intMark), "RECORDS STORED 0\s")))
        End Sub)
    End Sub

    <Fact>
    Public Sub DownloadData_WritesTheRecordedReadingsScaledByTheChannelParameters()
        Run(Sub(frm, user)
            ' Watch it log (what waited for the window during the disconnect lands before the mark).
            Disconnect(frm)
            WaitFor(Function() False, 1)
            Connect(frm)
            Dim intMark As Integer = Received(frm).Length
            ' At least three lines logged after reconnecting, all of which must reappear at the
            ' end of the download.
            Assert.True(WaitFor(Function() LogLines(Received(frm, intMark)).Count >= 3))
            Awake(frm)
            Dim logged As List(Of Match) = LogLines(Received(frm, intMark))
            Dim intStored As Integer = LastRecordsStored(Received(frm))
            user.FileName = Path.Combine(hog.TempDir, "download.txt")
            Tool(frm, "Download Data").PerformClick()
            ' Ninety seconds, as the whole memory is transferred.
            Assert.True(WaitFor(Function() user.HasMessage("The data download is complete"), 90))
            ' PARMFILE.BIN holds the stand-in's 2048 bytes of parameters and no reply to the escapes.
            Assert.Equal(2048, New FileInfo(Path.Combine(hog.TempDir, "PARMFILE.BIN")).Length)

            Dim rows As String() = File.ReadAllLines(user.FileName).Where(Function(l) Regex.IsMatch(l, "^\d\d:\d\d:\d\d \d\d/\d\d/\d{4} ")).ToArray()
            ' Each record stored yields one dated row.
            Assert.Equal(intStored, rows.Length)
            ' The stand-in's channels 2 and 3 are linear (full scale / 19000, decimal point,
            ' offset), 4 raw, 5 signed raw; 0 and 1 go through the decoder's own tables.
            Dim signed As Func(Of Integer, Double) = Function(r) If(r > 32767, 32768 - r, r)
            ' Indexed by channel; 0 and 1 stay Nothing since the loop checks 2 to 5 only. Raw
            ' 00150 on channel 2 gives (150 - 100) * 19000 / 19000 / 10 = 5.0; raw 00050 on
            ' channel 3 gives (50 + 50) * 9500 / 19000 / 100 = 0.5.
            Dim scaled As Func(Of Integer, Double)() = {Nothing, Nothing, Function(r) (r - 100) * 19000 / 19000 / 10,
                Function(r) (signed(r) + 50) * 9500 / 19000 / 100, Function(r) r, signed}
            ' The readings logged since connecting are the last ones recorded, in order.
            For i As Integer = 0 To logged.Count - 1
                Dim log As Match = logged(i)
                ' The last logged.Count rows line up one-to-one with the logged lines.
                Dim strRow As String = rows(rows.Length - logged.Count + i)
                ' The row repeats the log line's time and date, with the two-digit year written as
                ' 20yy and slashes instead of dots.
                Assert.StartsWith(log.Groups(1).Value & " " & log.Groups(2).Value & "/" & log.Groups(3).Value & "/20" & log.Groups(4).Value & " ", strRow)
                Dim values As Match() = Regex.Matches(strRow, "  (\d+)  (-?\d+\.\d+) ").Cast(Of Match)().ToArray()
                Dim raws As Match() = Regex.Matches(log.Groups(5).Value, "  (\d) (\d{5})").Cast(Of Match)().ToArray()
                ' Channel numbers must match the logged ones in number and order.
                Assert.Equal(raws.Select(Function(m) m.Groups(1).Value), values.Select(Function(m) m.Groups(1).Value))
                For intCh As Integer = 2 To 5
                    Dim dblWant As Double = scaled(intCh)(CInt(raws(intCh).Groups(2).Value))
                    ' Allows 0.001 either way for rounding in the written value.
                    Assert.InRange(Double.Parse(values(intCh).Groups(2).Value, Globalization.CultureInfo.InvariantCulture), dblWant - 0.001, dblWant + 0.001)
                Next
            Next
        End Sub)
    End Sub

    <Fact>
    Public Sub AdvancedInterface_SendsTypedKeysEscAndCtrlC()
        Run(Sub(frm, user)
            Awake(frm)
            Tool(frm, "Show Advanced Interface").PerformClick()
            Assert.True(Terminal(frm).Visible)
            ' "1" opens the status menu; the Esc key in either pane and Ctrl+C (the hidden Escape
            ' tool) each take the logger back out of it, and no further, to logging.
            For Each escape As (pane As TextBox, keys As String) In {(Terminal(frm).rtbRX, "ctrl+c"), (Terminal(frm).rtbRX, "Escape"), (Terminal(frm).rtbTX, "Escape")}
                ' Focus goes to the pane first, so the keys Press sends land in it.
                escape.pane.Focus()
                Dim intMark As Integer = Received(frm).Length
                Press(frm, "1")
                Assert.True(WaitFor(Function() Received(frm, intMark).Contains("- STATUS MENU -")))
                intMark = Received(frm).Length
                Press(frm, escape.keys)
                Assert.True(WaitFor(Function() Received(frm, intMark).Contains("- MAIN MENU -")))
                ' A second of pumping gives any further step back time to show before the check.
                WaitFor(Function() False, 1)
                Assert.DoesNotContain("RETURNING TO LOG", Received(frm, intMark))
            Next
            ' A second click hides the interface again.
            Tool(frm, "Show Advanced Interface").PerformClick()
        End Sub)
    End Sub

    <Fact>
    Public Sub SaveOutputText_WritesTheReceivedTextOrSaysThereIsNothing()
        Run(Sub(frm, user)
            ' The quiet form has received nothing yet.
            Tool(frm, "Save Output Text").PerformClick()
            Assert.Equal({"There is nothing to export."}, user.Messages)
        End Sub, True)
        Run(Sub(frm, user)
            Awake(frm)
            user.FileName = Path.Combine(hog.TempDir, "received.txt")
            Tool(frm, "Save Output Text").PerformClick()
            Dim strSaved As String = File.ReadAllText(user.FileName)
            Assert.Contains("- MAIN MENU -", strSaved)
            ' StartsWith's first argument is the prefix: the saved text must begin the pane, which
            ' may have grown since saving.
            Assert.StartsWith(strSaved, Received(frm))
        End Sub)
    End Sub

    <Fact>
    Public Sub CloseApplication_AsksThenClosesOnceTheLoggerIsLogging()
        Run(Sub(frm, user)
            Awake(frm)
            user.Answer = "No"
            Tool(frm, "Close Application").PerformClick()
            Assert.True(user.HasMessage("Are you sure you want to exit?"))
            Assert.True(frm.Visible)
            ' Yes: escapes go out and the window closes when logging text comes back.
            user.Answer = "Yes"
            ' strAllResponses keeps text after the form is disposed, so the mark is taken before
            ' the click and read afterwards.
            Dim intMark As Integer = frm.strAllResponses.Length
            Tool(frm, "Close Application").PerformClick()
            Assert.True(WaitFor(Function() frm.IsDisposed, 15))
            Assert.Contains(">>> RETURNING TO LOG MODE >>>", frm.strAllResponses.ToString(intMark, frm.strAllResponses.Length - intMark))
            ' No message saying the close could not be confirmed was shown.
            Assert.DoesNotContain(user.Messages, Function(m) m.Contains("could not confirm"))
        End Sub)
    End Sub
#End Region

#Region "Rules"
    <Fact>
    Public Sub MainMenu_CountsOnlyInTheLast500CharactersWithoutBannerOrPrompts()
        Run(Sub(frm, user)
            ' The first text counts too, however short.
            Say(frm, "- MAIN MENU -")
            Assert.Equal(UserMode, Status(frm))
            Assert.All(ActionsEnabled(frm), Sub(e) Assert.True(e))
            For Each strPhrase As String In {"BRAREREX", "PRESS ANY KEY TO PROCEED", ">>> RETURNING TO LOG MODE"}
                ' Each phrase just before a menu, within the last 500 characters, makes the mode
                ' unknown and disables the actions.
                Say(frm, vbCrLf & strPhrase & vbCrLf & "- MAIN MENU -" & vbCrLf)
                Assert.Equal("DataHog currently in unknown mode", Status(frm))
                Assert.All(ActionsEnabled(frm), Sub(e) Assert.False(e))
                ' Once it is more than 500 characters back, the menu counts again.
                Say(frm, Menu500)
                Assert.Equal(UserMode, Status(frm))
            Next
        End Sub, True)
    End Sub

    <Fact>
    Public Sub DeviceActions_AreRefusedWhileTheWakeIsUnderWay()
        Run(Sub(frm, user)
            Say(frm, Menu500)
            ' The quiet logger answers nothing, so the wake stays under way.
            Tool(frm, WakeUp).PerformClick()
            ' Any dialog that opens is closed, and FileName answers a file dialog, so each action
            ' returns whether refused or not.
            user.OnDialog = Sub(f) f.Close()
            user.FileName = Path.Combine(hog.TempDir, "refused.txt")
            For Each strAction As String In Actions
                Tool(frm, strAction).PerformClick()
            Next
            ' Five actions, five identical refusals.
            Assert.Equal(Enumerable.Repeat("The device is not in main menu mode. Please try again", Actions.Length), user.Messages)
            ' The logger shows its menu, however short: the wake is over.
            Say(frm, "- MAIN MENU -")
            Assert.True(WaitFor(Function() InMenu(frm)))
        End Sub, True)
    End Sub

    <Fact>
    Public Sub ResetAndDumpEndMarkers_AreSoughtOnlyAfterTheFirst150Characters()
        Run(Sub(frm, user)
            Say(frm, Menu500)
            user.Answer = "Yes"
            Tool(frm, "Clear Data Memory").PerformClick()
            user.Answer = "OK"
            ' 100 dots plus the 21-character marker end at 121, inside the first 150 characters
            ' after the click, so it is ignored; after 100 more dots the repeated marker starts
            ' past 200 and is found.
            Say(frm, New String("."c, 100) & "MEMORY RESET COMPLETE")
            Say(frm, New String("."c, 100))
            Assert.False(user.HasMessage("The requested memory reset is complete"))
            Say(frm, "MEMORY RESET COMPLETE")
            Assert.True(user.HasMessage("The requested memory reset is complete"))

            ' The ASCII dump, as its hidden tool starts it, ends by waking the logger.
            frm.enmCurrentApplicationMode = frmMain.ApplicationMode.DumpASCII
            frm.strASCIIToDump = New Text.StringBuilder
            frm.frmProgressIndicator.Show()
            ' The header's "PRESS ANY KEY TO PROCEED" lies within the first 150 characters, so it
            ' does not end the dump.
            Say(frm, "- ASCII DATA DUMP -" & vbCrLf & "PRESS ANY KEY TO PROCEED" & vbCrLf)
            ' The 120 spaces carry the dump well past 150 characters before any marker arrives.
            Say(frm, "12:00:01 01.02.30  0 00001 " & vbCrLf & New String(" "c, 120))
            Assert.False(user.HasMessage("The data download is complete"))
            Say(frm, New String("*"c, 80) & vbCrLf & "ANY KEY TO PROCEED ....... ")
            Assert.True(user.HasMessage("The data download is complete"))
            Assert.False(frm.frmProgressIndicator.Visible)
            ' A full menu lets the program see the logger awake again.
            Say(frm, Menu500)
            Assert.True(WaitFor(Function() InMenu(frm)))
        End Sub, True)
    End Sub

    <Fact>
    Public Sub BinaryDumpEndMarker_IsSeenWhenItArrivesInTwoParts()
        Run(Sub(frm, user)
            Say(frm, Menu500)
            user.FileName = Path.Combine(hog.TempDir, "split.txt")
            Tool(frm, "Download Data").PerformClick()
            ' Written directly, without DeviceTests.Say's wait on the Received pane, with a second
            ' of pumping between the halves.
            hog.Say("ST")
            WaitFor(Function() False, 1)
            hog.Say("OP")
            ' The parameters are asked for next.
            Assert.True(WaitFor(Function() frm.enmCurrentApplicationMode = frmMain.ApplicationMode.ParamDataOffload))
            ' Hides the progress window the download showed before the quiet form goes.
            frm.frmProgressIndicator.Hide()
        End Sub, True)
    End Sub

    <Fact>
    Public Sub BatteryVoltage_IsTheFiveCharactersAfterTheTwentyOneCharacterPrefix()
        Run(Sub(frm, user)
            Say(frm, Menu500)
            Dim shown As New List(Of String)
            user.OnDialog = Sub(f)
                                If TypeOf f Is frmBatteryState AndAlso f.Visible Then shown.Add(DirectCast(f, frmBatteryState).lblVoltage.Text) : f.Close()
                            End Sub
            Tool(frm, "Check Battery").PerformClick()
            ' "BATTERY VOLTAGE IS - " is 21 characters; the voltage after it is split over two
            ' writes.
            Say(frm, vbCrLf & "BATTERY VOL")
            Say(frm, "TAGE IS - 6.625")
            ' The window waits for one character more than the five.
            Assert.Empty(shown)
            Say(frm, " V")
            ' "6.625" is exactly the five characters taken.
            Assert.Equal({"Voltage : 6.625"}, shown)

            ' A voltage that cannot be read is said once; then the menu counts again.
            Say(frm, Menu500)
            Tool(frm, "Check Battery").PerformClick()
            ' The unreadable value is reported once; the menu after it counts as usual.
            Say(frm, vbCrLf & "BATTERY VOLTAGE IS - ?.?? V" & vbCrLf)
            Say(frm, Menu500)
            ' Exactly one message, so the refusal is not repeated.
            Assert.Equal({"Unable to determine battery voltage."}, user.Messages)
            Assert.True(InMenu(frm))
        End Sub, True)
    End Sub
#End Region

End Class
