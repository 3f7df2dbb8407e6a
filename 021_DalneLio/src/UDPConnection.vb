Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Net.Sockets
Imports System.Threading


Public Class UDPConnection
    Private m_UDPClient As UdpClient = Nothing
    Private m_UDPServer As UdpClient = Nothing
    Private m_GLOIP As IPAddress
    Private m_GLOInputPORT As Integer
    Private m_GLOOutputPORT As Integer
    Private m_RemoteIpEndPoint As New IPEndPoint(IPAddress.Any, 0)
    Private m_OutputByteQue As Queue = Queue.Synchronized(New Queue())
    Public State As String = "Stopped"
    ' Handle Synchronization
    Private m_sync As System.ComponentModel.ISynchronizeInvoke
    ' Status information about the UDP connection
    Public Event StatusInfo As Action(Of String)
    ' New Data arrived
    Public Event NewMessage As Action(Of Byte())

    ' =====================================================================
    '  Rais the event in the GUI thread context
    ' =====================================================================
    Private Sub RaiseStatusEvent(ByVal Info As String)
        If m_sync Is Nothing OrElse m_sync.InvokeRequired = False Then
            ' We can call the event directly
            RaiseEvent StatusInfo(Info)
        ElseIf Not (StatusInfoEvent Is Nothing) Then
            ' Service function must be called in the GUI thread context
            Dim Args(0) As Object
            Args(0) = Info
            Try
                m_sync.Invoke(StatusInfoEvent, Args)
            Catch
            End Try
        End If
    End Sub

    Private Sub RaiseNewMessageEvent(ByVal Bytes As Byte())
        If m_sync Is Nothing OrElse m_sync.InvokeRequired = False Then
            ' We can call the event directly
            RaiseEvent NewMessage(Bytes)
        ElseIf Not (NewMessageEvent Is Nothing) Then
            ' Service function must be called in the GUI thread context
            Dim Args(0) As Object
            Args(0) = Bytes
            Try
                m_sync.Invoke(NewMessageEvent, Args)
            Catch
            End Try
        End If
    End Sub

    ' ============================================================================
    '   Object constructor. Obtain a reference to the calling thread so it 
    '   can be used later on for thread synchronization
    ' ============================================================================
    Sub New(ByVal sync As ComponentModel.ISynchronizeInvoke)
        m_sync = sync
    End Sub


    ' ======================================================================================
    ' Signals the UDP receiver thread to stop
    ' ======================================================================================
    Sub StopConnection()
        SyncLock Me
            m_StopUDPConnection = True
        End SyncLock
    End Sub

    Sub UDPSendBytes(ByVal bytes As Byte())
        SyncLock Me
            ' Add a new command to the UDP command queue
            m_OutputByteQue.Enqueue(bytes)
        End SyncLock
    End Sub

    Sub SetConnection(ByVal InputPort As Integer, ByVal OutputPort As Integer)
        m_GLOInputPORT = InputPort
        m_GLOOutputPORT = OutputPort
    End Sub


    ' ======================================================================================
    Sub StartConnection(ByVal InputPort As Integer, ByVal OutputPort As Integer, ByVal IP As String, Optional ByVal connectionID As String = "")
        Try
            ' Create the UDP Input Listener
            m_UDPClient = New UdpClient(InputPort)
            m_GLOInputPORT = InputPort
            m_GLOIP = IPAddress.Parse(IP)

            m_UDPServer = New UdpClient
            m_UDPServer.Connect(m_GLOIP.ToString, OutputPort)
            m_GLOOutputPORT = OutputPort

            ' Create a new thread for receiving incoming UDP Messages
            m_UDPReceiveThread = New Thread(AddressOf UDPReceiver)
            m_UDPReceiveThread.Name = "UDPReceiverThread on InputPort " & InputPort.ToString & " and OutputPort " & OutputPort.ToString
            m_UDPReceiveThread.Start()
            State = "Started"
            RaiseStatusEvent("UDPReceiver started on InputPort " & InputPort.ToString & " and OutputPort " & OutputPort.ToString)
        Catch ex As Exception
            State = "Stopped"
            RaiseStatusEvent("UDPReceiver failed to start on InputPort " & InputPort.ToString & " and OutputPort " & OutputPort.ToString)
        End Try
    End Sub

    ' ======================================================================================
    Sub StartConnection(ByVal InputPort As Integer, Optional ByVal connectionID As String = "")
        Try
            ' Create the UDP Input Listener
            m_UDPClient = New UdpClient(InputPort)
            m_GLOInputPORT = InputPort

            ' Create a new thread for receiving incoming UDP Messages
            m_UDPReceiveThread = New Thread(AddressOf UDPReceiver)
            m_UDPReceiveThread.Name = "UDPReceiverThread on InputPort " & InputPort.ToString
            m_UDPReceiveThread.Start()
            State = "Started"
            RaiseStatusEvent("UDPReceiver started on InputPort " & InputPort.ToString)
        Catch ex As Exception
            State = "Stopped"
            RaiseStatusEvent("UDPReceiver failed to start on InputPort " & InputPort.ToString)
        End Try
    End Sub

    Sub RestartConnection()
        ' Is this the first time ?
        If m_UDPReceiveThread Is Nothing Then

            Try
                ' Create the UDP Input Listener
                m_UDPClient = New UdpClient(m_GLOInputPORT)
                If m_GLOIP IsNot Nothing Then
                    m_UDPServer = New UdpClient
                    m_UDPServer.Connect(m_GLOIP.ToString, m_GLOOutputPORT)
                End If
                ' Create a new thread for receiving incoming UDP Messages
                m_UDPReceiveThread = New Thread(AddressOf UDPReceiver)
                m_UDPReceiveThread.Name = "UDPReceiverThread on InputPort " & m_GLOInputPORT.ToString & " and OutputPort " & m_GLOOutputPORT.ToString
                m_UDPReceiveThread.Start()
                State = "Started"
                RaiseStatusEvent("UDPReceiver started on InputPort " & m_GLOInputPORT.ToString & " and OutputPort " & m_GLOOutputPORT.ToString)
            Catch ex As Exception
                State = "Stopped"
                RaiseStatusEvent("UDPReceiver failed to re-start on InputPort " & m_GLOInputPORT.ToString & " and OutputPort " & m_GLOOutputPORT.ToString)
            End Try
        Else
            RaiseStatusEvent("UDPReceiver still running on InputPort " & m_GLOInputPORT.ToString & " and OutputPort " & m_GLOOutputPORT.ToString)
            State = "Started"
        End If
    End Sub

    ' ======================================================================================
    ' Function run by the Receive thread. This function just checks if any
    ' command should be sent and waits for messages 
    ' ======================================================================================
    Private Sub UDPReceiver()
        Dim ReceiveBytes As Byte()
        Dim BytesRead As Integer

        Do
            ' Is it time to stop?
            SyncLock Me
                If m_StopUDPConnection = True Then
                    m_StopUDPConnection = False
                    Exit Do
                End If
            End SyncLock

            Try

                ' Time to check for incoming messages...
                If m_UDPClient.Client.Poll(0, SelectMode.SelectRead) Then
                    ' OK we have a message
                    BytesRead = m_UDPClient.Available
                    ReDim ReceiveBytes(BytesRead - 1)

                    ' Receive UDP Message

                    Try
                        ReceiveBytes = m_UDPClient.Receive(m_RemoteIpEndPoint)
                    Catch
                    End Try


                    If ReceiveBytes.Length > 0 Then
                        RaiseNewMessageEvent(ReceiveBytes)
                    End If
                End If
            Catch ex As Exception
            End Try

            ' Send any command in the UDP command queue
            Do While m_OutputByteQue.Count > 0
                Try
                    Dim byteOut As Byte() = CType(m_OutputByteQue.Dequeue, Byte())

                    m_UDPServer.Send(byteOut, byteOut.Length)

                Catch
                End Try
            Loop

            Thread.Sleep(5)
        Loop

        If Not m_UDPClient Is Nothing Then
            m_UDPClient.Close()
            m_UDPClient = Nothing
        End If

        If Not m_UDPServer Is Nothing Then
            m_UDPServer.Close()
            m_UDPServer = Nothing
        End If

        SyncLock Me
            State = "Stopped"
        End SyncLock

        RaiseStatusEvent("UDPReceiver stopped on InputPort " & m_GLOInputPORT.ToString & " and OutputPort " & m_GLOOutputPORT.ToString)
        m_UDPReceiveThread = Nothing
    End Sub

    ' ======================================================================================
    Sub StartSingleConnection(ByVal InputPort As Integer, ByVal OutputPort As Integer, ByVal IP As String, Optional ByVal connectionID As String = "")
        Try
            m_GLOInputPORT = InputPort
            m_GLOIP = IPAddress.Parse(IP)
            m_GLOOutputPORT = OutputPort

            ' Create the UDP Input Listener
            m_UDPServer = New UdpClient(InputPort)
            m_UDPServer.Connect(m_GLOIP.ToString, OutputPort)

            ' Create a new thread for receiving incoming UDP Messages
            m_ThreadSingleReceive = New Thread(AddressOf UDPSingleReceiver)
            m_ThreadSingleReceive.Name = "UDPReceiverThread on InputPort " & InputPort.ToString & " and OutputPort " & OutputPort.ToString
            m_ThreadSingleReceive.Start()
            State = "Started"
            RaiseStatusEvent("UDPReceiver started on InputPort " & InputPort.ToString & " and OutputPort " & OutputPort.ToString)
        Catch ex As Exception
            State = "Stopped"
            RaiseStatusEvent("UDPReceiver failed to start on InputPort " & InputPort.ToString & " and OutputPort " & OutputPort.ToString)
        End Try
    End Sub

    Sub RestartSingleConnection()

        ' Is this the first time ?
        If m_ThreadSingleReceive Is Nothing Then

            Try
                ' Create the UDP Input Listener
                m_UDPServer = New UdpClient(m_GLOInputPORT)
                m_UDPServer.Connect(m_GLOIP.ToString, m_GLOOutputPORT)
                ' Create a new thread for receiving incoming UDP Messages
                m_ThreadSingleReceive = New Thread(AddressOf UDPSingleReceiver)
                m_ThreadSingleReceive.Name = "UDPReceiverThread on InputPort " & m_GLOInputPORT.ToString & " and OutputPort " & m_GLOOutputPORT.ToString
                m_ThreadSingleReceive.Start()
                State = "Started"
                RaiseStatusEvent("UDPReceiver started on InputPort " & m_GLOInputPORT.ToString & " and OutputPort " & m_GLOOutputPORT.ToString)
            Catch ex As Exception
                State = "Stopped"
                RaiseStatusEvent("UDPReceiver failed to re-start on InputPort " & m_GLOInputPORT.ToString & " and OutputPort " & m_GLOOutputPORT.ToString)
            End Try
        Else
            RaiseStatusEvent("UDPReceiver still running on InputPort " & m_GLOInputPORT.ToString & " and OutputPort " & m_GLOOutputPORT.ToString)
            State = "Started"
        End If
    End Sub

    Private Sub UDPSingleReceiver()
        Dim ReceiveBytes As Byte()
        Dim BytesRead As Integer

        Do
            ' Is it time to stop?
            SyncLock Me
                If m_StopUDPConnection = True Then
                    m_StopUDPConnection = False
                    Exit Do
                End If
            End SyncLock

            Try

                ' Time to check for incoming messages...
                If m_UDPServer.Client.Poll(0, SelectMode.SelectRead) Then
                    ' OK we have a message
                    BytesRead = m_UDPServer.Available
                    ReDim ReceiveBytes(BytesRead - 1)

                    ' Receive UDP Message

                    Try
                        ReceiveBytes = m_UDPServer.Receive(m_RemoteIpEndPoint)
                    Catch
                    End Try

                    If ReceiveBytes.Length > 0 Then
                        RaiseNewMessageEvent(ReceiveBytes)
                    End If
                End If
            Catch ex As Exception
            End Try

            ' Send any command in the UDP command queue
            Do While m_OutputByteQue.Count > 0
                Try
                    Dim byteOut As Byte() = CType(m_OutputByteQue.Dequeue, Byte())
                    m_UDPServer.Send(byteOut, byteOut.Length)
                Catch
                End Try
            Loop

            Thread.Sleep(5)
        Loop

        If Not m_UDPServer Is Nothing Then
            m_UDPServer.Close()
            m_UDPServer = Nothing
        End If

        SyncLock Me
            State = "Stopped"
        End SyncLock

        RaiseStatusEvent("UDPReceiver stopped on InputPort " & m_GLOInputPORT.ToString & " and OutputPort " & m_GLOOutputPORT.ToString)
        m_ThreadSingleReceive = Nothing
    End Sub


    Private m_UDPReceiveThread As Thread
    Private m_StopUDPConnection As Boolean
    Private m_ThreadSingleReceive As Thread
    Private m_GroupEP As IPEndPoint
    Private m_Groupadr As IPAddress
    Private m_InPort As Integer
    Private m_receivingUdpClient As New UdpClient

    Private m_ThreadReceive As Thread

    Sub StartConnectionMulticast(ByVal InputPort As Integer, ByVal IP As String, Optional ByVal connectionID As String = "", Optional ByVal ReUsePort As Boolean = False, Optional ByVal Adapter As String = "")
        Try

            If m_receivingUdpClient Is Nothing = False Then
                m_receivingUdpClient.Close()
            End If

            If ReUsePort = True Then
                ' experimental code to Make sure the port is reused
                m_InPort = InputPort

                m_receivingUdpClient = New UdpClient
                Dim EP As New IPEndPoint(IPAddress.Any, InputPort)
                m_receivingUdpClient.Client.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, True)
                m_receivingUdpClient.Client.Bind(EP)
                m_Groupadr = IPAddress.Parse(IP)
                m_GroupEP = New IPEndPoint(m_Groupadr, m_InPort)
            Else
                'added below line and else line to fix bug,allows reconnect after connection lost
                m_InPort = InputPort
                m_receivingUdpClient = New UdpClient(m_InPort)
                m_Groupadr = IPAddress.Parse(IP)
                m_GroupEP = New IPEndPoint(m_Groupadr, m_InPort)
            End If


            ' The group is joined on the named adapter's IPv4 address; with no name, or a name that
            ' no adapter has, the system chooses.
            Dim adapterAddress As IPAddress = Nothing
            For Each nic As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces()
                If Adapter <> "" AndAlso nic.Name = Adapter Then
                    For Each ua As UnicastIPAddressInformation In nic.GetIPProperties().UnicastAddresses
                        If ua.Address.AddressFamily = AddressFamily.InterNetwork Then adapterAddress = ua.Address
                    Next
                End If
            Next
            If adapterAddress Is Nothing Then
                m_receivingUdpClient.JoinMulticastGroup(m_Groupadr)
            Else
                m_receivingUdpClient.JoinMulticastGroup(m_Groupadr, adapterAddress)
            End If

            ' Create a new thread for receiving incoming UDP Messages
            m_ThreadReceive = New Thread(AddressOf ReceiveUDPMessages)
            m_ThreadReceive.Start()
            State = "Started"
            RaiseStatusEvent("UDPReceiver started on InputPort " & m_InPort.ToString)

        Catch ex As Exception
            State = "Stopped"
            RaiseStatusEvent("UDPReceiver failed to start on InputPort " & m_InPort.ToString)
        End Try
    End Sub

    Sub RestartMulticast()
        Try
            If m_receivingUdpClient Is Nothing = False Then
                m_receivingUdpClient.Close()
            End If
            m_receivingUdpClient = New UdpClient(m_InPort)
            m_GroupEP = New IPEndPoint(m_Groupadr, m_InPort)
            m_receivingUdpClient.JoinMulticastGroup(m_Groupadr)

            ' Create a new thread for receiving incoming UDP Messages
            m_ThreadReceive = New Thread(AddressOf ReceiveUDPMessages)
            m_ThreadReceive.Start()
            State = "Started"
            RaiseStatusEvent("UDPReceiver started on InputPort " & m_InPort.ToString)
        Catch
            State = "Stopped"
            RaiseStatusEvent("UDPReceiver failed to re-start on InputPort " & m_InPort.ToString)
        End Try
    End Sub

    Private Sub ReceiveUDPMessages()
        Do
            ' Is it time to stop?
            SyncLock Me
                If m_StopUDPConnection = True Then
                    m_StopUDPConnection = False

                    ' Drop Group
                    Try
                        m_receivingUdpClient.DropMulticastGroup(m_Groupadr)

                        ' Close UDP Client
                        m_receivingUdpClient.Close()
                        m_receivingUdpClient = Nothing
                        Exit Do
                    Catch ex As Exception
                        Exit Do
                    End Try

                End If
            End SyncLock

            ' OK it's not yet time - Receive UDP Message
            Try
                ' Make sure the Read doesn't block with a timeout
                m_receivingUdpClient.Client.ReceiveTimeout = 2000
                Dim ReceiveBytes As Byte() = m_receivingUdpClient.Receive(m_GroupEP)

                RaiseNewMessageEvent(ReceiveBytes)
                Thread.Sleep(5)
            Catch ex As Exception
            End Try
        Loop
        SyncLock Me
            State = "Stopped"
        End SyncLock

        RaiseStatusEvent("UDPReceiver stopped on InputPort " & m_InPort.ToString)
    End Sub
End Class
