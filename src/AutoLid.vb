''' <summary>
''' Watches the control probe for a sudden temperature drop that signals an opened lid, and pauses
''' the fire by saving the target and setting it to 50. After LidOpenDelay minutes it restores the
''' saved target. CheckLidOpen is meant to be called once per new reading and keeps the previous
''' reading in LastTemp. UnChecked restores the cook at once when detection is switched off
''' mid-pause. Both paths update the StokerLog form, push the target with WriteToStoker and draw
''' notes through CaptionEditForm.
''' </summary>
Public Class AutoLid

    Public LidOpen As Boolean = False
    Public LastTemp As Integer = 0
    Private DateToClose As DateTime
    Private LastTargetTemp As Integer
    Public AutoLidTempDrop As Integer
    Public Shared LidOpenDelay As Integer

    Sub CheckLidOpen()
        Dim NewTemp As Integer
        NewTemp = StokerLog.save.ControlProbe.Current.value

        If (StokerLog.AutoLidDetection.Checked = False) Or LastTemp = 0 Then
            LastTemp = NewTemp
            Exit Sub
        End If

        If LidOpen = True Then

            If Now > DateToClose Then
                'if the wait is over then close the lid
                LidOpen = False
                StokerLog.StatusUpdate("Resuming cook...")
                StokerLog.save.ControlProbe.Target.value = LastTargetTemp
                StokerLog.FireTarget.Text = LastTargetTemp
                StokerLog.FireTarget.Update()
                StokerLog.AutoLidDetection.ForeColor = Color.Black
                StokerLog.AutoLidDetection.Text = "Auto Lid Detection"
                StokerLog.AutoLidDetection.Update()
                CaptionEditForm.WhichGraph = StokerLog.zg1
                CaptionEditForm.WriteCaption("Lid Closed", Color.Maroon, StokerLog.save.ControlProbe.Current.value, Now)
                StokerLog.WriteToStoker()
            Else
                StokerLog.AutoLidDetection.Text = "Auto Lid (-" & ((DateToClose - Now).Minutes.ToString + 1) & ")"
                StokerLog.AutoLidDetection.Update()
            End If
            LastTemp = NewTemp
            Exit Sub
        End If

        Dim DeltaT As Integer

        DeltaT = LastTemp - NewTemp
        If DeltaT > AutoLidTempDrop Then

            'stop the fan and change the target temp
            LastTargetTemp = StokerLog.save.ControlProbe.Target.value
            StokerLog.save.ControlProbe.Target.value = 50
            StokerLog.FireTarget.Text = 50
            StokerLog.FireTarget.Update()
            StokerLog.StatusUpdate("Lid Open detected.  Temp Difference = " & DeltaT)

            CaptionEditForm.WhichGraph = StokerLog.zg1
            CaptionEditForm.WriteCaption("Lid Opened", Color.Maroon, NewTemp, Now)
            StokerLog.WriteToStoker()
            DateToClose = DateAdd(DateInterval.Minute, LidOpenDelay, Now)
            StokerLog.AutoLidDetection.ForeColor = Color.Red
            StokerLog.AutoLidDetection.Update()
            LidOpen = True
        End If
        LastTemp = NewTemp

    End Sub

    Sub UnChecked()
        If LidOpen Then
            LidOpen = False
            StokerLog.AutoLidDetection.ForeColor = Color.Black
            StokerLog.AutoLidDetection.Text = "Auto Lid Detection"
            StokerLog.AutoLidDetection.Update()
            StokerLog.save.ControlProbe.Target.value = LastTargetTemp
            StokerLog.FireTarget.Text = LastTargetTemp
            StokerLog.FireTarget.Update()
            StokerLog.StatusUpdate("Resuming cook...")
            StokerLog.WriteToStoker()
            StokerLog.StatusUpdate("")
        End If
    End Sub
End Class
