Namespace Models

''' <summary>
''' Holds one display mode (width, height, refresh rate) with flags for the active mode and for a
''' "disable" choice, and turns it into either a list label or an EDID file name.
''' </summary>
Public Class DisplayConfiguration

    Public Property Width As Int32 = 0
    Public Property Height As Int32 = 0
    Public Property RefreshRate As Double = 0.0

    Public Property IsCurrent As Boolean = False
    Public Property IsDisableOption As Boolean = False

    Public Property CustomName As String = ""

    Public Property EdidString As String = ""


    Public Sub New()
    End Sub

    ''' <summary>
    ''' Always clears IsDisableOption, so a disable entry needs the flag set afterwards.
    ''' </summary>
    Public Sub New(width As Int32, height As Int32, refreshRate As Double, Optional isCurrent As Boolean = False, Optional customName As String = "")
        Me.Width = width
        Me.Height = height
        Me.RefreshRate = refreshRate
        Me.IsCurrent = isCurrent
        Me.CustomName = customName
        Me.IsDisableOption = False
    End Sub


    Public ReadOnly Property FixEdidFileName As String
        Get
            Return String.Format("{0}x{1}@{2:f0}_{3}.edid", Width, Height, RefreshRate, CustomName)
        End Get
    End Property

    Public Overrides Function ToString() As String
        If IsDisableOption Then
            Return "-- disable --"
        End If

        ' Checked after the disable flag, so a zeroed disable entry still shows as disable.
        If Width = 0 AndAlso Height = 0 AndAlso RefreshRate = 0 Then
            Return "-- offline --"
        End If

        ' A null or empty name adds nothing; otherwise 1920x1080 at 59.94, current, named TV,
        ' reads "1920x1080 @59.94 (current) [TV]".
        Dim customNameText As String = If(String.IsNullOrEmpty(CustomName), "", String.Format(" [{0}]", CustomName))

        ' Here the rate keeps two decimals, unlike the file name.
        Return String.Format("{0}x{1} @{2:f2}{3}{4}", Width, Height, RefreshRate, If(IsCurrent, " (current)", ""), customNameText)
    End Function

End Class

End Namespace
