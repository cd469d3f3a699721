''' <summary>
''' Reads the stoker's fan status strings, watches for a fire that has gone out, and grades how
''' steadily the control probe holds its target. GetFanLevel parses a status line into fanlevel and
''' FanDutyCyclePercent, and ComputeFireUsage averages that duty cycle. checkfireStatus uses
''' fanlevel for the fire-out check, then passes the probe readings to ComputeFireVariance. That
''' method keeps a ring of recent deviations plus lifetime totals and writes the grades into two
''' labels. All of this state lives in instance fields.
''' </summary>
Public Class FireControl
    Dim total As Double = 0
    Dim Samples As Double = 0
    Public fanlevel As Integer

    Dim max As Integer = 0
    Dim min As Integer = 999

    ''' <summary>
    ''' Ring buffer of recent absolute deviations. The bound of 60 gives 61 slots, written at
    ''' FireDevIndex, and firedevcount marks the highest slot filled so far.
    ''' </summary>
    Dim FireDev(60) As Integer
    Dim FireDevIndex As Integer = 0
    Dim firedevcount As Integer = 0


    Dim FireUsageCount As Double
    Dim FireUsageTotal As Double
    Public FanDutyCyclePercent As Integer
    Public FanDutyCycleAverage As Integer

    Dim FanFullOnTime As Date
    Dim FanFullOnTemp As Single

    Public FireOut As Boolean = False


    Public Sub checkfireStatus(ByVal controlprobe As Probe, ByVal displayheading As Label, ByVal displaylabel As Label)

        With StokerLog
            If fanlevel = 10 Then
                If FanFullOnTime = Nothing Then
                    FanFullOnTime = Now
                    FanFullOnTemp = controlprobe.Current.value
                Else
                    'Give it 2 minutes to see if it starts to cool down
                    If DateAdd(DateInterval.Minute, 2, FanFullOnTime) < Now And controlprobe.Current.value < FanFullOnTemp Then
                        If FireOut = False Then
                            ' Send out textmessage of fire out
                            CaptionEditForm.WhichGraph = StokerLog.zg1
                            CaptionEditForm.CaptionFire("Fire Out!")
                            FireOut = True
                        End If
                    End If
                End If
            Else
                FireOut = False
                FanFullOnTime = Nothing
                FanFullOnTemp = 0
            End If

            ComputeFireVariance(controlprobe.Current.value, controlprobe.Target.value, displayheading, displaylabel)
        End With


    End Sub


    ''' <summary>
    ''' Parameters are late-bound Objects. Readings below target are ignored while total is still
    ''' zero, and readings more than 30 below target are always ignored, so neither total nor the
    ''' ring changes for them.
    ''' </summary>
    Public Sub ComputeFireVariance(ByVal current, ByVal target, ByVal displayheading, ByVal displayvar)
        'Don't process if initial cooling down
        If current < target And total = 0 Then Exit Sub

        'Don't process if low
        If current < target - 30 Then Exit Sub

        'Compute last 60 min rolling average of variance of fire from target
        'Compute max and minimum temp
        FireDev(FireDevIndex) = Math.Abs(target - current)
        'compute average of fire deviation
        Dim sum
        sum = 0
        Dim i As Integer
        ' firedevcount is raised only after summing, so the slot just written is included. The
        ' first call averages one slot and the second two; once the count reaches 60, all 61 slots
        ' are averaged while the index wraps to overwrite the oldest.
        For i = 0 To firedevcount
            sum = sum + FireDev(i)
        Next
        Dim devaverage As Single = CSng((sum / (firedevcount + 1)) + 1)
        If firedevcount < FireDev.Length - 1 Then
            firedevcount = firedevcount + 1
        End If

        If FireDevIndex >= FireDev.Length - 1 Then
            FireDevIndex = 0
        Else
            FireDevIndex = FireDevIndex + 1
        End If

        Samples += 1
        total += Math.Abs(target - current)

        Dim overallaverage As Integer
        ' total and Samples are never reset, so this is the mean deviation over the instance's
        ' lifetime, rounded by CInt.
        overallaverage = CInt(total / Samples)

        If min > current Then min = CInt(current)
        If max < current Then max = CInt(current)

        Dim percent
        percent = (overallaverage / target) * 100

        Dim devpercent As Single
        devpercent = CSng(Math.Round(((devaverage / target) * 100), 1))

        Dim Stability As Single
        ' Recent deviation weighs 80% and lifetime deviation 20%. For example, at a target of 225,
        ' a recent mean deviation of 4 becomes 5 after the added one, giving devpercent 2.2. A
        ' lifetime average of 9 gives percent 4.0, so Stability is 1.76 + 0.8 = 2.56, shown as
        ' Good in black.
        Stability = CSng((0.8 * devpercent) + (0.2 * percent))


        Dim temptext As String

        temptext = devpercent & "/" & Math.Round(percent, 1) & "%"
        displayvar.Text = temptext


        temptext = "Stability: "
        If Stability < 2 Then
            temptext = temptext & "Great"
            displayheading.ForeColor = Color.Black
        ElseIf Stability < 4 Then
            temptext = temptext & "Good"
            displayheading.ForeColor = Color.Black
        ElseIf Stability < 6 Then
            temptext = temptext & "Fair"
            displayheading.ForeColor = Color.Red
        Else
            temptext = temptext & "Poor"
            displayheading.ForeColor = Color.Red
        End If

        displayheading.Text = temptext
    End Sub

    Public Sub ComputeFireUsage()
        FireUsageTotal += FanDutyCyclePercent
        FireUsageCount += 1
        FanDutyCycleAverage = CInt(FireUsageTotal / FireUsageCount)
    End Sub

    Public Function GetFanLevel(ByVal recvstring As String) As Object
        Dim i As Object
        Dim tempstring As String
        Dim temp As Integer
        Dim temp2 As Integer

        Try


            ' determine if fan is fully off or fully on
            i = recvstring.IndexOf("blwr:")
            ' IndexOf returns -1 when the text is absent, and a match at position 0 is treated as
            ' absent too. In this branch, the two characters after the marker choose fanlevel 1 or
            ' 0, and the on/off numbers only set the duty cycle.
            If i > 0 Then

                ' Debug off limits to 0-9, Debug On goes 0 to 10
                tempstring = recvstring.Substring(i + 5, 2)
                If tempstring = "on" Then
                    'Debug is on, ignore throttle
                    fanlevel = 1
                Else
                    fanlevel = 0
                End If
                ' Debug On:
                i = recvstring.IndexOf("on:")

                If i > 0 Then
                    temp = CInt(recvstring.Substring(i + 3, 2).Trim(" "c))
                    ' Debug Off:
                    i = recvstring.IndexOf("off:")
                    If i > 0 Then
                        temp2 = CInt(recvstring.Substring(i + 4, 2).Trim(" "c))
                    Else
                        temp2 = 0
                    End If

                    If temp2 = 0 Then
                        If temp = 1 Or temp = 10 Then
                            FanDutyCyclePercent = 100
                        End If
                    Else
                        FanDutyCyclePercent = temp * 10
                    End If
                    Return True
                Else
                    If recvstring.Contains("below low threshold") Then
                        FanDutyCyclePercent = 100
                        Return False
                    End If
                    FanDutyCyclePercent = 0
                    Return True
                End If
            Else
                ' Debug On:
                i = recvstring.IndexOf("on:")

                ' Without the marker, fanlevel follows the on count, and on 1 with off 0 means
                ' fully on (10). Each count is the two characters after its marker, trimmed, so
                ' "on: 3 off: 7" gives level 3 and 30%. This branch always returns False.
                If i > 0 Then
                    temp = CInt(recvstring.Substring(i + 3, 2).Trim(" "c))
                    ' Debug Off:
                    i = recvstring.IndexOf("off:")
                    If i > 0 Then
                        temp2 = CInt(recvstring.Substring(i + 4, 2).Trim(" "c))
                    Else
                        temp2 = 0
                    End If

                    If temp = 1 And temp2 = 0 Then
                        FanDutyCyclePercent = 100
                        fanlevel = 10
                    Else
                        FanDutyCyclePercent = temp * 10
                        fanlevel = temp
                    End If
                    Return False
                Else
                    If recvstring.Contains("below low threshold") Then
                        FanDutyCyclePercent = 100
                        fanlevel = 10
                        Return False
                    End If
                    FanDutyCyclePercent = 0
                    fanlevel = 0
                    Return False
                End If
            End If
        Catch ex As Exception ' It's a catchall type deal.
            fanlevel = 0
            FanDutyCyclePercent = 0
            StokerLog.StatusUpdateError("Bad fan string")
            StokerLog.Filelog.LogError("Bad fan string: " + recvstring)
            Return True
        End Try

    End Function

End Class
