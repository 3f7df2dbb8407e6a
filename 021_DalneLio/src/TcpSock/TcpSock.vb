' Wraps one connected socket and records the peer's address and port when constructed. It
' exchanges ASCII text or raw bytes, and each receive reads only what is already available.
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Namespace TcpSock
Public Class TcpSock

  Private tcpByte As Integer = 0
  ''' <summary>
  ''' Upper bound 1024 gives 1025 bytes, which caps each text read.
  ''' </summary>
  Private tcpRecv(1024) As Byte

  Public tcpClientIP As System.Net.IPAddress
  Public tcpClientPort As Integer
  Private ipend As System.Net.IPEndPoint = Nothing

  Public tcpSock As System.Net.Sockets.Socket

  '#### TCP Socket ####
  Public Sub New(ByVal newsocket As Socket)

    tcpSock = newsocket
    ipend = tcpSock.RemoteEndPoint
    tcpClientIP = ipend.Address
    tcpClientPort = ipend.Port
  End Sub

  Public Function Recv(ByRef tcpRead As String) As Integer

    '소켓의 버퍼에서 읽을 수 있는 바이트 수에 따라(tcpByte)
    tcpByte = tcpSock.Available
    '넘치면 버퍼 크기로 제한함.
    If tcpByte > tcpRecv.Length Then tcpByte = tcpRecv.Length
    Try
      '실제로 읽음
      tcpByte = tcpSock.Receive(tcpRecv, 0, tcpByte, SocketFlags.Partial)
    Catch
      ' A receive failure returns 0, the same as reading nothing.
      Return 0
    End Try

    '읽은 바이트 수가 메세지의 길이임
    tcpRead = Encoding.ASCII.GetString(tcpRecv, 0, tcpByte)

    Return tcpRead.Length

  End Function

  Public Function RecvBytes(ByRef RBytes() As Byte) As Integer
    tcpByte = tcpSock.Available
    ' With nothing available the bounds are 0 To -1, which gives an empty array and a return of 0.
    ReDim RBytes(0 To tcpByte - 1)
    Try
      tcpSock.Receive(RBytes, 0, tcpByte, SocketFlags.Partial)
    Catch
      Return 0
    End Try
    Return RBytes.Length
  End Function

  Public Function Send(ByVal tcpWrite As String) As Integer
    ' ASCII encoding turns characters outside 0–127 into '?'.
    Return tcpSock.Send(Encoding.ASCII.GetBytes(tcpWrite))
  End Function

  Public Function SendBytes(ByVal sbytes() As Byte) As Integer
    Return tcpSock.Send(sbytes)
  End Function

End Class
End Namespace
