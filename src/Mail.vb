' Builds and sends email reports and alarms about fire and probe current/target values, using SMTP
' settings held in shared fields. SendMailLog counts its calls against EmailFrequency and sends a
' periodic report, attaching a JPEG of the graph on every GraphFrequency-th report. SendMailAlarm
' builds a similar body on demand and may also post to Twitter2. Both go through SendMail, which
' starts one asynchronous send at a time. SendCompletedCallback then disposes the shared message
' and reopens the messagesent gate.
Imports System.Net
Imports System.Net.Mail
Imports System.ComponentModel

Public Class Mail
    Public Shared SMPTHost As String
    Public Shared From As String
    Public Shared UserName As String
    Public Shared Password As String
    Public Shared SendTo As String
    Public Shared PortNumber As Integer
    Public Shared UseSSL As Boolean
    Public Shared GraphFrequency As Integer
    Public Shared EmailFrequency As Integer

    ''' <summary>
    ''' Shared so that SendCompletedCallback can dispose the in-flight message; the messagesent gate
    ''' keeps a second send from replacing it before then.
    ''' </summary>
    Shared message As MailMessage
    Public Shared MailLogActive As Boolean = False
    ''' <summary>
    ''' Only one message may be in flight. While this is False, SendMail returns "Email busy" without
    ''' sending, so a report or alarm arriving then is dropped.
    ''' </summary>
    Shared messagesent = True

    ''' <summary>
    ''' Runs when SendAsync finishes, whether it succeeded or failed. Disposing the message releases
    ''' any attachment file before the gate reopens for the next send.
    ''' </summary>
    Private Shared Sub SendCompletedCallback(ByVal sender As Object, ByVal e As AsyncCompletedEventArgs)
        message.Dispose()
        messagesent = True
        If e.Error IsNot Nothing Then StokerLog.StatusUpdateError("Email failed: " & e.Error.Message)
    End Sub

    ''' <summary>
    ''' Returns "" when the send was started, otherwise a short reason. Because the function has no
    ''' As clause, the result is an Object holding a string. Every early return resets messagesent
    ''' first so the gate is not left closed. A later delivery error is reported only by the
    ''' callback.
    ''' </summary>
    Public Shared Function SendMail(ByVal mymessage As String, ByVal [subject] As String, ByVal file As String)

        If messagesent = False Then Return "Email busy"

        messagesent = False

        Dim client As New SmtpClient(SMPTHost, PortNumber)
        client.EnableSsl = UseSSL
        client.Credentials = New System.Net.NetworkCredential(UserName, Password, "")
        Dim myfrom As MailAddress
        Try
            myfrom = New System.Net.Mail.MailAddress(From, "")
        Catch failed As Exception
            messagesent = True
            Return "From field wrong"
        End Try

        Dim mysendto As MailAddress
        Try
            mysendto = New System.Net.Mail.MailAddress(SendTo, SendTo)
        Catch failed As Exception
            messagesent = True
            Return "Send field wrong"
        End Try
        message = New System.Net.Mail.MailMessage(myfrom, mysendto)
        Dim attachment As System.Net.Mail.Attachment
        message.Body = mymessage
        message.BodyEncoding = System.Text.Encoding.UTF8
        message.Subject = subject
        message.SubjectEncoding = System.Text.Encoding.UTF8

        ' In VB, comparing a String with Nothing treats Nothing as "", so an empty path also skips
        ' the attachment.
        If file <> Nothing Then
            attachment = New System.Net.Mail.Attachment(file, System.Net.Mime.MediaTypeNames.Application.Octet)
            Dim disposition As System.Net.Mime.ContentDisposition
            disposition = attachment.ContentDisposition
            disposition.CreationDate = System.IO.File.GetCreationTime(file)
            disposition.ModificationDate = System.IO.File.GetLastWriteTime(file)
            disposition.ReadDate = System.IO.File.GetLastAccessTime(file)
            message.Attachments.Add(attachment)
        End If


        ' Set the method that is called back when the send operation ends.
        AddHandler client.SendCompleted, AddressOf SendCompletedCallback

        Try
            ' The message is passed as the user token, but the callback disposes it through the
            ' shared field instead.
            client.SendAsync(message, message)
        Catch failed As Exception
            messagesent = True
            message.Dispose()
            StokerLog.StatusUpdate("Email failed: " & failed.ToString)
            Return "Email failed: " & failed.ToString
        End Try

        Return ""
    End Function

    Public Shared Sub SendMailLog()

        ' Static locals keep their values between calls, so the counters persist for the life of
        ' the program.
        Static EmailSendCounter As Integer = 1
        Static GraphCounter As Integer = 1
        Static LogMessageCount As Integer = 0
        Static GraphSent As Integer = 0
        Static AttachFileName As String = ""
        Static LogNumber As Integer = 1
        Dim MsgBody As String = Nothing
        Dim MsgSubject As String = Nothing
        Dim ProbeCounter As Integer


        ' Scales the call count to minutes by the timer interval. With Interval 30000 ms (0.5 min)
        ' and EmailFrequency 10, calls 1 to 19 only increment the counter; on call 20, 20*0.5 = 10
        ' is not below 10, so a report is sent and the counter resets.
        Dim minutes As Double = StokerLog.Timer1.Interval / 1000 / 60
        If EmailSendCounter * minutes < EmailFrequency Then
            EmailSendCounter += 1
            Return
        End If
        EmailSendCounter = 1

        LogNumber += 1

        With StokerLog.save
            MsgBody = "Fire Current/Target =" & .ControlProbe.Current.value & "/" & .ControlProbe.Target.value & vbCrLf
            If StokerLog.SecondWindowUp = True Then
                MsgBody = MsgBody & "Fire 2 Current/Target=" & .ControlProbe2.Current.value & "/" & .ControlProbe2.Target.value & vbCrLf
            End If
            ' Add probe information
            For ProbeCounter = 0 To .ProbeCount - 1
                MsgBody = MsgBody & "Probe(" & .Probe(ProbeCounter).Name.name.Trim(" ") & ") =" & .Probe(ProbeCounter).Current.value & "/" & .Probe(ProbeCounter).Target.value & vbCrLf
            Next
        End With
        ' The subject summarizes only the first probe.
        MsgSubject = "Probe(" & StokerLog.save.Probe(0).Name.name.Trim(" ") & ") = " & StokerLog.save.Probe(0).Current.value & "/" & StokerLog.save.Probe(0).Target.value

        Dim ResultMessage As String = Nothing
        Dim FileName As String = Nothing

        ' For an Integer, <> Nothing means nonzero, so GraphFrequency 0 disables graphs. The
        ' counter advances once per report. With GraphFrequency 3, it goes 1→2, then 2→3, and on
        ' the third report the graph is attached and the counter resets to 1.
        If GraphFrequency <> Nothing Then
            If GraphCounter < GraphFrequency Then
                GraphCounter += 1
            Else

                GraphCounter = 1
                ' The same file is overwritten each time. It stays open as an attachment until the
                ' callback disposes the message.
                FileName = IO.Path.Combine(System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "stokerlog.jpg")
                Try

                    Using graphImage As System.Drawing.Image = StokerLog.zg1.GraphPane.GetImage
                        graphImage.Save(FileName, System.Drawing.Imaging.ImageFormat.Jpeg)
                    End Using

                    GraphSent += 1
                Catch ex As Exception
                    ' If the image fails, the report is still sent without it and the error is
                    ' shown below.
                    FileName = Nothing
                    ResultMessage = ex.Message
                End Try
            End If
        End If

        LogMessageCount += 1

        ' The result of SendMail is not checked, so the status below reflects only the graph step.
        ' LogMessageCount counts attempts.
        SendMail(MsgBody, MsgSubject, FileName)



        If ResultMessage = Nothing Then
            StokerLog.StatusUpdate("Email log sent:" & LogMessageCount & "/" & GraphSent)
        Else
            StokerLog.StatusUpdateError("Mail Graph err:" & ResultMessage)
        End If
    End Sub

    Public Sub FoodReady()

    End Sub

    Public Shared Sub SendMailAlarm(ByVal AlarmString As String)
        Dim MailText As String
        Dim ProbeCounter As Integer

        ' The tweet goes out before the MailLogActive check, so alarms are posted even when mail
        ' is off.
        If StokerLog.EnableTwitter.Checked = True Then
            Twitter2.SendTwitterMessage("Alarm: " & AlarmString)
        End If

        If MailLogActive = False Then Return
        With StokerLog.save
            MailText = "Fire (" & .ControlProbe.Name.name & ") Current/Target =" & .ControlProbe.Current.value & "/" & .ControlProbe.Target.value & vbCrLf
            If StokerLog.SecondWindowUp = True Then
                MailText = MailText & "Fire 2 Current/Target=" & .ControlProbe2.Current.value & "/" & .ControlProbe2.Target.value & vbCrLf
            End If
            For ProbeCounter = 0 To .ProbeCount - 1
                MailText = MailText & "Probe(" & .Probe(ProbeCounter).Name.name.Trim(" ") & ") =" & .Probe(ProbeCounter).Current.value & "/" & .Probe(ProbeCounter).Target.value & vbCrLf
            Next
        End With
        ' If a report is still in flight, this returns "Email busy" and the alarm is reported as
        ' not sent.
        Dim result As String = SendMail(MailText, "Alarm: " & AlarmString, Nothing)
        If result = "" Then
            StokerLog.StatusUpdate("Email alarm sent.")
        Else
            StokerLog.StatusUpdateError("Email alarm not sent: " & result)
        End If
    End Sub

End Class
