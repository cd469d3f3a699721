' Reads the Stoker's HTML status page (from a simulation file, the saved replay copy, or the
' device over HTTP) and copies its probe settings into the shared save structure and onto the
' forms. ReadStoker gets the page, keeps a replay copy, then walks the text in page order:
' blowers, first and second control probe, alarm probes, then monitor probes. FindNamePair and
' FindValuePair do all the field extraction; each one moves the caller's position forward by
' reference, so the calls must run in the page's order. UpdateTempPanel then pushes the parsed
' values to labels, probe rows and graphs, and keeps the probe rows in step with save.ProbeCount.
Imports System.Net
Imports System.IO
Imports ZedGraph
Imports System.Drawing.Drawing2D
Partial Public Class StokerLog
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Raw text of the last page read; every offset in ReadStoker indexes into this string.
    ''' </summary>
    Private page As String

    ''' <summary>
    ''' Returns False when the page can't be fetched or lacks the "Control Sensors" or first
    ''' "ser_num" tag, and True after the panel, threshold and button have been updated; timestamp
    ''' is only passed on to UpdateTempPanel.
    ''' </summary>
    Private Function ReadStoker(ByVal timestamp As DateTime) As Boolean
        Dim directory As String
        Dim currentpos As Integer
        Dim mystreamwriter As StreamWriter
        Dim mystreamreader As StreamReader
        Dim oldcursor As Cursor

        Dim startpos As Integer
        Dim controlnum As Integer
        Dim endpos As Integer
        ' Simulating wins over Recalling; only when both are off is the live device contacted.
        If simulating Then
            'read local file simulating Stoker
            mystreamreader = New StreamReader(Application.StartupPath & "\192_168_1_9_html.txt", True)
            page = mystreamreader.ReadToEnd()
            mystreamreader.Close()
        ElseIf Recalling Then
            'read local file for Stoker config from last successful read - replacement when replaying existing log file
            mystreamreader = New StreamReader(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\stoker_replay_config.txt", True)
            page = mystreamreader.ReadToEnd()
            mystreamreader.Close()
        Else
            'read from Stoker please
            StatusUpdate("Reading Stoker configuration...")
            oldcursor = Me.Cursor
            Me.Cursor = Cursors.WaitCursor
            Try
                ' Any exception from creating the request, getting the response or reading the
                ' stream lands in the Catch below, so a failed read returns before any parsing.
                Dim mywebrequest As WebRequest = WebRequest.Create("http://" & save.StokerURL)
                Dim myWebResponse As WebResponse = mywebrequest.GetResponse
                mystreamreader = New StreamReader(myWebResponse.GetResponseStream())
                page = mystreamreader.ReadToEnd()
                myWebResponse.Close()
                mystreamreader = Nothing
                Me.Cursor = oldcursor
            Catch exError As Exception
                StatusUpdateError("Can't Open Stoker web interface: " & Now)
                Me.Cursor = oldcursor
                Return False
            End Try
            StatusUpdate("")
        End If
        ''write reply into configuration file - replaces existing stoker_replay_config file
        directory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        ' The writer opens in append mode, so the old file is deleted first to leave only this
        ' page. On replay the page is read from this same file and written back unchanged. A page
        ' without the "Control Sensors" tag, which fails below, leaves the last good page in place.
        If page.IndexOf("Control Sensors") >= 0 Then
            File.Delete(directory & "\stoker_replay_config.txt")
            mystreamwriter = New StreamWriter(directory & "\stoker_replay_config.txt", True)
            mystreamwriter.Write(page)
            mystreamwriter.Close()
        End If

        ' TARGET TEMPERATURE OF THE FIRE (CONTROL PROBE)
        currentpos = page.IndexOf("Available Blowers")
        ' Blower names must lie before this tag; a name found past it belongs to the sensor list
        ' instead.
        endpos = page.IndexOf("Control Sensors")
        ' The check is "> 0", so a page without the "Available Blowers" tag leaves both blower
        ' pairs exactly as they were.
        If currentpos > 0 Then
            ' FindNamePair moves currentpos past the matched value, so the second blower search
            ' starts after the first; if the first blower is missing, BlowerPair2 is not touched.
            currentpos = FindNamePair(page, save.BlowerPair, currentpos)
            If currentpos < 0 Or currentpos > endpos Then
                StatusUpdate("No Blower Configured")
                save.BlowerPair.name = "No Blower"
            Else
                currentpos = FindNamePair(page, save.BlowerPair2, currentpos)
                If currentpos < 0 Or currentpos > endpos Then
                    save.BlowerPair2.name = "No Blower"
                End If
            End If
        End If


        currentpos = page.IndexOf("Control Sensors")
        If currentpos < 0 Then
            StatusUpdateError("Stoker response invalid (no Control Sensor tag)")
            Return False
        End If

        'first Control Probe
        controlnum = FindNamePair(page, save.ControlProbe.Name, currentpos)
        ' The first control name must come before "Alarm Sensors"; if that tag is absent IndexOf
        ' gives -1, so any match is treated as "No Control", and the second control probe is
        ' cleared with it.
        If controlnum < 0 Or controlnum > page.IndexOf("Alarm Sensors") Then
            save.ControlProbe.Name.name = "No Control"
            StatusUpdate("No (Fire) control Probes found")
            save.ControlProbe2.Name.name = "No Control"
            save.ControlProbe2.Name.SerialNum = "XXXX"
            FireText.Text = "No Control"
            FireCurrent.Text = "N/A"
            FireLow.Hide()
            FireHigh.Hide()
        Else
            FireText.Text = save.ControlProbe.Name.name

            'locate associated values 
            currentpos = page.IndexOf("<td>", currentpos) + 4
            ' Current temperature is the text between "<td>" (4 characters skipped) and the next
            ' "<"; for "<td>225</td>" this yields "225". currentpos was already moved past the
            ' name by FindNamePair.
            startpos = page.IndexOf("<", currentpos)
            save.ControlProbe.Current.value = page.Substring(currentpos, startpos - currentpos)
            ' The target is the next name=/value= pair after the current reading; the call also
            ' advances currentpos past it.
            FindValuePair(page, save.ControlProbe.Target, currentpos)
            FireTarget.Text = save.ControlProbe.Target.value

            ' The graph ceiling keeps 10 degrees of headroom above both target and current; target
            ' 225 and current 180 raise maxtemp to at least 235.
            maxtemp = Math.Max(maxtemp, save.ControlProbe.Target.value + 10.0!)
            maxtemp = Math.Max(maxtemp, save.ControlProbe.Current.value + 10.0!)

            ' LOW AND HIGH FIRE TEMPERATURE RANGE
            currentpos = page.IndexOf("input", currentpos)
            ' Low must be read before High: each call moves currentpos past its own pair, so the
            ' second call finds the following input.
            FindValuePair(page, save.ControlProbe.LowSet, currentpos)
            FindValuePair(page, save.ControlProbe.HighSet, currentpos)

            ' Jumps to the next row's serial field; returning False here comes after the replay
            ' file was already saved, and it skips the probe lists and the panel update.
            currentpos = page.IndexOf("ser_num", currentpos)
            If currentpos < 0 Then
                StatusUpdateError("Stoker response invalid (no ser_num tag)")
                Return False
            End If

            'second Control Probe
            controlnum = FindNamePair(page, save.ControlProbe2.Name, currentpos)
            ' Same bound as the first control probe: a name past "Alarm Sensors" means there is no
            ' second control probe.
            If controlnum < 0 Or controlnum > page.IndexOf("Alarm Sensors") Then
                save.ControlProbe2.Name.name = "No Control"
                save.ControlProbe2.Name.SerialNum = "XXXX"
            Else
                ' open second window if not up
                If SecondWindowUp = False Then
                    ' The second window's graph is built before the window is shown, and
                    ' SecondWindowUp makes this happen only once per run.
                    CreateGraph2(StokerLog2.zg2)
                    StokerLog2.Show()
                    SecondWindowUp = True
                End If

                StokerLog2.FireText2.Text = save.ControlProbe2.Name.name

                'locate associated values 
                currentpos = page.IndexOf("<td>", currentpos) + 4
                startpos = page.IndexOf("<", currentpos)
                save.ControlProbe2.Current.value = page.Substring(currentpos, startpos - currentpos)
                StokerLog2.FireCurrent2.Text = save.ControlProbe2.Current.value
                FindValuePair(page, save.ControlProbe2.Target, currentpos)
                StokerLog2.FireTarget2.Text = save.ControlProbe2.Target.value

                StokerLog2.maxtemp2 = Math.Max(StokerLog2.maxtemp2, save.ControlProbe2.Target.value + 10.0!)
                StokerLog2.maxtemp2 = Math.Max(StokerLog2.maxtemp2, save.ControlProbe2.Current.value + 10.0!)

                currentpos = page.IndexOf("input", currentpos)
                FindValuePair(page, save.ControlProbe2.LowSet, currentpos)
                FindValuePair(page, save.ControlProbe2.HighSet, currentpos)
            End If
        End If


        'CHECK FOR DELETED PROBES
        save.ProbeCount = 0

        ' ALARM PROBES
        currentpos = page.IndexOf("Alarm Sensors")
        ' Alarm probe names must lie before "Monitoring"; if that tag is absent this is -1 and the
        ' loop exits on its first match.
        Dim monitorstartpos As Integer = page.IndexOf("Monitoring")
        ' ProbeCount is shared with the monitor loop below, so both lists together fill at most 16
        ' slots (indices 0 to 15).
        Do Until (currentpos <= 0) Or (save.ProbeCount > 15)
            ' PROBE NAME AND IDENTIFICATION (USE "TID")
            currentpos = FindNamePair(page, save.Probe(save.ProbeCount).Name, currentpos)
            'added check that doesn't find stokers alarm probe names under monitoring
            If currentpos < 0 Or currentpos > monitorstartpos Then Exit Do
            ' Alarm probes start as food alarms here; the parsed type is recorded per slot for
            ' UpdateTempPanel.
            save.Probe(save.ProbeCount).type = probetype.alarm
            save.Probe(save.ProbeCount).alarmtype = alarmtype.food
            ' CURRENT TEMPERATURE
            currentpos = page.IndexOf("<td>", currentpos) + 4
            startpos = page.IndexOf("<", currentpos)
            save.Probe(save.ProbeCount).Current.value = page.Substring(currentpos, startpos - currentpos)
            If save.Probe(save.ProbeCount).Current.value > maxtemp Then maxtemp = save.Probe(save.ProbeCount).Target.value + 10.0!

            ' TARGET TEMPERATURE
            FindValuePair(page, save.Probe(save.ProbeCount).Target, currentpos)
            ' These two lines guarantee maxtemp ends at least 10 above both this probe's target
            ' and its current reading.
            maxtemp = Math.Max(maxtemp, save.Probe(save.ProbeCount).Target.value + 10.0!)
            maxtemp = Math.Max(maxtemp, save.Probe(save.ProbeCount).Current.value + 10.0!)

            ' LOW AND HIGH ALARM TEMPERATURE RANGE
            currentpos = page.IndexOf("input", currentpos)
            ' Low and High are read in page order, each advancing currentpos.
            FindValuePair(page, save.Probe(save.ProbeCount).LowSet, currentpos)
            FindValuePair(page, save.Probe(save.ProbeCount).HighSet, currentpos)
            save.ProbeCount = save.ProbeCount + 1
            ' Moves to the next probe row; when no more "input size" exists this is -1 and the
            ' loop ends.
            currentpos = page.IndexOf("input size", currentpos)
        Loop

        ' MONITOR SENSORS
        currentpos = page.IndexOf("Monitoring")
        ' Monitor names must come before "SCRIPT"; an absent tag gives -1, so no monitor probes
        ' are read.
        Dim scriptstartpos As Integer = page.IndexOf("SCRIPT")
        ' Counting continues from the alarm probes, so monitor probes occupy the slots after them
        ' in save.Probe.
        Do Until (currentpos <= 0) Or (save.ProbeCount > 15)
            ' PROBE NAME AND IDENTIFICATION (USE "TID")
            currentpos = FindNamePair(page, save.Probe(save.ProbeCount).Name, currentpos)
            If currentpos < 0 Or currentpos > scriptstartpos Then Exit Do
            ' Monitor probes carry no alarm type, which UpdateTempPanel uses to clear their alarm
            ' flags.
            save.Probe(save.ProbeCount).type = probetype.monitor
            save.Probe(save.ProbeCount).alarmtype = alarmtype.none
            ' CURRENT TEMPERATURE
            currentpos = page.IndexOf("<td>", currentpos) + 4
            startpos = page.IndexOf("<", currentpos)
            save.Probe(save.ProbeCount).Current.value = page.Substring(currentpos, startpos - currentpos)
            If save.Probe(save.ProbeCount).Current.value > maxtemp Then maxtemp = save.Probe(save.ProbeCount).Target.value + 10.0!

            ' TARGET TEMPERATURE
            FindValuePair(page, save.Probe(save.ProbeCount).Target, currentpos)
            maxtemp = Math.Max(maxtemp, save.Probe(save.ProbeCount).Target.value + 10.0!)
            maxtemp = Math.Max(maxtemp, save.Probe(save.ProbeCount).Current.value + 10.0!)

            ' LOW AND HIGH ALARM TEMPERATURE RANGE
            currentpos = page.IndexOf("input", currentpos)
            FindValuePair(page, save.Probe(save.ProbeCount).LowSet, currentpos)
            FindValuePair(page, save.Probe(save.ProbeCount).HighSet, currentpos)
            save.ProbeCount = save.ProbeCount + 1
            currentpos = page.IndexOf("input size", currentpos)
        Loop


        ' Runs only after both lists have filled save.Probe and ProbeCount.
        FindAlarmTypes(page)

        ' UPDATE TEMPERATURE PANEL
        UpdateTempPanel(timestamp)

        Graph.UpdateThreshold()

        ' The button is disabled only on this successful path; every early return leaves it as it
        ' was.
        UpdateStokerButton.Enabled = False

        Return True

    End Function

    ''' <summary>
    ''' Pushes the parsed values to the fire labels, the second window and one display row per
    ''' probe. It also adds a sample at timestamp to the graphs. The shared ProbeDisplay.ProbeCount
    ''' is kept equal to save.ProbeCount.
    ''' </summary>
    Public Sub UpdateTempPanel(ByVal timestamp As DateTime)
        Dim graphcount As Integer
        Dim probenew As ProbeDisplay

        ' FIRE PROBE 
        If save.ControlProbe.Name.name <> "No Control" Then
            FireCurrent.Text = save.ControlProbe.Current.value
            FireCurrent.Update()
            FireText.Text = save.ControlProbe.Name.name
            FireTarget.Text = save.ControlProbe.Target.value
            FireTarget.Update()
            ' Only a fire alarm type shows the low/high limits; otherwise they are hidden and the
            ' "none" radio button is selected.
            If save.ControlProbe.alarmtype = alarmtype.fire Then
                FireLow.Text = save.ControlProbe.LowSet.value
                FireHigh.Text = save.ControlProbe.HighSet.value
                FireLow.Show()
                FireHigh.Show()
                FireLow.Update()
                FireHigh.Update()
                RadioButton3.Checked = True
            Else
                RadioButton1.Checked = True
                FireLow.Hide()
                FireHigh.Hide()
            End If

            ' CheckBox1 decides whether the control reading is plotted on the first curve of zg1;
            ' the ceiling here keeps 20 degrees of headroom, not 10.
            If CheckBox1.Checked Then
                TempTimer.AddSampleToGraph(zg1, zg1.GraphPane.CurveList(0), timestamp, save.ControlProbe.Current.value)
                maxtemp = Math.Max(maxtemp, save.ControlProbe.Current.value + 20.0!)
            End If
        End If


        ' Control Probe2 control 
        If save.ControlProbe2.Name.name <> "No Control" Then
            With StokerLog2
                .FireCurrent2.Text = save.ControlProbe2.Current.value
                .FireCurrent2.Update()
                If save.ControlProbe2.alarmtype = alarmtype.fire Then
                    .FireLow2.Text = save.ControlProbe2.LowSet.value
                    .FireHigh2.Text = save.ControlProbe2.HighSet.value
                    .FireLow2.Show()
                    .FireHigh2.Show()
                    .FireLow2.Update()
                    .FireHigh2.Update()
                    .ControlAlarm2On.Checked = True
                Else
                    .ControlAlarm2None.Checked = True
                    .FireLow2.Hide()
                    .FireHigh2.Hide()
                End If
                ' The second control probe is plotted on zg2 only when its own graph checkbox is
                ' ticked.
                If StokerLog2.Control2GraphCheck.Checked Then
                    TempTimer.AddSampleToGraph(.zg2, .zg2.GraphPane.CurveList(0), timestamp, save.ControlProbe2.Current.value)
                    .maxtemp2 = Math.Max(.maxtemp2, save.ControlProbe2.Current.value + 20.0!)
                End If
            End With
        End If

        ' OTHER PROBES
        If save.ProbeCount = 0 Then
            ' reset form / kill any probes
            Do While ProbeDisplay.ProbeCount
                ' Rows are removed from the last one down; the Do While keeps looping as long as
                ' the integer count is nonzero.
                ProbeDisplay.DeleteRow(Me, probedisplaypointer(ProbeDisplay.ProbeCount - 1))
                ProbeDisplay.ProbeCount = ProbeDisplay.ProbeCount - 1
            Loop
            Exit Sub
        End If
        ' add or delete rows to the panel - new ones are added at the end, shouldn't find them out of order
        If save.ProbeCount > ProbeDisplay.ProbeCount Then
            ' New rows are appended for indices from the current row count up; for example 3 rows
            ' and 5 probes create rows 3 and 4.
            For graphcount = ProbeDisplay.ProbeCount To save.ProbeCount - 1
                probenew = New ProbeDisplay
                probedisplaypointer(graphcount) = probenew
                ' A row's graph is chosen only when the row is created: a name containing "*" puts
                ' it on the second window's graph, and a row keeps that graph afterwards.
                If save.Probe(graphcount).Name.name.Contains("*") Then
                    ' alarm is on so the graph window is up
                    With StokerLog2
                        probenew.create(Me, "Monitor", .zg2)
                    End With
                Else
                    probenew.create(Me, "Monitor", zg1)
                End If
            Next
        End If
        If save.ProbeCount < ProbeDisplay.ProbeCount Then
            ' Surplus rows are removed by index; for example 5 rows and 3 probes delete rows 3 and
            ' 4.
            For graphcount = save.ProbeCount To ProbeDisplay.ProbeCount - 1
                ProbeDisplay.DeleteRow(Me, probedisplaypointer(graphcount))
            Next
        End If
        ProbeDisplay.ProbeCount = save.ProbeCount

        ' Rows are matched to probes by index, so if a probe disappears mid-list, later probes
        ' shift up and take over that row's name and colour.
        For graphcount = 0 To save.ProbeCount - 1
            With save.Probe(graphcount)
                'add data to graphs here
                probedisplaypointer(graphcount).CurrentTemp.Text = .Current.value
                TempTimer.AddSampleToGraph(zg1, probedisplaypointer(graphcount).curve, timestamp, .Current.value)
                probedisplaypointer(graphcount).TargetTemp.Text = .Target.value
                probedisplaypointer(graphcount).ProbeName.Text = .Name.name
                probedisplaypointer(graphcount).ProbeName.BackColor = Settings.backgroundcolor(0)
                probedisplaypointer(graphcount).ProbeName.ForeColor = Settings.ProbeColor(graphcount)
                If .type = probetype.alarm Then
                    probedisplaypointer(graphcount).ProbeType.Text = "Alarm"
                    probedisplaypointer(graphcount).AlarmTypeFood.Checked = True
                    probedisplaypointer(graphcount).AlarmTypeNone.Checked = False
                Else
                    probedisplaypointer(graphcount).ProbeType.Text = "Monitor"
                    probedisplaypointer(graphcount).AlarmTypeFood.Checked = False
                    probedisplaypointer(graphcount).AlarmTypeNone.Checked = True
                    ' Monitor probes never keep an alarm flag set for their slot.
                    alarms.probealarms(graphcount) = False
                End If
                probedisplaypointer(graphcount).curve.Color = Settings.ProbeColor(graphcount)
                TempTimer.AddSampleToGraph(probedisplaypointer(graphcount).zedgraph, probedisplaypointer(graphcount).curve, timestamp, save.Probe(graphcount).Current.value)
                maxtemp = Math.Max(maxtemp, save.Probe(graphcount).Current.value + 20.0!)
                ' Runs once per probe per update, with the same timestamp as the plotted sample.
                TempTimer.CheckFoodStatus(graphcount, timestamp)


            End With
        Next

    End Sub

    ''' <summary>
    ''' Extracts the quoted name= and value= attributes at or after CurrentPos. The name text goes
    ''' to SerialNum and the value text to value. CurrentPos is moved to the last character of the
    ''' value and also returned. It returns -1 without moving CurrentPos when "name=", "value=" or
    ''' the closing "&gt;" is missing.
    ''' </summary>
    Public Function FindValuePair(ByRef SourceString As String, ByRef TargetProbe As ProbePair, ByRef CurrentPos As Integer) As Integer
        Dim startpos, endpos As Integer
        startpos = SourceString.IndexOf("name=", CurrentPos)
        If startpos < 0 Then
            Return -1
        Else
            ' Skips 'name="' (6 characters); for 'name="ABC" value="72">' starting at 0, the name
            ' starts at 6.
            startpos = startpos + 6
        End If
        endpos = SourceString.IndexOf("value=", CurrentPos)
        If endpos > 0 Then
            ' Backs off the closing quote and space before value=; in the example value= is at 11,
            ' so the end is 8 and SerialNum becomes "ABC".
            endpos = endpos - 3
            TargetProbe.SerialNum = SourceString.Substring(startpos, endpos - startpos + 1)
        Else
            Return -1
        End If

        startpos = SourceString.IndexOf("value=", CurrentPos)
        ' The value start is derived from the name end: 8 + 3 = 11, the position of "value=".
        startpos = endpos + 3
        If startpos < 0 Then
            Return -1
        Else
            ' Skips 'value="' (7 characters), giving 18, the first digit of "72".
            startpos = startpos + 7
        End If

        ' Backs off from ">" past the closing quote; ">" at 21 gives 19, so value becomes "72" and
        ' CurrentPos becomes 19.
        endpos = SourceString.IndexOf(">", startpos) - 2
        If endpos < 0 Then
            Return -1
        End If

        TargetProbe.value = SourceString.Substring(startpos, endpos - startpos + 1)

        CurrentPos = endpos

        Return CurrentPos

    End Function

    ''' <summary>
    ''' Same scan as FindValuePair, but the value text is stored as the pair's name. ReadStoker uses
    ''' the returned position to bound each match against section tags.
    ''' </summary>
    Public Function FindNamePair(ByRef SourceString As String, ByRef TargetProbe As ProbeNamePair, ByRef CurrentPos As Integer) As Integer
        Dim startpos, endpos As Integer
        startpos = SourceString.IndexOf("name=", CurrentPos)
        If startpos < 0 Then
            Return -1
        Else
            startpos = startpos + 6
        End If
        endpos = SourceString.IndexOf("value=", CurrentPos)
        If endpos > 0 Then
            endpos = endpos - 3
            TargetProbe.SerialNum = SourceString.Substring(startpos, endpos - startpos + 1)
        Else
            Return -1
        End If

        startpos = SourceString.IndexOf("value=", CurrentPos)
        startpos = endpos + 3
        If startpos < 0 Then
            Return -1
        Else
            startpos = startpos + 7
        End If

        endpos = SourceString.IndexOf(">", startpos) - 2
        If endpos < 0 Then
            Return -1
        End If

        ' For 'name="ABC" value="Brisket">' this stores "Brisket" as the name and "ABC" as
        ' SerialNum.
        TargetProbe.name = SourceString.Substring(startpos, endpos - startpos + 1)

        CurrentPos = endpos

        Return CurrentPos

    End Function

End Class
