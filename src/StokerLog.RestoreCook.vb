' Replays a saved cook from telnet_input.txt in the user's Documents folder onto the graph. The
' first line's text before "=" gives the start time, which anchors the x-axis. Each later line is
' split on "=" into a timestamp and a payload passed to TempTimer.ProcessString.
Imports System.IO
Imports ZedGraph
Imports Microsoft.VisualBasic
Imports System.Windows.Forms

Partial Public Class StokerLog
    Inherits System.Windows.Forms.Form

    Private Sub RestorPreviousCookToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RestorPreviousCookToolStripMenuItem.Click
        Dim mydocs = System.Environment.GetFolderPath(System.Environment.SpecialFolder.MyDocuments)
        ' Both the success path and the Catch reset this flag to False.
        Recalling = True
        Dim sr As StreamReader
        Dim sLine As Object
        Dim StartTime As Object
        Dim lines As Integer
        Dim arrResult() As Object

        Try
            sr = New StreamReader(mydocs + "\telnet_input.txt", True)
            sLine = sr.ReadLine
            StartTime = Split(sLine, "=")(0)
            StatusUpdate("Recalling cook from:" & StartTime.ToString)
            ReadStoker(DateTime.Parse(StartTime))

            StartLogTime = DateTime.Parse(StartTime)
            zg1.GraphPane.XAxis.Scale.Min = DateTime.Parse(StartTime).ToOADate
            ' The visible window spans GraphHorizontalTime seconds from the start; for example,
            ' 3600 shows one hour.
            zg1.GraphPane.XAxis.Scale.Max = DateAdd(DateInterval.Second, GraphHorizontalTime, DateTime.Parse(StartTime)).ToOADate
            zg1.AxisChange()
            zg1.Invalidate()
            zg1.Refresh()

            FireCurrent.Update()

            ' Starting at 1000 makes the first data line trigger a redraw, then every 1000th line
            ' after it.
            lines = 1000

            While sr.Peek >= 0  'for every line in the file

                sLine = sr.ReadLine              'read one line at a time
                If sLine = "" Then
                    Continue While
                End If
                arrResult = Split(sLine, "=")

                ' A line without "=" or with an unparsable timestamp throws, ending the replay in
                ' the Catch.
                TempTimer.ProcessString(arrResult(1), DateTime.Parse(arrResult(0)))
                If lines Mod 1000 = 0 Then
                    FireCurrent.Update()
                    zg1.Invalidate()
                    zg1.Refresh()
                End If
                lines += 1

            End While
            zg1.Invalidate()
            zg1.Update()
            sr.Close()
            Recalling = False
            GraphFirstTime = False
            Application.DoEvents()
            ' Live reading resumes only after the whole file has been replayed.
            StokerStart(False)
        Catch ex As Exception
            If sr IsNot Nothing Then sr.Close()
            Recalling = False
            MsgBox("Sorry. There is no recent cook to recall from.")
        End Try


    End Sub
End Class
Public Class Win32
    ''' <summary>
    ''' Exposes kernel32 SetErrorMode under the name SetErrorMode1.
    ''' </summary>
    Declare Unicode Function SetErrorMode1 Lib "kernel32.dll" Alias "SetErrorMode" (ByVal wMode As Integer) As Integer

End Class
