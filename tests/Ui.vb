Imports System.Collections.Concurrent
Imports System.Collections.ObjectModel
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

''' <summary>
''' Runs test bodies on one thread, the one that owns the program's default form instances, as the
''' program's own message loop does. Message boxes the program shows are closed and their text kept.
''' </summary>
Friend Module Ui
    Private ReadOnly Work As New BlockingCollection(Of Action)()
    Private UiThread As Thread
    Private DialogTimer As Windows.Forms.Timer
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>What the program and the stand-ins print on standard output.</summary>
    Public ReadOnly Output As New StringWriter
    ''' <summary>A test may answer a modal form itself; return True when it did.</summary>
    Public DialogHandler As Func(Of Form, Boolean)

    Public ReadOnly Property Forms As Global.StokerLog.My.MyProject.MyForms
        Get
            Return Global.StokerLog.My.MyProject.Forms
        End Get
    End Property

    Public ReadOnly Property Home As String
        Get
            Return Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        End Get
    End Property

    Public Sub Run(body As Action)
        SyncLock Work
            If UiThread Is Nothing Then
                UiThread = New Thread(Sub()
                                          For Each item In Work.GetConsumingEnumerable()
                                              item()
                                          Next
                                      End Sub)
                UiThread.SetApartmentState(ApartmentState.STA)
                UiThread.IsBackground = True
                UiThread.Start()
            End If
        End SyncLock
        Dim failure As Exception = Nothing
        Using done As New ManualResetEventSlim()
            Work.Add(Sub()
                         Try
                             If DialogTimer Is Nothing Then Setup()
                             body()
                         Catch ex As Exception
                             failure = ex
                         End Try
                         done.Set()
                     End Sub)
            If Not done.Wait(TimeSpan.FromMinutes(3)) Then Throw New TimeoutException("The UI thread did not finish the test body.")
        End Using
        If failure IsNot Nothing Then ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    Public ReadOnly Folder As String = Path.GetDirectoryName(GetType(Ui).Assembly.Location)

    ''' <summary>
    ''' The files the build puts beside the exe go beside the test host, the program's startup path.
    ''' </summary>
    Private Sub Setup()
        For Each file In {"192_168_1_9_html.txt", "StokerLog Help.htm"}
            IO.File.Copy(Path.Combine(Folder, file), Path.Combine(Application.StartupPath, file), True)
        Next
        Console.SetOut(TextWriter.Synchronized(Output))
        DialogTimer = New Windows.Forms.Timer With {.Interval = 100, .Enabled = True}
        AddHandler DialogTimer.Tick, AddressOf CloseDialogs
    End Sub

    Private Sub CloseDialogs(sender As Object, e As EventArgs)
        For Each form As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not form.Modal Then Continue For
            If DialogHandler IsNot Nothing AndAlso DialogHandler(form) Then Continue For
            Dim text = form.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            Messages.Add(If(text Is Nothing, form.Text, CStr(text.GetValue(form))))
            form.DialogResult = DialogResult.Cancel
        Next
    End Sub

    ''' <summary>Starts the program afresh, as its start does, with these command-line arguments.</summary>
    Public Function Start(ParamArray args As String()) As Global.StokerLog.StokerLog
        Return Launch(True, args)
    End Function

    ''' <summary>Starts the program again with the settings it saved.</summary>
    Public Function Restart() As Global.StokerLog.StokerLog
        Return Launch(False, {})
    End Function

    Private Function Launch(shippedSettings As Boolean, args As String()) As Global.StokerLog.StokerLog
        Dim app = Global.StokerLog.My.MyProject.Application
        GetType(Microsoft.VisualBasic.ApplicationServices.ConsoleApplicationBase) _
            .GetProperty("InternalCommandLine", BindingFlags.NonPublic Or BindingFlags.Instance) _
            .SetValue(app, New ReadOnlyCollection(Of String)(args))
        For Each field In Forms.GetType().GetFields(BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance)
            If field.Name.StartsWith("m_") AndAlso field.GetValue(Forms) IsNot Nothing Then Forms.GetType().GetProperty(field.Name.Substring(2)).SetValue(Forms, Nothing)
        Next
        ' The shipped registry values, as the start command puts them in place; the tests run in a
        ' home folder of their own.
        Dim shipped = Path.Combine(Folder, "registry", "CurrentUser")
        For Each file In If(shippedSettings, Directory.GetFiles(shipped, "values.xml", SearchOption.AllDirectories), {})
            Dim key = "HKEY_CURRENT_USER\" & Path.GetDirectoryName(file).Substring(shipped.Length + 1).Replace("/", "\")
            For Each value In XDocument.Load(file).Root.Elements("value")
                Microsoft.Win32.Registry.SetValue(key, value.@name, If(value.@type = "int", CObj(CInt(value.Value)), value.Value))
            Next
        Next
        Global.StokerLog.ProbeDisplay.ProbeCount = 0
        GetType(Global.StokerLog.ProbeDisplay).GetField("NextRow", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, 0)
        Global.StokerLog.Alarms.firealarm = False
        Global.StokerLog.Alarms.firealarm2 = False
        Global.StokerLog.Alarms.ConnectionAlarmFired = False
        Array.Clear(Global.StokerLog.Alarms.probealarms, 0, 15)
        Array.Clear(Global.StokerLog.Alarms.TimedAlarmFired, 0, 15)
        Messages.Clear()
        Dim main = Forms.StokerLog
        main.Show()
        Pump(200)
        Return main
    End Function

    Private controller As StokerStandIn.Controller

    ''' <summary>The controller stand-in, serving HTTP on 127.0.0.1:18080 and telnet on port 23.</summary>
    Public Function StandIn() As StokerStandIn.Controller
        If controller Is Nothing Then
            controller = New StokerStandIn.Controller(IO.File.ReadAllText(Path.Combine(Folder, "192_168_1_9_html.txt")))
            controller.Serve(18080)
            controller.ServeTelnet()
        End If
        Return controller
    End Function

    ''' <summary>Another controller stand-in, serving the page file over HTTP only.</summary>
    Public Function NewStandIn(port As Integer, page As String) As StokerStandIn.Controller
        Dim other As New StokerStandIn.Controller(IO.File.ReadAllText(Path.Combine(Folder, page)))
        other.Serve(port)
        Return other
    End Function

    ''' <summary>Starts the program pointed at a controller stand-in.</summary>
    Public Function StartAgainstStandIn(Optional port As Integer = 18080) As Global.StokerLog.StokerLog
        StandIn()
        Dim main = Start()
        main.URL.Text = "127.0.0.1:" & port
        Return main
    End Function

    ''' <summary>Clicks a control as a user does: a check box toggles, then its Click handlers run.</summary>
    Public Sub Click(control As Control)
        control.GetType().GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, {EventArgs.Empty})
    End Sub

    Public Sub Pump(milliseconds As Integer)
        WaitFor(Function() False, milliseconds)
    End Sub

    Public Function WaitFor(condition As Func(Of Boolean), milliseconds As Integer) As Boolean
        Dim deadline = DateTime.Now.AddMilliseconds(milliseconds)
        Do
            Application.DoEvents()
            If condition() Then Return True
            Thread.Sleep(10)
        Loop While DateTime.Now < deadline
        Return False
    End Function
End Module
