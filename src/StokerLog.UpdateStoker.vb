' Draws and refreshes ZedGraph charts of fire temperature and fan rate, and sends the settings
' held in `save` to the Stoker device as an HTTP form post. CreatePostString builds the post body
' from `save`. WriteToStoker and UpdateStokerButton_Click send that body to the device's
' stoker.Post_Handler path. RampAlgorithm sets up the ramp state in RampData. ChangeRamp later
' uses that state to lower the fire target as the food probe nears its own target. StatusUpdate
' and StatusUpdateError show each step on the status line and log it, and ConvertStringValue
' checks edited numbers before they are stored.
Imports ZedGraph
Imports Twitterizer

Partial Public Class StokerLog
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Replaces the part of each chart title before " started at" with the current file name minus
    ''' its extension, and keeps the start-time suffix. For example, file "brisket.slog" and title
    ''' "old started at 10:00" give "brisket started at 10:00".
    ''' </summary>
    Private Sub UpdateGraphName()

        If zg1.GraphPane.Title.Text.Length > 0 Then
            Dim i = zg1.GraphPane.Title.Text.IndexOf(" started at")
            zg1.GraphPane.Title.Text = save.CurrentFile.Substring(0, save.CurrentFile.IndexOf(".")) & zg1.GraphPane.Title.Text.Substring(i)
            ' Invalidate followed by Update repaints the chart at once instead of waiting for the
            ' next paint message.
            zg1.Invalidate()
            zg1.Update()
        End If
        ' The second chart is renamed only while the second window is shown and its title is not
        ' empty.
        If SecondWindowUp And StokerLog2.zg2.GraphPane.Title.Text.Length > 0 Then
            Dim i = StokerLog2.zg2.GraphPane.Title.Text.IndexOf(" started at")
            StokerLog2.zg2.GraphPane.Title.Text = save.CurrentFile.Substring(0, save.CurrentFile.IndexOf(".")) & StokerLog2.zg2.GraphPane.Title.Text.Substring(i)

            StokerLog2.zg2.Invalidate()
            StokerLog2.zg2.Update()
        End If
    End Sub
    ''' <summary>
    ''' Sets up the main chart. The Fire curve is drawn from Fire1 on the left temperature axis and
    ''' the Fan curve from Fan1 on the right axis. The date axis starts at the current time and
    ''' spans GraphHorizontalTime seconds.
    ''' </summary>
    Private Sub CreateGraph(ByVal ZedGraphControl As ZedGraphControl)

        ' get a reference to the GraphPane instance in the ZedGraphControl
        Dim myPane As GraphPane = ZedGraphControl.GraphPane

        ' Set the title and axis labels
        myPane.Title.Text = ""
        myPane.XAxis.Title.Text = "Time (hour:minutes)"
        myPane.YAxis.Title.Text = "Temp"
        myPane.Y2Axis.Title.Text = "Fan Rate"

        ' On a date axis the X values are OLE automation dates (days as a double), so every bound
        ' below is set with ToOADate.
        myPane.XAxis.Type = AxisType.Date

        Dim myCurve As LineItem = myPane.AddCurve("Fire", Fire1, Color.Red, SymbolType.Default)

        Dim myCurve2 As LineItem = myPane.AddCurve("Fan", Fan1, Color.Blue, SymbolType.Default)
        ' Fan rate is plotted against Y2. ForwardStep holds each fan value flat until the next
        ' sample, so the line shows level changes rather than slopes.
        myCurve2.IsY2Axis = True

        myCurve2.Symbol.Size = 5
        myCurve2.Line.StepType = StepType.ForwardStep

        myPane.XAxis.MajorGrid.IsVisible = True

        myPane.YAxis.Scale.FontSpec.FontColor = Color.Red
        myPane.YAxis.Title.FontSpec.FontColor = Color.Red

        ' no tick marks on both sides of Y axis
        myPane.YAxis.MajorTic.IsOpposite = False
        myPane.YAxis.MinorTic.IsOpposite = False
        myPane.YAxis.Scale.Align = AlignP.Inside
        ' Temperature axis runs from 20 to maxtemp, so readings below 20 fall outside the visible
        ' range.
        myPane.YAxis.Scale.Min = 20
        myPane.YAxis.Scale.Max = maxtemp

        myPane.Y2Axis.IsVisible = True
        myPane.Y2Axis.Scale.FontSpec.FontColor = Color.Blue
        myPane.Y2Axis.Title.FontSpec.FontColor = Color.Blue
        myPane.Y2Axis.MajorTic.IsOpposite = False
        myPane.Y2Axis.MinorTic.IsOpposite = False
        myPane.Y2Axis.MajorGrid.IsVisible = False
        myPane.YAxis.MajorGrid.IsVisible = True
        myPane.Y2Axis.Scale.Align = AlignP.Inside
        myPane.Y2Axis.Scale.Min = 0
        ' With Min 0, Max 10.1 and MajorStep 5, the fan labels fall at 0, 5 and 10, and a full
        ' value of 10 sits just under the top edge.
        myPane.Y2Axis.Scale.Max = 10.1
        myPane.Y2Axis.Scale.MajorStep = 5
        myPane.XAxis.Scale.MinorUnit = DateUnit.Minute
        myPane.XAxis.Scale.MajorUnit = DateUnit.Hour


        ' This minimum is set again after the scroll settings, and that later value is the one in
        ' force when AxisChange runs.
        myPane.XAxis.Scale.Min = Now.ToOADate
        ' Fill the axis background with a gradient
        myPane.Chart.Fill = New Fill(Color.FromArgb(255, 255, 245), _
            Color.FromArgb(255, 255, 190), 90.0F)

        ZedGraphControl.IsShowHScrollBar = True
        ZedGraphControl.IsShowVScrollBar = True
        ' IsAutoScrollRange lets the scrollbars cover the whole data range. IsScrollY2 makes
        ' vertical scrolling move the fan axis too, and IsShowPointValues shows a point's value
        ' when the mouse hovers over it.
        ZedGraphControl.IsAutoScrollRange = True
        ZedGraphControl.IsScrollY2 = True
        ZedGraphControl.IsShowPointValues = True

        ' The visible window runs from now to GraphHorizontalTime seconds ahead. For example, 3600
        ' shows the next hour.
        ZedGraphControl.GraphPane.XAxis.Scale.Max = DateAdd(DateInterval.Second, GraphHorizontalTime, Now).ToOADate
        ZedGraphControl.GraphPane.XAxis.Scale.Min = Now.ToOADate

        ' Calculate the Axis Scale Ranges
        ZedGraphControl.AxisChange()

        ' Invalidate plus Refresh redraws at once with the scales just calculated.
        ZedGraphControl.Invalidate()
        ZedGraphControl.Refresh()
    End Sub

    ''' <summary>
    ''' Builds the same chart layout for the second pit, with the fixed title "Pit 2 Graph". It
    ''' reads list00 for fire and listfan2 for fan.
    ''' </summary>
    Private Sub CreateGraph2(ByVal ZedGraphControl) 'for double pit chart
        Dim myPane As GraphPane = ZedGraphControl.GraphPane

        ' Set the title and axis labels
        myPane.Title.Text = "Pit 2 Graph"
        myPane.XAxis.Title.Text = "Time (hour:minutes)"
        myPane.YAxis.Title.Text = "Temp"
        myPane.Y2Axis.Title.Text = "Fan Rate"

        myPane.XAxis.Type = AxisType.Date

        Dim myCurve As LineItem = myPane.AddCurve("Fire", list00, Color.Red, SymbolType.Default)


        Dim myCurve2 As LineItem = myPane.AddCurve("Fan", listfan2, Color.Blue, SymbolType.Default)


        myPane.XAxis.MajorGrid.IsVisible = True
        myPane.YAxis.Scale.FontSpec.FontColor = Color.Red
        myPane.YAxis.Title.FontSpec.FontColor = Color.Red

        ' no tick marks on both sides of Y axis
        myPane.YAxis.MajorTic.IsOpposite = False
        myPane.YAxis.MinorTic.IsOpposite = False
        myPane.YAxis.Scale.Align = AlignP.Inside
        myPane.YAxis.Scale.Min = 20
        myPane.YAxis.Scale.Max = maxtemp

        myPane.Y2Axis.IsVisible = True
        myPane.Y2Axis.Scale.FontSpec.FontColor = Color.Blue
        myPane.Y2Axis.Title.FontSpec.FontColor = Color.Blue
        myPane.Y2Axis.MajorTic.IsOpposite = False
        myPane.Y2Axis.MinorTic.IsOpposite = False
        myPane.Y2Axis.MajorGrid.IsVisible = False
        myPane.YAxis.MajorGrid.IsVisible = True
        myPane.Y2Axis.Scale.Align = AlignP.Inside
        myPane.Y2Axis.Scale.Min = 0
        myPane.Y2Axis.Scale.Max = 10.1
        myPane.Y2Axis.Scale.MajorStep = 5
        ' Moving the fan curve onto Y2 after the axis setup has the same effect as in CreateGraph,
        ' because AxisChange only runs at the end.
        myCurve2.IsY2Axis = True
        myCurve2.Symbol.Size = 5
        myCurve2.Line.StepType = StepType.ForwardStep
        myPane.XAxis.Scale.MinorUnit = DateUnit.Minute
        myPane.XAxis.Scale.MajorUnit = DateUnit.Hour

        myPane.XAxis.Scale.Min = Now.ToOADate
        ' Fill the axis background with a gradient
        myPane.Chart.Fill = New Fill(Color.FromArgb(255, 255, 245), _
           Color.FromArgb(255, 255, 190), 90.0F)


        ZedGraphControl.IsShowHScrollBar = True
        ZedGraphControl.IsShowVScrollBar = True
        ZedGraphControl.IsAutoScrollRange = True
        ZedGraphControl.IsScrollY2 = True
        ZedGraphControl.IsShowPointValues = True


        ZedGraphControl.GraphPane.XAxis.Scale.Max = DateAdd(DateInterval.Second, GraphHorizontalTime, Now).ToOADate
        ZedGraphControl.GraphPane.XAxis.Scale.Min = Now.ToOADate


        ' Calculate the Axis Scale Ranges
        ZedGraphControl.AxisChange()
        ZedGraphControl.Invalidate()
        ZedGraphControl.Refresh()
    End Sub

    ''' <summary>
    ''' Width leaves 10 pixels, and height runs from the chart's top to 5 pixels above the client
    ''' bottom. For example, an 800x600 client with the chart at Y 40 gives 790x555.
    ''' </summary>
    Private Sub SetSize()
        zg1.Size = New Size(ClientRectangle.Width - 10, ClientRectangle.Height - zg1.Location.Y - 5)
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        MsgBox("                   StokerLog V6.9RC3" & vbCrLf & "Copyright (c) 2012 Welmevia H. Oblalix")
    End Sub

    ''' <summary>
    ''' The help page is opened by full path from the folder the program started in.
    ''' </summary>
    Private Sub HelpToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem1.Click
        Dim filepath As String = Application.StartupPath
        Dim helpfile As String = "StokerLog Help.htm"
        System.Windows.Forms.Help.ShowHelp(Me, filepath & "\" & helpfile)
    End Sub
    ''' <summary>
    ''' Sends the current settings to the device. Timer1's enabled state is saved and the timer is
    ''' switched off for the post, then restored to that state on both the failure path and the
    ''' success path.
    ''' </summary>
    Private Sub UpdateStokerButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpdateStokerButton.Click
        StatusUpdate("Saving settings...")
        CreatePostString()
        Dim mycursor As Cursor = Me.Cursor
        Me.Cursor = Cursors.WaitCursor
        ' An empty body means there is nothing to send, but the button is still reset and disabled
        ' below.
        If PostString <> "" Then
            Dim StokerURLstring As String = "http://" & save.StokerURL
            If StokerURLstring.Chars(StokerURLstring.Length - 1) = "/" Then
                StokerURLstring = StokerURLstring + "stoker.Post_Handler"
            Else
                StokerURLstring = StokerURLstring + "/stoker.Post_Handler"
            End If
            Dim timeron As Boolean = Timer1.Enabled
            Timer1.Enabled = False

            ' postWeb returning True is treated as failure. The early exit leaves the button
            ' enabled and its text unchanged, so the user can retry.
            If postweb.postWeb(PostString, StokerURLstring) Then
                StatusUpdateError("Can't write to stoker")
                Me.Cursor = mycursor
                Timer1.Enabled = timeron
                Exit Sub
            End If
            Timer1.Enabled = timeron
        End If
        Me.Cursor = mycursor
        UpdateStokerButton.Text = "Update Stoker"
        StatusUpdate("")
        ' The button is disabled only after a send goes through or there was nothing to send.
        ' ConvertStringValue enables it again on the next valid edit.
        UpdateStokerButton.Enabled = False
    End Sub

    ''' <summary>
    ''' Starts or settles a ramp for the given food probe and stores the probe and regression in
    ''' RampData for ChangeRamp. If the probe has already reached its target, the fire target
    ''' becomes the probe target (keep-warm), the fire alarm is cleared and ramping stops. If the
    ''' probe target is above the fire target, the fire target is raised to the probe target plus
    ''' 20. For example, probe target 200 and fire target 180 give 220. In every other case ramping
    ''' is simply enabled.
    ''' </summary>
    Public Sub RampAlgorithm(ByVal probe As Probe, ByVal reg As RegressionClass)
        RampData.Probe = probe
        RampData.reg = reg

        Dim diff As Integer = 20
        If probe.Current.value >= probe.Target.value Then
            save.ControlProbe.Target.value = probe.Target.value
            FireTarget.Text = save.ControlProbe.Target.value
            save.ControlProbe.alarmtype = alarmtype.none
            FireLow.Hide()
            FireHigh.Hide()
            FireTarget.Update()
            RampData.UpdateRamp = False
            StatusUpdate("Entering Keep Warm mode...")
            WriteToStoker()
        ElseIf probe.Target.value > save.ControlProbe.Target.value Then
            save.ControlProbe.Target.value = probe.Target.value + diff
            FireTarget.Text = save.ControlProbe.Target.value
            FireTarget.Update()
            RampData.UpdateRamp = True
            StatusUpdate("Increasing fire temp to " & FireTarget.Text)
            WriteToStoker()
        Else
            RampData.UpdateRamp = True
        End If

    End Sub


    ''' <summary>
    ''' Unchecking returns to manual control: the fire target becomes editable, the ramp timer stops
    ''' and each probe's keepWarm control is disabled. Checking locks the fire target and enables
    ''' the keepWarm controls. RampTimer is not started here.
    ''' </summary>
    Private Sub RampToggle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RampToggle.Click
        Dim counter As Integer
        If Not RampToggle.Checked Then
            FireTarget.Enabled = True
            RampTimer.Enabled = False
            RampData.UpdateRamp = False
            For counter = 0 To save.ProbeCount - 1
                probedisplaypointer(counter).keepWarm.Enabled = False
            Next
            StatusUpdate("")

        Else
            FireTarget.Enabled = False
            For counter = 0 To save.ProbeCount - 1
                probedisplaypointer(counter).keepWarm.Enabled = True
            Next
        End If
    End Sub
    ''' <summary>
    ''' Falls back to 15 for text that fails to parse or lies outside 0 to 999. For example, "225"
    ''' gives 225, while "abc" and "1200" both give 15.
    ''' </summary>
    Public Function StringToInt(ByVal st As String)
        Dim i As Integer
        Try
            i = Int32.Parse(st)
        Catch ex As Exception
            i = 15
        End Try
        If i < 0 Or i > 999 Then
            i = 15
        End If
        Return i
    End Function

    ''' <summary>
    ''' Called during a ramp and works in two stages. Once the probe reaches its target, the fire
    ''' target drops to the probe target, alarms are cleared and the method exits in keep-warm mode.
    ''' Earlier, once the probe is at KeepWarmPercent of its target, the fire target is set to 1.2
    ''' times the probe target, but the cap means it is never raised. For example, with probe target
    ''' 200, KeepWarmPercent 80 and a reading of 165, i is 240. A fire target of 260 becomes 240 and
    ''' is written, while a fire target of 220 stays unchanged and nothing is sent.
    ''' </summary>
    Sub ChangeRamp()
        Dim i As Integer
        If RampData.Probe.Current.value >= RampData.Probe.Target.value Then
            RampData.UpdateRamp = False
            save.ControlProbe.Target.value = RampData.Probe.Target.value
            FireTarget.Text = CStr(RampData.Probe.Target.value)
            StatusUpdate("Changing Ramp temp to " & CStr(save.ControlProbe.Target.value))
            ' The simulator's fire temperature is kept equal to the new target, so a simulated run
            ' follows the ramp.
            Stoker_Simulate.SimulationFireTemp.Value = save.ControlProbe.Target.value
            save.ControlProbe.alarmtype = alarmtype.none
            FireLow.Hide()
            FireHigh.Hide()
            FireTarget.Update()
            WriteToStoker()
            StatusUpdate("In Keep-warm mode...")
            Exit Sub
        End If
        If RampData.Probe.Current.value >= RampData.Probe.Target.value * KeepWarmPercent / 100 Then
            i = CInt(RampData.Probe.Target.value * 1.2)
            If i > save.ControlProbe.Target.value Then
                i = CInt(save.ControlProbe.Target.value)
            End If
            If save.ControlProbe.Target.value <> i Then
                save.ControlProbe.Target.value = i
                Stoker_Simulate.SimulationFireTemp.Value = i
                FireTarget.Text = save.ControlProbe.Target.value
                FireTarget.Update()
                StatusUpdate("Changing Ramp temp to " & CStr(i))
                WriteToStoker()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Does nothing while simulating. It builds the device URL the same way as the Update button,
    ''' but it leaves Timer1 and the button state alone and only reports a failed post.
    ''' </summary>
    Public Sub WriteToStoker()
        If simulating Then Exit Sub
        CreatePostString()
        Dim mycursor As Cursor = Me.Cursor
        Me.Cursor = Cursors.WaitCursor
        If PostString <> "" Then
            Dim StokerURLstring As String = "http://" & save.StokerURL
            If StokerURLstring.Chars(StokerURLstring.Length - 1) = "/" Then
                StokerURLstring = StokerURLstring + "stoker.Post_Handler"
            Else
                StokerURLstring = StokerURLstring + "/stoker.Post_Handler"
            End If
            StatusUpdate("Writing to Stoker. Please wait...")
            If postweb.postWeb(PostString, StokerURLstring) Then
                StatusUpdateError("Can't write to stoker")

            Else
                StatusUpdate("")
            End If
        End If
        Me.Cursor = mycursor
    End Sub
    ''' <summary>
    ''' Builds a form body of key=value pairs keyed by the serial numbers held in `save`. The order
    ''' is blower names, then each control probe's name, target, low and high limits and "al" alarm
    ''' type, then the "sw" pairs linking control probes to blowers, then every probe. Every pair
    ''' ends with "&amp;", so a non-empty body ends with one.
    ''' </summary>
    Public Sub CreatePostString()
        Dim i As Int32
        ' Both branches reset PostString, so text from an earlier call is never carried over.
        If save.BlowerPair.name <> "No Blower" Then
            PostString = save.BlowerPair.SerialNum & "=" & save.BlowerPair.name.Replace(" ", " ") & "&"
        Else : PostString = ""
        End If
        If save.BlowerPair2.name <> "No Blower" Then
            PostString = PostString & save.BlowerPair2.SerialNum & "=" & save.BlowerPair2.name.Replace(" ", " ") & "&"
        End If

        If save.ControlProbe.Name.name <> "No Control" Then
            PostString = PostString & save.ControlProbe.Name.SerialNum & "=" & save.ControlProbe.Name.name.Replace(" ", " ") & "&" & _
                save.ControlProbe.Target.SerialNum & "=" & save.ControlProbe.Target.value.ToString & "&" & _
                 save.ControlProbe.LowSet.SerialNum & "=" & save.ControlProbe.LowSet.value.ToString & "&" & _
                 save.ControlProbe.HighSet.SerialNum & "=" & save.ControlProbe.HighSet.value.ToString & "&al" & _
                 save.ControlProbe.Name.SerialNum.Substring(2) & "=" & CInt(save.ControlProbe.alarmtype) & "&"
        End If
        If save.ControlProbe2.Name.name <> "No Control" Then
            PostString = PostString & save.ControlProbe2.Name.SerialNum & "=" & save.ControlProbe2.Name.name.Replace(" ", " ") & "&" & _
               save.ControlProbe2.Target.SerialNum & "=" & save.ControlProbe2.Target.value.ToString & "&" & _
                save.ControlProbe2.LowSet.SerialNum & "=" & save.ControlProbe2.LowSet.value.ToString & "&" & _
                save.ControlProbe2.HighSet.SerialNum & "=" & save.ControlProbe2.HighSet.value.ToString & "&al" & _
                save.ControlProbe2.Name.SerialNum.Substring(2) & "=" & CInt(save.ControlProbe2.alarmtype) & "&"
        End If

        ' Each "sw" key and value drops the first two characters of a serial, so every serial used
        ' must have at least two characters. For example, "AB123" becomes "123".
        If save.BlowerPair.name <> "No Blower" Then
            PostString = PostString & "sw" & save.ControlProbe.Name.SerialNum.Substring(2) & "=" & save.BlowerPair.SerialNum.Substring(2) & "&"
        End If
        If save.BlowerPair2.name <> "No Blower" Then
            PostString = PostString & "sw" & save.ControlProbe2.Name.SerialNum.Substring(2) & "=" & save.BlowerPair2.SerialNum.Substring(2) & "&"
        End If
        ' Each probe is sent with its "sw" value set to None, so it is not tied to a blower.
        For i = 0 To save.ProbeCount - 1
            PostString = PostString & save.Probe(i).Name.SerialNum & "=" & save.Probe(i).Name.name.Replace(" ", " ") & "&" & _
                save.Probe(i).Target.SerialNum & "=" & save.Probe(i).Target.value.ToString & "&" & _
                 save.Probe(i).LowSet.SerialNum & "=" & save.Probe(i).LowSet.value.ToString & "&" & _
                 save.Probe(i).HighSet.SerialNum & "=" & save.Probe(i).HighSet.value.ToString & "&al" & _
                 save.Probe(i).Name.SerialNum.Substring(2) & "=" & CInt(save.Probe(i).alarmtype) & "&" & _
                 "sw" & save.Probe(i).Name.SerialNum.Substring(2) & "=None&"

        Next


    End Sub


    ''' <summary>
    ''' Turns the fire alarm off, hides the limit boxes, clears the fire-alarm flag and lets
    ''' alarms.CheckAlarmsOff handle the change. The device only learns of this at the next post.
    ''' </summary>
    Private Sub RadioButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.Click
        save.ControlProbe.alarmtype = alarmtype.none
        FireLow.Hide()
        FireHigh.Hide()
        FireLabel.ForeColor = Color.Black
        alarms.firealarm = False
        alarms.CheckAlarmsOff()
    End Sub
    ''' <summary>
    ''' Sets fire-alarm mode and shows the limit boxes filled with the current low and high
    ''' settings.
    ''' </summary>
    Private Sub RadioButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.Click
        save.ControlProbe.alarmtype = alarmtype.fire
        FireLow.Text = save.ControlProbe.LowSet.value
        FireHigh.Text = save.ControlProbe.HighSet.value
        FireLow.Show()
        FireHigh.Show()

    End Sub
    ''' <summary>
    ''' An empty message clears the status line without logging. Update repaints it at once, so the
    ''' text is visible during blocking work such as a post.
    ''' </summary>
    Public Sub StatusUpdate(ByVal message As String)
        StatusText.ForeColor = Color.Black
        StatusText.Text = message
        If message <> "" Then
            Filelog.LogMessage(message)
        End If
        StatusText.Update()
    End Sub

    ''' <summary>
    ''' Error messages are drawn in red and are always logged, even when empty.
    ''' </summary>
    Public Sub StatusUpdateError(ByVal message As String)
        StatusText.ForeColor = Color.Red
        StatusText.Text = message
        Filelog.LogError(message)
        StatusText.Update()

    End Sub

    ''' <summary>
    ''' When the source text fails to parse or lies outside 0 to 999, the method returns the
    ''' target's current value as text and leaves the target unchanged. Otherwise it stores the
    ''' number in the ByRef target, enables the Update button and returns the normalized text. For
    ''' example, "0225" stores 225 and returns "225", while "abc" with a target of 200 returns
    ''' "200".
    ''' </summary>
    Public Function ConvertStringValue(ByRef target As Int32, ByRef source As String) As String
        Dim i As Int32
        Try
            i = Int32.Parse(source)
        Catch ex As Exception
            ConvertStringValue = CStr(target)
            Exit Function
        End Try
        If i < 0 Or i > 999 Then
            ConvertStringValue = CStr(target)
            Exit Function
        End If
        target = i
        UpdateStokerButton.Enabled = True
        ConvertStringValue = CStr(i)
    End Function


End Class
