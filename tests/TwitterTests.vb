Imports Microsoft.Win32
Imports StokerLog

''' <summary>The PIN flow and the posts, against the Twitterizer stand-in's timeline.</summary>
Public Class TwitterTests
    ''' <summary>
    ''' Get PIN writes the authorization page and asks the system to open it; here Mono's
    ''' Process.Start does not reach xdg-open, so the page is read as the user would read it.
    ''' </summary>
    Private Shared Function GetPin(settings As TwitterForm) As String
        ' The Win32Exception raised by the attempt to open the page is ignored, because the page
        ' has already been written by then.
        Try
            settings.TwitterGetPinButton.PerformClick()
        Catch ex As ComponentModel.Win32Exception
        End Try
        Dim page = IO.File.ReadAllText(Path.Combine(Ui.Home, "twitter_authorize.html"))
        ' The PIN is the first run of digits in bold; with no match, the group value is an empty
        ' string.
        Return Text.RegularExpressions.Regex.Match(page, "<b>(\d+)</b>").Groups(1).Value
    End Function

    <Fact>
    Public Sub PinFlowStoresTokensAndEnabledTwitterPosts()
        Ui.Run(Sub()
                   Dim timeline = Path.Combine(Ui.Home, "twitter_timeline.txt")
                   ' The timeline is deleted, so the Contains checks below can only match posts
                   ' from this run.
                   IO.File.Delete(timeline)
                   Dim main = Ui.Start()
                   ' Done before any PIN has given tokens.
                   main.TwitterSettingsToolStripMenuItem.PerformClick()
                   Ui.Forms.TwitterForm.TwitterClose.PerformClick()
                   main.TwitterSettingsToolStripMenuItem.PerformClick()
                   Dim settings = Ui.Forms.TwitterForm
                   ' The first PIN is discarded, so the wrong PIN typed next is tested against a
                   ' live request.
                   GetPin(settings)
                   settings.TwitterPinTextBox.Text = "1234567"
                   settings.TwitterTest.PerformClick()
                   Assert.StartsWith("Error: ", settings.TwitterStatusTextBox.Text)
                   ' A fresh Get PIN writes a new page, and its PIN is the one the test accepts.
                   settings.TwitterPinTextBox.Text = GetPin(settings)
                   settings.TwitterTest.PerformClick()
                   Assert.Equal("Success!  Check your account for a message.", settings.TwitterStatusTextBox.Text)
                   Assert.Contains("Twitter Initialized at ", IO.File.ReadAllText(timeline))
                   settings.TwitterInterval.Value = 15
                   settings.TwitterClose.PerformClick()
                   ' Closing the settings form stores the token and the interval under this key.
                   Const key = "HKEY_CURRENT_USER\Software\SelleVan Software\StokerLog\Twitter"
                   Assert.Equal(Twitter2.SavedToken, Registry.GetValue(key, "SavedToken", Nothing))
                   Assert.Equal(15, Registry.GetValue(key, "Interval", Nothing))

                   ' Restart skips the shipped values, so the saved token and the 15-minute
                   ' interval are what the program reads.
                   main = Ui.Restart()
                   Ui.Click(main.EnableTwitter)
                   ' 15 minutes is 15 * 60 * 1000 = 900000 milliseconds.
                   Assert.Equal(15 * 60 * 1000, main.TwitterTimer.Interval)
                   Assert.Contains("Smoker started at: ", IO.File.ReadAllText(timeline))
                   ' Shortened, so timed posts arrive within the 10-second wait below.
                   main.TwitterTimer.Interval = 500
                   main.SimulateToolStripMenuItem.PerformClick()
                   Ui.Click(Ui.Forms.Stoker_Simulate.Simulate)
                   Dim posted = Function(text As String) IO.File.ReadAllText(timeline).Contains(text)
                   Assert.True(Ui.WaitFor(Function() posted("Fire(Pit) =") AndAlso posted("Graph note: ") AndAlso posted("Alarm:  fire"), 10000))
                   ' A second click on each check box toggles simulation and posting back off.
                   Ui.Click(Ui.Forms.Stoker_Simulate.Simulate)
                   Ui.Click(main.EnableTwitter)
               End Sub)
    End Sub
End Class
