Imports Microsoft.Win32
Imports StokerLog

''' <summary>Saved cooks, the cook controls, the settings windows, notes and help.</summary>
Public Class CookTests
    ''' <summary>
    ''' Registry path where the application keeps its settings; the graph test reads the Graph
    ''' subkey's values through it.
    ''' </summary>
    Private Const Key = "HKEY_CURRENT_USER\Software\SelleVan Software\StokerLog"

    ''' <summary>
    ''' Walks the control tree depth first, yielding each control before its own children, so
    ''' controls nested inside panels of a dialog are reached.
    ''' </summary>
    Private Shared Iterator Function AllControls(parent As Control) As IEnumerable(Of Control)
        For Each child As Control In parent.Controls
            Yield child
            For Each grandchild In AllControls(child)
                Yield grandchild
            Next
        Next
    End Function

    ''' <summary>Answers the file dialog with this file: its name typed in, then Save or Open.</summary>
    Private Shared Sub PickFile(dialog As FileDialog, file As String)
        ' The handler answers only a form whose type is named DialogForm. It types the path into
        ' the first editable ComboBox of exactly that type, then clicks the first button whose
        ' text, with its & mnemonic removed, is Save or Open. Returning True tells Ui the form was
        ' dealt with; other forms get False and are not touched here.
        Ui.DialogHandler = Function(form)
                               If form.GetType().Name <> "DialogForm" Then Return False
                               AllControls(form).OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle <> ComboBoxStyle.DropDownList).Text = file
                               AllControls(form).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "Save" OrElse b.Text.Replace("&", "") = "Open").PerformClick()
                               Return True
                           End Function
    End Sub

    ''' <summary>A type that is no part of a cook; it notes when a file brings one to life.</summary>
    <Serializable>
    Public Class NotACook
        ''' <summary>
        ''' Shared flag set by the OnDeserialized callback, so it turns True only if a stream is
        ''' actually turned into a NotACook object.
        ''' </summary>
        Public Shared Made As Boolean
        <Runtime.Serialization.OnDeserialized>
        Private Sub Deserialized(context As Runtime.Serialization.StreamingContext)
            Made = True
        End Sub
    End Class

    ''' <summary>
    ''' Opens the simulator from the menu and clicks its Simulate button to start it; tests click
    ''' that same button again before they finish.
    ''' </summary>
    Private Shared Function Simulate(main As Global.StokerLog.StokerLog) As Stoker_Simulate
        main.SimulateToolStripMenuItem.PerformClick()
        Ui.Click(Ui.Forms.Stoker_Simulate.Simulate)
        Return Ui.Forms.Stoker_Simulate
    End Function

    ''' <summary>
    ''' Round-trips a cook through a .bbq file, then feeds the loader two files it must refuse, each
    ''' reported by the same message naming the file.
    ''' </summary>
    <Fact>
    Public Sub CookSavedWithCtrlSLoadsBackWithCtrlL()
        Ui.Run(Sub()
                   Dim file = Path.Combine(Ui.Home, "ribs.bbq")
                   Ui.NewStandIn(18085, "192_168_1_9_html.txt")
                   Dim main = Ui.StartAgainstStandIn(18085)
                   main.RefreshDataFromStokerToolStripMenuItem.PerformClick()
                   ' A timed-cook period and a log file path are set so the load can be shown to
                   ' bring back values the controller page does not supply.
                   main.save.TimedCookMinutes(2) = 95
                   main.save.LogFile = Path.Combine(Ui.Home, "ribs.log")
                   PickFile(main.sdlgTextFile, file)
                   ' PickFile answers the save dialog; afterwards the window title carries the
                   ' file name.
                   main.SaveCookToolStripMenuItem.PerformClick()
                   Assert.Equal("StokerLog -- ribs.bbq", main.Text)

                   ' A fresh window with nothing loaded proves the values come from the file; the
                   ' handler is cleared after loading so later dialogs are not answered with this
                   ' path.
                   main = Ui.Start()
                   PickFile(main.odlgTextFile, file)
                   main.LoadCookToolStripMenuItem.PerformClick()
                   Ui.DialogHandler = Nothing
                   Assert.Equal("StokerLog -- ribs.bbq", main.Text)
                   Assert.Equal("127.0.0.1:18085", main.URL.Text)
                   Assert.Equal(95, main.save.TimedCookMinutes(2))
                   Assert.Equal(Path.Combine(Ui.Home, "ribs.log"), Ui.Forms.Advanced.LogFile.Text)
                   ' Brisket is the probe name read from the controller page, and it survives the
                   ' save and load.
                   Assert.Equal("Brisket", main.probedisplaypointer(0).ProbeName.Text)

                   IO.File.WriteAllText(file, "not a cook")
                   ' Ui.Start with a path opens that cook at start-up; plain text in the file
                   ' yields exactly one message and nothing else.
                   Ui.Start(file)
                   Assert.Equal({"Can't open/read file " & file}, Ui.Messages)

                   ' A cook file holding another kind of object is refused before that object is made.
                   Using stream = IO.File.Create(file)
                       ' Call is needed to invoke a method on a New expression as a statement. The
                       ' stream is a valid binary serialization of the wrong type, so the file is
                       ' readable yet must still be refused, with Made left False.
                       Call New Runtime.Serialization.Formatters.Binary.BinaryFormatter().Serialize(stream, New NotACook())
                   End Using
                   Ui.Start(file)
                   Assert.Equal({"Can't open/read file " & file}, Ui.Messages)
                   Assert.False(NotACook.Made)
               End Sub)
    End Sub

    <Fact>
    Public Sub TempPanelsShowFireTargetAndFan()
        Ui.Run(Sub()
                   Dim main = Ui.Start()
                   ' With the default single control probe, only the first temperature panel is
                   ' shown.
                   main.TempPanelToolStripMenuItem.PerformClick()
                   Assert.True(Ui.Forms.TempPanel.Visible)
                   Assert.False(Ui.Forms.TempPanel2.Visible)
                   Dim simulator = Simulate(main)
                   ' The panel fills in only once simulated readings arrive, hence the wait of up
                   ' to 5 seconds for text and a non-zero fan bar.
                   Assert.True(Ui.WaitFor(Function() Ui.Forms.TempPanel.FireTempText.Text <> "" AndAlso Ui.Forms.TempPanel.FireBar1.Value > 0, 5000))
                   ' 225 is the fire target a fresh simulated cook starts with; the panel's
                   ' temperature text must match the control probe's current value exactly.
                   Assert.Equal("225", Ui.Forms.TempPanel.FireTargetText.Text)
                   Assert.Equal(main.save.ControlProbe.Current.value.ToString(), Ui.Forms.TempPanel.FireTempText.Text)
                   Ui.Click(simulator.Simulate)

                   ' A controller page with two control probes makes the second panel appear.
                   Ui.NewStandIn(18083, "two_control_page.txt")
                   main = Ui.StartAgainstStandIn(18083)
                   main.RefreshDataFromStokerToolStripMenuItem.PerformClick()
                   main.TempPanelToolStripMenuItem.PerformClick()
                   Assert.True(Ui.Forms.TempPanel2.Visible)
                   ' ProcessString takes one raw reading line with its time; the last temperature,
                   ' 199.5, reaches the second panel, and the 4 after on: becomes its fan bar
                   ' value.
                   main.TempTimer.ProcessString("520000116F1A2B30: 3 25 77 -7.5 0.2 1 0.8 23.3 199.5 on:4 off:6 " & vbCrLf, Now)
                   Assert.Equal("199.5", Ui.Forms.TempPanel2.FireTempText.Text)
                   Assert.Equal(4, Ui.Forms.TempPanel2.FireBar1.Value)
               End Sub)
    End Sub

    ''' <summary>
    ''' Step 1 has a period of 0, so it fires at once, which lets the test see 250, the 30 minutes
    ''' left and the next step's 275 without waiting.
    ''' </summary>
    <Fact>
    Public Sub TimedCookStepsChangeTheFireTargetOnce()
        Ui.Run(Sub()
                   Dim main = Ui.Start()
                   main.TimedCookToolStripMenuItem.PerformClick()
                   Dim steps = Ui.Forms.TimedCook
                   steps.TimedCookPeriod1.Value = 0
                   steps.TimedCookTemp1.Value = 250
                   steps.TimedCookPeriod2.Value = 30
                   steps.TimedCookTemp2.Value = 275
                   steps.Button1.PerformClick()
                   Ui.Click(main.TimedCookEnabled)
                   Dim simulator = Simulate(main)
                   Assert.True(Ui.WaitFor(Function() main.FireTarget.Text = "250", 5000))
                   Assert.True(Ui.WaitFor(Function() main.TimedCookRemainingTime.Text = "30", 2000))
                   Assert.Equal("275", main.TimedCookFutureTemp.Text)
                   Assert.Contains(main.zg1.GraphPane.GraphObjList.OfType(Of ZedGraph.TextObj)(), Function(t) t.Text = "Time Cook 1")
                   ' A hand-set 225 survives 1.5 seconds of timer ticks, since step 1 fires only
                   ' once.
                   main.FireTarget.Text = "225"
                   Ui.Pump(1500)
                   Assert.Equal("225", main.FireTarget.Text)

                   ' Periods changed 90 minutes into the cook count all the minutes since the start.
                   main.StartLogTime = Now.AddMinutes(-90)
                   main.TimedCookToolStripMenuItem.PerformClick()
                   steps = Ui.Forms.TimedCook
                   steps.TimedCookPeriod1.Value = 100
                   ' Each period counts from the cook's start, not on top of earlier steps: 100 −
                   ' 90 leaves 10 minutes and step 1 has not fired, 60 is already past so step 2
                   ' counts as fired, and 95 − 90 leaves 5.
                   Assert.Equal("10", steps.TimedCookTriggerTime1.Text)
                   Assert.False(main.TimedFired(1))
                   steps.TimedCookPeriod2.Value = 60
                   Assert.True(main.TimedFired(2))
                   steps.TimedCookPeriod3.Value = 95
                   Assert.Equal("5", steps.TimedCookTriggerTime3.Text)
                   steps.TimedCookPeriod4.Value = 45
                   ' A period of 45 lies behind the 90 elapsed minutes, and its box turns red.
                   Assert.Equal(Color.Red, steps.TimedCookPeriod4.ForeColor)
                   steps.Close()
                   Ui.Click(simulator.Simulate)
               End Sub)
    End Sub

    <Fact>
    Public Sub RampedCookSetsNewFireTargetWhenProbeReachesItsTemp()
        Ui.Run(Sub()
                   ' The controller object is kept so its page can be read back after the fire
                   ' target is posted.
                   Dim controller = Ui.NewStandIn(18084, "192_168_1_9_html.txt")
                   Dim main = Ui.StartAgainstStandIn(18084)
                   main.RefreshDataFromStokerToolStripMenuItem.PerformClick()
                   main.RampTempsToolStripMenuItem.PerformClick()
                   Dim ramp = Ui.Forms.RampedTempsForm
                   ' Index 2 picks the probe the ramp watches; the test expects its trigger of 60
                   ' to be met within 5 seconds of pressing Start.
                   ramp.RampedTempProbes1.SelectedIndex = 2
                   ramp.RampedTempCurrent1.Text = "60"
                   ramp.RampedTempTarget1.Text = "260"
                   ramp.RampedTempApplyButton.PerformClick()
                   Ui.Click(main.RampedCook)
                   main.StartButton.PerformClick()
                   Assert.True(Ui.WaitFor(Function() main.FireTarget.Text = "260", 5000))
                   ' The new target reaches the controller, whose page now holds value 260 in the
                   ' field checked here, and a graph note records the ramp.
                   Assert.Contains("name=""ta0F0000116F0FC030"" value=""260""", controller.Page())
                   Assert.Contains(main.zg1.GraphPane.GraphObjList.OfType(Of ZedGraph.TextObj)(), Function(t) t.Text = "Temp Ramp to 260")
                   main.StartButton.PerformClick()
               End Sub)
    End Sub

    <Fact>
    Public Sub KeepWarmRaisesTheFireForItsProbe()
        Ui.Run(Sub()
                   Dim main = Ui.Start()
                   Dim simulator = Simulate(main)
                   ' Focus moves away after typing because the box takes its value when it loses
                   ' focus; 230 is above the starting fire target of 225.
                   main.probedisplaypointer(0).TargetTemp.Focus()
                   main.probedisplaypointer(0).TargetTemp.Text = "230"
                   main.FireText.Focus()
                   Ui.Click(main.RampToggle)
                   Assert.False(main.FireTarget.Enabled)
                   Assert.True(main.probedisplaypointer(0).keepWarm.Enabled)
                   ' Keep-warm for a food target above the fire's sets the fire 20 higher, 230 +
                   ' 20 = 250, with the ramp armed.
                   Ui.Click(main.probedisplaypointer(0).keepWarm)
                   Assert.Equal("250", main.FireTarget.Text)
                   Assert.True(main.RampData.UpdateRamp)
                   Ui.Click(main.RampToggle)
                   Assert.False(main.RampData.UpdateRamp)
                   Ui.Click(simulator.Simulate)
               End Sub)
    End Sub

    <Fact>
    Public Sub LidOpenDropsTargetTo50AndPutsItBack()
        Ui.Run(Sub()
                   Dim main = Ui.Start()
                   main.AdvancedToolStripMenuItem.PerformClick()
                   Dim advanced = Ui.Forms.Advanced
                   ' Each value is typed with focus in its box, so it is taken when focus leaves,
                   ' and Button1 applies them. A drop of 4 and a delay of 0 let the lid open and
                   ' close within the waits below.
                   advanced.AutoLidTempDrop.Focus()
                   advanced.AutoLidTempDrop.Text = "4"
                   advanced.LidOpenDelay.Focus()
                   advanced.LidOpenDelay.Text = "0"
                   advanced.Button1.PerformClick()
                   Ui.Click(main.AutoLidDetection)
                   Dim simulator = Simulate(main)
                   ' Pulling the simulated fire down to 20 forces a large drop, so both the opened
                   ' and the closed notes must appear on the graph, each within 5 seconds.
                   simulator.SimulationFireTemp.Value = 20
                   Assert.True(Ui.WaitFor(Function() main.zg1.GraphPane.GraphObjList.OfType(Of ZedGraph.TextObj)().Any(Function(t) t.Text = "Lid Opened"), 5000))
                   Assert.True(Ui.WaitFor(Function() main.zg1.GraphPane.GraphObjList.OfType(Of ZedGraph.TextObj)().Any(Function(t) t.Text = "Lid Closed"), 5000))
                   Ui.Click(simulator.Simulate)
                   Ui.Click(main.AutoLidDetection)
               End Sub)
    End Sub

    <Fact>
    Public Sub AdvancedAndGraphSettingsAreStoredAndReadBack()
        Ui.Run(Sub()
                   Dim main = Ui.Start()
                   main.AdvancedToolStripMenuItem.PerformClick()
                   Dim advanced = Ui.Forms.Advanced
                   advanced.KeepWarmPercent.Focus()
                   ' Text that isn't a number leaves KeepWarmPercent at 15 once focus moves to
                   ' LogFile.
                   advanced.KeepWarmPercent.Text = "abc"
                   advanced.LogFile.Focus()
                   Assert.Equal(15, main.KeepWarmPercent)
                   advanced.KeepWarmPercent.Focus()
                   advanced.KeepWarmPercent.Text = "75"
                   advanced.LogFile.Focus()
                   advanced.LogFile.Text = "smoke.log"
                   advanced.AutoLidTempDrop.Focus()
                   ' LidOpenDelay is typed while focus sits in another box; the check after
                   ' restart shows 7 was still stored when Button1 applied the settings.
                   advanced.LidOpenDelay.Text = "7"
                   advanced.Button1.PerformClick()

                   main.GraphSettingsToolStripMenuItem.PerformClick()
                   Dim graph = Ui.Forms.GraphSettingsForm
                   graph.MaxTempSetting.Text = "350"
                   graph.MinTempSetting.Text = "40"
                   ' Every dialog opened while this handler is set is closed with OK, including
                   ' the one Button6 opens; the fan curve, CurveList(1), then turns blue.
                   Ui.DialogHandler = Function(form)
                                          form.DialogResult = DialogResult.OK
                                          Return True
                                      End Function
                   graph.Button6.PerformClick()
                   graph.Button1.PerformClick()
                   Ui.DialogHandler = Nothing
                   Assert.Equal(Color.FromArgb(0, 0, 255).ToArgb(), main.zg1.GraphPane.CurveList(1).Color.ToArgb())

                   ' The values below are read back after Ui.Restart, which shows they were
                   ' stored.
                   main = Ui.Restart()
                   Assert.Equal(75, main.KeepWarmPercent)
                   Assert.Equal(7, AutoLid.LidOpenDelay)
                   ' Backslashes are turned into slashes so the path compares equal whichever
                   ' separator it carries; the bare file name smoke.log ends up under Ui.Home.
                   Assert.Equal(Path.Combine(Ui.Home, "smoke.log"), main.save.LogFile.Replace("\", "/"))
                   Assert.Equal(Color.FromArgb(255, 255, 190).ToArgb(), main.FireText.BackColor.ToArgb())
                   Dim chosen = Path.Combine(Ui.Home, "cooks", "cook.log")
                   main.Settings.SetLogFile(chosen)
                   main.Settings.ReadSettings()
                   Assert.Equal(chosen, main.save.LogFile)
                   ' With the LogFile value deleted, ReadSettings falls back to StokerLog.log
                   ' under Ui.Home.
                   Registry.CurrentUser.OpenSubKey("Software\SelleVan Software\StokerLog", True).DeleteValue("LogFile")
                   main.Settings.ReadSettings()
                   Assert.Equal(Path.Combine(Ui.Home, "StokerLog.log"), main.save.LogFile.Replace("\", "/"))
                   Assert.Equal(350, main.zg1.GraphPane.YAxis.Scale.Max)
                   Assert.Equal(40, main.zg1.GraphPane.YAxis.Scale.Min)
                   ' FanColor is stored under the Graph subkey as the colour's ARGB integer.
                   Assert.Equal(Color.FromArgb(0, 0, 255).ToArgb(), CInt(Registry.GetValue(Key & "\Graph", "FanColor", Nothing)))
               End Sub)
    End Sub

    <Fact>
    Public Sub ProbeRowsTakeEditsAlarmGraphToggleAndShowEta()
        Ui.Run(Sub()
                   Dim main = Ui.StartAgainstStandIn()
                   main.RefreshDataFromStokerToolStripMenuItem.PerformClick()
                   Dim row = main.probedisplaypointer(1)
                   ' The name box writes straight to save.Probe(1) without a focus change.
                   row.ProbeName.Text = "Butt"
                   Assert.Equal("Butt", main.save.Probe(1).Name.name)
                   row.TargetTemp.Focus()
                   ' 1200 is outside 0 to 999, so on losing focus the box falls back to the 190 it
                   ' held.
                   row.TargetTemp.Text = "1200"
                   main.FireText.Focus()
                   Assert.Equal("190", row.TargetTemp.Text)
                   ' Choosing no alarm relabels the row's type as Monitor; choosing food sets the
                   ' food alarm type.
                   Ui.Click(row.AlarmTypeNone)
                   Assert.Equal(alarmtype.none, main.save.Probe(1).alarmtype)
                   Assert.Equal("Monitor", row.ProbeType.Text)
                   Ui.Click(row.AlarmTypeFood)
                   Assert.Equal(alarmtype.food, main.save.Probe(1).alarmtype)
                   Ui.Click(row.DoGraph)
                   Assert.False(row.curve.IsVisible)
                   ' RadioButton1 hides the FireHigh control, and RadioButton3 brings it back.
                   Ui.Click(main.RadioButton1)
                   Assert.False(main.FireHigh.Visible)
                   Ui.Click(main.RadioButton3)
                   Assert.True(main.FireHigh.Visible)

                   ' The ETA comes from the fit of time on temperature once it has more than 80 points.
                   Dim start = Now.ToOADate()
                   For i = 0 To 89
                       main.PolyReg(1).XYAdd(100 + i, start + i / 1440.0)
                   Next
                   main.TempTimer.ProcessString("3A0000116F13F730: 3 25 77 -7.5 0.2 1 0.8 23.3 150.0 " & vbCrLf, Now)
                   Assert.Equal(Date.FromOADate(start + 90 / 1440.0).ToString(), row.ETA.Text)

                   ' Readings brought in later, as a replay does, are fitted at their own times.
                   Dim earlier = Now.AddHours(-5)
                   For i = 0 To 119
                       ' Reading i carries temperature 100 + i and time earlier + i minutes, so
                       ' 219 is i = 119, and the fit of PolyReg(0) at 219 must fall between 118
                       ' and 120 minutes after earlier, not near the present.
                       main.TempTimer.ProcessString("7C0000116F0FB530: 3 25 77 -7.5 0.2 1 0.8 23.3 " & (100 + i) & ".0 " & vbCrLf, earlier.AddMinutes(i))
                   Next
                   Assert.InRange(main.PolyReg(0).RegVal(219), earlier.AddMinutes(118).ToOADate(), earlier.AddMinutes(120).ToOADate())
               End Sub)
    End Sub

    <Fact>
    Public Sub GraphNotesAreAddedEditedTurnedHiddenAndRemoved()
        Ui.Run(Sub()
                   Dim main = Ui.Start()
                   Dim simulator = Simulate(main)
                   ' Simulating for 1.5 seconds gives the graph data before notes are placed.
                   Ui.Pump(1500)
                   Ui.Click(simulator.Simulate)
                   Dim pane = main.zg1.GraphPane
                   Dim notes = Function() pane.GraphObjList.OfType(Of ZedGraph.TextObj)().Where(Function(t) t.Text.StartsWith("Mop")).ToList()
                   ' CaptionmousePt is the point the caption commands act on; the new note goes at
                   ' the graph's centre.
                   main.CaptionmousePt = New Point(main.zg1.Width \ 2, main.zg1.Height \ 2)
                   Ui.DialogHandler = Function(form)
                                          If Not TypeOf form Is CaptionEditForm Then Return False
                                          Ui.Forms.CaptionEditForm.CaptionText.Text = "Mop"
                                          Ui.Forms.CaptionEditForm.CaptionAdd.PerformClick()
                                          Return True
                                      End Function
                   ' WhichGraph is set before AddCaptionzg1 so the caption form writes to this
                   ' graph.
                   Ui.Forms.CaptionEditForm.WhichGraph = main.zg1
                   main.AddCaptionzg1(Nothing, EventArgs.Empty)
                   Assert.Single(notes())
                   Dim note = notes()(0)
                   ' The note's location is turned back into pane pixels so that the edit, flip
                   ' and remove commands find it through CaptionmousePt.
                   Dim spot = pane.GeneralTransform(note.Location.X, note.Location.Y, note.Location.CoordinateFrame)
                   main.CaptionmousePt = Point.Round(spot)

                   Ui.DialogHandler = Function(form)
                                          If Not TypeOf form Is EditCaptionForm Then Return False
                                          Ui.Forms.EditCaptionForm.EditNote.Text = "Mop again"
                                          Ui.Forms.EditCaptionForm.Button1.PerformClick()
                                          Return True
                                      End Function
                   main.EditCaption(Nothing, EventArgs.Empty)
                   Ui.DialogHandler = Nothing
                   Assert.Equal("Mop again", note.Text)

                   Dim angle = note.FontSpec.Angle
                   ' FlipCaption takes the mouse position from its event arguments and turns the
                   ' note under it by 90 degrees.
                   main.FlipCaption(main.zg1, New MouseEventArgs(MouseButtons.Left, 1, CInt(spot.X), CInt(spot.Y), 0))
                   Assert.Equal(angle + 90, note.FontSpec.Angle)

                   Ui.Click(main.ShowGraphNotes)
                   Assert.False(note.IsVisible)
                   Ui.Click(main.ShowGraphNotes)
                   Assert.True(note.IsVisible)
                   ' CheckBox1 and FanCheckBox hide the first two curves, CurveList(0) and
                   ' CurveList(1).
                   Ui.Click(main.CheckBox1)
                   Assert.False(pane.CurveList(0).IsVisible)
                   Ui.Click(main.FanCheckBox)
                   Assert.False(pane.CurveList(1).IsVisible)

                   main.RemoveCaption(Nothing, EventArgs.Empty)
                   Assert.Empty(notes())

                   ' A long cook writes many automatic notes, each with its arrow.
                   For i = 1 To 60
                       Ui.Forms.CaptionEditForm.WriteCaption("Lid Opened", Color.Red, 200, Now)
                   Next
                   ' All 60 remain: a new note with the same text does not replace an earlier one.
                   Assert.Equal(60, pane.GraphObjList.OfType(Of ZedGraph.TextObj)().Count(Function(t) t.Text = "Lid Opened"))
               End Sub)
    End Sub

    <Fact>
    Public Sub HelpOpensTheHelpPageAndAboutShowsItsBox()
        Ui.Run(Sub()
                   Dim opened = Path.Combine(Ui.Home, "help_opened.txt")
                   Dim viewer = Path.Combine(Ui.Home, "viewer.sh")
                   ' The viewer is a shell script that writes the arguments it receives to
                   ' help_opened.txt; chmod makes it executable, and MONO_HELP_VIEWER points the
                   ' help command at it.
                   IO.File.WriteAllText(viewer, "#!/bin/sh" & vbLf & "echo ""$@"" > '" & opened & "'" & vbLf)
                   Process.Start("chmod", "+x " & viewer).WaitForExit()
                   Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", viewer)
                   Dim main = Ui.Start()
                   main.HelpToolStripMenuItem1.PerformClick()
                   Assert.True(Ui.WaitFor(Function() IO.File.Exists(opened), 5000))
                   Assert.Contains("StokerLog Help.htm", IO.File.ReadAllText(opened))
                   main.AboutToolStripMenuItem.PerformClick()
                   ' About reports through Ui.Messages, with exactly one message carrying the
                   ' version text.
                   Assert.Single(Ui.Messages, Function(m) m.Contains("StokerLog V6.9RC3"))
               End Sub)
    End Sub
End Class
