''' <summary>
''' Edits four timed cook steps, each a minute count and a temperature, kept in StokerLog.save's
''' TimedCookMinutes and TimedCookTemp at indices 1 to 4. Load fills the eight controls from those
''' arrays. While a log runs, changing a period recomputes that step's remaining minutes, sets
''' StokerLog.TimedFired for it, recolours the control and enables the update button. Button1 writes
''' all eight values back and closes the form, while the update button writes them, keeps the form
''' open and disables itself.
''' </summary>
Public Class TimedCook

    Private Sub TimedCook_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With StokerLog.save
            ' Prints period 1 as the control holds it before the next line loads the saved value.
            Console.Write("Load:Timed Period 1:" & TimedCookPeriod1.Value & vbNewLine)
            ' Setting each Value can raise that control's ValueChanged handler, so during a
            ' running log these lines also recompute trigger times and TimedFired.
            TimedCookPeriod1.Value = .TimedCookMinutes(1)
            TimedCookPeriod2.Value = .TimedCookMinutes(2)
            TimedCookPeriod3.Value = .TimedCookMinutes(3)
            TimedCookPeriod4.Value = .TimedCookMinutes(4)
            TimedCookTemp1.Value = .TimedCookTemp(1)
            TimedCookTemp2.Value = .TimedCookTemp(2)
            TimedCookTemp3.Value = .TimedCookTemp(3)
            TimedCookTemp4.Value = .TimedCookTemp(4)
            ' Must follow the assignments, because the period handlers they trigger enable this
            ' button while a log runs. Disabling it first would leave it enabled with nothing
            ' edited.
            TimedCookUpdateButton.Enabled = False
        End With
    End Sub

    Private Sub TimedCookPeriod1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimedCookPeriod1.ValueChanged
        ' Acts only while a log runs, judged by the start button's caption. Otherwise the trigger
        ' label and TimedFired keep their old values.
        If StokerLog.StartButton.Text = "Stop" Then
            TimedCookUpdateButton.Enabled = True
            ' Untyped, so it is late-bound and holds the TimeSpan from subtracting the log start
            ' time from Now.
            Dim runTime
            runTime = Now - StokerLog.StartLogTime
            ' Whole minutes since the start: for example, a period of 90 after 80 minutes shows 10.
            ' It goes negative once the elapsed time passes the period.
            TimedCookTriggerTime1.Text = TimedCookPeriod1.Value - Int(runTime.TotalMinutes)
            ' Strictly greater, so a period of 90 with 90.9 minutes elapsed gives Int 90, shows 0
            ' and is not fired yet. It fires from 91 minutes.
            If Int(runTime.TotalMinutes) > TimedCookPeriod1.Value Then
                StokerLog.TimedFired(1) = True
                TimedCookPeriod1.ForeColor = Color.Red
            Else
                ' Clearing here means raising a period past the elapsed time un-fires a step that
                ' had fired.
                StokerLog.TimedFired(1) = False
                TimedCookPeriod1.ForeColor = Color.Black
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same rule as step 1, applied to step 2's controls and TimedFired(2).
    ''' </summary>
    Private Sub TimedCookPeriod2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimedCookPeriod2.ValueChanged
        If StokerLog.StartButton.Text = "Stop" Then
            TimedCookUpdateButton.Enabled = True
            Dim runTime
            runTime = Now - StokerLog.StartLogTime
            TimedCookTriggerTime2.Text = TimedCookPeriod2.Value - Int(runTime.TotalMinutes)
            If Int(runTime.TotalMinutes) > TimedCookPeriod2.Value Then
                StokerLog.TimedFired(2) = True
                TimedCookPeriod2.ForeColor = Color.Red
            Else
                StokerLog.TimedFired(2) = False
                TimedCookPeriod2.ForeColor = Color.Black
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same rule as step 1, for step 3.
    ''' </summary>
    Private Sub TimedCookPeriod3_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimedCookPeriod3.ValueChanged
        If StokerLog.StartButton.Text = "Stop" Then
            TimedCookUpdateButton.Enabled = True
            Dim runTime
            runTime = Now - StokerLog.StartLogTime
            TimedCookTriggerTime3.Text = TimedCookPeriod3.Value - Int(runTime.TotalMinutes)
            If Int(runTime.TotalMinutes) > TimedCookPeriod3.Value Then
                StokerLog.TimedFired(3) = True
                TimedCookPeriod3.ForeColor = Color.Red
            Else
                StokerLog.TimedFired(3) = False
                TimedCookPeriod3.ForeColor = Color.Black
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same rule as step 1, for step 4.
    ''' </summary>
    Private Sub TimedCookPeriod4_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimedCookPeriod4.ValueChanged
        If StokerLog.StartButton.Text = "Stop" Then
            TimedCookUpdateButton.Enabled = True
            Dim runTime
            runTime = Now - StokerLog.StartLogTime
            TimedCookTriggerTime4.Text = TimedCookPeriod4.Value - Int(runTime.TotalMinutes)
            If Int(runTime.TotalMinutes) > TimedCookPeriod4.Value Then
                StokerLog.TimedFired(4) = True
                TimedCookPeriod4.ForeColor = Color.Red
            Else
                StokerLog.TimedFired(4) = False
                TimedCookPeriod4.ForeColor = Color.Black
            End If
        End If
    End Sub
    ''' <summary>
    ''' Does nothing, so a temperature edit doesn't enable the update button. Temperatures reach
    ''' save only when a button copies them.
    ''' </summary>
    Private Sub TimedCookTemp1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimedCookTemp1.ValueChanged

    End Sub
    Private Sub TimedCookTemp2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimedCookTemp2.ValueChanged

    End Sub
    Private Sub TimedCookTemp3_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimedCookTemp3.ValueChanged

    End Sub
    Private Sub TimedCookTemp4_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimedCookTemp4.ValueChanged

    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Convert.ToInt32 rounds any fraction to the nearest whole number, with ties going to
        ' even, so 2.5 becomes 2.
        StokerLog.save.TimedCookMinutes(1) = Convert.ToInt32(TimedCookPeriod1.Value)
        StokerLog.save.TimedCookMinutes(2) = Convert.ToInt32(TimedCookPeriod2.Value)
        StokerLog.save.TimedCookMinutes(3) = Convert.ToInt32(TimedCookPeriod3.Value)
        StokerLog.save.TimedCookMinutes(4) = Convert.ToInt32(TimedCookPeriod4.Value)
        StokerLog.save.TimedCookTemp(1) = Convert.ToInt32(TimedCookTemp1.Value)
        StokerLog.save.TimedCookTemp(2) = Convert.ToInt32(TimedCookTemp2.Value)
        StokerLog.save.TimedCookTemp(3) = Convert.ToInt32(TimedCookTemp3.Value)
        StokerLog.save.TimedCookTemp(4) = Convert.ToInt32(TimedCookTemp4.Value)
        ' Closes without touching TimedFired, which keeps whatever the period handlers last set.
        Me.Close()
    End Sub

    Private Sub TimedCookUpdateButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimedCookUpdateButton.Click
        ' Same copy as Button1, but the form stays open.
        StokerLog.save.TimedCookMinutes(1) = Convert.ToInt32(TimedCookPeriod1.Value)
        StokerLog.save.TimedCookMinutes(2) = Convert.ToInt32(TimedCookPeriod2.Value)
        StokerLog.save.TimedCookMinutes(3) = Convert.ToInt32(TimedCookPeriod3.Value)
        StokerLog.save.TimedCookMinutes(4) = Convert.ToInt32(TimedCookPeriod4.Value)
        StokerLog.save.TimedCookTemp(1) = Convert.ToInt32(TimedCookTemp1.Value)
        StokerLog.save.TimedCookTemp(2) = Convert.ToInt32(TimedCookTemp2.Value)
        StokerLog.save.TimedCookTemp(3) = Convert.ToInt32(TimedCookTemp3.Value)
        StokerLog.save.TimedCookTemp(4) = Convert.ToInt32(TimedCookTemp4.Value)
        ' Stays off until a period changes again during a running log.
        TimedCookUpdateButton.Enabled = False
    End Sub
End Class
