''' <summary>
''' Shows and edits the second control probe's settings and graph, keeping
''' StokerLog.save.ControlProbe2 in step with the form's text boxes, alarm buttons and curve check
''' boxes. Edits flow from the controls into the shared save object, and limit edits are followed by
''' Alarms.CheckAlarmsOff. Graph mouse events set CaptionEditForm.WhichGraph and then call
''' StokerLog's caption routines. Closing is tied to the shared StokerLog.Quitting flag, so one
''' confirmation ends the whole application.
''' </summary>
Public Class StokerLog2


    Private Sub StokerLog2_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize


        ' Leaves a 60-pixel margin at the side and fills from the graph's top to 10 pixels above
        ' the bottom; a 800x600 client area with the graph at Y=100 gives a 740x490 graph.
        zg2.Size = New Size(Me.ClientRectangle.Width - 60, Me.ClientRectangle.Height - zg2.Location.Y - 10)

    End Sub

    Private Sub FireTarget2_Leave(sender As Object, e As EventArgs) Handles FireTarget2.Leave
        ' Passes the saved target and the typed text to StokerLog.ConvertStringValue and shows its
        ' result in place of what was typed.
        FireTarget2.Text = StokerLog.ConvertStringValue(StokerLog.save.ControlProbe2.Target.value, FireTarget2.Text)
    End Sub

    Private Sub FireHigh2_Leave(sender As Object, e As EventArgs) Handles FireHigh2.Leave
        FireHigh2.Text = StokerLog.ConvertStringValue(StokerLog.save.ControlProbe2.HighSet.value, FireHigh2.Text)
        Alarms.CheckAlarmsOff()
    End Sub

    Private Sub FireLow2_Leave(sender As Object, e As EventArgs) Handles FireLow2.Leave
        FireLow2.Text = StokerLog.ConvertStringValue(StokerLog.save.ControlProbe2.LowSet.value, FireLow2.Text)
        Alarms.CheckAlarmsOff()
    End Sub


    Private Sub FireText2_TextChanged(sender As Object, e As EventArgs) Handles FireText2.TextChanged
        StokerLog.save.ControlProbe2.Name.name = FireText2.Text
    End Sub

    Private Sub ControlAlarm2None_Click(sender As Object, e As EventArgs) Handles ControlAlarm2None.Click
        ' Choosing no alarm clears the probe's fire alarm flag and hides the limit boxes.
        StokerLog.save.ControlProbe2.alarmtype = alarmtype.none
        Alarms.firealarm2 = False
        FireLow2.Hide()
        FireHigh2.Hide()
        Alarms.CheckAlarmsOff()
    End Sub

    Private Sub ControlAlarm2On_Click(sender As Object, e As EventArgs) Handles ControlAlarm2On.Click
        StokerLog.save.ControlProbe2.alarmtype = alarmtype.fire
        ' The limit boxes are refilled from the saved values before being shown again.
        FireLow2.Text = StokerLog.save.ControlProbe2.LowSet.value
        FireHigh2.Text = StokerLog.save.ControlProbe2.HighSet.value
        FireLow2.Show()
        FireHigh2.Show()
    End Sub

    Private Sub Control2GraphCheck_Clicked(sender As Object, e As EventArgs) Handles Control2GraphCheck.Click
        If Control2GraphCheck.Checked = True Then
            ' Curve 0 follows Control2GraphCheck, and curve 1 follows FanCheckBox2; Invalidate
            ' makes the change repaint.
            zg2.GraphPane.CurveList(0).IsVisible = True
        Else
            zg2.GraphPane.CurveList(0).IsVisible = False
        End If
        zg2.Invalidate()
    End Sub

    Private Sub Stokerlog2_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Once Quitting is set, the close goes ahead without asking, so the Application.Exit call
        ' below does not prompt again.
        If StokerLog.Quitting Then Exit Sub
        If MessageBox.Show("Are you sure you want to quit Stokerlog?", "StokerLog", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then
            e.Cancel = True
        Else
            StokerLog.Quitting = True
            Application.Exit()
        End If
    End Sub
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Public maxtemp2 As Int32 = 250
    Public mintemp2 As Int32 = 999


    Private Sub FanCheckBox2_Click(sender As Object, e As EventArgs) Handles FanCheckBox2.Click
        If FanCheckBox2.Checked = True Then
            zg2.GraphPane.CurveList(1).IsVisible = True
        Else
            zg2.GraphPane.CurveList(1).IsVisible = False
        End If
        zg2.Invalidate()
        ' Update forces the repaint now rather than waiting for the next paint message.
        zg2.Update()
    End Sub

    Private Sub ControlAlarm2None_CheckedChanged_1(sender As Object, e As EventArgs) Handles ControlAlarm2None.CheckedChanged

    End Sub


    Private Sub zg2_mousemove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles zg2.MouseMove
        ' Setting WhichGraph first makes StokerLog's shared caption routines act on this form's
        ' graph.
        CaptionEditForm.WhichGraph = zg2
        StokerLog.MoveCaption(sender, e)
    End Sub


    Private Sub zg2_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles zg2.Click
        CaptionEditForm.WhichGraph = zg2
        StokerLog.FlipCaption(sender, e)
    End Sub

    Private Sub zg2_ContextMenuBuilder(sender As ZedGraph.ZedGraphControl, menuStrip As System.Windows.Forms.ContextMenuStrip, mousePt As System.Drawing.Point, objState As ZedGraph.ZedGraphControl.ContextMenuObjectState) Handles zg2.ContextMenuBuilder

    End Sub

    Private Sub FanCheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles FanCheckBox2.CheckedChanged

    End Sub
End Class
