' Parses each space-separated line received from the temperature device, appends it to a text log,
' validates a serial-number field and nine numeric fields, then routes the temperature in the
' tenth field to whichever configured probe matches the serial. A control-probe match updates the
' fire displays, fan level, graph and duty-cycle usage through that probe's FireControl object. A
' food-probe match updates the probe display, feeds a regression that estimates when the target
' will be reached, and hands off to CheckFoodStatus for the one-time "Food Ready" caption. State
' kept between calls includes the FoodDone flags and a static countdown inside ProcessString.
Imports System.Threading.Thread
Imports System.IO

Public Class TempTimer
    ''' <summary>
    ''' One flag per food probe index, from 0 to 15; CheckFoodStatus sets a flag so the "Food Ready"
    ''' caption is written only once per probe, and nothing in this class clears it.
    ''' </summary>
    Dim FoodDone(15) As Boolean
    Dim FireOverTemp As Boolean = False

    ''' <summary>
    ''' Groups a graph control with one sample's OADate timestamp and value.
    ''' </summary>
    Public Class GraphData
        Public Graph As ZedGraph.ZedGraphControl
        Public SampleDate As Double
        Public SampleData As Single
    End Class

    ''' <summary>
    ''' Opens the log in append mode on every call and closes it straight away, so each line is on
    ''' disk before the next reading arrives.
    ''' </summary>
    Private Sub WriteString(ByRef telnetstring As String)
        ' Get the user's documents path
        Dim myDocsPath As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        ' Append to the file "telnet_input.txt" in that directory.
        Dim sw As System.IO.StreamWriter
        sw = New System.IO.StreamWriter(myDocsPath + "\telnet_input.txt", True)
        sw.WriteLine(telnetstring)
        sw.Close()
    End Sub

    ''' <summary>
    ''' Expects a line whose first field is a 17-character serial ending in ':', followed by at
    ''' least nine numeric fields, with the temperature in the tenth field; any line that fails
    ''' validation returns before any display or graph is touched.
    ''' </summary>
    Sub ProcessString(ByVal recvstring As String, ByVal timestamp As Date)
        Dim counter As Integer
        Dim SerialNum As String
        Dim FoodStatus As String = ""
        Dim FoodStatColor As Color

        Dim fields() As String
        Dim FoodTempSingle As Single
        Dim tempstring As String

        ' In VB a string compared with Nothing also matches "", so both null and empty lines are
        ' dropped before being logged.
        If recvstring = Nothing Then Exit Sub

        'If Recall is active do not log incoming strings
        If Not StokerLog.Recalling Then
            WriteString(timestamp & "=" & recvstring)
        End If
        Dim separator(0) As Char : separator(0) = Chr(&H20)      'Split on space
        ' RemoveEmptyEntries keeps runs of spaces from producing empty fields, and the count of 11
        ' stops splitting, so the eleventh entry holds the remainder of the line.
        fields = recvstring.Split(separator, 11, StringSplitOptions.RemoveEmptyEntries)

        ' Index 9 is read as the temperature below, so at least ten fields are required.
        If fields.Length < 10 Then
            Console.WriteLine("Not enough fields in the telnet string.  String = " + recvstring)
            StokerLog.StatusUpdateError("Not enough fields in the telnet string")
            recvstring = Nothing
            Exit Sub
        End If

        ' For example, a 16-character serial followed by ':' passes both checks, and SerialNum
        ' becomes those 16 characters.
        If fields(0).Length <> 17 Then
            Console.WriteLine("Invalid serial number length.  Str= " + recvstring)
            recvstring = Nothing
            Exit Sub
        End If
        Dim index As Integer = fields(0).IndexOf(":")
        If index <> 16 Then
            Console.WriteLine("Invalid serial number.  Str= " + recvstring)
            StokerLog.StatusUpdateError("Invalid serial number!")
            recvstring = Nothing
            Exit Sub
        End If
        SerialNum = fields(0).Substring(0, index)

        For counter = 1 To 9        'Ensure that all temp fields are valid
            Try
                Dim dum As Double = Convert.ToDouble(fields(counter))
            Catch ex As Exception
                Console.WriteLine("Malformed temperature output. Str= " + recvstring)
                StokerLog.StatusUpdateError("Temprature output corrupt!")
                Exit Sub
            End Try
        Next
        FoodTempSingle = fields(9)      'if we made it this far it should be OK

        ' All important data points are valid at this point
        If Not StokerLog.save.ControlProbe.Name.name = "No Control" And StokerLog.save.ControlProbe.Name.SerialNum.Substring(2) = SerialNum Then
            With StokerLog
                .save.ControlProbe.Current.value = FoodTempSingle
                .FireCurrent.Text = FoodTempSingle
                TempPanel.FireTempText.BackColor = TempPanel.FireColor(FoodTempSingle, .save.ControlProbe.Target.value)
                TempPanel.FireTargetText.Text = .save.ControlProbe.Target.value
                TempPanel.FireTempText.Text = FoodTempSingle.ToString
                ' Update forces an immediate repaint instead of waiting for the message loop.
                If Not StokerLog.Recalling Then .FireCurrent.Update()

                If .CheckBox1.Checked Then
                    AddSampleToGraph(StokerLog.zg1, StokerLog.zg1.GraphPane.CurveList(0), timestamp, .save.ControlProbe.Current.value)
                    ' maxtemp tracks the highest reading plus 20.
                    StokerLog.maxtemp = Math.Max(StokerLog.maxtemp, .save.ControlProbe.Current.value + 20)
                End If

                ' Check fire level
                .FireControl.checkfireStatus(.save.ControlProbe, .StabilityLabel, .FireVar)
                ' When GetFanLevel returns True, the bars show fanlevel times ten (a level of 7
                ' gives 70); otherwise fanlevel is used directly. The graph always gets the raw
                ' fanlevel.
                If .FireControl.GetFanLevel(recvstring) Then
                    'We don't want the graph showing the new change until we've had time to react to it.
                    If Not StokerLog.Recalling Then
                        .FanBar.Value = .FireControl.fanlevel * 10
                        TempPanel.FireBar1.Value = .FireControl.fanlevel * 10
                    End If
                Else
                    If Not StokerLog.Recalling Then
                        .FanBar.Value = .FireControl.fanlevel
                        TempPanel.FireBar1.Value = .FireControl.fanlevel
                    End If
                End If
                'Only add the value to the graph if it has changed from the last reading
                AddSampleToGraph(StokerLog.zg1, StokerLog.zg1.GraphPane.CurveList(1), timestamp, .FireControl.fanlevel)
                ' The duty-cycle average is recomputed after every control-probe reading and shown
                ' as a percentage.
                .FireControl.ComputeFireUsage()
                If Not StokerLog.Recalling Then StokerLog.FireUsage.Text = .FireControl.FanDutyCycleAverage & "%"
            End With
            ' This is the second control probe
        ElseIf Not StokerLog.save.ControlProbe2.Name.name = "No Control" And StokerLog.save.ControlProbe2.Name.SerialNum.Substring(2) = SerialNum Then
            With StokerLog
                .save.ControlProbe2.Current.value = FoodTempSingle
                StokerLog2.FireCurrent2.Text = FoodTempSingle
                TempPanel2.FireTempText.BackColor = TempPanel.FireColor(FoodTempSingle, .save.ControlProbe2.Target.value)
                TempPanel2.FireTargetText.Text = .save.ControlProbe2.Target.value
                TempPanel2.FireTempText.Text = FoodTempSingle.ToString
                StokerLog2.FireCurrent2.Update()
                .FireControl2.checkfireStatus(.save.ControlProbe2, StokerLog2.StabilityLabel2, StokerLog2.FireVar2)
                If StokerLog2.Control2GraphCheck.Checked Then
                    AddSampleToGraph(StokerLog2.zg2, StokerLog2.zg2.GraphPane.CurveList(0), timestamp, .save.ControlProbe2.Current.value)
                    StokerLog2.maxtemp2 = Math.Max(StokerLog2.maxtemp2, .save.ControlProbe2.Current.value + 20)
                End If

                If .FireControl2.GetFanLevel(recvstring) Then
                    TempPanel2.FireBar1.Value = .FireControl2.fanlevel * 10
                    StokerLog2.FanBar2.Value = .FireControl2.fanlevel * 10
                Else
                    TempPanel2.FireBar1.Value = .FireControl2.fanlevel
                    StokerLog2.FanBar2.Value = .FireControl2.fanlevel
                End If

                AddSampleToGraph(StokerLog2.zg2, StokerLog2.zg2.GraphPane.CurveList(1), timestamp, .FireControl2.fanlevel)
                .FireControl2.ComputeFireUsage()
                StokerLog2.FireUsage2.Text = .FireControl2.FanDutyCycleAverage & "%"
            End With
            ' this is a regular food probe
        Else
            ' The first probe whose serial matches takes the reading, and Exit For ends the
            ' search.
            For counter = 0 To StokerLog.save.ProbeCount - 1
                ' This static counter starts at 99 once per instance and is shared by all food
                ' probes: matched readings 1 to 98 only count it down, and from the 99th on it
                ' stays at 0, so every later reading is added to the regression.
                Static CycleCount As Integer = 99
                tempstring = StokerLog.save.Probe(counter).Name.SerialNum.Substring(2)
                If tempstring = SerialNum Then      'We found a probe match
                    StokerLog.save.Probe(counter).Current.value = FoodTempSingle
                    StokerLog.probedisplaypointer(counter).CurrentTemp.Text = FoodTempSingle
                    If Not StokerLog.Recalling Then StokerLog.probedisplaypointer(counter).CurrentTemp.Update()
                    AddSampleToGraph(StokerLog.probedisplaypointer(counter).zedgraph, StokerLog.probedisplaypointer(counter).curve, timestamp, FoodTempSingle)
                    StokerLog.maxtemp = Math.Max(StokerLog.maxtemp, FoodTempSingle + 20)

                    If CycleCount > 0 Then CycleCount -= 1
                    If CycleCount = 0 Then
                        ' Temperature is passed as X and the OADate time as Y, so RegVal with a
                        ' target temperature below returns a predicted time.
                        StokerLog.PolyReg(counter).XYAdd(FoodTempSingle, timestamp.ToOADate)
                    End If

                    With StokerLog
                        ' If the probe has not reached its target and the regression holds 80 or
                        ' fewer points, FoodStatus stays "" and the ETA label is cleared.
                        If .save.Probe(counter).Current.value >= .save.Probe(counter).Target.value Then
                            FoodStatus = "Food Ready"
                        ElseIf StokerLog.PolyReg(counter).XYCount > 80 Then
                            Dim RegTime As Double = StokerLog.PolyReg(counter).RegVal(.save.Probe(counter).Target.value)
                            Try
                                ' FromOADate throws for out-of-range values, which the Catch turns
                                ' into a blank ETA, and assigning the Date to a String stores its
                                ' text form.
                                FoodStatus = Date.FromOADate(RegTime)
                                ' The estimate is shown only if it lies in the future and DateDiff
                                ' counts fewer than 2 days ahead. An estimate 10 minutes away
                                ' shows in crimson, while one 1 hour away shows in black.
                                If IsDate(FoodStatus) And RegTime > Now.ToOADate And DateDiff(DateInterval.Day, Date.Now, Date.FromOADate(RegTime)) < 2 Then        'catch iteration failure in XY add or Polynomial Regression
                                    If DateDiff(DateInterval.Minute, Date.Now, Date.FromOADate(RegTime)) < 15 Then
                                        FoodStatColor = Color.Crimson
                                    Else
                                        FoodStatColor = Color.Black
                                    End If
                                    FoodStatus = Date.FromOADate(RegTime)
                                Else
                                    FoodStatus = ""
                                    FoodStatColor = Color.Black
                                End If
                            Catch Oex As Exception
                                FoodStatus = ""
                                FoodStatColor = Color.Black
                            End Try
                        End If
                    End With
                    StokerLog.probedisplaypointer(counter).ETA.Text = FoodStatus
                    StokerLog.probedisplaypointer(counter).ETA.ForeColor = FoodStatColor
                    If Not StokerLog.Recalling Then StokerLog.probedisplaypointer(counter).ETA.Update()
                    With StokerLog
                        .maxtemp = Math.Max(.maxtemp, FoodTempSingle + 10)
                    End With
                    ' Runs on every matched food reading; the caption logic itself lives in
                    ' CheckFoodStatus.
                    CheckFoodStatus(counter, timestamp)
                    Exit For
                End If
            Next
        End If

        If StokerLog.save.ControlProbe.Name.SerialNum.Substring(2) = SerialNum Then
        ElseIf StokerLog.save.ControlProbe2.Name.SerialNum.Substring(2) = SerialNum Then
        End If

        ' Reached for every line that passed validation, whether or not any probe matched its
        ' serial.
        Graph.GraphUpdate(timestamp)
    End Sub

    ''' <summary>
    ''' Rounds the value to 0.1. Once the curve has more than two points, a sample is dropped if it
    ''' is within 1 degree of the last point and less than 30 seconds after it. For example, a last
    ''' point of 150.2 followed 10 s later by 150.9 is skipped, but the same value 31 s later is
    ''' plotted. A timestamp earlier than the last point also counts as under 30 seconds.
    ''' </summary>
    Public Shared Sub AddSampleToGraph(ByRef zg As ZedGraph.ZedGraphControl, ByVal Curve As ZedGraph.LineItem, ByVal timestamp As DateTime, ByVal temp As Single)
        Dim MyPointList As ZedGraph.IPointListEdit = Curve.Points
        Dim Counter As Integer = Curve.NPts   'Which point is the next point to be plotted?
        temp = Math.Round(temp, 1)
        If Counter > 2 Then
            Dim tdiff As Double = timestamp.ToOADate - Curve.Item(Counter - 1).X
            Dim mydate As DateTime = DateAdd(DateInterval.Second, 1, Now)
            ' One second expressed in OADate days.
            Dim oneSecond As Double = mydate.ToOADate() - DateTime.Now.ToOADate()
            If Math.Abs(Curve.Item(Counter - 1).Y - temp) < 1 And tdiff < (30 * oneSecond) Then
                Exit Sub
            End If
        End If
        MyPointList.Add(timestamp.ToOADate, Math.Round(temp, 1))
    End Sub

    ''' <summary>
    ''' Counts the points just before the last one on the zg1 curve whose X lies within 0.0000001
    ''' days per second of Timer1.Interval of the last point, then spreads them back in time so they
    ''' are evenly spaced.
    ''' </summary>
    Private Sub FixDuplicateSamples(ByVal CurveIndex)     'We actually added more samples than we might want. Put them back evenly
        Dim Curve As ZedGraph.LineItem = StokerLog.zg1.GraphPane.CurveList.Item(CurveIndex)
        Dim MyPointList As ZedGraph.IPointListEdit = Curve.Points
        Dim Counter As Integer = Curve.NPts   'Which point is the next point to be plotted?
        Dim LastSampleDate As Double        'Date of last sample
        Dim Padded As Integer
        Dim Index As Integer
        Dim padding As Single               'a little breathing room

        If Counter <= 2 Then Exit Sub
        LastSampleDate = Curve.Item(Counter - 1).X
        Padded = 0
        For Index = (Counter - 2) To 0 Step -1
            If Curve.Item(Index).X > LastSampleDate - (0.0000001 * (StokerLog.Timer1.Interval / 1000)) Then
                Padded += 1
            Else
                Exit For
            End If
        Next Index
        If Padded < 1 Then
            Exit Sub
        End If
        ' With a 5000 ms interval and 4 crowded points, padding = 5 / 5 = 1 second.
        padding = StokerLog.Timer1.Interval / 1000 / (Padded + 1)
        ' Padded is decremented before use, so in that example the four points move back by 3, 2,
        ' 1 and 0 seconds from their own X, and the last point stays where it is.
        For Index = Counter - Padded - 1 To Counter - 2
            Padded -= 1
            Curve.Item(Index).X = DateAdd(DateInterval.Second, -Padded * padding, Date.FromOADate(Curve.Item(Index).X)).ToOADate
        Next
    End Sub

    ''' <summary>
    ''' Writes the caption only when the reading is strictly above target, while ProcessString
    ''' already shows "Food Ready" at equal. A probe whose name contains "*" gets its caption on
    ''' StokerLog2's graph; every other probe gets it on zg1.
    ''' </summary>
    Public Sub CheckFoodStatus(ByVal probenumber As Integer, ByVal timestamp As Date)      'This function handles the logic once a food item goes above target
        With StokerLog
            If .save.Probe(probenumber).Current.value > .save.Probe(probenumber).Target.value AndAlso FoodDone(probenumber) = False Then
                If Not .save.Probe(probenumber).Name.name.Contains("*") Then
                    CaptionEditForm.WhichGraph = .zg1
                Else
                    CaptionEditForm.WhichGraph = StokerLog2.zg2
                End If
                CaptionEditForm.WriteCaption("Food Ready", Color.Green, .save.Probe(probenumber).Current.value, timestamp) 'Signal that this food item is done
                FoodDone(probenumber) = True
            End If
        End With
    End Sub

End Class
