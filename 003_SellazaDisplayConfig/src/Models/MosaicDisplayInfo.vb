Namespace Models
    ''' <summary>
    ''' The one Mosaic spanned over the outputs of two GPUs, shown through its first connected display
    ''' (none when displayAIO is Nothing).
    ''' </summary>
    Public Class MosaicDisplayInfo
        Inherits DisplayInfo

        Public ReadOnly Property IsInMosaic As Boolean

        Public Sub New(displayAIO As DisplayInfo, isInMosaic As Boolean)
            Me.IsInMosaic = isInMosaic
            If displayAIO IsNot Nothing Then
                DisplayId = displayAIO.DisplayId
                Index = displayAIO.Index
                IsInUse = displayAIO.IsInUse
                PhysicallyConnected = displayAIO.PhysicallyConnected
                CurrentConfiguration = displayAIO.CurrentConfiguration
                ResConfigs = displayAIO.ResConfigs
                EdidConfigs = displayAIO.EdidConfigs
                EdidPresent = displayAIO.EdidPresent
            End If
        End Sub

        Public Overrides ReadOnly Property InfoString As Object
            Get
                Return String.Format("Mosaic {0} - {1}", If(IsInMosaic, "on", "off"), ModeText())
            End Get
        End Property
    End Class
End Namespace
