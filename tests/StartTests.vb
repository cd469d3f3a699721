Imports System.Runtime.Serialization.Formatters.Binary

Public Class StartTests
    <Fact>
    Public Sub MainWindowShowsShippedSettingsAndLoadsCookFromCommandLine()
        Ui.Run(Sub()
                   ' A start without arguments runs on the shipped registry settings, and the
                   ' assertions below check those settings reach the window.
                   Dim main = Ui.Start()
                   Assert.Equal("127.0.0.1:8080", main.URL.Text)
                   ' Backslashes become slashes, so the comparison holds whichever separator the
                   ' saved path uses.
                   Assert.Equal(Path.Combine(Ui.Home, "StokerLog.log"), main.save.LogFile.Replace("\", "/"))
                   Assert.Equal(300, main.zg1.GraphPane.YAxis.Scale.Max)
                   Assert.Equal(50, main.zg1.GraphPane.YAxis.Scale.Min)
                   Assert.Empty(Ui.Messages)

                   ' The settings object is written to a .bbq file, and the program is restarted
                   ' with that file as its command-line argument.
                   Dim cook = main.save
                   cook.StokerURL = "127.0.0.1:8181"
                   cook.LogFile = "brisket.log"
                   Dim file = Path.Combine(Ui.Home, "brisket.bbq")
                   Using stream As New FileStream(file, FileMode.Create)
                       Call New BinaryFormatter().Serialize(stream, cook)
                   End Using
                   main = Ui.Start(file)
                   Assert.Empty(Ui.Messages)
                   Assert.Equal("127.0.0.1:8181", main.URL.Text)
                   Assert.Equal("brisket.log", Ui.Forms.Advanced.LogFile.Text)
                   ' The loaded file's name shows up in the window title.
                   Assert.Equal("StokerLog -- brisket.bbq", main.Text)
               End Sub)
    End Sub
End Class
