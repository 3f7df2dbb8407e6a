''' <summary>
''' Dialog for viewing and editing the DMX input settings held on CreateDMXLinkIn: an enable flag
''' plus a shutdown and a reboot trigger, each with a channel, a number of seconds and min/max
''' thresholds. Load copies the stored values into the controls. Apply and OK both call SaveMode,
''' which writes them back, saves them with ReadWriteSettings.WriteAutoStartConfig, and then
''' connects or disconnects the input. Cancel closes without writing anything.
''' </summary>
Public Class DMXRemoteDialog


    ''' <summary>
    ''' Enabled state as last loaded or applied, so SaveMode can tell an off-to-on change from an
    ''' input that was already on.
    ''' </summary>
    Private m_DMXEnabledState As Boolean
    Private Sub DMXRemoteDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles Me.Load

        ' With no device found, the box shows unchecked whatever the stored flag is, so a later
        ' save stores False.
        If CreateDMXLinkIn.DMXInInterface.DeviceFound Then
            m_DMXEnabledState = CreateDMXLinkIn.DMXLinkInEnabled
            cbxEnabled.Checked = CreateDMXLinkIn.DMXLinkInEnabled
        Else
            m_DMXEnabledState = False
            cbxEnabled.Checked = False
        End If
        cbxShutDown.Checked = CreateDMXLinkIn.DMXShutDownEnabled
        numChannel1.Value = CreateDMXLinkIn.DMXShutDownAdress
        numTimeOut1.Value = CreateDMXLinkIn.DMXShutDownSeconds
        numMin1.Value = CreateDMXLinkIn.DMXShutDownThresholdMin
        numMax1.Value = CreateDMXLinkIn.DMXShutDownThresholdMax
        cbxReboot.Checked = CreateDMXLinkIn.DMXReBootEnabled
        numCh2.Value = CreateDMXLinkIn.DMXReBootAdress
        numTime2.Value = CreateDMXLinkIn.DMXReBootSeconds
        numMin2.Value = CreateDMXLinkIn.DMXReBootThresholdMin
        numMax2.Value = CreateDMXLinkIn.DMXReBootThresholdMax
    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        'Save the mode
        SaveMode()
    End Sub
    Private Sub SaveMode()
        Try
            CreateDMXLinkIn.DMXLinkInEnabled = cbxEnabled.Checked
            CreateDMXLinkIn.DMXShutDownEnabled = cbxShutDown.Checked
            CreateDMXLinkIn.DMXShutDownAdress = Convert.ToInt32(numChannel1.Value)
            CreateDMXLinkIn.DMXShutDownSeconds = Convert.ToInt32(numTimeOut1.Value)
            CreateDMXLinkIn.DMXShutDownThresholdMin = Convert.ToInt32(numMin1.Value)
            CreateDMXLinkIn.DMXShutDownThresholdMax = Convert.ToInt32(numMax1.Value)

            CreateDMXLinkIn.DMXReBootEnabled = cbxReboot.Checked
            CreateDMXLinkIn.DMXReBootAdress = Convert.ToInt32(numCh2.Value)
            CreateDMXLinkIn.DMXReBootSeconds = Convert.ToInt32(numTime2.Value)
            CreateDMXLinkIn.DMXReBootThresholdMin = Convert.ToInt32(numMin2.Value)
            CreateDMXLinkIn.DMXReBootThresholdMax = Convert.ToInt32(numMax2.Value)

            ReadWriteSettings.WriteAutoStartConfig()
        Catch ex As Exception
            MessageBox.Show("The settings could not be saved: " & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' A separate Try, so the connect step still runs if saving failed; any properties assigned
        ' before that failure keep their new values.
        Try
            'Open the port if it has just been enabled
            If m_DMXEnabledState = False And CreateDMXLinkIn.DMXLinkInEnabled = True Then
                CreateDMXLinkIn.DMXInInterface.ConnectDMXLinkIn()
            End If
            m_DMXEnabledState = CreateDMXLinkIn.DMXLinkInEnabled
            ' Disconnect is called on every Apply while disabled, not only on a change from on to
            ' off.
            If CreateDMXLinkIn.DMXLinkInEnabled = False Then
                CreateDMXLinkIn.DMXInInterface.DisconnectDMXLinkIn()
            End If
        Catch ex As Exception
            MessageBox.Show("The DMX input could not be connected or disconnected: " & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        'Save the mode
        SaveMode()
        ' Closes even when SaveMode has shown an error.
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
