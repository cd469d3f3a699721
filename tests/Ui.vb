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
                Work.Add(AddressOf Setup)
            End If
        End SyncLock
        Dim failure As Exception = Nothing
        Using done As New ManualResetEventSlim()
            Work.Add(Sub()
                         Try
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

    ''' <summary>Puts the shipped registry values in place, as the README's start command does.</summary>
    Private Sub Setup()
        Dim shipped = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "registry")
        For Each file In Directory.GetFiles(shipped, "*", SearchOption.AllDirectories)
            Dim target = Path.Combine(Home, ".mono", "registry", file.Substring(shipped.Length + 1))
            Directory.CreateDirectory(Path.GetDirectoryName(target))
            If Not IO.File.Exists(target) Then IO.File.Copy(file, target)
        Next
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
        Dim app = Global.StokerLog.My.MyProject.Application
        GetType(Microsoft.VisualBasic.ApplicationServices.ConsoleApplicationBase) _
            .GetProperty("InternalCommandLine", BindingFlags.NonPublic Or BindingFlags.Instance) _
            .SetValue(app, New ReadOnlyCollection(Of String)(args))
        Forms.StokerLog = Nothing
        Messages.Clear()
        Dim main = Forms.StokerLog
        main.Show()
        Pump(200)
        Return main
    End Function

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
