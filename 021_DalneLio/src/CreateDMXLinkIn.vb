''' <summary>
''' DMX remote shutdown and reboot: while the input is connected, a DMX channel value that stays
''' within its thresholds for the set number of seconds shuts down or reboots the system.
''' The DMX input device itself is outside hardware with no driver on this system, so
''' DMXInInterface.DeviceFound stays False here and no values arrive.
''' </summary>
Module CreateDMXLinkIn
    Public DMXLinkInEnabled As Boolean = False
    Public DMXShutDownEnabled As Boolean = False
    Public DMXShutDownAdress As Integer = 1
    Public DMXShutDownSeconds As Integer = 5
    Public DMXShutDownThresholdMin As Integer = 250
    Public DMXShutDownThresholdMax As Integer = 255
    Public DMXReBootEnabled As Boolean = False
    Public DMXReBootAdress As Integer = 2
    Public DMXReBootSeconds As Integer = 5
    Public DMXReBootThresholdMin As Integer = 250
    Public DMXReBootThresholdMax As Integer = 255
    Public DMXInInterface As New DMXLinkInDevice

    ''' <summary>
    ''' Looks for the device at start and connects it when the input is enabled.
    ''' </summary>
    Public Sub CreateDMXLinkInDevice()
        If DMXInInterface.DeviceFound AndAlso DMXLinkInEnabled Then DMXInInterface.ConnectDMXLinkIn()
    End Sub

    Public Class DMXLinkInDevice
        Public ReadOnly DeviceFound As Boolean = False
        Private m_Connected As Boolean
        Private m_ShutDownSince As Date = Date.MaxValue
        Private m_ReBootSince As Date = Date.MaxValue

        Public Sub ConnectDMXLinkIn()
            m_Connected = DeviceFound
        End Sub

        Public Sub DisconnectDMXLinkIn()
            m_Connected = False
        End Sub

        ''' <summary>
        ''' Takes one DMX frame (index 0 = channel 1) from the device.
        ''' </summary>
        Public Sub NewFrame(ByVal values() As Byte)
            If Not m_Connected Then Return
            If Holds(values, DMXShutDownEnabled, DMXShutDownAdress, DMXShutDownThresholdMin, DMXShutDownThresholdMax, DMXShutDownSeconds, m_ShutDownSince) Then
                m_Connected = False
                MainProg.OSD.Shutdown()
            ElseIf Holds(values, DMXReBootEnabled, DMXReBootAdress, DMXReBootThresholdMin, DMXReBootThresholdMax, DMXReBootSeconds, m_ReBootSince) Then
                m_Connected = False
                MainProg.OSD.Reboot()
            End If
        End Sub

        Private Function Holds(ByVal values() As Byte, ByVal enabled As Boolean, ByVal adress As Integer, ByVal min As Integer, ByVal max As Integer, ByVal seconds As Integer, ByRef since As Date) As Boolean
            If Not enabled OrElse adress < 1 OrElse adress > values.Length OrElse values(adress - 1) < min OrElse values(adress - 1) > max Then
                since = Date.MaxValue
                Return False
            End If
            If since = Date.MaxValue Then since = Now
            Return Now >= since.AddSeconds(seconds)
        End Function
    End Class

End Module
