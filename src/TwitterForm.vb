' Dialog that drives Twitter PIN authorization and saves the posting interval. The Get PIN button
' starts authorization, the test button completes it once a PIN is entered, and closing stores the
' interval and reschedules StokerLog's timer.
Imports System.Windows.Forms
Public Class TwitterForm

    Private Sub TwitterTest_Click(sender As System.Object, e As System.EventArgs) Handles TwitterTest.Click
        Twitter2.TwittFinalize()

    End Sub

    Private Sub TwitterClose_Click(sender As System.Object, e As System.EventArgs) Handles TwitterClose.Click
        My.Forms.StokerLog.Settings.TwitterInterval = TwitterInterval.Text
        Settings.SaveTwitterSettings()

        ' The interval is in minutes and the timer needs milliseconds, so 15 becomes 900000.
        My.Forms.StokerLog.TwitterTimer.Interval = My.Forms.StokerLog.Settings.TwitterInterval * 60 * 1000

        Me.Close()
    End Sub

    Private Sub TwitterForm_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Label1_Click(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub TwitterGetPinButton_Click(sender As System.Object, e As System.EventArgs) Handles TwitterGetPinButton.Click
        Twitter2.TwittInitialize()
    End Sub

    Private Sub TwitterPinTextBox_TextChanged(sender As System.Object, e As System.EventArgs) Handles TwitterPinTextBox.TextChanged
        ' The test button stays disabled until the PIN has at least five characters.
        If TwitterPinTextBox.Text.Length > 4 Then
            TwitterTest.Enabled = True
        Else
            TwitterTest.Enabled = False
        End If
    End Sub
End Class
