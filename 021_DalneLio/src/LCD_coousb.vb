' Drives USB hardware through coousb.dll: a front-panel LCD with buttons, LEDs and a jog encoder,
' plus DVI processor, SDI processor and EDID-link devices. Each Connect routine tries device
' numbers 0 to 255 and keeps the first matching device open in a module-level handle; every later
' call for that device goes through that handle. The Check routines find the same kind of device,
' record its DLL and firmware versions, and close it again. Most other routines write fixed byte
' arrays, or caller buffers, to FPGA register addresses. Key state from CheckButtonStates is kept
' in module fields for CheckService and for Menu redraws.
Imports System.Runtime.InteropServices

Module LCD_coousb
    'coousb.dll --> Bibliothek zur Ansteuerung der welnoza USB Hardware

    'DLL-Funktionen deklarieren
    Public Declare Function coousb_open Lib "coousb.dll" (ByVal number As Int32, ByRef handle As Int64) As Boolean
    Public Declare Function coousb_close Lib "coousb.dll" (ByVal handle As Int64) As Boolean
    Public Declare Function coousb_version Lib "coousb.dll" () As Int32
    ''' <summary>
    ''' The UInt16 result carries two version bytes, which the Check routines split as high and low
    ''' with \ 256 and Mod 256.
    ''' </summary>
    Public Declare Function coousb_device_version Lib "coousb.dll" (ByVal handle As Int32, ByRef Version As UInt16) As Boolean
    Public Declare Function coousb_is_display Lib "coousb.dll" (ByVal handle As Int32) As Boolean
    Public Declare Function coousb_display_key_get Lib "coousb.dll" (ByVal handle As Int32, ByRef pkeys As Int32, ByRef pjogdelta As Int32) As Boolean
    Public Declare Function coousb_display_led_set Lib "coousb.dll" (ByVal handle As Int32, ByVal btnid As Int32, ByVal level As Single) As Boolean
    ''' <summary>
    ''' The pixel buffer is passed as its first element ByRef, so the DLL gets a pointer to the
    ''' start of the array. Every buffer-taking declaration below is used the same way, and callers
    ''' must size the array to at least the byte count they give.
    ''' </summary>
    Public Declare Function coousb_display_lcd_set Lib "coousb.dll" (ByVal handle As Int32, ByVal id As Int32, ByVal invert As Boolean, ByVal x As Int32, ByVal y As Int32, ByRef pixelarray As Byte) As Boolean
    Public Declare Function coousb_display_contrast_set Lib "coousb.dll" (ByVal handle As Int32, ByVal level As Single) As Boolean
    Public Declare Function coousb_is_dviprozessor Lib "coousb.dll" (ByVal handle As Int32) As Boolean
    Public Declare Function coousb_dviprozessor_fpgaregister_read Lib "coousb.dll" (ByVal handle As Int32, ByVal address As Int32, ByRef dataarray As Byte, ByVal size As Int32) As Boolean
    Public Declare Function coousb_dviprozessor_fpgaregister_write Lib "coousb.dll" (ByVal handle As Int32, ByVal address As Int32, ByRef dataarray As Byte, ByVal size As Int32) As Boolean
    Public Declare Function coousb_dviprozessor_fpga_update Lib "coousb.dll" (ByVal handle As Int32, ByRef dataarray As Byte, ByVal size As Int32) As Boolean
    Public Declare Function coousb_dviprozessor_saveconfig Lib "coousb.dll" (ByVal handle As Int32) As Boolean
    Public Declare Function coousb_is_sdiprozessor Lib "coousb.dll" (ByVal handle As Int32) As Boolean
    Public Declare Function coousb_eeprom_set Lib "coousb.dll" (ByVal handle As Int32, ByRef dataarray As Byte, ByVal size As UInt16) As Boolean
    Public Declare Function coousb_eeprom_get Lib "coousb.dll" (ByVal handle As Int32, ByRef dataarray As Byte, ByVal size As UInt16) As Boolean
    Public Declare Function coousb_is_edidlink Lib "coousb.dll" (ByVal handle As Int32) As Boolean
    Public Declare Function coousb_edidlink_eeprom_get Lib "coousb.dll" (ByVal handle As Int32, ByVal nr As UInt16, ByRef buffer As Byte, ByVal size As UInt16) As Boolean
    Public Declare Function coousb_edidlink_eeprom_set Lib "coousb.dll" (ByVal handle As Int32, ByVal nr As UInt16, ByRef buffer As Byte, ByVal size As UInt16) As Boolean
    Public Declare Function coousb_edidlink_monitor_get Lib "coousb.dll" (ByVal handle As Int32, ByRef buffer As Byte, ByVal size As Int32) As Boolean

    'Variablen deklarieren
    Private myEDIDLinkHandle As Int32
    ''' <summary>
    ''' These version values are set only by the Check routines, which store the "major.minor"
    ''' strings they build here through implicit conversion to Double.
    ''' </summary>
    Private myEDIDLinkDLLversion As Double
    Private myEDIDLinkDLLDeviceVersion As Double
    Private myDVIProcHandle As Int32
    Private myDVIProcDLLversion As Double
    Private myDVIProcDLLDeviceVersion As Double
    Private mySDIProcHandle As Int32
    Private mySDIProcDLLversion As Double
    Private mySDIProcDLLDeviceVersion As Double
    Private myhandle As Int32
    ''' <summary>
    ''' Key bitmask and jog count from the last successful coousb_display_key_get. They live at
    ''' module level so CheckService can read the state seen by the most recent CheckButtonStates.
    ''' </summary>
    Private pkeys As Int32
    Private pjogdelta As Int32

    Public btn1switch As Boolean = False
    Public btn2switch As Boolean = False
    Public btn3switch As Boolean = False
    Public btn4switch As Boolean = False
    ''' <summary>
    ''' True while the encoder push bit was set at the previous poll. CheckButtonStates uses it to
    ''' act once, on release, rather than on every poll while the button is held.
    ''' </summary>
    Private encswitch As Boolean = False
    ''' <summary>
    ''' Filled directly by ReadSyncOffset, which passes this field ByRef as a one-byte read target.
    ''' </summary>
    Public DVI_SyncStatus As Byte
    Public DVI_VSyncOffset As Int32
    Public DVI_ActiveOffset As Int32
    ''' <summary>
    ''' Register payloads are kept as arrays because the write calls take the first element ByRef
    ''' and a byte count. The one-element arrays are written with size 1.
    ''' </summary>
    Private HotplugOff() As Byte = New Byte() {0}
    Private HotplugOn() As Byte = New Byte() {2}
    Private ForceOff() As Byte = New Byte() {2}
    Private ForceOn() As Byte = New Byte() {0}
    Private SetSDSDIMode() As Byte = New Byte() {16}
    Private SetHDSDIMode() As Byte = New Byte() {0}
    Private Set2K_HVF_SDIMode() As Byte = New Byte() {64}
    Private Set3GSDIMode() As Byte = New Byte() {32}
    Private Set2K_HVF_3GSDIMode() As Byte = New Byte() {96}
    ''' <summary>
    ''' These two-byte payloads are written with size 2. The level arrays and Set2K_HVF_Sync go to
    ''' the same addresses (&amp;H11000 and &amp;H21000), so whichever routine runs last sets that
    ''' register.
    ''' </summary>
    Private _3G_SDI_Level_A() As Byte = New Byte() {2, 0}
    Private _3G_SDI_Level_B() As Byte = New Byte() {0, 0}
    Private Set2K_HVF_Sync() As Byte = New Byte() {3, 0}

    ''' <summary>
    ''' Derived addresses: control is &amp;H5800 Or &amp;H100 = &amp;H5900, status is &amp;H5901,
    ''' and data is &amp;H5800 itself, because Or with &amp;H0 leaves the base unchanged.
    ''' </summary>
    Private EDIDOUT As Int32 = &H5800
    Private EDIDOUT_CTRL As Int32 = EDIDOUT Or &H100
    Private EDIDOUT_STATUS As Int32 = EDIDOUT Or &H101
    Private EDIDOUT_DATA As Int32 = EDIDOUT Or &H0

    'Funktion zur Anbindung des Displays
    Public Sub ConnectDisplay()

        ' Tries device numbers 0 to 255 and stops at the first one that opens and reports itself
        ' as a display. If none matches, myhandle keeps whatever the last open call wrote, and
        ' nothing tells the caller that the search failed.
        Dim deviceNumber As Int32
        For deviceNumber = 0 To 255
            Try
                ' A device that opens but is not a display is closed so it can be claimed by
                ' another Connect routine. An exception on one number skips only that number.
                If coousb_open(deviceNumber, myhandle) Then
                    If coousb_is_display(myhandle) Then
                        Exit For
                    Else : coousb_close(myhandle)
                    End If
                End If
            Catch ex As Exception

            End Try
        Next deviceNumber

    End Sub
    'Funktion zum zur Trennung des Displays
    Public Sub DisconnectDisplay()
        ' The close result is ignored.
        coousb_close(myhandle)
    End Sub
    'Funktion zur Abfrage der Button, sowie deren Status Abfrage
    Public Sub CheckButtonStates()
        ' If the key read fails, nothing is updated in this poll: no flags, no LEDs, and no menu
        ' action.
        If coousb_display_key_get(myhandle, pkeys, pjogdelta) Then
            ' Bits &H1, &H2, &H4 and &H8 map to buttons 1 to 4. Each poll lights the LED with the
            ' same number fully (1.0) while its button is held and switches it off (0.0)
            ' otherwise.
            If (pkeys And &H1) Then
                ' The btnNState flags are only ever set to True here. Clearing them is left to
                ' whatever code consumes them.
                btn1State = True
                coousb_display_led_set(myhandle, 1, 1.0F)
            Else : coousb_display_led_set(myhandle, 1, 0.0F)
            End If
            If (pkeys And &H2) Then
                btn2State = True
                coousb_display_led_set(myhandle, 2, 1.0F)
            Else : coousb_display_led_set(myhandle, 2, 0.0F)
            End If
            If (pkeys And &H4) Then
                btn3State = True
                coousb_display_led_set(myhandle, 3, 1.0F)
            Else : coousb_display_led_set(myhandle, 3, 0.0F)
            End If
            If (pkeys And &H8) Then
                btn4State = True
                coousb_display_led_set(myhandle, 4, 1.0F)
            Else : coousb_display_led_set(myhandle, 4, 0.0F)
            End If
            ' Bit &H10 is the encoder push. Holding it only sets encswitch. The menu action runs
            ' on the first poll where the bit is clear while encswitch is still True, which is the
            ' release.
            If (pkeys And &H10) Then
                encswitch = True
            ElseIf encswitch Then
                encswitch = False
                btnENCState = True
                ' Stopping and starting MainProg.tstatus restarts it on each encoder action. The
                ' jog branch below does the same.
                MainProg.tstatus.Stop()
                MainProg.tstatus.Start()
                ' BrowseMenu is called twice in a row with the same ENCvalue and btnENCState. The
                ' screen is redrawn from Menu.LCDimage only after both calls.
                Menu.BrowseMenu(Menu.ENCvalue, btnENCState)
                Menu.BrowseMenu(Menu.ENCvalue, btnENCState)
                DrawLCD(Menu.LCDimage)
            End If
            ' Any change in the jog count is stored in Menu.ENCvalue, for example 5 becoming 6.
            ' The menu is browsed and redrawn only when Menu.MMid is non-zero; otherwise the new
            ' value is just recorded.
            If Menu.ENCvalue <> pjogdelta Then
                Menu.ENCvalue = pjogdelta
                If Menu.MMid <> 0 Then
                    MainProg.tstatus.Stop()
                    MainProg.tstatus.Start()
                    Menu.BrowseMenu(Menu.ENCvalue, btnENCState)
                    DrawLCD(Menu.LCDimage)
                End If

            End If
        End If
    End Sub
    'Funktion zur Abfrage des Ableseschutzes-Status (ja/nein)
    Public Function CheckService() As Boolean
        ' Uses pkeys from the last CheckButtonStates, not a fresh read. It returns True only when
        ' button 1's bit (&H1) was set and btnENCState is True at the same time.
        Dim temp As Boolean = False
        If (pkeys And &H1) Then
            If btnENCState = True Then temp = True
        End If
        Return temp
    End Function
    'Funktion zum Zeichnen des Schriftzuges auf dem Display
    Public Sub DrawLCD(ByVal Image As Bitmap)

        ' An upper bound of 12800 gives 12801 elements, which covers the 200 × 64 = 12800 pixels
        ' the display call is told about.
        Dim lcddata(12800) As Byte
        Dim x As Int32
        Dim y As Int32

        For y = 0 To 63
            For x = 0 To 199
                ' Only the red channel of each pixel is sent, and rows are stored bottom-up. For
                ' example, pixel (0,0) goes to index (63-0)*200+0 = 12600 and pixel (0,63) goes to
                ' index 0. The image must be at least 200 × 64, or GetPixel throws.
                lcddata((63 - y) * 200 + x) = Image.GetPixel(x, y).R
            Next
        Next

        ' Sends the 200 × 64 buffer to LCD id 0 with invert False.
        coousb_display_lcd_set(myhandle, 0, False, 200, 64, lcddata(0))

    End Sub
    'Funktion zur Anzeige des Softwarenamens, wie Anbindung des Displays funktionierte
    Public Sub BurnBootScreen(ByVal Image As Bitmap)
        ' Same conversion as DrawLCD, but it calls DrawSystemBoot first and sends the result to
        ' LCD id 1 instead of id 0.
        DrawSystemBoot()
        Dim lcddata(12800) As Byte
        Dim x As Int32
        Dim y As Int32

        For y = 0 To 63
            For x = 0 To 199
                lcddata((63 - y) * 200 + x) = Image.GetPixel(x, y).R
            Next
        Next

        coousb_display_lcd_set(myhandle, 1, False, 200, 64, lcddata(0))

    End Sub
    'Funktion zum Einstellen des Displaykontrast
    Public Sub setDisplay_CB(ByVal contrast As Single, ByVal brightness As Single)
        ' Contrast goes to its own call. Brightness is sent through the LED setter under id 128,
        ' separate from the button LEDs 1 to 4 used in CheckButtonStates.
        coousb_display_contrast_set(myhandle, contrast)
        coousb_display_led_set(myhandle, 128, brightness)
    End Sub
    'Funktion zur Anbindung des SDI Prozessors
    Public Function ConnectSDIProcessor() As Boolean
        ' Same search as ConnectDisplay, but it returns True only when an SDI processor was found
        ' and left open in mySDIProcHandle.
        Dim found As Boolean = False
        Dim deviceNumber As Int32
        For deviceNumber = 0 To 255
            Try
                If coousb_open(deviceNumber, mySDIProcHandle) Then
                    If coousb_is_sdiprozessor(mySDIProcHandle) Then
                        found = True
                        Exit For
                    Else : coousb_close(mySDIProcHandle)
                    End If
                End If
            Catch ex As Exception

            End Try
        Next deviceNumber
        Return found
    End Function
    'Funktion zur Anbindung des SDI Prozessors und Ausgabe der installierten DLL Version
    Public Function CheckConnectSDIProcessor() As Boolean
        Dim found As Boolean = False
        Dim deviceNumber As Int32
        Dim dllVersion As Int32
        Dim firmwareversion1 As Int32
        Dim firmwareversion2 As Int32
        Dim firmwareversion As String
        Dim devicefirmwareversion As UInt16
        For deviceNumber = 0 To 255
            Try
                If coousb_open(deviceNumber, mySDIProcHandle) Then
                    If coousb_is_sdiprozessor(mySDIProcHandle) Then
                        ' The DLL version is split into high and low bytes. For example, 515 gives
                        ' 515 \ 256 = 2 and 515 Mod 256 = 3, which becomes "2.3".
                        dllVersion = coousb_version()
                        firmwareversion1 = dllVersion \ 256
                        firmwareversion2 = dllVersion Mod 256
                        firmwareversion = firmwareversion1.ToString & "." & firmwareversion2.ToString
                        ' The string is assigned to a Double through implicit conversion.
                        mySDIProcDLLversion = firmwareversion
                        ' The result of coousb_device_version is not checked. If it fails,
                        ' devicefirmwareversion stays 0 and the stored device version becomes
                        ' "0.0".
                        coousb_device_version(mySDIProcHandle, devicefirmwareversion)
                        firmwareversion1 = devicefirmwareversion \ 256
                        firmwareversion2 = devicefirmwareversion Mod 256
                        firmwareversion = firmwareversion1.ToString & "." & firmwareversion2.ToString
                        mySDIProcDLLDeviceVersion = firmwareversion
                        ' The device is closed after its versions are read, so mySDIProcHandle no
                        ' longer refers to an open device. ConnectSDIProcessor has to run before
                        ' any register call.
                        coousb_close(mySDIProcHandle)
                        found = True
                        Exit For
                    Else : coousb_close(mySDIProcHandle)
                    End If
                End If
            Catch ex As Exception

            End Try
        Next deviceNumber
        Return found
    End Function
    'Funktion zur Anbindung des DVI Prozessors
    Public Function ConnectDVIProcessor() As Boolean
        Dim found As Boolean = False
        Dim deviceNumber As Int32
        For deviceNumber = 0 To 255
            Try
                ' Same search pattern. The first DVI processor found stays open in
                ' myDVIProcHandle.
                If coousb_open(deviceNumber, myDVIProcHandle) Then
                    If coousb_is_dviprozessor(myDVIProcHandle) Then
                        found = True
                        Exit For
                    Else : coousb_close(myDVIProcHandle)
                    End If
                End If
            Catch ex As Exception

            End Try
        Next deviceNumber
        Return found
    End Function
    'Funktion zur Anbinung des DVI Prozessors und Ausgabe der installierten DLL Version
    Public Function CheckConnectDVIProcessor() As Boolean
        Dim found As Boolean = False
        Dim deviceNumber As Int32
        Dim dllVersion As Int32
        Dim firmwareversion1 As Int32
        Dim firmwareversion2 As Int32
        Dim firmwareversion As String
        Dim devicefirmwareversion As UInt16
        For deviceNumber = 0 To 255
            Try
                If coousb_open(deviceNumber, myDVIProcHandle) Then
                    If coousb_is_dviprozessor(myDVIProcHandle) Then
                        dllVersion = coousb_version()
                        firmwareversion1 = dllVersion \ 256
                        firmwareversion2 = dllVersion Mod 256
                        firmwareversion = firmwareversion1.ToString & "." & firmwareversion2.ToString
                        myDVIProcDLLversion = firmwareversion
                        coousb_device_version(myDVIProcHandle, devicefirmwareversion)
                        firmwareversion1 = devicefirmwareversion \ 256
                        firmwareversion2 = devicefirmwareversion Mod 256
                        firmwareversion = firmwareversion1.ToString & "." & firmwareversion2.ToString
                        myDVIProcDLLDeviceVersion = firmwareversion
                        ' As in CheckConnectSDIProcessor, the device is closed again once the
                        ' versions are stored.
                        coousb_close(myDVIProcHandle)
                        found = True
                        Exit For
                    Else : coousb_close(myDVIProcHandle)
                    End If
                End If
            Catch ex As Exception

            End Try
        Next deviceNumber
        Return found
    End Function
    'Funktion zum Schreiben des neuen Bildes
    Public Sub WriteImage(ByRef data() As Byte)

        ' Sends the whole array as an FPGA update. An empty array fails at data(0) with an
        ' IndexOutOfRangeException before the DLL is called.
        coousb_dviprozessor_fpga_update(myDVIProcHandle, data(0), data.Length)

    End Sub
    Public Sub QWriteImage(ByRef data() As Byte)

        ' Same FPGA update call, but aimed at the SDI processor handle.
        coousb_dviprozessor_fpga_update(mySDIProcHandle, data(0), data.Length)

    End Sub
    Public Sub ReadEDID1()
        'Diese Funktion dient zum Auslesen des aktuellen EDID

        Dim data(127) As Byte 'Array zur Aufnahme der EDID

        coousb_dviprozessor_fpgaregister_read(myDVIProcHandle, &H0, data(0), 128)

    End Sub
    Public Sub ReadEDID2()
        Dim data(127) As Byte

        coousb_dviprozessor_fpgaregister_read(myDVIProcHandle, &H2000, data(0), 128)
        data(0) = 0

    End Sub
    Public Sub ReadSyncOffset()
        Dim OffsetVSync(4) As Byte
        Dim OffsetActiveArea(4) As Byte

        ' Each offset is read as 4 bytes into a 5-byte array. The status byte at &H1800 is read
        ' straight into the public DVI_SyncStatus field.
        coousb_dviprozessor_fpgaregister_read(myDVIProcHandle, &H1801, OffsetVSync(0), 4)
        coousb_dviprozessor_fpgaregister_read(myDVIProcHandle, &H1805, OffsetActiveArea(0), 4)
        coousb_dviprozessor_fpgaregister_read(myDVIProcHandle, &H1800, DVI_SyncStatus, 1)

        ' BitConverter uses the machine's byte order, little-endian on x86. For example, bytes 1,
        ' 2, 0, 0 give 1 + 2*256 = 513.
        DVI_VSyncOffset = BitConverter.ToInt32(OffsetVSync, 0)
        DVI_ActiveOffset = BitConverter.ToInt32(OffsetActiveArea, 0)
    End Sub
    Public Sub ReadGenum1StatusRegister()
        Dim regwerte(63) As Byte

        coousb_dviprozessor_fpgaregister_read(myDVIProcHandle, &H11000, regwerte(0), 64)


        regwerte(0) = regwerte(0)
        ReadEDID2()
    End Sub
    Public Sub ReadGenum2StatusRegister()
        Dim regwerte(63) As Byte

        coousb_dviprozessor_fpgaregister_read(myDVIProcHandle, &H21000, regwerte(0), 64)

        regwerte(0) = regwerte(0)
    End Sub
    Public Sub ReadTestBytes()
        'Testfunktion

        Dim result(2) As Byte

        ' Reads two bytes at &H11001 and shows them raw in a message box.
        coousb_dviprozessor_fpgaregister_read(myDVIProcHandle, &H11001, result(0), 2)

        MessageBox.Show(result(0) & vbNewLine & result(1))

    End Sub
    Public Sub ReadTotalLinesBytes()
        Dim result(2) As Byte
        Dim total As Int32

        coousb_dviprozessor_fpgaregister_read(myDVIProcHandle, &H11012, result(0), 2)

        ' Unlike ReadSyncOffset, these two-byte registers are combined with the first byte as the
        ' high byte. For example, 4 and 101 give 4*256 + 101 = 1125.
        total = result(0) * 256 + result(1)

        MessageBox.Show(result(0) & vbNewLine & result(1) & vbNewLine & CStr(total), "TotalLines")

    End Sub
    Public Sub ReadWordsPerLineBytes()
        Dim result(2) As Byte
        Dim words As Int32

        coousb_dviprozessor_fpgaregister_read(myDVIProcHandle, &H11013, result(0), 2)

        words = result(0) * 256 + result(1)

        MessageBox.Show(result(0) & vbNewLine & result(1) & CStr(words), "WordsPerLine")

    End Sub
    Public Sub ReadActiveWordsPerLineBytes()
        Dim result(2) As Byte
        Dim activewords As Int32

        coousb_dviprozessor_fpgaregister_read(myDVIProcHandle, &H11014, result(0), 2)

        activewords = result(0) * 256 + result(1)

        MessageBox.Show(result(0) & vbNewLine & result(1) & CStr(activewords), "ActiveWordsPerLine")

    End Sub
    Public Sub ReadActiveLinesPerFrameBytes()
        Dim result(2) As Byte
        Dim activelines As Int32

        coousb_dviprozessor_fpgaregister_read(myDVIProcHandle, &H11015, result(0), 2)

        activelines = result(0) * 256 + result(1)

        MessageBox.Show(result(0) & vbNewLine & result(1) & CStr(activelines), "ActiveLinesPerFrame")

    End Sub
    Public Sub ReadStatusBytes()
        Dim status As Boolean
        Dim is372 As Boolean
        Dim result(2) As Byte

        ' In the second status byte, bit &H10 sets status and bit &H8 sets is372. Both are False
        ' when the bit is clear, is372 through its default value.
        coousb_dviprozessor_fpgaregister_read(myDVIProcHandle, &H11004, result(0), 2)

        status = False
        If (result(1) And &H10) Then status = True
        If (result(1) And &H8) Then is372 = True

        MessageBox.Show(result(0) & vbNewLine & result(1) & vbNewLine & "i:" & CStr(status) & vbNewLine & "is372:" & CStr(is372), "LockStatus")

    End Sub
    Public Sub ReadTotalLinesBytes2()
        Dim result(2) As Byte
        Dim total As Int32

        ' The routines ending in 2 read the same offsets as the block above (&H11012 to &H11015),
        ' but from &H21012 upward.
        coousb_dviprozessor_fpgaregister_read(myDVIProcHandle, &H21012, result(0), 2)

        total = result(0) * 256 + result(1)

        MessageBox.Show(result(0) & vbNewLine & result(1) & vbNewLine & CStr(total), "TotalLines")

    End Sub
    Public Sub ReadWordsPerLineBytes2()
        Dim result(2) As Byte
        Dim words As Int32

        coousb_dviprozessor_fpgaregister_read(myDVIProcHandle, &H21013, result(0), 2)

        words = result(0) * 256 + result(1)

        MessageBox.Show(result(0) & vbNewLine & result(1) & CStr(words), "WordsPerLine")

    End Sub
    Public Sub ReadActiveWordsPerLineBytes2()
        Dim result(2) As Byte
        Dim activewords As Int32

        coousb_dviprozessor_fpgaregister_read(myDVIProcHandle, &H21014, result(0), 2)

        activewords = result(0) * 256 + result(1)

        MessageBox.Show(result(0) & vbNewLine & result(1) & CStr(activewords), "ActiveWordsPerLine")

    End Sub
    Public Sub ReadActiveLinesPerFrameBytes2()
        Dim result(2) As Byte
        Dim activelines As Int32

        coousb_dviprozessor_fpgaregister_read(myDVIProcHandle, &H21015, result(0), 2)

        activelines = result(0) * 256 + result(1)

        MessageBox.Show(result(0) & vbNewLine & result(1) & CStr(activelines), "ActiveLinesPerFrame")

    End Sub
    Public Sub Read3GLevelBIndicatorBytes()
        Dim result(2) As Byte

        ' Reads two bytes at &H11200D and shows them raw.
        coousb_dviprozessor_fpgaregister_read(myDVIProcHandle, &H11200D, result(0), 2)

        MessageBox.Show(result(0) & vbNewLine & result(1))

    End Sub
    Public Sub HotplugOffInput1()
        ' Input 1 uses register &H701 and input 2 uses &H1701. Off and on differ only in the byte
        ' written from HotplugOff or HotplugOn.
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H701, HotplugOff(0), 1)
    End Sub
    Public Sub HotplugOffInput2()
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H1701, HotplugOff(0), 1)
    End Sub
    Public Sub HotplugOnInput1()
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H701, HotplugOn(0), 1)
    End Sub
    Public Sub HotplugOnInput2()
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H1701, HotplugOn(0), 1)
    End Sub
    Public Sub SwitchOffDVI1()
        ' The DVI outputs 1 to 4 use registers &H2F01, &H3F01, &H4F01 and &H5F01, spaced &H1000
        ' apart. The off and on routines differ only in writing ForceOff or ForceOn.
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H2F01, ForceOff(0), 1)
    End Sub
    Public Sub SwitchOffDVI2()
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H3F01, ForceOff(0), 1)
    End Sub
    Public Sub SwitchOffDVI3()
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H4F01, ForceOff(0), 1)
    End Sub
    Public Sub SwitchOffDVI4()
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H5F01, ForceOff(0), 1)
    End Sub
    Public Sub SwitchOnDVI1()
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H2F01, ForceOn(0), 1)
    End Sub
    Public Sub SwitchOnDVI2()
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H3F01, ForceOn(0), 1)
    End Sub
    Public Sub SwitchOnDVI3()
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H4F01, ForceOn(0), 1)
    End Sub
    Public Sub SwitchOnDVI4()
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H5F01, ForceOn(0), 1)
    End Sub
    Public Sub SwitchOffSDI1()
        ' SDI outputs 1 and 2 continue the same spacing at &H6F01 and &H7F01, on the DVI processor
        ' handle.
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H6F01, ForceOff(0), 1)
    End Sub
    Public Sub SwitchOffSDI2()
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H7F01, ForceOff(0), 1)
    End Sub
    Public Sub SwitchDVI_SDItoLevelA()
        ' Writes the same two bytes to both &H11000 and &H21000 on the DVI processor. This
        ' replaces any Set2K_HVF_Sync value written there by the HD2K routines.
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H11000, _3G_SDI_Level_A(0), 2)
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H21000, _3G_SDI_Level_A(0), 2)
    End Sub
    Public Sub SwitchDVI_SDItoLevelB()
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H11000, _3G_SDI_Level_B(0), 2)
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H21000, _3G_SDI_Level_B(0), 2)
    End Sub
    Public Sub SwitchSDI_SDItoLevelA()
        ' On the SDI processor, the level is written to four blocks, &H11000 through &H41000.
        coousb_dviprozessor_fpgaregister_write(mySDIProcHandle, &H11000, _3G_SDI_Level_A(0), 2)
        coousb_dviprozessor_fpgaregister_write(mySDIProcHandle, &H21000, _3G_SDI_Level_A(0), 2)
        coousb_dviprozessor_fpgaregister_write(mySDIProcHandle, &H31000, _3G_SDI_Level_A(0), 2)
        coousb_dviprozessor_fpgaregister_write(mySDIProcHandle, &H41000, _3G_SDI_Level_A(0), 2)
    End Sub
    Public Sub SwitchSDI_SDItoLevelB()
        ' Resets the shared array to zeros before the four writes. These are the same values it is
        ' initialised with.
        _3G_SDI_Level_B(0) = &H0
        _3G_SDI_Level_B(1) = &H0
        coousb_dviprozessor_fpgaregister_write(mySDIProcHandle, &H11000, _3G_SDI_Level_B(0), 2)
        coousb_dviprozessor_fpgaregister_write(mySDIProcHandle, &H21000, _3G_SDI_Level_B(0), 2)
        coousb_dviprozessor_fpgaregister_write(mySDIProcHandle, &H31000, _3G_SDI_Level_B(0), 2)
        coousb_dviprozessor_fpgaregister_write(mySDIProcHandle, &H41000, _3G_SDI_Level_B(0), 2)
    End Sub
    Public Sub SwitchSDI1toSD()
        ' SDI 1 mode lives at &H6701 and SDI 2 at &H7701 on the DVI processor. Each routine writes
        ' one mode byte there.
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H6701, SetSDSDIMode(0), 1)
    End Sub
    Public Sub SwitchSDI1toHD()
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H6701, SetHDSDIMode(0), 1)
    End Sub
    Public Sub SwitchSDI1toHD2K11()

        ' The mode byte is written first, then the two-byte sync value to the matching &H11000 or
        ' &H21000 register. SwitchSDI1toHD2KDLSplit performs exactly the same two writes.
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H6701, Set2K_HVF_SDIMode(0), 1)
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H11000, Set2K_HVF_Sync(0), 2)

    End Sub
    Public Sub SwitchSDI1toHD2KDLSplit()

        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H6701, Set2K_HVF_SDIMode(0), 1)
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H11000, Set2K_HVF_Sync(0), 2)

    End Sub
    Public Sub SwitchSDI1to3G()
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H6701, Set3GSDIMode(0), 1)
    End Sub
    Public Sub SwitchSDI2toSD()
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H7701, SetSDSDIMode(0), 1)
    End Sub
    Public Sub SwitchSDI2toHD()
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H7701, SetHDSDIMode(0), 1)
    End Sub
    Public Sub SwitchSDI2toHD2K11()

        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H7701, Set2K_HVF_SDIMode(0), 1)
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H21000, Set2K_HVF_Sync(0), 2)

    End Sub
    Public Sub SwitchSDI2toHD2KDLSplit()

        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H7701, Set2K_HVF_SDIMode(0), 1)
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H21000, Set2K_HVF_Sync(0), 2)

    End Sub
    Public Sub SwitchSDI2to3G()
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H7701, Set3GSDIMode(0), 1)
    End Sub
    Public Sub Write3GSDI1_PID(ByVal startadress As Int32, ByRef data() As Byte)
        ' Always writes 8 bytes starting at the caller's address, so data must hold at least 8
        ' elements. The SDI1 and SDI2 variants differ only in the address the caller passes.
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, startadress, data(0), 8)
    End Sub
    Public Sub Write3GSDI2_PID(ByVal startadress As Int32, ByRef data() As Byte)
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, startadress, data(0), 8)
    End Sub
    Public Sub QWrite3GSDI1_PID(ByVal startadress As Int32, ByRef data() As Byte)
        ' The Q variants write the same 8-byte block through the SDI processor handle.
        coousb_dviprozessor_fpgaregister_write(mySDIProcHandle, startadress, data(0), 8)
    End Sub
    Public Sub QWrite3GSDI2_PID(ByVal startadress As Int32, ByRef data() As Byte)
        coousb_dviprozessor_fpgaregister_write(mySDIProcHandle, startadress, data(0), 8)
    End Sub
    Public Sub QWrite3GSDI3_PID(ByVal startadress As Int32, ByRef data() As Byte)
        coousb_dviprozessor_fpgaregister_write(mySDIProcHandle, startadress, data(0), 8)
    End Sub
    Public Sub QWrite3GSDI4_PID(ByVal startadress As Int32, ByRef data() As Byte)
        coousb_dviprozessor_fpgaregister_write(mySDIProcHandle, startadress, data(0), 8)
    End Sub
    Public Sub SwitchQSDI1toSD()
        ' The SDI processor's four channels take their mode byte at &H2701, &H3701, &H4701 and
        ' &H5701.
        coousb_dviprozessor_fpgaregister_write(mySDIProcHandle, &H2701, SetSDSDIMode(0), 1)
    End Sub
    Public Sub SwitchQSDI2toSD()
        coousb_dviprozessor_fpgaregister_write(mySDIProcHandle, &H3701, SetSDSDIMode(0), 1)
    End Sub
    Public Sub SwitchQSDI3toSD()
        coousb_dviprozessor_fpgaregister_write(mySDIProcHandle, &H4701, SetSDSDIMode(0), 1)
    End Sub
    Public Sub SwitchQSDI4toSD()
        coousb_dviprozessor_fpgaregister_write(mySDIProcHandle, &H5701, SetSDSDIMode(0), 1)
    End Sub
    Public Sub SwitchQSDI1toHD()
        coousb_dviprozessor_fpgaregister_write(mySDIProcHandle, &H2701, SetHDSDIMode(0), 1)
    End Sub
    Public Sub SwitchQSDI2toHD()
        coousb_dviprozessor_fpgaregister_write(mySDIProcHandle, &H3701, SetHDSDIMode(0), 1)
    End Sub
    Public Sub SwitchQSDI3toHD()
        coousb_dviprozessor_fpgaregister_write(mySDIProcHandle, &H4701, SetHDSDIMode(0), 1)
    End Sub
    Public Sub SwitchQSDI4toHD()
        coousb_dviprozessor_fpgaregister_write(mySDIProcHandle, &H5701, SetHDSDIMode(0), 1)
    End Sub
    Public Sub SwitchQSDI1to3G()
        coousb_dviprozessor_fpgaregister_write(mySDIProcHandle, &H2701, Set3GSDIMode(0), 1)
    End Sub
    Public Sub SwitchQSDI2to3G()
        coousb_dviprozessor_fpgaregister_write(mySDIProcHandle, &H3701, Set3GSDIMode(0), 1)
    End Sub
    Public Sub SwitchQSDI3to3G()
        coousb_dviprozessor_fpgaregister_write(mySDIProcHandle, &H4701, Set3GSDIMode(0), 1)
    End Sub
    Public Sub SwitchQSDI4to3G()
        coousb_dviprozessor_fpgaregister_write(mySDIProcHandle, &H5701, Set3GSDIMode(0), 1)
    End Sub
    Public Sub WriteDVI1OutRedGamma1(ByRef data() As Byte)
        ' Each DVI output block (&H2000, &H3000, &H4000, &H5000) holds 256-byte tables: red, green
        ' and blue at +&H000, +&H100 and +&H200, and a second set at +&H400 to +&H600. Callers
        ' must supply at least 256 bytes.
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H2000, data(0), 256)
    End Sub
    Public Sub WriteDVI1OutGreenGamma1(ByRef data() As Byte)
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H2100, data(0), 256)
    End Sub
    Public Sub WriteDVI1OutBlueGamma1(ByRef data() As Byte)
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H2200, data(0), 256)
    End Sub
    Public Sub WriteDVI1OutRGBMatrix(ByRef data() As Byte)
        ' The matrix at +&H300 takes 18 bytes, which is nine 16-bit coefficients in the layout
        ' SetSDSDIColorMatrix builds.
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H2300, data(0), 18)
    End Sub
    Public Sub WriteDVI1OutRedGamma2(ByRef data() As Byte)
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H2400, data(0), 256)
    End Sub
    Public Sub WriteDVI1OutGreenGamma2(ByRef data() As Byte)
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H2500, data(0), 256)
    End Sub
    Public Sub WriteDVI1OutBlueGamma2(ByRef data() As Byte)
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H2600, data(0), 256)
    End Sub
    Public Sub WriteDVI2OutRedGamma1(ByRef data() As Byte)
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H3000, data(0), 256)
    End Sub
    Public Sub WriteDVI2OutGreenGamma1(ByRef data() As Byte)
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H3100, data(0), 256)
    End Sub
    Public Sub WriteDVI2OutBlueGamma1(ByRef data() As Byte)
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H3200, data(0), 256)
    End Sub
    Public Sub WriteDVI2OutRGBMatrix(ByRef data() As Byte)
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H3300, data(0), 18)
    End Sub
    Public Sub WriteDVI2OutRedGamma2(ByRef data() As Byte)
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H3400, data(0), 256)
    End Sub
    Public Sub WriteDVI2OutGreenGamma2(ByRef data() As Byte)
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H3500, data(0), 256)
    End Sub
    Public Sub WriteDVI2OutBlueGamma2(ByRef data() As Byte)
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H3600, data(0), 256)
    End Sub
    Public Sub WriteDVI3OutRedGamma1(ByRef data() As Byte)
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H4000, data(0), 256)
    End Sub
    Public Sub WriteDVI3OutGreenGamma1(ByRef data() As Byte)
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H4100, data(0), 256)
    End Sub
    Public Sub WriteDVI3OutBlueGamma1(ByRef data() As Byte)
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H4200, data(0), 256)
    End Sub
    Public Sub WriteDVI3OutRGBMatrix(ByRef data() As Byte)
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H4300, data(0), 18)
    End Sub
    Public Sub WriteDVI3OutRedGamma2(ByRef data() As Byte)
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H4400, data(0), 256)
    End Sub
    Public Sub WriteDVI3OutGreenGamma2(ByRef data() As Byte)
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H4500, data(0), 256)
    End Sub
    Public Sub WriteDVI3OutBlueGamma2(ByRef data() As Byte)
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H4600, data(0), 256)
    End Sub
    Public Sub WriteDVI4OutRedGamma1(ByRef data() As Byte)
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H5000, data(0), 256)
    End Sub
    Public Sub WriteDVI4OutGreenGamma1(ByRef data() As Byte)
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H5100, data(0), 256)
    End Sub
    Public Sub WriteDVI4OutBlueGamma1(ByRef data() As Byte)
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H5200, data(0), 256)
    End Sub
    Public Sub WriteDVI4OutRGBMatrix(ByRef data() As Byte)
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H5300, data(0), 18)
    End Sub
    Public Sub WriteDVI4OutRedGamma2(ByRef data() As Byte)
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H5400, data(0), 256)
    End Sub
    Public Sub WriteDVI4OutGreenGamma2(ByRef data() As Byte)
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H5500, data(0), 256)
    End Sub
    Public Sub WriteDVI4OutBlueGamma2(ByRef data() As Byte)
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H5600, data(0), 256)
    End Sub
    Public Sub WriteEDID1(ByRef data() As Byte, ByVal isDVIProc As Boolean)
        If isDVIProc Then
            ' EDID block 1 goes to &H0 and block 2 to &H1000. isDVIProc picks the handle, and the
            ' Ext variants write 256 bytes to the same bases instead of 128.
            coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H0, data(0), 128)
        Else
            coousb_dviprozessor_fpgaregister_write(mySDIProcHandle, &H0, data(0), 128)
        End If
    End Sub
    Public Sub WriteEDID2(ByRef data() As Byte, ByVal isDVIProc As Boolean)
        If isDVIProc Then
            coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H1000, data(0), 128)
        Else
            coousb_dviprozessor_fpgaregister_write(mySDIProcHandle, &H1000, data(0), 128)
        End If
    End Sub
    Public Sub WriteEDIDExt1(ByRef data() As Byte, ByVal isDVIProc As Boolean)
        If isDVIProc Then
            coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H0, data(0), 256)
        Else
            coousb_dviprozessor_fpgaregister_write(mySDIProcHandle, &H0, data(0), 256)
        End If
    End Sub
    Public Sub WriteEDIDExt2(ByRef data() As Byte, ByVal isDVIProc As Boolean)
        If isDVIProc Then
            coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H1000, data(0), 256)
        Else
            coousb_dviprozessor_fpgaregister_write(mySDIProcHandle, &H1000, data(0), 256)
        End If

    End Sub
    Public Sub DisconnectDVIProcessor()
        Try
            ' Saves the configuration before closing the handle. The save result is ignored, and
            ' any exception from either call is swallowed.
            coousb_dviprozessor_saveconfig(myDVIProcHandle)
            coousb_close(myDVIProcHandle)
        Catch ex As Exception

        End Try
    End Sub
    Public Sub DisconnectSDIProcessor()
        Try
            ' The same save call declared for the DVI processor is also used for the SDI processor
            ' handle.
            coousb_dviprozessor_saveconfig(mySDIProcHandle)
            coousb_close(mySDIProcHandle)
        Catch ex As Exception

        End Try
    End Sub
    Public Function ConnectEDIDLink() As Boolean
        Dim found As Boolean = False
        Dim deviceNumber As Int32
        For deviceNumber = 0 To 255
            Try
                ' Same search pattern. The first EDID-link device found stays open in
                ' myEDIDLinkHandle.
                If coousb_open(deviceNumber, myEDIDLinkHandle) Then
                    If coousb_is_edidlink(myEDIDLinkHandle) Then
                        found = True
                        Exit For
                    Else : coousb_close(myEDIDLinkHandle)
                    End If
                End If
            Catch ex As Exception

            End Try
        Next deviceNumber
        Return found
    End Function
    Public Function CheckConnectEDIDLink() As Boolean
        Dim found As Boolean = False
        Dim deviceNumber As Int32
        Dim dllVersion As Int32
        Dim firmwareversion1 As Int32
        Dim firmwareversion2 As Int32
        Dim firmwareversion As String
        Dim devicefirmwareversion As UInt16
        For deviceNumber = 0 To 255
            Try
                If coousb_open(deviceNumber, myEDIDLinkHandle) Then
                    If coousb_is_edidlink(myEDIDLinkHandle) Then
                        dllVersion = coousb_version()
                        firmwareversion1 = dllVersion \ 256
                        firmwareversion2 = dllVersion Mod 256
                        firmwareversion = firmwareversion1.ToString & "." & firmwareversion2.ToString
                        myEDIDLinkDLLversion = firmwareversion
                        coousb_device_version(myEDIDLinkHandle, devicefirmwareversion)
                        firmwareversion1 = devicefirmwareversion \ 256
                        firmwareversion2 = devicefirmwareversion Mod 256
                        firmwareversion = firmwareversion1.ToString & "." & firmwareversion2.ToString
                        myEDIDLinkDLLDeviceVersion = firmwareversion
                        ' Closed again after the versions are stored, as in the other Check
                        ' routines.
                        coousb_close(myEDIDLinkHandle)
                        found = True
                        Exit For
                    Else : coousb_close(myEDIDLinkHandle)
                    End If
                End If
            Catch ex As Exception

            End Try
        Next deviceNumber
        Return found
    End Function
    Public Sub ReadEDIDLink(ByVal PresetNum As Int32, ByRef data() As Byte)
        ' PresetNum is converted implicitly to the UInt16 parameter, so a negative value or one
        ' above 65535 raises an OverflowException. Exactly 128 bytes are read into data.
        coousb_edidlink_eeprom_get(myEDIDLinkHandle, PresetNum, data(0), 128)
    End Sub
    Public Sub WriteEDIDLink(ByVal PresetNum As Int32, ByRef data() As Byte)
        coousb_edidlink_eeprom_set(myEDIDLinkHandle, PresetNum, data(0), 128)
    End Sub
    Public Sub ReadEDIDLinkMonitor(ByRef data() As Byte)
        ' Copies 128 bytes from the connected monitor into data, which must hold at least 128
        ' elements.
        coousb_edidlink_monitor_get(myEDIDLinkHandle, data(0), 128)
    End Sub
    Public Sub DisconnectEDIDLink()
        Try
            coousb_close(myEDIDLinkHandle)
        Catch ex As Exception

        End Try
    End Sub
    Public Sub SetSDSDIColorMatrix()

        ' Builds nine coefficients from the two weights. Rows 2 and 3 are each divided by 2 and by
        ' (1 - weight), so m5 and m6 both reduce to exactly 0.5.
        Dim yww As Double = 0.12
        Dim ww As Double = 0.29
        Dim manualMatrix(8) As Double
        Dim manualMatrix_val(8) As Short
        manualMatrix(0) = ww
        manualMatrix(1) = 1.0 - ww - yww
        manualMatrix(2) = yww
        manualMatrix(3) = (-ww) / (1.0 - yww) / 2.0
        manualMatrix(4) = -(1.0 - ww - yww) / (1.0 - yww) / 2.0
        manualMatrix(5) = (1.0 - yww) / (1.0 - yww) / 2.0
        manualMatrix(6) = (1.0 - ww) / (1.0 - ww) / 2.0
        manualMatrix(7) = -(1.0 - ww - yww) / (1.0 - ww) / 2.0
        manualMatrix(8) = -yww / (1.0 - ww) / 2.0
        ' Luma terms are scaled by 219*128 = 28032 and the others by 224*128 = 28672. Assigning
        ' Double to Short rounds to nearest with ties to even. For example, 28032*0.29 + 0.5 =
        ' 8129.78 becomes 8130, while m5 gives 14336 + 0.5 = 14336.5, which becomes 14336.
        manualMatrix_val(0) = (219 * 128) * manualMatrix(0) + 0.5
        manualMatrix_val(1) = (219 * 128) * manualMatrix(1) + 0.5
        manualMatrix_val(2) = (219 * 128) * manualMatrix(2) + 0.5
        manualMatrix_val(3) = (224 * 128) * manualMatrix(3) + 0.5
        manualMatrix_val(4) = (224 * 128) * manualMatrix(4) + 0.5
        manualMatrix_val(5) = (224 * 128) * manualMatrix(5) + 0.5
        manualMatrix_val(6) = (224 * 128) * manualMatrix(6) + 0.5
        manualMatrix_val(7) = (224 * 128) * manualMatrix(7) + 0.5
        manualMatrix_val(8) = (224 * 128) * manualMatrix(8) + 0.5

        ' GetBytes returns each Short low byte first on little-endian machines. For example, 8130
        ' = &H1FC2 gives &HC2 then &H1F.
        Dim temp0() As Byte = BitConverter.GetBytes(manualMatrix_val(0))
        Dim temp1() As Byte = BitConverter.GetBytes(manualMatrix_val(1))
        Dim temp2() As Byte = BitConverter.GetBytes(manualMatrix_val(2))
        Dim temp3() As Byte = BitConverter.GetBytes(manualMatrix_val(3))
        Dim temp4() As Byte = BitConverter.GetBytes(manualMatrix_val(4))
        Dim temp5() As Byte = BitConverter.GetBytes(manualMatrix_val(5))
        Dim temp6() As Byte = BitConverter.GetBytes(manualMatrix_val(6))
        Dim temp7() As Byte = BitConverter.GetBytes(manualMatrix_val(7))
        Dim temp8() As Byte = BitConverter.GetBytes(manualMatrix_val(8))

        Dim rgbmatrix() As Byte = {temp0(0), temp0(1), temp1(0), temp1(1), temp2(0), temp2(1), _
                                   temp3(0), temp3(1), temp4(0), temp4(1), temp5(0), temp5(1), _
                                   temp6(0), temp6(1), temp7(0), temp7(1), temp8(0), temp8(1)}

        ' The same 18 bytes are written to &H6300 and &H7300. These are the +&H300 matrix offsets
        ' of the &H6000 and &H7000 blocks, which follow the DVI output blocks.
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H6300, rgbmatrix(0), 18)
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, &H7300, rgbmatrix(0), 18)

    End Sub
    Public Sub ReadEdid(ByVal port As Byte, ByRef EDIDBuffer() As Byte)

        Dim edidData(255) As Byte
        Dim statusByte(0) As Byte
        Dim requestByte(0) As Byte
        Dim state As Byte
        Dim polls As Int32 = 0

        ' Only ports 0 to 3 are accepted. Any higher value returns immediately with EDIDBuffer
        ' untouched.
        If port > 3 Then Exit Sub

        coousb_dviprozessor_fpgaregister_read(myDVIProcHandle, EDIDOUT_STATUS, statusByte(0), 1)
        ' Polls for bit &H80 to clear, every 10 ms for about a second. If the bit stays set, or
        ' the reads keep failing, it returns with EDIDBuffer unchanged.
        While statusByte(0) And &H80 'Wait until inactive
            polls += 1
            If polls > 100 Then Exit Sub
            System.Threading.Thread.Sleep(10)
            coousb_dviprozessor_fpgaregister_read(myDVIProcHandle, EDIDOUT_STATUS, statusByte(0), 1)
        End While

        'Send get-request
        requestByte(0) = port Or &H80
        ' The request byte is the port with &H80 set. For example, port 2 gives &H82.
        coousb_dviprozessor_fpgaregister_write(myDVIProcHandle, EDIDOUT_CTRL, requestByte(0), 1)

        'Wait until active again
        polls = 0
        ' The second loop waits for bit &H80 to clear again, with the same limit of 100 polls.
        coousb_dviprozessor_fpgaregister_read(myDVIProcHandle, EDIDOUT_STATUS, statusByte(0), 1)
        While statusByte(0) And &H80
            polls += 1
            If polls > 100 Then Exit Sub
            System.Threading.Thread.Sleep(10)
            coousb_dviprozessor_fpgaregister_read(myDVIProcHandle, EDIDOUT_STATUS, statusByte(0), 1)
        End While

        ' If bit &H20 is set, nothing is copied. Otherwise, if bit &H10 is set, the data is read.
        ' With neither bit set, EDIDBuffer is also left as it was.
        state = statusByte(0)
        If state And &H20 Then 'Error?
        ElseIf state And &H10 Then 'Transfer done -->
            ' Waits 100 ms before reading, then fetches 256 bytes from the data address.
            System.Threading.Thread.Sleep(100)
            coousb_dviprozessor_fpgaregister_read(myDVIProcHandle, EDIDOUT_DATA, edidData(0), 256)
            Dim i As Int32
            ' Only the first 128 of the 256 bytes read are copied, so EDIDBuffer must hold at
            ' least 128 elements.
            For i = 0 To 127
                EDIDBuffer(i) = edidData(i)
            Next
        End If

    End Sub
    Public Sub WriteEEProm()
        'Save welnoza eeprom
        Dim eepromData(127) As Byte
        Dim readBack(127) As Byte

        ' The 128-byte image is all zeros except &H21 in byte 0, and it is written through the DVI
        ' processor handle.
        eepromData(0) = &H21
        coousb_eeprom_set(myDVIProcHandle, eepromData(0), 128)
        ' The read-back into readBack is neither compared nor returned.
        coousb_eeprom_get(myDVIProcHandle, readBack(0), 128)

    End Sub
End Module
