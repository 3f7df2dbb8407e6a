Imports System.Text
Module UDPReceiver
    Dim m_UDPReceiver As UDPConnection
    Dim m_writestate As Boolean

    Public Sub StartRemoting()
        m_UDPReceiver = New UDPConnection(MainProg)
        m_UDPReceiver.StartConnection(49999, "")
        AddHandler m_UDPReceiver.NewMessage, AddressOf UpdateRemote
    End Sub

    Public Sub StopRemoting()
        m_UDPReceiver.StopConnection()
    End Sub

    ''' <summary>
    ''' Scans the decoded ASCII datagram and hands each text found between "(" and ")" to
    ''' CheckCommand; for "(A)(B)" it calls CheckCommand with "A" and then with "B".
    ''' </summary>
    Private Sub UpdateRemote(ByVal rbytes As Byte())
        Dim checkstr As String
        Dim strOut As String
        strOut = Encoding.ASCII.GetString(rbytes)
        checkstr = ""
        Dim c As Char
        For i As Short = 0 To strOut.Length - 1
            c = strOut.Substring(i, 1)
            ' The closing check runs before the append and the opening check after it, so neither
            ' parenthesis ends up in checkstr.
            If c = ")" Then
                CheckCommand(checkstr, "")
                checkstr = ""
                m_writestate = False
            End If
            If m_writestate = True Then
                checkstr = checkstr & c
            End If
            If c = "(" Then
                m_writestate = True
            End If
        Next
    End Sub

End Module
