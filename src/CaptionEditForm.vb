''' <summary>
''' Draws text notes, most with an arrow, on the ZedGraph control held in WhichGraph, so WhichGraph
''' must be set before any call. CaptionAdd_Click places a user note at the saved mouse point,
''' snapping to the nearest curve point when there is one. WriteCaption places a coloured note at a
''' timestamp and temperature, logs it through Filelog and, like the click handler, can post it to
''' Twitter. The positions of added objects are kept in CaptionObjectIndex, counted by ObjectCount,
''' and HideCaptions and ShowCaptions toggle visibility once anything has been added.
''' </summary>
Public Class CaptionEditForm
    ''' <summary>
    ''' Slots holding positions in the pane's GraphObjList; ObjectCount is how many slots are
    ''' filled.
    ''' </summary>
    Dim CaptionObjectIndex(0 To 100) As Integer
    Dim ObjectCount As Integer = 0
    Public WhichGraph As ZedGraph.ZedGraphControl


    Private Sub CaptionAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CaptionAdd.Click

        Dim ax As Double, ay As Double
        Dim PT As ZedGraph.LineItem = Nothing
        Dim ATOY As Integer
        Dim PI As Integer
        Dim nearPoint As ZedGraph.PointPair
        With StokerLog
            Dim graph As ZedGraph.ZedGraphControl = WhichGraph
            Dim pane As ZedGraph.GraphPane = graph.GraphPane
            pane.ReverseTransform(.CaptionmousePt, ax, ay)
            ' Notes are anchored 10 axis units below the visible Y minimum, so the rotated text
            ' starts under the plotted data.
            ATOY = pane.YAxis.Scale.Min - 10
            ' A note takes up to two index entries, so the index grows before it is full.
            If ObjectCount + 2 > CaptionObjectIndex.Length Then ReDim Preserve CaptionObjectIndex(CaptionObjectIndex.Length * 2)
            ' When a curve point lies near the click, the note is placed at that point's X with an
            ' arrow up to the point; otherwise the text goes at the click itself with no arrow.
            If pane.FindNearestPoint(.CaptionmousePt, PT, PI) Then


                nearPoint = PT.Points(PI)

                Dim noteText As New ZedGraph.TextObj(CaptionText.Text, nearPoint.X, ATOY)
                noteText.FontSpec.StringAlignment = StringAlignment.Near
                noteText.FontSpec.Angle = 90
                noteText.FontSpec.Fill.IsVisible = True
                pane.GraphObjList.Add(noteText)
                ' Count - 1 is the index of the object just added.
                CaptionObjectIndex(ObjectCount) = pane.GraphObjList.Count - 1
                ObjectCount = ObjectCount + 1
                'Arrow Object
                Dim ArrowObj As New ZedGraph.ArrowObj(Color.Chocolate, 10.0F, nearPoint.X, noteText.Location.Y + 10, nearPoint.X, nearPoint.Y)
                pane.GraphObjList.Add(ArrowObj)
                CaptionObjectIndex(ObjectCount) = pane.GraphObjList.Count - 1
                ObjectCount = ObjectCount + 1
            Else

                pane.ReverseTransform(.CaptionmousePt, ax, ay)

                ' Text is placed 10 units above the clicked Y value, at the clicked X.
                Dim noteText As New ZedGraph.TextObj(CaptionText.Text, ax, 10 + ay)
                noteText.FontSpec.StringAlignment = StringAlignment.Near
                noteText.FontSpec.Angle = 90
                noteText.FontSpec.Fill.IsVisible = True
                pane.GraphObjList.Add(noteText)
                CaptionObjectIndex(ObjectCount) = pane.GraphObjList.Count - 1
                ObjectCount = ObjectCount + 1
            End If

            graph.Invalidate()
            graph.Refresh()

        End With
        If StokerLog.EnableTwitter.Checked Then
            Twitter2.SendTwitterMessage("Graph note: " + CaptionText.Text)
        End If
        ' Closes the form once the note is drawn.
        Close()
    End Sub


    Sub CaptionFire(ByVal WarningString)
        ' A fire warning is drawn in red at the control probe's current temperature and the
        ' present time.
        WriteCaption(WarningString, Color.Red, StokerLog.save.ControlProbe.Current.value, Now)
    End Sub

    Sub WriteCaption(ByVal CaptionString As String, ByVal color As Color, ByVal location As Single, _
                     ByVal timestamp As DateTime)
        With StokerLog
            Dim graph As ZedGraph.ZedGraphControl = WhichGraph
            .Filelog.LogMessage(CaptionString)

            Dim pane As ZedGraph.GraphPane = graph.GraphPane
            Dim attoY As Integer
            ' Automatic notes sit 20 units below the axis minimum, lower than the 10 used for
            ' manual notes, so the two kinds don't overlap.
            attoY = pane.YAxis.Scale.Min - 20
            ' X is the timestamp as an OLE Automation date, so the note lines up by time.
            Dim noteText As New ZedGraph.TextObj(CaptionString, timestamp.ToOADate, attoY)

            noteText.FontSpec.StringAlignment = StringAlignment.Near
            noteText.FontSpec.Angle = 90
            noteText.FontSpec.FontColor = color
            noteText.FontSpec.Fill.IsVisible = True
            If ObjectCount + 2 > CaptionObjectIndex.Length Then ReDim Preserve CaptionObjectIndex(CaptionObjectIndex.Length * 2)
            ' Count before Add is the index the new text will get.
            CaptionObjectIndex(ObjectCount) = pane.GraphObjList.Count
            CaptionObjectIndex(ObjectCount) = pane.GraphObjList.Count
            ObjectCount = ObjectCount + 1
            pane.GraphObjList.Add(noteText)


            'let's add an arrow 
            Dim ArrowObj As New ZedGraph.ArrowObj(color, 10.0F, timestamp.ToOADate, _
                                                  attoY, timestamp.ToOADate, location)
            ' The arrow runs from the text anchor up to the given temperature at the same time.
            pane.GraphObjList.Add(ArrowObj)
            CaptionObjectIndex(ObjectCount) = pane.GraphObjList.Count
            ObjectCount = ObjectCount + 1
            graph.Invalidate()
            graph.Refresh()
        End With
        If StokerLog.EnableTwitter.Checked Then
            ' The tweet adds the temperature right after the caption text, with no separator.
            Twitter2.SendTwitterMessage("Graph note: " + CaptionString + "Temp = " & location)
        End If

    End Sub

    Sub HideCaptions()
        With StokerLog
            Dim graph As ZedGraph.ZedGraphControl = WhichGraph
            Dim pane As ZedGraph.GraphPane
            Dim i As Integer
            ' With nothing added there is nothing to hide, so the redraw is skipped.
            If ObjectCount < 1 Then Exit Sub
            pane = graph.GraphPane
            ' Every object in the pane's list is hidden, not only those recorded in
            ' CaptionObjectIndex.
            For i = 0 To pane.GraphObjList.Count - 1
                pane.GraphObjList(i).IsVisible = False
            Next
            graph.Invalidate()
            graph.Refresh()
        End With
    End Sub

    Sub ShowCaptions()
        With StokerLog
            Dim graph As ZedGraph.ZedGraphControl = WhichGraph
            Dim pane As ZedGraph.GraphPane
            Dim i As Integer
            If ObjectCount < 1 Then Exit Sub
            pane = graph.GraphPane
            ' As with hiding, every object in the list is made visible again.
            For i = 0 To pane.GraphObjList.Count - 1
                pane.GraphObjList(i).IsVisible = True
            Next
            graph.Invalidate()
            graph.Refresh()
        End With
    End Sub

End Class
