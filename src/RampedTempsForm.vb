''' <summary>
''' Switches the control probe's target temperature to a new value once a chosen probe's reading
''' reaches a threshold, with up to two such ramp steps. The apply button copies the form's
''' thresholds, new targets and probe choices into the fields, and RampedTempsCheck compares the
''' chosen probes' current readings against those thresholds. When a step fires, its threshold is
''' raised to 1000 so it does not fire again at lower readings, a caption is written on the graph,
''' and the new target is sent to the stoker unless simulating.
''' </summary>
Public Class RampedTempsForm
    Public oldtarget1 As Integer = 0
    Dim oldtarget2 As Integer
    Public newtarget1 As Integer
    Public newtarget2 As Integer
    Public ProbeIndex1 As Integer
    Public ProbeIndex2 As Integer

    Sub RampedTempsCheck() 'called once a second
        ' oldtarget1 starts at zero, so no step is checked until the apply button has set it.
        If Not (StokerLog.RampedCook.Checked) Or oldtarget1 = 0 Then Exit Sub
        Dim TempChanged As Boolean = False
        With StokerLog.save

            If .Probe(ProbeIndex1).Current.value >= oldtarget1 Then
                .ControlProbe.Target.value = newtarget1
                StokerLog.FireTarget.Text = newtarget1
                StokerLog.StatusUpdate("updated target temp to: " & newtarget1)
                oldtarget1 = 1000 'some big number
                TempChanged = True
            End If

            ' If both steps reach their thresholds in the same call, this second step's target is
            ' written last and is the one kept.
            If .Probe(ProbeIndex2).Current.value >= oldtarget2 Then
                .ControlProbe.Target.value = newtarget2
                StokerLog.FireTarget.Text = newtarget2
                StokerLog.StatusUpdate("updated target temp to: " & newtarget2)
                oldtarget2 = 1000 'some big number
                TempChanged = True
            End If

            'If Temp Changed Write Caption
            If TempChanged Then
                CaptionEditForm.WhichGraph = StokerLog.zg1
                CaptionEditForm.WriteCaption("Temp Ramp to " & StokerLog.FireTarget.Text, Color.Maroon, StokerLog.save.ControlProbe.Current.value, Now)
                If StokerLog.simulating = False Then
                    StokerLog.WriteToStoker()
                End If
            End If
        End With
    End Sub

    Private Sub Label2_Click(sender As System.Object, e As System.EventArgs) Handles Label2.Click

    End Sub

    Private Sub RampedTempApplyButton_Click(sender As System.Object, e As System.EventArgs) Handles RampedTempApplyButton.Click

        ' 9999 is the threshold for a step whose current box is blank, keeping that step from
        ' firing at any normal reading.
        oldtarget1 = 9999
        oldtarget2 = 9999

        If RampedTempCurrent1.Text <> "" Then
            ' Assigning Text to these Integer fields uses implicit conversion, so non-numeric text
            ' raises an exception here.
            oldtarget1 = RampedTempCurrent1.Text
            newtarget1 = RampedTempTarget1.Text
            ProbeIndex1 = RampedTempProbes1.SelectedIndex
        End If

        If RampedTempCurrent2.Text <> "" Then
            oldtarget2 = RampedTempCurrent2.Text
            newtarget2 = RampedTempTarget2.Text
            ProbeIndex2 = RampedTempProbes2.SelectedIndex
        End If

    End Sub
End Class
