' A Windows Forms dialog for display configuration, backed by a SetConfigurationsViewModel. It
' binds four display controls, eight graphics-card port indicators, a mosaic checkbox, a
' second-GPU display control and a custom EDID list to that view model. The constructor counts
' physical GPUs and picks the mosaic or two-GPU layout from that count. Apply, reload and reset go
' through RunWithProgressDialog, which disables the form and runs the action on a background task.
' It then reloads the view model on the UI thread, waits, re-enables the form and raises
' DisplayConfigChanged. After each view model change, every binding is read again explicitly.
Imports Sellaza.DisplayConfig.ViewModels

Namespace Views
    Public Class SetConfigurationDialog

        Private _viewModel As SetConfigurationsViewModel

        ''' <summary>
        ''' These arrays let the binding loops work by index: the control at array index i-1 pairs
        ''' with the view model property ending in i.
        ''' </summary>
        Private DisplayControls As DisplayConfigurationControl()
        Private GraficsCardPorts As GraficsCardPort()

        Public Sub New()

            ' Dieser Aufruf ist für den Designer erforderlich.
            InitializeComponent()

            ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
            DisplayControls = New DisplayConfigurationControl() {DisplayConfigurationControl1, DisplayConfigurationControl2, DisplayConfigurationControl3, DisplayConfigurationControl4}
            GraficsCardPorts = New GraficsCardPort() {GraficsCardPort1, GraficsCardPort2, GraficsCardPort3, GraficsCardPort4, GraficsCardPort5, GraficsCardPort6, GraficsCardPort7, GraficsCardPort8}
            ' Every DisplayConfigChanged raised by this dialog is forwarded to
            ' ConfigurationDialog.RelayDisplayConfigChanged.
            AddHandler DisplayConfigChanged, AddressOf ConfigurationDialog.RelayDisplayConfigChanged

            'Get the physical GPUs if it is one use the mosaic panel in all other cases the standard Panel
            Dim numberOfPhysicalGpus As Integer = Driver.GetPhysicalGpus.Count
            ' Only exactly one GPU selects mosaic mode, so a machine with two GPUs gets useMosaic
            ' False and the two-GPU panel.
            Dim useMosaic As Boolean = numberOfPhysicalGpus = 1

            Me.InitializeViewModel(New ViewModels.SetConfigurationsViewModel(useMosaic))
            If useMosaic Then
                Me.pnlOneGpu.Show()
                Me.pnlTwoGpu.Hide()
            Else
                Me.pnlOneGpu.Hide()
                Me.pnlTwoGpu.Show()
            End If

        End Sub

        Private Sub InitializeViewModel(ByVal vm As ViewModels.SetConfigurationsViewModel)
            ' Old bindings are cleared before a new view model is bound, because Windows Forms
            ' rejects a second binding to the same control property.
            If _viewModel IsNot Nothing Then
                For i As Integer = 0 To DisplayControls.Length - 1
                    DisplayControls(i).DataBindings.Clear()
                Next
                cboxMosaic.DataBindings.Clear()
                pnlOneGpu.DataBindings.Clear()
                pnlTwoGpu.DataBindings.Clear()
                lDriverVersion.Text = ""
                lbCustomEdids.DataSource = Nothing
                TwoGpuDisplayControl.DataBindings.Clear()
            End If

            _viewModel = vm
            ' The loop counts from 1 so that property names match: index 0 binds "DisplayInfo1"
            ' and index 3 binds "DisplayInfo4".
            For i As Integer = 1 To DisplayControls.Length
                Dim displayInfoBinding As New Binding("DisplayInfo", _viewModel, "DisplayInfo" + i.ToString, True, DataSourceUpdateMode.OnPropertyChanged)
                DisplayControls(i - 1).DataBindings.Add(displayInfoBinding)
            Next

            lDriverVersion.Text = _viewModel.DriverVersion
            lbCustomEdids.DataSource = _viewModel.CustomEdids

            ' With both update modes set to OnPropertyChanged, ticking the box writes IsInMosaic
            ' at once, and view model changes reach the checkbox without waiting for validation.
            Dim mosaicBinding As Binding = New Binding("Checked", _viewModel, "IsInMosaic", True)
            mosaicBinding.ControlUpdateMode = ControlUpdateMode.OnPropertyChanged
            mosaicBinding.DataSourceUpdateMode = DataSourceUpdateMode.OnPropertyChanged
            cboxMosaic.DataBindings.Add(mosaicBinding)

            'Bind the Data of the GPU2 to the formular
            TwoGpuDisplayControl.DataBindings.Add(New Binding("DisplayInfo", _viewModel, "TwoGpuDisplayInfo", True, DataSourceUpdateMode.OnPropertyChanged))

            'Bind the Data of the Graphic Card Ports to the formular
            For i As Integer = 1 To GraficsCardPorts.Length
                ' Ports at indexes 0 to 7 bind to GpuPort1 through GpuPort8.
                GraficsCardPorts(i - 1).DataBindings.Add(New Binding("IsConnected", _viewModel, "GpuPort" + i.ToString, True, DataSourceUpdateMode.OnPropertyChanged))
            Next

        End Sub

        ''' <summary>
        ''' CBool turns a Nothing value into False, so the handler returns True in that case.
        ''' </summary>
        Sub InvertBool(ByVal sender As Object, ByVal e As ConvertEventArgs)
            e.Value = Not CBool(e.Value)
        End Sub

        Private Sub RunWithProgressDialog(action As Action, doUiRefresh As Boolean)
            'Show the progress dialog
            Dim progressDialog = New ProgressDialog
            ' Disabling the form stops a second action from starting while one is still running.
            Me.Enabled = False

            progressDialog.Show()

            ' Start the action in a background task.
            RaiseEvent DisplayConfigChanging(Me, New EventArgs)

            ' The task is created but not started, so all continuations are attached before it
            ' runs.
            Dim actionTask As Task = New Task(action)

            Dim actionAndReloadTask = actionTask
            If doUiRefresh Then
                ' ContinueWith runs whether or not the action faulted, so the view model is
                ' reloaded even after a failed apply.
                actionAndReloadTask = actionTask.ContinueWith(Sub() Reload())
            End If

            ' These continuations run off the UI thread. The 2000 ms delay holds the dialog
            ' disabled, and Me.Invoke moves the closing steps back to the UI thread.
            actionAndReloadTask.ContinueWith(Sub() Task.Delay(2000).Wait()).ContinueWith(
                Sub(t)
                    Me.Invoke(
                        Sub()
                            ' Enable the dialog.
                            Me.Enabled = True
                            RaiseEvent DisplayConfigChanged(Me, New EventArgs)
                            progressDialog.Close()
                            ' Only the action task is checked, and GetBaseException shows the
                            ' innermost error message.
                            If actionTask.IsFaulted Then
                                MessageBox.Show(Me, actionTask.Exception.GetBaseException().Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End If
                        End Sub)
                End Sub)

            actionTask.Start()
        End Sub
        ''' <summary>
        ''' Reload is called from a pool thread, so Invoke runs the view model reload and the
        ''' binding reads on the UI thread and blocks until they finish.
        ''' </summary>
        Private Sub Reload()
            Me.Invoke(Sub()
                          _viewModel.Reload()
                          ReadBindings()
                      End Sub)
        End Sub

        ''' <summary>
        ''' Mono's bindings do not follow PropertyChanged, so they read the view model again.
        ''' </summary>
        Private Sub ReadBindings()
            For Each c As Control In DisplayControls.Cast(Of Control)().Concat(GraficsCardPorts).Concat(New Control() {cboxMosaic, TwoGpuDisplayControl})
                For Each b As Binding In c.DataBindings
                    b.ReadValue()
                Next
            Next
        End Sub

        Private Sub bApply_Click(sender As Object, e As EventArgs) Handles bApply.Click
            RunWithProgressDialog(Sub()
                                      _viewModel.Apply()
                                  End Sub, True)
        End Sub

        ''' <summary>
        ''' The empty action means this button only runs the reload, the delay and both events.
        ''' </summary>
        Private Sub bReload_Click(sender As Object, e As EventArgs) Handles bReload.Click
            RunWithProgressDialog(Sub()
                                  End Sub, True)
        End Sub

        Private Sub bNvidiaSettings_Click(sender As Object, e As EventArgs) Handles bNvidiaSettings.Click
            _viewModel.ShowNvidiaSettings()
        End Sub

        Private Sub bReset_Click(sender As Object, e As EventArgs) Handles bReset.Click
            'Reset the EDID and Mosaic
            RunWithProgressDialog(Sub()
                                      _viewModel.ResetEdidAndMosaic()
                                  End Sub, True)
        End Sub

        ''' <summary>
        ''' The custom EDID dialog runs synchronously on the UI thread with no progress dialog, so
        ''' the bindings can be read again right after it returns.
        ''' </summary>
        Private Sub bAddCustomEdid_Click(sender As Object, e As EventArgs) Handles bAddCustomEdid.Click
            _viewModel.ShowAddCustomEdid()
            ReadBindings()
        End Sub

        Private Sub bRemoveCustomEdid_Click(sender As Object, e As EventArgs) Handles bRemoveCustomEdid.Click
            ' TryCast gives Nothing when nothing is selected or the item has another type, and
            ' then no change is made.
            Dim edid = TryCast(lbCustomEdids.SelectedItem, Models.DisplayConfiguration)
            If Not edid Is Nothing Then
                _viewModel.RemoveCustomEdid(edid)
                _viewModel.Reload()
                ReadBindings()
            End If
        End Sub

        Public Event DisplayConfigChanging(ByVal sender As Object, ByVal e As EventArgs)
        Public Event DisplayConfigChanged(ByVal sender As Object, ByVal e As EventArgs)

    End Class
End Namespace
