Imports StokerLog

''' <summary>The rules the controller jobs rest on: page parsing, the telnet line, fan and fire figures.</summary>
Public Class ParsingTests
    ''' <summary>
    ''' FindNamePair returns a position two characters past the start of the value "Pit", and a
    ''' later call returns -1 once no further name input is found.
    ''' </summary>
    <Fact>
    Public Sub NameAndValuePairsAreSlicedFromInputTags()
        Ui.Run(Sub()
                   Dim main = Ui.Start()
                   ' Two input cells as the controller page lays them out: a name field whose name
                   ' starts with "n1" and a target field whose name starts with "ta", both ending
                   ' in the same serial "AB".
                   Dim page = "<td><input size=""12"" name=""n1AB"" value=""Pit""></td><td><input size=""3"" name=""taAB"" value=""225""></td>"
                   Dim name As New ProbeNamePair, target As New ProbePair
                   Dim pos = 0
                   ' The same pos variable is handed to all three calls, so each continues from
                   ' where the earlier ones left it.
                   Assert.Equal(page.IndexOf("Pit") + 2, main.FindNamePair(page, name, pos))
                   Assert.Equal(("n1AB", "Pit"), (name.SerialNum, name.name))
                   main.FindValuePair(page, target, pos)
                   ' The value text "225" comes back as the Single 225.0.
                   Assert.Equal(("taAB", 225.0F), (target.SerialNum, target.value))
                   ' With both inputs consumed, no further name pair is found and -1 is returned.
                   Assert.Equal(-1, main.FindNamePair(page, name, pos))
               End Sub)
    End Sub

    ''' <summary>
    ''' Each pair in the script list is a type digit followed by an "al" field name; 1 gives fire on
    ''' a control probe and food on a plain probe, and 0 gives none.
    ''' </summary>
    <Fact>
    Public Sub AlarmTypesComeFromTheScriptListInProbeOrder()
        Ui.Run(Sub()
                   Dim main = Ui.Start()
                   main.save.ControlProbe.Name.SerialNum = "n1C1"
                   main.save.ControlProbe2.Name.SerialNum = "n1C2"
                   ' Both control probe serials appear on the page, so the four pairs fill
                   ' ControlProbe, ControlProbe2, Probe(0) and Probe(1) in turn.
                   Dim page = "n1C1 n1C2 <SCRIPT>var sel = [0,""alC1"",1,""alC2"",1,""alP1"",0,""alP2""];</SCRIPT>"
                   main.FindAlarmTypes(page)
                   Assert.Equal(alarmtype.none, main.save.ControlProbe.alarmtype)
                   Assert.Equal(alarmtype.fire, main.save.ControlProbe2.alarmtype)
                   Assert.Equal(alarmtype.food, main.save.Probe(0).alarmtype)
                   Assert.Equal(alarmtype.none, main.save.Probe(1).alarmtype)

                   ' Only n1C1 stays on the page, and the list arrives without SCRIPT tags, yet
                   ' "alP1" still lands on Probe(0).
                   main.save.ControlProbe2.Name.SerialNum = "XXXX"
                   main.FindAlarmTypes("n1C1 var sel = [1,""alC1"",0,""alP1""];")
                   Assert.Equal(alarmtype.fire, main.save.ControlProbe.alarmtype)
                   Assert.Equal(alarmtype.none, main.save.Probe(0).alarmtype)
               End Sub)
    End Sub

    <Fact>
    Public Sub TelnetLinesWithFewFieldsBadSerialOrBadNumberAreRejected()
        Ui.Run(Sub()
                   Dim main = Ui.StartAgainstStandIn()
                   main.RefreshDataFromStokerToolStripMenuItem.PerformClick()
                   ' Kept so the test can show that a rejected line leaves the probe's current
                   ' value untouched.
                   Dim before = main.save.Probe(0).Current.value
                   ' Eight numbers after the serial are one too few; the good line further down
                   ' carries nine.
                   main.TempTimer.ProcessString("7C0000116F0FB530: 3 25 77 -7.5 0.2 1 0.8 150.5" & vbCrLf, Now)
                   Assert.Equal("Not enough fields in the telnet string", main.StatusText.Text)
                   ' The serial before the colon has 15 hex digits; this case is reported on
                   ' standard output, not in the status bar.
                   main.TempTimer.ProcessString("7C0000116F0FB53: 3 25 77 -7.5 0.2 1 0.8 23.3 150.5" & vbCrLf, Now)
                   Assert.Contains("Invalid serial number length.  Str= 7C0000116F0FB53:", Ui.Output.ToString())
                   main.TempTimer.ProcessString("7C0000116F0FB53:0 3 25 77 -7.5 0.2 1 0.8 23.3 150.5" & vbCrLf, Now)
                   Assert.Equal("Invalid serial number!", main.StatusText.Text)
                   ' A non-numeric field rejects the whole line, and the assertion below shows the
                   ' probe value is unchanged.
                   main.TempTimer.ProcessString("7C0000116F0FB530: 3 25 77 -7.5 0.2 x 0.8 23.3 150.5" & vbCrLf, Now)
                   Assert.Equal("Temprature output corrupt!", main.StatusText.Text)
                   Assert.Equal(before, main.save.Probe(0).Current.value)
                   ' A well-formed line sets Probe(0) from its last field, 150.5, and the probe's
                   ' display shows the same figure as text.
                   main.TempTimer.ProcessString("7C0000116F0FB530: 3 25 77 -7.5 0.2 1 0.8 23.3 150.5" & vbCrLf, Now)
                   Assert.Equal(150.5F, main.save.Probe(0).Current.value)
                   Assert.Equal("150.5", main.probedisplaypointer(0).CurrentTemp.Text)

                   ' Whole lines are taken from what the stream brought; a partial last line waits.
                   main.telnet.RecvString = "7C0000116F0FB530: 3 25 77 -7.5 0.2 1 0.8 23.3 151.5 " & vbCrLf & "3A0000116F13F730: 3 25 77 -7.5 0.2 1 0.8 23.3 99.5 " & vbCrLf & "7C0000116F0FB5"
                   ' Of the two complete lines, the first updates Probe(0) to 151.5, and the
                   ' unterminated fragment stays in RecvString for the next read.
                   Assert.True(main.telnet.ProcessReceivedString())
                   Assert.Equal(151.5F, main.save.Probe(0).Current.value)
                   Assert.Equal("7C0000116F0FB5", main.telnet.RecvString)
               End Sub)
    End Sub

    <Fact>
    Public Sub FanLevelFollowsTheBlowerText()
        Ui.Run(Sub()
                   Ui.Start()
                   Dim fan As New FireControl
                   ' With on:3 and off:7 the duty cycle is 3 / (3 + 7) = 30 percent, and the level
                   ' is 3; without "blwr" the call returns False.
                   Assert.False(fan.GetFanLevel("X: 1 2 3 4 5 6 7 8 200.0 on:3 off:7 "))
                   Assert.Equal((3, 30), (fan.fanlevel, fan.FanDutyCyclePercent))
                   Assert.False(fan.GetFanLevel("X: 1 2 3 4 5 6 7 8 200.0 on:1 off:0 "))
                   Assert.Equal((10, 100), (fan.fanlevel, fan.FanDutyCyclePercent))
                   ' A "below low threshold" line leaves the previous level and duty cycle in
                   ' place.
                   Assert.False(fan.GetFanLevel("X: 1 2 3 4 5 6 7 8 100.0 below low threshold"))
                   Assert.Equal((10, 100), (fan.fanlevel, fan.FanDutyCyclePercent))
                   ' A temperature with nothing after it zeroes both figures.
                   Assert.False(fan.GetFanLevel("X: 1 2 3 4 5 6 7 8 230.0"))
                   Assert.Equal((0, 0), (fan.fanlevel, fan.FanDutyCyclePercent))
                   ' With "blwr:on" the call returns True; on:7 off:3 gives 70 percent, yet the
                   ' level reads 1.
                   Assert.True(fan.GetFanLevel("X: 1 2 3 4 5 6 7 8 200.0 blwr:on on:7 off:3 "))
                   Assert.Equal((1, 70), (fan.fanlevel, fan.FanDutyCyclePercent))
                   Assert.True(fan.GetFanLevel("X: 1 2 3 4 5 6 7 8 200.0 blwr:of"))
                   Assert.Equal((0, 0), (fan.fanlevel, fan.FanDutyCyclePercent))
                   ' A non-numeric on count returns True and puts "Bad fan string" in the main
                   ' form's status bar.
                   Assert.True(fan.GetFanLevel("X: 1 2 3 4 5 6 7 8 200.0 on:zz off:3 "))
                   Assert.Equal("Bad fan string", Ui.Forms.StokerLog.StatusText.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub FireStabilityIsRatedFromTheDeviation()
        Ui.Run(Sub()
                   Dim heading As New Label, figures As New Label
                   ' Every call rates a fresh FireControl against a target of 225, but all calls
                   ' share one heading label, so the colour checked after rate(10) is the one
                   ' "Fair" left.
                   Dim rate = Function(deviation As Integer)
                                  Dim fire As New FireControl
                                  fire.ComputeFireVariance(225 + deviation, 225, heading, figures)
                                  Return heading.Text
                              End Function
                   Assert.Equal("Stability: Great", rate(0))
                   Assert.Equal("Stability: Good", rate(6))
                   Assert.Equal("Stability: Fair", rate(10))
                   Assert.Equal(Color.Red, heading.ForeColor)
                   Assert.Equal("Stability: Poor", rate(20))
                   heading.Text = ""
                   ' At 75 below target no rating is written, so the cleared heading stays empty.
                   Call New FireControl().ComputeFireVariance(150, 225, heading, figures)
                   Assert.Equal("", heading.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub FirePanelColourShowsHowFarFromTarget()
        ' Against 225: 5 below is gray, 15 below is blue, 75 below is dark blue, 15 above is
        ' orange, and 75 above is red; a target of 0 with 50 also gives red.
        Assert.Equal(Color.Gray, TempPanel.FireColor(220, 225))
        Assert.Equal(Color.Blue, TempPanel.FireColor(210, 225))
        Assert.Equal(Color.DarkBlue, TempPanel.FireColor(150, 225))
        Assert.Equal(Color.Orange, TempPanel.FireColor(240, 225))
        Assert.Equal(Color.Red, TempPanel.FireColor(300, 225))
        Assert.Equal(Color.Red, TempPanel.FireColor(50, 0))
    End Sub
End Class
