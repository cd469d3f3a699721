''' <summary>
''' Mail server and report settings. Done stores them in Mail and in the registry.
''' </summary>
Public Class MailParams

    ''' <summary>
    ''' Fills each box from Mail's current values, so reopening the form shows what was last saved.
    ''' </summary>
    Private Sub MailParams_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SMPTHost.Text = Mail.SMPTHost
        PortNumber.Text = Mail.PortNumber
        UseSSL.Checked = Mail.UseSSL
        UserName.Text = Mail.UserName
        Password.Text = Mail.Password
        From.Text = Mail.From
        SendTo.Text = Mail.SendTo
        EmailFrequency.Text = Mail.EmailFrequency
        GraphFrequency.Text = Mail.GraphFrequency
    End Sub

    ''' <summary>
    ''' Port and the two frequencies pass through Val and then CInt. Text that does not start with a
    ''' number, such as "abc", becomes 0, and "25x" becomes 25. SaveMailSettings runs only after
    ''' Mail holds every new value.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Mail.SMPTHost = SMPTHost.Text
        Mail.PortNumber = CInt(Val(PortNumber.Text))
        Mail.UseSSL = UseSSL.Checked
        Mail.UserName = UserName.Text
        Mail.Password = Password.Text
        Mail.From = From.Text
        Mail.SendTo = SendTo.Text
        Mail.EmailFrequency = CInt(Val(EmailFrequency.Text))
        Mail.GraphFrequency = CInt(Val(GraphFrequency.Text))
        Settings.SaveMailSettings()
        Close()
    End Sub
End Class
