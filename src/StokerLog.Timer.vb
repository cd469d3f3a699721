' Each Timer1 tick runs one logging cycle. It chooses between an HTTP read, a simulated stoker or
' the telnet link, feeds the readings into graph curves and alarm checks, and then calls
' TimerUpdate to log, refresh elapsed time and apply timed-cook targets. FindAlarmTypes parses a
' "var sel =" list of alternating flags and quoted codes: control probes take the leading entries
' and food probes take the rest in order. SimulateStoker builds stoker-format lines and passes
' them to TempTimer.ProcessString. Timer1 is switched off at the start of each tick and switched
' back on only on paths where logging continues.
Imports System.Threading
Imports System.Drawing.Drawing2D
Imports ZedGraph

Partial Public Class StokerLog
    Inherits Form

    '
    ' Routine to process a string read from the stoker
    ' or http.
    '------------------------------------------------------
    Sub FindAlarmTypes(ByRef SourceString As String)
        Const searchstring = "var sel ="
        Const AlarmNumber = 17
        Dim Ending%, AlarmCount%
        Dim Start% = SourceString.IndexOf(searchstring, 0) 'Find the alarm list
        If Start < 0 Then Exit Sub 'String not found, exit
        Dim Finish% = SourceString.IndexOf("]") 'Find end of label
        ' Skips the 9-character search string plus the two characters after it, so Start lands on
        ' the first flag.
        Start += 11
        'An array for the final values
        Dim OnOrOff(AlarmNumber - 1) As Integer
        Dim AlarmCode(AlarmNumber - 1) As String
        Ending = SourceString.IndexOf(",", Start)
        If Ending < 0 Then Exit Sub
        'Start at beginning of the first alarm
        Finish = SourceString.IndexOf("]", Ending)
        Dim counter = 0
        ' Each entry is read as flag, comma, quote, code, quote, comma. For 1,"ABC",0,"DEF"] the
        ' first pass takes "1" and "ABC", then Start moves two past the closing quote onto "0".
        While Start < Finish
            Ending = SourceString.IndexOf(",", Start)
            ' Relies on implicit String-to-Integer conversion, so a non-numeric flag throws here.
            OnOrOff(counter) = SourceString.Substring(Start, Ending - Start)

            Start = Ending + 2
            Ending = SourceString.IndexOf("""", Start) 'Text enclosed in quotes
            If Ending < 0 Then Exit While
            AlarmCode(counter) = SourceString.Substring(Start, Ending - Start)
            Start = Ending + 2
            counter += 1
        End While
        Dim StartingPoint = 0
        ' If the first code has two characters or fewer, the list is treated as empty and no entry
        ' is given to a control probe.
        If AlarmCode(0).Length > 2 Then  'Check for empty list
            ' When the text holds a control probe's serial number, that probe takes the leading
            ' entry and food probes start after it.
            If SourceString.Contains(save.ControlProbe.Name.SerialNum) Then
                If OnOrOff(0) Then
                    save.ControlProbe.alarmtype = alarmtype.fire
                Else
                    save.ControlProbe.alarmtype = alarmtype.none
                End If
                StartingPoint = 1
            End If
            ' If only the second serial matches, StartingPoint still becomes 2, so entry 0 is not
            ' given to any probe.
            If AlarmCode(1) <> Nothing AndAlso SourceString.Contains(save.ControlProbe2.Name.SerialNum) Then
                If OnOrOff(1) Then
                    save.ControlProbe2.alarmtype = alarmtype.fire
                Else
                    save.ControlProbe2.alarmtype = alarmtype.none
                End If
                StartingPoint = 2
            End If
        End If
        AlarmCount = counter
        ' With StartingPoint 1 and four entries, entries 1 to 3 map to Probe(0) to Probe(2).
        For counter = StartingPoint To AlarmCount - 1
            If OnOrOff(counter) Then
                save.Probe(counter - StartingPoint).alarmtype = alarmtype.food
            Else
                save.Probe(counter - StartingPoint).alarmtype = alarmtype.none
            End If
        Next counter
    End Sub


    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim c As Cursor, i As Integer
        ' Disabled first so no further tick fires while this one is still working; each path that
        ' keeps logging turns it back on.
        Timer1.Enabled = False
        If RampData.UpdateRamp Then ChangeRamp()
        RampedTempsForm.RampedTempsCheck()
        If AlarmSettings.TimedAlarm.Checked = True Then _
        alarms.CheckTimedAlarms()
        If Mail.MailLogActive = True Then Mail.SendMailLog()
        ' HTTP mode reads the stoker directly. A failed read stops logging, and a successful one
        ' graphs each probe.
        If HTTPOnly = True Then
            If ReadStoker(Now) = False Then
                TurnOffLogging()
                Exit Sub
            End If
            alarms.CheckAlarmsOff()
            If CheckBox1.Checked = True Then
                Graph.GraphUpdate(Now)
                TempTimer.AddSampleToGraph(zg1, zg1.GraphPane.CurveList(0), Now, save.ControlProbe.Current.value)
                ' Keeps 20 degrees of headroom, so a reading of 225 raises maxtemp to at least
                ' 245.
                maxtemp = Math.Max(maxtemp, save.ControlProbe.Current.value + 20)
            End If
            For i = 0 To save.ProbeCount - 1
                TempTimer.AddSampleToGraph(zg1, probedisplaypointer(i).curve, Now, save.Probe(i).Current.value)
                maxtemp = Math.Max(maxtemp, save.Probe(i).Current.value + 20)
            Next i
            TimerUpdate()
            Timer1.Enabled = True
            ' Returns before the common tail, so ConnectionAlarmFired and FirstAfterHTTP are left
            ' unchanged on this path.
            Exit Sub
        ElseIf simulating Then
            Call SimulateStoker()
        Else 'Not simulating
            ' While the link is down, the loop keeps trying until StartButton reads "Start". Each
            ' failed try waits about 11 seconds in total and still calls TimerUpdate, so logging
            ' and alarm checks continue.
            If telnet.ReadTelnet = False Then 'Stoker offline
                alarms.ConnectionAlarm()
                Do While StartButton.Text <> "Start"
                    StatusUpdate("Attempting to reconnect to stoker")
                    telnet.Wait(1000)
                    c = Cursor
                    Cursor = Cursors.WaitCursor
                    If telnet.StartTelnetThread(False) = True Then
                        'The connection can succeed but not really open communication with the final device
                        Timer1.Enabled = True
                        Cursor = c
                        StatusUpdate("Reconnected to stoker on " & Now)
                        ' The timer is already re-enabled, so the next tick performs the read.
                        Exit Sub 'Read will happen next time
                    Else
                        Cursor = c
                        StatusUpdate("Waiting to reconnect to stoker...")
                        TimerUpdate()
                        telnet.Wait(10000)
                    End If
                Loop
                StatusUpdate("")
                ' Reached only once the loop ends with StartButton reading "Start", and it leaves
                ' the timer off.
                Timer1.Enabled = False
                Exit Sub
            ElseIf telnet.ProcessReceivedString = False Then
                TurnOffLogging()
                Exit Sub
            End If
        End If
        alarms.ConnectionAlarmFired = False 'Live data, so no more connect time out
        ' The first tick after HTTP mode only restarts the timer and skips TimerUpdate.
        If FirstAfterHTTP Then FirstAfterHTTP = False : Timer1.Enabled = True : Exit Sub 'HTTP only starts timer on the index.html page
        'Do all the stuff we used to do in the read stoker rouine.
        TimerUpdate()
        Timer1.Enabled = True
    End Sub

    Private Sub TimerUpdate()
        Filelog.Log()
        alarms.check_alarms()
        lid.CheckLidOpen()
        Dim i As Integer
        ' Hours and Minutes are padded to two digits, so 5 displays as "05".
        Dim elapsed = Now - StartLogTime
        ElapsedHour.Text = elapsed.Hours.ToString
        If ElapsedHour.Text.Length < 2 Then ElapsedHour.Text = "0" & ElapsedHour.Text
        ElapsedHour.Update()
        ElapsedMinute.Text = elapsed.Minutes.ToString
        If ElapsedMinute.Text.Length < 2 Then ElapsedMinute.Text = "0" & ElapsedMinute.Text
        ElapsedMinute.Update()

        If TimedCookEnabled.Checked = False Then Exit Sub
        Dim mintotime As Integer = 9999
        Dim targettemp As Integer
        ' Built from the displayed fields, so 1 hour 05 minutes gives 65.
        Dim totaltime As Integer = CDbl(ElapsedHour.Text) * 60 + CDbl(ElapsedMinute.Text)
        ' Picks the unfired slot with the smallest remaining minutes. With totaltime 65 and
        ' unfired slots at 90 and 120, it shows 25 with the 90-minute slot's temperature, and an
        ' overdue slot gives a negative value. The value 9999 means every slot has fired.
        For i = 1 To 4
            'Take all the time pairs from the preferences form and find the next one that is triggered.
            If TimedFired(i) = False AndAlso save.TimedCookMinutes(i) - totaltime < mintotime Then
                mintotime = save.TimedCookMinutes(i) - totaltime
                targettemp = save.TimedCookTemp(i)
            End If
        Next i
        If mintotime <> 9999 Then
            TimedCookRemainingTime.Text = mintotime
            TimedCookFutureTemp.Text = targettemp
        Else
            TimedCookRemainingTime.Text = "Done"
            TimedCookFutureTemp.Text = "N/A"
        End If
        ' Trigger times here come from the TimedCook form's period controls rather than from
        ' save.TimedCookMinutes.
        TimedCook.TimedCookTriggerTime1.Text = CStr(TimedCook.TimedCookPeriod1.Value - totaltime)
        TimedCook.TimedCookTriggerTime2.Text = CStr(TimedCook.TimedCookPeriod2.Value - totaltime)
        TimedCook.TimedCookTriggerTime3.Text = CStr(TimedCook.TimedCookPeriod3.Value - totaltime)
        TimedCook.TimedCookTriggerTime4.Text = CStr(TimedCook.TimedCookPeriod4.Value - totaltime)

        For i = 1 To 4
            ' Needs an exact minute match, and TimedFired makes each slot fire once. Firing sets
            ' the control target, marks the graph and sends the change to the stoker unless
            ' simulating.
            If totaltime = save.TimedCookMinutes(i) And TimedFired(i) = False Then
                TimedFired(i) = True
                FireTarget.Text = save.TimedCookTemp(i)
                FireTarget.Update()
                save.ControlProbe.Target.value = save.TimedCookTemp(i)
                CaptionEditForm.WhichGraph = zg1

                CaptionEditForm.WriteCaption("Time Cook " & i, Color.Maroon, save.ControlProbe.Current.value, Now)
                If simulating = False Then WriteToStoker()
            End If
        Next
    End Sub

#Region "Simulating stoker"
    Private Sub SimulateStoker()
        Dim simulateerror As Integer = 2
        ' Static locals keep the simulated fire and probe temperatures across ticks.
        Static fakeamplitude As Single = 1
        Static actual As Single = 50.1
        Static boost As Boolean = False
        Static simulateangle As Single = Math.PI
        Static lasttemp As Integer = 0
        Static actual2 As Single = 0.0
        Static actual3 As Single = 0.0
        Static actual4 As Single = 0.0
        Dim s As String
        Dim fanontime As Integer
        Dim Itemp As Object = Stoker_Simulate.SimulationFireTemp.Value
        ' The first call seeds the setpoint from the control probe target, or from 300 when that
        ' target is 0.
        If lasttemp = 0 Then
            Itemp = save.ControlProbe.Target.value
            If Itemp = 0 Then Itemp = 300
            Stoker_Simulate.SimulationFireTemp.Value = CInt(Itemp)
            Stoker_Simulate.SimulateTemp.Text = CStr(Itemp)
        End If
        If lasttemp <> Itemp Then
            lasttemp = CInt(Itemp)
            boost = False
        End If
        ' Above target by more than 2, the temperature falls by (actual−target)/actual×10, so 350
        ' toward 300 drops about 1.43.
        If actual > Itemp + simulateerror Then
            actual -= (actual - Itemp) / actual * 10
        ElseIf actual < Itemp - simulateerror Then
            ' Below target, it rises by (target−actual)/actual, so 50.1 toward 300 climbs about
            ' 4.99.
            actual += (Itemp - actual) / actual
        ElseIf Not (Rnd() < 0.9 And (actual > Itemp - 5 And actual < Itemp + 5)) Then
            'Add errors
            'Best case we should match the scope which shows usually a wandering error of 1 to 3 degrees
            'The scope also shows random errors of 13 degrees or so, but not too often
            'Seems to start at the fire temp.  
            'There seems to be some kind of oscillatory getting higher amlitude and lower frequency getting off set
            'Should be start at fire temperature.  Emplitude/freq starts near 2 deg, and then the emplitude increases 
            'while the frequency decreases
            If Math.Sin(simulateangle) < 0 Then
                actual += Math.Sin(simulateangle) * fakeamplitude
            Else
                actual += Math.Sin(simulateangle) * fakeamplitude
            End If

            simulateangle += 0.1

        End If
        'An 2 hour cook is 2.4 in.  With zero being half open, so we provide that zero as -7.5
        s = "0F0000116F0FC030: 3 25 77 -7.5 0.2 1 0.8 23.3 " & CInt(actual) & ".5 "
        If actual < Itemp Then
            ' Below target, the fan on time is (target−actual)/(target/10), capped at 10, so
            ' target 300 and actual 270 give on:1 off:9.
            fanontime = (Itemp - actual) / (Itemp / 10)
            If fanontime > 10 Then fanontime = 10
            s = s & " on:" & fanontime & " off:" & 10 - fanontime & " "
        End If
        s = s & vbCrLf

        TempTimer.ProcessString(s, Now)

        'Simulate some temps
        If actual2 = 0 Then
            ' The first pass seeds three food probes from Probe(0) to Probe(2) and returns. Each
            ' later pass moves them toward the fire temperature by a quarter of the relative gap
            ' plus a fixed step.
            actual2 = save.Probe(0).Current.value
            actual3 = save.Probe(1).Current.value
            actual4 = save.Probe(2).Current.value
            Exit Sub
        ElseIf actual2 < actual Then
            actual2 += (actual - actual2) / actual2 / 4 + 0.3
            s = "7C0000116F0FB530: 3 25 77 -7.5 0.2 1 0.8 23.3 " & CInt(actual2) & " " & vbCrLf
            TempTimer.ProcessString(s, Now)
        End If
        If actual3 < actual Then
            actual3 += (actual - actual3) / actual3 / 4
            s = "3A0000116F13F730: 3 25 77 -7.5 0.2 1 0.8 23.3 " & CInt(actual3) & " " & vbCrLf
            TempTimer.ProcessString(s, Now)
        End If
        If actual4 < actual Then
            actual4 += (actual - actual4) / actual4 / 4 + 0.2
            s = "180000116EDF0330: 3 25 77 -7.5 0.2 1 0.8 23.3 " & CInt(actual4) & " " & vbCrLf
            TempTimer.ProcessString(s, Now)
        End If
    End Sub
#End Region

    Private Sub ResetGraph(ByVal zg1 As ZedGraphControl)
        ' The title uses the log file name up to its first ".".
        zg1.GraphPane.Title.Text = _
        save.CurrentFile.Substring(0, save.CurrentFile.IndexOf(".")) & " started at: " & CStr(Now)
        zg1.GraphPane.XAxis.Scale.Min = Now.ToOADate
        ' The X axis spans from now to GraphHorizontalTime seconds ahead, stored as OLE dates.
        zg1.GraphPane.XAxis.Scale.Max = DateAdd(DateInterval.Second, GraphHorizontalTime, Now).ToOADate
        If save.ProbeCount > 0 Then
            Dim i As Integer
            For i = 0 To save.ProbeCount - 1
                probedisplaypointer(i).curve.Label.Text = probedisplaypointer(i).ProbeName.Text.Trim(" "c)
            Next
        End If
        ' Recalculates the axes and then repaints the control at once.
        zg1.AxisChange()
        zg1.Invalidate()
        zg1.Update()
    End Sub

End Class
