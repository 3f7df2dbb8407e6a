' Dialog for choosing a time zone and a date and time, prefilled with the current local values on
' load. OK checks the zone and the day, then stores both results in the public fields and closes
' with OK. Callers read TimeZonestr and TimeStr only after an OK result.
Imports System.Windows.Forms


Public Class SetupDateTimeDialog
    Public TimeZonestr As String
    Public TimeStr As String

    Private Sub DateTimeSetupDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        list1.DataSource = TimeZoneInfo.GetSystemTimeZones
        ' Setting Text to the local zone's display string preselects the matching entry in the
        ' list.
        list1.Text = TimeZoneInfo.Local.ToString
        nYear.Value = Now.Year
        nMonth.Value = Now.Month
        nDay.Value = Now.Day
        nHour.Value = Now.Hour
        nMinute.Value = Now.Minute
        nSec.Value = Now.Second
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' With no zone selected the cast yields Nothing, .Id throws, and the dialog stays open.
            TimeZonestr = CType(Me.list1.SelectedItem, TimeZoneInfo).Id
        Catch ex As Exception
            Sellaza.Tools.Ui.MsgBox.Show("Please select a time zone from the list.")
            Exit Sub
        End Try
        ' February of a non-leap year has 28 days, so day 30 is rejected and the dialog stays
        ' open.
        If nDay.Value > Date.DaysInMonth(CInt(nYear.Value), CInt(nMonth.Value)) Then
            Sellaza.Tools.Ui.MsgBox.Show("The selected day does not exist in the selected month.")
            Exit Sub
        End If
        ' Fields are joined year to second with no zero padding, so hour 7 and minute 5 appear as
        ' "7/5".
        TimeStr = nYear.Value & "/" & nMonth.Value & "/" & nDay.Value & "/" & nHour.Value & "/" & nMinute.Value & "/" & nSec.Value
        DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

End Class
