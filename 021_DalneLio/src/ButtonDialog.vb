' Edits the settings of three configurable buttons. Each row has an action combo box, a label text
' box, an auto-start checkbox and a delay spinner. Load copies the current values from MainProg
' into the controls. Apply copies them back, renames the matching OSD button and label, and then
' calls WriteAutoStartConfig. OK and Apply redraw the status and LCD after applying, and any close
' redraws them again. An action is either one of the fixed command names or a file path chosen
' through a file dialog.
Imports System.IO

Public Class ButtonDialog
    ''' <summary>
    ''' The same list fills all three combo boxes. When an action comes from a file dialog, it is
    ''' held only in the combo's Text and is not one of these entries.
    ''' </summary>
    Public CmdList() As String = {"DISPLAY SETUP", "FILE BROWSER", "NETWORK SETUP", _
                                  "RAID UTILITY", "REBOOT", "SHOW LOG", "TASK MANAGER", "TEST PATTERN"}

    ''' <summary>
    ''' Runs on every close, whether by OK, Cancel or the window's close box. After OK the status
    ''' and LCD are therefore drawn twice. Cancel redraws them without applying anything.
    ''' </summary>
    Private Sub ButtonDialog_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Call DrawStatus()
        Call DrawLCD(LCDimage)
    End Sub

    Private Sub ButtonDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmb1.Items.AddRange(CmdList)
        cmb2.Items.AddRange(CmdList)
        cmb3.Items.AddRange(CmdList)

        cmb1.Text = MainProg.MyB1Action
        txtB1.Text = MainProg.MyB1Label
        cbx1.Checked = MainProg.MyB1AutoStartEnabled
        ' NumericUpDown.Value throws if the stored delay lies outside the spinner's Minimum and
        ' Maximum.
        num1.Value = MainProg.MyB1AutoStartDelay

        cmb2.Text = MainProg.MyB2Action
        txtB2.Text = MainProg.MyB2Label
        cbx2.Checked = MainProg.MyB2AutoStartEnabled
        num2.Value = MainProg.MyB2AutoStartDelay

        cmb3.Text = MainProg.MyB3Action
        txtB3.Text = MainProg.MyB3Label
        cbx3.Checked = MainProg.MyB3AutoStartEnabled
        num3.Value = MainProg.MyB3AutoStartDelay

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Call Apply()
        Call DrawStatus()
        Call DrawLCD(LCDimage)
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Call Apply()
        Call DrawStatus()
        Call DrawLCD(LCDimage)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Button 1 drives the OSD Browser controls, button 2 the Output controls and button 3 the
    ''' Network controls. WriteAutoStartConfig runs only after all three rows are copied, so the
    ''' saved configuration contains the new values for every row.
    ''' </summary>
    Private Sub Apply()
        MainProg.MyB1Label = txtB1.Text
        MainProg.OSD.btnBrowser.Text = MainProg.MyB1Label
        MainProg.OSD.lblBrowser.Text = MainProg.MyB1Label
        MainProg.MyB1Action = cmb1.Text
        MainProg.MyB1AutoStartEnabled = cbx1.Checked
        MainProg.MyB1AutoStartDelay = num1.Value

        MainProg.MyB2Label = txtB2.Text
        MainProg.OSD.btnOutput.Text = MainProg.MyB2Label
        MainProg.OSD.lblOutput.Text = MainProg.MyB2Label
        MainProg.MyB2Action = cmb2.Text
        MainProg.MyB2AutoStartEnabled = cbx2.Checked
        MainProg.MyB2AutoStartDelay = num2.Value

        MainProg.MyB3Label = txtB3.Text
        MainProg.OSD.btnNetwork.Text = MainProg.MyB3Label
        MainProg.OSD.lblNetwork.Text = MainProg.MyB3Label
        MainProg.MyB3Action = cmb3.Text
        MainProg.MyB3AutoStartEnabled = cbx3.Checked
        MainProg.MyB3AutoStartDelay = num3.Value

        Call WriteAutoStartConfig()
    End Sub

    Private Sub btn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn1.Click
        Dim dlg As New OpenFileDialog
        If dlg.ShowDialog = DialogResult.OK Then
            cmb1.Text = dlg.FileName
            ' Picking C:\Tools\report.exe sets the action to that full path and the label to
            ' report.
            txtB1.Text = Path.GetFileNameWithoutExtension(dlg.FileName)
        End If
    End Sub

    Private Sub btn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn2.Click
        Dim dlg As New OpenFileDialog
        If dlg.ShowDialog = DialogResult.OK Then
            cmb2.Text = dlg.FileName
            txtB2.Text = Path.GetFileNameWithoutExtension(dlg.FileName)
        End If
    End Sub

    Private Sub btn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn3.Click
        Dim dlg As New OpenFileDialog
        If dlg.ShowDialog = DialogResult.OK Then
            cmb3.Text = dlg.FileName
            txtB3.Text = Path.GetFileNameWithoutExtension(dlg.FileName)
        End If
    End Sub

    ''' <summary>
    ''' Choosing a list entry replaces any custom label with the command name. For example, picking
    ''' REBOOT sets the label to REBOOT.
    ''' </summary>
    Private Sub cmb1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb1.SelectedIndexChanged
        txtB1.Text = cmb1.Text
    End Sub
    Private Sub cmb2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb2.SelectedIndexChanged
        txtB2.Text = cmb2.Text
    End Sub
    Private Sub cmb3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb3.SelectedIndexChanged
        txtB3.Text = cmb3.Text
    End Sub
End Class
