Imports System.Net
Imports System.Net.Sockets
Imports System.IO
Imports System.text
Module UDPSender
    Dim m_GLOIP As IPAddress
    Dim m_GLOINTPORT As Int32
    Dim m_UDPClient As UDPClient = New UDPClient()
    Dim m_sendbytes As Byte()
    Dim m_message As String
    Dim m_PBMode As String = ""
    Dim m_strOS As String = "Unkown"
    Dim m_OSstr As eOS = eOS.Unkown
    Public strDiscSpace As String = "0 GB"

    Public ReadOnly Property strOS() As String
        Get
            Return m_strOS
        End Get
    End Property

    Public Property OSstr() As eOS
        Get
            Return m_OSstr
        End Get
        Set(ByVal value As eOS)
            ' Setting the enum also refreshes the display string read through strOS; any value
            ' outside the four named members falls to "Unkown".
            m_OSstr = value
            Select Case value
                Case eOS.Unkown
                    m_strOS = "Unkown"
                Case eOS.Win7
                    m_strOS = "Win7"
                Case eOS.Win81
                    m_strOS = "Win8.1"
                Case eOS.WinXP
                    m_strOS = "WinXP"
                Case Else
                    m_strOS = "Unkown"
            End Select
        End Set
    End Property
    Enum eOS
        WinXP
        Win7
        Win81
        Unkown
    End Enum

    ''' <summary>
    ''' Starts at load time, so the first status broadcast goes out only after more than three
    ''' seconds.
    ''' </summary>
    Dim m_lastUpdate As DateTime = Now
    Dim _out1 As String = ""
    Dim _out2 As String = ""
    Dim _out3 As String = ""
    Dim _out4 As String = ""
    Dim _outMode As String = ""

    Public Sub UDPSendStatus()
        ' Builds and sends at most once every three seconds however often it is called; the
        ' timestamp is reset before the work.
        If Now > m_lastUpdate.AddSeconds(3) Then
            m_lastUpdate = Now
            m_PBMode = GetCurrentPBMode()
            strDiscSpace = DriveSpace.ToString(Globalization.CultureInfo.InvariantCulture) & " GB"

            Dim adapters = Microsoft.DirectX.Direct3D.Manager.Adapters
            ' Only the first Direct3D adapter is used; parentheses and commas in its name are
            ' replaced because the message is framed by "(" and ")" and split on commas, and a
            ' stray ")" would end the command early in a parser like UpdateRemote.
            Dim adapter As Microsoft.DirectX.Direct3D.AdapterDetails = adapters(0)
            Dim aInfo As Microsoft.DirectX.Direct3D.AdapterInformation = adapter.Information
            Dim gpuName As String = aInfo.Description
            gpuName = gpuName.Replace("(", "[")
            gpuName = gpuName.Replace(")", "]")
            gpuName = gpuName.Replace(",", " ")
            Dim macadd1 As String = FormatMacAddress(MacAddress1)
            Dim macadd2 As String = FormatMacAddress(MacAddress2)
            Dim macadd3 As String = FormatMacAddress(MacAddress3)
            Dim macadd4 As String = FormatMacAddress(MacAddress4)
            Dim macadd5 As String = FormatMacAddress(MacAddress5)
            Dim macadd6 As String = FormatMacAddress(MacAddress6)
            Dim macadd7 As String = FormatMacAddress(MacAddress7)
            Dim macadd8 As String = FormatMacAddress(MacAddress8)
            ' On WinXP the two output values come from GetOutputInfo, otherwise from Nvidia; the
            ' output mode always comes from GetOutputInfo.
            If OSstr = eOS.WinXP Then
                _out1 = GetOutputInfo.Out1
                _out2 = GetOutputInfo.Out2
            Else
                _out1 = Nvidia.Out1Res
                _out2 = Nvidia.Out2Res
            End If
            _outMode = GetOutputInfo.OutMode
            ' Fields are comma-separated in a fixed order that the reader must match; each
            ' IPaddressN contributes only its first element.
            m_message = "(PBRemoting," & DNSHostName & "," & IPaddress1(0) & "," & macadd1 & "," & IPaddress2(0) & "," & macadd2 & "," & _out1 & "," & _out2 & "," & Nvidia.Out2Enabled & "," & m_PBMode & "," & gpuName & "," & FTPServerStarted() & "," & strOS & "," & strDiscSpace & "," & MainProg.Revision & "," & IPaddress3(0) & "," & macadd3 & "," & IPaddress4(0) & "," & macadd4 & "," & IPaddress5(0) & "," & macadd5 & "," & IPaddress6(0) & "," & macadd6 & "," & IPaddress7(0) & "," & macadd7 & "," & IPaddress8(0) & "," & macadd8 & "," & _out3 & "," & _out4 & "," & _outMode & ")"
            ' Sent to port 49998, while StartRemoting listens on 49999.
            UDPSend(m_message, 49998)

        End If
    End Sub

    Private Function FormatMacAddress(ByVal iMacAddress As String) As String
        Dim Result As String = ""
        ' Accepts only 12-character strings, e.g. "001A2B3C4D5E" becomes "00-1A-2B-3C-4D-5E";
        ' Nothing or any other length yields an empty string.
        If Not iMacAddress Is Nothing AndAlso iMacAddress.Length = 12 Then
            Result = iMacAddress(0) & iMacAddress(1) & "-" & iMacAddress(2) & iMacAddress(3) & "-" _
                     & iMacAddress(4) & iMacAddress(5) & "-" & iMacAddress(6) & iMacAddress(7) & "-" _
                     & iMacAddress(8) & iMacAddress(9) & "-" & iMacAddress(10) & iMacAddress(11)
        End If
        Return Result
    End Function
    Public Sub UDPSend(ByVal message As String, ByVal port As Integer)
        m_GLOIP = IPAddress.Parse("255.255.255.255")
        m_GLOINTPORT = port
        m_sendbytes = Encoding.ASCII.GetBytes(message)
        m_UDPClient.Connect(m_GLOIP, m_GLOINTPORT)
        m_UDPClient.Send(m_sendbytes, m_sendbytes.Length)
    End Sub
    Public Function FTPServerStarted() As Boolean
        Dim datareader As StreamReader = Nothing
        Dim _FTPServerStarted As Boolean = False
        Try
            ' The file's first line, read as UTF-16, must convert with CBool, e.g. "True"; a
            ' missing file or unconvertible text lands in the Catch and the result stays False.
            datareader = My.Computer.FileSystem.OpenTextFileReader("FTPServerSettings.dat", Encoding.Unicode)
            _FTPServerStarted = CBool(datareader.ReadLine)
            datareader.Close()
        Catch ex As Exception
            Try
                ' Closes the reader if the failure came after opening, ignoring any error from
                ' Close itself.
                If Not datareader Is Nothing Then datareader.Close()
            Catch ex2 As Exception
            End Try
        End Try
        Return _FTPServerStarted
    End Function
End Module
