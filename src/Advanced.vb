''' <summary>
''' A settings form that shows values from StokerLog and AutoLid when it loads and writes edits back
''' to them. The lid temperature drop, keep-warm percent and log file are stored and persisted
''' through StokerLog.Settings as soon as their boxes lose focus. The lid-open delay is stored and
''' persisted only when Button1 is clicked, which also hides the form. Button2 picks the log file
''' path through a save dialog.
''' </summary>
Public Class Advanced

    Private Sub AutoLidTempDrop_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoLidTempDrop.Leave
        ' The text goes through StringToInt first, so the converted number, not the raw text, is
        ' what gets stored and persisted.
        StokerLog.lid.AutoLidTempDrop = StokerLog.StringToInt(AutoLidTempDrop.Text)
        StokerLog.Settings.SetLidTemp(StokerLog.lid.AutoLidTempDrop)
    End Sub

    Private Sub KeepWarmPercent_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles KeepWarmPercent.Leave
        StokerLog.KeepWarmPercent = StokerLog.StringToInt(KeepWarmPercent.Text)
        StokerLog.Settings.SetKeepWarmPercent(StokerLog.KeepWarmPercent)
    End Sub

    Private Sub Advanced_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AutoLidTempDrop.Text = StokerLog.lid.AutoLidTempDrop
        KeepWarmPercent.Text = StokerLog.KeepWarmPercent
        LogFile.Text = StokerLog.save.LogFile
        LidOpenDelay.Text = AutoLid.LidOpenDelay
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' LogFile was already persisted on Leave; here it is only stored again in memory.
        StokerLog.save.LogFile = LogFile.Text
        ' The delay has no Leave handler, so this click is the only place an edited delay is
        ' saved.
        AutoLid.LidOpenDelay = StokerLog.StringToInt(LidOpenDelay.Text)
        StokerLog.Settings.SetAutoLidOpenDelay(AutoLid.LidOpenDelay)
        Me.Hide()
    End Sub

    Private Sub LogFile_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles LogFile.Leave
        StokerLog.Settings.SetLogFile(LogFile.Text)
        StokerLog.save.LogFile = LogFile.Text

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            With StokerLog.sdlgTextFile
                .AddExtension = True
                .CheckPathExists = True
                .CreatePrompt = False
                .OverwritePrompt = True
                .ValidateNames = True
                .ShowHelp = True
                .DefaultExt = "txt"
                .Filter = "Text files (*.txt)|*.txt|All files|*.*"
                .FilterIndex = 1
                ' On Cancel the current log file stays as it was.
                If (.ShowDialog() = Windows.Forms.DialogResult.Cancel) Then
                    Exit Sub
                End If
            End With
        Catch ex As Exception
            ' After the message, execution continues below and reads whatever FileName the dialog
            ' holds.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
        End Try
        ' The path is stored, shown in the box and persisted, keeping all three in step.
        StokerLog.save.LogFile = StokerLog.sdlgTextFile.FileName
        LogFile.Text = StokerLog.sdlgTextFile.FileName
        StokerLog.Settings.SetLogFile(LogFile.Text)
    End Sub

    Private Sub AutoLidTempDrop_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles AutoLidTempDrop.TextChanged
    End Sub
End Class
