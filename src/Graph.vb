' Keeps the two ZedGraph plots scrolled and scaled as readings arrive, and draws a shaded band
' over the probe target range. GraphUpdate pushes each X axis past the newest timestamp, lifts
' each Y axis to the stored peak temperature, and then repaints. UpdateThreshold replaces the band
' and raises StokerLog.maxtemp, so the next GraphUpdate lifts the Y axis over it.
Imports System.Drawing.Drawing2D
Imports ZedGraph

Module Graph

    Public Sub GraphUpdate(ByVal timestamp As Date)
        With StokerLog

            ' Scale values are OLE Automation dates counted in days. The new maximum adds 10,000
            ' seconds for each day already shown, so a 12-hour span (0.5) gains 5,000 seconds,
            ' about 83 minutes, and the readings that follow stay below it.
            If timestamp.ToOADate >= .zg1.GraphPane.XAxis.Scale.Max Then
                .zg1.GraphPane.XAxis.Scale.Max = DateAdd(DateInterval.Second, (timestamp.ToOADate - .zg1.GraphPane.XAxis.Scale.Min) * 100000 * 0.1, timestamp).ToOADate
                .updateXaxis = 0
                .zg1.AxisChange()
            End If

            If StokerLog.SecondWindowUp = True Then
                If timestamp.ToOADate >= StokerLog2.zg2.GraphPane.XAxis.Scale.Max Then
                    StokerLog2.zg2.GraphPane.XAxis.Scale.Max = DateAdd(DateInterval.Second, (timestamp.ToOADate - StokerLog2.zg2.GraphPane.XAxis.Scale.Min) * 100000 * 0.1, timestamp).ToOADate
                    .updateXaxis = 0
                    StokerLog2.zg2.AxisChange()
                End If
            End If

            With .zg1.GraphPane.YAxis.Scale

                ' The Y axis only grows here: it follows maxtemp upward and is never shrunk.
                If .Max < StokerLog.maxtemp Then
                    .Max = StokerLog.maxtemp
                    StokerLog.zg1.AxisChange()
                End If

            End With

            ' Invalidate followed by Update forces an immediate repaint. This is skipped while
            ' recalling, but the second window below repaints either way.
            If StokerLog.Recalling = False Then
                .zg1.Invalidate()
                .zg1.Update()
            End If


            'update 2nd window
            If StokerLog.SecondWindowUp = True Then
                With StokerLog2.zg2.GraphPane.YAxis.Scale

                    If .Max < StokerLog2.maxtemp2 Then
                        .Max = StokerLog2.maxtemp2
                        StokerLog2.zg2.AxisChange()
                    End If
                End With

                StokerLog2.zg2.Invalidate()
                StokerLog2.zg2.Update()
            End If
        End With
    End Sub


    Public Sub UpdateThreshold()
        'set up threshhold
        Dim box As BoxObj
        With StokerLog

            Dim lo As Double, hi As Double
            Select Case .save.ProbeCount
                Case 0
                    If .thresholdDrawn = True Then
                        .zg1.GraphPane.GraphObjList.Remove(.threshold)
                    End If
                    Exit Sub
                Case 1
                    lo = .save.Probe(0).Target.value - 5
                    hi = .save.Probe(0).Target.value + 5

                Case Else

                    lo = Math.Min(.save.Probe(0).Target.value, .save.Probe(1).Target.value)
                    hi = Math.Max(.save.Probe(0).Target.value, .save.Probe(1).Target.value)
            End Select

            If .thresholdDrawn Then
                .zg1.GraphPane.GraphObjList.Remove(.threshold)
            End If

            ' The box spans the full chart width, with X as a 0–1 fraction, and in Y scale units
            ' runs from hi+5 down to lo-5; targets of 225 and 250 give a band from 255 down to
            ' 220.
            box = New BoxObj(0.0, hi + 5, 1.0, hi - lo + 10, Color.Empty, Color.FromArgb(150, Color.LightGreen))
            box.Location.CoordinateFrame = CoordType.XChartFractionYScale
            box.Fill = New Fill(Color.White, Color.FromArgb(200, Color.LightGreen), 45.0F)
            box.ZOrder = ZOrder.F_BehindGrid
            .zg1.GraphPane.GraphObjList.Add(box)

            .maxtemp = Math.Max(.maxtemp, hi + 10)
            .thresholdDrawn = True
            .threshold = box
            .zg1.Invalidate()
            .zg1.Update()
        End With

    End Sub

End Module
