' Raises and clears alarms for two fire probes, the food probes, three timed alarms and a lost
' connection, and drives the StokerLog form's labels, alarm source text and AlarmOff button.
' Shared flags remember which alarms are active, so each alarm sounds, logs, posts to the web and
' mails only when it turns on, not on every check. check_alarms compares current readings with
' their limits and then calls CheckAlarmsOff, which stops the sound and disables AlarmOff once no
' flag is set. CheckTimedAlarms counts minutes from StokerLog.StartLogTime separately from the
' probe checks. Sounds play through the media player on StokerLog.
Imports System.Drawing

Public Class Alarms
    ''' <summary>
    ''' Latched state of the first control probe's fire alarm. check_alarms sets it on the first
    ''' out-of-range reading and clears it when the reading returns within limits.
    ''' </summary>
    Public Shared firealarm As Boolean = False
    Public Shared firealarm2 As Boolean = False
    ''' <summary>
    ''' Indexed like save.Probe(i), with fifteen entries.
    ''' </summary>
    Public Shared probealarms() As Boolean = {False, False, False, False, False, False, False, False, False, False, False, False, False, False, False}
    ''' <summary>
    ''' Only entries 0 to 2 are set or read by this class, one for each timed alarm.
    ''' </summary>
    Public Shared TimedAlarmFired() As Boolean = {False, False, False, False, False, False, False, False, False, False, False, False, False, False, False}
    Public Shared ConnectionAlarmFired As Boolean = False
    Shared Sub PlaySound(ByVal filename As String)
        ' A name with no backslash is taken as relative to the startup folder, so "alarm.wav"
        ' becomes StartupPath\alarm.wav, while "C:\sounds\a.wav" is used as it is.
        If filename.IndexOf("\") < 0 Then filename = Application.StartupPath & "\" & filename
        With StokerLog
            ' Setting URL replaces any sound already playing, so the alarm that fired most
            ' recently is the one heard.
            .AxWindowsMediaPlayer.URL = filename
            .AxWindowsMediaPlayer.controls.play()
        End With
    End Sub
    Shared Sub StopSound()
        StokerLog.AxWindowsMediaPlayer.controls.stop()
    End Sub
    ''' <summary>
    ''' Plays a fixed file through My.Computer.Audio instead of the media player, so StopSound does
    ''' not stop it.
    ''' </summary>
    Sub PlayBackgroundSound()
        My.Computer.Audio.Play("C:\Users\Public\Music\Sample Music\Amanda.wma", AudioPlayMode.Background)
    End Sub
    Shared Sub check_alarms()
        Dim alarmcolor As Color = Color.Red
        Dim i As Integer
        With StokerLog.save
            ' A reading of zero or less, or exactly 32, skips the fire check, and firealarm keeps
            ' whatever state it had.
            If .ControlProbe.Name.name <> "No Control" And .ControlProbe.alarmtype = alarmtype.fire And .ControlProbe.Current.value > 0 And .ControlProbe.Current.value <> 32 Then
                'fire alarm
                If .ControlProbe.Current.value > .ControlProbe.HighSet.value Or (.ControlProbe.Current.value < .ControlProbe.LowSet.value And StokerLog.lid.LidOpen = False) Then
                    ' Reached when the reading is above HighSet, or below LowSet with the lid
                    ' closed. With HighSet 275 and LowSet 200, a reading of 190 alarms with the
                    ' lid closed but not with it open.
                    If firealarm = False Then
                        firealarm = True
                        StokerLog.FireLabel.ForeColor = alarmcolor
                        PlaySound(AlarmSettings.FireAlarmFile.Text)
                        StokerLog.AlarmSource.Text = "Fire"
                        StokerLog.Filelog.LogMessage(StokerLog.AlarmSource.Text)
                        StokerLog.AlarmOff.Enabled = True
                        SendWebAlarm("Alarm=fire")
                        Mail.SendMailAlarm(" fire")
                    End If

                Else 'no alarm but fire was active
                    ' Clearing only restores the label colour. Stopping the sound and disabling
                    ' AlarmOff is left to CheckAlarmsOff.
                    If firealarm = True Then
                        firealarm = False
                        StokerLog.FireLabel.ForeColor = Color.Black
                    End If
                End If
            End If
            'end firealarm
            If .ControlProbe2.Name.name <> "No Control" And .ControlProbe2.alarmtype = alarmtype.fire And .ControlProbe2.Current.value > 0 And .ControlProbe2.Current.value <> 32 Then
                'fire alarm 2
                If .ControlProbe2.Current.value > .ControlProbe2.HighSet.value Or (.ControlProbe2.Current.value < .ControlProbe2.LowSet.value And StokerLog.lid.LidOpen = False) Then
                    ' Written on every check while the condition holds, not only when the alarm
                    ' first trips.
                    StokerLog.StatusUpdate("high/low " & .ControlProbe2.HighSet.value & "/" & .ControlProbe2.LowSet.value)
                    If firealarm2 = False Then
                        firealarm2 = True
                        ' The second pit's label is on the StokerLog2 form.
                        StokerLog2.FireLabel2.ForeColor = alarmcolor
                        PlaySound(AlarmSettings.FireAlarmFile.Text)
                        StokerLog.AlarmSource.Text = "Fire Pit 2"
                        StokerLog.Filelog.LogMessage(StokerLog.AlarmSource.Text)
                        StokerLog.AlarmOff.Enabled = True
                        SendWebAlarm("Alarm=fire Pit 2")
                        Mail.SendMailAlarm("fire Pit 2")
                    End If

                Else 'no alarm but fire2 was active
                    If firealarm2 = True Then
                        firealarm2 = False
                        StokerLog2.FireLabel2.ForeColor = Color.Black
                    End If
                End If
            End If

            'process the probe alarms
            For i = 0 To .ProbeCount - 1
                ' Only probes whose alarm type is food are checked. Other probes keep their flags
                ' unchanged.
                If .Probe(i).alarmtype = alarmtype.food Then
                    'this checks if the temp is over set temp
                    'or under the control probe low if fire is on.
                    If .Probe(i).Current.value > .Probe(i).Target.value Or (.ControlProbe.Name.name = "No Control" And .ControlProbe.alarmtype = alarmtype.fire And .Probe(i).Current.value < .ControlProbe.LowSet.value) Then
                        'probe high alarm
                        If probealarms(i) = False Then
                            ' Trips when the reading exceeds Target, for example 165 against 160.
                            ' The low test applies only when the control probe's name is "No
                            ' Control" and its type is fire, and it compares this probe with the
                            ' control probe's LowSet.
                            probealarms(i) = True
                            StokerLog.AlarmSource.Text = .Probe(i).Name.name
                            StokerLog.Filelog.LogMessage("Probe Alarm " & StokerLog.AlarmSource.Text)
                            StokerLog.AlarmOff.Enabled = True
                            SendWebAlarm("Alarm=probe:" & .Probe(i).Name.name)
                            ' Name and current value are joined with no separator, so "Brisket" at
                            ' 165 with target 160 mails " Probe:Brisket165/160".
                            Mail.SendMailAlarm(" Probe:" & .Probe(i).Name.name & .Probe(i).Current.value.ToString & "/" & .Probe(i).Target.value.ToString)

                            'Change the probe label's color.
                            StokerLog.probedisplaypointer(i).ProbeType.ForeColor = alarmcolor
                            'write a status message
                            If .Probe(i).Name.name.Contains("*") = False Then
                                ' WhichGraph must be set before WriteCaption. Names containing "*"
                                ' are captioned on StokerLog2's zg2, and all other names on zg1.
                                CaptionEditForm.WhichGraph = StokerLog.zg1
                            Else
                                CaptionEditForm.WhichGraph = StokerLog2.zg2
                            End If
                            CaptionEditForm.WriteCaption("Alarm", Color.Green, .Probe(i).Current.value, Now)
                            PlaySound(AlarmSettings.ProbeAlarmFile0.Text)
                        End If
                    Else
                        'Probe alarm off
                        If probealarms(i) = True Then
                            ' Clearing one probe does not stop the sound. The CheckAlarmsOff call
                            ' at the end of check_alarms decides that.
                            probealarms(i) = False
                            StokerLog.probedisplaypointer(i).ProbeType.ForeColor = Color.Black

                        End If
                    End If
                End If
            Next
        End With
        ' Runs after every pass, so the sound stops and AlarmOff is disabled as soon as the last
        ' active alarm clears.
        CheckAlarmsOff()
    End Sub
    Shared Sub CheckAlarmsOff()
        ' Set when any probe or timed flag is active.
        Dim alarm As Boolean = False
        With StokerLog
            For i = 0 To .save.ProbeCount - 1
                If probealarms(i) Then
                    alarm = True
                End If
            Next
            For i = 0 To 2
                If TimedAlarmFired(i) Then alarm = True
            Next

            ' Any one active flag keeps the sound playing and AlarmOff enabled.
            If alarm = False And firealarm = False And ConnectionAlarmFired = False And firealarm2 = False Then
                .AlarmSource.Text = ""
                .AlarmOff.Enabled = False
                StopSound()
            End If
        End With
    End Sub
    ''' <summary>
    ''' Stops the sound and disables the button but leaves every flag set. An alarm that is still
    ''' active therefore does not sound again until it clears and trips once more.
    ''' </summary>
    Sub TurnOffAllAlarms()
        StopSound()

        StokerLog.AlarmOff.Enabled = False
    End Sub

    Sub ConnectionAlarm()
        ' The flag makes the sound, log entry and mail happen once, however often this is called
        ' while the connection is down.
        If ConnectionAlarmFired = False Then

            ConnectionAlarmFired = True
            StokerLog.AlarmSource.Text = "Connection Lost"
            StokerLog.Filelog.LogMessage(StokerLog.AlarmSource.Text)
            StokerLog.AlarmOff.Enabled = True
            PlaySound(AlarmSettings.ConnectionAlarm.Text)
            Mail.SendMailAlarm(StokerLog.AlarmSource.Text)
        End If
    End Sub
    Shared Sub CheckTimedAlarms()
        Dim TimedAlarmTime As Double
        Dim tdt As Date
        'first timed alarm
        If CInt(AlarmSettings.AlarmMinutes0.Text) > 0 Then
            ' The trigger time is StartLogTime plus the minutes. A log started at 18:00 with 90
            ' minutes fires on the first check after 19:30. A value of 0 or less turns this alarm
            ' off.
            tdt = DateAdd(DateInterval.Minute,
                          CInt(AlarmSettings.AlarmMinutes0.Text),
                          StokerLog.StartLogTime)
            ' Both times are compared as OLE Automation day counts, which order the same way as
            ' the Date values.
            TimedAlarmTime = tdt.ToOADate
            If TimedAlarmTime < Now.ToOADate Then
                If TimedAlarmFired(0) = False Then 'make sure we do not fire again
                    PlaySound(AlarmSettings.Timed0AlarmFile.Text)
                    ' Once set, this alarm is skipped on later checks even though its time stays
                    ' in the past.
                    TimedAlarmFired(0) = True
                    StokerLog.AlarmOff.Enabled = True
                    StokerLog.AlarmSource.Text = "Timed #1"
                    StokerLog.Filelog.LogMessage(StokerLog.AlarmSource.Text)
                    SendWebAlarm("Alarm=" & StokerLog.AlarmSource.Text)
                    Mail.SendMailAlarm(StokerLog.AlarmSource.Text)
                End If
            End If
        End If
        'second timed alarm
        If CInt(AlarmSettings.AlarmMinutes1.Text) > 0 Then
            ' Same as the first timed alarm, with its own minutes, sound file and flag index 1.
            tdt = DateAdd(DateInterval.Minute, CInt(AlarmSettings.AlarmMinutes1.Text), StokerLog.StartLogTime)
            TimedAlarmTime = tdt.ToOADate
            If TimedAlarmTime < Now.ToOADate Then
                If TimedAlarmFired(1) = False Then
                    PlaySound(AlarmSettings.Timed1AlarmFile.Text)
                    TimedAlarmFired(1) = True
                    StokerLog.AlarmOff.Enabled = True
                    StokerLog.AlarmSource.Text = "Timed #2"
                    StokerLog.Filelog.LogMessage(StokerLog.AlarmSource.Text)
                    SendWebAlarm("Alarm=" & StokerLog.AlarmSource.Text)
                    Mail.SendMailAlarm(StokerLog.AlarmSource.Text)
                End If
            End If
        End If    'end second timed alarm
        'begin 3rd timed alarm
        If CInt(AlarmSettings.AlarmMinutes2.Text) > 0 Then
            ' Same as the first timed alarm, with its own minutes, sound file and flag index 2.
            tdt = DateAdd(DateInterval.Minute, CInt(AlarmSettings.AlarmMinutes2.Text), StokerLog.StartLogTime)
            TimedAlarmTime = tdt.ToOADate
            If TimedAlarmTime < Now.ToOADate Then
                If TimedAlarmFired(2) = False Then
                    PlaySound(AlarmSettings.Timed2AlarmFile.Text)
                    TimedAlarmFired(2) = True
                    StokerLog.AlarmOff.Enabled = True
                    StokerLog.AlarmSource.Text = "Timed #3"
                    StokerLog.Filelog.LogMessage(StokerLog.AlarmSource.Text)
                    SendWebAlarm("Alarm=" & StokerLog.AlarmSource.Text)
                    Mail.SendMailAlarm(StokerLog.AlarmSource.Text)
                End If
            End If
        End If
        'end 3rd timed alarm

    End Sub
    Shared Sub SendWebAlarm(ByVal EventString As String)
        ' Posts the event text, such as "Alarm=fire", through postweb together with the text of
        ' the WebAlarm setting.
        StokerLog.postweb.postWeb(EventString, AlarmSettings.WebAlarm.Text)
    End Sub
End Class
