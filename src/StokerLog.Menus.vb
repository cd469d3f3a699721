Imports ZedGraph
Imports System.IO
Imports System.ComponentModel

Partial Public Class StokerLog
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' On leaving the box, the stored low set point and the typed text go to ConvertStringValue,
    ''' and the box shows what it returns. alarms.CheckAlarmsOff runs only after that, so it sees
    ''' the value that is now in place. FireHigh below follows the same order.
    ''' </summary>
    Private Sub FireLow_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FireLow.Leave
        FireLow.Text = ConvertStringValue(save.ControlProbe.LowSet.value, FireLow.Text)
        alarms.CheckAlarmsOff()
    End Sub

    Private Sub FireHigh_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FireHigh.Leave
        FireHigh.Text = ConvertStringValue(save.ControlProbe.HighSet.value, FireHigh.Text)
        alarms.CheckAlarmsOff()
    End Sub

    ''' <summary>
    ''' Unlike the low and high boxes, leaving the target box does not call alarms.CheckAlarmsOff.
    ''' </summary>
    Private Sub FireTarget_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FireTarget.Leave
        FireTarget.Text = ConvertStringValue(save.ControlProbe.Target.value, FireTarget.Text)
    End Sub

    ''' <summary>
    ''' Pausing only stops Timer1 and sets the button back to "Start". TwitterTimer keeps running,
    ''' but its tick handler checks for the text "Stop", so from here on its ticks return early.
    ''' </summary>
    Public Sub PauseStoker()
        StartButton.ForeColor = Color.Black
        StartButton.Text = "Start"
        Timer1.Enabled = False

    End Sub


    ' Command to save 
    Private Sub SaveCookToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveCookToolStripMenuItem.Click
        ' Serialize shows its own save dialog, and a Cancel there writes nothing.
        Serialize()
    End Sub

    'Read a complete cook config from a .bbq file
    Private Sub LoadCookToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadCookToolStripMenuItem.Click
        ' An exception from setting up or showing the dialog is shown in a message box, not
        ' rethrown. The code then still reaches ReadBBQFire with whatever FileName the dialog
        ' holds. Only Cancel leaves the method.
        Try
            With odlgTextFile
                .CheckFileExists = True
                .CheckPathExists = True
                .DefaultExt = "bbq"
                .DereferenceLinks = True
                .Filter = "BBQ files (*.bbq)|*.bbq|All files|*.*"
                .Multiselect = False
                .RestoreDirectory = True
                .ShowHelp = True
                .ShowReadOnly = False
                .ReadOnlyChecked = False
                .Title = "Select a file to open"
                .ValidateNames = True
                If .ShowDialog = Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                End If
            End With
        Catch Ex As Exception
            ' CommonDialog Open returns a standard error message text
            MsgBox(Ex.Message, MsgBoxStyle.Exclamation, Text)
        End Try

        ReadBBQFire(odlgTextFile.FileName)
    End Sub

    ''' <summary>
    ''' The order matters. Deserialize must replace save first. The panel is then redrawn from the
    ''' loaded values. GraphFirstTime is set, which makes the graph checkbox handlers below return
    ''' early. Thresholds are updated, and WriteToStoker runs last, with the loaded settings. A
    ''' failed read shows a message and stops before any of this.
    ''' </summary>
    Private Sub ReadBBQFire(ByVal FileName As String)
        ' Do the work, telling the user if there are any errors
        If Not Deserialize(FileName) Then
            MsgBox("Can't open/read file " & FileName)
            Exit Sub
        End If
        UpdateTempPanel(Now())
        GraphFirstTime = True
        Graph.UpdateThreshold()

        WriteToStoker()
    End Sub


    ''Save a BBQ cook file
    Sub Serialize()
        ' Define file save and open filters 
        Try
            ' Cancel returns without touching any file. An exception from the dialog is only
            ' shown, and the code goes on to open a stream on the dialog's FileName.
            With sdlgTextFile
                .AddExtension = True    ' automatically adds extension
                .CheckPathExists = True ' generates warning if path doesn't exist
                .CreatePrompt = False   ' don't prompt if file doesn't exist
                .OverwritePrompt = True ' prompt if overwrite selected filename
                .ValidateNames = True
                .ShowHelp = True
                .DefaultExt = "bbq"
                .Filter = "BBQ files (*.bbq)|*.bbq|All files|*.*"
                .FilterIndex = 1
                If .ShowDialog = Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                End If
            End With
            'Open File
        Catch Ex As Exception
            MsgBox(Ex.Message, MsgBoxStyle.Exclamation, Text)
        End Try
        ' FileMode.Create truncates an existing file of that name; the OverwritePrompt set above
        ' has already asked about that case.
        Dim stream As New FileStream(sdlgTextFile.FileName, FileMode.Create)
        Dim formatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()

        Try
            ' The whole save object graph is written. CurrentFile, the caption and the graph name
            ' change only when this succeeds. A SerializationException is rethrown after Finally
            ' has closed the stream.
            formatter.Serialize(stream, save)
            save.CurrentFile = IO.Path.GetFileName(sdlgTextFile.FileName)
            Text = "StokerLog -- " & save.CurrentFile
            UpdateGraphName()
        Catch Ex As System.Runtime.Serialization.SerializationException
            Throw
        Finally
            stream.Close()
        End Try

    End Sub

    'This routine will open a file for reading
    'It will return TRUE if the read suceeds, or false if it fails
    Public Function Deserialize(ByVal FileName As String) As Boolean

        ' The outer Try turns any other failure into False with no status message, such as
        ' FileMode.Open on a missing file. The inner Try reports only serialization errors, and
        ' its Finally closes the stream on both paths.
        Try
            Dim stream As New FileStream(FileName, FileMode.Open)
            Try
                Dim formatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
                ' CookFileBinder looks up each type name only in the assembly that defines save.
                ' It throws SerializationException for any name not found there, which the Catch
                ' below turns into a status error and False.
                formatter.Binder = New CookFileBinder()
                ' save is assigned only after Deserialize returns. A failed read therefore leaves
                ' the previous cook in place.
                save = DirectCast(formatter.Deserialize(stream), save)
            Catch Ex As System.Runtime.Serialization.SerializationException
                StatusUpdateError("Failed to deserialize. Reason: " & Ex.Message)
                Return False
            Finally
                stream.Close()
            End Try

            ' Set the caption bar
            save.CurrentFile = System.IO.Path.GetFileName(FileName)
            ' The caption uses the same "StokerLog -- " form that Serialize writes, so it always
            ' names the last file read or written.
            Text = "StokerLog -- " & save.CurrentFile
            UpdateGraphName()

            ' The log file and Stoker URL stored in the cook are copied into their boxes, so the
            ' screen and save agree. ReadStoker later reads the URL from save, not from the box.
            Advanced.LogFile.Text = save.LogFile
            Advanced.LogFile.Update()
            URL.Text = save.StokerURL
            URL.Update()
            Return True

        Catch Ex As Exception
            Return False
        End Try

    End Function

    Private Sub FireText_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FireText.TextChanged
        ' Every keystroke renames the control probe in save directly, with no separate commit
        ' step.
        save.ControlProbe.Name.name = FireText.Text
    End Sub


    Private Sub RampTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RampTimer.Tick


    End Sub


    Private Sub AutoLidDetection_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoLidDetection.CheckedChanged
        ' Only unchecking acts here, by calling lid.UnChecked. Checking the box does nothing in
        ' this handler.
        If (AutoLidDetection.Checked = False) Then
            lid.UnChecked()
        End If
    End Sub

    Private Sub OptionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptionsToolStripMenuItem.Click
    End Sub

    Private Sub AlarmsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlarmsToolStripMenuItem.Click
        ' The minute boxes are filled from save just before the modal dialog opens. The dialog's
        ' Done button writes them back and closes, so ShowDialog returns only after that or after
        ' the user closes it.
        AlarmSettings.AlarmMinutes0.Text = CStr(save.TimedAlarm(0))
        AlarmSettings.AlarmMinutes1.Text = CStr(save.TimedAlarm(1))
        AlarmSettings.AlarmMinutes2.Text = CStr(save.TimedAlarm(2))
        AlarmSettings.ShowDialog()
    End Sub

    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        CaptionEditForm.ShowDialog()
    End Sub

    'Define the various items on the zedgraph zg1 by adding menu items for addcaption, removecaption etc.
    Private Sub zg1_ContextMenuBuilder(ByVal sender As ZedGraph.ZedGraphControl, ByVal menuStrip As System.Windows.Forms.ContextMenuStrip, ByVal mousePt As System.Drawing.Point, ByVal objState As ZedGraph.ZedGraphControl.ContextMenuObjectState) Handles zg1.ContextMenuBuilder

        'menu items type ToolStripMenuItem
        Dim addItem As New System.Windows.Forms.ToolStripMenuItem()
        ' This event builds the menu on each right-click, so three new items are appended every
        ' time the menu is built.
        Dim removeItem As New System.Windows.Forms.ToolStripMenuItem()
        Dim editItem As New System.Windows.Forms.ToolStripMenuItem()

        ' Add item is always added.  
        ' Set the Name and Tag properties to a unique string that is
        ' used to identify the menu item
        ' Set the Text property to the string that should be displayed in the menu
        ' Hook the Click event to an event handler that is shared by other code
        addItem.Name = "Add_note"
        addItem.Tag = "Add_note"
        addItem.Text = "Add Note"
        ' The pane is not taken from zg1 directly: RemoveCaption and EditCaption read it from
        ' CaptionEditForm.WhichGraph, so that field is pointed at zg1 before the menu can be used.
        CaptionEditForm.WhichGraph = zg1
        AddHandler addItem.Click, AddressOf AddCaptionzg1
        menuStrip.Items.Add(addItem)
        removeItem.Name = "Remove_note"
        removeItem.Tag = "Remove_note"
        removeItem.Text = "Remove Note"
        AddHandler removeItem.Click, AddressOf RemoveCaption
        menuStrip.Items.Add(removeItem)
        editItem.Name = "Edit_note"
        editItem.Tag = "Edit_note"
        editItem.Text = "Edit Note"
        AddHandler editItem.Click, AddressOf EditCaption
        menuStrip.Items.Add(editItem)
        ' Save the mouse pointer Point for use in the handler
        CaptionmousePt = mousePt

        ' Examine the state of the right-clicked object and make changes
        ' to the context menu based on that state.
        Select Case objState
            Case ZedGraph.ZedGraphControl.ContextMenuObjectState.InactiveSelection

            Case ZedGraph.ZedGraphControl.ContextMenuObjectState.ActiveSelection

            Case ZedGraph.ZedGraphControl.ContextMenuObjectState.Background

        End Select

    End Sub
    Public Sub AddCaptionzg1(ByVal sender As Object, ByVal e As System.EventArgs)

        CaptionEditForm.ShowDialog()

    End Sub
    Public Sub RemoveCaption(ByVal sender As Object, ByVal e As System.EventArgs)

        ' The new TextObj and ArrowObj are only samples for the type comparisons below. Only
        ' objects of exactly those two types are removed; anything else the lookup finds is left
        ' in place.
        Dim thePane As ZedGraph.GraphPane = CaptionEditForm.WhichGraph.GraphPane
        Dim theCaption As New ZedGraph.TextObj
        Dim theArrow As New ZedGraph.ArrowObj
        Dim foundObject As Object = Nothing
        Dim objectIndex As Integer
        ' FindNearestObject needs a Graphics object to measure with; it is disposed at the end of
        ' the method.
        Dim gfx As System.Drawing.Graphics = Me.CreateGraphics
        Dim objFoundType As Object
        ' Two lookups at the saved right-click point run in turn, each removing what it finds.
        ' After the first removal, the second can reach a note or arrow that lay beneath it, so
        ' both can go in one click.
        For index = 0 To 1
            If (thePane.FindNearestObject(CaptionmousePt, gfx, foundObject, objectIndex) = True) Then
                objFoundType = foundObject.GetType

                If objFoundType.Equals(theCaption.GetType) Then
                    theCaption = foundObject
                    thePane.GraphObjList.Remove(theCaption)
                Else
                    If objFoundType.Equals(theArrow.GetType) Then
                        theArrow = foundObject
                        thePane.GraphObjList.Remove(theArrow)
                    End If
                End If
                zg1.Invalidate()
                zg1.Update()
            End If
        Next

        gfx.Dispose()
    End Sub

    Public Sub EditCaption(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Only text notes can be edited; an arrow found at the point is ignored.
        Dim thePane As ZedGraph.GraphPane = CaptionEditForm.WhichGraph.GraphPane
        Dim theCaption As New ZedGraph.TextObj
        Dim theArrow As New ZedGraph.ArrowObj
        Dim foundObject As Object = Nothing
        Dim objectIndex As Integer

        Dim gfx As System.Drawing.Graphics = Me.CreateGraphics
        If (thePane.FindNearestObject(CaptionmousePt, gfx, foundObject, objectIndex) = True) Then
            Dim objFoundType As Object = foundObject.GetType

            If objFoundType.Equals(theCaption.GetType) Then
                ' The note's text is placed in the dialog's box, the modal dialog runs, and
                ' whatever the box holds afterwards is written back. Closing the dialog without
                ' edits leaves the text unchanged.
                theCaption = foundObject
                EditCaptionForm.EditNote.Text = theCaption.Text
                EditCaptionForm.ShowDialog()
                theCaption.Text = EditCaptionForm.EditNote.Text

                zg1.Invalidate()
                zg1.Update()
            End If
        End If

        gfx.Dispose()
    End Sub
    ''' <summary>
    ''' Dragging works while Shift is held. A move with no object grabbed looks for a note and an
    ''' arrow under the pointer and flags them. Later moves put the note at the pointer and rebuild
    ''' the grabbed arrow so it starts there. A move without Shift clears both flags and ends the
    ''' drag.
    ''' </summary>
    Public Sub MoveCaption(ByVal sender As Object, ByVal e As MouseEventArgs)


        ' Static locals keep the drag flags, and below them the grabbed objects, from one
        ' MouseMove event to the next.
        Static MoveText As Boolean = False
        Static MoveArrow As Boolean = False
        Dim mousePt As PointF
        If (Control.ModifierKeys And Keys.Shift) <> Keys.Shift Then
            MoveArrow = False
            MoveText = False
            Exit Sub
        End If
        Dim thePane As ZedGraph.GraphPane = CaptionEditForm.WhichGraph.GraphPane
        Static theCaption As New ZedGraph.TextObj
        Static theArrow As New ZedGraph.ArrowObj
        Dim foundObject As Object = Nothing
        Dim objectIndex As Integer
        Dim x1 As Double
        Dim x2 As Double
        Dim y1 As Double
        Dim y2 As Double
        mousePt.X = e.X
        mousePt.Y = e.Y

        Dim gfx As System.Drawing.Graphics = Me.CreateGraphics

        If MoveText = True Then
            ' ReverseTransform turns the pixel point into the pane's user-scale values, and the
            ' note's Location is set in those units.
            thePane.ReverseTransform(mousePt, x1, y1)
            theCaption.Location.Y = y1
            theCaption.Location.X = x1

            If MoveArrow = True Then
                ' The arrow is rebuilt rather than moved. The old one is removed, and a new red
                ' arrow of size 10 is added from the note's new spot to the old end point.
                ' theArrow now refers to the new object, so the next move replaces that one.
                Dim ArrowPos As Location = theArrow.Location
                thePane.GraphObjList.Remove(theArrow)
                ' The arrow starts where its note now stands.
                theArrow = New ZedGraph.ArrowObj(Color.Red, 10, x1, y1, ArrowPos.X2, ArrowPos.Y2)

                thePane.GraphObjList.Add(theArrow)
            End If
            CaptionEditForm.WhichGraph.Invalidate()
            CaptionEditForm.WhichGraph.Update()
        Else
            If MoveArrow = True Then
                ' With only an arrow grabbed, its start follows the pointer while its end point
                ' stays where it was.
                thePane.ReverseTransform(mousePt, x2, y2)
                Dim ArrowPos As Location = theArrow.Location
                thePane.GraphObjList.Remove(theArrow)
                theArrow = New ZedGraph.ArrowObj(Color.Red, 10, x2, y2, ArrowPos.X2, ArrowPos.Y2)
                thePane.GraphObjList.Add(theArrow)
                CaptionEditForm.WhichGraph.Invalidate()
                CaptionEditForm.WhichGraph.Update()
            Else
                ' Nothing is grabbed yet. The nearest-object lookups at the pointer can grab a
                ' note, an arrow or both. Each found object sets its own flag, which the next move
                ' uses.
                Dim foundObjectType As Object
                For index = 0 To 1
                    If (thePane.FindNearestObject(mousePt, gfx, foundObject, objectIndex) = True) Then
                        foundObjectType = foundObject.GetType
                        If foundObjectType.Equals(theCaption.GetType) Then
                            theCaption = foundObject
                            MoveText = True
                        End If
                        If foundObjectType.Equals(theArrow.GetType) Then
                            theArrow = foundObject
                            MoveArrow = True
                        End If
                    End If
                Next
                CaptionEditForm.WhichGraph.Invalidate()
                CaptionEditForm.WhichGraph.Update()
            End If
        End If
        gfx.Dispose()
    End Sub

    Public Sub FlipCaption(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim thePane As ZedGraph.GraphPane = CaptionEditForm.WhichGraph.GraphPane
        Dim theCaption As New ZedGraph.TextObj
        Dim theArrow As New ZedGraph.ArrowObj
        Dim foundObject As Object = Nothing
        Dim objectIndex As Integer


        Dim mousePt As PointF
        mousePt.X = e.X
        mousePt.Y = e.Y

        Dim gfx As System.Drawing.Graphics = Me.CreateGraphics
        ' The lookup uses the pointer position from the event; a note found there is turned by 90
        ' degrees.
        If (thePane.FindNearestObject(mousePt, gfx, foundObject, objectIndex) = True) Then
            Dim objFoundType As Object = foundObject.GetType
            If objFoundType.Equals(theCaption.GetType) Then
                theCaption = foundObject
                ' Each click adds 90 to the angle, so four clicks take a note from 0 to 360, its
                ' first orientation.
                theCaption.FontSpec.Angle = theCaption.FontSpec.Angle + 90
                CaptionEditForm.WhichGraph.Invalidate()
                CaptionEditForm.WhichGraph.Update()
            End If
        End If
        gfx.Dispose()
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        ' The handler is skipped while GraphFirstTime is set, as it is right after a cook file is
        ' loaded. Curve 0 of zg1 is the one UpdateTempPanel feeds with control probe samples.
        If GraphFirstTime = True Then
            Exit Sub
        End If
        If CheckBox1.Checked Then
            zg1.GraphPane.CurveList.Item(0).IsVisible = True
        Else
            zg1.GraphPane.CurveList.Item(0).IsVisible = False
        End If
        zg1.Invalidate()
        zg1.Update()
    End Sub

    Private Sub FanCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FanCheckBox.CheckedChanged
        ' The same GraphFirstTime guard applies here; this box shows or hides curve 1 of zg1.
        If GraphFirstTime = True Then
            Exit Sub
        End If
        If FanCheckBox.Checked Then
            zg1.GraphPane.CurveList.Item(1).IsVisible = True
        Else
            zg1.GraphPane.CurveList.Item(1).IsVisible = False
        End If
        zg1.Invalidate()
        zg1.Update()
    End Sub

    Private Sub ColorsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim dialog1 As ColorDialog = New ColorDialog()

        dialog1.AllowFullOpen = True

        dialog1.ShowHelp = True

        ' The dialog starts from the URL box's text colour. On OK, the chart fill becomes a
        ' gradient at 90 degrees from the fixed cream colour to the chosen one.
        dialog1.Color = URL.ForeColor


        If (dialog1.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            zg1.GraphPane.Chart.Fill = New Fill(Color.FromArgb(255, 255, 245), dialog1.Color, 90)

            zg1.Invalidate()
            zg1.Update()

        End If
    End Sub


    Private Sub URL_Leave_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles URL.Leave
        ' The address is handed to Settings.SetIPAddress every time the URL box loses focus,
        ' whether or not it changed.
        Settings.SetIPAddress(URL.Text)
    End Sub

    Private Sub GraphSettingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GraphSettingsToolStripMenuItem.Click
        ' The form opens modeless, filled with zg1's current Y-axis limits.
        GraphSettingsForm.MaxTempSetting.Text = CStr(zg1.GraphPane.YAxis.Scale.Max)
        GraphSettingsForm.MinTempSetting.Text = CStr(zg1.GraphPane.YAxis.Scale.Min)
        GraphSettingsForm.Show()
    End Sub

    Private Sub AlarmOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlarmOff.Click
        ' The shown alarm source is cleared before all alarms are turned off.
        AlarmSource.Text = ""
        alarms.TurnOffAllAlarms()

    End Sub

    Private Sub AdvancedToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AdvancedToolStripMenuItem.Click
        Advanced.Show()
    End Sub
    Private Sub ShowGraphNotes_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShowGraphNotes.CheckedChanged

        ' The same GraphFirstTime guard applies, so loading a cook does not show or hide the
        ' notes.
        If GraphFirstTime = True Then
            Exit Sub
        End If
        If ShowGraphNotes.Checked = True Then
            CaptionEditForm.ShowCaptions()
        Else
            CaptionEditForm.HideCaptions()
        End If

    End Sub

    Private Sub SimulateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimulateToolStripMenuItem.Click
        Stoker_Simulate.Show()

    End Sub


    Private Sub RefreshDataFromStokerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshDataFromStokerToolStripMenuItem.Click

        ' save.StokerURL is set from the box first, because ReadStoker builds its request from
        ' save. ReadStoker restores the cursor it found, which is already the wait cursor, so the
        ' original cursor is put back here. ReadStoker's result is not checked; its own status
        ' messages report failures.
        Dim previousCursor As Cursor
        previousCursor = Cursor
        Cursor = Cursors.WaitCursor
        save.StokerURL = URL.Text
        ReadStoker(Now)
        Cursor = previousCursor
    End Sub


    Private Sub zg1_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles zg1.Click
        ' WhichGraph is pointed at zg1 on each click and mouse move, because FlipCaption and
        ' MoveCaption take their pane from it.
        CaptionEditForm.WhichGraph = zg1

        FlipCaption(sender, e)
    End Sub

    Private Sub zg1_mousemove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles zg1.MouseMove
        CaptionEditForm.WhichGraph = zg1

        MoveCaption(sender, e)
    End Sub

    Private Sub TempPanelToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TempPanelToolStripMenuItem.Click
        TempPanel.Show()
        ' The second panel opens only when a second control probe exists. ReadStoker names it "No
        ' Control" when none is found.
        If save.ControlProbe2.Name.name <> "No Control" Then
            TempPanel2.Show()
        End If
    End Sub

    Private Sub HTTPCheckBox_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HTTPCheckBox.Click

    End Sub


    Private Sub Form1_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Quitting is set before Application.Exit. After that, any further Closing call returns at
        ' once without asking again. Answering No cancels the close.
        If Quitting Then Exit Sub
        If MessageBox.Show("Are you sure you want to quit Stokerlog?", "StokerLog", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then
            e.Cancel = True
        Else
            Quitting = True
            Application.Exit()
        End If
    End Sub

    Private Sub MailSettingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MailSettingsToolStripMenuItem.Click
        MailParams.Show()
    End Sub

    Private Sub MailCheckBox_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MailCheckBox.Click
        ' MailLogActive follows the box's state after each click.
        If MailCheckBox.Checked = True Then
            Mail.MailLogActive = True
        Else
            Mail.MailLogActive = False
        End If
    End Sub


    Private Sub TimedCookToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimedCookToolStripMenuItem.Click
        TimedCook.Show()
        Console.Write("MenuClick: Timed Period 1:")
        Console.Write(TimedCook.TimedCookPeriod1.Value & vbCrLf)
    End Sub

    Private Sub TimedCookEnabled_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimedCookEnabled.CheckedChanged

        ' The remaining time, the future temperature and their two labels are shown or hidden
        ' together.
        If TimedCookEnabled.Checked = True Then
            TimedCookRemainingTime.Visible = True
            TimedCookFutureTemp.Visible = True
            TimedCookTimeLabel.Visible = True
            TimedCookTempLabel.Visible = True
        Else
            TimedCookRemainingTime.Visible = False
            TimedCookFutureTemp.Visible = False
            TimedCookTimeLabel.Visible = False
            TimedCookTempLabel.Visible = False
        End If
    End Sub

    Private Sub TwitterSettingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TwitterSettingsToolStripMenuItem.Click
        ' The interval box is filled from Settings.TwitterInterval before the form is shown.
        TwitterForm.TwitterInterval.Value = Settings.TwitterInterval
        TwitterForm.Show()
    End Sub

    Private Sub TwitterTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TwitterTimer.Tick

        ' There is a note in Settings "May not be thread safe" for TwitterInterval().
        '   Until the root cause of the problem is identified, prevent misbehaving
        '   code in TwitterInterval() by only running it when Stoker is actually enabled//running.
        If StartButton.Text <> "Stop" Then
            Return
        End If

        Twitter2.TwitterInterval()

    End Sub

    Private Sub EnableTwitter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnableTwitter.CheckedChanged

        ' TwitterInterval is in minutes: 5 gives 300,000 ms. The interval is set before the timer
        ' starts, so the first tick comes a full interval later. The start message uses
        ' CurrentFile up to its first ".", so "brisket.bbq" gives "brisket". The time parts are
        ' joined without padding, so 9:05:03 reads 9:5.3.
        If EnableTwitter.Checked = True Then
            TwitterTimer.Interval = (Settings.TwitterInterval * 60 * 1000)
            Twitter2.SendTwitterMessage(save.CurrentFile.Substring(0, save.CurrentFile.IndexOf(".")) & " started at: " & Now.TimeOfDay.Hours & ":" & Now.TimeOfDay.Minutes & "." & Now.TimeOfDay.Seconds)
            TwitterTimer.Enabled = True
        Else
            TwitterTimer.Enabled = False
        End If
    End Sub

    Private Sub RampTempsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RampTempsToolStripMenuItem.Click
        Dim i As Integer

        ' With no probes known, the user is asked to read the Stoker first. Answering No leaves
        ' before the ramp form opens.
        If save.ProbeCount = 0 Then
            If MessageBox.Show("Need to connect to stoker to read its configuration first.  Please click OK to do that or No to cancel.", "StokerLog", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then
                Return
            End If

            ' This starts to connect to stoker and get back all of its config for probes/etc.
            '    stoker must already be setup with correct IP
            save.StokerURL = URL.Text
            ' ReadStoker runs once here. A False result and a successful read that finds no probes
            ' both give the same status error.
            If Not ReadStoker(Now()) Or save.ProbeCount = 0 Then
                StatusUpdateError("Could not read stoker config.")
            End If
        End If

        RampedTempsForm.Show()

        ' Both lists get every probe name in save order, and both start on probe 0.
        For i = 0 To save.ProbeCount - 1
            RampedTempsForm.RampedTempProbes1.Items.Add(save.Probe(i).Name.name)
            RampedTempsForm.RampedTempProbes2.Items.Add(save.Probe(i).Name.name)
        Next
        RampedTempsForm.RampedTempProbes1.SelectedItem = save.Probe(0).Name.name
        RampedTempsForm.RampedTempProbes2.SelectedItem = save.Probe(0).Name.name


    End Sub


End Class
