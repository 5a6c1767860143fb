' Stand-in for the ZylSerialPort component (not served here): a serial port component over
' System.IO.Ports.SerialPort with only the members galvotix uses. Written from the callers.
Imports System.ComponentModel
Imports System.Threading

Namespace ZylSerialPort

    ''' <summary>
    ''' The bytes one read of the port returned.
    ''' </summary>
    Public Class DataEventArgs
        Inherits EventArgs

        Private ReadOnly bytBuffer As Byte()

        Public Sub New(ByVal buffer As Byte())
            bytBuffer = buffer
        End Sub

        Public ReadOnly Property Buffer As Byte()
            Get
                Return bytBuffer
            End Get
        End Property
    End Class

    Public Delegate Sub DataEventHandler(ByVal sender As Object, ByVal e As DataEventArgs)

    ''' <summary>
    ''' A serial port that raises Received from its own reading thread. The enum values are the
    ''' numbers they stand for, so a setting may also be assigned as a string ("9600", "8", "0").
    ''' </summary>
    Public Class SerialPort
        Inherits Component

        Public Enum SerialBaudRate
            Baud_CBR_110 = 110
            Baud_CBR_300 = 300
            Baud_CBR_600 = 600
            Baud_CBR_1200 = 1200
            Baud_CBR_2400 = 2400
            Baud_CBR_4800 = 4800
            Baud_CBR_9600 = 9600
            Baud_CBR_14400 = 14400
            Baud_CBR_19200 = 19200
            Baud_CBR_38400 = 38400
            Baud_CBR_57600 = 57600
            Baud_CBR_115200 = 115200
        End Enum

        Public Enum SerialDataWidth
            _5_DataBits = 5
            _6_DataBits = 6
            _7_DataBits = 7
            _8_DataBits = 8
        End Enum

        ' Same numbering as System.IO.Ports.Parity and the program's parity list.
        Public Enum SerialParityBits
            None = 0
            Odd = 1
            Even = 2
            Mark = 3
            Space = 4
        End Enum

        ' The program's stop bit list gives "0" for one and "2" for two stop bits.
        Public Enum SerialStopBits
            One_StopBit = 0
            One_And_Half_StopBits = 1
            Two_StopBits = 2
        End Enum

        ' Converted to the Port string, COM_2 gives "2".
        Public Enum SerialCommPort
            COM_1 = 1
            COM_2 = 2
            COM_3 = 3
            COM_4 = 4
            COM_5 = 5
            COM_6 = 6
            COM_7 = 7
            COM_8 = 8
        End Enum

        Public Enum SerialHardwareFlowControl
            None = 0
            RtsCts = 1
        End Enum

        Public Enum SerialSoftwareFlowControl
            None = 0
            XonXoff = 1
        End Enum

        Public Event Received As DataEventHandler

        Private ReadOnly accessLock As New Object
        Private comPort As System.IO.Ports.SerialPort
        Private thrReader As Thread
        Private blnOpen As Boolean = False
        Private blnXon As Boolean = True
        Private ReadOnly lstHeldOutput As New List(Of Byte)
        Private syncContext As SynchronizationContext
        Private Shared ReadOnly encLatin1 As System.Text.Encoding = System.Text.Encoding.GetEncoding(28591)

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

#Region "Settings"
        ''' <summary>
        ''' The port: a listed port name less its first three characters ("COM3" gives "3",
        ''' "/dev/ttyUSB0" gives "v/ttyUSB0"), else the number after "COM".
        ''' </summary>
        Public Property Port As String = "1"
        Public Property BaudRate As SerialBaudRate = SerialBaudRate.Baud_CBR_9600
        ''' <summary>Used instead of BaudRate when above zero.</summary>
        Public Property CustomBaudRate As Integer = 0
        Public Property DataWidth As SerialDataWidth = SerialDataWidth._8_DataBits
        Public Property ParityBits As SerialParityBits = SerialParityBits.None
        Public Property StopBits As SerialStopBits = SerialStopBits.One_StopBit
        ''' <summary>Milliseconds the reading thread waits for data before it looks again.</summary>
        Public Property Delay As Integer = 100
        ''' <summary>Priority of the reading thread.</summary>
        Public Property Priority As ThreadPriority = ThreadPriority.Normal
        Public Property EnableDTROnOpen As Boolean = True
        Public Property EnableRTSOnOpen As Boolean = True
        Public Property HardwareFlowControl As SerialHardwareFlowControl = SerialHardwareFlowControl.None
        Public Property SoftwareFlowControl As SerialSoftwareFlowControl = SerialSoftwareFlowControl.None
        Public Property InputBuffer As Integer = 4096
        Public Property OutputBuffer As Integer = 4096
        ''' <summary>
        ''' When True, Received is raised on the thread that called Open (through its
        ''' synchronization context, if it has one) instead of on the reading thread.
        ''' </summary>
        Public Property NeedSynchronization As Boolean = False
        ' The reading thread hands over whatever bytes have arrived, which is what
        ' ReadIntervalTimeout -1 with zero totals asks for; these three are kept as set.
        Public Property ReadIntervalTimeout As Integer = -1
        Public Property ReadTotalTimeoutConstant As Integer = 0
        Public Property ReadTotalTimeoutMultiplier As Integer = 0
        ''' <summary>A send may take this many milliseconds plus the multiplier per character.</summary>
        Public Property WriteTotalTimeoutConstant As Integer = 0
        Public Property WriteTotalTimeoutMultiplier As Integer = 0
#End Region

#Region "Open / Close"
        ''' <summary>
        ''' Non-zero while the port is open: the number in the port name, or 1 if it has none.
        ''' </summary>
        Public ReadOnly Property ConnectedTo As Integer
            Get
                SyncLock accessLock
                    If Not blnOpen Then Return 0
                End SyncLock
                Dim intPort As Integer
                If Integer.TryParse(Port, intPort) AndAlso intPort > 0 Then Return intPort
                Return 1
            End Get
        End Property

        ''' <summary>
        ''' The device name Open uses: the listed port whose name less its first three characters
        ''' equals Port, else "COM" and Port.
        ''' </summary>
        Public Function PortName() As String
            For Each strName As String In System.IO.Ports.SerialPort.GetPortNames()
                If strName.Length > 3 AndAlso strName.Substring(3) = Port Then Return strName
            Next
            Return "COM" & Port
        End Function

        ''' <summary>
        ''' Opens the port with the current settings and starts the reading thread. Throws what
        ''' System.IO.Ports.SerialPort.Open throws when the port cannot be opened.
        ''' </summary>
        Public Sub Open()
            SyncLock accessLock
                If blnOpen Then Return
            End SyncLock

            Dim newPort As New System.IO.Ports.SerialPort(PortName())
            newPort.BaudRate = If(CustomBaudRate > 0, CustomBaudRate, CInt(BaudRate))
            newPort.DataBits = CInt(DataWidth)
            newPort.Parity = CType(CInt(ParityBits), System.IO.Ports.Parity)
            Select Case StopBits
                Case SerialStopBits.One_And_Half_StopBits
                    newPort.StopBits = System.IO.Ports.StopBits.OnePointFive
                Case SerialStopBits.Two_StopBits
                    newPort.StopBits = System.IO.Ports.StopBits.Two
                Case Else
                    newPort.StopBits = System.IO.Ports.StopBits.One
            End Select
            Dim blnRtsCts As Boolean = (HardwareFlowControl = SerialHardwareFlowControl.RtsCts)
            Dim blnXonXoff As Boolean = (SoftwareFlowControl = SerialSoftwareFlowControl.XonXoff)
            If blnRtsCts And blnXonXoff Then
                newPort.Handshake = System.IO.Ports.Handshake.RequestToSendXOnXOff
            ElseIf blnRtsCts Then
                newPort.Handshake = System.IO.Ports.Handshake.RequestToSend
            ElseIf blnXonXoff Then
                newPort.Handshake = System.IO.Ports.Handshake.XOnXOff
            Else
                newPort.Handshake = System.IO.Ports.Handshake.None
            End If
            newPort.DtrEnable = EnableDTROnOpen
            If Not blnRtsCts Then newPort.RtsEnable = EnableRTSOnOpen
            If InputBuffer > 0 Then newPort.ReadBufferSize = InputBuffer
            If OutputBuffer > 0 Then newPort.WriteBufferSize = OutputBuffer
            newPort.ReadTimeout = If(Delay > 0, Delay, 100)
            newPort.Encoding = encLatin1
            newPort.Open()
            ' A serial port opens with its buffers empty; a pseudo-terminal still holds what an
            ' earlier opening left unread, and that is dropped here.
            newPort.DiscardInBuffer()

            SyncLock accessLock
                comPort = newPort
                blnOpen = True
                blnXon = True
                lstHeldOutput.Clear()
            End SyncLock
            syncContext = SynchronizationContext.Current

            thrReader = New Thread(AddressOf ReadLoop)
            thrReader.IsBackground = True
            thrReader.Priority = Priority
            thrReader.Name = "ZylSerialPort reader " & newPort.PortName
            thrReader.Start(newPort)
        End Sub

        ''' <summary>
        ''' Stops the reading thread and closes the port. If a Received handler is still busy
        ''' (for example waiting for the UI thread), the thread closes the port when it returns.
        ''' </summary>
        Public Sub Close()
            Dim oldReader As Thread
            SyncLock accessLock
                If Not blnOpen Then Return
                blnOpen = False
                oldReader = thrReader
                thrReader = Nothing
                comPort = Nothing
            End SyncLock
            If oldReader IsNot Nothing AndAlso oldReader IsNot Thread.CurrentThread Then
                oldReader.Join(If(Delay > 0, Delay, 100) + 1000)
            End If
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub
#End Region

#Region "Send / Receive"
        ''' <summary>
        ''' Sends the text, one byte per character (ISO-8859-1). Returns False when the port is not
        ''' open. While SetXonXoff(False) is in force the bytes are held back.
        ''' </summary>
        Public Function SendASCIIString(ByVal text As String) As Boolean
            Dim bytData As Byte() = encLatin1.GetBytes(text)
            SyncLock accessLock
                If Not blnOpen Then Return False
                If Not blnXon Then
                    lstHeldOutput.AddRange(bytData)
                    Return True
                End If
                Return WriteBytes(bytData)
            End SyncLock
        End Function

        ''' <summary>
        ''' Drops the bytes received but not yet read.
        ''' </summary>
        Public Sub ClearInputBuffer()
            SyncLock accessLock
                If blnOpen Then comPort.DiscardInBuffer()
            End SyncLock
        End Sub

        ''' <summary>
        ''' Sets the XON/XOFF state of the sending side: False acts as if the device had sent XOFF
        ''' (sends are held back), True as if it had sent XON (held bytes go out, sending resumes).
        ''' Software flow control itself is the SoftwareFlowControl setting.
        ''' </summary>
        Public Sub SetXonXoff(ByVal state As Boolean)
            SyncLock accessLock
                blnXon = state
                If state AndAlso blnOpen AndAlso lstHeldOutput.Count > 0 Then
                    WriteBytes(lstHeldOutput.ToArray())
                End If
                If state Then lstHeldOutput.Clear()
            End SyncLock
        End Sub

        ' Called under accessLock with the port open.
        Private Function WriteBytes(ByVal bytData As Byte()) As Boolean
            Dim intTimeout As Integer = WriteTotalTimeoutConstant + WriteTotalTimeoutMultiplier * bytData.Length
            comPort.WriteTimeout = If(intTimeout > 0, intTimeout, System.IO.Ports.SerialPort.InfiniteTimeout)
            comPort.Write(bytData, 0, bytData.Length)
            Return True
        End Function

        Private Sub ReadLoop(ByVal state As Object)
            Dim myPort As System.IO.Ports.SerialPort = CType(state, System.IO.Ports.SerialPort)
            Dim bytRead(Math.Max(InputBuffer, 256) - 1) As Byte
            Try
                Do While IsCurrentPort(myPort)
                    Dim intCount As Integer
                    Try
                        intCount = myPort.Read(bytRead, 0, bytRead.Length)
                    Catch ex As TimeoutException
                        Continue Do
                    End Try
                    ' Nothing read without a timeout: the other end hung up.
                    If intCount <= 0 Then Throw New System.IO.IOException("the device hung up")
                    If IsCurrentPort(myPort) Then
                        Dim bytChunk(intCount - 1) As Byte
                        Array.Copy(bytRead, bytChunk, intCount)
                        RaiseReceived(New DataEventArgs(bytChunk))
                    End If
                Loop
            Catch ex As Exception
                ' The port is lost: from now on it counts as not connected.
                SyncLock accessLock
                    If blnOpen AndAlso comPort Is myPort Then
                        Console.Error.WriteLine("ZylSerialPort: reading " & myPort.PortName & " failed: " & ex.Message)
                        blnOpen = False
                        comPort = Nothing
                        thrReader = Nothing
                    End If
                End SyncLock
            Finally
                myPort.Close()
            End Try
        End Sub

        Private Function IsCurrentPort(ByVal myPort As System.IO.Ports.SerialPort) As Boolean
            SyncLock accessLock
                Return blnOpen AndAlso comPort Is myPort
            End SyncLock
        End Function

        ' A handler's exception is reported and does not end the reading thread.
        Private Sub RaiseReceived(ByVal e As DataEventArgs)
            Try
                If NeedSynchronization AndAlso syncContext IsNot Nothing Then
                    syncContext.Send(Sub(o) RaiseEvent Received(Me, e), Nothing)
                Else
                    RaiseEvent Received(Me, e)
                End If
            Catch ex As Exception
                Console.Error.WriteLine("ZylSerialPort: Received handler failed: " & ex.ToString())
            End Try
        End Sub
#End Region

    End Class

End Namespace
