''' <summary>
''' Timed alarm minutes, the sound file of each alarm and the web alarm URL. Done stores the minutes
''' in the cook and puts them back in the boxes as stored ("abc" becomes 0); it stores the files
''' and URL in the registry, under the names ReadAlarmSettings reads.
''' </summary>
Public Class AlarmSettings

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        With StokerLog
            .save.TimedAlarm(0) = CInt(Val(AlarmMinutes0.Text))
            .save.TimedAlarm(1) = CInt(Val(AlarmMinutes1.Text))
            .save.TimedAlarm(2) = CInt(Val(AlarmMinutes2.Text))
            AlarmMinutes0.Text = CStr(.save.TimedAlarm(0))
            AlarmMinutes1.Text = CStr(.save.TimedAlarm(1))
            AlarmMinutes2.Text = CStr(.save.TimedAlarm(2))
            .Settings.SetAlarmFile("Fire Alarm", FireAlarmFile.Text)
            .Settings.SetAlarmFile("Probe0 Alarm", ProbeAlarmFile0.Text)
            .Settings.SetAlarmFile("Probe1 Alarm", ProbeAlarmFile1.Text)
            .Settings.SetAlarmFile("Probe2 Alarm", ProbeAlarmFile2.Text)
            .Settings.SetAlarmFile("Timed0 Alarm", Timed0AlarmFile.Text)
            .Settings.SetAlarmFile("Timed1 Alarm", Timed1AlarmFile.Text)
            .Settings.SetAlarmFile("Timed2 Alarm", Timed2AlarmFile.Text)
            .Settings.SetAlarmFile("Connection Alarm", ConnectionAlarm.Text)
            .Settings.SetAlarmFile("Web Alarm", WebAlarm.Text)
        End With
        Close()
    End Sub
End Class
