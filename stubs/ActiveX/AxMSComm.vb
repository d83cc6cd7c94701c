' Stand-in for the Microsoft Comm ActiveX control (AxMSCommLib.AxMSComm), which cannot be had here.
' It moves bytes for real. Which device COMn is comes from the environment variable MSCOMM_COMn,
' else the appSettings key COMn of the program's .config, else /dev/ttyS(n-1). A device that
' System.IO.Ports cannot open as a serial port (such as a pty from socat) is used as a plain file,
' opened twice: the read thread and Output do not share a FileStream (whose one buffer is not safe
' for two threads: it can put a command on the line twice).
Imports System.ComponentModel
Imports System.IO
Imports System.IO.Ports
Imports System.Text
Imports System.Threading

Namespace AxMSCommLib
    Public Class AxMSComm
        Inherits Control
        Implements ISupportInitialize

        Private Shared ReadOnly Latin1 As Encoding = Encoding.GetEncoding(28591)
        Private ReadOnly mInBuffer As New StringBuilder
        Private mPort As SerialPort
        Private mStream As Stream
        Private mInStream As Stream
        Private mReader As Thread

        Public Property OcxState As AxHost.State
        Public Property CommPort As Short = 1
        Public Property Settings As String = "9600,N,8,1"
        Public Property Handshaking As Short
        ''' <summary>How many characters Input takes at most; 0 takes all.</summary>
        Public Property InputLen As Short

        Public Sub New()
            Visible = False
        End Sub

        Private Shared Function DevicePath(ByVal port As Short) As String
            Dim path As String = Environment.GetEnvironmentVariable("MSCOMM_COM" & port)
            If String.IsNullOrEmpty(path) Then path = Configuration.ConfigurationManager.AppSettings("COM" & port)
            If String.IsNullOrEmpty(path) Then path = "/dev/ttyS" & (port - 1)
            Return path
        End Function

        Public Property PortOpen As Boolean
            Get
                Return mStream IsNot Nothing
            End Get
            Set(ByVal value As Boolean)
                If value = PortOpen Then Return
                If value Then Open() Else Close()
            End Set
        End Property

        Private Sub Open()
            Dim path As String = DevicePath(CommPort)
            Dim parts() As String = Settings.Split(","c)
            Try
                mPort = New SerialPort(path, CInt(parts(0)), ParityOf(parts(1)), CInt(parts(2)), If(parts(3).Trim() = "2", StopBits.Two, StopBits.One))
                mPort.Handshake = CType(Handshaking, Handshake)
                mPort.Open()
                mStream = mPort.BaseStream
                mInStream = mStream
            Catch ex As Exception
                mPort = Nothing
                Try
                    mStream = New FileStream(path, FileMode.Open, FileAccess.Write, FileShare.ReadWrite, 1)
                    mInStream = New FileStream(path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite, 1)
                Catch
                    Err.Raise(8002, "MSComm", "Invalid port number")
                End Try
            End Try
            mReader = New Thread(AddressOf ReadLoop) With {.IsBackground = True}
            mReader.Start(mInStream)
        End Sub

        Private Shared Function ParityOf(ByVal letter As String) As Parity
            Select Case letter.Trim().ToUpperInvariant()
                Case "E" : Return Parity.Even
                Case "O" : Return Parity.Odd
                Case "M" : Return Parity.Mark
                Case "S" : Return Parity.Space
                Case Else : Return Parity.None
            End Select
        End Function

        Private Sub ReadLoop(ByVal stream As Object)
            Dim buf(1023) As Byte
            Try
                Do
                    Dim n As Integer = DirectCast(stream, Stream).Read(buf, 0, buf.Length)
                    If n <= 0 Then Thread.Sleep(20) : Continue Do
                    SyncLock mInBuffer
                        mInBuffer.Append(Latin1.GetString(buf, 0, n))
                    End SyncLock
                Loop
            Catch
                ' The port was closed.
            End Try
        End Sub

        Private Sub Close()
            Dim s As Stream = mStream
            mStream = Nothing
            If mPort IsNot Nothing Then mPort.Close() Else s.Close() : mInStream.Close()
            mPort = Nothing
            SyncLock mInBuffer
                mInBuffer.Length = 0
            End SyncLock
        End Sub

        ''' <summary>Takes received characters out of the buffer (InputLen at most, 0 for all).</summary>
        Public ReadOnly Property Input As Object
            Get
                SyncLock mInBuffer
                    Dim n As Integer = mInBuffer.Length
                    If InputLen > 0 Then n = Math.Min(n, InputLen)
                    Dim s As String = mInBuffer.ToString(0, n)
                    mInBuffer.Remove(0, n)
                    Return s
                End SyncLock
            End Get
        End Property

        Public WriteOnly Property Output As Object
            Set(ByVal value As Object)
                If mStream Is Nothing Then Err.Raise(8018, "MSComm", "Operation valid only when the port is open")
                Dim bytes() As Byte = Latin1.GetBytes(CStr(value))
                mStream.Write(bytes, 0, bytes.Length)
                mStream.Flush()
            End Set
        End Property

        ''' <summary>Characters waiting in the receive buffer.</summary>
        Public ReadOnly Property InBufferCount As Short
            Get
                SyncLock mInBuffer
                    Return CShort(Math.Min(mInBuffer.Length, Short.MaxValue))
                End SyncLock
            End Get
        End Property

        ''' <summary>Output is written through at once, so nothing waits to be sent.</summary>
        Public ReadOnly Property OutBufferCount As Short

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
