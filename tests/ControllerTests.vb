Imports System.Windows.Forms
Imports Probes = StokerLog.Probe

''' <summary>The jobs that talk to the controller, run against the controller stand-in.</summary>
Public Class ControllerTests
    Private Shared Function Lines() As String()
        Dim file = Path.Combine(Ui.Home, "telnet_input.txt")
        Return If(IO.File.Exists(file), IO.File.ReadAllLines(file), New String() {})
    End Function

    <Fact>
    Public Sub RefreshReadsProbesBlowerAndAlarmTypesFromThePage()
        Ui.Run(Sub()
                   Dim main = Ui.StartAgainstStandIn()
                   main.RefreshDataFromStokerToolStripMenuItem.PerformClick()
                   Assert.Equal("Pit", main.FireText.Text)
                   Assert.Equal("225", main.FireTarget.Text)
                   Assert.True(main.RadioButton3.Checked)
                   Assert.True(main.FireHigh.Visible)
                   Assert.Equal("Blower", main.save.BlowerPair.name)
                   Assert.Equal("No Blower", main.save.BlowerPair2.name)
                   Assert.Equal(3, main.save.ProbeCount)
                   Assert.Equal({"Brisket", "Pork Butt", "Ambient"}, {0, 1, 2}.Select(Function(i) main.probedisplaypointer(i).ProbeName.Text))
                   Assert.Equal("Alarm", main.probedisplaypointer(0).ProbeType.Text)
                   Assert.Equal("Monitor", main.probedisplaypointer(2).ProbeType.Text)
                   Assert.Equal(Global.StokerLog.alarmtype.none, main.save.Probe(2).alarmtype)
                   Assert.True(main.save.Probe(0).Current.value > 0)
               End Sub)
    End Sub

    <Fact>
    Public Sub StartLogsOverTelnetAndStopEnds()
        Ui.Run(Sub()
                   Dim main = Ui.StartAgainstStandIn()
                   Dim before = Lines().Length
                   main.StartButton.PerformClick()
                   Assert.Equal("Stop", main.StartButton.Text)
                   Assert.True(Ui.WaitFor(Function() Lines().Length >= before + 8, 10000))
                   Assert.Contains(Lines(), Function(l) l.Contains("=0F0000116F0FC030: "))
                   Assert.True(Ui.WaitFor(Function() main.zg1.GraphPane.CurveList(0).NPts > 0 AndAlso main.FireUsage.Text.EndsWith("%"), 5000))
                   Assert.True(main.probedisplaypointer(0).curve.NPts > 0)
                   main.StartButton.PerformClick()
                   Assert.Equal("Start", main.StartButton.Text)
                   Assert.False(main.Timer1.Enabled)

                   ' A warm start (Shift+Start) skips the login and reads the stream that is there.
                   main.StokerStart(True)
                   before = Lines().Length
                   Assert.True(Ui.WaitFor(Function() Lines().Length > before, 5000))
                   main.StartButton.PerformClick()
               End Sub)
    End Sub

    <Fact>
    Public Sub ControllerThatHangsUpEndsTheLoginAndTheRead()
        Ui.Run(Sub()
                   Dim main = Ui.Start()
                   main.URL.Text = "127.0.0.2:18080"
                   Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Parse("127.0.0.2"), 23)
                   listener.Start()
                   ' It hangs up at once, then once it has asked for the login and read it.
                   Dim peer As New Threading.Thread(Sub()
                                                        listener.AcceptSocket().Close()
                                                        Dim second = listener.AcceptSocket()
                                                        second.Send(Text.Encoding.ASCII.GetBytes("login: "))
                                                        second.Receive(New Byte(255) {})
                                                        second.Close()
                                                    End Sub) With {.IsBackground = True}
                   peer.Start()
                   ' A wait that never ends is cut off by closing the socket.
                   Dim watch = Diagnostics.Stopwatch.StartNew()
                   Using watchdog As New Threading.Timer(Sub() main.telnet.tnSocket.Close(), Nothing, 20000, 20000)
                       Assert.False(main.telnet.StartTelnetThread(False))
                       Assert.False(main.telnet.StartTelnetThread(False))
                       Assert.Equal("Stoker Failed to start.", main.StatusText.Text)

                       Dim client As New Net.Sockets.Socket(Net.Sockets.AddressFamily.InterNetwork, Net.Sockets.SocketType.Stream, Net.Sockets.ProtocolType.Tcp)
                       client.Connect(listener.LocalEndpoint)
                       listener.AcceptSocket().Close()
                       Threading.Thread.Sleep(200)
                       client.Blocking = False
                       main.telnet.tnSocket = client
                       Assert.False(main.telnet.ReadTelnet())
                   End Using
                   listener.Stop()
                   Assert.InRange(watch.ElapsedMilliseconds, 0, 19000)
               End Sub)
    End Sub

    <Fact>
    Public Sub HttpOnlyPollsThePageEveryTwentySeconds()
        Ui.Run(Sub()
                   Dim main = Ui.StartAgainstStandIn()
                   main.HTTPCheckBox.Checked = True
                   main.StartButton.PerformClick()
                   Assert.Equal(20000, main.Timer1.Interval)
                   Dim first = main.save.Probe(0).Current.value
                   Assert.True(Ui.WaitFor(Function() main.save.Probe(0).Current.value <> first, 25000))
                   Assert.Equal(CStr(main.save.Probe(0).Current.value), main.probedisplaypointer(0).CurrentTemp.Text)
                   main.StartButton.PerformClick()
                   Assert.Equal("Start", main.StartButton.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub UpdateStokerPostsEditsThatRefreshReadsBack()
        Ui.Run(Sub()
                   Dim controller = Ui.NewStandIn(18081, "192_168_1_9_html.txt")
                   Dim main = Ui.StartAgainstStandIn(18081)
                   main.RefreshDataFromStokerToolStripMenuItem.PerformClick()
                   Assert.False(main.UpdateStokerButton.Enabled)
                   main.FireTarget.Focus()
                   main.FireTarget.Text = "240"
                   main.probedisplaypointer(1).ProbeName.Focus()
                   Ui.Pump(100)
                   Assert.True(main.UpdateStokerButton.Enabled)
                   main.probedisplaypointer(1).ProbeName.Text = "Shoulder"
                   main.UpdateStokerButton.PerformClick()
                   Assert.False(main.UpdateStokerButton.Enabled)
                   Assert.Contains("name=""ta0F0000116F0FC030"" value=""240""", controller.Page())
                   Assert.Equal("5B0000116F2A3005", controller.BlowerPairs("0F0000116F0FC030"))

                   main = Ui.StartAgainstStandIn(18081)
                   main.RefreshDataFromStokerToolStripMenuItem.PerformClick()
                   Assert.Equal("240", main.FireTarget.Text)
                   Assert.Equal("Shoulder", main.probedisplaypointer(1).ProbeName.Text)
                   Assert.True(main.RadioButton3.Checked)
                   Assert.Equal({Global.StokerLog.alarmtype.food, Global.StokerLog.alarmtype.food, Global.StokerLog.alarmtype.none}, main.save.Probe.Take(3).Select(Function(p) p.alarmtype).ToArray())
               End Sub)
    End Sub

    <Fact>
    Public Sub PageWithTwoControlProbesOpensTheSecondPit()
        Ui.Run(Sub()
                   Ui.NewStandIn(18082, "two_control_page.txt")
                   Dim main = Ui.StartAgainstStandIn(18082)
                   main.RefreshDataFromStokerToolStripMenuItem.PerformClick()
                   Assert.True(main.SecondWindowUp)
                   Assert.True(Ui.Forms.StokerLog2.Visible)
                   Assert.Equal("Pit 2", Ui.Forms.StokerLog2.FireText2.Text)
                   Assert.Equal("250", Ui.Forms.StokerLog2.FireTarget2.Text)
                   Assert.Equal(Global.StokerLog.alarmtype.fire, main.save.ControlProbe2.alarmtype)
                   Assert.Equal(3, main.save.ProbeCount)
                   Assert.Equal("Brisket", main.save.Probe(0).Name.name)

                   ' Quitting from the second window asks once; a second question would get No.
                   Dim asked = 0
                   Ui.DialogHandler = Function(form)
                                          asked += 1
                                          form.DialogResult = If(asked = 1, DialogResult.Yes, DialogResult.No)
                                          Return True
                                      End Function
                   Ui.Forms.StokerLog2.Close()
                   Ui.DialogHandler = Nothing
                   Assert.Equal(1, asked)
                   Global.StokerLog.StokerLog.Quitting = False
               End Sub)
    End Sub

    <Fact>
    Public Sub SimulateRunsACookFromTheSamplePage()
        Ui.Run(Sub()
                   Dim main = Ui.Start()
                   main.SimulateToolStripMenuItem.PerformClick()
                   Dim simulate = Ui.Forms.Stoker_Simulate
                   Ui.Click(simulate.Simulate)
                   Assert.True(main.simulating)
                   Assert.Equal("Stop", main.StartButton.Text)
                   Assert.Equal(225, simulate.SimulationFireTemp.Value)
                   simulate.SimulationFireTemp.Value = 400
                   Assert.True(Ui.WaitFor(Function() Val(main.FireCurrent.Text) > 60, 10000))
                   Assert.True(main.zg1.GraphPane.CurveList(0).NPts > 2)
                   Assert.True(main.FanBar.Value > 0)
                   Ui.Click(simulate.Simulate)
                   Assert.False(main.simulating)
                   Assert.Equal("Start", main.StartButton.Text)

                   ' A box left empty takes the lowest fire temp.
                   simulate.SimulateTemp.Focus()
                   simulate.SimulateTemp.Text = ""
                   simulate.SimulationFireTemp.Focus()
                   Assert.Equal("20", simulate.SimulateTemp.Text)
                   Assert.Equal(20, simulate.SimulationFireTemp.Value)
               End Sub)
    End Sub

    <Fact>
    Public Sub RestorePreviousCookReplaysTelnetInput()
        Ui.Run(Sub()
                   Dim log = Path.Combine(Ui.Home, "telnet_input.txt")
                   Dim main = Ui.StartAgainstStandIn()
                   IO.File.Delete(log)
                   main.RestorPreviousCookToolStripMenuItem.PerformClick()
                   Assert.Equal({"Sorry. There is no recent cook to recall from."}, Ui.Messages)

                   main.RefreshDataFromStokerToolStripMenuItem.PerformClick()
                   Dim start = Now.AddMinutes(-30)
                   IO.File.WriteAllLines(log, {start & "=0F0000116F0FC030: 3 25 77 -7.5 0.2 1 0.8 23.3 180.5 on:5 off:5 ",
                                               start.AddMinutes(10) & "=0F0000116F0FC030: 3 25 77 -7.5 0.2 1 0.8 23.3 220.0 on:1 off:9 ",
                                               "",
                                               start.AddMinutes(20) & "=7C0000116F0FB530: 3 25 77 -7.5 0.2 1 0.8 23.3 150.0 "})
                   main = Ui.StartAgainstStandIn()
                   main.RestorPreviousCookToolStripMenuItem.PerformClick()
                   Assert.Equal(start.ToString(), main.StartLogTime.ToString())
                   Dim fire = main.zg1.GraphPane.CurveList(0)
                   Assert.Contains(Enumerable.Range(0, fire.NPts), Function(i) fire.Points(i).Y = 220.0 AndAlso Math.Abs(fire.Points(i).X - start.AddMinutes(10).ToOADate()) < 0.0001)
                   Dim brisket = main.probedisplaypointer(0).curve
                   Assert.Contains(Enumerable.Range(0, brisket.NPts), Function(i) brisket.Points(i).Y = 150.0)
                   Assert.Equal("Stop", main.StartButton.Text)
                   main.StartButton.PerformClick()
               End Sub)
    End Sub

    <Fact>
    Public Sub FileLogGetsTempsLineEachMinute()
        Ui.Run(Sub()
                   Dim main = Ui.Start()
                   main.SimulateToolStripMenuItem.PerformClick()
                   Ui.Click(Ui.Forms.Stoker_Simulate.Simulate)
                   Dim logFile = main.save.LogFile.Replace("\", "/")
                   Assert.True(Ui.WaitFor(Function() IO.File.Exists(logFile) AndAlso IO.File.ReadAllText(logFile).Contains("Temps, "), 70000))
                   Dim temps = IO.File.ReadAllLines(logFile).Last(Function(l) l.StartsWith("Temps, ")).Split(","c)
                   Assert.Equal(7, temps.Length)
                   Assert.Equal(main.FireTarget.Text, temps(3))
                   Ui.Click(Ui.Forms.Stoker_Simulate.Simulate)
               End Sub)
    End Sub
End Class
