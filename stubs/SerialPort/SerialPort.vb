' Stand-in for System.IO.Ports.SerialPort, off Windows: Mono's SerialPort never raises DataReceived
' and its Open fails on a pseudo-terminal. Declared under the same full name in SCADA's own sources,
' it takes the place of System's. Open opens the named device as a byte stream through libc; a
' background reader keeps what arrives and raises DataReceived on its own thread, as the real one
' does. Only the members SCADA calls are here; line settings are kept but a pty has no use for them.
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Threading

Namespace Global.System.IO.Ports

    Public Class SerialPort
        Private Const O_RDWR As Integer = 2
        Private Const O_NOCTTY As Integer = &H100
        Private Const O_NONBLOCK As Integer = &H800

        <DllImport("libc", SetLastError:=True)>
        Private Shared Function open(ByVal path As String, ByVal flags As Integer) As Integer
        End Function

        <DllImport("libc", SetLastError:=True)>
        Private Shared Function read(ByVal fd As Integer, ByVal buffer() As Byte, ByVal count As IntPtr) As IntPtr
        End Function

        <DllImport("libc", SetLastError:=True)>
        Private Shared Function write(ByVal fd As Integer, ByVal buffer() As Byte, ByVal count As IntPtr) As IntPtr
        End Function

        <DllImport("libc", EntryPoint:="close")>
        Private Shared Function closeFd(ByVal fd As Integer) As Integer
        End Function

        Private ReadOnly received As New List(Of Byte)
        Private fd As Integer = -1

        Public Event DataReceived As SerialDataReceivedEventHandler

        Public Property PortName As String = "COM1"
        Public Property BaudRate As Integer = 9600
        Public Property DataBits As Integer = 8
        Public Property Parity As Parity = Parity.None
        Public Property StopBits As StopBits = StopBits.One

        Public ReadOnly Property IsOpen As Boolean
            Get
                Return fd >= 0
            End Get
        End Property

        Public ReadOnly Property BytesToRead As Integer
            Get
                SyncLock received
                    Return received.Count
                End SyncLock
            End Get
        End Property

        Public Sub Open()
            If IsOpen Then Throw New InvalidOperationException("The port is already open.")
            Dim handle As Integer = open(PortName, O_RDWR Or O_NOCTTY Or O_NONBLOCK)
            If handle < 0 Then Throw New IOException("The port '" & PortName & "' does not exist.")
            fd = handle
            DiscardInBuffer()
            Dim reader As New Thread(AddressOf ReadLoop) With {.IsBackground = True, .Name = "SerialPort " & PortName}
            reader.Start(handle)
        End Sub

        ''' <summary>
        ''' Closes at once; the reader sees it and closes the device itself, so a Close called while
        ''' DataReceived is being handled does not wait for that handler.
        ''' </summary>
        Public Sub Close()
            fd = -1
        End Sub

        Public Sub Write(ByVal buffer() As Byte, ByVal offset As Integer, ByVal count As Integer)
            If Not IsOpen Then Throw New InvalidOperationException("The port is closed.")
            Dim data(count - 1) As Byte
            Array.Copy(buffer, offset, data, 0, count)
            Dim done As Integer = 0
            While done < count
                Dim rest(count - done - 1) As Byte
                Array.Copy(data, done, rest, 0, rest.Length)
                Dim n As Integer = CInt(write(fd, rest, New IntPtr(rest.Length)))
                If n < 0 Then
                    If Marshal.GetLastWin32Error() <> 11 Then Throw New IOException("Write to " & PortName & " failed.")
                    Thread.Sleep(1)
                Else
                    done += n
                End If
            End While
        End Sub

        ''' <summary>Takes one byte, waiting for it while none has arrived.</summary>
        Public Function ReadByte() As Integer
            Dim one(0) As Byte
            Read(one, 0, 1)
            Return one(0)
        End Function

        ''' <summary>Takes up to count bytes that have arrived, waiting for the first one.</summary>
        Public Function Read(ByVal buffer() As Byte, ByVal offset As Integer, ByVal count As Integer) As Integer
            Do
                SyncLock received
                    If received.Count > 0 Then
                        Dim n As Integer = Math.Min(count, received.Count)
                        received.CopyTo(0, buffer, offset, n)
                        received.RemoveRange(0, n)
                        Return n
                    End If
                End SyncLock
                If Not IsOpen Then Throw New InvalidOperationException("The port is closed.")
                Thread.Sleep(1)
            Loop
        End Function

        Public Sub DiscardInBuffer()
            SyncLock received
                received.Clear()
            End SyncLock
        End Sub

        Private Sub ReadLoop(ByVal device As Object)
            Dim handle As Integer = CInt(device)
            Dim chunk(4095) As Byte
            Dim args As SerialDataReceivedEventArgs = CType(Activator.CreateInstance(GetType(SerialDataReceivedEventArgs), BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public, Nothing, New Object() {SerialData.Chars}, Nothing), SerialDataReceivedEventArgs)
            While fd = handle
                Dim n As Integer = CInt(read(handle, chunk, New IntPtr(chunk.Length)))
                If n > 0 Then
                    SyncLock received
                        received.AddRange(chunk.Take(n))
                    End SyncLock
                    RaiseEvent DataReceived(Me, args)
                Else
                    Thread.Sleep(5)
                End If
            End While
            closeFd(handle)
        End Sub
    End Class
End Namespace
