Imports StokerLog

''' <summary>The rules the cook controls rest on.</summary>
Public Class CookRulesTests
    ''' <summary>
    ''' Builds a main window in simulation mode and refreshes once, so save.ControlProbe, save.Probe
    ''' and reg already hold probes before a test starts changing their values.
    ''' </summary>
    Private Shared Function Simulated() As Global.StokerLog.StokerLog
        Dim main = Ui.Start()
        main.simulating = True
        main.RefreshDataFromStokerToolStripMenuItem.PerformClick()
        Return main
    End Function

    <Fact>
    Public Sub KeepWarmRampFollowsTheProbe()
        Ui.Run(Sub()
                   Dim main = Simulated()
                   Dim fire = main.save.ControlProbe, food = main.save.Probe(0)
                   main.KeepWarmPercent = 80

                   ' Probe target below the fire's: the ramp only arms.
                   food.Target.value = 200 : food.Current.value = 100 : fire.Target.value = 225
                   main.RampAlgorithm(food, main.reg(1))
                   Assert.Equal((225.0F, True), (fire.Target.value, main.RampData.UpdateRamp))
                   ' Below the keep-warm share nothing changes.
                   main.ChangeRamp()
                   Assert.Equal(225.0F, fire.Target.value)
                   ' At 80% the fire drops to 1.2 times the food target, never above where it was.
                   food.Current.value = 160
                   main.ChangeRamp()
                   Assert.Equal(225.0F, fire.Target.value)
                   ' Lowering the food target to 180 makes 160 about 89% of it, and 1.2 × 180 =
                   ' 216 is below 225, so 216 is taken.
                   food.Target.value = 180
                   main.ChangeRamp()
                   Assert.Equal(216.0F, fire.Target.value)
                   ' Done: the fire holds the food target, the fire alarm goes off, the ramp stops.
                   food.Current.value = 181
                   main.ChangeRamp()
                   ' 181 passes the 180 target, so the fire target equals the food target, the
                   ' fire probe's alarm type becomes none and UpdateRamp is cleared, all checked
                   ' in one tuple.
                   Assert.Equal((180.0F, alarmtype.none, False), (fire.Target.value, fire.alarmtype, main.RampData.UpdateRamp))

                   ' Probe target above the fire's: the fire goes 20 above it.
                   food.Target.value = 240 : food.Current.value = 100
                   ' The fire target was 180 from the step before, yet RampAlgorithm sets it from
                   ' the food target alone: 240 + 20 = 260.
                   main.RampAlgorithm(food, main.reg(1))
                   Assert.Equal(260.0F, fire.Target.value)
                   ' Food already done: straight to keep-warm.
                   food.Current.value = 250
                   ' Current 250 already passes the 240 target, so RampAlgorithm skips the ramp:
                   ' the fire takes the food target, UpdateRamp stays off and the status bar
                   ' announces keep-warm.
                   main.RampAlgorithm(food, main.reg(1))
                   Assert.Equal((240.0F, False), (fire.Target.value, main.RampData.UpdateRamp))
                   Assert.Equal("Entering Keep Warm mode...", main.StatusText.Text)
               End Sub)
    End Sub

    ''' <summary>
    ''' The lid is judged against the fire target of 225 with AutoLidTempDrop 10: 216 is only 9
    ''' below, not enough, while 200 is 25 below and opens the lid.
    ''' </summary>
    <Fact>
    Public Sub LidDropHoldsFiftyUntilTheDelayOrUncheck()
        Ui.Run(Sub()
                   Dim main = Simulated()
                   Dim fire = main.save.ControlProbe
                   main.AutoLidDetection.Checked = True
                   main.lid.AutoLidTempDrop = 10
                   AutoLid.LidOpenDelay = 5
                   fire.Target.value = 225
                   fire.Current.value = 225 : main.lid.CheckLidOpen()
                   fire.Current.value = 216 : main.lid.CheckLidOpen()
                   Assert.False(main.lid.LidOpen)
                   fire.Current.value = 200 : main.lid.CheckLidOpen()
                   Assert.True(main.lid.LidOpen)
                   Assert.Equal(50.0F, fire.Target.value)
                   ' A further check while the lid is open puts the delay, here 5, into the
                   ' checkbox caption as (-5).
                   main.lid.CheckLidOpen()
                   Assert.Equal("Auto Lid (-5)", main.AutoLidDetection.Text)
                   ' Unchecking the box closes the lid at once and restores the saved target to
                   ' both the probe and the FireTarget box, without waiting for the delay.
                   main.AutoLidDetection.Checked = False
                   Assert.False(main.lid.LidOpen)
                   Assert.Equal(225.0F, fire.Target.value)
                   Assert.Equal("225", main.FireTarget.Text)

                   main.AutoLidDetection.Checked = True
                   ' With LidOpenDelay 0, a 10 ms pause is enough for the next check to close the
                   ' lid and put 225 back, though the fire still reads 180.
                   AutoLid.LidOpenDelay = 0
                   fire.Current.value = 180 : main.lid.CheckLidOpen()
                   Assert.True(main.lid.LidOpen)
                   Threading.Thread.Sleep(10)
                   main.lid.CheckLidOpen()
                   Assert.False(main.lid.LidOpen)
                   Assert.Equal(225.0F, fire.Target.value)
               End Sub)
    End Sub

    ''' <summary>
    ''' StartLogTime set 2.5 minutes back places the cook past step 1's 2 minutes, so one
    ''' TimerUpdate applies that step's 250.
    ''' </summary>
    <Fact>
    Public Sub TimedStepsAndRampTriggersFireOnce()
        Ui.Run(Sub()
                   Dim main = Simulated()
                   main.TimedCookEnabled.Checked = True
                   main.save.TimedCookMinutes(1) = 2 : main.save.TimedCookTemp(1) = 250
                   main.StartLogTime = Now.AddMinutes(-2.5)
                   ' TimerUpdate is not public, so it is looked up by reflection with the
                   ' NonPublic and Instance flags and invoked without arguments.
                   Dim update = GetType(Global.StokerLog.StokerLog).GetMethod("TimerUpdate", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                   update.Invoke(main, Nothing)
                   Assert.Equal(250.0F, main.save.ControlProbe.Target.value)
                   ' Setting 225 by hand and running TimerUpdate again leaves 225: a step that has
                   ' fired is not applied a second time.
                   main.save.ControlProbe.Target.value = 225
                   update.Invoke(main, Nothing)
                   Assert.Equal(225.0F, main.save.ControlProbe.Target.value)

                   main.RampTempsToolStripMenuItem.PerformClick()
                   Dim ramp = Ui.Forms.RampedTempsForm
                   main.RampedCook.Checked = True
                   ramp.RampedTempCurrent1.Text = "150" : ramp.RampedTempTarget1.Text = "275"
                   ramp.RampedTempApplyButton.PerformClick()
                   ' The ramp watches save.Probe(0) here: 149 is below the 150 trigger and leaves
                   ' 225, 151 reaches it and sets 275, and a later manual 225 is not overwritten.
                   main.save.Probe(0).Current.value = 149
                   ramp.RampedTempsCheck()
                   Assert.Equal(225.0F, main.save.ControlProbe.Target.value)
                   main.save.Probe(0).Current.value = 151
                   ramp.RampedTempsCheck()
                   Assert.Equal(275.0F, main.save.ControlProbe.Target.value)
                   main.save.ControlProbe.Target.value = 225
                   ramp.RampedTempsCheck()
                   Assert.Equal(225.0F, main.save.ControlProbe.Target.value)
               End Sub)
    End Sub

    ''' <summary>
    ''' ConvertStringValue returns the previous value as text and leaves target alone when the text
    ''' isn't a number or lies outside 0 to 999; an accepted value is written back into target and
    ''' enables UpdateStokerButton. StringToInt gives 15 for anything it rejects.
    ''' </summary>
    <Fact>
    Public Sub TypedNumbersAreKeptWithinZeroTo999()
        Ui.Run(Sub()
                   Dim main = Ui.Start()
                   Dim target = 225
                   Assert.Equal("225", main.ConvertStringValue(target, "abc"))
                   Assert.Equal("225", main.ConvertStringValue(target, "1000"))
                   Assert.Equal("225", main.ConvertStringValue(target, "-1"))
                   Assert.False(main.UpdateStokerButton.Enabled)
                   Assert.Equal("999", main.ConvertStringValue(target, "999"))
                   Assert.Equal(999, target)
                   Assert.True(main.UpdateStokerButton.Enabled)
                   Assert.Equal({15, 15, 0, 999, 15}, {"x", "-1", "0", "999", "1000"}.Select(Function(t) CInt(main.StringToInt(t))))
               End Sub)
    End Sub

    ''' <summary>
    ''' Degree(1) fits a straight line; with no points RegVal gives 0, and ten points on y = 3 + 2x
    ''' predict 3 + 2 × 20 = 43 at x = 20, checked to six decimal places.
    ''' </summary>
    <Fact>
    Public Sub RegressionFitsThePolynomial()
        Dim line As New regressionobject
        line.Degree(1)
        Assert.Equal(0, line.RegVal(5))
        For x = 0 To 9
            line.XYAdd(x, 3 + 2 * x)
        Next
        Assert.Equal(10, line.XYCount)
        Assert.Equal(43, line.RegVal(20), 6)
    End Sub

    ''' <summary>
    ''' With probe targets 190 and 205, UpdateThreshold raises maxtemp from 100 to 215 and places
    ''' the single band box at Y 210 with height 25; once ProbeCount is 1, only the first target
    ''' counts and the box moves to Y 200 with height 20.
    ''' </summary>
    <Fact>
    Public Sub ThresholdBandSpansTheFirstTwoTargets()
        Ui.Run(Sub()
                   Dim main = Simulated()
                   Dim band = Function() main.zg1.GraphPane.GraphObjList.OfType(Of ZedGraph.BoxObj)().Single()
                   main.save.Probe(0).Target.value = 190
                   main.save.Probe(1).Target.value = 205
                   main.maxtemp = 100
                   Graph.UpdateThreshold()
                   Assert.Equal(215, main.maxtemp)
                   Assert.Equal((210.0, 25.0), (band().Location.Y, band().Location.Height))
                   main.save.ProbeCount = 1
                   Graph.UpdateThreshold()
                   Assert.Equal((200.0, 20.0), (band().Location.Y, band().Location.Height))
               End Sub)
    End Sub
End Class
