' Handles form startup and starting and stopping of logging. Load builds the graph, reads
' settings, creates the per-probe regression objects, timed-cook defaults, probe slots and
' placeholder blower and control entries, prunes an old telnet_input.txt, then reads any files
' named on the command line. The Start button toggles on its own caption: Stop disables Timer1 and
' calls TurnOffLogging, while Start calls StokerStart. StokerStart picks simulation, HTTP-only
' polling or telnet, resets the graphs once through GraphFirstTime and enables Timer1.
' TurnOffLogging is the shared shutdown path, including when telnet startup fails.
Imports System.Math, System.IO, System.Net.Mail, System.Drawing.Printing, System.Net, System.Web, System.Text,
    System.Security.Permissions, System.Runtime.InteropServices, System.Drawing.Drawing2D, Microsoft.VisualBasic.ErrObject, System.Collections.Generic

Partial Public Class StokerLog

    Inherits System.Windows.Forms.Form

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AxWindowsMediaPlayer = New WMPLib.WindowsMediaPlayerClass
        AxWindowsMediaPlayer.settings.autoStart = False
        ' Autostart is off, so nothing plays until asked, and each play repeats five times.
        AxWindowsMediaPlayer.settings.playCount = 5
        Win32.SetErrorMode1(SEM_FAILCRITICALERRORS) 'disable popup errors
        Me.CreateGraph(Me.zg1)


        Me.Settings.ReadSettings()
        ' To set the path and filename for the help file to whatever we want
        HelpProvider1.HelpNamespace = System.Windows.Forms.Application.StartupPath & "\StokerLog Help.htm"

        ' To display the entire help file from the beginning for this form
        HelpProvider1.SetShowHelp(Me, True)
        fieldcolor = Me.FireCurrent.BackColor

        sdlgTextFile = New SaveFileDialog()
        odlgTextFile = New OpenFileDialog()

        Options_Load = New Form()

        Me.Text = "StokerLog by Welmevia M. -- " & Me.save.CurrentFile

        ' Both arrays are walked by the length of reg, so PolyReg must be at least as long or this
        ' loop throws.
        For i As Integer = 0 To Me.reg.GetLength(0) - 1
            Me.reg(i) = New RegressionClass
            Me.PolyReg(i) = New regressionobject
            Me.PolyReg(i).Degree(1)
        Next

        ' Only slots 1 to 4 are used, giving timed cooks at 60, 120, 180 and 240 minutes, each at
        ' 150.
        For i As Integer = 1 To 4
            TimedFired(i) = False
        Next
        Me.save.TimedCookMinutes(1) = 60
        Me.save.TimedCookMinutes(2) = 120
        Me.save.TimedCookMinutes(3) = 180
        Me.save.TimedCookMinutes(4) = 240

        Me.save.TimedCookTemp(1) = 150
        Me.save.TimedCookTemp(2) = 150
        Me.save.TimedCookTemp(3) = 150
        Me.save.TimedCookTemp(4) = 150

        ' Seventeen probe slots, numbered 0 to 16.
        For i As Integer = 0 To 16
            Me.save.Probe(i) = New Probe

        Next

        Me.save.BlowerPair = New ProbeNamePair
        Me.save.BlowerPair2 = New ProbeNamePair

        Me.save.BlowerPair.SerialNum = ""
        Me.save.ControlProbe.Name.name = "No Control"
        Me.save.ControlProbe2.Name.name = "No Control"

        Me.save.BlowerPair.name = "No Blower"
        Me.save.BlowerPair2.name = "No Blower"
        Me.save.ControlProbe2.Name.SerialNum = "XXXXXXXXXXXXXXXXXX"

        Me.FireControl = New FireControl
        FireControl2 = New FireControl

        ' Any IO failure during cleanup is swallowed so that loading continues.
        Try
            Dim telnet_log As String
            telnet_log = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) + "\telnet_input.txt"

            If System.IO.File.Exists(telnet_log) Then
                Dim datecreation As DateTime
                datecreation = IO.File.GetCreationTime(telnet_log)

                ' Age is counted from midnight of the creation day. A file made on day D at 23:00
                ' is deleted on day D+3 at 01:00 (3 days 1 hour), but kept on day D+2 at 22:00
                ' (Days is 2).
                If Now.Subtract(datecreation.Date).Days > 2 Then
                    System.IO.File.Delete(telnet_log)
                End If
            End If
        Catch ex As Exception

        End Try


        ' Probe display rows begin two pixels below FireText.
        ProbeDisplay.start_y = FireText.Location.Y + FireText.Size.Height + 2

        ' Runs last so that each argument is read into the state set up above.
        ParseCommandLineArgs()

    End Sub

    ''' <summary>
    ''' Renders the graph pane into a same-size bitmap and saves it as JPEG to stokerlog.jpg,
    ''' relative to the working directory. Errors are swallowed.
    ''' </summary>
    Private Sub testsave()


        Dim FileName As Object = "stokerlog.jpg"
        Try

            Dim img As System.Drawing.Image = zg1.GraphPane.GetImage()

            Dim bmp As New System.Drawing.Bitmap(img.Width, img.Height)

            Dim gr As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(bmp)

            gr.DrawImage(img, New System.Drawing.Rectangle(0, 0, bmp.Width, bmp.Height), _
             0, 0, img.Width, img.Height, System.Drawing.GraphicsUnit.Pixel)
            gr.Dispose()
            img.Dispose()
            bmp.Save(FileName, System.Drawing.Imaging.ImageFormat.Jpeg)

            bmp.Dispose()

        Catch ex As Exception
            FileName = Nothing
        End Try

    End Sub

    Private Sub ParseCommandLineArgs()
        Dim CurArg As String

        ' Each argument is passed to ReadBBQFire in the order given.
        For Each CurArg In My.Application.CommandLineArgs
            ReadBBQFire(CurArg)

        Next


    End Sub
    Private Sub Form1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        SetSize()

    End Sub
    Public Sub StartButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartButton.Click
        ' The button caption doubles as the running state.
        If StartButton.Text = "Stop" Then
            Timer1.Enabled = False
            StatusUpdate("")

            TurnOffLogging()
            Exit Sub
        End If

        Dim mydoc As String

        mydoc = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        Dim lastwrite As DateTime
        ' For a missing file this returns the 1601 default, so the move is attempted and its
        ' failure ignored.
        lastwrite = System.IO.File.GetLastWriteTime(mydoc + "\telnet_input.txt")
        Dim age As TimeSpan


        age = Now - lastwrite
        ' The file is moved aside only when it is at least two whole days old. The move fails,
        ' silently, if the .bak file already exists.
        If age.Days > 1 Then
            Try
                System.IO.File.Move(mydoc + "\telnet_input.txt", mydoc + "\telnet_input.bak")

            Catch ex As Exception

            End Try
        End If


        Dim WarmStart As Boolean

        ' Holding Shift gives a warm start, and holding Ctrl without Shift also keeps the previous
        ' StartLogTime.
        If ((System.Windows.Forms.Control.ModifierKeys And Keys.Shift) = Keys.Shift) Then
            WarmStart = True
        Else
            WarmStart = False
        End If

        StatusUpdate("")

        If Not WarmStart Then
            If ((System.Windows.Forms.Control.ModifierKeys And Keys.Control) <> Keys.Control) Then
                StartLogTime = Now
            End If

        End If

        StokerStart(WarmStart)


    End Sub

    Public Sub StokerStart(WarmStart As Boolean)
        Dim oldcursor As Cursor
        ' This is the telnet interval. Simulation overrides it to 500 ms and HTTP-only to 20000
        ' ms.
        Timer1.Interval = 1000

        StartButton.ForeColor = Color.Red

        StartButton.Text = "Stop"

        StartButton.Update()
        Me.save.StokerURL = URL.Text
        AlarmSource.Text = ""
        alarms.TurnOffAllAlarms()
        oldcursor = Me.Cursor()
        Me.Cursor = Cursors.WaitCursor

        If simulating Then
            Timer1.Interval = 500
            ReadStoker(Now)

            ' GraphFirstTime makes the graphs, including the second window's, reset only on the
            ' first start.
            If GraphFirstTime Then
                ResetGraph(zg1)

                If SecondWindowUp Then
                    ResetGraph(StokerLog2.zg2)
                End If
                GraphFirstTime = False
            End If

            SimulateStoker()

            Timer1.Enabled = True
            Me.Cursor = oldcursor

        ElseIf HTTPCheckBox.Checked Then


            ' Set before reading so that TurnOffLogging later skips TelnetStop for this mode.
            HTTPOnly = True

            Timer1.Interval = 20000
            ReadStoker(Now)

            If GraphFirstTime Then
                ResetGraph(zg1)

                If SecondWindowUp Then
                    ResetGraph(StokerLog2.zg2)
                End If
                GraphFirstTime = False
            End If
            Timer1.Enabled = True
            Me.Cursor = oldcursor


        Else
            HTTPOnly = False

            ' The three telnet stages run in order, and any failure shuts logging down and returns
            ' before Timer1 is enabled.
            If telnet.StartTelnetThread(WarmStart) = False Then
                TurnOffLogging()
                Me.Cursor = oldcursor
                Exit Sub
            End If

            If Not ReadStoker(Now) Then
                TurnOffLogging()
                Me.Cursor = oldcursor
                Exit Sub
            End If

            StatusText.ForeColor = Color.Black
            If (telnet.ProcessReceivedString() = False) Then
                TurnOffLogging()
                Me.Cursor = oldcursor
                Exit Sub
            End If

            Me.Cursor = oldcursor
            If GraphFirstTime Then
                ResetGraph(zg1)

                If SecondWindowUp Then
                    ResetGraph(StokerLog2.zg2)
                End If
                GraphFirstTime = False

            End If

            FirstAfterHTTP = True
            Timer1.Enabled = True


        End If

    End Sub

    Public Sub TurnOffLogging()

        ' Telnet is stopped only for the telnet mode. HTTPOnly is cleared afterwards so this test
        ' still sees the mode being stopped.
        If (Not simulating And Not HTTPOnly) Then

            telnet.TelnetStop()
        End If

        alarms.CheckAlarmsOff()

        StartButton.ForeColor = Color.Black

        StartButton.Text = "Start"

        Timer1.Enabled = False
        HTTPOnly = False


    End Sub

    ''' <summary>
    ''' Leaving the URL box stores the text and removes the threshold graph object if it is drawn.
    ''' </summary>
    Private Sub URL_Leave(sender As Object, e As EventArgs) Handles URL.Leave
        Me.save.StokerURL = URL.Text

        If thresholdDrawn Then
            zg1.GraphPane.GraphObjList.Remove(threshold)
            thresholdDrawn = False
        End If

    End Sub
End Class
