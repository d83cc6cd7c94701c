Option Strict On

Imports System.Net.Sockets
Imports System.Text

Public Class Pop3Util
    Implements IDisposable

    Private m_server As String
    Private m_port As String
    Private m_NS As NetworkStream
    Private m_Client As TcpClient
    Private m_Delay As Integer

    Public Sub New(ByVal server As String, ByVal port As Integer, ByVal delay As Integer)

        ' m_Delay must be set before the greeting is read, because the wait loop compares against
        ' it.
        Try
            ' Create the Client
            m_Client = New TcpClient()

            ' Connect to Server
            m_Client.Connect(server, port)

            ' Create the network Stream
            m_NS = m_Client.GetStream()

            ' Set the timeout delay
            m_Delay = delay

            ' Check response from Server
            If GetResponse().Trim().Substring(0, 3) <> "+OK" Then

                ' Connection Failed
                Throw New Exception("Connection Failed")

            End If

        Catch ex As SocketException

            MsgBox(ex.Message + vbCrLf + vbCrLf + ex.ToString(), MsgBoxStyle.Exclamation, "Socket Exception!")

            Dispose()

            Throw New Exception("Connection Failed", ex)

        Catch ex As Exception

            ' This also catches the greeting check's own failure, so every cause shows a message
            ' box first.
            MsgBox(ex.Message + vbCrLf + vbCrLf + ex.ToString(), MsgBoxStyle.Exclamation, "Exception!")

            Dispose()

            Throw New Exception("Connection Failed", ex)

        End Try


    End Sub


    Private Function GetResponse() As String

        Return GetResponse(False)

    End Function

    Private Function GetResponse(ByVal multiLine As Boolean) As String

        Dim Response As String = ""
        Dim buffer(4096) As Byte
        Dim size As Integer
        Dim StartTime As DateTime
        Dim delimiter As String

        ' Set the start time
        StartTime = Now

        ' Set the Delimiter
        If multiLine Then
            ' A multi-line reply counts as complete only once a line holding a single dot has
            ' been received.
            delimiter = vbCrLf & "." & vbCrLf
        Else
            delimiter = vbCrLf
        End If

        ' Wait until the delimiter has arrived or no data has come for m_Delay milliseconds, since
        ' the timer restarts after each block. The text gathered so far is returned either way.
        Do
            While m_NS.DataAvailable
                StartTime = Now ' Reset the start time

                ' Read a Block
                size = m_NS.Read(buffer, 0, 4096)

                ' Convert bytes to string and add to response
                Response &= New String(System.Text.Encoding.ASCII.GetChars(buffer, 0, size))
            End While
        Loop Until (Response.IndexOf(delimiter) >= 0) Or (Now.Subtract(StartTime).TotalMilliseconds > m_Delay)

        If Response.IndexOf(delimiter) < 0 Then
            Return Response
        Else
            Return Response
        End If


    End Function

    Public Function SendCommand(ByVal command As String) As String

        Return SendCommand(command, False)

    End Function

    ''' <summary>
    ''' The command is sent exactly as given, so the caller must add the CRLF that POP3 expects.
    ''' </summary>
    Public Function SendCommand(ByVal command As String, ByVal multiLine As Boolean) As String

        ' Convert String to Bytes
        Dim buffer() As Byte = System.Text.Encoding.ASCII.GetBytes(command)

        ' Send Command
        m_NS.Write(buffer, 0, buffer.GetLength(0))

        ' Check response from Server
        Return GetResponse(multiLine)

    End Function

    Public Sub Dispose() Implements IDisposable.Dispose

        ' Check to see if Network Stream is available
        If Not m_NS Is Nothing Then

            ' Close the Network Stream
            m_NS.Close()
        End If

        ' Check to see if the Client is available
        If Not m_Client Is Nothing Then

            ' Close the Client
            m_Client.Close()

        End If

    End Sub

End Class
