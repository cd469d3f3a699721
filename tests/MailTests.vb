Imports Microsoft.Win32
Imports StokerLog

''' <summary>Mail settings, the periodic report with its graph, alarm mail and SendMail's exits.</summary>
Public Class MailTests
    ''' <summary>
    ''' One SmtpSink listening on port 2526 is shared by both tests and made on first use; each test
    ''' notes the count before it sends, so earlier mail is ignored.
    ''' </summary>
    Private Shared sink As SmtpSink

    Private Shared Function Server() As SmtpSink
        If sink Is Nothing Then sink = New SmtpSink(2526)
        Return sink
    End Function

    <Fact>
    Public Sub EmailLoggingSendsReportsWithGraphAndAlarms()
        Ui.Run(Sub()
                   Dim smtp = Server()
                   Dim main = Ui.Start()
                   main.MailSettingsToolStripMenuItem.PerformClick()
                   Dim settings = Ui.Forms.MailParams
                   Assert.Equal("127.0.0.1", settings.SMPTHost.Text)
                   settings.PortNumber.Text = "2526"
                   settings.EmailFrequency.Text = "0"
                   settings.GraphFrequency.Text = "1"
                   settings.SendTo.Text = "pitmaster@localhost"
                   settings.Button1.PerformClick()
                   Assert.Equal(2526, Registry.GetValue("HKEY_CURRENT_USER\Software\SelleVan Software\StokerLog\Mail", "PortNumber", Nothing))

                   main = Ui.Restart()
                   Assert.Equal(("pitmaster@localhost", 2526, 0), (Mail.SendTo, Mail.PortNumber, Mail.EmailFrequency))
                   Dim before = smtp.Count()
                   Ui.Click(main.MailCheckBox)
                   Assert.True(Mail.MailLogActive)
                   main.SimulateToolStripMenuItem.PerformClick()
                   Ui.Click(Ui.Forms.Stoker_Simulate.Simulate)
                   ' With an email frequency of 0 and a graph frequency of 1, at least three mails
                   ' must arrive within 15 seconds, one of them a probe report with the graph
                   ' attached as stokerlog.jpg.
                   Assert.True(Ui.WaitFor(Function() smtp.Count() >= before + 3, 15000))
                   Assert.Contains(smtp.Received().Skip(before), Function(m) m.Contains("pitmaster@localhost") AndAlso m.Contains("Subject: Probe(Brisket) = ") AndAlso m.Contains("stokerlog.jpg"))

                   ' With reports far apart, the low fire's alarm (raised again) has the line to itself.
                   Mail.EmailFrequency = 1000
                   Ui.Pump(1000)
                   ' Alarms.firealarm is cleared so the alarm can be raised anew, and its mail
                   ' must follow within 5 seconds.
                   Alarms.firealarm = False
                   Assert.True(Ui.WaitFor(Function() smtp.Received().Any(Function(m) m.Contains("Subject: Alarm:  fire")), 5000))
                   Ui.Click(Ui.Forms.Stoker_Simulate.Simulate)
                   Ui.Click(main.MailCheckBox)
               End Sub)
    End Sub

    <Fact>
    Public Sub BadAddressSendsNothingAndDoesNotBlockTheNextMail()
        Ui.Run(Sub()
                   Dim smtp = Server()
                   Dim main = Ui.Start()
                   Mail.SMPTHost = "127.0.0.1"
                   Mail.PortNumber = 2526
                   Mail.SendTo = "not an address"
                   Dim before = smtp.Count()
                   ' SendMail checks the addresses before any network work and returns a message
                   ' naming the bad field; an empty From is refused too.
                   Assert.Equal("Send field wrong", Mail.SendMail("report", "subject", Nothing))
                   Mail.SendTo = "pitmaster@localhost"
                   Mail.From = ""
                   Assert.Equal("From field wrong", Mail.SendMail("report", "subject", Nothing))
                   Mail.From = "stokerlog@localhost"

                   ' A server that can't be reached is reported when the send ends.
                   Mail.PortNumber = 2527
                   ' An empty return only means the send started; the failure shows up later in
                   ' StatusText.
                   Assert.Equal("", Mail.SendMail("lost", "none", Nothing))
                   Assert.True(Ui.WaitFor(Function() main.StatusText.Text.StartsWith("Email failed: "), 10000))
                   Mail.PortNumber = 2526
                   Assert.Equal("", Mail.SendMail("first", "one", Nothing))
                   ' While the first send is still running, a second call returns Email busy and
                   ' is dropped: after a further 500 ms only one new mail has arrived, with
                   ' subject one.
                   Assert.Equal("Email busy", Mail.SendMail("second", "two", Nothing))
                   Assert.True(Ui.WaitFor(Function() smtp.Count() > before, 5000))
                   Ui.Pump(500)
                   Assert.Equal(before + 1, smtp.Count())
                   Assert.Contains("Subject: one", smtp.Received().Last())
               End Sub)
    End Sub
End Class
