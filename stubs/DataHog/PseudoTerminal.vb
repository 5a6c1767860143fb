' Stands in for the DataHog's serial cable: a pseudo-terminal (through libc) whose other end is
' linked in /dev under a serial port name the program lists, such as /dev/ttyUSB9.
Imports System.Runtime.InteropServices

Public Class PseudoTerminal
    Implements IDisposable

    <StructLayout(LayoutKind.Sequential)>
    Private Structure PollFd
        Public fd As Integer
        Public events As Short
        Public revents As Short
    End Structure

    Private Const O_RDWR As Integer = 2
    Private Const O_NOCTTY As Integer = &H100
    Private Const O_NONBLOCK As Integer = &H800
    Private Const F_GETFL As Integer = 3
    Private Const F_SETFL As Integer = 4
    Private Const TCSANOW As Integer = 0
    Private Const POLLIN As Short = 1
    Private Const POLLHUP As Short = &H10
    Private Const EAGAIN As Integer = 11

    <DllImport("libc", SetLastError:=True)> Private Shared Function posix_openpt(ByVal flags As Integer) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Shared Function grantpt(ByVal fd As Integer) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Shared Function unlockpt(ByVal fd As Integer) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Shared Function ptsname(ByVal fd As Integer) As IntPtr
    End Function
    <DllImport("libc", SetLastError:=True)> Private Shared Function tcgetattr(ByVal fd As Integer, ByVal termios As Byte()) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Shared Function tcsetattr(ByVal fd As Integer, ByVal action As Integer, ByVal termios As Byte()) As Integer
    End Function
    <DllImport("libc")> Private Shared Sub cfmakeraw(ByVal termios As Byte())
    End Sub
    <DllImport("libc", SetLastError:=True)> Private Shared Function open(ByVal path As String, ByVal flags As Integer) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Shared Function close(ByVal fd As Integer) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Shared Function fcntl(ByVal fd As Integer, ByVal cmd As Integer, ByVal arg As Integer) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Shared Function poll(ByVal fds As PollFd(), ByVal nfds As UIntPtr, ByVal timeout As Integer) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Shared Function read(ByVal fd As Integer, ByVal buf As Byte(), ByVal count As UIntPtr) As IntPtr
    End Function
    <DllImport("libc", SetLastError:=True)> Private Shared Function write(ByVal fd As Integer, ByVal buf As Byte(), ByVal count As UIntPtr) As IntPtr
    End Function
    <DllImport("libc", SetLastError:=True)> Private Shared Function symlink(ByVal target As String, ByVal linkpath As String) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Shared Function unlink(ByVal path As String) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Shared Function readlink(ByVal path As String, ByVal buf As Byte(), ByVal size As UIntPtr) As IntPtr
    End Function

    Private intMaster As Integer = -1
    Private strLinkPath As String = ""

    ''' <summary>The pseudo-terminal the program opens, such as /dev/pts/3.</summary>
    Public ReadOnly Property SlavePath As String

    ''' <summary>
    ''' Creates the pseudo-terminal in raw mode and links its other end at linkPath, replacing
    ''' a link left there by an earlier run but never a real device.
    ''' </summary>
    Public Sub New(ByVal linkPath As String)
        intMaster = posix_openpt(O_RDWR Or O_NOCTTY)
        If intMaster < 0 Then Throw New InvalidOperationException("posix_openpt failed, errno " & Marshal.GetLastWin32Error())
        If grantpt(intMaster) <> 0 OrElse unlockpt(intMaster) <> 0 Then
            Throw New InvalidOperationException("grantpt/unlockpt failed, errno " & Marshal.GetLastWin32Error())
        End If
        SlavePath = Marshal.PtrToStringAnsi(ptsname(intMaster))

        ' Raw mode: no echo, no line editing, no character translation.
        Dim bytTermios(255) As Byte
        If tcgetattr(intMaster, bytTermios) = 0 Then
            cfmakeraw(bytTermios)
            tcsetattr(intMaster, TCSANOW, bytTermios)
        End If
        fcntl(intMaster, F_SETFL, fcntl(intMaster, F_GETFL, 0) Or O_NONBLOCK)

        ' Opening and closing the other end once makes the master report a hang-up until the
        ' program opens it, which is how IsConnected tells.
        Dim intSlave As Integer = open(SlavePath, O_RDWR Or O_NOCTTY)
        If intSlave >= 0 Then close(intSlave)

        If IsSymbolicLink(linkPath) Then
            unlink(linkPath)
        ElseIf IO.File.Exists(linkPath) OrElse IO.Directory.Exists(linkPath) Then
            Throw New InvalidOperationException(linkPath & " exists and is not a link: choose another name")
        End If
        If symlink(SlavePath, linkPath) <> 0 Then
            Throw New InvalidOperationException("cannot link " & linkPath & " (errno " & Marshal.GetLastWin32Error() & "): run as root or choose another name")
        End If
        strLinkPath = linkPath
    End Sub

    Private Shared Function IsSymbolicLink(ByVal path As String) As Boolean
        Return LinkTarget(path) IsNot Nothing
    End Function

    ''' <summary>Where the link at path points, or Nothing if path is not a link.</summary>
    Private Shared Function LinkTarget(ByVal path As String) As String
        Dim bytBuffer(1023) As Byte
        Dim lngLength As Long = readlink(path, bytBuffer, New UIntPtr(CUInt(bytBuffer.Length))).ToInt64()
        If lngLength < 0 Then Return Nothing
        Return Text.Encoding.UTF8.GetString(bytBuffer, 0, CInt(lngLength))
    End Function

    ''' <summary>True while some process has the other end open.</summary>
    Public Function IsConnected() As Boolean
        Dim fds() As PollFd = {New PollFd With {.fd = intMaster, .events = POLLIN}}
        poll(fds, New UIntPtr(1UI), 0)
        Return (fds(0).revents And POLLHUP) = 0
    End Function

    ''' <summary>
    ''' The bytes the program sent, waiting up to timeoutMs for the first; an empty array if none.
    ''' </summary>
    Public Function ReadAvailable(ByVal timeoutMs As Integer) As Byte()
        Dim fds() As PollFd = {New PollFd With {.fd = intMaster, .events = POLLIN}}
        If poll(fds, New UIntPtr(1UI), timeoutMs) <= 0 Then Return New Byte() {}
        If (fds(0).revents And POLLHUP) <> 0 Then
            ' Nobody has the port open: poll returns at once, so wait here instead.
            Threading.Thread.Sleep(timeoutMs)
            Return New Byte() {}
        End If
        Dim bytBuffer(4095) As Byte
        Dim intCount As Integer = CInt(read(intMaster, bytBuffer, New UIntPtr(CUInt(bytBuffer.Length))).ToInt64())
        If intCount <= 0 Then Return New Byte() {}
        ReDim Preserve bytBuffer(intCount - 1)
        Return bytBuffer
    End Function

    ''' <summary>
    ''' Writes all the bytes, waiting while the program's input queue is full. Returns False if the
    ''' port is closed before they are all written (the rest is lost, as on a cable nobody reads).
    ''' </summary>
    Public Function Write(ByVal bytData As Byte()) As Boolean
        Dim intDone As Integer = 0
        Do While intDone < bytData.Length
            If Not IsConnected() Then Return False
            Dim bytRest(bytData.Length - intDone - 1) As Byte
            Array.Copy(bytData, intDone, bytRest, 0, bytRest.Length)
            Dim intCount As Integer = CInt(write(intMaster, bytRest, New UIntPtr(CUInt(bytRest.Length))).ToInt64())
            If intCount > 0 Then
                intDone += intCount
            ElseIf Marshal.GetLastWin32Error() = EAGAIN Then
                Threading.Thread.Sleep(10)
            Else
                Return False
            End If
        Loop
        Return True
    End Function

    ''' <summary>Closes the pseudo-terminal and removes the link, unless another run has taken it.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If strLinkPath <> "" Then
            If LinkTarget(strLinkPath) = SlavePath Then unlink(strLinkPath)
            strLinkPath = ""
        End If
        If intMaster >= 0 Then
            close(intMaster)
            intMaster = -1
        End If
    End Sub

End Class
