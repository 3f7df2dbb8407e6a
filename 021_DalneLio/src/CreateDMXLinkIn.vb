''' <summary>
''' DMX remote shutdown and reboot: the channel, thresholds and seconds for each, and the DMX input.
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

        Public Sub ConnectDMXLinkIn()
            m_Connected = DeviceFound
        End Sub

        Public Sub DisconnectDMXLinkIn()
            m_Connected = False
        End Sub

    End Class

End Module
