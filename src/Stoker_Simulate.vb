Public Class Stoker_Simulate

    Private Sub Simulate_Click(sender As Object, e As EventArgs) Handles Simulate.Click


        ' The flag is set before starting so the start sees simulation mode. Logging is turned off
        ' before the flag is cleared.
        If Simulate.Checked Then
            StokerLog.simulating = True
            StokerLog.StartButton_Click(sender, e)
        Else
            StokerLog.TurnOffLogging()
            StokerLog.simulating = False
        End If

    End Sub

    ''' <summary>
    ''' Runs on Leave, not on every keystroke. The value is clamped to 20..Maximum because
    ''' TrackBar.Value throws outside its range. For example, 1500 becomes 1000, and an empty box or
    ''' text that is not a number becomes 20.
    ''' </summary>
    Private Sub SimulateTemp_Leave(sender As Object, e As EventArgs) Handles SimulateTemp.Leave
        SimulateTemp.Text = Val(SimulateTemp.Text)
        If CDbl(SimulateTemp.Text) < 20 Then
            SimulateTemp.Text = 20
        End If
        If CDbl(SimulateTemp.Text) > SimulationFireTemp.Maximum Then
            SimulateTemp.Text = SimulationFireTemp.Maximum
        End If
        SimulationFireTemp.Value = CInt(SimulateTemp.Text)

    End Sub

    Private Sub SimulationFireTemp_Scroll(sender As Object, e As EventArgs) Handles SimulationFireTemp.Scroll
        SimulateTemp.Text = SimulationFireTemp.Value
    End Sub
End Class
