''' <summary>
''' Lets the user choose a time zone and a date and time, prefilled from the current clock on load,
''' then applies both when OK is clicked. The zone is applied first, and any failure there is
''' silently ignored, so the time step still runs. The entered fields are treated as local time and
''' converted to UTC before being handed to TimeZoneInfo.SetTime.
''' </summary>
Public Class DateTimeSetupDialog
    Private Sub DateTimeSetupDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        list1.DataSource = TimeZoneInfo.GetTimeZones
        list1.Text = TimeZoneInfo.CurrentTimeZone.ToString
        nYear.Value = Now.Year
        nMonth.Value = Now.Month
        nDay.Value = Now.Day
        nHour.Value = Now.Hour
        nMinute.Value = Now.Minute
        nSec.Value = Now.Second
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            Dim strTimezone As String
            Dim faep1 As TimeZoneInfo
            ' The selected index is looked up in a fresh GetTimeZones list, so it relies on that
            ' list keeping its load-time order. With no selection the index is -1, and the zone
            ' step fails silently.
            strTimezone = TimeZoneInfo.GetTimeZones.Item(list1.SelectedIndex).StandardName
            faep1 = New TimeZoneInfo(strTimezone)
            TimeZoneInfo.CurrentTimeZone = New TimeZoneInfo(strTimezone)
        Catch ex As Exception

        End Try
        Try
            ' An invalid day, such as 31 in April, throws here: no time is set, the error is shown and
            ' the dialog stays open.
            Dim localTime As New DateTime(Convert.ToInt32(nYear.Value), Convert.ToInt32(nMonth.Value), Convert.ToInt32(nDay.Value), Convert.ToInt32(nHour.Value), Convert.ToInt32(nMinute.Value), Convert.ToInt32(nSec.Value))

            ' The conversion uses the local zone as the system currently reports it.
            Dim utcTime As DateTime = localTime.ToUniversalTime()
            TimeZoneInfo.SetTime(CUShort(utcTime.Year), CUShort(utcTime.Month), CUShort(utcTime.Day), CUShort(utcTime.Hour), CUShort(utcTime.Minute), CUShort(utcTime.Second))
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Me.Close()
    End Sub

End Class
