' A user control that shows one display's name, hardware status and status image, and lets the
' user pick a configuration profile and choose between the EDID and display radio buttons.
' Assigning DisplayInfo drops the old object's bindings, enables or disables the controls, fills
' labels and image, then binds the combo box and EDID button to the new object. Assigning Nothing
' resets everything to an unknown, disabled state.
Imports Sellaza.DisplayConfig.Models

Namespace Views
    Public Class DisplayConfigurationControl : Inherits UserControl

        Private _displayInfo As IDisplayInfo

        Public Property DisplayInfo As IDisplayInfo
            Get
                Return _displayInfo
            End Get
            Set(ByVal value As IDisplayInfo)
                ' Runs for a different object, or whenever the current value is Nothing, so
                ' assigning Nothing again still resets the controls; re-assigning the same object
                ' is ignored.
                If (Not Object.ReferenceEquals(_displayInfo, value)) OrElse (_displayInfo Is Nothing) Then
                    If _displayInfo IsNot Nothing Then
                        cbProfile.DataBindings.Clear()
                        rbEdid.DataBindings.Clear()
                        rbDisplay.DataBindings.Clear()
                    End If

                    _displayInfo = value
                    If _displayInfo Is Nothing Then
                        SetAllowInteraction(False)
                        Return
                    Else
                        SetAllowInteraction(True)
                    End If

                    lName.Text = _displayInfo.InfoString
                    lStatus.Text = _displayInfo.HardwareInfoString
                    SetImage()

                    ' The item list is bound before the selection so SelectedItem has entries to
                    ' match against.
                    cbProfile.DataBindings.Add("DataSource", _displayInfo, "AvailableConfigurations")
                    Dim bind As New Binding("SelectedItem", _displayInfo, "SelectedConfiguration", True, DataSourceUpdateMode.OnPropertyChanged)
                    bind.ControlUpdateMode = ControlUpdateMode.OnPropertyChanged
                    cbProfile.DataBindings.Add(bind)
                    ' Pushes the combo box's current selection into SelectedConfiguration right
                    ' away, so the model agrees with what is shown.
                    cbProfile.DataBindings("SelectedItem").WriteValue()

                    rbEdid.DataBindings.Add("Checked", _displayInfo, "FixEdid", True, DataSourceUpdateMode.OnPropertyChanged)
                    ' rbDisplay has no binding; it is only set as the opposite of rbEdid here.
                    rbDisplay.Checked = Not rbEdid.Checked
                End If
            End Set
        End Property

        Public Sub New()
            MyBase.New
            InitializeComponent
        End Sub

        Private Sub SetImage()
            ' A display not in use always gets the plain not-connected image, whatever its EDID
            ' state.
            If Not _displayInfo.IsInUse Then
                imgStatus.Image = My.Resources.Resources.display_nc
            Else
                If _displayInfo.PhysicallyConnected Then
                    imgStatus.Image = If(_displayInfo.EdidPresent, My.Resources.Resources.display_c_edid, My.Resources.Resources.display_c)
                Else
                    imgStatus.Image = If(_displayInfo.EdidPresent, My.Resources.Resources.display_nc_edid, My.Resources.Resources.display_nc)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Mono's bindings write SelectedItem back only on a change event, which ComboBox lacks.
        ''' </summary>
        Private Sub cbProfile_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbProfile.SelectedIndexChanged
            ' Null-conditional because no SelectedItem binding exists while no display info is
            ' assigned.
            cbProfile.DataBindings("SelectedItem")?.WriteValue()
        End Sub

        Private Sub SetAllowInteraction(ByVal allowInteraction As Boolean)
            If Not allowInteraction Then
                imgStatus.Image = My.Resources.Resources.display_nc
                lName.Text = ""
                lStatus.Text = "Display status is unknown"
                ' DataSource is cleared first because Items cannot be cleared while the combo box
                ' is data-bound.
                cbProfile.DataSource = Nothing
                cbProfile.Items.Clear()
            End If

            rbEdid.Enabled = allowInteraction
            rbDisplay.Enabled = allowInteraction
            cbProfile.Enabled = allowInteraction
        End Sub

    End Class
End Namespace
