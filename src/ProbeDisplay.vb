''' <summary>
''' Builds one row of controls per probe on a form, plus a curve on a shared ZedGraph, and reacts to
''' edits in that row. The shared NextRow moves down one rowSpacing for each create and back one for
''' each DeleteRow, so rows stack downward from start_y. Handlers never store their row; each finds
''' it again from the sender's Y position through FindProbeDisplay. That row then indexes
''' StokerLog.save.Probe, probedisplaypointer and alarms.probealarms, so those must follow the order
''' in which rows were created. start_y has to be set before the first create.
''' </summary>
Public Class ProbeDisplay
    Public Shared ProbeCount = 0
    Public ProbeType As Label
    Public ProbeName As TextBox
    Public CurrentTemp As TextBox
    Public TargetTemp As TextBox
    Public AlarmTypeNone As RadioButton
    Public AlarmTypeFood As RadioButton
    Public AlarmLow As TextBox
    Public AlarmHigh As TextBox
    Public keepWarm As RadioButton
    Public DoGraph As CheckBox
    Public ETA As TextBox
    ''' <summary>
    ''' This probe's line on the graph; DoGraphChanged shows or hides it.
    ''' </summary>
    Public curve As ZedGraph.LineItem
    Public zedgraph As ZedGraph.ZedGraphControl
    ''' <summary>
    ''' Pixel height of one row, and also the divisor FindProbeDisplay uses to turn a Y position
    ''' back into a row index.
    ''' </summary>
    Const rowSpacing = 24
    ''' <summary>
    ''' Top Y for the next row, shared by all instances; zero means no row has been placed yet, so
    ''' create starts from start_y.
    ''' </summary>
    Shared NextRow As Integer
    Public Shared start_y  ' Set with first call from form design (property)
    Public Shared start_x = 1

    Public probeindext As Integer

    Function StartRow() As Object
        Return start_y
    End Function


    Function Spacing() As Object
        Return rowSpacing
    End Function

    Function NextRowLocation() As Object
        Return NextRow
    End Function

    ''' <summary>
    ''' Takes the next row slot, builds each control, adds it to the form and wires its handler.
    ''' Each column's X is copied from a designer control on StokerLog, so the new rows line up
    ''' under it. The label and the small buttons sit 4 or 5 pixels lower to centre them, and
    ''' FindProbeDisplay still maps those positions to the same row.
    ''' </summary>
    Public Sub create(ByVal ProbeForm As Form, ByVal labelName As String, ByRef graph As ZedGraph.ZedGraphControl)
        zedgraph = graph
        If NextRow = 0 Then NextRow = start_y
        Dim N = NextRow
        ' The slot is reserved before any control is built; with start_y 100, the first call uses
        ' N = 100 and the second N = 124.
        NextRow = N + rowSpacing
        ProbeType = New Windows.Forms.Label
        With ProbeType
            .Text = labelName
            .TextAlign = ContentAlignment.MiddleRight
            .Location = New Point(start_x, N + 4)
            .Size = New Size(45, 13)
            .Visible = True
            .Font = New System.Drawing.Font("Microsoft Sans Serif", 8.5!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        End With
        ProbeForm.Controls.Add(ProbeType)
        ProbeName = New Windows.Forms.TextBox
        With ProbeName
            .Text = "My Label" '("Fire", "Food", "Amb")
            .TextAlign = HorizontalAlignment.Left
            .Location = New Point(StokerLog.FireText.Location.X, N)
            .Size = New Size(96, 20)
            .Visible = True
            .Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        End With
        ProbeForm.Controls.Add(ProbeName)
        ' Every keystroke in the name box is written straight into the saved probe.
        AddHandler ProbeName.TextChanged, AddressOf ProbeNameChanged

        CurrentTemp = New Windows.Forms.TextBox
        With CurrentTemp
            .TextAlign = HorizontalAlignment.Right
            .Size = New Size(50, 20)
            .Location = New Point(StokerLog.FireCurrent.Location.X, N)
            .Visible = True
            .Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        End With
        ProbeForm.Controls.Add(CurrentTemp)

        TargetTemp = New Windows.Forms.TextBox
        With TargetTemp
            .TextAlign = HorizontalAlignment.Right
            .Size = New Size(34, 20)
            .Location = New Point(StokerLog.FireTarget.Location.X, N)
            .Visible = True
            .Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        End With
        ProbeForm.Controls.Add(TargetTemp)
        ' Uses Leave rather than TextChanged, so the value is converted once editing ends rather
        ' than on each keystroke.
        AddHandler TargetTemp.Leave, AddressOf TargetChanged

        AlarmTypeNone = New Windows.Forms.RadioButton
        With AlarmTypeNone
            .Size = New Size(14, 13)
            .Location = New Point(StokerLog.RadioButton1.Location.X, N + 5)
            .Checked = True
            .Visible = True
            ' With AutoCheck on, radio buttons that share the form would uncheck each other across
            ' all rows; with it off, the handlers set Checked themselves and clear only this row's
            ' partner.
            .AutoCheck = False
            .Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        End With
        ProbeForm.Controls.Add(AlarmTypeNone)
        AddHandler AlarmTypeNone.Click, AddressOf AlarmTypeNoneChanged
        AlarmTypeFood = New Windows.Forms.RadioButton
        With AlarmTypeFood
            .Size = New Size(14, 13)
            .Location = New Point(StokerLog.RadioButton3.Location.X, N + 5)
            .Checked = False
            .Visible = True
            .AutoCheck = False
            .Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        End With
        ProbeForm.Controls.Add(AlarmTypeFood)
        AddHandler AlarmTypeFood.Click, AddressOf AlarmTypeFoodChanged
        keepWarm = New Windows.Forms.RadioButton
        With keepWarm
            .Size = New Size(14, 13)
            .Location = New Point(StokerLog.RampToggle.Location.X, N + 5)
            .Checked = False
            .Visible = True
            ' Starts disabled, so it takes no clicks until Enabled is set to true.
            .Enabled = False
            .AutoCheck = False
        End With
        ProbeForm.Controls.Add(keepWarm)
        AddHandler keepWarm.Click, AddressOf KeepWarmClicked
        DoGraph = New Windows.Forms.CheckBox
        With DoGraph
            .Size = New Size(14, 13)
            .Location = New Point(StokerLog.CheckBox1.Location.X, N + 5)
            .Checked = True
            .Visible = True
        End With
        ProbeForm.Controls.Add(DoGraph)
        AddHandler DoGraph.CheckedChanged, AddressOf DoGraphChanged
        ETA = New Windows.Forms.TextBox
        With ETA
            .TextAlign = HorizontalAlignment.Right
            .Size = New Size(137, 20)
            .Location = New Point(StokerLog.StabilityLabel.Location.X, N)
            .Visible = True
        End With
        ProbeForm.Controls.Add(ETA)

        ' The rolling list keeps up to 5000 points and overwrites the oldest once it is full.
        Dim l As New ZedGraph.RollingPointPairList(5000)
        curve = graph.GraphPane.AddCurve("", l, Color.Green, Global.ZedGraph.SymbolType.Default)
        ' The colour is looked up by row index in the settings and replaces the green given to
        ' AddCurve.
        curve.Color = StokerLog.Settings.ProbeColor(FindProbeDisplay(ProbeName.Location.Y))
    End Sub

    ''' <summary>
    ''' Turns a control's Y position into a row index. The "/" gives a Double, which callers store
    ''' in an Integer, so the value is rounded to the nearest whole number. Offsets under 12 pixels
    ''' therefore stay in their row: with start_y 100, a radio button in row 2 sits at 148 + 5 =
    ''' 153, and 53 / 24 ≈ 2.21 rounds to 2.
    ''' </summary>
    Shared Function FindProbeDisplay(ByVal location_y As Integer)
        Return (location_y - start_y) / rowSpacing
    End Function

    Public Sub TargetChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim thisTextBox = DirectCast(sender, TextBox)
        Dim row As Integer = FindProbeDisplay(thisTextBox.Location.Y)
        ' The stored target and the typed text go through ConvertStringValue, and its result
        ' replaces the text in the box.
        thisTextBox.Text = StokerLog.ConvertStringValue(StokerLog.save.Probe(row).Target.value, thisTextBox.Text)
        ' Raising the target above the current reading clears this row's alarm flag before
        ' CheckAlarmsOff runs.
        If StokerLog.save.Probe(row).Target.value > StokerLog.save.Probe(row).Current.value Then
            StokerLog.alarms.probealarms(row) = False
            StokerLog.alarms.CheckAlarmsOff()
        End If

        ' Enables the update button, as ProbeNameChanged also does after an edit.
        StokerLog.UpdateStokerButton.Enabled = True
        Graph.UpdateThreshold()
    End Sub


    Public Sub ProbeNameChanged(sender As System.Object, ByVal e As System.EventArgs)
        Dim thisTextBox = DirectCast(sender, TextBox)
        Dim row As Integer = FindProbeDisplay(thisTextBox.Location.Y)
        StokerLog.save.Probe(row).Name.name = thisTextBox.Text
        StokerLog.UpdateStokerButton.Enabled = True
    End Sub

    ''' <summary>
    ''' Sets the row to no alarm: clears its alarm flag, sets the label to black "Monitor" and
    ''' unchecks the same row's food button.
    ''' </summary>
    Public Sub AlarmTypeNoneChanged(sender As System.Object, ByVal e As System.EventArgs)
        Dim thisRadioButton = DirectCast(sender, RadioButton)
        Dim row As Integer = FindProbeDisplay(thisRadioButton.Location.Y)
        With StokerLog
            .save.Probe(row).alarmtype = alarmtype.none
            StokerLog.alarms.probealarms(row) = False
            .alarms.CheckAlarmsOff()
            .probedisplaypointer(row).ProbeType.ForeColor = System.Drawing.Color.Black
            .probedisplaypointer(row).AlarmTypeFood.Checked = False
            .probedisplaypointer(row).ProbeType.Text = "Monitor"
        End With
        thisRadioButton.Checked = True
    End Sub
    ''' <summary>
    ''' Sets the row to the food alarm and relabels it "Alarm"; the alarm flag and the label colour
    ''' are left as they were.
    ''' </summary>
    Public Sub AlarmTypeFoodChanged(sender As System.Object, ByVal e As System.EventArgs)
        Dim thisRadioButton = DirectCast(sender, RadioButton)
        Dim row As Integer = FindProbeDisplay(thisRadioButton.Location.Y)
        With StokerLog
            .save.Probe(row).alarmtype = alarmtype.food
            .probedisplaypointer(row).AlarmTypeNone.Checked = False
            .probedisplaypointer(row).ProbeType.Text = "Alarm"
        End With
        thisRadioButton.Checked = True
    End Sub

    ''' <summary>
    ''' Unchecks keepWarm in every other row, so at most one row is selected, then runs
    ''' RampAlgorithm with this row's probe and the reg entry one index higher; row 0 is paired with
    ''' reg(1).
    ''' </summary>
    Public Sub KeepWarmClicked(sender As System.Object, ByVal e As System.EventArgs)
        Dim thisRadioButton = DirectCast(sender, RadioButton)
        Dim thisRow As Integer = FindProbeDisplay(thisRadioButton.Location.Y)
        With StokerLog
            Dim i As Integer
            For i = 0 To thisRow - 1
                .probedisplaypointer(i).keepWarm.Checked = False
            Next
            ' The upper bound comes from save.ProbeCount, not from the shared ProbeCount field.
            For i = thisRow + 1 To .save.ProbeCount - 1
                .probedisplaypointer(i).keepWarm.Checked = False
            Next
            .RampAlgorithm(.save.Probe(thisRow), .reg(thisRow + 1))
        End With
        thisRadioButton.Checked = True
    End Sub

    ''' <summary>
    ''' Shows or hides this row's curve. Invalidate followed by Update forces an immediate repaint
    ''' of the main graph, and of zg2 when the second window is open.
    ''' </summary>
    Public Sub DoGraphChanged(sender As System.Object, ByVal e As System.EventArgs)
        Dim myCheckBox = DirectCast(sender, CheckBox)
        Dim Row As Integer = FindProbeDisplay(myCheckBox.Location.Y)
        If myCheckBox.Checked Then
            StokerLog.probedisplaypointer(Row).curve.IsVisible = True
        Else
            StokerLog.probedisplaypointer(Row).curve.IsVisible = False
        End If
        StokerLog.zg1.Invalidate()
        StokerLog.zg1.Update()
        If StokerLog.SecondWindowUp Then
            StokerLog2.zg2.Invalidate()
            StokerLog2.zg2.Update()
        End If
    End Sub

    ''' <summary>
    ''' Removes the row's nine controls from the form and moves NextRow back one row. Rows are found
    ''' by Y position and NextRow moves back by only one spacing, so a later create reuses the freed
    ''' row index only when the removed row was the last one.
    ''' </summary>
    Public Shared Sub DeleteRow(ThisForm As Form, ThisProbeDisplay As ProbeDisplay)
        ThisForm.Controls.Remove(ThisProbeDisplay.AlarmTypeFood)
        ThisForm.Controls.Remove(ThisProbeDisplay.AlarmTypeNone)
        ThisForm.Controls.Remove(ThisProbeDisplay.ProbeName)
        ThisForm.Controls.Remove(ThisProbeDisplay.CurrentTemp)
        ThisForm.Controls.Remove(ThisProbeDisplay.TargetTemp)
        ThisForm.Controls.Remove(ThisProbeDisplay.DoGraph)
        ThisForm.Controls.Remove(ThisProbeDisplay.ETA)
        ThisForm.Controls.Remove(ThisProbeDisplay.keepWarm)
        ThisForm.Controls.Remove(ThisProbeDisplay.ProbeType)
        NextRow -= rowSpacing
    End Sub


End Class
