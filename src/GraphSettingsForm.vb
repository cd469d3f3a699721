''' <summary>
''' Lets the user recolour the main graph's background, the fire and fan curves and each probe's
''' curve, and set the temperature axis limits. Every change is applied straight to the shared
''' StokerLog controls and written to its Settings. At load, one colour button per probe is created
''' in evenly spaced rows. The row spacing is the only link between a button and its probe, because
''' the click handler works out the probe index back from the button's vertical position.
''' </summary>
Public Class GraphSettingsForm

    ''' <summary>
    ''' Top of the first probe button row; GetButtonIndex depends on it, together with rowSpacing.
    ''' </summary>
    Private Const start_y As Integer = 30
    Private Const rowSpacing As Integer = 25

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim Cpicker_two As New ColorDialog
        Cpicker_two.AllowFullOpen = True
        Cpicker_two.ShowHelp = True
        Cpicker_two.Color = Color.FromArgb(255, 255, 190)
        If Cpicker_two.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The fill is a gradient from a fixed near-white to the chosen colour at a 90 degree
            ' angle, so the dialog choice only sets its second end.
            StokerLog.zg1.GraphPane.Chart.Fill = New ZedGraph.Fill(Color.FromArgb(255, 255, 245), Cpicker_two.Color, 90)  'This is the background graph colors
            StokerLog.zg1.Invalidate()
            StokerLog.zg1.Update()
            StokerLog.Settings.SetProbeColor("BackgroundColor", Cpicker_two.Color.ToArgb)
            ' Probe name labels and FireText take the same back colour so they match the graph
            ' background.
            For x As Integer = 0 To StokerLog.save.ProbeCount - 1
                With StokerLog
                    .probedisplaypointer(x).ProbeName.BackColor = Cpicker_two.Color
                End With
            Next
            StokerLog.Settings.backgroundcolor(0) = Cpicker_two.Color
            StokerLog.FireText.BackColor = Cpicker_two.Color

        End If
        
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim CPicker As New ColorDialog
        CPicker.AllowFullOpen = True
        CPicker.ShowHelp = True
        CPicker.Color = Color.FromArgb(255, 255, 190)

        If CPicker.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Curve 0 is the one recoloured together with FireText and stored as FireProbeColor.
            StokerLog.zg1.GraphPane.CurveList.Item(0).Color = CPicker.Color
            StokerLog.FireText.ForeColor = CPicker.Color
            StokerLog.FireText.Update()
            StokerLog.zg1.GraphPane.CurveList.Item(0).Color = CPicker.Color
            StokerLog.zg1.Invalidate()
            StokerLog.zg1.Update()
            StokerLog.Settings.SetProbeColor("FireProbeColor", CPicker.Color.ToArgb)


        End If

    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim Cpicker As New ColorDialog
        Cpicker.AllowFullOpen = True
        Cpicker.ShowHelp = True
        ' The dialog opens on the fan label's current colour, unlike the fixed starting colour
        ' used by the other two buttons.
        Cpicker.Color = StokerLog.Fan.ForeColor

        If Cpicker.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Curve 1 is the one tied to the Fan label and saved as FanColor.
            StokerLog.zg1.GraphPane.CurveList.Item(1).Color = Cpicker.Color
            StokerLog.Fan.ForeColor = Cpicker.Color
            StokerLog.Fan.Update()
            StokerLog.zg1.GraphPane.CurveList.Item(1).Color = Cpicker.Color
            StokerLog.zg1.Invalidate()
            StokerLog.zg1.Update()
            StokerLog.Settings.SetProbeColor("FanColor", Cpicker.Color.ToArgb)

        End If

    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Me.Close()

    End Sub

    Private Sub MaxTempSetting_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaxTempSetting.Leave

    End Sub

    ''' <summary>
    ''' Runs on every keystroke, so each numeric intermediate value is applied at once, and text
    ''' that is not numeric leaves the axis unchanged. CInt rounds fractions to even, so "12.5"
    ''' gives 12.
    ''' </summary>
    Private Sub MaxTempSetting_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaxTempSetting.TextChanged
        If IsNumeric(MaxTempSetting.Text) Then
            StokerLog.maxtemp = CInt(MaxTempSetting.Text)
            
            StokerLog.zg1.GraphPane.YAxis.Scale.Max = StokerLog.maxtemp
            StokerLog.zg1.Invalidate()
            StokerLog.zg1.Update()
            StokerLog.Settings.setmax(StokerLog.maxtemp)
            ' The second window's graph mirrors the limit only while it is shown.
            If StokerLog.SecondWindowUp = True Then
                StokerLog2.zg2.GraphPane.YAxis.Scale.Max = StokerLog.maxtemp
                StokerLog2.zg2.Invalidate()
                StokerLog2.zg2.Update()
            End If
        End If
    End Sub

    Private Sub MinTempSetting_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MinTempSetting.TextChanged
        If IsNumeric(MinTempSetting.Text) Then
            StokerLog.mintemp = CInt(MinTempSetting.Text)

            StokerLog.zg1.GraphPane.YAxis.Scale.Min = StokerLog.mintemp
            StokerLog.zg1.Invalidate()
            StokerLog.zg1.Update()
            StokerLog.Settings.setmin(CInt(MinTempSetting.Text))
            If StokerLog.SecondWindowUp = True Then
                StokerLog2.zg2.GraphPane.YAxis.Scale.Min = StokerLog.mintemp
                StokerLog2.zg2.Invalidate()
                StokerLog2.zg2.Update()
            End If
        End If
    End Sub

    Private Sub GraphSettingsForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' Buttons are placed at Y = x * 25 + 30, so probe 0 sits at 30 and probe 3 at 105.
        For x As Integer = 0 To StokerLog.save.ProbeCount - 1
            Dim newButton As New Button

            With newButton
                .Text = StokerLog.probedisplaypointer(x).ProbeName.Text.Trim(" "c)
                .Location = New Drawing.Point(10, (x * rowSpacing) + start_y)
                .Visible = True
            End With

            Me.Controls.Add(newButton)

            ' All probe buttons share one handler, which tells them apart by position rather than
            ' by a stored index.
            AddHandler newButton.Click, AddressOf GraphButtonColorPressed

        Next

    End Sub

    Public Sub GraphButtonColorPressed(ByVal sender As Object, ByVal e As EventArgs)
        Dim CPicker As New ColorDialog
        CPicker.AllowFullOpen = True
        CPicker.ShowHelp = True
        ' Like Button6, the dialog starts from the fan label's colour rather than the probe's own
        ' colour.
        CPicker.Color = StokerLog.Fan.ForeColor


        If CPicker.ShowDialog() = Windows.Forms.DialogResult.OK Then

            Dim ProbeNumber As Object
            ' The sender is passed on as the clicked Button.
            ProbeNumber = GetButtonIndex(sender)

            With StokerLog
                .Settings.ProbeColor(ProbeNumber) = CPicker.Color
                .probedisplaypointer(ProbeNumber).curve.Color = CPicker.Color  'Changes the color that appears on the graph
                .probedisplaypointer(ProbeNumber).ProbeName.ForeColor = CPicker.Color 'Changes the color of the text that shows temp
                .probedisplaypointer(ProbeNumber).curve.Color = CPicker.Color
                ' The key is built from the index's text, for example "Probe2Color" when the index
                ' is 2.
                .Settings.SetProbeColor("Probe" & ProbeNumber.ToString & "Color", CPicker.Color.ToArgb)
            End With
        End If
    End Sub

    ''' <summary>
    ''' Reverses the layout done in the Load handler: Y = 80 gives (80 - 30) / 25 = 2. The "/"
    ''' operator yields a Double, which is returned boxed as Object. The result is only correct
    ''' while the button stays where Load placed it.
    ''' </summary>
    Private Function GetButtonIndex(ByVal button As Button) As Object
        Return (button.Location.Y - start_y) / rowSpacing
    End Function

End Class
