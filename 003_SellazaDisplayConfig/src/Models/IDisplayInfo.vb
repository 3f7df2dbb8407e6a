' Defines the contract for one display: its index, connection and in-use flags, EDID data,
' descriptive strings, and its current, selected and available display configurations.
Namespace Models
Public Interface IDisplayInfo

  ReadOnly Property HardwareInfoString
  ReadOnly Property InfoString

  Property Index As Integer

  Property CurrentConfiguration As DisplayConfiguration
  Property SelectedConfiguration As DisplayConfiguration

  ReadOnly Property AvailableConfigurations As DisplayConfiguration()

  Property PhysicallyConnected As Boolean

  Property EdidPresent As Boolean
  Property EdidConfigs As DisplayConfiguration()

  Property FixEdid As Boolean
  Property ResConfigs As DisplayConfiguration()

  Property IsInUse As Boolean
End Interface
End Namespace
