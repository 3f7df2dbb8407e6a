Namespace Models
    ''' <summary>
    ''' One output as the dialog shows it: its state, current mode and the modes it offers, either the
    ''' driver's (ResConfigs) or the EDID profiles (EdidConfigs), as FixEdid chooses.
    ''' </summary>
    Public Class DisplayInfo
        Inherits InpcBase
        Implements IDisplayInfo

        Public Property DisplayId As Integer
        Public Property Index As Integer Implements IDisplayInfo.Index
        Public Property IsInUse As Boolean Implements IDisplayInfo.IsInUse
        Public Property PhysicallyConnected As Boolean Implements IDisplayInfo.PhysicallyConnected
        Public Property CurrentConfiguration As DisplayConfiguration Implements IDisplayInfo.CurrentConfiguration
        Public Property ResConfigs As DisplayConfiguration() = {} Implements IDisplayInfo.ResConfigs
        Public Property EdidConfigs As DisplayConfiguration() = {} Implements IDisplayInfo.EdidConfigs

        Private _edidPresent As Boolean
        ''' <summary>
        ''' A display running on a custom EDID has its current mode in the EDID list, so it starts
        ''' with that list chosen.
        ''' </summary>
        Public Property EdidPresent As Boolean Implements IDisplayInfo.EdidPresent
            Get
                Return _edidPresent
            End Get
            Set(value As Boolean)
                _edidPresent = value
                _fixEdid = value
            End Set
        End Property

        Private _selectedConfiguration As DisplayConfiguration
        ''' <summary>
        ''' Until one is chosen, the first entry of the list shown (the current mode, else offline).
        ''' </summary>
        Public Property SelectedConfiguration As DisplayConfiguration Implements IDisplayInfo.SelectedConfiguration
            Get
                Return If(_selectedConfiguration, AvailableConfigurations.FirstOrDefault())
            End Get
            Set(value As DisplayConfiguration)
                _selectedConfiguration = value
                OnPropertyChanged("SelectedConfiguration")
            End Set
        End Property

        Private _fixEdid As Boolean
        Public Property FixEdid As Boolean Implements IDisplayInfo.FixEdid
            Get
                Return _fixEdid
            End Get
            Set(value As Boolean)
                _fixEdid = value
                OnPropertyChanged("FixEdid")
                OnPropertyChanged("AvailableConfigurations")
                RaiseEvent AvailableConfigurationsChanged(Me, EventArgs.Empty)
            End Set
        End Property

        ''' <summary>
        ''' The form of change notice that Mono's bindings follow (they ignore PropertyChanged).
        ''' </summary>
        Public Event AvailableConfigurationsChanged As EventHandler

        Public ReadOnly Property AvailableConfigurations As DisplayConfiguration() Implements IDisplayInfo.AvailableConfigurations
            Get
                Return If(FixEdid, EdidConfigs, ResConfigs)
            End Get
        End Property

        Public Overridable ReadOnly Property InfoString As Object Implements IDisplayInfo.InfoString
            Get
                Return String.Format("Output {0} - {1}", Index, ModeText())
            End Get
        End Property

        Public ReadOnly Property HardwareInfoString As Object Implements IDisplayInfo.HardwareInfoString
            Get
                Return If(PhysicallyConnected, "Display connected.", "No display connected.") & If(EdidPresent, " EDID present.", "")
            End Get
        End Property

        Protected Function ModeText() As String
            If CurrentConfiguration Is Nothing Then
                Return "off"
            End If
            Return String.Format(Globalization.CultureInfo.InvariantCulture, "{0}x{1} {2:0.##}hz", CurrentConfiguration.Width, CurrentConfiguration.Height, CurrentConfiguration.RefreshRate)
        End Function
    End Class
End Namespace
