Imports Microsoft.Win32
Imports StokerLog

''' <summary>Alarm settings and the fire, food and timed alarms.</summary>
Public Class AlarmTests
    Private Const AlarmsKey = "HKEY_CURRENT_USER\Software\SelleVan Software\StokerLog\Alarms"

    Private Shared Function Plays() As Integer
        Return Ui.Output.ToString().Split({vbLf}, StringSplitOptions.None).Count(Function(l) l.StartsWith("WMPLib stand-in: play"))
    End Function

    <Fact>
    Public Sub AlarmSettingsAreStoredAndShownAgain()
        Ui.Run(Sub()
                   Dim main = Ui.Start()
                   Ui.DialogHandler = Function(form)
                                          Dim dialog = TryCast(form, AlarmSettings)
                                          If dialog Is Nothing Then Return False
                                          dialog.AlarmMinutes0.Text = "abc"
                                          dialog.AlarmMinutes1.Text = "45"
                                          dialog.FireAlarmFile.Text = "fire.wav"
                                          dialog.ProbeAlarmFile0.Text = "food.wav"
                                          dialog.WebAlarm.Text = "http://127.0.0.1:18080/alarm"
                                          dialog.Button1.PerformClick()
                                          Return True
                                      End Function
                   main.AlarmsToolStripMenuItem.PerformClick()
                   Ui.DialogHandler = Nothing
                   Assert.Equal({0, 45, 0}, main.save.TimedAlarm.Take(3))
                   Assert.Equal("0", Ui.Forms.AlarmSettings.AlarmMinutes0.Text)
                   Alarms.CheckTimedAlarms()
                   Assert.Equal("fire.wav", Registry.GetValue(AlarmsKey, "Fire Alarm", Nothing))
                   Assert.Equal("http://127.0.0.1:18080/alarm", Registry.GetValue(AlarmsKey, "Web Alarm", Nothing))

                   main = Ui.Restart()
                   Assert.Equal("fire.wav", Ui.Forms.AlarmSettings.FireAlarmFile.Text)
                   Assert.Equal("food.wav", Ui.Forms.AlarmSettings.ProbeAlarmFile0.Text)
                   main.save.TimedAlarm(2) = 90
                   Dim shown = ""
                   Ui.DialogHandler = Function(form)
                                          shown = Ui.Forms.AlarmSettings.AlarmMinutes2.Text
                                          form.Close()
                                          Return True
                                      End Function
                   main.AlarmsToolStripMenuItem.PerformClick()
                   Ui.DialogHandler = Nothing
                   Assert.Equal("90", shown)
               End Sub)
    End Sub

    <Fact>
    Public Sub FireOutOfRangeSoundsPostsLogsAndMutes()
        Ui.Run(Sub()
                   Dim main = Ui.StartAgainstStandIn()
                   Ui.Forms.AlarmSettings.FireAlarmFile.Text = "fire.wav"
                   Ui.Forms.AlarmSettings.WebAlarm.Text = "http://127.0.0.1:18080/alarm"
                   Dim before = Plays()
                   main.StartButton.PerformClick()
                   main.FireHigh.Focus()
                   main.FireHigh.Text = "100"
                   main.FireTarget.Focus()
                   Assert.True(Ui.WaitFor(Function() main.AlarmSource.Text = "Fire", 10000))
                   Assert.Equal(Color.Red, main.FireLabel.ForeColor)
                   Assert.True(main.AlarmOff.Enabled)
                   Assert.Contains("WMPLib stand-in: play " & Application.StartupPath & "\fire.wav", Ui.Output.ToString())
                   Assert.True(Ui.WaitFor(Function() Ui.Output.ToString().Contains("POST /alarm Alarm=fire"), 5000))
                   Assert.Contains(IO.File.ReadAllLines(main.save.LogFile.Replace("\", "/")), Function(l) l.StartsWith("Note, ") AndAlso l.EndsWith(", Fire"))
                   Ui.Pump(2500)
                   Assert.Equal(before + 1, Plays())
                   main.AlarmOff.PerformClick()
                   Assert.False(main.AlarmOff.Enabled)
                   Assert.EndsWith("WMPLib stand-in: stop" & Environment.NewLine, Ui.Output.ToString())
                   main.StartButton.PerformClick()
               End Sub)
    End Sub

    <Fact>
    Public Sub CheckAlarmsFollowsFireAndFoodRules()
        Ui.Run(Sub()
                   Dim main = Ui.StartAgainstStandIn()
                   main.RefreshDataFromStokerToolStripMenuItem.PerformClick()
                   Dim save = main.save
                   save.ControlProbe.Current.value = 225
                   save.Probe(0).Current.value = 100
                   save.Probe(2).Current.value = 100
                   main.alarms.check_alarms()
                   Assert.Equal("", main.AlarmSource.Text)

                   ' Low fire while the lid is open is no alarm; once it is closed it is.
                   save.ControlProbe.Current.value = 150
                   main.lid.LidOpen = True
                   main.alarms.check_alarms()
                   Assert.False(Alarms.firealarm)
                   main.lid.LidOpen = False
                   main.alarms.check_alarms()
                   Assert.True(Alarms.firealarm)
                   Assert.Equal("Fire", main.AlarmSource.Text)

                   ' A food probe over its target alarms once, with a note on the graph; a monitor
                   ' probe over its target does not.
                   save.ControlProbe.Current.value = 225
                   main.alarms.check_alarms()
                   Assert.False(Alarms.firealarm)
                   Dim notes = main.zg1.GraphPane.GraphObjList.Count
                   Dim plays = AlarmTests.Plays()
                   save.Probe(0).Current.value = 200
                   save.Probe(2).Current.value = 300
                   main.alarms.check_alarms()
                   main.alarms.check_alarms()
                   Assert.Equal({True, False, False}, Alarms.probealarms.Take(3))
                   Assert.Equal("Brisket", main.AlarmSource.Text)
                   Assert.Equal(Color.Red, main.probedisplaypointer(0).ProbeType.ForeColor)
                   Assert.Equal(notes + 2, main.zg1.GraphPane.GraphObjList.Count)
                   Assert.Equal(plays + 1, AlarmTests.Plays())

                   ' Back in range, the display clears.
                   save.Probe(0).Current.value = 150
                   main.alarms.check_alarms()
                   Assert.False(Alarms.probealarms(0))
                   Assert.Equal("", main.AlarmSource.Text)
                   Assert.False(main.AlarmOff.Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub TimedAlarmFiresOnceWhenItsMinutesHavePassed()
        Ui.Run(Sub()
                   Dim main = Ui.Start()
                   Ui.Forms.AlarmSettings.AlarmMinutes0.Text = "5"
                   Ui.Forms.AlarmSettings.AlarmMinutes1.Text = "30"
                   Ui.Forms.AlarmSettings.AlarmMinutes2.Text = "0"
                   main.StartLogTime = Now.AddMinutes(-10)
                   Dim plays = AlarmTests.Plays()
                   Alarms.CheckTimedAlarms()
                   Alarms.CheckTimedAlarms()
                   Assert.Equal({True, False, False}, Alarms.TimedAlarmFired.Take(3))
                   Assert.Equal("Timed #1", main.AlarmSource.Text)
                   Assert.Equal(plays + 1, AlarmTests.Plays())
                   main.alarms.CheckAlarmsOff()
                   Assert.Equal("Timed #1", main.AlarmSource.Text)
               End Sub)
    End Sub
End Class
