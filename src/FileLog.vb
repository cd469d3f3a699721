' Appends lines to the file named by StokerLog.save.LogFile. Log writes a "Temps" row with the
' control and probe readings at most once a minute, whatever its call rate. LogMessage and
' LogError add "Note" and "Error" rows. Each write opens the file for append and closes it.
Imports System.IO
Public Class FileLog

    Private lastdate As DateTime = Nothing
    Private datetemps As String

    Public Sub Log()

        ' A DateTime Nothing is DateTime.MinValue, so this is true only on the first call, which
        ' sets the clock and writes nothing.
        If lastdate = Nothing Then
            'first time thru
            lastdate = DateAdd(DateInterval.Second, 1, Now)
            Exit Sub
        Else
            'If over a minute, log to file
            If Now > DateAdd(DateInterval.Minute, 1, lastdate) Then
                Dim i As Integer
                lastdate = Now
                With StokerLog
                    ' Without a control probe the fire current and target columns are written as
                    ' N/A, so every row keeps the same column layout.
                    If .save.ControlProbe.Name.name = "No Control" Then

                        datetemps = "Temps, " + Now.ToString + ",N/A, N/A"
                    Else

                        datetemps = "Temps, " + Now.ToString + "," + .FireCurrent.Text + "," + .FireTarget.Text
                    End If
                    ' One column is added per probe, in probe order.
                    For i = 0 To .save.ProbeCount - 1
                        datetemps += "," + StokerLog.save.Probe(i).Current.value.ToString
                    Next

                End With
                WriteLogFile(datetemps)
            End If
        End If
    End Sub

    Public Sub LogMessage(ByVal message As String)
        WriteLogFile("Note, " + Now + ", " + message)
    End Sub

    Public Sub LogError(ByVal message As String)
        WriteLogFile("Error, " + Now + ", " + message)
    End Sub

    Private Sub WriteLogFile(ByVal message As String)
        Dim file As String = StokerLog.save.LogFile
        Dim sw As StreamWriter
        ' True opens in append mode and creates the file if it does not exist.
        sw = New StreamWriter(file, True)
        sw.WriteLine(message)
        sw.Close()
    End Sub
End Class
