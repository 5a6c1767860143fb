' Stands in for a DataHog data logger on a serial port, for running galvotix without the device.
' Usage: mono DataHog.exe [LINK] [--id IDENTIFIER] [--clock "yyyy-MM-dd HH:mm:ss"]
'                         [--interval SECONDS] [--battery VOLTS]
' LINK (default /dev/ttyUSB9) is where the port appears; Ctrl+C stops it and removes the link.
' The program needs libmodemlines.so (built beside this project) in LD_PRELOAD to open the port.
Imports System.Globalization

Module Program

    Private blnStop As Boolean = False
    Private ptyPort As PseudoTerminal

    Function Main(ByVal args As String()) As Integer
        Dim strLink As String = "/dev/ttyUSB9"
        Dim strId As String = Nothing
        Dim dtClock As DateTime = DateTime.Now
        Dim intInterval As Integer = 5
        Dim dblBattery As Double = 7.9

        Try
            Dim i As Integer = 0
            Do While i < args.Length
                Select Case args(i)
                    Case "--id"
                        i += 1 : strId = args(i)
                        If strId.Length <> 12 Then Throw New ArgumentException("the identifier has 12 characters")
                    Case "--clock"
                        i += 1 : dtClock = DateTime.ParseExact(args(i), "yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
                    Case "--interval"
                        i += 1 : intInterval = Integer.Parse(args(i), CultureInfo.InvariantCulture)
                        If intInterval < 1 Then Throw New ArgumentException("the interval is at least 1 second")
                    Case "--battery"
                        i += 1 : dblBattery = Double.Parse(args(i), CultureInfo.InvariantCulture)
                    Case "-h", "--help"
                        Usage()
                        Return 0
                    Case Else
                        If args(i).StartsWith("-") Then Throw New ArgumentException("unknown option " & args(i))
                        strLink = args(i)
                End Select
                i += 1
            Loop
        Catch ex As Exception When TypeOf ex Is ArgumentException OrElse TypeOf ex Is FormatException OrElse TypeOf ex Is IndexOutOfRangeException
            Console.Error.WriteLine("DataHog: " & If(TypeOf ex Is IndexOutOfRangeException, "an option lacks its value", ex.Message))
            Usage()
            Return 2
        End Try

        Try
            ptyPort = New PseudoTerminal(strLink)
        Catch ex As InvalidOperationException
            Console.Error.WriteLine("DataHog: " & ex.Message)
            Return 1
        End Try

        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub(sender, e) ptyPort.Dispose()
        If Not WatchStopSignals() Then
            AddHandler Console.CancelKeyPress, Sub(sender, e)
                                                   e.Cancel = True
                                                   blnStop = True
                                               End Sub
        End If

        Dim device As New DataHogDevice(ptyPort, dtClock)
        If strId IsNot Nothing Then device.Identifier = strId
        device.LogIntervalSeconds = intInterval
        device.BatteryAtStart = dblBattery

        Console.WriteLine("DataHog stand-in on " & strLink & " -> " & ptyPort.SlavePath & ", identifier " & device.Identifier &
                          ", clock " & device.DeviceNow().ToString("dd.MM.yy HH:mm:ss", CultureInfo.InvariantCulture) &
                          ", logging every " & intInterval & " s. Ctrl+C stops it.")
        Try
            device.Run(Function() blnStop)
        Finally
            ptyPort.Dispose()
            Console.WriteLine("DataHog stand-in stopped, " & strLink & " removed.")
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Under Mono, SIGINT (Ctrl+C), SIGTERM and SIGHUP stop the loop, so the link is removed.
    ''' Mono.Posix is looked up at run time; returns False without it.
    ''' </summary>
    Private Function WatchStopSignals() As Boolean
        Const MONO_POSIX As String = ", Mono.Posix, Version=4.0.0.0, Culture=neutral, PublicKeyToken=0738eb9f132ed756"
        Dim tSignal As Type = Type.GetType("Mono.Unix.UnixSignal" & MONO_POSIX)
        Dim tSignum As Type = Type.GetType("Mono.Unix.Native.Signum" & MONO_POSIX)
        If tSignal Is Nothing OrElse tSignum Is Nothing Then Return False
        Dim strNames As String() = {"SIGINT", "SIGTERM", "SIGHUP"}
        Dim arrSignals As Array = Array.CreateInstance(tSignal, strNames.Length)
        For i As Integer = 0 To strNames.Length - 1
            arrSignals.SetValue(Activator.CreateInstance(tSignal, [Enum].Parse(tSignum, strNames(i))), i)
        Next
        Dim miWaitAny As Reflection.MethodInfo = tSignal.GetMethod("WaitAny", New Type() {arrSignals.GetType()})
        Dim thrSignals As New Threading.Thread(Sub()
                                                   miWaitAny.Invoke(Nothing, New Object() {arrSignals})
                                                   blnStop = True
                                               End Sub)
        thrSignals.IsBackground = True
        thrSignals.Start()
        Return True
    End Function

    Private Sub Usage()
        Console.Error.WriteLine("usage: mono DataHog.exe [LINK] [--id IDENTIFIER] [--clock ""yyyy-MM-dd HH:mm:ss""] [--interval SECONDS] [--battery VOLTS]")
        Console.Error.WriteLine("  LINK defaults to /dev/ttyUSB9; the identifier has 12 characters.")
    End Sub

End Module
