' Presents the current display setup to data bindings and passes user actions on to
' DisplayConfigService and Driver. The constructor fixes single or two-GPU mode and then calls
' refreshDisplayInfos; Reload, adding a custom EDID and a successful removal run it again. Single
' mode fills DisplayInfos and its four slot properties. Two-GPU mode fills GpuPortInfo, the eight
' port flags and TwoGpuDisplayInfo, and both modes refresh CustomEdids and IsInMosaic. Most
' getters are computed, so the refresh raises a change notice for each by name so bindings read
' them again.
Imports System.ComponentModel
Imports Sellaza.DisplayConfig.Models
Imports Sellaza.DisplayConfig.Utils

Namespace ViewModels
Public Class SetConfigurationsViewModel
    Inherits InpcBase

    Public Property DisplayInfos As DisplayInfo()
    
    ''' <summary>
    ''' The slot is Nothing when fewer displays exist; with two displays, DisplayInfo3 and
    ''' DisplayInfo4 are Nothing.
    ''' </summary>
    Public ReadOnly Property DisplayInfo1 As DisplayInfo
        Get
            Return If(DisplayInfos.Length > 0, DisplayInfos(0), Nothing)
        End Get
    End Property

    Public ReadOnly Property DisplayInfo2 As DisplayInfo
        Get
            Return If(DisplayInfos.Length > 1, DisplayInfos(1), Nothing)
        End Get
    End Property

    Public ReadOnly Property DisplayInfo3 As DisplayInfo
        Get
            Return If(DisplayInfos.Length > 2, DisplayInfos(2), Nothing)
        End Get
    End Property

    Public ReadOnly Property DisplayInfo4 As DisplayInfo
        Get
            Return If(DisplayInfos.Length > 3, DisplayInfos(3), Nothing)
        End Get
    End Property

    Private _displayInfoAll As DisplayInfo()

    Public Property TwoGpuDisplayInfo As IDisplayInfo
    ''' <summary>
    ''' Filled only in two-GPU mode (all False before); GpuPort1 to GpuPort8 index it directly, so it
    ''' needs at least eight entries.
    ''' </summary>
    Public Property GpuPortInfo As Boolean() = New Boolean(7) {}

    Public ReadOnly Property GpuPort1 As Boolean
        Get
            Return GpuPortInfo(0)
        End Get
    End Property
    Public ReadOnly Property GpuPort2 As Boolean
        Get
            Return GpuPortInfo(1)
        End Get
    End Property
    Public ReadOnly Property GpuPort3 As Boolean
        Get
            Return GpuPortInfo(2)
        End Get
    End Property
    Public ReadOnly Property GpuPort4 As Boolean
        Get
            Return GpuPortInfo(3)
        End Get
    End Property
    Public ReadOnly Property GpuPort5 As Boolean
        Get
            Return GpuPortInfo(4)
        End Get
    End Property
    Public ReadOnly Property GpuPort6 As Boolean
        Get
            Return GpuPortInfo(5)
        End Get
    End Property
    Public ReadOnly Property GpuPort7 As Boolean
        Get
            Return GpuPortInfo(6)
        End Get
    End Property
    Public ReadOnly Property GpuPort8 As Boolean
        Get
            Return GpuPortInfo(7)
        End Get
    End Property

    Dim _mosaic As Boolean
    Public Property IsInMosaic As Boolean
        Get
            Return _mosaic
        End Get
        Set(value As Boolean)
            _mosaic = value : OnPropertyChanged("IsInMosaic")
        End Set
    End Property

    Dim _singleMode As Boolean
    ''' <summary>
    ''' Set once in the constructor and has no setter; it decides which branch of
    ''' refreshDisplayInfos runs.
    ''' </summary>
    Public ReadOnly Property SingleGpu As Boolean
        Get
            Return _singleMode
        End Get
    End Property

    Public Property DriverVersion As String = "unknown driver version"

    Public Sub New(singleMode As Boolean)

        _singleMode = singleMode

        DriverVersion = DisplayConfigService.GetDriverVersion()

        refreshDisplayInfos()

    End Sub

    ''' <summary>
    ''' Holds only saved configurations with a non-empty CustomName, and is refilled in place so the
    ''' BindingList raises its own list-change events.
    ''' </summary>
    Public Property CustomEdids As New BindingList(Of Models.DisplayConfiguration)


    Private Sub refreshDisplayInfos()

        ' Clearing first keeps entries from repeating across refreshes.
        CustomEdids.Clear()

        For Each c In DisplayConfigService.GetFixEdidConfigs().Where(Function(s) s.CustomName <> "")
            CustomEdids.Add(c)
        Next

        ' Read before the branch because the two-GPU branch passes this value into
        ' MosaicDisplayInfo.
        IsInMosaic = Driver.IsInMosaic()

        If _singleMode Then
            DisplayInfos = DisplayConfigService.GetDisplayInfos(True).ToArray()

            ' The slot properties have no setters, so each is announced by name, from
            ' "DisplayInfo1" to "DisplayInfo4"; the strings must match the property names exactly.
            OnPropertyChanged("DisplayInfos")
            For i As Int32 = 1 To 4
                OnPropertyChanged("DisplayInfo" & i.ToString())
            Next
        Else
            ' Takes the first physically connected display from the list fetched with False, or
            ' Nothing if none is connected.
            Dim displayAIO As DisplayInfo = DisplayConfigService.GetDisplayInfos(False).FirstOrDefault(Function(di) di.PhysicallyConnected)
            ' The GpuPort getters index this array directly, so the returned array needs at least
            ' eight entries.
            GpuPortInfo = DisplayConfigService.GetDisplayArrangementInGpu()

            OnPropertyChanged("GpuPortInfo")
            For i As Int32 = 1 To 8
                OnPropertyChanged("GpuPort" & i.ToString())
            Next

            TwoGpuDisplayInfo = New MosaicDisplayInfo(displayAIO, IsInMosaic)
            OnPropertyChanged("TwoGpuDisplayInfo")


        End If
    End Sub
    
    Public Sub Apply()
        ' Passes the whole view model so the service can read its current state.
        DisplayConfigService.SetDisplayConfiguration(Me)
    End Sub

    Public Sub Reload()
        refreshDisplayInfos()
    End Sub


    Public Sub ResetEdidAndMosaic()
        ' State is not read again here; Reload shows the result.
        Driver.Reset()
    End Sub

    Public Sub ShowAddCustomEdid()
        Dim addDialog As New Sellaza.DisplayConfig.Views.AddCustomEdidDialog()
        ' ShowDialog blocks until the dialog closes, so the list is refreshed after any save.
        addDialog.ShowDialog()
        refreshDisplayInfos()
    End Sub

    Public Sub RemoveCustomEdid(config As Models.DisplayConfiguration)
        ' The list is refreshed only when the delete reports success; on False it stays as it was.
        If DisplayConfigService.DeleteFixEdidConfig(config) Then
            refreshDisplayInfos()
        End If
    End Sub

    Public Sub ShowNvidiaSettings()
        ' Falls back to the system control panel when the Nvidia panel call returns False.
        If Not Driver.OpenNvidiaControlPanel() Then
            Driver.OpenSystemControlPanel()
        End If

    End Sub

End Class
End Namespace
