Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' TCP side of the remote commands: listens on TCPPort on every address and takes the same
''' "(PBRemoting,...)" frames as the UDP listener, handing each to RemoteCommands.CheckCommand
''' on the UI thread with the client's id ("ip:port"). SendToClient answers a client by that id.
''' </summary>
Module TCPServer
    Public TCPPort As Integer = 49999
    Private m_Listener As TcpListener
    Private m_UI As Form
    Private ReadOnly m_Clients As New Dictionary(Of String, TcpSock.TcpSock)

    Public Sub Start_TCP_Server()
        Stop_TCP_Server()
        ' Default form instances belong to their thread, so the UI's MainProg is kept here.
        m_UI = MainProg
        Try
            m_Listener = New TcpListener(IPAddress.Any, TCPPort)
            m_Listener.Start()
            Dim t As New Threading.Thread(AddressOf AcceptLoop) With {.IsBackground = True}
            t.Start(m_Listener)
        Catch ex As Exception
            m_Listener = Nothing
        End Try
    End Sub

    Public Sub Stop_TCP_Server()
        If m_Listener IsNot Nothing Then m_Listener.Stop()
        m_Listener = Nothing
        SyncLock m_Clients
            For Each c In m_Clients.Values
                Try : c.tcpSock.Close()
                Catch : End Try
            Next
            m_Clients.Clear()
        End SyncLock
    End Sub

    Public Function SendToClient(ByVal tcpId As String, ByVal text As String) As Boolean
        Dim c As TcpSock.TcpSock = Nothing
        SyncLock m_Clients
            If Not m_Clients.TryGetValue(tcpId, c) Then Return False
        End SyncLock
        Try
            Return c.Send(text) > 0
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Sub AcceptLoop(ByVal listener As Object)
        Try
            Do
                Dim sock As New TcpSock.TcpSock(CType(listener, TcpListener).AcceptSocket())
                Dim id As String = sock.tcpClientIP.ToString & ":" & sock.tcpClientPort
                SyncLock m_Clients
                    m_Clients(id) = sock
                End SyncLock
                Dim t As New Threading.Thread(Sub() ReceiveLoop(id, sock)) With {.IsBackground = True}
                t.Start()
            Loop
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ReceiveLoop(ByVal id As String, ByVal sock As TcpSock.TcpSock)
        Dim frame As String = Nothing
        Try
            Do
                ' Poll waits for data; readable with nothing available means the client closed.
                If Not sock.tcpSock.Poll(1000000, SelectMode.SelectRead) Then Continue Do
                Dim text As String = ""
                If sock.tcpSock.Available = 0 OrElse sock.Recv(text) = 0 Then Exit Do
                For Each c As Char In text
                    If c = ")"c AndAlso frame IsNot Nothing Then
                        Dim cmd As String = frame
                        m_UI.BeginInvoke(Sub() CheckCommand(cmd, id))
                        frame = Nothing
                    ElseIf c = "("c Then
                        frame = ""
                    ElseIf frame IsNot Nothing Then
                        frame &= c
                    End If
                Next
            Loop
        Catch ex As Exception
        End Try
        SyncLock m_Clients
            If m_Clients.ContainsKey(id) AndAlso m_Clients(id) Is sock Then m_Clients.Remove(id)
        End SyncLock
        Try : sock.tcpSock.Close()
        Catch : End Try
    End Sub

End Module
